<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOportunidades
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOportunidades))
Me.lstProductos = New System.Windows.Forms.ListBox()
Me.txtBuscarProductos = New System.Windows.Forms.TextBox()
Me.lblBuscarProductos = New System.Windows.Forms.Label()
Me.Label1 = New System.Windows.Forms.Label()
Me.cmdCrearOportunidad = New System.Windows.Forms.Button()
Me.Label2 = New System.Windows.Forms.Label()
Me.txtDescripcionOportunidad = New System.Windows.Forms.TextBox()
Me.lstOportunidades = New System.Windows.Forms.ListBox()
Me.cmdCerrar = New System.Windows.Forms.Button()
Me.cmdEliminar = New System.Windows.Forms.Button()
Me.cmdEditar = New System.Windows.Forms.Button()
Me.cmdCancelar = New System.Windows.Forms.Button()
Me.cmdGuardar = New System.Windows.Forms.Button()
Me.PictureBox1 = New System.Windows.Forms.PictureBox()
CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
Me.SuspendLayout
'
'lstProductos
'
Me.lstProductos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
Me.lstProductos.FormattingEnabled = true
Me.lstProductos.ItemHeight = 16
Me.lstProductos.Location = New System.Drawing.Point(12, 64)
Me.lstProductos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.lstProductos.Name = "lstProductos"
Me.lstProductos.Size = New System.Drawing.Size(219, 356)
Me.lstProductos.TabIndex = 2
'
'txtBuscarProductos
'
Me.txtBuscarProductos.Location = New System.Drawing.Point(11, 36)
Me.txtBuscarProductos.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.txtBuscarProductos.Name = "txtBuscarProductos"
Me.txtBuscarProductos.Size = New System.Drawing.Size(220, 23)
Me.txtBuscarProductos.TabIndex = 1
'
'lblBuscarProductos
'
Me.lblBuscarProductos.AutoSize = true
Me.lblBuscarProductos.Location = New System.Drawing.Point(9, 15)
Me.lblBuscarProductos.Name = "lblBuscarProductos"
Me.lblBuscarProductos.Size = New System.Drawing.Size(123, 16)
Me.lblBuscarProductos.TabIndex = 0
Me.lblBuscarProductos.Text = "Buscar Productos"
'
'Label1
'
Me.Label1.AutoSize = true
Me.Label1.Location = New System.Drawing.Point(253, 15)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(103, 16)
Me.Label1.TabIndex = 4
Me.Label1.Text = "Oportunidades"
'
'cmdCrearOportunidad
'
Me.cmdCrearOportunidad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
Me.cmdCrearOportunidad.Location = New System.Drawing.Point(12, 428)
Me.cmdCrearOportunidad.Name = "cmdCrearOportunidad"
Me.cmdCrearOportunidad.Size = New System.Drawing.Size(219, 38)
Me.cmdCrearOportunidad.TabIndex = 3
Me.cmdCrearOportunidad.Text = "Crear oportunidad >>"
Me.cmdCrearOportunidad.UseVisualStyleBackColor = true
'
'Label2
'
Me.Label2.AutoSize = true
Me.Label2.Location = New System.Drawing.Point(253, 239)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(344, 16)
Me.Label2.TabIndex = 6
Me.Label2.Text = "Características de la oportunidad para este cliente"
'
'txtDescripcionOportunidad
'
Me.txtDescripcionOportunidad.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.txtDescripcionOportunidad.Location = New System.Drawing.Point(256, 258)
Me.txtDescripcionOportunidad.Multiline = true
Me.txtDescripcionOportunidad.Name = "txtDescripcionOportunidad"
Me.txtDescripcionOportunidad.Size = New System.Drawing.Size(527, 108)
Me.txtDescripcionOportunidad.TabIndex = 7
'
'lstOportunidades
'
Me.lstOportunidades.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.lstOportunidades.FormattingEnabled = true
Me.lstOportunidades.ItemHeight = 16
Me.lstOportunidades.Location = New System.Drawing.Point(256, 36)
Me.lstOportunidades.Name = "lstOportunidades"
Me.lstOportunidades.Size = New System.Drawing.Size(527, 196)
Me.lstOportunidades.TabIndex = 5
'
'cmdCerrar
'
Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"),System.Drawing.Image)
Me.cmdCerrar.Location = New System.Drawing.Point(703, 385)
Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.cmdCerrar.Name = "cmdCerrar"
Me.cmdCerrar.Size = New System.Drawing.Size(80, 80)
Me.cmdCerrar.TabIndex = 15
Me.cmdCerrar.Text = "Cerrar"
Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
Me.cmdCerrar.UseVisualStyleBackColor = false
'
'cmdEliminar
'
Me.cmdEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"),System.Drawing.Image)
Me.cmdEliminar.Location = New System.Drawing.Point(445, 385)
Me.cmdEliminar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.cmdEliminar.Name = "cmdEliminar"
Me.cmdEliminar.Size = New System.Drawing.Size(80, 80)
Me.cmdEliminar.TabIndex = 18
Me.cmdEliminar.Text = "Eliminar"
Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
Me.cmdEliminar.UseVisualStyleBackColor = true
'
'cmdEditar
'
Me.cmdEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.cmdEditar.Image = CType(resources.GetObject("cmdEditar.Image"),System.Drawing.Image)
Me.cmdEditar.Location = New System.Drawing.Point(359, 385)
Me.cmdEditar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.cmdEditar.Name = "cmdEditar"
Me.cmdEditar.Size = New System.Drawing.Size(80, 80)
Me.cmdEditar.TabIndex = 17
Me.cmdEditar.Text = "Editar"
Me.cmdEditar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
Me.cmdEditar.UseVisualStyleBackColor = true
'
'cmdCancelar
'
Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"),System.Drawing.Image)
Me.cmdCancelar.Location = New System.Drawing.Point(617, 385)
Me.cmdCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.cmdCancelar.Name = "cmdCancelar"
Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
Me.cmdCancelar.TabIndex = 20
Me.cmdCancelar.Text = "Cancelar"
Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
Me.cmdCancelar.UseVisualStyleBackColor = true
'
'cmdGuardar
'
Me.cmdGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"),System.Drawing.Image)
Me.cmdGuardar.Location = New System.Drawing.Point(531, 385)
Me.cmdGuardar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.cmdGuardar.Name = "cmdGuardar"
Me.cmdGuardar.Size = New System.Drawing.Size(80, 80)
Me.cmdGuardar.TabIndex = 19
Me.cmdGuardar.Text = "Guardar"
Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
Me.cmdGuardar.UseVisualStyleBackColor = true
'
'PictureBox1
'
Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
Me.PictureBox1.BackColor = System.Drawing.SystemColors.ControlDark
Me.PictureBox1.Location = New System.Drawing.Point(242, 15)
Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.PictureBox1.Name = "PictureBox1"
Me.PictureBox1.Size = New System.Drawing.Size(2, 446)
Me.PictureBox1.TabIndex = 24
Me.PictureBox1.TabStop = false
'
'frmOportunidades
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
Me.ClientSize = New System.Drawing.Size(794, 478)
Me.Controls.Add(Me.PictureBox1)
Me.Controls.Add(Me.cmdEliminar)
Me.Controls.Add(Me.cmdEditar)
Me.Controls.Add(Me.cmdCancelar)
Me.Controls.Add(Me.cmdGuardar)
Me.Controls.Add(Me.cmdCerrar)
Me.Controls.Add(Me.lstOportunidades)
Me.Controls.Add(Me.txtDescripcionOportunidad)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.cmdCrearOportunidad)
Me.Controls.Add(Me.Label1)
Me.Controls.Add(Me.lstProductos)
Me.Controls.Add(Me.txtBuscarProductos)
Me.Controls.Add(Me.lblBuscarProductos)
Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
Me.Name = "frmOportunidades"
Me.Text = "Oportunidades"
CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
    Friend WithEvents lstProductos As System.Windows.Forms.ListBox
    Friend WithEvents txtBuscarProductos As System.Windows.Forms.TextBox
    Friend WithEvents lblBuscarProductos As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCrearOportunidad As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcionOportunidad As System.Windows.Forms.TextBox
    Friend WithEvents lstOportunidades As System.Windows.Forms.ListBox
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdEditar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
