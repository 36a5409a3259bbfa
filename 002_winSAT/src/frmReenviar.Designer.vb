<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReenviar
    Inherits Telerik.WinControls.UI.RadForm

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
        Me.chkCopia = New Telerik.WinControls.UI.RadCheckBox()
        Me.lstTecnicos = New Telerik.WinControls.UI.RadListControl()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.cmdReenviar = New Telerik.WinControls.UI.RadButton()
        Me.cmdCancelar = New Telerik.WinControls.UI.RadButton()
        CType(Me.chkCopia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstTecnicos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReenviar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkCopia
        '
        Me.chkCopia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCopia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopia.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.chkCopia.Location = New System.Drawing.Point(15, 224)
        Me.chkCopia.Name = "chkCopia"
        Me.chkCopia.Size = New System.Drawing.Size(140, 21)
        Me.chkCopia.TabIndex = 5
        Me.chkCopia.Text = "&Quiero recibir copia"
        Me.chkCopia.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        '
        'lstTecnicos
        '
        Me.lstTecnicos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTecnicos.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lstTecnicos.Location = New System.Drawing.Point(15, 39)
        Me.lstTecnicos.Name = "lstTecnicos"
        Me.lstTecnicos.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTecnicos.Size = New System.Drawing.Size(270, 179)
        Me.lstTecnicos.TabIndex = 30
        Me.lstTecnicos.Text = "RadListControl1"
        Me.lstTecnicos.ThemeName = "Office2010Blue"
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.RadLabel1.ForeColor = System.Drawing.Color.Blue
        Me.RadLabel1.Location = New System.Drawing.Point(12, 12)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(203, 21)
        Me.RadLabel1.TabIndex = 31
        Me.RadLabel1.Text = "Seleccione el técnico de destino:"
        '
        'cmdReenviar
        '
        Me.cmdReenviar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdReenviar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdReenviar.Location = New System.Drawing.Point(12, 251)
        Me.cmdReenviar.Name = "cmdReenviar"
        Me.cmdReenviar.Size = New System.Drawing.Size(136, 34)
        Me.cmdReenviar.TabIndex = 0
        Me.cmdReenviar.Text = "&Reenviar consulta"
        Me.cmdReenviar.ThemeName = "Office2010Blue"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancelar.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.cmdCancelar.Location = New System.Drawing.Point(154, 251)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(131, 34)
        Me.cmdCancelar.TabIndex = 1
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.ThemeName = "Desert"
        '
        'frmReenviar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(297, 296)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdReenviar)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.lstTecnicos)
        Me.Controls.Add(Me.chkCopia)
        Me.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmReenviar"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.ThemeName = "Office2010Blue"
        CType(Me.chkCopia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstTecnicos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReenviar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancelar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkCopia As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lstTecnicos As Telerik.WinControls.UI.RadListControl
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdReenviar As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmdCancelar As Telerik.WinControls.UI.RadButton
End Class
