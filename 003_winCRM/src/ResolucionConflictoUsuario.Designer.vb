<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResolucionConflictoUsuario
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
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtNif = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNombreComercial = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLocalidad = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCodigoPostal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.lblNombreCliente = New System.Windows.Forms.Label()
        Me.txtNombreCliente = New System.Windows.Forms.TextBox()
        Me.tab2 = New System.Windows.Forms.TabPage()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtNif2 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtNombreComercial2 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtWeb2 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEMail2 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtProvincia2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtLocalidad2 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCodigoPostal2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDireccion2 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtObservaciones2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtNombreCliente2 = New System.Windows.Forms.TextBox()
        Me.btModificarDatosPorLosMíos = New System.Windows.Forms.Button()
        Me.btNoModificarDatosGeneral = New System.Windows.Forms.Button()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tab2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.tab2)
        Me.tabs.Location = New System.Drawing.Point(12, 12)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(965, 312)
        Me.tabs.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.txtNif)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.txtNombreComercial)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtWeb)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtEMail)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtProvincia)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtLocalidad)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtCodigoPostal)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtDireccion)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtObservaciones)
        Me.TabPage1.Controls.Add(Me.lblNombreCliente)
        Me.TabPage1.Controls.Add(Me.txtNombreCliente)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(957, 283)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Base Datos Local"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(798, 15)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(82, 16)
        Me.Label32.TabIndex = 85
        Me.Label32.Text = "NIF / CIF *"
        '
        'txtNif
        '
        Me.txtNif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNif.Location = New System.Drawing.Point(799, 35)
        Me.txtNif.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNif.Name = "txtNif"
        Me.txtNif.ReadOnly = True
        Me.txtNif.Size = New System.Drawing.Size(125, 23)
        Me.txtNif.TabIndex = 86
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(498, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(139, 16)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "Nombre Comercial *"
        '
        'txtNombreComercial
        '
        Me.txtNombreComercial.Location = New System.Drawing.Point(500, 36)
        Me.txtNombreComercial.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNombreComercial.Name = "txtNombreComercial"
        Me.txtNombreComercial.ReadOnly = True
        Me.txtNombreComercial.Size = New System.Drawing.Size(293, 23)
        Me.txtNombreComercial.TabIndex = 48
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(433, 110)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 16)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Web *"
        '
        'txtWeb
        '
        Me.txtWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb.Location = New System.Drawing.Point(435, 130)
        Me.txtWeb.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.ReadOnly = True
        Me.txtWeb.Size = New System.Drawing.Size(488, 23)
        Me.txtWeb.TabIndex = 66
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(19, 110)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 16)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "EMail *"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(22, 130)
        Me.txtEMail.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.ReadOnly = True
        Me.txtEMail.Size = New System.Drawing.Size(407, 23)
        Me.txtEMail.TabIndex = 64
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(732, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 16)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Provincia *"
        '
        'txtProvincia
        '
        Me.txtProvincia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProvincia.Location = New System.Drawing.Point(734, 83)
        Me.txtProvincia.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.ReadOnly = True
        Me.txtProvincia.Size = New System.Drawing.Size(189, 23)
        Me.txtProvincia.TabIndex = 56
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(534, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 16)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Localidad *"
        '
        'txtLocalidad
        '
        Me.txtLocalidad.Location = New System.Drawing.Point(536, 83)
        Me.txtLocalidad.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLocalidad.Name = "txtLocalidad"
        Me.txtLocalidad.ReadOnly = True
        Me.txtLocalidad.Size = New System.Drawing.Size(192, 23)
        Me.txtLocalidad.TabIndex = 54
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(433, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 16)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Cód. Postal *"
        '
        'txtCodigoPostal
        '
        Me.txtCodigoPostal.Location = New System.Drawing.Point(435, 83)
        Me.txtCodigoPostal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCodigoPostal.Name = "txtCodigoPostal"
        Me.txtCodigoPostal.ReadOnly = True
        Me.txtCodigoPostal.Size = New System.Drawing.Size(95, 23)
        Me.txtCodigoPostal.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Dirección *"
        '
        'txtDireccion
        '
        Me.txtDireccion.Location = New System.Drawing.Point(22, 83)
        Me.txtDireccion.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.ReadOnly = True
        Me.txtDireccion.Size = New System.Drawing.Size(407, 23)
        Me.txtDireccion.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 157)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Observaciones"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones.Location = New System.Drawing.Point(22, 177)
        Me.txtObservaciones.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.ReadOnly = True
        Me.txtObservaciones.Size = New System.Drawing.Size(901, 94)
        Me.txtObservaciones.TabIndex = 84
        '
        'lblNombreCliente
        '
        Me.lblNombreCliente.AutoSize = True
        Me.lblNombreCliente.Location = New System.Drawing.Point(19, 15)
        Me.lblNombreCliente.Name = "lblNombreCliente"
        Me.lblNombreCliente.Size = New System.Drawing.Size(121, 16)
        Me.lblNombreCliente.TabIndex = 45
        Me.lblNombreCliente.Text = "Nombre Cliente *"
        '
        'txtNombreCliente
        '
        Me.txtNombreCliente.Location = New System.Drawing.Point(22, 36)
        Me.txtNombreCliente.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNombreCliente.Name = "txtNombreCliente"
        Me.txtNombreCliente.ReadOnly = True
        Me.txtNombreCliente.Size = New System.Drawing.Size(472, 23)
        Me.txtNombreCliente.TabIndex = 46
        '
        'tab2
        '
        Me.tab2.Controls.Add(Me.Label33)
        Me.tab2.Controls.Add(Me.txtNif2)
        Me.tab2.Controls.Add(Me.Label16)
        Me.tab2.Controls.Add(Me.txtNombreComercial2)
        Me.tab2.Controls.Add(Me.Label17)
        Me.tab2.Controls.Add(Me.txtWeb2)
        Me.tab2.Controls.Add(Me.Label18)
        Me.tab2.Controls.Add(Me.txtEMail2)
        Me.tab2.Controls.Add(Me.Label26)
        Me.tab2.Controls.Add(Me.txtProvincia2)
        Me.tab2.Controls.Add(Me.Label27)
        Me.tab2.Controls.Add(Me.txtLocalidad2)
        Me.tab2.Controls.Add(Me.Label28)
        Me.tab2.Controls.Add(Me.txtCodigoPostal2)
        Me.tab2.Controls.Add(Me.Label29)
        Me.tab2.Controls.Add(Me.txtDireccion2)
        Me.tab2.Controls.Add(Me.Label30)
        Me.tab2.Controls.Add(Me.txtObservaciones2)
        Me.tab2.Controls.Add(Me.Label31)
        Me.tab2.Controls.Add(Me.txtNombreCliente2)
        Me.tab2.Location = New System.Drawing.Point(4, 25)
        Me.tab2.Name = "tab2"
        Me.tab2.Padding = New System.Windows.Forms.Padding(3)
        Me.tab2.Size = New System.Drawing.Size(957, 283)
        Me.tab2.TabIndex = 1
        Me.tab2.Text = "Base Datos Central"
        Me.tab2.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(798, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 16)
        Me.Label33.TabIndex = 125
        Me.Label33.Text = "NIF / CIF *"
        '
        'txtNif2
        '
        Me.txtNif2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNif2.Location = New System.Drawing.Point(799, 35)
        Me.txtNif2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNif2.Name = "txtNif2"
        Me.txtNif2.ReadOnly = True
        Me.txtNif2.Size = New System.Drawing.Size(125, 23)
        Me.txtNif2.TabIndex = 126
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(498, 15)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 16)
        Me.Label16.TabIndex = 87
        Me.Label16.Text = "Nombre Comercial *"
        '
        'txtNombreComercial2
        '
        Me.txtNombreComercial2.Location = New System.Drawing.Point(500, 36)
        Me.txtNombreComercial2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNombreComercial2.Name = "txtNombreComercial2"
        Me.txtNombreComercial2.ReadOnly = True
        Me.txtNombreComercial2.Size = New System.Drawing.Size(293, 23)
        Me.txtNombreComercial2.TabIndex = 88
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(433, 110)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 16)
        Me.Label17.TabIndex = 105
        Me.Label17.Text = "Web *"
        '
        'txtWeb2
        '
        Me.txtWeb2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeb2.Location = New System.Drawing.Point(435, 130)
        Me.txtWeb2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWeb2.Name = "txtWeb2"
        Me.txtWeb2.ReadOnly = True
        Me.txtWeb2.Size = New System.Drawing.Size(488, 23)
        Me.txtWeb2.TabIndex = 106
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(19, 110)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 16)
        Me.Label18.TabIndex = 103
        Me.Label18.Text = "EMail *"
        '
        'txtEMail2
        '
        Me.txtEMail2.Location = New System.Drawing.Point(22, 130)
        Me.txtEMail2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEMail2.Name = "txtEMail2"
        Me.txtEMail2.ReadOnly = True
        Me.txtEMail2.Size = New System.Drawing.Size(407, 23)
        Me.txtEMail2.TabIndex = 104
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(732, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 16)
        Me.Label26.TabIndex = 95
        Me.Label26.Text = "Provincia *"
        '
        'txtProvincia2
        '
        Me.txtProvincia2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProvincia2.Location = New System.Drawing.Point(734, 83)
        Me.txtProvincia2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtProvincia2.Name = "txtProvincia2"
        Me.txtProvincia2.ReadOnly = True
        Me.txtProvincia2.Size = New System.Drawing.Size(189, 23)
        Me.txtProvincia2.TabIndex = 96
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(534, 62)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(83, 16)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "Localidad *"
        '
        'txtLocalidad2
        '
        Me.txtLocalidad2.Location = New System.Drawing.Point(536, 83)
        Me.txtLocalidad2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtLocalidad2.Name = "txtLocalidad2"
        Me.txtLocalidad2.ReadOnly = True
        Me.txtLocalidad2.Size = New System.Drawing.Size(192, 23)
        Me.txtLocalidad2.TabIndex = 94
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(433, 62)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(97, 16)
        Me.Label28.TabIndex = 91
        Me.Label28.Text = "Cód. Postal *"
        '
        'txtCodigoPostal2
        '
        Me.txtCodigoPostal2.Location = New System.Drawing.Point(435, 83)
        Me.txtCodigoPostal2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCodigoPostal2.Name = "txtCodigoPostal2"
        Me.txtCodigoPostal2.ReadOnly = True
        Me.txtCodigoPostal2.Size = New System.Drawing.Size(95, 23)
        Me.txtCodigoPostal2.TabIndex = 92
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(19, 63)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 16)
        Me.Label29.TabIndex = 89
        Me.Label29.Text = "Dirección *"
        '
        'txtDireccion2
        '
        Me.txtDireccion2.Location = New System.Drawing.Point(22, 83)
        Me.txtDireccion2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDireccion2.Name = "txtDireccion2"
        Me.txtDireccion2.ReadOnly = True
        Me.txtDireccion2.Size = New System.Drawing.Size(407, 23)
        Me.txtDireccion2.TabIndex = 90
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(19, 157)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(104, 16)
        Me.Label30.TabIndex = 123
        Me.Label30.Text = "Observaciones"
        '
        'txtObservaciones2
        '
        Me.txtObservaciones2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObservaciones2.Location = New System.Drawing.Point(22, 177)
        Me.txtObservaciones2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtObservaciones2.Multiline = True
        Me.txtObservaciones2.Name = "txtObservaciones2"
        Me.txtObservaciones2.ReadOnly = True
        Me.txtObservaciones2.Size = New System.Drawing.Size(901, 94)
        Me.txtObservaciones2.TabIndex = 124
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(19, 15)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 16)
        Me.Label31.TabIndex = 85
        Me.Label31.Text = "Nombre Cliente *"
        '
        'txtNombreCliente2
        '
        Me.txtNombreCliente2.Location = New System.Drawing.Point(22, 36)
        Me.txtNombreCliente2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNombreCliente2.Name = "txtNombreCliente2"
        Me.txtNombreCliente2.ReadOnly = True
        Me.txtNombreCliente2.Size = New System.Drawing.Size(472, 23)
        Me.txtNombreCliente2.TabIndex = 86
        '
        'btModificarDatosPorLosMíos
        '
        Me.btModificarDatosPorLosMíos.Location = New System.Drawing.Point(437, 330)
        Me.btModificarDatosPorLosMíos.Name = "btModificarDatosPorLosMíos"
        Me.btModificarDatosPorLosMíos.Size = New System.Drawing.Size(266, 40)
        Me.btModificarDatosPorLosMíos.TabIndex = 1
        Me.btModificarDatosPorLosMíos.Text = "Sobreescribir datos centrales con datos locales"
        Me.btModificarDatosPorLosMíos.UseVisualStyleBackColor = True
        '
        'btNoModificarDatosGeneral
        '
        Me.btNoModificarDatosGeneral.Location = New System.Drawing.Point(709, 330)
        Me.btNoModificarDatosGeneral.Name = "btNoModificarDatosGeneral"
        Me.btNoModificarDatosGeneral.Size = New System.Drawing.Size(266, 40)
        Me.btNoModificarDatosGeneral.TabIndex = 2
        Me.btNoModificarDatosGeneral.Text = "Mantener datos centrales"
        Me.btNoModificarDatosGeneral.UseVisualStyleBackColor = True
        '
        'ResolucionConflictoUsuario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(997, 377)
        Me.Controls.Add(Me.btNoModificarDatosGeneral)
        Me.Controls.Add(Me.btModificarDatosPorLosMíos)
        Me.Controls.Add(Me.tabs)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ResolucionConflictoUsuario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "winCRM - Traspaso de datos - Resolución Conflicto Usuario"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tab2.ResumeLayout(False)
        Me.tab2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNombreComercial As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLocalidad As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPostal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents lblNombreCliente As System.Windows.Forms.Label
    Friend WithEvents txtNombreCliente As System.Windows.Forms.TextBox
    Friend WithEvents tab2 As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtNombreComercial2 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtWeb2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEMail2 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtLocalidad2 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPostal2 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones2 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtNombreCliente2 As System.Windows.Forms.TextBox
    Friend WithEvents btModificarDatosPorLosMíos As System.Windows.Forms.Button
    Friend WithEvents btNoModificarDatosGeneral As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtNif As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtNif2 As System.Windows.Forms.TextBox
End Class
