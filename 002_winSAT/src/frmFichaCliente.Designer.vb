Imports Telerik.WinControls
Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFichaCliente
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.txtNombre = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtNombreComercial = New Telerik.WinControls.UI.RadTextBox()
        Me.lblERP = New Telerik.WinControls.UI.RadLabel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.page1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.page2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.page3 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.page4 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.page5 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtNIF = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDireccion = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCodPost = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.txtLocalidad = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.txtProvincia = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.txtEmail = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.txtWeb = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.dgvContactos = New Telerik.WinControls.UI.RadGridView()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.txtObservaciones = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.lstClasificaciones = New Telerik.WinControls.UI.RadListView()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTecnico = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDepartamento = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.dtpFecha = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.txtHoraInicio = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.txtDuracion = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTarea = New Telerik.WinControls.UI.RadTextBox()
        Me.cmdPrimeraTarea = New Telerik.WinControls.UI.RadButton()
        Me.cmdTareaAnterior = New Telerik.WinControls.UI.RadButton()
        Me.lblNumTarea = New Telerik.WinControls.UI.RadLabel()
        Me.cmdTareaSiguiente = New Telerik.WinControls.UI.RadButton()
        Me.cmdUltimaTarea = New Telerik.WinControls.UI.RadButton()
        Me.cmdAceptar = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 14)
        Me.RadLabel1.Size = New System.Drawing.Size(110, 18)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(130, 12)
        Me.txtNombre.Size = New System.Drawing.Size(440, 20)
        Me.txtNombre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.TabIndex = 0
        Me.txtNombre.ReadOnly = True
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(12, 40)
        Me.RadLabel2.Size = New System.Drawing.Size(110, 18)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Text = "Nombre comercial:"
        '
        'txtNombreComercial
        '
        Me.txtNombreComercial.Location = New System.Drawing.Point(130, 38)
        Me.txtNombreComercial.Size = New System.Drawing.Size(440, 20)
        Me.txtNombreComercial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreComercial.Name = "txtNombreComercial"
        Me.txtNombreComercial.TabIndex = 1
        Me.txtNombreComercial.ReadOnly = True
        '
        'lblERP
        '
        Me.lblERP.Location = New System.Drawing.Point(130, 62)
        Me.lblERP.Size = New System.Drawing.Size(300, 18)
        Me.lblERP.Name = "lblERP"
        Me.lblERP.Text = ""
        '
        'RadPageView1
        '
        Me.RadPageView1.Location = New System.Drawing.Point(12, 86)
        Me.RadPageView1.Size = New System.Drawing.Size(560, 300)
        Me.RadPageView1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.TabIndex = 2
        '
        'page1
        '
        Me.page1.Location = New System.Drawing.Point(0, 0)
        Me.page1.Size = New System.Drawing.Size(552, 274)
        Me.page1.Name = "page1"
        Me.page1.Text = "Datos generales"
        '
        'page2
        '
        Me.page2.Location = New System.Drawing.Point(0, 0)
        Me.page2.Size = New System.Drawing.Size(552, 274)
        Me.page2.Name = "page2"
        Me.page2.Text = "Contactos"
        '
        'page3
        '
        Me.page3.Location = New System.Drawing.Point(0, 0)
        Me.page3.Size = New System.Drawing.Size(552, 274)
        Me.page3.Name = "page3"
        Me.page3.Text = "Observaciones"
        '
        'page4
        '
        Me.page4.Location = New System.Drawing.Point(0, 0)
        Me.page4.Size = New System.Drawing.Size(552, 274)
        Me.page4.Name = "page4"
        Me.page4.Text = "Clasificaciones"
        '
        'page5
        '
        Me.page5.Location = New System.Drawing.Point(0, 0)
        Me.page5.Size = New System.Drawing.Size(552, 274)
        Me.page5.Name = "page5"
        Me.page5.Text = "Tareas"
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(10, 12)
        Me.RadLabel3.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Text = "NIF:"
        '
        'txtNIF
        '
        Me.txtNIF.Location = New System.Drawing.Point(120, 10)
        Me.txtNIF.Size = New System.Drawing.Size(410, 20)
        Me.txtNIF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNIF.Name = "txtNIF"
        Me.txtNIF.ReadOnly = True
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(10, 40)
        Me.RadLabel4.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Text = "Dirección:"
        '
        'txtDireccion
        '
        Me.txtDireccion.Location = New System.Drawing.Point(120, 38)
        Me.txtDireccion.Size = New System.Drawing.Size(410, 20)
        Me.txtDireccion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.ReadOnly = True
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(10, 68)
        Me.RadLabel5.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Text = "Código postal:"
        '
        'txtCodPost
        '
        Me.txtCodPost.Location = New System.Drawing.Point(120, 66)
        Me.txtCodPost.Size = New System.Drawing.Size(410, 20)
        Me.txtCodPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodPost.Name = "txtCodPost"
        Me.txtCodPost.ReadOnly = True
        '
        'RadLabel6
        '
        Me.RadLabel6.Location = New System.Drawing.Point(10, 96)
        Me.RadLabel6.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Text = "Localidad:"
        '
        'txtLocalidad
        '
        Me.txtLocalidad.Location = New System.Drawing.Point(120, 94)
        Me.txtLocalidad.Size = New System.Drawing.Size(410, 20)
        Me.txtLocalidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocalidad.Name = "txtLocalidad"
        Me.txtLocalidad.ReadOnly = True
        '
        'RadLabel7
        '
        Me.RadLabel7.Location = New System.Drawing.Point(10, 124)
        Me.RadLabel7.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Text = "Provincia:"
        '
        'txtProvincia
        '
        Me.txtProvincia.Location = New System.Drawing.Point(120, 122)
        Me.txtProvincia.Size = New System.Drawing.Size(410, 20)
        Me.txtProvincia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.ReadOnly = True
        '
        'RadLabel8
        '
        Me.RadLabel8.Location = New System.Drawing.Point(10, 152)
        Me.RadLabel8.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(120, 150)
        Me.txtEmail.Size = New System.Drawing.Size(410, 20)
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        '
        'RadLabel11
        '
        Me.RadLabel11.Location = New System.Drawing.Point(10, 180)
        Me.RadLabel11.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Text = "Web:"
        '
        'txtWeb
        '
        Me.txtWeb.Location = New System.Drawing.Point(120, 178)
        Me.txtWeb.Size = New System.Drawing.Size(410, 20)
        Me.txtWeb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.ReadOnly = True
        '
        'RadLabel9
        '
        Me.RadLabel9.Location = New System.Drawing.Point(10, 8)
        Me.RadLabel9.Size = New System.Drawing.Size(200, 18)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Text = "Personas de contacto:"
        '
        'dgvContactos
        '
        Me.dgvContactos.Location = New System.Drawing.Point(10, 30)
        Me.dgvContactos.Size = New System.Drawing.Size(530, 234)
        Me.dgvContactos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvContactos.Name = "dgvContactos"
        Me.dgvContactos.ReadOnly = True
        '
        'RadLabel10
        '
        Me.RadLabel10.Location = New System.Drawing.Point(10, 8)
        Me.RadLabel10.Size = New System.Drawing.Size(200, 18)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Text = "Observaciones:"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Location = New System.Drawing.Point(10, 30)
        Me.txtObservaciones.Size = New System.Drawing.Size(530, 234)
        Me.txtObservaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.ReadOnly = True
        Me.txtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'RadLabel12
        '
        Me.RadLabel12.Location = New System.Drawing.Point(10, 8)
        Me.RadLabel12.Size = New System.Drawing.Size(200, 18)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Text = "Clasificaciones del cliente:"
        '
        'lstClasificaciones
        '
        Me.lstClasificaciones.Location = New System.Drawing.Point(10, 30)
        Me.lstClasificaciones.Size = New System.Drawing.Size(530, 234)
        Me.lstClasificaciones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstClasificaciones.Name = "lstClasificaciones"
        '
        'RadLabel13
        '
        Me.RadLabel13.Location = New System.Drawing.Point(10, 10)
        Me.RadLabel13.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Text = "Técnico:"
        '
        'txtTecnico
        '
        Me.txtTecnico.Location = New System.Drawing.Point(110, 8)
        Me.txtTecnico.Size = New System.Drawing.Size(170, 20)
        Me.txtTecnico.Name = "txtTecnico"
        Me.txtTecnico.ReadOnly = True
        '
        'RadLabel14
        '
        Me.RadLabel14.Location = New System.Drawing.Point(290, 10)
        Me.RadLabel14.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Text = "Departamento:"
        '
        'txtDepartamento
        '
        Me.txtDepartamento.Location = New System.Drawing.Point(380, 8)
        Me.txtDepartamento.Size = New System.Drawing.Size(160, 20)
        Me.txtDepartamento.Name = "txtDepartamento"
        Me.txtDepartamento.ReadOnly = True
        '
        'RadLabel15
        '
        Me.RadLabel15.Location = New System.Drawing.Point(10, 38)
        Me.RadLabel15.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Text = "Fecha:"
        '
        'dtpFecha
        '
        Me.dtpFecha.Location = New System.Drawing.Point(110, 36)
        Me.dtpFecha.Size = New System.Drawing.Size(110, 20)
        Me.dtpFecha.Name = "dtpFecha"
        Me.dtpFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha.Enabled = False
        '
        'RadLabel16
        '
        Me.RadLabel16.Location = New System.Drawing.Point(230, 38)
        Me.RadLabel16.Size = New System.Drawing.Size(70, 18)
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel16.Text = "Hora inicio:"
        '
        'txtHoraInicio
        '
        Me.txtHoraInicio.Location = New System.Drawing.Point(300, 36)
        Me.txtHoraInicio.Size = New System.Drawing.Size(80, 20)
        Me.txtHoraInicio.Name = "txtHoraInicio"
        Me.txtHoraInicio.ReadOnly = True
        '
        'RadLabel17
        '
        Me.RadLabel17.Location = New System.Drawing.Point(390, 38)
        Me.RadLabel17.Size = New System.Drawing.Size(60, 18)
        Me.RadLabel17.Name = "RadLabel17"
        Me.RadLabel17.Text = "Duración:"
        '
        'txtDuracion
        '
        Me.txtDuracion.Location = New System.Drawing.Point(460, 36)
        Me.txtDuracion.Size = New System.Drawing.Size(80, 20)
        Me.txtDuracion.Name = "txtDuracion"
        Me.txtDuracion.ReadOnly = True
        '
        'RadLabel18
        '
        Me.RadLabel18.Location = New System.Drawing.Point(10, 66)
        Me.RadLabel18.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel18.Text = "Descripción:"
        '
        'txtTarea
        '
        Me.txtTarea.Location = New System.Drawing.Point(10, 86)
        Me.txtTarea.Size = New System.Drawing.Size(530, 140)
        Me.txtTarea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTarea.Name = "txtTarea"
        Me.txtTarea.Multiline = True
        Me.txtTarea.ReadOnly = True
        Me.txtTarea.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'cmdPrimeraTarea
        '
        Me.cmdPrimeraTarea.Location = New System.Drawing.Point(10, 234)
        Me.cmdPrimeraTarea.Size = New System.Drawing.Size(40, 26)
        Me.cmdPrimeraTarea.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrimeraTarea.Name = "cmdPrimeraTarea"
        Me.cmdPrimeraTarea.Text = "<<"
        '
        'cmdTareaAnterior
        '
        Me.cmdTareaAnterior.Location = New System.Drawing.Point(54, 234)
        Me.cmdTareaAnterior.Size = New System.Drawing.Size(40, 26)
        Me.cmdTareaAnterior.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTareaAnterior.Name = "cmdTareaAnterior"
        Me.cmdTareaAnterior.Text = "<"
        '
        'lblNumTarea
        '
        Me.lblNumTarea.Location = New System.Drawing.Point(100, 238)
        Me.lblNumTarea.Size = New System.Drawing.Size(80, 18)
        Me.lblNumTarea.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumTarea.Name = "lblNumTarea"
        Me.lblNumTarea.Text = "0/0"
        '
        'cmdTareaSiguiente
        '
        Me.cmdTareaSiguiente.Location = New System.Drawing.Point(184, 234)
        Me.cmdTareaSiguiente.Size = New System.Drawing.Size(40, 26)
        Me.cmdTareaSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTareaSiguiente.Name = "cmdTareaSiguiente"
        Me.cmdTareaSiguiente.Text = ">"
        '
        'cmdUltimaTarea
        '
        Me.cmdUltimaTarea.Location = New System.Drawing.Point(228, 234)
        Me.cmdUltimaTarea.Size = New System.Drawing.Size(40, 26)
        Me.cmdUltimaTarea.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUltimaTarea.Name = "cmdUltimaTarea"
        Me.cmdUltimaTarea.Text = ">>"
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Location = New System.Drawing.Point(472, 396)
        Me.cmdAceptar.Size = New System.Drawing.Size(100, 28)
        Me.cmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.TabIndex = 3
        '
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.txtNombreComercial)
        Me.Controls.Add(Me.lblERP)
        Me.Controls.Add(Me.RadPageView1)
        Me.RadPageView1.Controls.Add(Me.page1)
        Me.RadPageView1.Controls.Add(Me.page2)
        Me.RadPageView1.Controls.Add(Me.page3)
        Me.RadPageView1.Controls.Add(Me.page4)
        Me.RadPageView1.Controls.Add(Me.page5)
        Me.page1.Controls.Add(Me.RadLabel3)
        Me.page1.Controls.Add(Me.txtNIF)
        Me.page1.Controls.Add(Me.RadLabel4)
        Me.page1.Controls.Add(Me.txtDireccion)
        Me.page1.Controls.Add(Me.RadLabel5)
        Me.page1.Controls.Add(Me.txtCodPost)
        Me.page1.Controls.Add(Me.RadLabel6)
        Me.page1.Controls.Add(Me.txtLocalidad)
        Me.page1.Controls.Add(Me.RadLabel7)
        Me.page1.Controls.Add(Me.txtProvincia)
        Me.page1.Controls.Add(Me.RadLabel8)
        Me.page1.Controls.Add(Me.txtEmail)
        Me.page1.Controls.Add(Me.RadLabel11)
        Me.page1.Controls.Add(Me.txtWeb)
        Me.page2.Controls.Add(Me.RadLabel9)
        Me.page2.Controls.Add(Me.dgvContactos)
        Me.page3.Controls.Add(Me.RadLabel10)
        Me.page3.Controls.Add(Me.txtObservaciones)
        Me.page4.Controls.Add(Me.RadLabel12)
        Me.page4.Controls.Add(Me.lstClasificaciones)
        Me.page5.Controls.Add(Me.RadLabel13)
        Me.page5.Controls.Add(Me.txtTecnico)
        Me.page5.Controls.Add(Me.RadLabel14)
        Me.page5.Controls.Add(Me.txtDepartamento)
        Me.page5.Controls.Add(Me.RadLabel15)
        Me.page5.Controls.Add(Me.dtpFecha)
        Me.page5.Controls.Add(Me.RadLabel16)
        Me.page5.Controls.Add(Me.txtHoraInicio)
        Me.page5.Controls.Add(Me.RadLabel17)
        Me.page5.Controls.Add(Me.txtDuracion)
        Me.page5.Controls.Add(Me.RadLabel18)
        Me.page5.Controls.Add(Me.txtTarea)
        Me.page5.Controls.Add(Me.cmdPrimeraTarea)
        Me.page5.Controls.Add(Me.cmdTareaAnterior)
        Me.page5.Controls.Add(Me.lblNumTarea)
        Me.page5.Controls.Add(Me.cmdTareaSiguiente)
        Me.page5.Controls.Add(Me.cmdUltimaTarea)
        Me.Controls.Add(Me.cmdAceptar)
        '
        'frmFichaCliente
        '
        Me.AcceptButton = Me.cmdAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 436)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WinCRM - Módulo SAT - Ficha del cliente"
        Me.ThemeName = "Office2010Blue"
        Me.Name = "frmFichaCliente"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtNombre As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtNombreComercial As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents page1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents txtCodPost As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDireccion As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtNIF As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents page2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents page3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents txtEmail As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtProvincia As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtLocalidad As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents dgvContactos As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtObservaciones As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtWeb As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdAceptar As Telerik.WinControls.UI.RadButton
    Friend WithEvents page4 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents lstClasificaciones As Telerik.WinControls.UI.RadListView
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents page5 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents cmdUltimaTarea As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtTarea As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDuracion As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHoraInicio As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents dtpFecha As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblNumTarea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTecnico As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmdTareaAnterior As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdTareaSiguiente As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdPrimeraTarea As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDepartamento As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblERP As Telerik.WinControls.UI.RadLabel
End Class
