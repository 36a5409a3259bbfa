''' <summary>
''' Main MDI window. frmLogin hands itself over and stays hidden behind it; closing this window
''' closes frmLogin and so ends the program.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' The login form that built this window. It is kept so it can be hidden on Load and closed in
    ''' FormClosed.
    ''' </summary>
    Private fLogin As frmLogin

    Public Sub New(ByVal formularioLogin As frmLogin)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        fLogin = formularioLogin
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The login form is only hidden, not closed, so it stays alive until FormClosed closes it.
        fLogin.Hide()

        Dim añadir As String = ""
        If Not TodoDeshabilitado Then
            TecnicoAdministrador = EsTecnicoAdministrador()
            If TecnicoAdministrador Then añadir = " *"
        End If
        ' The same "x - y - Tecnico" title that frmConfiguracion rewrites.
        Me.Text = TextoTemp & " - " & My.Settings.Tecnico & añadir

        ' Without a database only the tools (configuration among them) stay enabled.
        mnuClientes.Enabled = Not TodoDeshabilitado
        ' These three menus all need the database. Menus not listed here keep their designer
        ' state.
        mnuMantenimiento.Enabled = Not TodoDeshabilitado
        mnuEurowin.Enabled = Not TodoDeshabilitado
    End Sub

    ''' <summary>
    ''' The rule frmConfiguracion applies on saving: with no administrator at all everyone is one.
    ''' </summary>
    Private Function EsTecnicoAdministrador() As Boolean
        ' The filter compares text, so any stored value other than 'False' counts as an
        ' administrator, while NULL matches nothing. An empty result from LeeUnCampo means no row
        ' matched.
        If CadenaSiNull(LeeUnCampo("SELECT IdTecnico FROM Tecnicos WHERE Administrador <> 'False'", baseDatosUtilizando, 1)) = "" Then Return True

        ' Otherwise the current technician's own Administrador field decides. It is found by the
        ' name stored in the settings and converted through BooleanSiNull.
        Return BooleanSiNull(CampoTecnico("Administrador", "NombreTecnico", My.Settings.Tecnico))
    End Function

    ''' <summary>
    ''' Each menu click builds a new instance, so choosing the same option twice opens two child
    ''' windows of this form.
    ''' </summary>
    Private Sub AbrirPantalla(ByVal pantalla As Form)
        pantalla.MdiParent = Me
        pantalla.Show()
    End Sub

    Private Sub mnuListadoClientes_Click(sender As Object, e As EventArgs) Handles mnuListadoClientes.Click
        AbrirPantalla(New frmListadoClientes)
    End Sub

    Private Sub mnuCalendario_Click(sender As Object, e As EventArgs) Handles mnuCalendario.Click
        AbrirPantalla(New frmCalendario)
    End Sub

    Private Sub mnuGestionCobros_Click(sender As Object, e As EventArgs) Handles mnuGestionCobros.Click
        AbrirPantalla(New frmListadoGestionCobros)
    End Sub

    Private Sub mnuProductos_Click(sender As Object, e As EventArgs) Handles mnuProductos.Click
        AbrirPantalla(New frmProductos)
    End Sub

    Private Sub mnuTecnicos_Click(sender As Object, e As EventArgs) Handles mnuTecnicos.Click
        AbrirPantalla(New frmTecnicos)
    End Sub

    Private Sub mnuEstados_Click(sender As Object, e As EventArgs) Handles mnuEstados.Click
        AbrirPantalla(New frmEstados)
    End Sub

    Private Sub mnuClasificaciones_Click(sender As Object, e As EventArgs) Handles mnuClasificaciones.Click
        AbrirPantalla(New frmClasificaciones)
    End Sub

    Private Sub mnuObtenerDatosDeEurowin_Click(sender As Object, e As EventArgs) Handles mnuObtenerDatosDeEurowin.Click
        AbrirPantalla(New frmObtenerDatosDeEurowin)
    End Sub

    Private Sub mnuEnviarDatosAEurowin_Click(sender As Object, e As EventArgs) Handles mnuEnviarDatosAEurowin.Click
        AbrirPantalla(New frmEnviarDatosAEurowin)
    End Sub

    Private Sub mnuConfiguracion_Click(sender As Object, e As EventArgs) Handles mnuConfiguracion.Click
        AbrirPantalla(New frmConfiguracion)
    End Sub

    Private Sub mnuCopiasSeguridad_Click(sender As Object, e As EventArgs) Handles mnuCopiasSeguridad.Click
        AbrirPantalla(New frmCopiasSeguridad)
    End Sub

    Private Sub mnuProcesos_Click(sender As Object, e As EventArgs) Handles mnuProcesos.Click
        AbrirPantalla(New frmProcesos)
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Without this, the hidden login form would outlive the main window.
        fLogin.Close()
    End Sub
End Class
