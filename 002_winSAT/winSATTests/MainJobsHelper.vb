Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports winSAT

' The tests share the program folder's database files and the programs' settings: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared pieces of the winSAT job tests: a CRM database made from scr.sql, frmMain started on it,
''' answers to the modal windows on a job's path, and an SMTP listener on 127.0.0.1.
''' </summary>
Friend Module MainJobsHelper

    Private Contador As Integer

    ''' <summary>Runs a test body on its own STA thread, as a WinForms program runs.</summary>
    Sub EnHilo(cuerpo As Action)
        Dim fallo As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              cuerpo()
                                          Catch ex As Exception
                                              fallo = ex
                                          End Try
                                      End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
    End Sub

    Function Raiz() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "winCRM.sln"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    ''' <summary>An empty CRM database from scr.sql, as frmProcesos runs it (one statement a line); returns its connection string.</summary>
    Function BDVacia(nombre As String) As String
        Dim cadena As String = "Provider=SQLOLEDB;Data Source=(local);Initial Catalog=" & nombre & ";Integrated Security=SSPI"
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, nombre & ".db"))
        Clases.EnviaSQL("CREATE DATABASE [" & nombre & "]", "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI")
        For Each linea As String In File.ReadAllLines(Path.Combine(Raiz(), "003_winCRM", "src", "scr.sql"))
            If linea.Trim() = "" OrElse linea.StartsWith("CREATE DATABASE") OrElse linea.StartsWith("USE ") Then Continue For
            If Not Clases.EnviaSQL(linea, cadena) Then Throw New Exception("scr.sql: " & linea)
        Next
        Return cadena
    End Function

    ''' <summary>
    ''' A new CRM database from scr.sql (as frmProcesos runs it, one statement a line) holding two
    ''' technicians, two departments (Soporte notifies its technicians), two clients with contacts,
    ''' two priorities, a classification, one pending task, and the mail keys pointing at <paramref name="puerto"/>.
    ''' winSAT's settings point at it. Returns the database file.
    ''' </summary>
    Function NuevaBD(puerto As Integer) As String
        Contador += 1
        Dim nombre As String = "SatPrueba" & Process.GetCurrentProcess().Id & "_" & Contador
        Dim cadena As String = BDVacia(nombre)
        Dim archivo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, nombre & ".db")
        For Each sql As String In {
            "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, RecibirEmailResidente, Administrador) VALUES ('Ana', 'ana@prueba.example', 1, 1)",
            "INSERT INTO Tecnicos (NombreTecnico, EmailTecnico, RecibirEmailResidente, Administrador) VALUES ('Luis', 'luis@prueba.example', 0, 0)",
            "INSERT INTO Departamentos (NombreDepartamento, NotificarIncidencias) VALUES ('Soporte', 1)",
            "INSERT INTO Departamentos (NombreDepartamento, NotificarIncidencias) VALUES ('Ventas', 0)",
            "INSERT INTO TecnicosDepartamentos (IdTecnico, IdDepartamento) VALUES (2, 1)",
            "INSERT INTO Clientes (NombreCliente, EMail, TelefonoPrincipal, Localidad, CodigoClienteERP) VALUES ('ACME SL', 'acme@cliente.example', '900111222', 'Girona', '430001')",
            "INSERT INTO Clientes (NombreCliente, EMail, Localidad) VALUES ('Bravo SA', 'bravo@cliente.example', 'Lleida')",
            "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Telefono, Email) VALUES (1, 1, 'Pere', '600000001', 'pere@cliente.example')",
            "INSERT INTO Prioridades (NombrePrioridad, Color) VALUES ('Alta', -65536)",
            "INSERT INTO Prioridades (NombrePrioridad, Color) VALUES ('Normal', 0)",
            "INSERT INTO Clasificaciones (NombreClasificacion) VALUES ('VIP')",
            "INSERT INTO ClientesClasificaciones (IdCliente, Clasificacion) VALUES (1, 'VIP')",
            "INSERT INTO Tareas (IdCliente, IdTecnico, IdDepartamento, TipoTarea, Asunto, Observaciones, Fecha, HoraInicio, Duracion, DuracionTexto, Completada, TareaPadre) VALUES (1, 1, 1, 'Consulta', 'Red', 'No imprime', '" & Clases.FechaFormatoSQLDe(Now.AddDays(-2)) & "', '10:00:00', 125, '2:05', 0, '')",
            "UPDATE Auxiliar SET Valor='0101' WHERE Clave='CalculoEficiencia'",
            "UPDATE Auxiliar SET Valor='Empresa Prueba' WHERE Clave='NombreEmpresa'",
            "UPDATE Auxiliar SET Valor='" & Now.ToShortDateString & "' WHERE Clave='FechaUltimoEnvio'",
            "INSERT INTO Auxiliar (Clave, Valor) VALUES ('ServidorCorreoE', '127.0.0.1')",
            "INSERT INTO Auxiliar (Clave, Valor) VALUES ('PuertoCorreoE', '" & puerto & "')",
            "INSERT INTO Auxiliar (Clave, Valor) VALUES ('DireccionCorreoE', 'sat@empresa.example')",
            "INSERT INTO Auxiliar (Clave, Valor) VALUES ('EmailCliente', 'Tarea <ASUNTO> de <TECNICO>: <DESCRIPCION> (<ESTADOTAREA>)')"}
            If Not Clases.EnviaSQL(sql, cadena) Then Throw New Exception("semilla: " & sql)
        Next
        Global.winSAT.My.Settings.Reset()
        Global.winSAT.My.Settings.EstadoConexion = 1
        Global.winSAT.My.Settings.BDDWinCRMGeneral = cadena
        Global.winSAT.My.Settings.IdTecnico = 1
        Return archivo
    End Function

    ''' <summary>Creates frmMain as the program does and shows it, which runs its Load.</summary>
    Function AbrirMain() As frmMain
        Dim f As New frmMain
        Dim r As New Respuestas()
        f.Show()
        Application.DoEvents()
        r.Parar()
        Assert.Empty(r.Vistos)
        Return f
    End Function

    ''' <summary>Reads one value straight from the database file.</summary>
    Function Dato(archivo As String, sql As String) As Object
        Using cn As New SqliteConnection("Data Source=" & archivo)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Raises a handler the program joins with Handles (private to the form).</summary>
    Sub Disparar(objeto As Object, metodo As String, ParamArray args() As Object)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objeto, args)
    End Sub

    Sub Campo(objeto As Object, nombre As String, valor As Object)
        objeto.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(objeto, valor)
    End Sub

    ''' <summary>
    ''' Answers, in order, each modal window (a dialog form or a message box) that opens while the
    ''' job runs: a timer on the test's thread ticks inside the window's own message loop. With no
    ''' answers left, every window is closed with OK. A new Respuestas stops the one before. The texts of the windows seen are kept in Vistos.
    ''' </summary>
    Class Respuestas
        Private ReadOnly Acciones As New Queue(Of Action(Of Form))
        Private ReadOnly Hechos As New HashSet(Of Form)
        Private WithEvents Reloj As New Timer With {.Interval = 150}
        Public ReadOnly Vistos As New List(Of String)

        Private Shared Actual As Respuestas

        Sub New(ParamArray acciones() As Action(Of Form))
            If Actual IsNot Nothing Then Actual.Parar()
            Actual = Me
            For Each a In acciones
                Me.Acciones.Enqueue(a)
            Next
            Reloj.Start()
        End Sub

        Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If f.Modal AndAlso f.Visible AndAlso Not Hechos.Contains(f) Then
                    Hechos.Add(f)
                    Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Vistos.Add(f.Text & ": " & If(texto Is Nothing, String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)), CStr(texto.GetValue(f))))
                    If Acciones.Count > 0 Then
                        Dim accion = Acciones.Dequeue()
                        f.BeginInvoke(Sub() accion(f))
                    Else
                        f.DialogResult = DialogResult.OK
                    End If
                    Return
                End If
            Next
        End Sub

        Sub Parar()
            Reloj.Stop()
        End Sub
    End Class

    Function Si() As Action(Of Form)
        Return Sub(f) f.DialogResult = DialogResult.Yes
    End Function

    Function No() As Action(Of Form)
        Return Sub(f) f.DialogResult = DialogResult.No
    End Function

    ''' <summary>A tiny SMTP server on 127.0.0.1 that keeps every message it receives.</summary>
    Class ServidorSmtp
        Implements IDisposable
        Private ReadOnly Escucha As New TcpListener(IPAddress.Loopback, 0)
        Public ReadOnly Mensajes As New List(Of String)

        Sub New()
            Escucha.Start()
            Dim t As New Threading.Thread(AddressOf Atender) With {.IsBackground = True}
            t.Start()
        End Sub

        ReadOnly Property Puerto As Integer
            Get
                Return CType(Escucha.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Private Sub Atender()
            Try
                While True
                    Using cliente = Escucha.AcceptTcpClient(), s = cliente.GetStream(), r As New StreamReader(s), w As New StreamWriter(s)
                        w.AutoFlush = True
                        w.NewLine = vbCrLf
                        w.WriteLine("220 prueba")
                        Dim mensaje As New Text.StringBuilder
                        Do
                            Dim linea As String = r.ReadLine()
                            If linea Is Nothing Then Exit Do
                            Dim orden As String = linea.ToUpperInvariant()
                            If orden.StartsWith("EHLO") Then
                                w.WriteLine("250 prueba")
                            ElseIf orden.StartsWith("DATA") Then
                                w.WriteLine("354 adelante")
                                Do
                                    linea = r.ReadLine()
                                    If linea Is Nothing OrElse linea = "." Then Exit Do
                                    mensaje.AppendLine(linea)
                                Loop
                                SyncLock Mensajes
                                    Mensajes.Add(mensaje.ToString())
                                End SyncLock
                                mensaje.Clear()
                                w.WriteLine("250 ok")
                            ElseIf orden.StartsWith("QUIT") Then
                                w.WriteLine("221 adios")
                                Exit Do
                            Else
                                If orden.StartsWith("RCPT") Then mensaje.AppendLine(linea)
                                w.WriteLine("250 ok")
                            End If
                        Loop
                    End Using
                End While
            Catch ex As Exception
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Escucha.Stop()
        End Sub
    End Class

End Module
