<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadoTareasPadre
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvTareasPadre = New Telerik.WinControls.UI.RadGridView()
        CType(Me.dgvTareasPadre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTareasPadre.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvTareasPadre
        '
        Me.dgvTareasPadre.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTareasPadre.AutoSizeRows = True
        Me.dgvTareasPadre.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.dgvTareasPadre.Location = New System.Drawing.Point(12, 12)
        '
        'dgvTareasPadre.MasterTemplate
        '
        Me.dgvTareasPadre.MasterTemplate.AllowAddNewRow = False
        Me.dgvTareasPadre.MasterTemplate.AllowColumnChooser = False
        Me.dgvTareasPadre.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgvTareasPadre.MasterTemplate.AllowColumnReorder = False
        Me.dgvTareasPadre.MasterTemplate.AllowDeleteRow = False
        Me.dgvTareasPadre.MasterTemplate.AllowDragToGroup = False
        Me.dgvTareasPadre.MasterTemplate.AllowEditRow = False
        Me.dgvTareasPadre.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        Me.dgvTareasPadre.MasterTemplate.HorizontalScrollState = Telerik.WinControls.UI.ScrollState.AlwaysHide
        Me.dgvTareasPadre.Name = "dgvTareasPadre"
        Me.dgvTareasPadre.Padding = New System.Windows.Forms.Padding(1)
        Me.dgvTareasPadre.ShowGroupPanel = False
        Me.dgvTareasPadre.Size = New System.Drawing.Size(762, 284)
        Me.dgvTareasPadre.TabIndex = 0
        Me.dgvTareasPadre.Text = "RadGridView1"
        '
        'frmListadoTareasPadre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 308)
        Me.Controls.Add(Me.dgvTareasPadre)
        Me.Font = New System.Drawing.Font("Segoe UI", 10.25!)
        Me.Name = "frmListadoTareasPadre"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Listado de tareas"
        Me.ThemeName = "Office2010Blue"
        CType(Me.dgvTareasPadre.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTareasPadre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvTareasPadre As Telerik.WinControls.UI.RadGridView
End Class
