<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResolucionConflictoContacto
    Inherits System.Windows.Forms.Form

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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCargoL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEMailL = New System.Windows.Forms.TextBox()
        Me.txtPersonaL = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTelefonoL = New System.Windows.Forms.TextBox()
        Me.tab2 = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtCargoC = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtEMailC = New System.Windows.Forms.TextBox()
        Me.txtPersonaC = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtTelefonoC = New System.Windows.Forms.TextBox()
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
        Me.tabs.Location = New System.Drawing.Point(12, 12)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(825, 96)
        Me.tabs.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtCargoL)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtEMailL)
        Me.TabPage1.Controls.Add(Me.txtPersonaL)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtTelefonoL)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(817, 67)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Base Datos Local"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(195, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 16)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Cargo"
        '
        'txtCargoL
        '
        Me.txtCargoL.Location = New System.Drawing.Point(198, 36)
        Me.txtCargoL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCargoL.Name = "txtCargoL"
        Me.txtCargoL.ReadOnly = True
        Me.txtCargoL.Size = New System.Drawing.Size(186, 23)
        Me.txtCargoL.TabIndex = 70
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(585, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 16)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "EMail"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(387, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 16)
        Me.Label7.TabIndex = 71
        Me.Label7.Text = "Teléfono"
        '
        'txtEMailL
        '
        Me.txtEMailL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMailL.Location = New System.Drawing.Point(588, 36)
        Me.txtEMailL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEMailL.Name = "txtEMailL"
        Me.txtEMailL.ReadOnly = True
        Me.txtEMailL.Size = New System.Drawing.Size(223, 23)
        Me.txtEMailL.TabIndex = 74
        '
        'txtPersonaL
        '
        Me.txtPersonaL.Location = New System.Drawing.Point(18, 36)
        Me.txtPersonaL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPersonaL.Name = "txtPersonaL"
        Me.txtPersonaL.ReadOnly = True
        Me.txtPersonaL.Size = New System.Drawing.Size(174, 23)
        Me.txtPersonaL.TabIndex = 68
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Persona"
        '
        'txtTelefonoL
        '
        Me.txtTelefonoL.Location = New System.Drawing.Point(390, 36)
        Me.txtTelefonoL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTelefonoL.Name = "txtTelefonoL"
        Me.txtTelefonoL.ReadOnly = True
        Me.txtTelefonoL.Size = New System.Drawing.Size(192, 23)
        Me.txtTelefonoL.TabIndex = 72
        '
        'tab2
        '
        Me.tab2.Controls.Add(Me.Label22)
        Me.tab2.Controls.Add(Me.txtCargoC)
        Me.tab2.Controls.Add(Me.Label23)
        Me.tab2.Controls.Add(Me.Label24)
        Me.tab2.Controls.Add(Me.txtEMailC)
        Me.tab2.Controls.Add(Me.txtPersonaC)
        Me.tab2.Controls.Add(Me.Label25)
        Me.tab2.Controls.Add(Me.txtTelefonoC)
        Me.tab2.Location = New System.Drawing.Point(4, 25)
        Me.tab2.Name = "tab2"
        Me.tab2.Padding = New System.Windows.Forms.Padding(3)
        Me.tab2.Size = New System.Drawing.Size(817, 67)
        Me.tab2.TabIndex = 1
        Me.tab2.Text = "Base Datos Central"
        Me.tab2.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(195, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(46, 16)
        Me.Label22.TabIndex = 109
        Me.Label22.Text = "Cargo"
        '
        'txtCargoC
        '
        Me.txtCargoC.Location = New System.Drawing.Point(198, 36)
        Me.txtCargoC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtCargoC.Name = "txtCargoC"
        Me.txtCargoC.ReadOnly = True
        Me.txtCargoC.Size = New System.Drawing.Size(186, 23)
        Me.txtCargoC.TabIndex = 110
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(585, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(41, 16)
        Me.Label23.TabIndex = 113
        Me.Label23.Text = "EMail"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(387, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 16)
        Me.Label24.TabIndex = 111
        Me.Label24.Text = "Teléfono"
        '
        'txtEMailC
        '
        Me.txtEMailC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMailC.Location = New System.Drawing.Point(588, 36)
        Me.txtEMailC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtEMailC.Name = "txtEMailC"
        Me.txtEMailC.ReadOnly = True
        Me.txtEMailC.Size = New System.Drawing.Size(223, 23)
        Me.txtEMailC.TabIndex = 114
        '
        'txtPersonaC
        '
        Me.txtPersonaC.Location = New System.Drawing.Point(18, 36)
        Me.txtPersonaC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtPersonaC.Name = "txtPersonaC"
        Me.txtPersonaC.ReadOnly = True
        Me.txtPersonaC.Size = New System.Drawing.Size(174, 23)
        Me.txtPersonaC.TabIndex = 108
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(15, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 16)
        Me.Label25.TabIndex = 107
        Me.Label25.Text = "Persona"
        '
        'txtTelefonoC
        '
        Me.txtTelefonoC.Location = New System.Drawing.Point(390, 36)
        Me.txtTelefonoC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTelefonoC.Name = "txtTelefonoC"
        Me.txtTelefonoC.ReadOnly = True
        Me.txtTelefonoC.Size = New System.Drawing.Size(192, 23)
        Me.txtTelefonoC.TabIndex = 112
        '
        'btNoModificarDatosGeneral
        '
        Me.btNoModificarDatosGeneral.Location = New System.Drawing.Point(571, 114)
        Me.btNoModificarDatosGeneral.Name = "btNoModificarDatosGeneral"
        Me.btNoModificarDatosGeneral.Size = New System.Drawing.Size(266, 40)
        Me.btNoModificarDatosGeneral.TabIndex = 4
        Me.btNoModificarDatosGeneral.Text = "Mantener datos centrales"
        Me.btNoModificarDatosGeneral.UseVisualStyleBackColor = True
        '
        'btModificarDatosPorLosMíos
        '
        Me.btModificarDatosPorLosMíos.Location = New System.Drawing.Point(299, 114)
        Me.btModificarDatosPorLosMíos.Name = "btModificarDatosPorLosMíos"
        Me.btModificarDatosPorLosMíos.Size = New System.Drawing.Size(266, 40)
        Me.btModificarDatosPorLosMíos.TabIndex = 3
        Me.btModificarDatosPorLosMíos.Text = "Sobreescribir datos centrales con datos locales"
        Me.btModificarDatosPorLosMíos.UseVisualStyleBackColor = True
        '
        'ResolucionConflictoContacto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 165)
        Me.Controls.Add(Me.btNoModificarDatosGeneral)
        Me.Controls.Add(Me.btModificarDatosPorLosMíos)
        Me.Controls.Add(Me.tabs)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "ResolucionConflictoContacto"
        Me.Text = "winCRM - Traspaso de datos - Resolución Conflicto Contacto"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tab2.ResumeLayout(False)
        Me.tab2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCargoL As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEMailL As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonaL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTelefonoL As System.Windows.Forms.TextBox
    Friend WithEvents tab2 As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtCargoC As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtEMailC As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonaC As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTelefonoC As System.Windows.Forms.TextBox
    Friend WithEvents btNoModificarDatosGeneral As System.Windows.Forms.Button
    Friend WithEvents btModificarDatosPorLosMíos As System.Windows.Forms.Button
End Class
