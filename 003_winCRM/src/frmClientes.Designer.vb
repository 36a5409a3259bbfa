<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientes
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
        Me.lblNombreCliente = New System.Windows.Forms.Label()
        Me.txtNombreCliente = New System.Windows.Forms.TextBox()
        Me.lblNombreComercial = New System.Windows.Forms.Label()
        Me.txtNombreComercial = New System.Windows.Forms.TextBox()
        Me.lblNif = New System.Windows.Forms.Label()
        Me.txtNif = New System.Windows.Forms.TextBox()
        Me.lblDireccion = New System.Windows.Forms.Label()
        Me.txtDireccion = New System.Windows.Forms.TextBox()
        Me.lblCodigoPostal = New System.Windows.Forms.Label()
        Me.txtCodigoPostal = New System.Windows.Forms.TextBox()
        Me.lblLocalidad = New System.Windows.Forms.Label()
        Me.txtLocalidad = New System.Windows.Forms.TextBox()
        Me.lblProvincia = New System.Windows.Forms.Label()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.lblEMail = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.lblWeb = New System.Windows.Forms.Label()
        Me.txtWeb = New System.Windows.Forms.TextBox()
        Me.lblObservaciones = New System.Windows.Forms.Label()
        Me.txtObservaciones = New System.Windows.Forms.TextBox()
        Me.cmdTareas = New System.Windows.Forms.Button()
        Me.cmdOportunidades = New System.Windows.Forms.Button()
        Me.cmdCerrar = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.lblContactos = New System.Windows.Forms.Label()
        Me.dgvContactos = New System.Windows.Forms.DataGridView()
        Me.cmdNuevoContacto = New System.Windows.Forms.Button()
        Me.lblClasificaciones = New System.Windows.Forms.Label()
        Me.lstClasificaciones = New System.Windows.Forms.CheckedListBox()
        Me.lblEstados = New System.Windows.Forms.Label()
        Me.pnlEstados = New System.Windows.Forms.Panel()
        CType(Me.dgvContactos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNombreCliente
        '
        Me.lblNombreCliente.AutoSize = True
        Me.lblNombreCliente.Location = New System.Drawing.Point(12, 15)
        Me.lblNombreCliente.Name = "lblNombreCliente"
        Me.lblNombreCliente.Size = New System.Drawing.Size(130, 16)
        Me.lblNombreCliente.TabIndex = 0
        Me.lblNombreCliente.Text = "Nombre"
        '
        'txtNombreCliente
        '
        Me.txtNombreCliente.Location = New System.Drawing.Point(160, 12)
        Me.txtNombreCliente.Name = "txtNombreCliente"
        Me.txtNombreCliente.Size = New System.Drawing.Size(428, 23)
        Me.txtNombreCliente.TabIndex = 1
        '
        'lblNombreComercial
        '
        Me.lblNombreComercial.AutoSize = True
        Me.lblNombreComercial.Location = New System.Drawing.Point(12, 44)
        Me.lblNombreComercial.Name = "lblNombreComercial"
        Me.lblNombreComercial.Size = New System.Drawing.Size(130, 16)
        Me.lblNombreComercial.TabIndex = 2
        Me.lblNombreComercial.Text = "Nombre comercial"
        '
        'txtNombreComercial
        '
        Me.txtNombreComercial.Location = New System.Drawing.Point(160, 41)
        Me.txtNombreComercial.Name = "txtNombreComercial"
        Me.txtNombreComercial.Size = New System.Drawing.Size(428, 23)
        Me.txtNombreComercial.TabIndex = 3
        '
        'lblNif
        '
        Me.lblNif.AutoSize = True
        Me.lblNif.Location = New System.Drawing.Point(12, 73)
        Me.lblNif.Name = "lblNif"
        Me.lblNif.Size = New System.Drawing.Size(130, 16)
        Me.lblNif.TabIndex = 4
        Me.lblNif.Text = "NIF"
        '
        'txtNif
        '
        Me.txtNif.Location = New System.Drawing.Point(160, 70)
        Me.txtNif.Name = "txtNif"
        Me.txtNif.Size = New System.Drawing.Size(428, 23)
        Me.txtNif.TabIndex = 5
        '
        'lblDireccion
        '
        Me.lblDireccion.AutoSize = True
        Me.lblDireccion.Location = New System.Drawing.Point(12, 102)
        Me.lblDireccion.Name = "lblDireccion"
        Me.lblDireccion.Size = New System.Drawing.Size(130, 16)
        Me.lblDireccion.TabIndex = 6
        Me.lblDireccion.Text = "Dirección"
        '
        'txtDireccion
        '
        Me.txtDireccion.Location = New System.Drawing.Point(160, 99)
        Me.txtDireccion.Name = "txtDireccion"
        Me.txtDireccion.Size = New System.Drawing.Size(428, 23)
        Me.txtDireccion.TabIndex = 7
        '
        'lblCodigoPostal
        '
        Me.lblCodigoPostal.AutoSize = True
        Me.lblCodigoPostal.Location = New System.Drawing.Point(12, 131)
        Me.lblCodigoPostal.Name = "lblCodigoPostal"
        Me.lblCodigoPostal.Size = New System.Drawing.Size(130, 16)
        Me.lblCodigoPostal.TabIndex = 8
        Me.lblCodigoPostal.Text = "Código postal"
        '
        'txtCodigoPostal
        '
        Me.txtCodigoPostal.Location = New System.Drawing.Point(160, 128)
        Me.txtCodigoPostal.Name = "txtCodigoPostal"
        Me.txtCodigoPostal.Size = New System.Drawing.Size(428, 23)
        Me.txtCodigoPostal.TabIndex = 9
        '
        'lblLocalidad
        '
        Me.lblLocalidad.AutoSize = True
        Me.lblLocalidad.Location = New System.Drawing.Point(12, 160)
        Me.lblLocalidad.Name = "lblLocalidad"
        Me.lblLocalidad.Size = New System.Drawing.Size(130, 16)
        Me.lblLocalidad.TabIndex = 10
        Me.lblLocalidad.Text = "Localidad"
        '
        'txtLocalidad
        '
        Me.txtLocalidad.Location = New System.Drawing.Point(160, 157)
        Me.txtLocalidad.Name = "txtLocalidad"
        Me.txtLocalidad.Size = New System.Drawing.Size(428, 23)
        Me.txtLocalidad.TabIndex = 11
        '
        'lblProvincia
        '
        Me.lblProvincia.AutoSize = True
        Me.lblProvincia.Location = New System.Drawing.Point(12, 189)
        Me.lblProvincia.Name = "lblProvincia"
        Me.lblProvincia.Size = New System.Drawing.Size(130, 16)
        Me.lblProvincia.TabIndex = 12
        Me.lblProvincia.Text = "Provincia"
        '
        'txtProvincia
        '
        Me.txtProvincia.Location = New System.Drawing.Point(160, 186)
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.Size = New System.Drawing.Size(428, 23)
        Me.txtProvincia.TabIndex = 13
        '
        'lblEMail
        '
        Me.lblEMail.AutoSize = True
        Me.lblEMail.Location = New System.Drawing.Point(12, 218)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(130, 16)
        Me.lblEMail.TabIndex = 14
        Me.lblEMail.Text = "Email"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(160, 215)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(428, 23)
        Me.txtEMail.TabIndex = 15
        '
        'lblWeb
        '
        Me.lblWeb.AutoSize = True
        Me.lblWeb.Location = New System.Drawing.Point(12, 247)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(130, 16)
        Me.lblWeb.TabIndex = 16
        Me.lblWeb.Text = "Web"
        '
        'txtWeb
        '
        Me.txtWeb.Location = New System.Drawing.Point(160, 244)
        Me.txtWeb.Name = "txtWeb"
        Me.txtWeb.Size = New System.Drawing.Size(428, 23)
        Me.txtWeb.TabIndex = 17
        '
        'lblObservaciones
        '
        Me.lblObservaciones.AutoSize = True
        Me.lblObservaciones.Location = New System.Drawing.Point(12, 276)
        Me.lblObservaciones.Name = "lblObservaciones"
        Me.lblObservaciones.Size = New System.Drawing.Size(130, 16)
        Me.lblObservaciones.TabIndex = 18
        Me.lblObservaciones.Text = "Observaciones"
        '
        'txtObservaciones
        '
        Me.txtObservaciones.Multiline = True
        Me.txtObservaciones.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObservaciones.Location = New System.Drawing.Point(160, 273)
        Me.txtObservaciones.Name = "txtObservaciones"
        Me.txtObservaciones.Size = New System.Drawing.Size(428, 80)
        Me.txtObservaciones.TabIndex = 19
        '
        'cmdTareas
        '
        Me.cmdTareas.Location = New System.Drawing.Point(12, 365)
        Me.cmdTareas.Name = "cmdTareas"
        Me.cmdTareas.Size = New System.Drawing.Size(120, 32)
        Me.cmdTareas.TabIndex = 20
        Me.cmdTareas.Text = "&Tareas"
        Me.cmdTareas.UseVisualStyleBackColor = True
        '
        'cmdOportunidades
        '
        Me.cmdOportunidades.Location = New System.Drawing.Point(138, 365)
        Me.cmdOportunidades.Name = "cmdOportunidades"
        Me.cmdOportunidades.Size = New System.Drawing.Size(120, 32)
        Me.cmdOportunidades.TabIndex = 21
        Me.cmdOportunidades.Text = "&Oportunidades"
        Me.cmdOportunidades.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Location = New System.Drawing.Point(868, 365)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(120, 32)
        Me.cmdCerrar.TabIndex = 30
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Location = New System.Drawing.Point(742, 365)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(120, 32)
        Me.cmdGuardar.TabIndex = 29
        Me.cmdGuardar.Text = "&Guardar"
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'lblContactos
        '
        Me.lblContactos.AutoSize = True
        Me.lblContactos.Location = New System.Drawing.Point(606, 15)
        Me.lblContactos.Name = "lblContactos"
        Me.lblContactos.Size = New System.Drawing.Size(130, 16)
        Me.lblContactos.TabIndex = 22
        Me.lblContactos.Text = "Contactos"
        '
        'dgvContactos
        '
        Me.dgvContactos.AllowUserToAddRows = False
        Me.dgvContactos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvContactos.Location = New System.Drawing.Point(606, 38)
        Me.dgvContactos.Name = "dgvContactos"
        Me.dgvContactos.Size = New System.Drawing.Size(382, 150)
        Me.dgvContactos.TabIndex = 23
        '
        'cmdNuevoContacto
        '
        Me.cmdNuevoContacto.Location = New System.Drawing.Point(868, 8)
        Me.cmdNuevoContacto.Name = "cmdNuevoContacto"
        Me.cmdNuevoContacto.Size = New System.Drawing.Size(120, 26)
        Me.cmdNuevoContacto.TabIndex = 31
        Me.cmdNuevoContacto.Text = "&Nuevo contacto"
        Me.cmdNuevoContacto.UseVisualStyleBackColor = True
        '
        'lblClasificaciones
        '
        Me.lblClasificaciones.AutoSize = True
        Me.lblClasificaciones.Location = New System.Drawing.Point(606, 200)
        Me.lblClasificaciones.Name = "lblClasificaciones"
        Me.lblClasificaciones.Size = New System.Drawing.Size(130, 16)
        Me.lblClasificaciones.TabIndex = 24
        Me.lblClasificaciones.Text = "Clasificaciones"
        '
        'lstClasificaciones
        '
        Me.lstClasificaciones.CheckOnClick = True
        Me.lstClasificaciones.Location = New System.Drawing.Point(606, 222)
        Me.lstClasificaciones.Name = "lstClasificaciones"
        Me.lstClasificaciones.Size = New System.Drawing.Size(185, 131)
        Me.lstClasificaciones.TabIndex = 25
        '
        'lblEstados
        '
        Me.lblEstados.AutoSize = True
        Me.lblEstados.Location = New System.Drawing.Point(803, 200)
        Me.lblEstados.Name = "lblEstados"
        Me.lblEstados.Size = New System.Drawing.Size(130, 16)
        Me.lblEstados.TabIndex = 26
        Me.lblEstados.Text = "Estado por oportunidad"
        '
        'pnlEstados
        '
        Me.pnlEstados.AutoScroll = True
        Me.pnlEstados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEstados.Location = New System.Drawing.Point(803, 222)
        Me.pnlEstados.Name = "pnlEstados"
        Me.pnlEstados.Size = New System.Drawing.Size(185, 131)
        Me.pnlEstados.TabIndex = 27
        '
        'frmClientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCerrar
        Me.ClientSize = New System.Drawing.Size(1000, 409)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdGuardar)
        Me.Controls.Add(Me.lblContactos)
        Me.Controls.Add(Me.dgvContactos)
        Me.Controls.Add(Me.cmdNuevoContacto)
        Me.Controls.Add(Me.lblClasificaciones)
        Me.Controls.Add(Me.lstClasificaciones)
        Me.Controls.Add(Me.lblEstados)
        Me.Controls.Add(Me.pnlEstados)
        Me.Controls.Add(Me.cmdOportunidades)
        Me.Controls.Add(Me.cmdTareas)
        Me.Controls.Add(Me.txtNombreCliente)
        Me.Controls.Add(Me.lblNombreCliente)
        Me.Controls.Add(Me.txtNombreComercial)
        Me.Controls.Add(Me.lblNombreComercial)
        Me.Controls.Add(Me.txtNif)
        Me.Controls.Add(Me.lblNif)
        Me.Controls.Add(Me.txtDireccion)
        Me.Controls.Add(Me.lblDireccion)
        Me.Controls.Add(Me.txtCodigoPostal)
        Me.Controls.Add(Me.lblCodigoPostal)
        Me.Controls.Add(Me.txtLocalidad)
        Me.Controls.Add(Me.lblLocalidad)
        Me.Controls.Add(Me.txtProvincia)
        Me.Controls.Add(Me.lblProvincia)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.lblEMail)
        Me.Controls.Add(Me.txtWeb)
        Me.Controls.Add(Me.lblWeb)
        Me.Controls.Add(Me.txtObservaciones)
        Me.Controls.Add(Me.lblObservaciones)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmClientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cliente"
        CType(Me.dgvContactos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNombreCliente As System.Windows.Forms.Label
    Friend WithEvents txtNombreCliente As System.Windows.Forms.TextBox
    Friend WithEvents lblNombreComercial As System.Windows.Forms.Label
    Friend WithEvents txtNombreComercial As System.Windows.Forms.TextBox
    Friend WithEvents lblNif As System.Windows.Forms.Label
    Friend WithEvents txtNif As System.Windows.Forms.TextBox
    Friend WithEvents lblDireccion As System.Windows.Forms.Label
    Friend WithEvents txtDireccion As System.Windows.Forms.TextBox
    Friend WithEvents lblCodigoPostal As System.Windows.Forms.Label
    Friend WithEvents txtCodigoPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblLocalidad As System.Windows.Forms.Label
    Friend WithEvents txtLocalidad As System.Windows.Forms.TextBox
    Friend WithEvents lblProvincia As System.Windows.Forms.Label
    Friend WithEvents txtProvincia As System.Windows.Forms.TextBox
    Friend WithEvents lblEMail As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents lblWeb As System.Windows.Forms.Label
    Friend WithEvents txtWeb As System.Windows.Forms.TextBox
    Friend WithEvents lblObservaciones As System.Windows.Forms.Label
    Friend WithEvents txtObservaciones As System.Windows.Forms.TextBox
    Friend WithEvents cmdTareas As System.Windows.Forms.Button
    Friend WithEvents cmdOportunidades As System.Windows.Forms.Button
    Friend WithEvents cmdCerrar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents lblContactos As System.Windows.Forms.Label
    Friend WithEvents dgvContactos As System.Windows.Forms.DataGridView
    Friend WithEvents cmdNuevoContacto As System.Windows.Forms.Button
    Friend WithEvents lblClasificaciones As System.Windows.Forms.Label
    Friend WithEvents lstClasificaciones As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblEstados As System.Windows.Forms.Label
    Friend WithEvents pnlEstados As System.Windows.Forms.Panel
End Class
