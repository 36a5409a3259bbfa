<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObtenerDatosDeEurowin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObtenerDatosDeEurowin))
        Me.cmdObtener2 = New System.Windows.Forms.Button()
        Me.lstMensajes = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdObtener1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdObtener2
        '
        Me.cmdObtener2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdObtener2.Location = New System.Drawing.Point(565, 9)
        Me.cmdObtener2.Name = "cmdObtener2"
        Me.cmdObtener2.Size = New System.Drawing.Size(140, 80)
        Me.cmdObtener2.TabIndex = 0
        Me.cmdObtener2.Text = "Obtener datos de clientes desde Sage Eurowin (Origen 2)"
        Me.cmdObtener2.UseVisualStyleBackColor = True
        '
        'lstMensajes
        '
        Me.lstMensajes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMensajes.FormattingEnabled = True
        Me.lstMensajes.ItemHeight = 16
        Me.lstMensajes.Location = New System.Drawing.Point(15, 95)
        Me.lstMensajes.Name = "lstMensajes"
        Me.lstMensajes.Size = New System.Drawing.Size(776, 292)
        Me.lstMensajes.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(371, 80)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(711, 9)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCancelar.TabIndex = 3
        Me.cmdCancelar.Text = "Cerrar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdObtener1
        '
        Me.cmdObtener1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdObtener1.Location = New System.Drawing.Point(419, 9)
        Me.cmdObtener1.Name = "cmdObtener1"
        Me.cmdObtener1.Size = New System.Drawing.Size(140, 80)
        Me.cmdObtener1.TabIndex = 4
        Me.cmdObtener1.Text = "Obtener datos de clientes desde Sage Eurowin (Origen 1)"
        Me.cmdObtener1.UseVisualStyleBackColor = True
        '
        'frmObtenerDatosDeEurowin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(805, 401)
        Me.Controls.Add(Me.cmdObtener1)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstMensajes)
        Me.Controls.Add(Me.cmdObtener2)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmObtenerDatosDeEurowin"
        Me.Text = "Obtener Datos de Sage Eurowin"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdObtener2 As System.Windows.Forms.Button
    Friend WithEvents lstMensajes As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdObtener1 As System.Windows.Forms.Button
End Class
