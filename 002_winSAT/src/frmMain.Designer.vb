Partial Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMarcarTareaCompletada = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmMarcarCompletada = New System.Windows.Forms.ToolStripMenuItem()
        Me.Office2010BlueTheme1 = New Telerik.WinControls.Themes.Office2010BlueTheme()
        Me.BreezeTheme1 = New Telerik.WinControls.Themes.BreezeTheme()
        Me.DesertTheme1 = New Telerik.WinControls.Themes.DesertTheme()
        Me.Office2010SilverTheme1 = New Telerik.WinControls.Themes.Office2010SilverTheme()
        Me.TelerikMetroTheme1 = New Telerik.WinControls.Themes.TelerikMetroTheme()
        Me.object_cd0569ee_7b21_4481_bdbb_b220e739d37f = New Telerik.WinControls.RootRadElement()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.RadPanel4 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.tsbGuardarYNueva = New Telerik.WinControls.UI.RadButton()
        Me.tsbGuardarYCerrar = New Telerik.WinControls.UI.RadButton()
        Me.tsbCerrarSinGuardar = New Telerik.WinControls.UI.RadButton()
        Me.tsbReenviar = New Telerik.WinControls.UI.RadButton()
        Me.tsbPausar = New Telerik.WinControls.UI.RadButton()
        Me.tsbBuscar = New Telerik.WinControls.UI.RadButton()
        Me.tsbCRM = New Telerik.WinControls.UI.RadButton()
        Me.tsbResetearSettings = New Telerik.WinControls.UI.RadButton()
        Me.tsbSalir = New Telerik.WinControls.UI.RadButton()
        Me.cmdMostrarPaneles = New Telerik.WinControls.UI.RadButton()
        Me.lblTiempo = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtBusqueda = New Telerik.WinControls.UI.RadTextBox()
        Me.lstClientes = New Telerik.WinControls.UI.RadListControl()
        Me.lblClienteSeleccionado = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbTelefono = New System.Windows.Forms.PictureBox()
        Me.lblClienteInformacionAuxiliar = New Telerik.WinControls.UI.RadLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pbLocalizacion = New System.Windows.Forms.PictureBox()
        Me.lblClienteLocalizacion = New Telerik.WinControls.UI.RadLabel()
        Me.pbClasificacion1 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion2 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion3 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion4 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion5 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion6 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion7 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion8 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion9 = New System.Windows.Forms.PictureBox()
        Me.pbClasificacion10 = New System.Windows.Forms.PictureBox()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        Me.lblAsunto = New Telerik.WinControls.UI.RadLabel()
        Me.cboAsunto = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.cboDepartamento = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPrioridad = New Telerik.WinControls.UI.RadLabel()
        Me.cboPrioridad = New Telerik.WinControls.UI.RadDropDownList()
        Me.chTareaCompleta = New Telerik.WinControls.UI.RadToggleButton()
        Me.chServicio = New Telerik.WinControls.UI.RadToggleButton()
        Me.chEnviarMailCliente = New Telerik.WinControls.UI.RadToggleButton()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.lnkTareaPadre = New System.Windows.Forms.LinkLabel()
        Me.txtConsulta = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.chTareasDptoSeleccionado = New Telerik.WinControls.UI.RadCheckBox()
        Me.chMostrarTareasAsignadas = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadSeparator1 = New Telerik.WinControls.UI.RadSeparator()
        Me.dgvTareasIncompletas = New Telerik.WinControls.UI.RadGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPorcentajeEficiencia = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rcvGraficoEficiencia = New Telerik.WinControls.UI.RadChartView()
        Me.RadPanel6 = New Telerik.WinControls.UI.RadPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblIncidenciasPendientes = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblIncidenciasPendientesDpto = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTiempoMedioResolucion = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rcvGraficaIncidenciasDpto = New Telerik.WinControls.UI.RadChartView()
        Me.SuspendLayout()
        '
        'mnuMarcarTareaCompletada
        '
        Me.mnuMarcarTareaCompletada.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmMarcarCompletada})
        Me.mnuMarcarTareaCompletada.Name = "mnuMarcarTareaCompletada"
        '
        'tsmMarcarCompletada
        '
        Me.tsmMarcarCompletada.Name = "tsmMarcarCompletada"
        Me.tsmMarcarCompletada.Text = "Marcar como completada"
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.TabIndex = 0
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Size = New System.Drawing.Size(500, 420)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Location = New System.Drawing.Point(504, 0)
        Me.SplitPanel2.Size = New System.Drawing.Size(500, 420)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        'RadPanel4
        '
        Me.RadPanel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadPanel4.Name = "RadPanel4"
        Me.RadPanel4.Height = 320
        '
        'RadPanel2
        '
        Me.RadPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel2.Width = 220
        Me.RadPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'RadPanel1
        '
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Height = 48
        '
        'tsbGuardarYNueva
        '
        Me.tsbGuardarYNueva.Location = New System.Drawing.Point(6, 6)
        Me.tsbGuardarYNueva.Size = New System.Drawing.Size(100, 36)
        Me.tsbGuardarYNueva.Name = "tsbGuardarYNueva"
        Me.tsbGuardarYNueva.Text = "Guardar y nueva [F11]"
        Me.tsbGuardarYNueva.TabIndex = 10
        Me.tsbGuardarYNueva.ThemeName = "Office2010Blue"
        '
        'tsbGuardarYCerrar
        '
        Me.tsbGuardarYCerrar.Location = New System.Drawing.Point(110, 6)
        Me.tsbGuardarYCerrar.Size = New System.Drawing.Size(100, 36)
        Me.tsbGuardarYCerrar.Name = "tsbGuardarYCerrar"
        Me.tsbGuardarYCerrar.Text = "Guardar y cerrar [F12]"
        Me.tsbGuardarYCerrar.TabIndex = 11
        Me.tsbGuardarYCerrar.ThemeName = "Office2010Blue"
        '
        'tsbCerrarSinGuardar
        '
        Me.tsbCerrarSinGuardar.Location = New System.Drawing.Point(214, 6)
        Me.tsbCerrarSinGuardar.Size = New System.Drawing.Size(100, 36)
        Me.tsbCerrarSinGuardar.Name = "tsbCerrarSinGuardar"
        Me.tsbCerrarSinGuardar.Text = "Cerrar sin guardar [Esc]"
        Me.tsbCerrarSinGuardar.TabIndex = 12
        Me.tsbCerrarSinGuardar.ThemeName = "Office2010Blue"
        '
        'tsbReenviar
        '
        Me.tsbReenviar.Location = New System.Drawing.Point(318, 6)
        Me.tsbReenviar.Size = New System.Drawing.Size(100, 36)
        Me.tsbReenviar.Name = "tsbReenviar"
        Me.tsbReenviar.Text = "Reenviar [F10]"
        Me.tsbReenviar.TabIndex = 13
        Me.tsbReenviar.ThemeName = "Office2010Blue"
        '
        'tsbPausar
        '
        Me.tsbPausar.Location = New System.Drawing.Point(422, 6)
        Me.tsbPausar.Size = New System.Drawing.Size(100, 36)
        Me.tsbPausar.Name = "tsbPausar"
        Me.tsbPausar.Text = "Pausar [F6]"
        Me.tsbPausar.TabIndex = 14
        Me.tsbPausar.ThemeName = "Office2010Blue"
        '
        'tsbBuscar
        '
        Me.tsbBuscar.Location = New System.Drawing.Point(526, 6)
        Me.tsbBuscar.Size = New System.Drawing.Size(100, 36)
        Me.tsbBuscar.Name = "tsbBuscar"
        Me.tsbBuscar.Text = "Buscar [F9]"
        Me.tsbBuscar.TabIndex = 15
        Me.tsbBuscar.ThemeName = "Office2010Blue"
        '
        'tsbCRM
        '
        Me.tsbCRM.Location = New System.Drawing.Point(630, 6)
        Me.tsbCRM.Size = New System.Drawing.Size(100, 36)
        Me.tsbCRM.Name = "tsbCRM"
        Me.tsbCRM.Text = "CRM [F8]"
        Me.tsbCRM.TabIndex = 16
        Me.tsbCRM.ThemeName = "Office2010Blue"
        '
        'tsbResetearSettings
        '
        Me.tsbResetearSettings.Location = New System.Drawing.Point(734, 6)
        Me.tsbResetearSettings.Size = New System.Drawing.Size(100, 36)
        Me.tsbResetearSettings.Name = "tsbResetearSettings"
        Me.tsbResetearSettings.Text = "Resetear settings"
        Me.tsbResetearSettings.TabIndex = 17
        Me.tsbResetearSettings.ThemeName = "Office2010Blue"
        '
        'tsbSalir
        '
        Me.tsbSalir.Location = New System.Drawing.Point(838, 6)
        Me.tsbSalir.Size = New System.Drawing.Size(100, 36)
        Me.tsbSalir.Name = "tsbSalir"
        Me.tsbSalir.Text = "Salir"
        Me.tsbSalir.TabIndex = 18
        Me.tsbSalir.ThemeName = "Office2010Blue"
        '
        'cmdMostrarPaneles
        '
        Me.cmdMostrarPaneles.Location = New System.Drawing.Point(950, 6)
        Me.cmdMostrarPaneles.Size = New System.Drawing.Size(100, 36)
        Me.cmdMostrarPaneles.Name = "cmdMostrarPaneles"
        Me.cmdMostrarPaneles.Text = "Estadísticas"
        Me.cmdMostrarPaneles.TabIndex = 20
        '
        'lblTiempo
        '
        Me.lblTiempo.Location = New System.Drawing.Point(1062, 8)
        Me.lblTiempo.Size = New System.Drawing.Size(110, 32)
        Me.lblTiempo.Name = "lblTiempo"
        Me.lblTiempo.Text = "0:00"
        Me.lblTiempo.AutoSize = False
        Me.lblTiempo.Font = New System.Drawing.Font("Segoe UI", 16!, System.Drawing.FontStyle.Bold)
        Me.lblTiempo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(1178, 12)
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(8, 8)
        Me.RadLabel1.Size = New System.Drawing.Size(120, 18)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Text = "Buscar cliente (Intro):"
        '
        'txtBusqueda
        '
        Me.txtBusqueda.Location = New System.Drawing.Point(8, 28)
        Me.txtBusqueda.Size = New System.Drawing.Size(480, 20)
        Me.txtBusqueda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBusqueda.Name = "txtBusqueda"
        Me.txtBusqueda.TabIndex = 1
        '
        'lstClientes
        '
        Me.lstClientes.Location = New System.Drawing.Point(8, 54)
        Me.lstClientes.Size = New System.Drawing.Size(480, 120)
        Me.lstClientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstClientes.Name = "lstClientes"
        Me.lstClientes.TabIndex = 2
        '
        'lblClienteSeleccionado
        '
        Me.lblClienteSeleccionado.Location = New System.Drawing.Point(8, 182)
        Me.lblClienteSeleccionado.Size = New System.Drawing.Size(480, 24)
        Me.lblClienteSeleccionado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClienteSeleccionado.Name = "lblClienteSeleccionado"
        Me.lblClienteSeleccionado.Text = ""
        Me.lblClienteSeleccionado.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Bold)
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(8, 210)
        Me.Panel1.Size = New System.Drawing.Size(480, 24)
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Name = "Panel1"
        '
        'pbTelefono
        '
        Me.pbTelefono.Location = New System.Drawing.Point(0, 2)
        Me.pbTelefono.Size = New System.Drawing.Size(20, 20)
        Me.pbTelefono.Name = "pbTelefono"
        '
        'lblClienteInformacionAuxiliar
        '
        Me.lblClienteInformacionAuxiliar.Location = New System.Drawing.Point(24, 3)
        Me.lblClienteInformacionAuxiliar.Size = New System.Drawing.Size(450, 18)
        Me.lblClienteInformacionAuxiliar.Name = "lblClienteInformacionAuxiliar"
        Me.lblClienteInformacionAuxiliar.Text = ""
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(8, 236)
        Me.Panel2.Size = New System.Drawing.Size(480, 24)
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Name = "Panel2"
        '
        'pbLocalizacion
        '
        Me.pbLocalizacion.Location = New System.Drawing.Point(0, 2)
        Me.pbLocalizacion.Size = New System.Drawing.Size(20, 20)
        Me.pbLocalizacion.Name = "pbLocalizacion"
        '
        'lblClienteLocalizacion
        '
        Me.lblClienteLocalizacion.Location = New System.Drawing.Point(24, 3)
        Me.lblClienteLocalizacion.Size = New System.Drawing.Size(450, 18)
        Me.lblClienteLocalizacion.Name = "lblClienteLocalizacion"
        Me.lblClienteLocalizacion.Text = ""
        '
        'pbClasificacion1
        '
        Me.pbClasificacion1.Location = New System.Drawing.Point(8, 266)
        Me.pbClasificacion1.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion1.Name = "pbClasificacion1"
        Me.pbClasificacion1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion1.Visible = False
        '
        'pbClasificacion2
        '
        Me.pbClasificacion2.Location = New System.Drawing.Point(38, 266)
        Me.pbClasificacion2.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion2.Name = "pbClasificacion2"
        Me.pbClasificacion2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion2.Visible = False
        '
        'pbClasificacion3
        '
        Me.pbClasificacion3.Location = New System.Drawing.Point(68, 266)
        Me.pbClasificacion3.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion3.Name = "pbClasificacion3"
        Me.pbClasificacion3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion3.Visible = False
        '
        'pbClasificacion4
        '
        Me.pbClasificacion4.Location = New System.Drawing.Point(98, 266)
        Me.pbClasificacion4.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion4.Name = "pbClasificacion4"
        Me.pbClasificacion4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion4.Visible = False
        '
        'pbClasificacion5
        '
        Me.pbClasificacion5.Location = New System.Drawing.Point(128, 266)
        Me.pbClasificacion5.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion5.Name = "pbClasificacion5"
        Me.pbClasificacion5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion5.Visible = False
        '
        'pbClasificacion6
        '
        Me.pbClasificacion6.Location = New System.Drawing.Point(158, 266)
        Me.pbClasificacion6.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion6.Name = "pbClasificacion6"
        Me.pbClasificacion6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion6.Visible = False
        '
        'pbClasificacion7
        '
        Me.pbClasificacion7.Location = New System.Drawing.Point(188, 266)
        Me.pbClasificacion7.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion7.Name = "pbClasificacion7"
        Me.pbClasificacion7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion7.Visible = False
        '
        'pbClasificacion8
        '
        Me.pbClasificacion8.Location = New System.Drawing.Point(218, 266)
        Me.pbClasificacion8.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion8.Name = "pbClasificacion8"
        Me.pbClasificacion8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion8.Visible = False
        '
        'pbClasificacion9
        '
        Me.pbClasificacion9.Location = New System.Drawing.Point(248, 266)
        Me.pbClasificacion9.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion9.Name = "pbClasificacion9"
        Me.pbClasificacion9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion9.Visible = False
        '
        'pbClasificacion10
        '
        Me.pbClasificacion10.Location = New System.Drawing.Point(278, 266)
        Me.pbClasificacion10.Size = New System.Drawing.Size(26, 26)
        Me.pbClasificacion10.Name = "pbClasificacion10"
        Me.pbClasificacion10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbClasificacion10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClasificacion10.Visible = False
        '
        'RadPanel3
        '
        Me.RadPanel3.Location = New System.Drawing.Point(0, 0)
        Me.RadPanel3.Size = New System.Drawing.Size(500, 120)
        Me.RadPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadPanel3.Name = "RadPanel3"
        '
        'lblAsunto
        '
        Me.lblAsunto.Location = New System.Drawing.Point(8, 10)
        Me.lblAsunto.Size = New System.Drawing.Size(80, 18)
        Me.lblAsunto.Name = "lblAsunto"
        Me.lblAsunto.Text = "Asunto:"
        '
        'cboAsunto
        '
        Me.cboAsunto.Location = New System.Drawing.Point(100, 8)
        Me.cboAsunto.Size = New System.Drawing.Size(220, 20)
        Me.cboAsunto.Name = "cboAsunto"
        Me.cboAsunto.TabIndex = 3
        Me.cboAsunto.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDown
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(8, 38)
        Me.RadLabel3.Size = New System.Drawing.Size(80, 18)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Text = "Departamento:"
        '
        'cboDepartamento
        '
        Me.cboDepartamento.Location = New System.Drawing.Point(100, 36)
        Me.cboDepartamento.Size = New System.Drawing.Size(220, 20)
        Me.cboDepartamento.Name = "cboDepartamento"
        Me.cboDepartamento.TabIndex = 4
        Me.cboDepartamento.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        '
        'lblPrioridad
        '
        Me.lblPrioridad.Location = New System.Drawing.Point(8, 66)
        Me.lblPrioridad.Size = New System.Drawing.Size(80, 18)
        Me.lblPrioridad.Name = "lblPrioridad"
        Me.lblPrioridad.Text = "Prioridad:"
        '
        'cboPrioridad
        '
        Me.cboPrioridad.Location = New System.Drawing.Point(100, 64)
        Me.cboPrioridad.Size = New System.Drawing.Size(220, 20)
        Me.cboPrioridad.Name = "cboPrioridad"
        Me.cboPrioridad.TabIndex = 5
        Me.cboPrioridad.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        '
        'chTareaCompleta
        '
        Me.chTareaCompleta.Location = New System.Drawing.Point(336, 6)
        Me.chTareaCompleta.Size = New System.Drawing.Size(150, 24)
        Me.chTareaCompleta.Name = "chTareaCompleta"
        Me.chTareaCompleta.Text = "Tarea completa"
        Me.chTareaCompleta.TabIndex = 6
        Me.chTareaCompleta.BackColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(55, Byte), Integer))
        '
        'chServicio
        '
        Me.chServicio.Location = New System.Drawing.Point(336, 34)
        Me.chServicio.Size = New System.Drawing.Size(150, 24)
        Me.chServicio.Name = "chServicio"
        Me.chServicio.Text = "Crear servicio"
        Me.chServicio.TabIndex = 7
        Me.chServicio.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'chEnviarMailCliente
        '
        Me.chEnviarMailCliente.Location = New System.Drawing.Point(336, 62)
        Me.chEnviarMailCliente.Size = New System.Drawing.Size(150, 24)
        Me.chEnviarMailCliente.Name = "chEnviarMailCliente"
        Me.chEnviarMailCliente.Text = "Mail al cliente"
        Me.chEnviarMailCliente.TabIndex = 8
        Me.chEnviarMailCliente.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(8, 96)
        Me.RadLabel4.Size = New System.Drawing.Size(80, 18)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Text = "Consulta:"
        '
        'lnkTareaPadre
        '
        Me.lnkTareaPadre.Location = New System.Drawing.Point(100, 96)
        Me.lnkTareaPadre.Size = New System.Drawing.Size(200, 18)
        Me.lnkTareaPadre.Name = "lnkTareaPadre"
        Me.lnkTareaPadre.Text = "Tareas anteriores"
        Me.lnkTareaPadre.Visible = False
        '
        'txtConsulta
        '
        Me.txtConsulta.Location = New System.Drawing.Point(8, 120)
        Me.txtConsulta.Size = New System.Drawing.Size(484, 296)
        Me.txtConsulta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConsulta.Name = "txtConsulta"
        Me.txtConsulta.TabIndex = 9
        Me.txtConsulta.Multiline = True
        Me.txtConsulta.AcceptsReturn = True
        Me.txtConsulta.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConsulta.Font = New System.Drawing.Font("Segoe UI", 10!)
        '
        'RadLabel6
        '
        Me.RadLabel6.Location = New System.Drawing.Point(8, 8)
        Me.RadLabel6.Size = New System.Drawing.Size(150, 18)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Text = "Tareas pendientes"
        Me.RadLabel6.Font = New System.Drawing.Font("Segoe UI", 10!, System.Drawing.FontStyle.Bold)
        '
        'chTareasDptoSeleccionado
        '
        Me.chTareasDptoSeleccionado.Location = New System.Drawing.Point(200, 6)
        Me.chTareasDptoSeleccionado.Size = New System.Drawing.Size(260, 20)
        Me.chTareasDptoSeleccionado.Name = "chTareasDptoSeleccionado"
        Me.chTareasDptoSeleccionado.Text = "Sólo las del departamento seleccionado"
        Me.chTareasDptoSeleccionado.TabIndex = 21
        '
        'chMostrarTareasAsignadas
        '
        Me.chMostrarTareasAsignadas.Location = New System.Drawing.Point(480, 6)
        Me.chMostrarTareasAsignadas.Size = New System.Drawing.Size(220, 20)
        Me.chMostrarTareasAsignadas.Name = "chMostrarTareasAsignadas"
        Me.chMostrarTareasAsignadas.Text = "Sólo las asignadas a mí"
        Me.chMostrarTareasAsignadas.TabIndex = 22
        '
        'RadSeparator1
        '
        Me.RadSeparator1.Location = New System.Drawing.Point(8, 28)
        Me.RadSeparator1.Size = New System.Drawing.Size(1020, 6)
        Me.RadSeparator1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadSeparator1.Name = "RadSeparator1"
        '
        'dgvTareasIncompletas
        '
        Me.dgvTareasIncompletas.Location = New System.Drawing.Point(8, 36)
        Me.dgvTareasIncompletas.Size = New System.Drawing.Size(1020, 278)
        Me.dgvTareasIncompletas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTareasIncompletas.Name = "dgvTareasIncompletas"
        Me.dgvTareasIncompletas.TabIndex = 23
        Me.dgvTareasIncompletas.ContextMenuStrip = Me.mnuMarcarTareaCompletada
        Me.dgvTareasIncompletas.ReadOnly = True
        Me.dgvTareasIncompletas.AllowUserToAddRows = False
        Me.dgvTareasIncompletas.AllowUserToDeleteRows = False
        Me.dgvTareasIncompletas.ShowGroupPanel = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Eficiencia (últimas 750 consultas)"
        '
        'lblPorcentajeEficiencia
        '
        Me.lblPorcentajeEficiencia.Location = New System.Drawing.Point(8, 26)
        Me.lblPorcentajeEficiencia.Size = New System.Drawing.Size(200, 34)
        Me.lblPorcentajeEficiencia.Name = "lblPorcentajeEficiencia"
        Me.lblPorcentajeEficiencia.Text = ""
        Me.lblPorcentajeEficiencia.Font = New System.Drawing.Font("Segoe UI", 18!, System.Drawing.FontStyle.Bold)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Consultas resueltas en la llamada"
        '
        'rcvGraficoEficiencia
        '
        Me.rcvGraficoEficiencia.Location = New System.Drawing.Point(8, 82)
        Me.rcvGraficoEficiencia.Size = New System.Drawing.Size(200, 100)
        Me.rcvGraficoEficiencia.Name = "rcvGraficoEficiencia"
        '
        'RadPanel6
        '
        Me.RadPanel6.Location = New System.Drawing.Point(0, 190)
        Me.RadPanel6.Size = New System.Drawing.Size(218, 200)
        Me.RadPanel6.Name = "RadPanel6"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Incidencias pendientes"
        '
        'lblIncidenciasPendientes
        '
        Me.lblIncidenciasPendientes.Location = New System.Drawing.Point(8, 22)
        Me.lblIncidenciasPendientes.Size = New System.Drawing.Size(200, 28)
        Me.lblIncidenciasPendientes.Name = "lblIncidenciasPendientes"
        Me.lblIncidenciasPendientes.Text = ""
        Me.lblIncidenciasPendientes.Font = New System.Drawing.Font("Segoe UI", 14!, System.Drawing.FontStyle.Bold)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Size = New System.Drawing.Size(200, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Pendientes del departamento"
        '
        'lblIncidenciasPendientesDpto
        '
        Me.lblIncidenciasPendientesDpto.Location = New System.Drawing.Point(8, 74)
        Me.lblIncidenciasPendientesDpto.Size = New System.Drawing.Size(200, 28)
        Me.lblIncidenciasPendientesDpto.Name = "lblIncidenciasPendientesDpto"
        Me.lblIncidenciasPendientesDpto.Text = ""
        Me.lblIncidenciasPendientesDpto.Font = New System.Drawing.Font("Segoe UI", 14!, System.Drawing.FontStyle.Bold)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 108)
        Me.Label6.Size = New System.Drawing.Size(200, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Tiempo medio de resolución"
        '
        'lblTiempoMedioResolucion
        '
        Me.lblTiempoMedioResolucion.Location = New System.Drawing.Point(8, 126)
        Me.lblTiempoMedioResolucion.Size = New System.Drawing.Size(200, 28)
        Me.lblTiempoMedioResolucion.Name = "lblTiempoMedioResolucion"
        Me.lblTiempoMedioResolucion.Text = ""
        Me.lblTiempoMedioResolucion.Font = New System.Drawing.Font("Segoe UI", 14!, System.Drawing.FontStyle.Bold)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 396)
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Incidencias por departamento"
        '
        'rcvGraficaIncidenciasDpto
        '
        Me.rcvGraficaIncidenciasDpto.Location = New System.Drawing.Point(8, 414)
        Me.rcvGraficaIncidenciasDpto.Size = New System.Drawing.Size(200, 150)
        Me.rcvGraficaIncidenciasDpto.Name = "rcvGraficaIncidenciasDpto"
        '
        Me.Controls.Add(Me.RadSplitContainer1)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer1.Controls.Add(Me.SplitPanel2)
        Me.Controls.Add(Me.RadPanel4)
        Me.Controls.Add(Me.RadPanel2)
        Me.Controls.Add(Me.RadPanel1)
        Me.RadPanel1.Controls.Add(Me.tsbGuardarYNueva)
        Me.RadPanel1.Controls.Add(Me.tsbGuardarYCerrar)
        Me.RadPanel1.Controls.Add(Me.tsbCerrarSinGuardar)
        Me.RadPanel1.Controls.Add(Me.tsbReenviar)
        Me.RadPanel1.Controls.Add(Me.tsbPausar)
        Me.RadPanel1.Controls.Add(Me.tsbBuscar)
        Me.RadPanel1.Controls.Add(Me.tsbCRM)
        Me.RadPanel1.Controls.Add(Me.tsbResetearSettings)
        Me.RadPanel1.Controls.Add(Me.tsbSalir)
        Me.RadPanel1.Controls.Add(Me.cmdMostrarPaneles)
        Me.RadPanel1.Controls.Add(Me.lblTiempo)
        Me.RadPanel1.Controls.Add(Me.PictureBox3)
        Me.SplitPanel1.Controls.Add(Me.RadLabel1)
        Me.SplitPanel1.Controls.Add(Me.txtBusqueda)
        Me.SplitPanel1.Controls.Add(Me.lstClientes)
        Me.SplitPanel1.Controls.Add(Me.lblClienteSeleccionado)
        Me.SplitPanel1.Controls.Add(Me.Panel1)
        Me.Panel1.Controls.Add(Me.pbTelefono)
        Me.Panel1.Controls.Add(Me.lblClienteInformacionAuxiliar)
        Me.SplitPanel1.Controls.Add(Me.Panel2)
        Me.Panel2.Controls.Add(Me.pbLocalizacion)
        Me.Panel2.Controls.Add(Me.lblClienteLocalizacion)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion1)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion2)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion3)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion4)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion5)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion6)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion7)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion8)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion9)
        Me.SplitPanel1.Controls.Add(Me.pbClasificacion10)
        Me.SplitPanel2.Controls.Add(Me.RadPanel3)
        Me.RadPanel3.Controls.Add(Me.lblAsunto)
        Me.RadPanel3.Controls.Add(Me.cboAsunto)
        Me.RadPanel3.Controls.Add(Me.RadLabel3)
        Me.RadPanel3.Controls.Add(Me.cboDepartamento)
        Me.RadPanel3.Controls.Add(Me.lblPrioridad)
        Me.RadPanel3.Controls.Add(Me.cboPrioridad)
        Me.RadPanel3.Controls.Add(Me.chTareaCompleta)
        Me.RadPanel3.Controls.Add(Me.chServicio)
        Me.RadPanel3.Controls.Add(Me.chEnviarMailCliente)
        Me.RadPanel3.Controls.Add(Me.RadLabel4)
        Me.RadPanel3.Controls.Add(Me.lnkTareaPadre)
        Me.SplitPanel2.Controls.Add(Me.txtConsulta)
        Me.RadPanel4.Controls.Add(Me.RadLabel6)
        Me.RadPanel4.Controls.Add(Me.chTareasDptoSeleccionado)
        Me.RadPanel4.Controls.Add(Me.chMostrarTareasAsignadas)
        Me.RadPanel4.Controls.Add(Me.RadSeparator1)
        Me.RadPanel4.Controls.Add(Me.dgvTareasIncompletas)
        Me.RadPanel2.Controls.Add(Me.Label1)
        Me.RadPanel2.Controls.Add(Me.lblPorcentajeEficiencia)
        Me.RadPanel2.Controls.Add(Me.Label4)
        Me.RadPanel2.Controls.Add(Me.rcvGraficoEficiencia)
        Me.RadPanel2.Controls.Add(Me.RadPanel6)
        Me.RadPanel6.Controls.Add(Me.Label2)
        Me.RadPanel6.Controls.Add(Me.lblIncidenciasPendientes)
        Me.RadPanel6.Controls.Add(Me.Label5)
        Me.RadPanel6.Controls.Add(Me.lblIncidenciasPendientesDpto)
        Me.RadPanel6.Controls.Add(Me.Label6)
        Me.RadPanel6.Controls.Add(Me.lblTiempoMedioResolucion)
        Me.RadPanel2.Controls.Add(Me.Label3)
        Me.RadPanel2.Controls.Add(Me.rcvGraficaIncidenciasDpto)
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(1240, 780)
        Me.KeyPreview = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WinCRM - Módulo SAT"
        Me.ThemeName = "Office2010Blue"
        Me.Name = "frmMain"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rcvGraficoEficiencia As Telerik.WinControls.UI.RadChartView
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblIncidenciasPendientes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblIncidenciasPendientesDpto As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel6 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTiempoMedioResolucion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents rcvGraficaIncidenciasDpto As Telerik.WinControls.UI.RadChartView
    Friend WithEvents lblPorcentajeEficiencia As System.Windows.Forms.Label
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents lblClienteInformacionAuxiliar As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblClienteLocalizacion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdMostrarPaneles As Telerik.WinControls.UI.RadButton
    Friend WithEvents object_cd0569ee_7b21_4481_bdbb_b220e739d37f As Telerik.WinControls.RootRadElement
    Friend WithEvents pbClasificacion3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion9 As System.Windows.Forms.PictureBox
    Friend WithEvents pbClasificacion10 As System.Windows.Forms.PictureBox
    Friend WithEvents chEnviarMailCliente As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents chServicio As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents cboPrioridad As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPrioridad As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lnkTareaPadre As System.Windows.Forms.LinkLabel
    Friend WithEvents chMostrarTareasAsignadas As Telerik.WinControls.UI.RadCheckBox
End Class
