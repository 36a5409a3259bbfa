<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfiguracion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguracion))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTecnico = New System.Windows.Forms.ComboBox()
        Me.cmdRutaBDDCentral = New System.Windows.Forms.Button()
        Me.cmdGuardar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDepartamento = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.spinDiasImportacion = New System.Windows.Forms.NumericUpDown()
        Me.cboTareasDefecto = New System.Windows.Forms.ComboBox()
        Me.cboPlanificacionDefecto = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chUtilizarTecnicoAsignado = New System.Windows.Forms.CheckBox()
        Me.chControlAcceso = New System.Windows.Forms.CheckBox()
        CType(Me.spinDiasImportacion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(142, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Técnico por defecto"
        '
        'cboTecnico
        '
        Me.cboTecnico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTecnico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTecnico.FormattingEnabled = True
        Me.cboTecnico.Location = New System.Drawing.Point(227, 6)
        Me.cboTecnico.Name = "cboTecnico"
        Me.cboTecnico.Size = New System.Drawing.Size(683, 24)
        Me.cboTecnico.TabIndex = 0
        '
        'cmdRutaBDDCentral
        '
        Me.cmdRutaBDDCentral.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRutaBDDCentral.Image = CType(resources.GetObject("cmdRutaBDDCentral.Image"), System.Drawing.Image)
        Me.cmdRutaBDDCentral.Location = New System.Drawing.Point(620, 136)
        Me.cmdRutaBDDCentral.Name = "cmdRutaBDDCentral"
        Me.cmdRutaBDDCentral.Size = New System.Drawing.Size(118, 80)
        Me.cmdRutaBDDCentral.TabIndex = 10
        Me.cmdRutaBDDCentral.Text = "BDD central..."
        Me.cmdRutaBDDCentral.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRutaBDDCentral.UseVisualStyleBackColor = True
        '
        'cmdGuardar
        '
        Me.cmdGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGuardar.Image = CType(resources.GetObject("cmdGuardar.Image"), System.Drawing.Image)
        Me.cmdGuardar.Location = New System.Drawing.Point(744, 136)
        Me.cmdGuardar.Name = "cmdGuardar"
        Me.cmdGuardar.Size = New System.Drawing.Size(80, 80)
        Me.cmdGuardar.TabIndex = 11
        Me.cmdGuardar.Text = "Guardar"
        Me.cmdGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdGuardar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Image = CType(resources.GetObject("cmdCancelar.Image"), System.Drawing.Image)
        Me.cmdCancelar.Location = New System.Drawing.Point(830, 136)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(80, 80)
        Me.cmdCancelar.TabIndex = 12
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Departamento por defecto"
        '
        'cboDepartamento
        '
        Me.cboDepartamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDepartamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartamento.FormattingEnabled = True
        Me.cboDepartamento.Location = New System.Drawing.Point(227, 36)
        Me.cboDepartamento.Name = "cboDepartamento"
        Me.cboDepartamento.Size = New System.Drawing.Size(387, 24)
        Me.cboDepartamento.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(522, 44)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Número de días desde el que se importarán las tareas (0=sin límite)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(necesario" &
    " si el técnico puede trabajar en modo desconectado)"
        '
        'spinDiasImportacion
        '
        Me.spinDiasImportacion.Location = New System.Drawing.Point(494, 127)
        Me.spinDiasImportacion.Name = "spinDiasImportacion"
        Me.spinDiasImportacion.Size = New System.Drawing.Size(117, 23)
        Me.spinDiasImportacion.TabIndex = 4
        '
        'cboTareasDefecto
        '
        Me.cboTareasDefecto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTareasDefecto.FormattingEnabled = True
        Me.cboTareasDefecto.Location = New System.Drawing.Point(394, 66)
        Me.cboTareasDefecto.Name = "cboTareasDefecto"
        Me.cboTareasDefecto.Size = New System.Drawing.Size(220, 24)
        Me.cboTareasDefecto.TabIndex = 2
        '
        'cboPlanificacionDefecto
        '
        Me.cboPlanificacionDefecto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlanificacionDefecto.FormattingEnabled = True
        Me.cboPlanificacionDefecto.Location = New System.Drawing.Point(394, 96)
        Me.cboPlanificacionDefecto.Name = "cboPlanificacionDefecto"
        Me.cboPlanificacionDefecto.Size = New System.Drawing.Size(220, 24)
        Me.cboPlanificacionDefecto.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(376, 16)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Tipo de tarea por defecto para Planificación de Tareas:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(269, 16)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Tipo de tarea por defecto para Tareas:"
        '
        'chUtilizarTecnicoAsignado
        '
        Me.chUtilizarTecnicoAsignado.AutoSize = True
        Me.chUtilizarTecnicoAsignado.Location = New System.Drawing.Point(15, 174)
        Me.chUtilizarTecnicoAsignado.Name = "chUtilizarTecnicoAsignado"
        Me.chUtilizarTecnicoAsignado.Size = New System.Drawing.Size(279, 20)
        Me.chUtilizarTecnicoAsignado.TabIndex = 53
        Me.chUtilizarTecnicoAsignado.Text = "Utilizar ""Técnico asignado"" en Clientes"
        Me.chUtilizarTecnicoAsignado.UseVisualStyleBackColor = True
        '
        'chControlAcceso
        '
        Me.chControlAcceso.AutoSize = True
        Me.chControlAcceso.Location = New System.Drawing.Point(15, 200)
        Me.chControlAcceso.Name = "chControlAcceso"
        Me.chControlAcceso.Size = New System.Drawing.Size(286, 20)
        Me.chControlAcceso.TabIndex = 54
        Me.chControlAcceso.Text = "Utilizar control de acceso (contraseña)"
        Me.chControlAcceso.UseVisualStyleBackColor = True
        '
        'frmConfiguracion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(926, 225)
        Me.Controls.Add(Me.chControlAcceso)
        Me.Controls.Add(Me.chUtilizarTecnicoAsignado)
        Me.Controls.Add(Me.cboTareasDefecto)
        Me.Controls.Add(Me.cboPlanificacionDefecto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.spinDiasImportacion)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboDepartamento)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdRutaBDDCentral)
        Me.Controls.Add(Me.cboTecnico)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdGuardar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmConfiguracion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuración"
        CType(Me.spinDiasImportacion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdGuardar As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTecnico As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRutaBDDCentral As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDepartamento As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents spinDiasImportacion As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboTareasDefecto As System.Windows.Forms.ComboBox
    Friend WithEvents cboPlanificacionDefecto As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chUtilizarTecnicoAsignado As System.Windows.Forms.CheckBox
    Friend WithEvents chControlAcceso As System.Windows.Forms.CheckBox
End Class
