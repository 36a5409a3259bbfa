<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatosEconomicos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatosEconomicos))
        Me.txtPrevisionPagoPendientes = New System.Windows.Forms.TextBox()
        Me.dtpProximaGestionCobro = New System.Windows.Forms.DateTimePicker()
        Me.cbTecnicoAsignado = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dgvPrevisionesPendientes = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkVentasBloqueadas = New System.Windows.Forms.CheckBox()
        Me.txtFormaPago = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtVentas5Anos = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpUltimaVenta = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpFechaBaja = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpFechaAlta = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbERP = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtVendedorAsignado = New System.Windows.Forms.TextBox()
        Me.txtCodCliente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lnkVerCliente = New System.Windows.Forms.LinkLabel()
        Me.txtTarea = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.dgvPrevisionesPendientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPrevisionPagoPendientes
        '
        Me.txtPrevisionPagoPendientes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPrevisionPagoPendientes.Location = New System.Drawing.Point(805, 335)
        Me.txtPrevisionPagoPendientes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPrevisionPagoPendientes.Name = "txtPrevisionPagoPendientes"
        Me.txtPrevisionPagoPendientes.ReadOnly = True
        Me.txtPrevisionPagoPendientes.Size = New System.Drawing.Size(179, 23)
        Me.txtPrevisionPagoPendientes.TabIndex = 46
        Me.txtPrevisionPagoPendientes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpProximaGestionCobro
        '
        Me.dtpProximaGestionCobro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpProximaGestionCobro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpProximaGestionCobro.Location = New System.Drawing.Point(25, 333)
        Me.dtpProximaGestionCobro.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpProximaGestionCobro.Name = "dtpProximaGestionCobro"
        Me.dtpProximaGestionCobro.Size = New System.Drawing.Size(165, 23)
        Me.dtpProximaGestionCobro.TabIndex = 44
        '
        'cbTecnicoAsignado
        '
        Me.cbTecnicoAsignado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbTecnicoAsignado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTecnicoAsignado.FormattingEnabled = True
        Me.cbTecnicoAsignado.Location = New System.Drawing.Point(238, 335)
        Me.cbTecnicoAsignado.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cbTecnicoAsignado.Name = "cbTecnicoAsignado"
        Me.cbTecnicoAsignado.Size = New System.Drawing.Size(287, 24)
        Me.cbTecnicoAsignado.TabIndex = 43
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(234, 311)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(289, 16)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Técnico asignado para la gestión de cobro"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 311)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(174, 16)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Próxima gestión de cobro"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 127)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 16)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Previsiones pendientes de pago"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(730, 311)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(255, 16)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Total previsiones pendientes de pago"
        '
        'dgvPrevisionesPendientes
        '
        Me.dgvPrevisionesPendientes.AllowUserToAddRows = False
        Me.dgvPrevisionesPendientes.AllowUserToDeleteRows = False
        Me.dgvPrevisionesPendientes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPrevisionesPendientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPrevisionesPendientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrevisionesPendientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column6, Me.Column5, Me.Column7, Me.Column8, Me.Column9, Me.Column10})
        Me.dgvPrevisionesPendientes.Location = New System.Drawing.Point(25, 146)
        Me.dgvPrevisionesPendientes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dgvPrevisionesPendientes.Name = "dgvPrevisionesPendientes"
        Me.dgvPrevisionesPendientes.RowHeadersVisible = False
        Me.dgvPrevisionesPendientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrevisionesPendientes.Size = New System.Drawing.Size(960, 128)
        Me.dgvPrevisionesPendientes.TabIndex = 39
        '
        'Column1
        '
        Me.Column1.FillWeight = 73.97261!
        Me.Column1.HeaderText = "Cód Empresa"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.FillWeight = 200.5344!
        Me.Column2.HeaderText = "Empresa"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.FillWeight = 75.67262!
        Me.Column3.HeaderText = "Nº Factura"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        DataGridViewCellStyle8.Format = "d"
        DataGridViewCellStyle8.NullValue = Nothing
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column4.FillWeight = 67.95142!
        Me.Column4.HeaderText = "Fecha Factura"
        Me.Column4.Name = "Column4"
        '
        'Column6
        '
        DataGridViewCellStyle9.Format = "d"
        DataGridViewCellStyle9.NullValue = Nothing
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column6.FillWeight = 66.62587!
        Me.Column6.HeaderText = "Fecha Vencimiento"
        Me.Column6.Name = "Column6"
        '
        'Column5
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column5.FillWeight = 115.2431!
        Me.Column5.HeaderText = "Pendiente Pago"
        Me.Column5.Name = "Column5"
        '
        'Column7
        '
        Me.Column7.HeaderText = "Fecha Operación"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.HeaderText = "F. Pago"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.HeaderText = "Observaciones"
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.HeaderText = "Orden"
        Me.Column10.Name = "Column10"
        Me.Column10.Visible = False
        '
        'chkVentasBloqueadas
        '
        Me.chkVentasBloqueadas.AutoSize = True
        Me.chkVentasBloqueadas.Location = New System.Drawing.Point(595, 89)
        Me.chkVentasBloqueadas.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkVentasBloqueadas.Name = "chkVentasBloqueadas"
        Me.chkVentasBloqueadas.Size = New System.Drawing.Size(134, 20)
        Me.chkVentasBloqueadas.TabIndex = 38
        Me.chkVentasBloqueadas.Text = "Bloquear Ventas"
        Me.chkVentasBloqueadas.UseVisualStyleBackColor = True
        '
        'txtFormaPago
        '
        Me.txtFormaPago.Location = New System.Drawing.Point(330, 89)
        Me.txtFormaPago.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.ReadOnly = True
        Me.txtFormaPago.Size = New System.Drawing.Size(254, 23)
        Me.txtFormaPago.TabIndex = 37
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(327, 70)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 16)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Forma de pago"
        '
        'txtVentas5Anos
        '
        Me.txtVentas5Anos.Location = New System.Drawing.Point(25, 89)
        Me.txtVentas5Anos.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtVentas5Anos.Name = "txtVentas5Anos"
        Me.txtVentas5Anos.ReadOnly = True
        Me.txtVentas5Anos.Size = New System.Drawing.Size(152, 23)
        Me.txtVentas5Anos.TabIndex = 33
        Me.txtVentas5Anos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 70)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 16)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Ventas Últimos 5 años"
        '
        'dtpUltimaVenta
        '
        Me.dtpUltimaVenta.Enabled = False
        Me.dtpUltimaVenta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUltimaVenta.Location = New System.Drawing.Point(740, 33)
        Me.dtpUltimaVenta.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpUltimaVenta.Name = "dtpUltimaVenta"
        Me.dtpUltimaVenta.Size = New System.Drawing.Size(123, 23)
        Me.dtpUltimaVenta.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(740, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 16)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "F. Última venta"
        '
        'dtpFechaBaja
        '
        Me.dtpFechaBaja.Enabled = False
        Me.dtpFechaBaja.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaBaja.Location = New System.Drawing.Point(609, 33)
        Me.dtpFechaBaja.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpFechaBaja.Name = "dtpFechaBaja"
        Me.dtpFechaBaja.Size = New System.Drawing.Size(123, 23)
        Me.dtpFechaBaja.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(609, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "F. Baja"
        '
        'dtpFechaAlta
        '
        Me.dtpFechaAlta.Enabled = False
        Me.dtpFechaAlta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaAlta.Location = New System.Drawing.Point(478, 33)
        Me.dtpFechaAlta.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpFechaAlta.Name = "dtpFechaAlta"
        Me.dtpFechaAlta.Size = New System.Drawing.Size(123, 23)
        Me.dtpFechaAlta.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(475, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "F. Alta"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Grupo"
        '
        'cbERP
        '
        Me.cbERP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbERP.FormattingEnabled = True
        Me.cbERP.Location = New System.Drawing.Point(25, 33)
        Me.cbERP.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cbERP.Name = "cbERP"
        Me.cbERP.Size = New System.Drawing.Size(297, 24)
        Me.cbERP.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(48, 280)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(315, 16)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Previsiones pasadas que no han sido cobradas"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(400, 280)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(133, 16)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Previsiones futuras"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(182, 70)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 16)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Vendedor Asignado"
        '
        'txtVendedorAsignado
        '
        Me.txtVendedorAsignado.Location = New System.Drawing.Point(185, 89)
        Me.txtVendedorAsignado.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtVendedorAsignado.Name = "txtVendedorAsignado"
        Me.txtVendedorAsignado.ReadOnly = True
        Me.txtVendedorAsignado.Size = New System.Drawing.Size(137, 23)
        Me.txtVendedorAsignado.TabIndex = 35
        '
        'txtCodCliente
        '
        Me.txtCodCliente.Location = New System.Drawing.Point(333, 34)
        Me.txtCodCliente.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtCodCliente.Name = "txtCodCliente"
        Me.txtCodCliente.ReadOnly = True
        Me.txtCodCliente.Size = New System.Drawing.Size(137, 23)
        Me.txtCodCliente.TabIndex = 53
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(330, 15)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 16)
        Me.Label14.TabIndex = 52
        Me.Label14.Text = "Código Cliente"
        '
        'lnkVerCliente
        '
        Me.lnkVerCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkVerCliente.AutoSize = True
        Me.lnkVerCliente.Location = New System.Drawing.Point(24, 365)
        Me.lnkVerCliente.Name = "lnkVerCliente"
        Me.lnkVerCliente.Size = New System.Drawing.Size(145, 16)
        Me.lnkVerCliente.TabIndex = 54
        Me.lnkVerCliente.TabStop = True
        Me.lnkVerCliente.Text = "Ver datos del cliente"
        '
        'txtTarea
        '
        Me.txtTarea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTarea.Location = New System.Drawing.Point(25, 409)
        Me.txtTarea.Multiline = True
        Me.txtTarea.Name = "txtTarea"
        Me.txtTarea.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTarea.Size = New System.Drawing.Size(959, 88)
        Me.txtTarea.TabIndex = 55
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(24, 390)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 16)
        Me.Label15.TabIndex = 56
        Me.Label15.Text = "Nueva tarea:"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(377, 280)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 50
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Crimson
        Me.PictureBox1.Location = New System.Drawing.Point(25, 280)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 48
        Me.PictureBox1.TabStop = False
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(905, 13)
        Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 87)
        Me.cmdCerrar.TabIndex = 47
        Me.cmdCerrar.Text = "&Guardar y Cerrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = False
        '
        'timer
        '
        '
        'DatosEconomicos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 506)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtTarea)
        Me.Controls.Add(Me.lnkVerCliente)
        Me.Controls.Add(Me.txtCodCliente)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.txtPrevisionPagoPendientes)
        Me.Controls.Add(Me.dtpProximaGestionCobro)
        Me.Controls.Add(Me.cbTecnicoAsignado)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.dgvPrevisionesPendientes)
        Me.Controls.Add(Me.chkVentasBloqueadas)
        Me.Controls.Add(Me.txtFormaPago)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtVendedorAsignado)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtVentas5Anos)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpUltimaVenta)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtpFechaBaja)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpFechaAlta)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbERP)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "DatosEconomicos"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datos Económicos"
        CType(Me.dgvPrevisionesPendientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPrevisionPagoPendientes As System.Windows.Forms.TextBox
    Friend WithEvents dtpProximaGestionCobro As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbTecnicoAsignado As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dgvPrevisionesPendientes As System.Windows.Forms.DataGridView
    Friend WithEvents chkVentasBloqueadas As System.Windows.Forms.CheckBox
    Friend WithEvents txtFormaPago As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtVentas5Anos As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpUltimaVenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaBaja As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaAlta As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbERP As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtVendedorAsignado As System.Windows.Forms.TextBox
    Friend WithEvents txtCodCliente As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lnkVerCliente As System.Windows.Forms.LinkLabel
    Friend WithEvents txtTarea As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents timer As System.Windows.Forms.Timer
End Class
