<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReenviar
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstTecnicos = New System.Windows.Forms.ListBox()
        Me.cmdReenviar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.chkCopia = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(235, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Seleccione el técnico de destino:"
        '
        'lstTecnicos
        '
        Me.lstTecnicos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTecnicos.BackColor = System.Drawing.SystemColors.Info
        Me.lstTecnicos.FormattingEnabled = True
        Me.lstTecnicos.ItemHeight = 16
        Me.lstTecnicos.Location = New System.Drawing.Point(15, 34)
        Me.lstTecnicos.Name = "lstTecnicos"
        Me.lstTecnicos.Size = New System.Drawing.Size(268, 180)
        Me.lstTecnicos.TabIndex = 0
        '
        'cmdReenviar
        '
        Me.cmdReenviar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReenviar.Location = New System.Drawing.Point(15, 260)
        Me.cmdReenviar.Name = "cmdReenviar"
        Me.cmdReenviar.Size = New System.Drawing.Size(172, 48)
        Me.cmdReenviar.TabIndex = 2
        Me.cmdReenviar.Text = "&Reenviar Consulta"
        Me.cmdReenviar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.Color.Salmon
        Me.cmdCancelar.Location = New System.Drawing.Point(193, 260)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(90, 48)
        Me.cmdCancelar.TabIndex = 3
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'chkCopia
        '
        Me.chkCopia.AutoSize = True
        Me.chkCopia.Checked = True
        Me.chkCopia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopia.Location = New System.Drawing.Point(18, 226)
        Me.chkCopia.Name = "chkCopia"
        Me.chkCopia.Size = New System.Drawing.Size(161, 21)
        Me.chkCopia.TabIndex = 1
        Me.chkCopia.Text = "&Quiero recibir copia"
        Me.chkCopia.UseVisualStyleBackColor = True
        '
        'frmReenviar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(297, 319)
        Me.Controls.Add(Me.chkCopia)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdReenviar)
        Me.Controls.Add(Me.lstTecnicos)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmReenviar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
