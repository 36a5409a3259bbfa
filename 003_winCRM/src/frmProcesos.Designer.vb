<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcesos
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
        Me.lstProcesos = New System.Windows.Forms.ListBox()
        Me.cmdEjecutar = New System.Windows.Forms.Button()
        Me.txtResultados = New System.Windows.Forms.TextBox()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.cmdProcesosAvanzados = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstProcesos
        '
        Me.lstProcesos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstProcesos.FormattingEnabled = True
        Me.lstProcesos.ItemHeight = 15
        Me.lstProcesos.Location = New System.Drawing.Point(15, 15)
        Me.lstProcesos.Name = "lstProcesos"
        Me.lstProcesos.Size = New System.Drawing.Size(495, 169)
        Me.lstProcesos.TabIndex = 0
        '
        'cmdEjecutar
        '
        Me.cmdEjecutar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEjecutar.Location = New System.Drawing.Point(430, 193)
        Me.cmdEjecutar.Name = "cmdEjecutar"
        Me.cmdEjecutar.Size = New System.Drawing.Size(83, 27)
        Me.cmdEjecutar.TabIndex = 1
        Me.cmdEjecutar.Text = "&Ejecutar"
        Me.cmdEjecutar.UseVisualStyleBackColor = True
        '
        'txtResultados
        '
        Me.txtResultados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResultados.Location = New System.Drawing.Point(15, 227)
        Me.txtResultados.Multiline = True
        Me.txtResultados.Name = "txtResultados"
        Me.txtResultados.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResultados.Size = New System.Drawing.Size(495, 148)
        Me.txtResultados.TabIndex = 2
        '
        'lblMensaje
        '
        Me.lblMensaje.AutoSize = True
        Me.lblMensaje.ForeColor = System.Drawing.Color.Blue
        Me.lblMensaje.Location = New System.Drawing.Point(196, 199)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(0, 15)
        Me.lblMensaje.TabIndex = 3
        '
        'cmdProcesosAvanzados
        '
        Me.cmdProcesosAvanzados.Location = New System.Drawing.Point(15, 195)
        Me.cmdProcesosAvanzados.Name = "cmdProcesosAvanzados"
        Me.cmdProcesosAvanzados.Size = New System.Drawing.Size(175, 23)
        Me.cmdProcesosAvanzados.TabIndex = 4
        Me.cmdProcesosAvanzados.Text = "Mostrar procesos avanzados"
        Me.cmdProcesosAvanzados.UseVisualStyleBackColor = True
        '
        'frmProcesos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(525, 387)
        Me.Controls.Add(Me.cmdProcesosAvanzados)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.txtResultados)
        Me.Controls.Add(Me.cmdEjecutar)
        Me.Controls.Add(Me.lstProcesos)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Name = "frmProcesos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "winCRM - Procesos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstProcesos As System.Windows.Forms.ListBox
    Friend WithEvents cmdEjecutar As System.Windows.Forms.Button
    Friend WithEvents txtResultados As System.Windows.Forms.TextBox
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents cmdProcesosAvanzados As System.Windows.Forms.Button
End Class
