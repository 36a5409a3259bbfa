<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListadoClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalendario = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGestionCobros = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMantenimiento = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTecnicos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEstados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClasificaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEurowin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObtenerDatosDeEurowin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnviarDatosAEurowin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHerramientas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConfiguracion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopiasSeguridad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProcesos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClientes, Me.mnuMantenimiento, Me.mnuEurowin, Me.mnuHerramientas})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuClientes
        '
        Me.mnuClientes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListadoClientes, Me.mnuCalendario, Me.mnuGestionCobros})
        Me.mnuClientes.Name = "mnuClientes"
        Me.mnuClientes.Text = "&Clientes"
        '
        'mnuListadoClientes
        '
        Me.mnuListadoClientes.Name = "mnuListadoClientes"
        Me.mnuListadoClientes.Text = "&Listado de clientes"
        '
        'mnuCalendario
        '
        Me.mnuCalendario.Name = "mnuCalendario"
        Me.mnuCalendario.Text = "&Calendario"
        '
        'mnuGestionCobros
        '
        Me.mnuGestionCobros.Name = "mnuGestionCobros"
        Me.mnuGestionCobros.Text = "&Gestión de cobros"
        '
        'mnuMantenimiento
        '
        Me.mnuMantenimiento.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProductos, Me.mnuTecnicos, Me.mnuEstados, Me.mnuClasificaciones})
        Me.mnuMantenimiento.Name = "mnuMantenimiento"
        Me.mnuMantenimiento.Text = "&Mantenimiento"
        '
        'mnuProductos
        '
        Me.mnuProductos.Name = "mnuProductos"
        Me.mnuProductos.Text = "&Productos"
        '
        'mnuTecnicos
        '
        Me.mnuTecnicos.Name = "mnuTecnicos"
        Me.mnuTecnicos.Text = "&Técnicos"
        '
        'mnuEstados
        '
        Me.mnuEstados.Name = "mnuEstados"
        Me.mnuEstados.Text = "&Oportunidades y estados"
        '
        'mnuClasificaciones
        '
        Me.mnuClasificaciones.Name = "mnuClasificaciones"
        Me.mnuClasificaciones.Text = "C&lasificaciones"
        '
        'mnuEurowin
        '
        Me.mnuEurowin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObtenerDatosDeEurowin, Me.mnuEnviarDatosAEurowin})
        Me.mnuEurowin.Name = "mnuEurowin"
        Me.mnuEurowin.Text = "&Eurowin"
        '
        'mnuObtenerDatosDeEurowin
        '
        Me.mnuObtenerDatosDeEurowin.Name = "mnuObtenerDatosDeEurowin"
        Me.mnuObtenerDatosDeEurowin.Text = "&Obtener datos de Eurowin"
        '
        'mnuEnviarDatosAEurowin
        '
        Me.mnuEnviarDatosAEurowin.Name = "mnuEnviarDatosAEurowin"
        Me.mnuEnviarDatosAEurowin.Text = "&Enviar datos a Eurowin"
        '
        'mnuHerramientas
        '
        Me.mnuHerramientas.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfiguracion, Me.mnuCopiasSeguridad, Me.mnuProcesos})
        Me.mnuHerramientas.Name = "mnuHerramientas"
        Me.mnuHerramientas.Text = "&Herramientas"
        '
        'mnuConfiguracion
        '
        Me.mnuConfiguracion.Name = "mnuConfiguracion"
        Me.mnuConfiguracion.Text = "&Configuración"
        '
        'mnuCopiasSeguridad
        '
        Me.mnuCopiasSeguridad.Name = "mnuCopiasSeguridad"
        Me.mnuCopiasSeguridad.Text = "Copias de &seguridad"
        '
        'mnuProcesos
        '
        Me.mnuProcesos.Name = "mnuProcesos"
        Me.mnuProcesos.Text = "&Procesos"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1024, 700)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "winCRM"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListadoClientes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalendario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGestionCobros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMantenimiento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTecnicos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEstados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClasificaciones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEurowin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuObtenerDatosDeEurowin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnviarDatosAEurowin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHerramientas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfiguracion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopiasSeguridad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProcesos As System.Windows.Forms.ToolStripMenuItem
End Class
