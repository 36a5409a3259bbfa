<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResolucionConflictoClienteEW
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNif1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNombreComercial1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWeb1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEMail1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtProvincia1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLocalidad1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCodigoPostal1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDireccion1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtNombreCliente1 = New System.Windows.Forms.TextBox()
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
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtNombreCliente2 = New System.Windows.Forms.TextBox()
        Me.btNoModificarDatosGeneral = New System.Windows.Forms.Button()
        Me.btModificarDatosPorLosMíos = New System.Windows.Forms.Button()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tab2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.tab2)
        Me.tabs.Location = New System.Drawing.Point(16, 8)
        Me.tabs.Margin = New System.Windows.Forms.Padding(4)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(714, 440)
        Me.tabs.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtNif1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtNombreComercial1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtWeb1)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtEMail1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtProvincia1)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtLocalidad1)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtCodigoPostal1)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtDireccion1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtNombreCliente1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(706, 411)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Base Datos Local"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 120)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 143
        Me.Label1.Text = "NIF / CIF *"
        '
        'txtNif1
        '
        Me.txtNif1.Location = New System.Drawing.Point(27, 138)
        Me.txtNif1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNif1.Name = "txtNif1"
        Me.txtNif1.Size = New System.Drawing.Size(125, 23)
        Me.txtNif1.TabIndex = 144
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 70)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 16)
        Me.Label2.TabIndex = 129
        Me.Label2.Text = "Nombre Comercial *"
        '
        'txtNombreComercial1
        '
        Me.txtNombreComercial1.Location = New System.Drawing.Point(27, 88)
        Me.txtNombreComercial1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreComercial1.Name = "txtNombreComercial1"
        Me.txtNombreComercial1.Size = New System.Drawing.Size(647, 23)
        Me.txtNombreComercial1.TabIndex = 130
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 337)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 16)
        Me.Label3.TabIndex = 141
        Me.Label3.Text = "Web *"
        '
        'txtWeb1
        '
        Me.txtWeb1.Location = New System.Drawing.Point(27, 356)
        Me.txtWeb1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtWeb1.Name = "txtWeb1"
        Me.txtWeb1.Size = New System.Drawing.Size(386, 23)
        Me.txtWeb1.TabIndex = 142
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 279)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 139
        Me.Label4.Text = "EMail *"
        '
        'txtEMail1
        '
        Me.txtEMail1.Location = New System.Drawing.Point(27, 299)
        Me.txtEMail1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEMail1.Name = "txtEMail1"
        Me.txtEMail1.Size = New System.Drawing.Size(386, 23)
        Me.txtEMail1.TabIndex = 140
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(421, 224)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 16)
        Me.Label5.TabIndex = 137
        Me.Label5.Text = "Provincia *"
        '
        'txtProvincia1
        '
        Me.txtProvincia1.Location = New System.Drawing.Point(424, 243)
        Me.txtProvincia1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtProvincia1.Name = "txtProvincia1"
        Me.txtProvincia1.Size = New System.Drawing.Size(251, 23)
        Me.txtProvincia1.TabIndex = 138
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(158, 224)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 16)
        Me.Label6.TabIndex = 135
        Me.Label6.Text = "Localidad *"
        '
        'txtLocalidad1
        '
        Me.txtLocalidad1.Location = New System.Drawing.Point(161, 243)
        Me.txtLocalidad1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLocalidad1.Name = "txtLocalidad1"
        Me.txtLocalidad1.Size = New System.Drawing.Size(255, 23)
        Me.txtLocalidad1.TabIndex = 136
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(27, 224)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 16)
        Me.Label7.TabIndex = 133
        Me.Label7.Text = "Cód. Postal *"
        '
        'txtCodigoPostal1
        '
        Me.txtCodigoPostal1.Location = New System.Drawing.Point(27, 243)
        Me.txtCodigoPostal1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCodigoPostal1.Name = "txtCodigoPostal1"
        Me.txtCodigoPostal1.Size = New System.Drawing.Size(125, 23)
        Me.txtCodigoPostal1.TabIndex = 134
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 170)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 16)
        Me.Label8.TabIndex = 131
        Me.Label8.Text = "Dirección *"
        '
        'txtDireccion1
        '
        Me.txtDireccion1.Location = New System.Drawing.Point(27, 189)
        Me.txtDireccion1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDireccion1.Name = "txtDireccion1"
        Me.txtDireccion1.Size = New System.Drawing.Size(647, 23)
        Me.txtDireccion1.TabIndex = 132
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(27, 18)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(121, 16)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "Nombre Cliente *"
        '
        'txtNombreCliente1
        '
        Me.txtNombreCliente1.Location = New System.Drawing.Point(27, 38)
        Me.txtNombreCliente1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreCliente1.Name = "txtNombreCliente1"
        Me.txtNombreCliente1.Size = New System.Drawing.Size(646, 23)
        Me.txtNombreCliente1.TabIndex = 128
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
        Me.tab2.Controls.Add(Me.Label31)
        Me.tab2.Controls.Add(Me.txtNombreCliente2)
        Me.tab2.Location = New System.Drawing.Point(4, 25)
        Me.tab2.Margin = New System.Windows.Forms.Padding(4)
        Me.tab2.Name = "tab2"
        Me.tab2.Padding = New System.Windows.Forms.Padding(4)
        Me.tab2.Size = New System.Drawing.Size(706, 411)
        Me.tab2.TabIndex = 1
        Me.tab2.Text = "Base Datos EW"
        Me.tab2.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(27, 120)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 16)
        Me.Label33.TabIndex = 125
        Me.Label33.Text = "NIF / CIF *"
        '
        'txtNif2
        '
        Me.txtNif2.Location = New System.Drawing.Point(27, 138)
        Me.txtNif2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNif2.Name = "txtNif2"
        Me.txtNif2.Size = New System.Drawing.Size(125, 23)
        Me.txtNif2.TabIndex = 126
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(27, 70)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(139, 16)
        Me.Label16.TabIndex = 87
        Me.Label16.Text = "Nombre Comercial *"
        '
        'txtNombreComercial2
        '
        Me.txtNombreComercial2.Location = New System.Drawing.Point(27, 88)
        Me.txtNombreComercial2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreComercial2.Name = "txtNombreComercial2"
        Me.txtNombreComercial2.Size = New System.Drawing.Size(647, 23)
        Me.txtNombreComercial2.TabIndex = 88
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(27, 337)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 16)
        Me.Label17.TabIndex = 105
        Me.Label17.Text = "Web *"
        '
        'txtWeb2
        '
        Me.txtWeb2.Location = New System.Drawing.Point(27, 356)
        Me.txtWeb2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtWeb2.Name = "txtWeb2"
        Me.txtWeb2.Size = New System.Drawing.Size(386, 23)
        Me.txtWeb2.TabIndex = 106
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(27, 279)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 16)
        Me.Label18.TabIndex = 103
        Me.Label18.Text = "EMail *"
        '
        'txtEMail2
        '
        Me.txtEMail2.Location = New System.Drawing.Point(27, 299)
        Me.txtEMail2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEMail2.Name = "txtEMail2"
        Me.txtEMail2.Size = New System.Drawing.Size(386, 23)
        Me.txtEMail2.TabIndex = 104
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(421, 224)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 16)
        Me.Label26.TabIndex = 95
        Me.Label26.Text = "Provincia *"
        '
        'txtProvincia2
        '
        Me.txtProvincia2.Location = New System.Drawing.Point(424, 243)
        Me.txtProvincia2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtProvincia2.Name = "txtProvincia2"
        Me.txtProvincia2.Size = New System.Drawing.Size(251, 23)
        Me.txtProvincia2.TabIndex = 96
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(158, 224)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(83, 16)
        Me.Label27.TabIndex = 93
        Me.Label27.Text = "Localidad *"
        '
        'txtLocalidad2
        '
        Me.txtLocalidad2.Location = New System.Drawing.Point(161, 243)
        Me.txtLocalidad2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLocalidad2.Name = "txtLocalidad2"
        Me.txtLocalidad2.Size = New System.Drawing.Size(255, 23)
        Me.txtLocalidad2.TabIndex = 94
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(27, 224)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(97, 16)
        Me.Label28.TabIndex = 91
        Me.Label28.Text = "Cód. Postal *"
        '
        'txtCodigoPostal2
        '
        Me.txtCodigoPostal2.Location = New System.Drawing.Point(27, 243)
        Me.txtCodigoPostal2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtCodigoPostal2.Name = "txtCodigoPostal2"
        Me.txtCodigoPostal2.Size = New System.Drawing.Size(125, 23)
        Me.txtCodigoPostal2.TabIndex = 92
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(27, 170)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(82, 16)
        Me.Label29.TabIndex = 89
        Me.Label29.Text = "Dirección *"
        '
        'txtDireccion2
        '
        Me.txtDireccion2.Location = New System.Drawing.Point(27, 189)
        Me.txtDireccion2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDireccion2.Name = "txtDireccion2"
        Me.txtDireccion2.Size = New System.Drawing.Size(647, 23)
        Me.txtDireccion2.TabIndex = 90
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(27, 18)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(121, 16)
        Me.Label31.TabIndex = 85
        Me.Label31.Text = "Nombre Cliente *"
        '
        'txtNombreCliente2
        '
        Me.txtNombreCliente2.Location = New System.Drawing.Point(27, 38)
        Me.txtNombreCliente2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreCliente2.Name = "txtNombreCliente2"
        Me.txtNombreCliente2.Size = New System.Drawing.Size(646, 23)
        Me.txtNombreCliente2.TabIndex = 86
        '
        'btNoModificarDatosGeneral
        '
        Me.btNoModificarDatosGeneral.Location = New System.Drawing.Point(460, 458)
        Me.btNoModificarDatosGeneral.Name = "btNoModificarDatosGeneral"
        Me.btNoModificarDatosGeneral.Size = New System.Drawing.Size(266, 40)
        Me.btNoModificarDatosGeneral.TabIndex = 6
        Me.btNoModificarDatosGeneral.Text = "Mantener datos de Eurowin"
        Me.btNoModificarDatosGeneral.UseVisualStyleBackColor = True
        '
        'btModificarDatosPorLosMíos
        '
        Me.btModificarDatosPorLosMíos.Location = New System.Drawing.Point(190, 458)
        Me.btModificarDatosPorLosMíos.Name = "btModificarDatosPorLosMíos"
        Me.btModificarDatosPorLosMíos.Size = New System.Drawing.Size(266, 40)
        Me.btModificarDatosPorLosMíos.TabIndex = 5
        Me.btModificarDatosPorLosMíos.Text = "Sobreescribir datos de Eurowin con datos locales"
        Me.btModificarDatosPorLosMíos.UseVisualStyleBackColor = True
        '
        'ResolucionConflictoClienteEW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(743, 510)
        Me.Controls.Add(Me.btNoModificarDatosGeneral)
        Me.Controls.Add(Me.btModificarDatosPorLosMíos)
        Me.Controls.Add(Me.tabs)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ResolucionConflictoClienteEW"
        Me.Text = "winCRM - Traspaso de datos Eurowin - Resolución Conflicto Cliente"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tab2.ResumeLayout(False)
        Me.tab2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tab2 As System.Windows.Forms.TabPage
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtNif2 As System.Windows.Forms.TextBox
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
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtNombreCliente2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNif1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombreComercial1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWeb1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEMail1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtProvincia1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLocalidad1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPostal1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDireccion1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombreCliente1 As System.Windows.Forms.TextBox
    Friend WithEvents btNoModificarDatosGeneral As System.Windows.Forms.Button
    Friend WithEvents btModificarDatosPorLosMíos As System.Windows.Forms.Button
End Class
