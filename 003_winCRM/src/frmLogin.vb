Imports System.IO
Imports System.IO.FileStream
Imports System.Data.OleDb
Imports System.Diagnostics

''' <summary>
''' Clase que se encarga de mostrar el formulario de login al usuario
''' </summary>
Public Class frmLogin
    ''' <summary>
    ''' Holds the main form opened after a successful login, or straight from Shown when access
    ''' control is off. Each of those paths creates a new frmMain and passes Me, so the main form
    ''' receives a reference to this login form.
    ''' </summary>
    Private fMain As frmMain

    ''' <summary>
    ''' Looks up the stored password of the typed user name and accepts the login in either of two
    ''' cases: both the stored and the typed passwords are empty, or the stored value equals
    ''' encriptar of the typed text after its single quotes are doubled. For example, typed a'b is
    ''' encrypted as a''b. On success the form is not closed; it stays open behind the new main
    ''' form.
    ''' </summary>
    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptar.Click
        ' COALESCE gives "" for a technician without a password and Nothing for a user name no
        ' technician has, which never enters.
        Dim Contraseña As Object = CampoTecnico("COALESCE(Contraseña, '')", "NombreUsuario", txtUsuario.Text)
        ' VB's And and Or evaluate both operands, so encriptar runs even when the first test
        ' already decides the result. With a stored "" and a typed "x", the first test fails and
        ' the second compares "" with encriptar("x").
        If (Object.Equals(Contraseña, "") And txtContraseña.Text = "") Or CadenaSiNull(Contraseña) = encriptar(txtContraseña.Text.Replace("'", "''")) Then
            ' The setting stores the technician's name, not the user name; frmLogin_Load maps it
            ' back to a user name on the next start. Saving here makes the next start pre-fill
            ' this user.
            My.Settings.Tecnico = CadenaSiNull(CampoTecnico("NombreTecnico", "NombreUsuario", txtUsuario.Text))
            My.Settings.Save()
            ' Shown read this permission for the previously saved technician, so it is read again
            ' for the one who just logged in. Quotes are doubled so the name stays a valid SQL
            ' literal.
            TienePermisoTecnicoDesconectado = BooleanSiNull(LeeUnCampo("SELECT PuedeTrabajarDesconectado FROM Tecnicos WHERE NombreTecnico='" + Replace(My.Settings.Tecnico, "'", "''") + "'", baseDatosUtilizando, 1))
            fMain = New frmMain(Me)
            fMain.Show()
        Else
            ' The same message is shown for an unknown user and for a wrong password.
            MsgBox("El nombre de usuario o contraseña son incorrectos.", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        ' Ends the whole application, not just this form.
        Application.Exit()
    End Sub

    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Inicial()
        ' Tecnico holds the technician's name; the box takes that technician's user name
        txtUsuario.Text = If(TodoDeshabilitado, My.Settings.Tecnico, CadenaSiNull(CampoTecnico("NombreUsuario", "NombreTecnico", My.Settings.Tecnico)))
    End Sub

    ''' <summary>
    ''' Runs after Load, so the globals set by Inicial are already in place. Only a value of "1"
    ''' under the key ControlAcceso turns on the login prompt. With access control off, or with the
    ''' database disabled, the login is skipped and the main form opens under the technician already
    ''' saved in settings.
    ''' </summary>
    Private Sub frmLogin_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim ControlAcceso As Boolean = False
        If Not TodoDeshabilitado Then
            ControlAcceso = LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='ControlAcceso'", baseDatosUtilizando, 1) = "1"
            ' Reads the permission for the saved technician here too, so it is set even when the
            ' login step is skipped.
            TienePermisoTecnicoDesconectado = BooleanSiNull(LeeUnCampo("SELECT PuedeTrabajarDesconectado FROM Tecnicos WHERE NombreTecnico='" + Replace(My.Settings.Tecnico, "'", "''") + "'", baseDatosUtilizando, 1))
        End If
        If ControlAcceso Then
            Me.WindowState = FormWindowState.Normal
            ' The user box gets focus only when Load could not pre-fill it; otherwise the password
            ' box does.
            If txtUsuario.Text = "" Then txtUsuario.Focus() Else txtContraseña.Focus()
        Else
            fMain = New frmMain(Me)
            fMain.Show()
        End If
    End Sub


    ''' <summary>
    ''' Procedimiento que se encarga de determinar la versión en que se está viendo el programa
    ''' Soluciona además cuestiones de ajuste de datos acarreados de versiones anteriores
    ''' </summary>
    ''' <remarks></remarks>
    Sub Inicial()

        '-------------------Compruebo si he descargado la última versión------------------------
        If Not System.IO.File.Exists(Application.StartupPath + "\Telerik.WinControls.dll") Then  'Significa que anteriormente ha habido una actualización fallida
            ' A missing library file next to the executable is treated as the sign of an earlier
            ' failed update, so the update is started again. comenzarProcesoActualizacion ends the
            ' process once the updater starts. Only when that start fails does Inicial continue.
            comenzarProcesoActualizacion()
        End If
        '-------------------------------------------------------------------------------------------

        ' ######--- Control de que el programa se ejecuta en local o en servidor ---######
        Dim fi As New System.IO.FileInfo(Application.StartupPath + "\winCRM.exe")
        Dim LastWriteTime As Date = fi.LastWriteTime
        Dim fe As System.IO.StreamReader
        Dim Linea As String
        Dim PartesLinea() As String
        Dim Configuracion As String

        '-------------------------------------------------------------------------------------------
        Dim FechaUltimaBDActualizada As Date
        ' The steps run in a fixed order, and later steps read globals set by earlier ones. First
        ' Config.ini sets VersionMonopuesto and the title text. Then the command-line switches are
        ' handled and updater leftovers removed. Pending SQL scripts run and the licence is
        ' checked. Finally baseDatosUtilizando is chosen and tested, and the required rows are
        ' seeded.
        Try
            Dim Conf As String
            ' A startup path with this fixed prefix uses a fixed Config.ini location; any other
            ' path uses the file beside the executable. ResetearSettings and ResetearConfig repeat
            ' this rule, so all three must stay in step.
            If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                Conf = "C:\winCRM\Config.ini"
            Else
                Conf = Application.StartupPath + "\Config.ini"
            End If
            fe = My.Computer.FileSystem.OpenTextFileReader(Conf)
            ' Only the first line is read. Split on "=" makes element 1 the text after the first
            ' "=": for example, "Utilizar SDF=1" gives "1". An empty line, or one with no "=", has
            ' no element 1, so the access throws and the Catch below shows the error.
            ' VersionMonopuesto then keeps its earlier value.
            Linea = fe.ReadLine
            PartesLinea = Split(Linea, "=")
            Configuracion = PartesLinea(1)
            Dim sEstado As String = ""
            If My.Settings.EstadoConexion = TipoConexion.Online Then
                sEstado = " (conectado)"
            Else
                sEstado = " (desconectado)"
            End If
            ' "0" means multi-user, with the connection state shown in the title, and "1" means
            ' single-user. Any other value, including one with extra spaces, leaves TextoTemp and
            ' VersionMonopuesto as they were.
            If Configuracion = "0" Then
                TextoTemp = "winCRM - Versión multipuesto" & sEstado & ": " & versionActual
                VersionMonopuesto = False
            ElseIf Configuracion = "1" Then
                TextoTemp = "winCRM - Versión monopuesto: " & versionActual
                VersionMonopuesto = True
            End If
            fe.Close()
            fe.Dispose()
        Catch ex As Exception
            MsgBox("Error al acceder al archivo de configuración.", MsgBoxStyle.Exclamation)
        End Try
        ' The date stays at 1900-01-01 for single-user. For multi-user it takes the last write
        ' time of the local .sdf file. The date is shown later when the user is offered the local
        ' copy because the server is unreachable.
        FechaUltimaBDActualizada = New Date(1900, 1, 1)
        If VersionMonopuesto = False Then
            Dim f As System.IO.FileInfo = New System.IO.FileInfo(Application.StartupPath + "\winCRM_D.sdf")
            FechaUltimaBDActualizada = f.LastWriteTime
        End If

        ' CommandLineArgs excludes the executable, so the switch is the second argument. With two
        ' or more arguments, only RS and CC are acted on, and this branch skips all remaining
        ' setup, including the choice of database. This happens even when the reset is declined. A
        ' single argument "RS" has a count of 1 and falls to the Else branch, where it is ignored.
        If My.Application.CommandLineArgs.Count > 1 Then
            If My.Application.CommandLineArgs.Item(1).ToString = "RS" Then
                Dim r As DialogResult
                r = MsgBox("¿Está seguro que desea resetear los settings?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                If r = Windows.Forms.DialogResult.Yes Then
                    ResetearSettings()
                    MsgBox("El programa se cerrará.", MsgBoxStyle.Information)
                    End
                End If

            ElseIf My.Application.CommandLineArgs.Item(1).ToString = "CC" Then
                ' The online state is saved and the program ends, so the new state applies only on
                ' the next start.
                My.Settings.EstadoConexion = TipoConexion.Online
                My.Settings.Save()
                MsgBox("Se cambiará a modo conectado. El programa se cerrará.", MsgBoxStyle.Exclamation)
                End
            End If
        Else
            ' Exactly one argument equal to DESARROLLO sets EnDesarrollo. Later handlers check it
            ' to show full exception text.
            If My.Application.CommandLineArgs.Count = 1 Then
                If My.Application.CommandLineArgs.Item(0).ToString = "DESARROLLO" Then
                    EnDesarrollo = True
                End If
            End If

            ' These are the files that comenzarProcesoActualizacion downloads, or that take part
            ' in an update; a normal start removes them. Each deletion has its own Try, so a file
            ' that cannot be deleted does not stop the others, and the error is ignored.
            Try

                If System.IO.File.Exists(Application.StartupPath + "\winCRM_Actualizador.exe") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\winCRM_Actualizador.exe")
                End If
            Catch ex As Exception

            End Try


            Try

                If System.IO.File.Exists(Application.StartupPath + "\winCRM_Actualizador.exe.config") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\winCRM_Actualizador.exe.config")
                End If
            Catch ex As Exception

            End Try

            Try

                If System.IO.File.Exists(Application.StartupPath + "\archivos.txt") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\archivos.txt")
                End If
            Catch ex As Exception

            End Try
            Try

                If System.IO.File.Exists(Application.StartupPath + "\archivosActualizacion.txt") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\archivosActualizacion.txt")
                End If
            Catch ex As Exception

            End Try

            ' A non-empty purchase licence code means registration is finished, so only the online
            ' authorisation check and the update steps run. An empty code leads to the
            ' registration path in the Else branch.
            If My.Settings.CodigoLicenciaCompra <> "" Then

                ' controlEjecucion ends the program when the licence is refused, or after too many
                ' starts without a connection.
                controlEjecucion()

                ' And binds tighter than Or, so this reads as (multi-user And EstadoConexion = 1)
                ' Or single-user. A multi-user install in any other state skips the scripts and
                ' the update check.
                If VersionMonopuesto = False And My.Settings.EstadoConexion = 1 Or VersionMonopuesto = True Then
                    If VersionMonopuesto = False And My.Settings.EstadoConexion = 1 Then
                        'multipuesto
                        Try
                            ' Each non-empty line of the script runs as its own command on one
                            ' open connection. A blank line is skipped, and so is a Nothing, which
                            ' VB compares equal to "". The loop stops when ReadLine returns
                            ' Nothing. A failing line stops the rest, but the file is still
                            ' deleted below, so a script runs at most once.
                            If System.IO.File.Exists(Application.StartupPath + "\scripts.sql") Then
                                Try
                                    Dim sr As StreamReader = _
                                    New StreamReader(Application.StartupPath + "\scripts.sql")
                                    Dim linie As String = ""
                                    Try
                                        Dim cn As New OleDbConnection(My.Settings.BDDWinCRMGeneral)
                                        cn.Open()
                                        Dim cmd As New OleDbCommand
                                        Do
                                            linie = sr.ReadLine()
                                            If linie <> "" Then
                                                cmd = New OleDbCommand(linie, cn)
                                                cmd.ExecuteNonQuery()
                                            End If
                                        Loop Until linie Is Nothing
                                        cn.Close()

                                    Catch ex As Exception
                                        Me.Cursor = Cursors.Default
                                        MsgBox(ex.ToString)
                                        sr.Dispose()
                                        sr.Close()
                                        Exit Try
                                    End Try
                                    sr.Dispose()
                                    sr.Close()
                                Catch e As Exception
                                    MsgBox(e.ToString)
                                End Try

                                ' If this deletion throws, the outer Catch ignores it, and the
                                ' script runs again on the next start.
                                My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\scripts.sql")

                                ' When the current version is 1.4, the title text set from
                                ' Config.ini is replaced.
                                If versionActual = "1.4" Then
                                    TextoTemp = "1.4"

                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    ElseIf VersionMonopuesto = True Then
                        Try
                            ' Same handling as the multi-user script, using the single-user script
                            ' file. Its lines also run against BDDWinCRMGeneral.
                            If System.IO.File.Exists(Application.StartupPath + "\scripts_sdf.sql") Then
                                Try
                                    Dim sr As StreamReader = _
                                    New StreamReader(Application.StartupPath + "\scripts_sdf.sql")
                                    Dim linie As String = ""
                                    Try
                                        Dim DSOURCE As String
                                        DSOURCE = "Data Source='" + Application.StartupPath + "\WinCRM.sdf';" +
                                                  "Provider=Microsoft.sqlserver.ce.oledb.3.5; ssce:database password=<DB_PASSWORD>; ssce:max database size=4000;"

                                        Dim cn As New OleDbConnection(My.Settings.BDDWinCRMGeneral)
                                        cn.Open()
                                        Dim cmd As New OleDbCommand
                                        Do
                                            linie = sr.ReadLine()
                                            If linie <> "" Then
                                                cmd = New OleDbCommand(linie, cn)
                                                cmd.ExecuteNonQuery()
                                            End If
                                        Loop Until linie Is Nothing
                                        cn.Close()

                                    Catch ex As Exception
                                        Me.Cursor = Cursors.Default
                                        MsgBox(ex.ToString)
                                        sr.Dispose()
                                        sr.Close()
                                        Exit Try
                                    End Try
                                    sr.Dispose()
                                    sr.Close()
                                Catch e As Exception
                                    MsgBox(e.ToString)
                                End Try

                                My.Computer.FileSystem.DeleteFile(Application.StartupPath + "\scripts_sdf.sql")

                                If versionActual = "1.4" Then
                                    TextoTemp = "1.4"
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Asks the service whether an update exists for this version and licence. When
                    ' it answers True, the update starts and ends the process. Any exception, such
                    ' as no network, is ignored, and the start goes on.
                    Try
                        Dim wsCliente As New WS.ws_gestionContrasenasSoapClient
                        If wsCliente.actualizarSioNo(versionActual, My.Settings.CodigoLicenciaCompra) = True Then


                            MsgBox("Se ha detectado una nueva versión de winCRM. El programa se cerrará para proceder a realizar la actualización.", MsgBoxStyle.Information)
                            Me.comenzarProcesoActualizacion()

                        End If
                    Catch ex As Exception

                    End Try

                End If
            Else
                ' With no encrypted code stored, this is a first run: the licence form is shown
                ' and the program ends whatever happens in it. With a code but no licence,
                ' activation is asked for. Failure ends the program; success points both
                ' connection strings at the local WinCRM.sdf beside the executable.
                Dim sCodigoEncriptado As String
                If My.Settings.CodigoEncriptado = "" Then
                    'Es la primera vez que arranca el programa. 
                    'Mostrar Formulario de Registro
                    Dim formLicencia As New FormularioLicencia()
                    formLicencia.ShowDialog()
                    End
                Else
                    If My.Settings.CodigoLicencia = "" Then
                        Dim formIntroducir As New frmIntroducirLicencia()
                        formIntroducir.ShowDialog()
                        If formIntroducir.ActivacionCorrecta = False Then
                            End
                        End If
                        My.Settings.BDD = "Data Source='" + Application.StartupPath + "\WinCRM.sdf';Provider=Microsoft.sqlserver.ce.oledb.3.5; ssce:database password=<DB_PASSWORD>; ssce:max database size=4000;"
                        My.Settings.BDDWinCRMGeneral = "Data Source='" + Application.StartupPath + "\WinCRM.sdf';Provider=Microsoft.sqlserver.ce.oledb.3.5; ssce:database password=<DB_PASSWORD>; ssce:max database size=4000;"
                        My.Settings.Save()
                    End If

                    ' The expected code is the hex MD5 of the licence code, the install date and
                    ' ClaveEncriptacion joined in that order. Comparing it with the stored
                    ' CodigoEncriptado checks that these settings still belong together.
                    sCodigoEncriptado = MD5EncryptPass(My.Settings.CodigoLicencia & My.Settings.FechaInstalacion & ClaveEncriptacion)
                End If

                ' On a match, a purchase licence code is obtained from the service and saved, and
                ' the activation is reported with each field passed through encriptar. Because the
                ' code is now non-empty, later starts take the first branch. On a mismatch, a
                ' reset is offered, and the program ends either way.
                If sCodigoEncriptado = My.Settings.CodigoEncriptado Then
                    Dim wsCliente As New WS.ws_gestionContrasenasSoapClient
                    My.Settings.CodigoLicenciaCompra = wsCliente.nuevoUsuarioPasarelaPago(My.Settings.Nombre, My.Settings.Email, 0)
                    My.Settings.Save()
                    wsCliente.asignarLicenciaAMonopuestosBellanor(My.Settings.CodigoLicenciaCompra, MD5EncryptPass(My.Settings.Empresa))
                    wsCliente.licenciaActivadaPrograma(encriptar(My.Settings.CodigoLicenciaCompra), My.Settings.FechaInstalacion, encriptar(My.Settings.Nombre), encriptar(My.Settings.Email), encriptar(My.Settings.Empresa), encriptar(My.Settings.Telefono), encriptar(My.Settings.CodigoLicencia), encriptar(My.Settings.CodigoEncriptado))

                    controlEjecucion()
                Else
                    Dim r As DialogResult
                    r = MsgBox("Su licencia no es correcta. ¿Desea reestablecer los datos de licenciamiento?. El programa se detendrá.", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If r = MsgBoxResult.Yes Then
                        ' Both rewrite Config.ini; ResetearSettings also restores the default
                        ' settings.
                        ResetearConfig()
                        ResetearSettings()
                    End If
                    End
                End If
            End If

            ' Online selects the central connection string and Offline the local one. Any other
            ' state leaves baseDatosUtilizando unchanged.
            If My.Settings.EstadoConexion = TipoConexion.Online Then
                baseDatosUtilizando = My.Settings.BDDWinCRMGeneral
            ElseIf My.Settings.EstadoConexion = TipoConexion.Offline Then
                baseDatosUtilizando = My.Settings.BDD
            End If

            ' Cleared before the tests; it is set again only when the local database is reachable
            ' and the saved technician may work offline.
            TienePermisoTecnicoDesconectado = False

            If probarBBDDAccesible(baseDatosUtilizando) = False Then
                ' A connection string containing .sdf is the local file database, so the failure
                ' is treated as a missing driver. Any other string is the central server, and the
                ' local copy is tried as a fallback.
                If InStr(baseDatosUtilizando, ".sdf") > 0 Then
                    Dim resultado As DialogResult
                    resultado = MsgBox("Error al intentar acceder a la base de datos local." + vbCr & vbLf + vbCr & vbLf _
                                    + "Es posible que no tenga instalado el controlador adecuado para SQL Server Compact Edition." + vbCr & vbLf _
                                    + "¿Desea instalarlo?" + vbCr & vbLf + vbCr & vbLf + "Si va a trabajar exclusivamente con base de datos centralizada pulse en NO.", MsgBoxStyle.YesNo)
                    If resultado = MsgBoxResult.Yes Then
                        ' On 64-bit Windows two installer scripts are launched, one after the
                        ' other. Shell does not wait for them by default, so the message boxes
                        ' pace the launches. The program ends afterwards so the driver is loaded
                        ' on the next start.
                        If Environment.Is64BitOperatingSystem Then
                            Try
                                MsgBox("Su sistema es de 64 bits, será necesario instalar dos controladores. Pulse Aceptar para lanzar el primer instalador.", MsgBoxStyle.Information)
                                Dim routine As String
                                routine = Application.StartupPath + "\" + "LaunchSQLCompact32.bat"
                                Shell(routine, AppWinStyle.Hide)
                                MsgBox("Pulse Aceptar para lanzar el segundo instalador.", MsgBoxStyle.Information)
                                Dim routine2 As String
                                routine2 = Application.StartupPath + "\" + "LaunchSQLCompact64.bat"
                                Shell(routine2, AppWinStyle.Hide)
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                            End Try
                            MsgBox("Controlador de la base de datos instalado correctamente. Es necesario reiniciar winCRM.", MsgBoxStyle.Information)
                            End
                        Else
                            Try
                                Dim routine As String
                                routine = Application.StartupPath + "\" + "LaunchSQLCompact32.bat"
                                Shell(routine, AppWinStyle.Hide)
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                            End Try
                            MsgBox("Instalando el controlador de la base de datos. Para finalizar la instalación deberá volver a abrir winCRM.", MsgBoxStyle.Information)
                            End
                        End If
                    Else
                        MsgBox("No se tiene acceso a la base de datos. Se deshabilitarán todas las opciones salvo Herramientas.", MsgBoxStyle.Information)
                        TodoDeshabilitado = True
                    End If
                Else
                    ' The central server could not be reached. The permission is read from the
                    ' local database, not from baseDatosUtilizando, because only the local one
                    ' answered. A Yes switches to the local copy; a No ends the program.
                    If probarBBDDAccesible(My.Settings.BDD) = True Then
                        TienePermisoTecnicoDesconectado = BooleanSiNull(LeeUnCampo("SELECT PuedeTrabajarDesconectado FROM Tecnicos WHERE NombreTecnico='" + Replace(My.Settings.Tecnico, "'", "''") + "'", My.Settings.BDD, 1))
                        If TienePermisoTecnicoDesconectado Then
                            Dim r As DialogResult
                            r = MsgBox("No hay conexión con el servidor. ¿Desea trabajar con la última versión de su base de datos local (" + FechaUltimaBDActualizada.ToString + ") ?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                            If r = vbYes Then
                                baseDatosUtilizando = My.Settings.BDD
                                ' Temp is read when the database is chosen again near the end, so
                                ' online mode does not switch back to the unreachable server.
                                Temp = True
                            Else
                                MsgBox("Usted no tiene permisos para trabajar en modo desconectado. El programa se cerrará.", MsgBoxStyle.Critical)
                                End
                            End If
                        Else
                            MsgBox("No se tiene acceso a la base de datos. Se deshabilitarán todas las opciones salvo Herramientas.", MsgBoxStyle.Information)
                            TodoDeshabilitado = True
                        End If
                    Else
                        ' Neither database is reachable. Yes launches the driver installer and
                        ' ends. No opens the form for the central database settings, then ends so
                        ' the new settings apply on restart.
                        Dim resultado As DialogResult
                        resultado = MsgBox("Error al intentar acceder a la base de datos local." + vbCr & vbLf + vbCr & vbLf _
                                        + "Quizás no tenga instalado el controlador adecuado para SQL Server Compact Edition." + vbCr & vbLf _
                                        + "¿Desea instalarlo?" + vbCr & vbLf + vbCr & vbLf + "Si va a trabajar exclusivamente con base de datos centralizada pulse en NO.", MsgBoxStyle.YesNo)
                        If resultado = MsgBoxResult.Yes Then
                            Try
                                Dim routine As String
                                routine = Application.StartupPath + "\" + "LaunchSQLCompact.bat"
                                Shell(routine, AppWinStyle.Hide)
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                            End Try
                            End
                        Else
                            Dim formulario As New frmIntroducirBBDDCentral()
                            formulario.ShowDialog()
                            MsgBox("Para que los cambios surtan efecto el programa se cerrará.", MsgBoxStyle.Information)
                            End
                        End If
                    End If
                End If
            End If

            ' Runs only with a usable database. It makes sure at least one technician, one
            ' department and the task type Consulta exist. An empty answer only shows a warning,
            ' and nothing is inserted, so the same prompt appears on the next start.
            If Not TodoDeshabilitado Then
                ' #### Compruebo si tengo técnico cargado siempre debe haber al menos uno ####
                If CeroSiNull(LeeUnCampo("SELECT count(*) FROM Tecnicos", baseDatosUtilizando, 1)) = 0 Then
                    ' A technician is inserted only when both a name and an email are given; that
                    ' name becomes the saved technician.
                    Dim Answer As String
                    Answer = InputBox("Es necesario tener al menos un técnico. Introduzca el nombre del técnico por defecto.", "")

                    If Answer = "" Then
                        MsgBox("Es necesario tener al menos un técnico.", MsgBoxStyle.Exclamation)

                    Else
                        Dim sEmailTecnico As String = InputBox("Introduzca el email del técnico.", "")
                        If sEmailTecnico <> "" Then
                            EnviaSQL("INSERT INTO Tecnicos(NombreTecnico, EmailTecnico) VALUES('" + Replace(Answer, "'", "''") + "', '" + Replace(sEmailTecnico, "'", "''") + "')", baseDatosUtilizando, True, True)
                            My.Settings.Tecnico = Answer
                            My.Settings.Save()

                        Else
                            MsgBox("Es necesario tener al menos un técnico.", MsgBoxStyle.Exclamation)

                        End If

                    End If
                End If

                ' #### Compruebo si tengo Departamento cargado siempre debe haber al menos uno ####
                If CeroSiNull(LeeUnCampo("SELECT count(*) FROM Departamentos", baseDatosUtilizando, 1)) = 0 Then
                    ' The table was empty, so after the insert the lookup by name finds just the
                    ' new row. Its id is saved as the default department.
                    Dim Answer As String
                    Answer = InputBox("Es necesario tener al menos un departamento. Introduzca el nombre del departamento por defecto.", "")

                    If Answer = "" Then
                        MsgBox("Es necesario tener al menos un departamento.", MsgBoxStyle.Exclamation)

                    Else
                        EnviaSQL("INSERT INTO Departamentos(NombreDepartamento) VALUES('" + Replace(Answer, "'", "''") + "')", baseDatosUtilizando, True, True)
                        My.Settings.IdDepartamento = LeeUnCampo("SELECT IdDepartamento FROM Departamentos WHERE NombreDepartamento='" + Replace(Answer, "'", "''") + "'", baseDatosUtilizando, 1)
                        My.Settings.Save()
                    End If

                End If

                ' #### Compruebo si tengo el tipo de Tarea "Consulta"
                If CeroSiNull(LeeUnCampo("SELECT COUNT(*) FROM TiposTarea WHERE NombreTipoTarea='Consulta'", baseDatosUtilizando, 1)) = 0 Then
                    ' Added only when missing, and then set as both default task types.
                    EnviaSQL("INSERT INTO TiposTarea(NombreTipoTarea) VALUES('Consulta')", baseDatosUtilizando, True, True)
                    My.Settings.TareaPorDefecto = "Consulta"
                    My.Settings.PlanificacionTareaPorDefecto = "Consulta"
                    My.Settings.Save()
                End If

                Try
                    ' Read again against the database now in use, which may differ from the one
                    ' tested above. Errors are shown only when EnDesarrollo is set.
                    TienePermisoTecnicoDesconectado = BooleanSiNull(LeeUnCampo("SELECT PuedeTrabajarDesconectado FROM Tecnicos WHERE NombreTecnico='" + Replace(My.Settings.Tecnico, "'", "''") + "'", baseDatosUtilizando, 1))
                Catch ex As Exception
                    If EnDesarrollo Then
                        MsgBox("EN DESARROLLO" + vbCr & vbLf + ex.ToString)
                    End If
                End Try
                '-------------versión demo---------------
                If My.Settings.VersionDemo Then
                    ' In demo mode the kind of database already chosen is kept: a string
                    ' containing .sdf maps to BDD, and any other to BDDWinCRMGeneral. Otherwise
                    ' online mode returns to the central database unless Temp was set.
                    If InStr(baseDatosUtilizando, ".sdf") > 0 Then
                        baseDatosUtilizando = My.Settings.BDD
                    Else
                        baseDatosUtilizando = My.Settings.BDDWinCRMGeneral
                    End If
                Else
                    ' Temp: the server could not be reached and the user chose the local database
                    If My.Settings.EstadoConexion = TipoConexion.Online And Not Temp Then
                        baseDatosUtilizando = My.Settings.BDDWinCRMGeneral
                    Else
                        baseDatosUtilizando = My.Settings.BDD

                    End If
                End If

                ' An empty answer is saved as empty, so the question is asked again on the next
                ' start.
                If My.Settings.Empresa = "" Then
                    Dim sValor As String
                    sValor = InputBox("Introduzca por favor el nombre de su empresa (necesario para notificaciones propias).", NOMBRE_APLICACION, "")
                    My.Settings.Empresa = sValor
                    My.Settings.Save()
                End If

                ' An UPDATE changes only an existing row, so nothing is stored unless the Auxiliar
                ' table already holds the key NombreEmpresa.
                If CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='NombreEmpresa'", baseDatosUtilizando, 1)) = "" Then
                    EnviaSQL("UPDATE Auxiliar SET Valor='" + Replace(My.Settings.Empresa, "'", "''") + "' WHERE Clave='NombreEmpresa'", baseDatosUtilizando, True, True)
                End If

                If CadenaSiNull(LeeUnCampo("SELECT Valor FROM Auxiliar WHERE Clave='FechaUltimoEnvio'", baseDatosUtilizando, 1)) = "" Then
                    ' Stores today's date as a short date string in the current culture's format.
                    EnviaSQL("UPDATE Auxiliar SET Valor='" + Now.ToShortDateString + "' WHERE Clave='FechaUltimoEnvio'", baseDatosUtilizando, True, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores every user setting to its default and saves it. It then starts the two companion
    ''' programs with the same RS argument that this program treats as a settings reset. A missing
    ''' program only shows a message. Last, Config.ini is rewritten with the single line Utilizar
    ''' SDF=1, which Inicial reads as single-user.
    ''' </summary>
    Sub ResetearSettings()
        My.Settings.Reset()
        My.Settings.Save()
        Dim Ruta_SAT As String = Application.StartupPath + "\winSAT.exe"
        Dim Ruta_Reporting As String = Application.StartupPath + "\winCRMReporting.exe"
        Try
            Process.Start(Ruta_SAT, "RS")
        Catch ex As Exception
            MsgBox("No se encuentra el programa asociado de SAT.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End Try
        Try

            Process.Start(Ruta_Reporting, "RS")
        Catch ex As Exception
            MsgBox("No se encuentra el programa asociado de Reporting.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End Try

        Try
            Dim Conf As String
            If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                Conf = "C:\winCRM\Config.ini"
            Else
                Conf = Application.StartupPath + "\Config.ini"
            End If
            Dim sw As New StreamWriter(Conf, False)
            sw.Write("Utilizar SDF=1")
            sw.Close()
            sw.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the same line as ResetearSettings, followed by a line break. Inicial reads only the
    ''' first line, so both produce the same configuration.
    ''' </summary>
    Sub ResetearConfig()
        Try
            Dim Conf As String
            If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                Conf = "C:\winCRM\Config.ini"
            Else
                Conf = Application.StartupPath + "\Config.ini"
            End If
            Dim sw As New StreamWriter(Conf, False)
            sw.Write("Utilizar SDF=1" + vbCr & vbLf)
            sw.Close()
            sw.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the MD5 hash of the UTF-8 bytes of the text as 32 lower-case hex characters.
    ''' ToString("x") drops leading zeros, so PadLeft restores them: byte 10 becomes "a" and then
    ''' "0a".
    ''' </summary>
    Function MD5EncryptPass(ByVal StrPass As String) As String
        Dim objMd5 As System.Security.Cryptography.MD5CryptoServiceProvider
        Dim MyData() As Byte
        Dim ByData() As Byte
        Dim MyCrypt As String

        MyCrypt = ""
        'Creo el objeto
        objMd5 = New System.Security.Cryptography.MD5CryptoServiceProvider

        'Convierto el string en bytes
        MyData = System.Text.Encoding.UTF8.GetBytes(StrPass)

        'Cifro los datos
        ByData = objMd5.ComputeHash(MyData)

        'Limpio el objeto
        objMd5.Clear()

        Dim Count As Integer
        'Concateno para obtener el string encriptado
        For Count = 0 To ByData.Length - 1
            MyCrypt = MyCrypt & ByData(Count).ToString("x").PadLeft(2, "0")
        Next

        'Y devuelvo el resultado
        Return MyCrypt
    End Function

    ''' <summary>
    ''' Sends the encrypted purchase code and decrypts the reply. Only "1" counts as authorised,
    ''' which clears the offline counter and the demo flag. Any other reply offers a reset and then
    ''' ends. An exception, such as no connection, adds one to the counter until it reaches
    ''' numeroMaximoEjecucionesSinInternet. With a maximum of 3, three failed checks are allowed,
    ''' and the fourth ends the program.
    ''' </summary>
    Private Sub controlEjecucion()
        Try
            Dim objWs As New WS.ws_gestionContrasenasSoapClient
            Dim esAutorizado As String
            esAutorizado = objWs.comprobarAutorizado(encriptar(My.Settings.CodigoLicenciaCompra))
            If desencriptar(esAutorizado) = "1" Then
                My.Settings.NumEjecucionesSinInternet = 0
                My.Settings.VersionDemo = False
                My.Settings.Save()
            Else
                Dim resultado As DialogResult = Nothing
                resultado = MsgBox("Se ha detectado un error al consultar la licencia de uso de la aplicación. ¿Desea resetear la información relativa a la licencia?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, NOMBRE_APLICACION)
                If resultado = DialogResult.Yes Then
                    ResetearConfig()
                    ResetearSettings()

                    MsgBox("Datos de licencia restablecidos. El programa se detendrá.", MsgBoxStyle.Information)
                Else
                    MsgBox("El programa se detendrá.", MsgBoxStyle.Information)
                End If
                End
            End If
        Catch ex As Exception
            If My.Settings.NumEjecucionesSinInternet < numeroMaximoEjecucionesSinInternet Then
                My.Settings.NumEjecucionesSinInternet += 1
                My.Settings.Save()
            Else
                MsgBox("Se ha detectado un error al consultar la licencia de uso de la aplicación. Póngase en contacto con el distribuidor para solucionar el problema. El programa se detendrá.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
                End
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Downloads the updater, stored under a .txt name, as an .exe beside the program, along with
    ''' its config. It then starts the updater with the current version and ends. descargar shows
    ''' its own errors, so this Catch mostly sees a failure to start the updater; the caller then
    ''' continues.
    ''' </summary>
    Private Sub comenzarProcesoActualizacion()
        Try
            descargar("winCRM_Actualizador.txt", Application.StartupPath + "\winCRM_Actualizador.exe")
            descargar("winCRM_Actualizador.exe.config", Application.StartupPath + "\winCRM_Actualizador.exe.config")
            Process.Start(Application.StartupPath + "\winCRM_Actualizador.exe", versionActual)
            End


        Catch ex As Exception
            If EnDesarrollo Then
                MsgBox("Se ha producido un error al tratar de actualizar. Compruebe que su conexión a internet se encuentra funcionando correctamente." + vbCr & vbLf + ex.ToString)
            Else
                MsgBox("Se ha producido un error al tratar de actualizar. Compruebe que su conexión a internet se encuentra funcionando correctamente")
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Builds the download address from versionActual with dots turned into underscores; for
    ''' example, 1.4 becomes 1_4. The response is read into one buffer and written to disk in a
    ''' single call. Errors are shown but not rethrown, so the caller cannot tell that the download
    ''' failed.
    ''' </summary>
    Private Sub descargar(ByVal nombreOriginal As String, ByVal nombreDestino As String)
        Try

            Dim objFichero As System.Net.HttpWebRequest = System.Net.WebRequest.Create("http://updates.example/Actualizaciones/" + versionActual.Replace(".", "_") + "/" + nombreOriginal)
            Dim objRespuesta As System.Net.HttpWebResponse = objFichero.GetResponse
            Dim flujoRespuesta As System.IO.Stream = objRespuesta.GetResponseStream 'recibimos el stream 
            ' A VB array declared as (Length) has Length + 1 elements, so the buffer holds
            ' 100,000,001 bytes. total starts at that count.
            Dim Length As Integer = 100000000
            'Creamos el array de bytes que copiaremos al disco, 
            'en este caso, con 100 MB de tamaño sobra... 
            Dim cFichero(Length) As Byte

            Dim total As Integer = cFichero.Length 'Iniciamos el contador 
            Dim bytesleidos As Integer 'Bytes que vamos leyendo del stream 
            Dim posicion As Integer = 0 'la posición dentro del array 
            bytesleidos = 1 'Leemos 1 (para que entre en el bucle)
            Do While total > 0 'Mientras queden datos
                'Leemos del stream los bytes a partir del 
                'punto indicado por el contador posicion 
                bytesleidos = flujoRespuesta.Read(cFichero, posicion, total)
                'Terminamos el bucle si leemos 0 bytes
                If bytesleidos = 0 Then
                    Exit Do
                End If
                'nos movemos en el contador tanto como bytes hayamos leído
                posicion += bytesleidos
                'decrementamos hasta cero el total
                total -= bytesleidos
            Loop
            'Creamos un FileStream para escribir de golpe el array de bytes 
            Dim nuevoFichero As New System.IO.FileStream(nombreDestino, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
            ' posicion is the number of bytes actually read, so only the received data is written.
            nuevoFichero.Write(cFichero, 0, posicion) 'Vaciamos al fichero y cerramos 
            nuevoFichero.Flush()
            flujoRespuesta.Close()
            nuevoFichero.Close()
        Catch ex As Exception
            MsgBox("NombreOriginal: " + nombreOriginal + " Nombre Destino: " + nombreDestino + vbCr & vbLf + ex.ToString)
        End Try
    End Sub

End Class
