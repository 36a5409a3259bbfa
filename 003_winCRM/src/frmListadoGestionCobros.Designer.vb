<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListadoGestionCobros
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
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListadoGestionCobros))
        Me.cbERP = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.dgvPrevisionesPendientes = New System.Windows.Forms.DataGridView
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cbTecnicoAsignado = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpProximaGestionCobro = New System.Windows.Forms.DateTimePicker
        Me.cmdCerrar = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lbCargandoDatos = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chPrevisionesAgrupadas = New System.Windows.Forms.CheckBox
        Me.cmdRecargar = New System.Windows.Forms.Button
        CType(Me.dgvPrevisionesPendientes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbERP
        '
        Me.cbERP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbERP.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cbERP.FormattingEnabled = True
        Me.cbERP.Location = New System.Drawing.Point(29, 41)
        Me.cbERP.Margin = New System.Windows.Forms.Padding(4)
        Me.cbERP.Name = "cbERP"
        Me.cbERP.Size = New System.Drawing.Size(287, 24)
        Me.cbERP.TabIndex = 34
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(25, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 16)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Grupo"
        '
        'dgvPrevisionesPendientes
        '
        Me.dgvPrevisionesPendientes.AllowUserToAddRows = False
        Me.dgvPrevisionesPendientes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPrevisionesPendientes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrevisionesPendientes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column13, Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.dgvPrevisionesPendientes.Location = New System.Drawing.Point(29, 99)
        Me.dgvPrevisionesPendientes.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvPrevisionesPendientes.Name = "dgvPrevisionesPendientes"
        Me.dgvPrevisionesPendientes.ReadOnly = True
        Me.dgvPrevisionesPendientes.RowHeadersVisible = False
        Me.dgvPrevisionesPendientes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrevisionesPendientes.Size = New System.Drawing.Size(951, 382)
        Me.dgvPrevisionesPendientes.TabIndex = 33
        '
        'Column13
        '
        Me.Column13.HeaderText = "Próxima Gestión"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        '
        'Column1
        '
        DataGridViewCellStyle29.Format = "d"
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle29
        Me.Column1.FillWeight = 84.84849!
        Me.Column1.HeaderText = "F.Vencimiento"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 90
        '
        'Column2
        '
        Me.Column2.FillWeight = 61.13672!
        Me.Column2.HeaderText = "Cod. Empresa"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 64
        '
        'Column3
        '
        Me.Column3.FillWeight = 125.7299!
        Me.Column3.HeaderText = "Empresa"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 133
        '
        'Column4
        '
        Me.Column4.FillWeight = 98.12942!
        Me.Column4.HeaderText = "Cod.Cliente"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 104
        '
        'Column5
        '
        Me.Column5.FillWeight = 122.3816!
        Me.Column5.HeaderText = "Cliente"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 129
        '
        'Column6
        '
        DataGridViewCellStyle30.Format = "d"
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle30
        Me.Column6.FillWeight = 119.6517!
        Me.Column6.HeaderText = "F.Pago"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 127
        '
        'Column7
        '
        Me.Column7.FillWeight = 70.31853!
        Me.Column7.HeaderText = "Vent. Bloqueadas"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column7.Width = 74
        '
        'Column8
        '
        Me.Column8.FillWeight = 59.86327!
        Me.Column8.HeaderText = "Tiene Impagos"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column8.Width = 63
        '
        'Column9
        '
        Me.Column9.FillWeight = 123.3116!
        Me.Column9.HeaderText = "Nº Factura"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 130
        '
        'Column10
        '
        DataGridViewCellStyle31.Format = "d"
        Me.Column10.DefaultCellStyle = DataGridViewCellStyle31
        Me.Column10.FillWeight = 96.39023!
        Me.Column10.HeaderText = "Fecha Fac."
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 102
        '
        'Column11
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N2"
        DataGridViewCellStyle32.NullValue = Nothing
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle32
        Me.Column11.FillWeight = 120.3833!
        Me.Column11.HeaderText = "Pendiente Cobro"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        Me.Column11.Width = 127
        '
        'Column12
        '
        Me.Column12.FillWeight = 117.8552!
        Me.Column12.HeaderText = "Datos Contacto"
        Me.Column12.Name = "Column12"
        Me.Column12.ReadOnly = True
        Me.Column12.Width = 125
        '
        'cbTecnicoAsignado
        '
        Me.cbTecnicoAsignado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTecnicoAsignado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cbTecnicoAsignado.FormattingEnabled = True
        Me.cbTecnicoAsignado.Location = New System.Drawing.Point(497, 40)
        Me.cbTecnicoAsignado.Margin = New System.Windows.Forms.Padding(4)
        Me.cbTecnicoAsignado.Name = "cbTecnicoAsignado"
        Me.cbTecnicoAsignado.Size = New System.Drawing.Size(287, 24)
        Me.cbTecnicoAsignado.TabIndex = 31
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label9.Location = New System.Drawing.Point(495, 20)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(289, 16)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Técnico asignado para la gestión de cobro"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(321, 21)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 16)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Ver Previsiones Hasta"
        '
        'dtpProximaGestionCobro
        '
        Me.dtpProximaGestionCobro.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.dtpProximaGestionCobro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpProximaGestionCobro.Location = New System.Drawing.Point(324, 41)
        Me.dtpProximaGestionCobro.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpProximaGestionCobro.Name = "dtpProximaGestionCobro"
        Me.dtpProximaGestionCobro.Size = New System.Drawing.Size(165, 23)
        Me.dtpProximaGestionCobro.TabIndex = 32
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(900, 2)
        Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCerrar.TabIndex = 48
        Me.cmdCerrar.Text = "Ce&rrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(774, 488)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(206, 23)
        Me.ProgressBar1.TabIndex = 49
        Me.ProgressBar1.Visible = False
        '
        'lbCargandoDatos
        '
        Me.lbCargandoDatos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbCargandoDatos.AutoSize = True
        Me.lbCargandoDatos.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCargandoDatos.ForeColor = System.Drawing.Color.Crimson
        Me.lbCargandoDatos.Location = New System.Drawing.Point(631, 492)
        Me.lbCargandoDatos.Name = "lbCargandoDatos"
        Me.lbCargandoDatos.Size = New System.Drawing.Size(138, 16)
        Me.lbCargandoDatos.TabIndex = 50
        Me.lbCargandoDatos.Text = "Cargando datos..."
        Me.lbCargandoDatos.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(405, 488)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(133, 16)
        Me.Label13.TabIndex = 55
        Me.Label13.Text = "Previsiones futuras"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(382, 488)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 54
        Me.PictureBox2.TabStop = False
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(53, 488)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(315, 16)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Previsiones pasadas que no han sido cobradas"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Crimson
        Me.PictureBox1.Location = New System.Drawing.Point(30, 488)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 52
        Me.PictureBox1.TabStop = False
        '
        'chPrevisionesAgrupadas
        '
        Me.chPrevisionesAgrupadas.AutoSize = True
        Me.chPrevisionesAgrupadas.Checked = True
        Me.chPrevisionesAgrupadas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chPrevisionesAgrupadas.Location = New System.Drawing.Point(29, 72)
        Me.chPrevisionesAgrupadas.Name = "chPrevisionesAgrupadas"
        Me.chPrevisionesAgrupadas.Size = New System.Drawing.Size(231, 20)
        Me.chPrevisionesAgrupadas.TabIndex = 56
        Me.chPrevisionesAgrupadas.Text = "Agrupar previsiones por cliente"
        Me.chPrevisionesAgrupadas.UseVisualStyleBackColor = True
        '
        'cmdRecargar
        '
        Me.cmdRecargar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRecargar.Image = CType(resources.GetObject("cmdRecargar.Image"), System.Drawing.Image)
        Me.cmdRecargar.Location = New System.Drawing.Point(807, 2)
        Me.cmdRecargar.Name = "cmdRecargar"
        Me.cmdRecargar.Size = New System.Drawing.Size(87, 80)
        Me.cmdRecargar.TabIndex = 57
        Me.cmdRecargar.Text = "&Actualizar"
        Me.cmdRecargar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRecargar.UseVisualStyleBackColor = True
        '
        'frmListadoGestionCobros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 520)
        Me.Controls.Add(Me.cmdRecargar)
        Me.Controls.Add(Me.chPrevisionesAgrupadas)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbCargandoDatos)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cbERP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvPrevisionesPendientes)
        Me.Controls.Add(Me.cbTecnicoAsignado)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpProximaGestionCobro)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmListadoGestionCobros"
        Me.Text = "winCRM – Listado de Gestión de Cobros de Sage Eurowin"
        CType(Me.dgvPrevisionesPendientes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbERP As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgvPrevisionesPendientes As System.Windows.Forms.DataGridView
    Friend WithEvents cbTecnicoAsignado As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpProximaGestionCobro As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbCargandoDatos As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chPrevisionesAgrupadas As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRecargar As System.Windows.Forms.Button
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
