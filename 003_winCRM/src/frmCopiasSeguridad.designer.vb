<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopiasSeguridad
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.chGuardarConFechaActual = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDestinoCS = New System.Windows.Forms.TextBox
        Me.cmdExaminar = New System.Windows.Forms.Button
        Me.cmdEjecutar = New System.Windows.Forms.Button
        Me.cmdCerrar = New System.Windows.Forms.Button
        Me.lbTamañoCS = New System.Windows.Forms.Label
        Me.lbTamañoDisco = New System.Windows.Forms.Label
        Me.tbCopiasSeguridad = New System.Windows.Forms.TabControl
        Me.tbCopiar = New System.Windows.Forms.TabPage
        Me.tbRestaurar = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtOrigenCS = New System.Windows.Forms.TextBox
        Me.cmdExaminar2 = New System.Windows.Forms.Button
        Me.cmdCerrar2 = New System.Windows.Forms.Button
        Me.cmdEjecutar2 = New System.Windows.Forms.Button
        Me.tbCopiasSeguridad.SuspendLayout()
        Me.tbCopiar.SuspendLayout()
        Me.tbRestaurar.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(245, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Destino archivo copia de seguridad:"
        '
        'chGuardarConFechaActual
        '
        Me.chGuardarConFechaActual.AutoSize = True
        Me.chGuardarConFechaActual.Location = New System.Drawing.Point(9, 40)
        Me.chGuardarConFechaActual.Name = "chGuardarConFechaActual"
        Me.chGuardarConFechaActual.Size = New System.Drawing.Size(283, 20)
        Me.chGuardarConFechaActual.TabIndex = 2
        Me.chGuardarConFechaActual.Text = "Guardar en directorio con fecha actual"
        Me.chGuardarConFechaActual.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 68)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tamaño de la copia de seguridad:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 94)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Tamaño en disco:"
        '
        'txtDestinoCS
        '
        Me.txtDestinoCS.Location = New System.Drawing.Point(259, 11)
        Me.txtDestinoCS.Name = "txtDestinoCS"
        Me.txtDestinoCS.Size = New System.Drawing.Size(303, 23)
        Me.txtDestinoCS.TabIndex = 0
        '
        'cmdExaminar
        '
        Me.cmdExaminar.Location = New System.Drawing.Point(568, 11)
        Me.cmdExaminar.Name = "cmdExaminar"
        Me.cmdExaminar.Size = New System.Drawing.Size(34, 23)
        Me.cmdExaminar.TabIndex = 1
        Me.cmdExaminar.Text = "..."
        Me.cmdExaminar.UseVisualStyleBackColor = True
        '
        'cmdEjecutar
        '
        Me.cmdEjecutar.Location = New System.Drawing.Point(307, 127)
        Me.cmdEjecutar.Name = "cmdEjecutar"
        Me.cmdEjecutar.Size = New System.Drawing.Size(204, 27)
        Me.cmdEjecutar.TabIndex = 3
        Me.cmdEjecutar.Text = "&Lanzar Copia de Seguridad"
        Me.cmdEjecutar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar.Location = New System.Drawing.Point(517, 127)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(85, 27)
        Me.cmdCerrar.TabIndex = 4
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'lbTamañoCS
        '
        Me.lbTamañoCS.AutoSize = True
        Me.lbTamañoCS.Location = New System.Drawing.Point(245, 68)
        Me.lbTamañoCS.Name = "lbTamañoCS"
        Me.lbTamañoCS.Size = New System.Drawing.Size(0, 16)
        Me.lbTamañoCS.TabIndex = 11
        '
        'lbTamañoDisco
        '
        Me.lbTamañoDisco.AutoSize = True
        Me.lbTamañoDisco.Location = New System.Drawing.Point(139, 94)
        Me.lbTamañoDisco.Name = "lbTamañoDisco"
        Me.lbTamañoDisco.Size = New System.Drawing.Size(0, 16)
        Me.lbTamañoDisco.TabIndex = 12
        '
        'tbCopiasSeguridad
        '
        Me.tbCopiasSeguridad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbCopiasSeguridad.Controls.Add(Me.tbCopiar)
        Me.tbCopiasSeguridad.Controls.Add(Me.tbRestaurar)
        Me.tbCopiasSeguridad.Location = New System.Drawing.Point(12, 12)
        Me.tbCopiasSeguridad.Name = "tbCopiasSeguridad"
        Me.tbCopiasSeguridad.SelectedIndex = 0
        Me.tbCopiasSeguridad.Size = New System.Drawing.Size(616, 197)
        Me.tbCopiasSeguridad.TabIndex = 13
        '
        'tbCopiar
        '
        Me.tbCopiar.Controls.Add(Me.chGuardarConFechaActual)
        Me.tbCopiar.Controls.Add(Me.lbTamañoDisco)
        Me.tbCopiar.Controls.Add(Me.Label1)
        Me.tbCopiar.Controls.Add(Me.lbTamañoCS)
        Me.tbCopiar.Controls.Add(Me.Label2)
        Me.tbCopiar.Controls.Add(Me.cmdCerrar)
        Me.tbCopiar.Controls.Add(Me.Label3)
        Me.tbCopiar.Controls.Add(Me.cmdEjecutar)
        Me.tbCopiar.Controls.Add(Me.cmdExaminar)
        Me.tbCopiar.Controls.Add(Me.txtDestinoCS)
        Me.tbCopiar.Location = New System.Drawing.Point(4, 25)
        Me.tbCopiar.Name = "tbCopiar"
        Me.tbCopiar.Padding = New System.Windows.Forms.Padding(3)
        Me.tbCopiar.Size = New System.Drawing.Size(608, 168)
        Me.tbCopiar.TabIndex = 0
        Me.tbCopiar.Text = "Copiar"
        Me.tbCopiar.UseVisualStyleBackColor = True
        '
        'tbRestaurar
        '
        Me.tbRestaurar.Controls.Add(Me.cmdCerrar2)
        Me.tbRestaurar.Controls.Add(Me.cmdEjecutar2)
        Me.tbRestaurar.Controls.Add(Me.cmdExaminar2)
        Me.tbRestaurar.Controls.Add(Me.txtOrigenCS)
        Me.tbRestaurar.Controls.Add(Me.Label5)
        Me.tbRestaurar.Location = New System.Drawing.Point(4, 25)
        Me.tbRestaurar.Name = "tbRestaurar"
        Me.tbRestaurar.Padding = New System.Windows.Forms.Padding(3)
        Me.tbRestaurar.Size = New System.Drawing.Size(608, 239)
        Me.tbRestaurar.TabIndex = 1
        Me.tbRestaurar.Text = "Restaurar"
        Me.tbRestaurar.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(238, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Origen archivo copia de seguridad:"
        '
        'txtOrigenCS
        '
        Me.txtOrigenCS.Location = New System.Drawing.Point(249, 11)
        Me.txtOrigenCS.Name = "txtOrigenCS"
        Me.txtOrigenCS.Size = New System.Drawing.Size(312, 23)
        Me.txtOrigenCS.TabIndex = 1
        '
        'cmdExaminar2
        '
        Me.cmdExaminar2.Location = New System.Drawing.Point(568, 11)
        Me.cmdExaminar2.Name = "cmdExaminar2"
        Me.cmdExaminar2.Size = New System.Drawing.Size(34, 23)
        Me.cmdExaminar2.TabIndex = 2
        Me.cmdExaminar2.Text = "..."
        Me.cmdExaminar2.UseVisualStyleBackColor = True
        '
        'cmdCerrar2
        '
        Me.cmdCerrar2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar2.Location = New System.Drawing.Point(517, 127)
        Me.cmdCerrar2.Name = "cmdCerrar2"
        Me.cmdCerrar2.Size = New System.Drawing.Size(85, 27)
        Me.cmdCerrar2.TabIndex = 6
        Me.cmdCerrar2.Text = "&Cerrar"
        Me.cmdCerrar2.UseVisualStyleBackColor = True
        '
        'cmdEjecutar2
        '
        Me.cmdEjecutar2.Location = New System.Drawing.Point(291, 127)
        Me.cmdEjecutar2.Name = "cmdEjecutar2"
        Me.cmdEjecutar2.Size = New System.Drawing.Size(220, 27)
        Me.cmdEjecutar2.TabIndex = 5
        Me.cmdEjecutar2.Text = "&Restaurar Copia de Seguridad"
        Me.cmdEjecutar2.UseVisualStyleBackColor = True
        '
        'frmCopiasSeguridad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCerrar
        Me.ClientSize = New System.Drawing.Size(635, 221)
        Me.Controls.Add(Me.tbCopiasSeguridad)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopiasSeguridad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copias de seguridad"
        Me.tbCopiasSeguridad.ResumeLayout(False)
        Me.tbCopiar.ResumeLayout(False)
        Me.tbCopiar.PerformLayout()
        Me.tbRestaurar.ResumeLayout(False)
        Me.tbRestaurar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chGuardarConFechaActual As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDestinoCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdExaminar As System.Windows.Forms.Button
    Friend WithEvents cmdEjecutar As System.Windows.Forms.Button
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents lbTamañoCS As System.Windows.Forms.Label
    Friend WithEvents lbTamañoDisco As System.Windows.Forms.Label
    Friend WithEvents tbCopiasSeguridad As System.Windows.Forms.TabControl
    Friend WithEvents tbCopiar As System.Windows.Forms.TabPage
    Friend WithEvents tbRestaurar As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdExaminar2 As System.Windows.Forms.Button
    Friend WithEvents txtOrigenCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdCerrar2 As System.Windows.Forms.Button
    Friend WithEvents cmdEjecutar2 As System.Windows.Forms.Button
End Class
