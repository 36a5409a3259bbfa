<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTecnicos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTecnicos))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.lblNombreCliente = New System.Windows.Forms.Label()
        Me.lstTecnicos = New System.Windows.Forms.ListBox()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.lblBuscarClientes = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.chbPuedeTrabajarDesconectado = New System.Windows.Forms.CheckBox()
        Me.chbRecibirEmail = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdEliminar = New System.Windows.Forms.Button()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.lblNombreUsuario = New System.Windows.Forms.Label()
        Me.txtUsuarioTecnico = New System.Windows.Forms.TextBox()
        Me.lblContraseña = New System.Windows.Forms.Label()
        Me.txtContraseñaTecnico = New System.Windows.Forms.TextBox()
        Me.chkAdministrador = New System.Windows.Forms.CheckBox()
        Me.chkAccesoReporting = New System.Windows.Forms.CheckBox()
        Me.lblVendedorEW = New System.Windows.Forms.Label()
        Me.txtVendedorEW = New System.Windows.Forms.TextBox()
        Me.lblUsuarioExistente = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(259, 59)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 16)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Location = New System.Drawing.Point(259, 80)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(505, 23)
        Me.txtEmail.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(259, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Nombre"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(260, 31)
        Me.txtNombre.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtNombre.MaxLength = 50
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(504, 23)
        Me.txtNombre.TabIndex = 2
        '
        'lblNombreCliente
        '
        Me.lblNombreCliente.AutoSize = True
        Me.lblNombreCliente.Location = New System.Drawing.Point(705, 9)
        Me.lblNombreCliente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNombreCliente.Name = "lblNombreCliente"
        Me.lblNombreCliente.Size = New System.Drawing.Size(21, 16)
        Me.lblNombreCliente.TabIndex = 22
        Me.lblNombreCliente.Text = "Id"
        Me.lblNombreCliente.Visible = False
        '
        'lstTecnicos
        '
        Me.lstTecnicos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstTecnicos.FormattingEnabled = True
        Me.lstTecnicos.ItemHeight = 16
        Me.lstTecnicos.Location = New System.Drawing.Point(16, 66)
        Me.lstTecnicos.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.lstTecnicos.Name = "lstTecnicos"
        Me.lstTecnicos.Size = New System.Drawing.Size(227, 244)
        Me.lstTecnicos.Sorted = True
        Me.lstTecnicos.TabIndex = 1
        '
        'txtBuscar
        '
        Me.txtBuscar.Location = New System.Drawing.Point(16, 31)
        Me.txtBuscar.Margin = New System.Windows.Forms.Padding(4, 6, 4, 6)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(227, 23)
        Me.txtBuscar.TabIndex = 0
        '
        'lblBuscarClientes
        '
        Me.lblBuscarClientes.AutoSize = True
        Me.lblBuscarClientes.Location = New System.Drawing.Point(13, 9)
        Me.lblBuscarClientes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBuscarClientes.Name = "lblBuscarClientes"
        Me.lblBuscarClientes.Size = New System.Drawing.Size(196, 16)
        Me.lblBuscarClientes.TabIndex = 19
        Me.lblBuscarClientes.Text = "Buscar Técnicos (N. / Email)"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(705, 31)
        Me.txtId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(60, 23)
        Me.txtId.TabIndex = 2
        Me.txtId.Visible = False
        '
        'chbPuedeTrabajarDesconectado
        '
        Me.chbPuedeTrabajarDesconectado.AutoSize = True
        Me.chbPuedeTrabajarDesconectado.Location = New System.Drawing.Point(259, 111)
        Me.chbPuedeTrabajarDesconectado.Name = "chbPuedeTrabajarDesconectado"
        Me.chbPuedeTrabajarDesconectado.Size = New System.Drawing.Size(222, 20)
        Me.chbPuedeTrabajarDesconectado.TabIndex = 4
        Me.chbPuedeTrabajarDesconectado.Text = "Puede trabajar desconectado"
        Me.chbPuedeTrabajarDesconectado.UseVisualStyleBackColor = True
        '
        'chbRecibirEmail
        '
        Me.chbRecibirEmail.AutoSize = True
        Me.chbRecibirEmail.Location = New System.Drawing.Point(487, 111)
        Me.chbRecibirEmail.Name = "chbRecibirEmail"
        Me.chbRecibirEmail.Size = New System.Drawing.Size(222, 20)
        Me.chbRecibirEmail.TabIndex = 5
        Me.chbRecibirEmail.Text = "Recibir notificaciones por mail"
        Me.chbRecibirEmail.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PictureBox1.Location = New System.Drawing.Point(250, 13)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(2, 313)
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.TabStop = False
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.Location = New System.Drawing.Point(430, 248)
        Me.cmdEliminar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(80, 80)
        Me.cmdEliminar.TabIndex = 13
        Me.cmdEliminar.Text = "E&liminar"
        Me.cmdEliminar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEliminar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCerrar.Image = CType(resources.GetObject("cmdCerrar.Image"), System.Drawing.Image)
        Me.cmdCerrar.Location = New System.Drawing.Point(685, 248)
        Me.cmdCerrar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCerrar.TabIndex = 16
        Me.cmdCerrar.Text = "Ce&rrar"
        Me.cmdCerrar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCerrar.UseVisualStyleBackColor = False
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.Location = New System.Drawing.Point(515, 248)
        Me.cmdGuardar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(80, 80)
        Me.cmdGuardar.TabIndex = 14
        Me.cmdGuardar.Text = "&Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(600, 248)
        Me.cmdCancelar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCancelar.TabIndex = 15
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdEditar
        '
        Me.cmdEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditar.Image = CType(resources.GetObject("cmdEditar.Image"), System.Drawing.Image)
        Me.cmdEditar.Location = New System.Drawing.Point(345, 248)
        Me.cmdEditar.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.Size = New System.Drawing.Size(80, 80)
        Me.cmdEditar.TabIndex = 12
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdEditar.UseVisualStyleBackColor = True
        '
        'cmdNuevo
        '
        Me.cmdNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNuevo.Image = CType(resources.GetObject("cmdNuevo.Image"), System.Drawing.Image)
        Me.cmdNuevo.Location = New System.Drawing.Point(260, 248)
        Me.cmdNuevo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(80, 80)
        Me.cmdNuevo.TabIndex = 11
        Me.cmdNuevo.Text = "&Nuevo"
        Me.cmdNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNuevo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdNuevo.UseVisualStyleBackColor = True
        '
        'lblNombreUsuario
        '
        Me.lblNombreUsuario.AutoSize = True
        Me.lblNombreUsuario.Location = New System.Drawing.Point(259, 165)
        Me.lblNombreUsuario.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNombreUsuario.Name = "lblNombreUsuario"
        Me.lblNombreUsuario.Size = New System.Drawing.Size(130, 16)
        Me.lblNombreUsuario.TabIndex = 29
        Me.lblNombreUsuario.Text = "Nombre de usuario"
        '
        'txtUsuarioTecnico
        '
        Me.txtUsuarioTecnico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsuarioTecnico.Location = New System.Drawing.Point(259, 186)
        Me.txtUsuarioTecnico.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUsuarioTecnico.MaxLength = 50
        Me.txtUsuarioTecnico.Name = "txtUsuarioTecnico"
        Me.txtUsuarioTecnico.Size = New System.Drawing.Size(248, 23)
        Me.txtUsuarioTecnico.TabIndex = 7
        '
        'lblContraseña
        '
        Me.lblContraseña.AutoSize = True
        Me.lblContraseña.Location = New System.Drawing.Point(513, 165)
        Me.lblContraseña.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContraseña.Name = "lblContraseña"
        Me.lblContraseña.Size = New System.Drawing.Size(83, 16)
        Me.lblContraseña.TabIndex = 31
        Me.lblContraseña.Text = "Contraseña"
        '
        'txtContraseñaTecnico
        '
        Me.txtContraseñaTecnico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContraseñaTecnico.Location = New System.Drawing.Point(515, 186)
        Me.txtContraseñaTecnico.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtContraseñaTecnico.MaxLength = 50
        Me.txtContraseñaTecnico.Name = "txtContraseñaTecnico"
        Me.txtContraseñaTecnico.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtContraseñaTecnico.Size = New System.Drawing.Size(250, 23)
        Me.txtContraseñaTecnico.TabIndex = 8
        '
        'chkAdministrador
        '
        Me.chkAdministrador.AutoSize = True
        Me.chkAdministrador.Location = New System.Drawing.Point(260, 217)
        Me.chkAdministrador.Name = "chkAdministrador"
        Me.chkAdministrador.Size = New System.Drawing.Size(116, 20)
        Me.chkAdministrador.TabIndex = 9
        Me.chkAdministrador.Text = "Administrador"
        Me.chkAdministrador.UseVisualStyleBackColor = True
        '
        'chkAccesoReporting
        '
        Me.chkAccesoReporting.AutoSize = True
        Me.chkAccesoReporting.Checked = True
        Me.chkAccesoReporting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAccesoReporting.Location = New System.Drawing.Point(259, 137)
        Me.chkAccesoReporting.Name = "chkAccesoReporting"
        Me.chkAccesoReporting.Size = New System.Drawing.Size(208, 20)
        Me.chkAccesoReporting.TabIndex = 6
        Me.chkAccesoReporting.Text = "Puede acceder al Reporting"
        Me.chkAccesoReporting.UseVisualStyleBackColor = True
        '
        'lblVendedorEW
        '
        Me.lblVendedorEW.AutoSize = True
        Me.lblVendedorEW.Location = New System.Drawing.Point(384, 218)
        Me.lblVendedorEW.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVendedorEW.Name = "lblVendedorEW"
        Me.lblVendedorEW.Size = New System.Drawing.Size(210, 16)
        Me.lblVendedorEW.TabIndex = 35
        Me.lblVendedorEW.Text = "Vendedor asociado en Eurowin"
        '
        'txtVendedorEW
        '
        Me.txtVendedorEW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVendedorEW.Location = New System.Drawing.Point(602, 215)
        Me.txtVendedorEW.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtVendedorEW.MaxLength = 50
        Me.txtVendedorEW.Name = "txtVendedorEW"
        Me.txtVendedorEW.Size = New System.Drawing.Size(55, 23)
        Me.txtVendedorEW.TabIndex = 10
        '
        'lblUsuarioExistente
        '
        Me.lblUsuarioExistente.AutoSize = True
        Me.lblUsuarioExistente.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.lblUsuarioExistente.ForeColor = System.Drawing.Color.Red
        Me.lblUsuarioExistente.Location = New System.Drawing.Point(441, 167)
        Me.lblUsuarioExistente.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUsuarioExistente.Name = "lblUsuarioExistente"
        Me.lblUsuarioExistente.Size = New System.Drawing.Size(64, 14)
        Me.lblUsuarioExistente.TabIndex = 36
        Me.lblUsuarioExistente.Text = "Ya existe"
        Me.lblUsuarioExistente.Visible = False
        '
        'frmTecnicos
        '
        Me.AcceptButton = Me.cmdGuardar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCerrar
        Me.ClientSize = New System.Drawing.Size(777, 339)
        Me.Controls.Add(Me.lblUsuarioExistente)
        Me.Controls.Add(Me.lblVendedorEW)
        Me.Controls.Add(Me.txtVendedorEW)
        Me.Controls.Add(Me.chkAccesoReporting)
        Me.Controls.Add(Me.chkAdministrador)
        Me.Controls.Add(Me.lblContraseña)
        Me.Controls.Add(Me.txtContraseñaTecnico)
        Me.Controls.Add(Me.lblNombreUsuario)
        Me.Controls.Add(Me.txtUsuarioTecnico)
        Me.Controls.Add(Me.chbRecibirEmail)
        Me.Controls.Add(Me.chbPuedeTrabajarDesconectado)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cmdEliminar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdGuardar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.cmdNuevo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.lblNombreCliente)
        Me.Controls.Add(Me.lstTecnicos)
        Me.Controls.Add(Me.txtBuscar)
        Me.Controls.Add(Me.lblBuscarClientes)
        Me.Controls.Add(Me.txtId)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTecnicos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Técnicos"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents lblNombreCliente As System.Windows.Forms.Label
    Friend WithEvents lstTecnicos As System.Windows.Forms.ListBox
    Friend WithEvents txtBuscar As System.Windows.Forms.TextBox
    Friend WithEvents lblBuscarClientes As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents cmdEliminar As System.Windows.Forms.Button
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdEditar As System.Windows.Forms.Button
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chbPuedeTrabajarDesconectado As System.Windows.Forms.CheckBox
    Friend WithEvents chbRecibirEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblNombreUsuario As System.Windows.Forms.Label
    Friend WithEvents txtUsuarioTecnico As System.Windows.Forms.TextBox
    Friend WithEvents lblContraseña As System.Windows.Forms.Label
    Friend WithEvents txtContraseñaTecnico As System.Windows.Forms.TextBox
    Friend WithEvents chkAdministrador As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccesoReporting As System.Windows.Forms.CheckBox
    Friend WithEvents lblVendedorEW As System.Windows.Forms.Label
    Friend WithEvents txtVendedorEW As System.Windows.Forms.TextBox
    Friend WithEvents lblUsuarioExistente As System.Windows.Forms.Label
End Class
