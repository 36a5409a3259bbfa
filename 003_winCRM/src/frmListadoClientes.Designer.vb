<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadoClientes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadoClientes))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFiltroNombre = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboActidades = New System.Windows.Forms.ComboBox()
        Me.cmdRecargar = New System.Windows.Forms.Button()
        Me.dgvClientes = New System.Windows.Forms.DataGridView()
        Me.WinCRMDataSetBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.WinCRMDataSet = New winCRM.winCRMDataSet()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.cboEstados = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdIrA = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboClasificaciones = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.lblNumeroRegistros = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WinCRMDataSetBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WinCRMDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboClasificaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(16, 69)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1006, 2)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Filtros de Búsqueda"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(185, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nombre / NombreComercial"
        '
        'txtFiltroNombre
        '
        Me.txtFiltroNombre.Location = New System.Drawing.Point(204, 34)
        Me.txtFiltroNombre.Name = "txtFiltroNombre"
        Me.txtFiltroNombre.Size = New System.Drawing.Size(141, 23)
        Me.txtFiltroNombre.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(584, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Oportunidad"
        '
        'cboActidades
        '
        Me.cboActidades.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboActidades.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboActidades.FormattingEnabled = True
        Me.cboActidades.Location = New System.Drawing.Point(678, 34)
        Me.cboActidades.Name = "cboActidades"
        Me.cboActidades.Size = New System.Drawing.Size(159, 24)
        Me.cboActidades.TabIndex = 6
        '
        'cmdRecargar
        '
        Me.cmdRecargar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRecargar.Image = CType(resources.GetObject("cmdRecargar.Image"), System.Drawing.Image)
        Me.cmdRecargar.Location = New System.Drawing.Point(762, 411)
        Me.cmdRecargar.Name = "cmdRecargar"
        Me.cmdRecargar.Size = New System.Drawing.Size(87, 80)
        Me.cmdRecargar.TabIndex = 11
        Me.cmdRecargar.Text = "&Actualizar"
        Me.cmdRecargar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRecargar.UseVisualStyleBackColor = True
        '
        'dgvClientes
        '
        Me.dgvClientes.AllowUserToAddRows = False
        Me.dgvClientes.AllowUserToDeleteRows = False
        Me.dgvClientes.AllowUserToOrderColumns = True
        Me.dgvClientes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvClientes.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvClientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvClientes.Location = New System.Drawing.Point(16, 80)
        Me.dgvClientes.Name = "dgvClientes"
        Me.dgvClientes.RowTemplate.Height = 27
        Me.dgvClientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClientes.Size = New System.Drawing.Size(1005, 319)
        Me.dgvClientes.TabIndex = 9
        '
        'WinCRMDataSetBindingSource
        '
        Me.WinCRMDataSetBindingSource.DataSource = Me.WinCRMDataSet
        Me.WinCRMDataSetBindingSource.Position = 0
        '
        'WinCRMDataSet
        '
        Me.WinCRMDataSet.DataSetName = "winCRMDataSet"
        Me.WinCRMDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(941, 411)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCerrar.TabIndex = 13
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'cboEstados
        '
        Me.cboEstados.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEstados.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEstados.FormattingEnabled = True
        Me.cboEstados.Location = New System.Drawing.Point(902, 34)
        Me.cboEstados.Name = "cboEstados"
        Me.cboEstados.Size = New System.Drawing.Size(119, 24)
        Me.cboEstados.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(843, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Estado"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(855, 411)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCancelar.TabIndex = 12
        Me.cmdCancelar.Text = "Ca&ncelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdIrA
        '
        Me.cmdIrA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdIrA.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdIrA.Image = CType(resources.GetObject("cmdIrA.Image"), System.Drawing.Image)
        Me.cmdIrA.Location = New System.Drawing.Point(676, 411)
        Me.cmdIrA.Name = "cmdIrA"
        Me.cmdIrA.Size = New System.Drawing.Size(80, 80)
        Me.cmdIrA.TabIndex = 10
        Me.cmdIrA.Text = "&Ir a..."
        Me.cmdIrA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdIrA.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(351, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Clasificación"
        '
        'cboClasificaciones
        '
        Me.cboClasificaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboClasificaciones.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboClasificaciones.Location = New System.Drawing.Point(446, 35)
        Me.cboClasificaciones.Name = "cboClasificaciones"
        Me.cboClasificaciones.Size = New System.Drawing.Size(132, 22)
        Me.cboClasificaciones.TabIndex = 4
        '
        'lblNumeroRegistros
        '
        Me.lblNumeroRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNumeroRegistros.Location = New System.Drawing.Point(13, 411)
        Me.lblNumeroRegistros.Name = "lblNumeroRegistros"
        Me.lblNumeroRegistros.Size = New System.Drawing.Size(301, 21)
        Me.lblNumeroRegistros.TabIndex = 14
        '
        'frmListadoClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(1033, 503)
        Me.Controls.Add(Me.lblNumeroRegistros)
        Me.Controls.Add(Me.cboClasificaciones)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdIrA)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cboEstados)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.dgvClientes)
        Me.Controls.Add(Me.cmdRecargar)
        Me.Controls.Add(Me.cboActidades)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFiltroNombre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmListadoClientes"
        Me.Text = "Listado de Clientes"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvClientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WinCRMDataSetBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WinCRMDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboClasificaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFiltroNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboActidades As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRecargar As System.Windows.Forms.Button
    Friend WithEvents dgvClientes As System.Windows.Forms.DataGridView
    Friend WithEvents WinCRMDataSetBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents WinCRMDataSet As winCRM.winCRMDataSet
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents cboEstados As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdIrA As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboClasificaciones As Telerik.WinControls.UI.RadCheckedDropDownList
    Friend WithEvents lblNumeroRegistros As System.Windows.Forms.Label
End Class
