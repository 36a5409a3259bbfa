<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEstados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEstados))
        Me.lstOportunidades = New System.Windows.Forms.ListBox()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNombreOportunidad = New System.Windows.Forms.TextBox()
        Me.panelEstados = New System.Windows.Forms.Panel()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.spinOrden = New System.Windows.Forms.NumericUpDown()
        Me.cmdEliminarEstado = New System.Windows.Forms.Button()
        Me.cmdGuardarEstado = New System.Windows.Forms.Button()
        Me.cmdCancelarEstado = New System.Windows.Forms.Button()
        Me.cmdEditarEstado = New System.Windows.Forms.Button()
        Me.cmdNuevoEstado = New System.Windows.Forms.Button()
        Me.cmdElegirColor = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombreEstado = New System.Windows.Forms.TextBox()
        Me.lstEstados = New System.Windows.Forms.ListBox()
        Me.lblBuscarClientes = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelEstados.SuspendLayout()
        CType(Me.spinOrden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstOportunidades
        '
        Me.lstOportunidades.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstOportunidades.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lstOportunidades.FormattingEnabled = True
        Me.lstOportunidades.ItemHeight = 16
        Me.lstOportunidades.Location = New System.Drawing.Point(13, 66)
        Me.lstOportunidades.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.lstOportunidades.Name = "lstOportunidades"
        Me.lstOportunidades.Size = New System.Drawing.Size(227, 436)
        Me.lstOportunidades.Sorted = True
        Me.lstOportunidades.TabIndex = 1
        '
        'txtBuscar
        '
        Me.txtBuscar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtBuscar.Location = New System.Drawing.Point(13, 31)
        Me.txtBuscar.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(227, 23)
        Me.txtBuscar.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Buscar Oportunidades"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PictureBox2.Location = New System.Drawing.Point(247, 13)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(2, 507)
        Me.PictureBox2.TabIndex = 49
        Me.PictureBox2.TabStop = False
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEliminar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.Location = New System.Drawing.Point(428, 440)
        Me.cmdEliminar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(80, 80)
        Me.cmdEliminar.TabIndex = 5
        Me.cmdEliminar.Text = "E&liminar"
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEliminar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(683, 440)
        Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCerrar.TabIndex = 8
        Me.cmdCerrar.Text = "Ce&rrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGuardar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.Location = New System.Drawing.Point(513, 440)
        Me.cmdGuardar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(80, 80)
        Me.cmdGuardar.TabIndex = 6
        Me.cmdGuardar.Text = "&Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(598, 440)
        Me.cmdCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCancelar.TabIndex = 7
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdEditar
        '
        Me.cmdEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditar.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdEditar.Image = CType(resources.GetObject("cmdEditar.Image"), System.Drawing.Image)
        Me.cmdEditar.Location = New System.Drawing.Point(343, 440)
        Me.cmdEditar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.Size = New System.Drawing.Size(80, 80)
        Me.cmdEditar.TabIndex = 4
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEditar.UseVisualStyleBackColor = True
        '
        'cmdNuevo
        '
        Me.cmdNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNuevo.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdNuevo.Image = CType(resources.GetObject("cmdNuevo.Image"), System.Drawing.Image)
        Me.cmdNuevo.Location = New System.Drawing.Point(258, 440)
        Me.cmdNuevo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(80, 80)
        Me.cmdNuevo.TabIndex = 3
        Me.cmdNuevo.Text = "&Nuevo"
        Me.cmdNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNuevo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(254, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Nombre oportunidad"
        '
        'txtNombreOportunidad
        '
        Me.txtNombreOportunidad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreOportunidad.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtNombreOportunidad.Location = New System.Drawing.Point(257, 31)
        Me.txtNombreOportunidad.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreOportunidad.MaxLength = 50
        Me.txtNombreOportunidad.Name = "txtNombreOportunidad"
        Me.txtNombreOportunidad.Size = New System.Drawing.Size(505, 23)
        Me.txtNombreOportunidad.TabIndex = 2
        '
        'panelEstados
        '
        Me.panelEstados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelEstados.Controls.Add(Me.lblColor)
        Me.panelEstados.Controls.Add(Me.Label4)
        Me.panelEstados.Controls.Add(Me.spinOrden)
        Me.panelEstados.Controls.Add(Me.cmdEliminarEstado)
        Me.panelEstados.Controls.Add(Me.cmdGuardarEstado)
        Me.panelEstados.Controls.Add(Me.cmdCancelarEstado)
        Me.panelEstados.Controls.Add(Me.cmdEditarEstado)
        Me.panelEstados.Controls.Add(Me.cmdNuevoEstado)
        Me.panelEstados.Controls.Add(Me.cmdElegirColor)
        Me.panelEstados.Controls.Add(Me.Label10)
        Me.panelEstados.Controls.Add(Me.Label1)
        Me.panelEstados.Controls.Add(Me.txtNombreEstado)
        Me.panelEstados.Controls.Add(Me.lstEstados)
        Me.panelEstados.Controls.Add(Me.lblBuscarClientes)
        Me.panelEstados.Controls.Add(Me.txtId)
        Me.panelEstados.Location = New System.Drawing.Point(260, 66)
        Me.panelEstados.Name = "panelEstados"
        Me.panelEstados.Size = New System.Drawing.Size(503, 367)
        Me.panelEstados.TabIndex = 58
        Me.panelEstados.Visible = False
        '
        'lblColor
        '
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Location = New System.Drawing.Point(7, 258)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(38, 23)
        Me.lblColor.TabIndex = 73
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(181, 238)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 16)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Orden"
        '
        'spinOrden
        '
        Me.spinOrden.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spinOrden.Location = New System.Drawing.Point(184, 258)
        Me.spinOrden.Name = "spinOrden"
        Me.spinOrden.Size = New System.Drawing.Size(44, 23)
        Me.spinOrden.TabIndex = 3
        Me.spinOrden.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdEliminarEstado
        '
        Me.cmdEliminarEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEliminarEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdEliminarEstado.Location = New System.Drawing.Point(184, 314)
        Me.cmdEliminarEstado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEliminarEstado.Name = "cmdEliminarEstado"
        Me.cmdEliminarEstado.Size = New System.Drawing.Size(80, 28)
        Me.cmdEliminarEstado.TabIndex = 6
        Me.cmdEliminarEstado.Text = "Eliminar"
        Me.cmdEliminarEstado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEliminarEstado.UseVisualStyleBackColor = True
        '
        'cmdGuardarEstado
        '
        Me.cmdGuardarEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGuardarEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdGuardarEstado.Location = New System.Drawing.Point(269, 314)
        Me.cmdGuardarEstado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdGuardarEstado.Name = "cmdGuardarEstado"
        Me.cmdGuardarEstado.Size = New System.Drawing.Size(80, 28)
        Me.cmdGuardarEstado.TabIndex = 7
        Me.cmdGuardarEstado.Text = "Guardar"
        Me.cmdGuardarEstado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardarEstado.UseVisualStyleBackColor = True
        '
        'cmdCancelarEstado
        '
        Me.cmdCancelarEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelarEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdCancelarEstado.Location = New System.Drawing.Point(354, 314)
        Me.cmdCancelarEstado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCancelarEstado.Name = "cmdCancelarEstado"
        Me.cmdCancelarEstado.Size = New System.Drawing.Size(80, 28)
        Me.cmdCancelarEstado.TabIndex = 8
        Me.cmdCancelarEstado.Text = "Cancelar"
        Me.cmdCancelarEstado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelarEstado.UseVisualStyleBackColor = True
        '
        'cmdEditarEstado
        '
        Me.cmdEditarEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditarEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdEditarEstado.Location = New System.Drawing.Point(99, 314)
        Me.cmdEditarEstado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEditarEstado.Name = "cmdEditarEstado"
        Me.cmdEditarEstado.Size = New System.Drawing.Size(80, 28)
        Me.cmdEditarEstado.TabIndex = 5
        Me.cmdEditarEstado.Text = "Editar"
        Me.cmdEditarEstado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEditarEstado.UseVisualStyleBackColor = True
        '
        'cmdNuevoEstado
        '
        Me.cmdNuevoEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNuevoEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdNuevoEstado.Location = New System.Drawing.Point(14, 314)
        Me.cmdNuevoEstado.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdNuevoEstado.Name = "cmdNuevoEstado"
        Me.cmdNuevoEstado.Size = New System.Drawing.Size(80, 28)
        Me.cmdNuevoEstado.TabIndex = 4
        Me.cmdNuevoEstado.Text = "Nuevo"
        Me.cmdNuevoEstado.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNuevoEstado.UseVisualStyleBackColor = True
        '
        'cmdElegirColor
        '
        Me.cmdElegirColor.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cmdElegirColor.Location = New System.Drawing.Point(52, 256)
        Me.cmdElegirColor.Name = "cmdElegirColor"
        Me.cmdElegirColor.Size = New System.Drawing.Size(113, 25)
        Me.cmdElegirColor.TabIndex = 2
        Me.cmdElegirColor.Text = "Elegir color..."
        Me.cmdElegirColor.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label10.Location = New System.Drawing.Point(4, 238)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 16)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Color"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(4, 188)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Nombre estado"
        '
        'txtNombreEstado
        '
        Me.txtNombreEstado.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombreEstado.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtNombreEstado.Location = New System.Drawing.Point(7, 210)
        Me.txtNombreEstado.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombreEstado.MaxLength = 50
        Me.txtNombreEstado.Name = "txtNombreEstado"
        Me.txtNombreEstado.Size = New System.Drawing.Size(486, 23)
        Me.txtNombreEstado.TabIndex = 1
        '
        'lstEstados
        '
        Me.lstEstados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstEstados.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lstEstados.FormattingEnabled = True
        Me.lstEstados.ItemHeight = 16
        Me.lstEstados.Location = New System.Drawing.Point(4, 34)
        Me.lstEstados.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.lstEstados.Name = "lstEstados"
        Me.lstEstados.Size = New System.Drawing.Size(489, 148)
        Me.lstEstados.TabIndex = 0
        '
        'lblBuscarClientes
        '
        Me.lblBuscarClientes.AutoSize = True
        Me.lblBuscarClientes.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.lblBuscarClientes.Location = New System.Drawing.Point(4, 12)
        Me.lblBuscarClientes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuscarClientes.Name = "lblBuscarClientes"
        Me.lblBuscarClientes.Size = New System.Drawing.Size(117, 16)
        Me.lblBuscarClientes.TabIndex = 61
        Me.lblBuscarClientes.Text = "Estados posibles"
        '
        'txtId
        '
        Me.txtId.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.txtId.Location = New System.Drawing.Point(129, 9)
        Me.txtId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(60, 23)
        Me.txtId.TabIndex = 59
        Me.txtId.Visible = False
        '
        'frmEstados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCerrar
        Me.ClientSize = New System.Drawing.Size(775, 533)
        Me.Controls.Add(Me.panelEstados)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNombreOportunidad)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lstOportunidades)
        Me.Controls.Add(Me.txtBuscar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdEliminar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdGuardar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.cmdNuevo)
        Me.Name = "frmEstados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Oportunidades"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelEstados.ResumeLayout(False)
        Me.panelEstados.PerformLayout()
        CType(Me.spinOrden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdEditar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lstOportunidades As System.Windows.Forms.ListBox
    Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNombreOportunidad As System.Windows.Forms.TextBox
    Friend WithEvents panelEstados As System.Windows.Forms.Panel
    Friend WithEvents cmdEliminarEstado As System.Windows.Forms.Button
    Friend WithEvents cmdGuardarEstado As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarEstado As System.Windows.Forms.Button
    Friend WithEvents cmdEditarEstado As System.Windows.Forms.Button
    Friend WithEvents cmdNuevoEstado As System.Windows.Forms.Button
    Friend WithEvents cmdElegirColor As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombreEstado As System.Windows.Forms.TextBox
    Friend WithEvents lstEstados As System.Windows.Forms.ListBox
    Friend WithEvents lblBuscarClientes As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents spinOrden As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColor As System.Windows.Forms.Label
End Class
