Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports System.Windows
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO

Public Class frmProcesos
    ''' <summary>
    ''' Holds the OLE DB connection string for the local .sdf file. It is assigned only in
    ''' TraspasarDatosLocalAGeneral, and each traspasar* helper reads its source rows through it, so
    ''' it stays empty until that process has run.
    ''' </summary>
    Private CadenaConexionLocal As String = ""
    ''' <summary>
    ''' Holds the sqloledb connection string for the central SQL Server database. It is assigned by
    ''' TraspasarDatosLocalAGeneral or by cambiarEstructuraBDD. Each traspasar* helper opens its
    ''' target connection with it, so those helpers must run only after it has been filled in.
    ''' </summary>
    Private CadenaConexionRemota As String = ""

#Region "Cargar procesos"

    ''' <summary>
    ''' Dispatches on the exact display text of the selected entry. Each string here must match,
    ''' character for character, the one added in CargarProcesos. An entry whose text matches no
    ''' branch falls through and does nothing, so renaming an entry means changing both places.
    ''' </summary>
    Private Sub cmdEjecutar_Click(sender As System.Object, e As System.EventArgs) Handles cmdEjecutar.Click
        ' Without a selection, SelectedItem.ToString below would throw, so the handler stops here
        ' with a message.
        If lstProcesos.SelectedItem Is Nothing Then
            MsgBox("Ha de seleccionar un proceso para poder ejecutarlo.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If lstProcesos.SelectedItem.ToString = "Localizar clientes duplicados (comparación por nombre o NIF)" Then
            ' Both duplicate searches append to txtResultados with &=, so the box is cleared first
            ' to keep an earlier run's names out of the new list.
            txtResultados.Clear() : ComprobarDuplicados()
        ElseIf lstProcesos.SelectedItem.ToString = "Localizar clientes duplicados (comparación por teléfono)" Then
            txtResultados.Clear() : ComprobarDuplicadosTelefono()
        ElseIf lstProcesos.SelectedItem.ToString = "Corregir tiempos (DuracionTexto --> Duracion)" Then
            CorregirSegundos()
        ElseIf lstProcesos.SelectedItem.ToString = "Generar base de datos central" Then
            GenerarBaseDatosCentral()
        ElseIf lstProcesos.SelectedItem.ToString = "Traspasar datos de base de datos local (.sdf) a central (SQL Server)" Then
            TraspasarDatosLocalAGeneral()
        ElseIf lstProcesos.SelectedItem.ToString = "Modificar estructura de la base de datos central (SQL Server)" Then
            cambiarEstructuraBDD()
        ElseIf lstProcesos.SelectedItem.ToString = "Eliminar clientes duplicados (sin tareas, clasificaciones u oportunidades)" Then
            EliminarClientesDuplicados()
        ElseIf lstProcesos.SelectedItem.ToString = "Limpiar códigos cliente ERP's" Then
            Exit Sub
        ElseIf lstProcesos.SelectedItem.ToString = "Importar clientes desde archivo Excel" Then
            ImportarClientesExcel()
        ElseIf lstProcesos.SelectedItem.ToString = "Traspasar teléfonos a la nueva estructura" Then
            TraspasarTelefonos()
        ElseIf lstProcesos.SelectedItem.ToString = "Resetear Settings" Then
            ResetearSettings()
        End If
    End Sub

    ''' <summary>
    ''' Lists the clients that share a contact phone with another contact line. The subquery groups
    ''' ContactosClientes by Telefono and keeps values that occur more than once, and the join
    ''' returns one row per matching contact line. Example: clients A and B both have a contact with
    ''' 912000000, giving two rows and a count of 2. A client with two of its own lines holding the
    ''' same number appears twice. The reported total therefore counts rows, not distinct clients.
    ''' </summary>
    Public Sub ComprobarDuplicadosTelefono()
        Dim instruccionSQL As String = ""
        instruccionSQL = instruccionSQL & "SELECT ContactosClientes.IdCliente, NombreCliente, Telefono,NIF FROM Clientes"
        instruccionSQL = instruccionSQL & " INNER Join ContactosClientes On Clientes.IdCliente = ContactosClientes.IdCliente"
        instruccionSQL = instruccionSQL & " WHERE Telefono IN ("
        ' COUNT(Telefono) skips NULLs, so NULL phones never form a duplicate group. The <>'' test
        ' also drops the group of empty strings, which would otherwise match every contact without
        ' a phone.
        instruccionSQL = instruccionSQL & "SELECT Telefono FROM ContactosClientes GROUP BY Telefono HAVING COUNT(Telefono)>1 AND Telefono<>'') "
        instruccionSQL = instruccionSQL & "ORDER BY Telefono"
        Dim cuenta As Integer = 0
        Dim ds As DataSet
        ' baseDatosUtilizando is the connection string of the database currently in use.
        ' CorregirSegundos opens it with an OleDbConnection, so it is an OLE DB string, and the
        ' search runs against whichever database that string points at.
        ds = SelectSQL(instruccionSQL, baseDatosUtilizando)
        ' Only the first table of the returned DataSet is read. An empty result leaves the loop
        ' unentered and reports 0.
        For Each registro As DataRow In ds.Tables(0).Rows
            ' Rows come ordered by phone, so clients sharing a number appear next to each other in
            ' the box.
            txtResultados.Text &= registro.Item("NombreCliente") & vbCrLf
            cuenta += 1
        Next
        ' cuenta is the number of rows written above, which matches the number of lines added to
        ' txtResultados.
        lblMensaje.Text = "Se han localizado " & cuenta & " clientes duplicados."
    End Sub

    ''' <summary>
    ''' Lists the clients whose name occurs more than once, or whose NIF occurs more than once.
    ''' Example: three clients named the same are all listed. A client matching both tests appears
    ''' once, because both subqueries filter a single scan of Clientes. Empty NIFs are excluded from
    ''' the NIF test but not from the name test, so several clients with an empty name are also
    ''' listed.
    ''' </summary>
    Public Sub ComprobarDuplicados()
        Dim instruccionSQL As String = ""
        instruccionSQL = instruccionSQL & "SELECT IdCliente, NombreCliente, NIF FROM Clientes WHERE NombreCliente IN("
        instruccionSQL = instruccionSQL & "SELECT NombreCliente FROM Clientes GROUP BY NombreCliente HAVING COUNT(NombreCliente)>1) OR NIF IN ("
        instruccionSQL = instruccionSQL & "SELECT NIF FROM Clientes GROUP BY NIF HAVING COUNT(NIF)>1 AND NIF<>'') "
        instruccionSQL = instruccionSQL & " ORDER BY NombreCliente"
        Dim cuenta As Integer = 0
        Dim ds As DataSet
        ds = SelectSQL(instruccionSQL, baseDatosUtilizando)
        For Each registro As DataRow In ds.Tables(0).Rows
            txtResultados.Text &= registro.Item("NombreCliente") & vbCrLf
            cuenta += 1
        Next
        lblMensaje.Text = "Se han localizado " & cuenta & " clientes duplicados."
    End Sub

    ''' <summary>
    ''' Recomputes Duracion, in seconds, from the DuracionTexto text of every task. All UPDATE
    ''' statements are built while the reader is open and executed only after it closes, because one
    ''' OleDbConnection cannot run another command while a data reader is active on it.
    ''' </summary>
    Public Sub CorregirSegundos()
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Try
            cn.ConnectionString = baseDatosUtilizando
            cn.Open()
            cm.Connection = cn
            cm.CommandText = "SELECT IdTarea, DuracionTexto FROM Tareas"
            Dim rdr As OleDbDataReader
            rdr = cm.ExecuteReader
            Dim Linea As String 'FORMATO MM:SS 
            Dim SQLUpdates As New List(Of String)
            Dim cont As Integer = 0
            While rdr.Read
                ' Assigning the field to a String throws if DuracionTexto is DBNull. Because every
                ' update is only queued at this point, a failure while reading leaves the table
                ' completely unchanged.
                Linea = rdr("DuracionTexto") 'Cogemos el tiempo en minutos
                ' Val reads the leading digits and stops at the colon, giving the minutes. Mid
                ' takes the text after the colon for the seconds. Example: "12:30" gives 12*60 +
                ' 30 = 750.
                Dim Segundos As Integer = (Val(Linea) * 60) + (Val(Mid(Linea, InStr(Linea, ":") + 1)))
                ' The computed number and the id are concatenated into the statement text, so both
                ' are written as numeric literals.
                SQLUpdates.Add("UPDATE Tareas SET Duracion=" & Segundos & " WHERE IdTarea=" & rdr("IdTarea"))
                cont += 1
            End While
            rdr.Close()
            ' cont was incremented once per queued statement, so it equals SQLUpdates.Count and
            ' the loop runs every update exactly once.
            For cuenta = 0 To cont - 1
                cm.CommandText = SQLUpdates(cuenta)
                cm.ExecuteNonQuery()
            Next
            cm.Dispose()
            cn.Close()

            lblMensaje.Text = "Tiempos corregidos correctamente."
        Catch ex As Exception
            ' Closes the connection on any failure; updates that already ran before the failure
            ' are kept.
            cn.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the central database by running a script file line by line. The user gives the
    ''' server, login, password and database name. scr.sql is a relative path, so it is resolved
    ''' against the process's current directory. Each non-empty line is sent as a separate command,
    ''' so every statement in the script must sit on a single line.
    ''' </summary>
    Public Sub GenerarBaseDatosCentral()
        Dim nombreServidor As String = InputBox("Introduce el servidor SQL Server:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreUsuario As String = InputBox("Introduce el nombre de usuario:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim Pwd As String = InputBox("Introduce la contraseña:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreBaseDeDatos As String = InputBox("Introduce el nombre de la base de datos:", NOMBRE_APLICACION & " - Procesos avanzados", "WinCRM")

        Dim archivoscr As String = "scr.sql"

        ' The script is rewritten only when a name other than the default is chosen; otherwise the
        ' file is executed as it stands.
        If nombreBaseDeDatos <> "WinCRM" Then
            Dim texto As String
            Dim strReader As New StreamReader(archivoscr)
            texto = strReader.ReadToEnd()
            strReader.Close()
            ' The brackets are escaped, so only the exact text [WinCRM] is replaced. Example: with
            ' "Ventas", every [WinCRM] becomes [Ventas], while unbracketed occurrences stay
            ' unchanged.
            texto = System.Text.RegularExpressions.Regex.Replace(texto, "\[WinCRM\]", "[" & nombreBaseDeDatos & "]")
            ' A copy keeps scr.sql with [WinCRM] for the next database
            archivoscr = IO.Path.GetTempFileName()
            ' The substituted script goes to a fresh temporary file, and archivoscr now points
            ' there for the execution loop below.
            Dim strWriter As New StreamWriter(archivoscr)
            strWriter.Write(texto)
            strWriter.Close()
        End If

        ' The string has no Initial Catalog, so the session starts in the login's default
        ' database. The script itself must create and select the target database.
        Dim conx As String = "Data Source=" & nombreServidor & ";Persist Security Info=True;User ID=" & nombreUsuario & ";Password=" & Pwd & ";"       'DataSource = Servidor SQL

        Try
            Dim sr As New StreamReader(archivoscr)
            Dim sql As String = ""
            Try
                Dim conexionSQL As New SqlConnection(conx)
                conexionSQL.Open()
                Dim cmd As New SqlCommand
                ' ReadLine returns Nothing at end of file. In VB string comparison Nothing equals
                ' "", so that final value, like any blank line, is skipped rather than executed,
                ' and the loop then ends.
                Do
                    sql = sr.ReadLine
                    ' Statements run one at a time with no transaction. If a line fails, the lines
                    ' before it stay applied and the rest of the script is not run.
                    If sql <> "" Then cmd = New SqlCommand(sql, conexionSQL) : cmd.ExecuteNonQuery()
                Loop Until sql Is Nothing
                conexionSQL.Close()
                MsgBox("¡Se ha creado la base de datos correctamente!")
            Catch ex As Exception
                ' Restores the cursor and returns before the success message, so the user sees
                ' only the exception text.
                Me.Cursor = Cursors.Default
                MsgBox(ex.ToString)
                Exit Sub
            End Try
        Catch ex As Exception
            ' The outer handler catches failures outside the inner block, such as scr.sql not
            ' being found when the StreamReader opens it.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns My.Settings to its default values and saves them. It then starts two companion
    ''' executables from the startup folder with the argument "RS", and finally overwrites
    ''' Config.ini with a single line.
    ''' </summary>
    Public Sub ResetearSettings()
        My.Settings.Reset()
        My.Settings.Save()

        Dim ProcessName As String = Application.StartupPath & "\winSAT.exe"
        Dim ProcessNameReporting As String = Application.StartupPath & "\winCRMReporting.exe"

        Try
            ' Process.Start throws when the file does not exist. Each launch has its own Try, so a
            ' missing first program does not stop the second launch or the Config.ini rewrite.
            Process.Start(ProcessName, "RS") 'abre el programa asociado (si existe)
        Catch ex As Exception
            MsgBox("No se encuentra el programa asociado de SAT.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End Try

        Try
            Process.Start(ProcessNameReporting, "RS") 'abre el programa asociado (si existe)
        Catch ex As Exception
            MsgBox("No se encuentra el programa asociado de Reporting.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End Try


        Try
            Dim dirConfig As String
            ' Strings.Left returns the whole string when it is shorter than 9 characters, so short
            ' paths simply fail this comparison. A startup path beginning with that prefix writes
            ' to the fixed path instead of the program folder.
            If Strings.Left(Application.StartupPath, 9) = "C:\MyDevs" Then
                dirConfig = "C:\winCRM\Config.ini"
            Else
                dirConfig = Application.StartupPath & "\Config.ini"
            End If
            ' False opens the file for overwrite, not append, so any previous content of
            ' Config.ini is replaced by the single setting below.
            Dim strWriter As New StreamWriter(dirConfig, False)
            strWriter.Write("Utilizar SDF=1")
            strWriter.Close()
            strWriter.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Actualizar datos"

    ''' <summary>
    ''' Copies every table of a local .sdf file into a central SQL Server database. Cancelling the
    ''' file dialog returns before anything is asked for or changed. Both connection strings are
    ''' stored in the fields, and then the copy helpers run in a fixed order. Actividades, Tecnicos
    ''' and Clientes are copied before the tables that carry their ids.
    ''' </summary>
    Public Sub TraspasarDatosLocalAGeneral()
        Dim rutaBBDDLocal As String = ""
        Dim abrir As New OpenFileDialog()
        If abrir.ShowDialog = Windows.Forms.DialogResult.OK Then
            rutaBBDDLocal = abrir.FileName
        Else
            Exit Sub
        End If
        Dim nombreServidor As String = InputBox("Introduce el servidor SQL Server:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreUsuario As String = InputBox("Introduce el nombre de usuario:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim Pwd As String = InputBox("Introduce la contraseña:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreBaseDeDatos As String = InputBox("Introduce el nombre de la base de datos:", NOMBRE_APLICACION & " - Procesos avanzados", "WinCRM")

        ' Uses the SQL Server Compact 3.5 OLE DB provider. The max database size value is in
        ' megabytes and lets the provider open files up to that size.
        CadenaConexionLocal = "Data Source=" & rutaBBDDLocal & ";Provider=Microsoft.sqlserver.ce.oledb.3.5; ssce:database password=YOUR_PASSWORD; ssce:max database size=4000;"
        CadenaConexionRemota = "Provider=sqloledb;Data Source=" & nombreServidor & ";Persist Security Info=True;Initial Catalog=" & nombreBaseDeDatos & ";User ID=" & nombreUsuario & ";Password=" & Pwd & ";"

        ' The helpers before traspasarClasificacionesLocalAGeneral have no Try of their own. An
        ' error in any of them leaves this method, so the later tables are not copied and the
        ' final message is never shown. The last three helpers catch and display their own errors,
        ' and the run goes on.
        traspasarActividadesAGeneral()
        traspasarTecnicosAGeneral()
        traspasarClientesLocalAGeneral()
        traspasarContactosClientesLocalAGeneral()
        traspasarClientesActividadesAGeneral()
        traspasarDepartamentosAGeneral()
        traspasarEstadosAGeneral()
        traspasarTareasLocalAGeneral()
        traspasarTiposTareaAGeneral()
        traspasarClasificacionesLocalAGeneral()
        traspasarClientesClasificacionesAGeneral()
        traspasarAuxiliarAGeneral()

        MsgBox("¡Datos traspasados correctamente!", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Runs one parameterised statement on cm. OLE DB binds the "?" markers by position, not by
    ''' name, so values must be passed in the same order as the markers. Example: "VALUES (?, ?)"
    ''' with (5, "Ventas") binds 5 first and "Ventas" second. Literals written directly in the SQL
    ''' take no value.
    ''' </summary>
    Friend Shared Sub EjecutarInsercion(cm As OleDbCommand, sql As String, ParamArray valores() As Object)
        cm.CommandText = sql
        ' Clearing before and after each call keeps parameters left over from a previous statement
        ' on the shared command from shifting the positions of the new ones.
        cm.Parameters.Clear()
        For Each valor As Object In valores
            ' Nothing and DBNull carry no type AddWithValue could infer from, so they are bound as
            ' an explicitly typed VarWChar holding DBNull.Value, which sends SQL NULL.
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then
                cm.Parameters.Add("?", OleDbType.VarWChar).Value = DBNull.Value
            Else
                cm.Parameters.AddWithValue("?", valor)
            End If
        Next
        cm.ExecuteNonQuery()
        cm.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Copies Actividades while keeping the original IdActividad values, so the ids that Estados
    ''' and ClientesActividades carry still match after the copy.
    ''' </summary>
    Private Sub traspasarActividadesAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Actividades", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        ' SQL Server allows explicit values in an identity column only while IDENTITY_INSERT is
        ' ON. It can be ON for only one table per session at a time, so each helper switches it
        ' OFF again before closing its own connection.
        cm.CommandText = "SET IDENTITY_INSERT Actividades ON"
        cm.ExecuteNonQuery()

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO ACTIVIDADES(IdActividad, Actividad) VALUES (?, ?)", CadenaSiNull(rw("IdActividad")), CadenaSiNull(rw("Actividad")))
        Next

        cm.CommandText = "SET IDENTITY_INSERT Actividades OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Copies Clientes with their original IdCliente. The rows of ContactosClientes, Tareas and the
    ''' two link tables refer to these ids.
    ''' </summary>
    Private Sub traspasarClientesLocalAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Clientes", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        cm.CommandText = "SET IDENTITY_INSERT Clientes ON"
        cm.ExecuteNonQuery()

        For Each rw As DataRow In rs.Tables(0).Rows
            Dim sCodigoTecnico As String
            Dim sProximaFecha As String

            ' DBNull.ToString gives "", so a missing date becomes Nothing and is stored as NULL by
            ' EjecutarInsercion. A value that cannot be converted to DateTime also falls to NULL
            ' instead of stopping the copy.
            Try : If rw("ProximaFecha").ToString = "" Then
                    sProximaFecha = Nothing
                Else
                    Dim proxf As DateTime = rw("ProximaFecha")
                    sProximaFecha = FechaFormatoSQLDe(proxf)
                End If
            Catch ex As Exception
                sProximaFecha = Nothing
            End Try

            ' An empty technician id becomes Nothing and so NULL, leaving the client without a
            ' technician instead of storing an empty value in IdTecnico.
            If CadenaSiNull(rw("IdTecnico")) = "" Then
                sCodigoTecnico = Nothing
            Else
                sCodigoTecnico = rw("IdTecnico")
            End If
            ' The statement lists 37 columns but has 36 markers, because PendienteTraspaso is the
            ' literal '0' for every copied client. The 36 arguments follow the remaining columns
            ' in order. Adding a column means adding a marker and an argument at the same
            ' position.
            EjecutarInsercion(cm, "INSERT INTO CLIENTES(IdCliente, NombreCliente,NombreComercial,Nif,Direccion,CodigoPostal,Localidad,Provincia,EMail,Web, Observaciones,CodigoClienteERP,BaseDeDatosDeOrigen,NombreClienteOriginalERP, NombreComercialOriginalERP,NifOriginalERP,DireccionOriginalERP,CodigoPostalOriginalERP,LocalidadOriginalERP,ProvinciaOriginalERP,EMailOriginalERP, WebOriginalERP,CodigoClienteERP2,BaseDeDatosDeOrigen2,NombreClienteOriginalERP2,NombreComercialOriginalERP2,NifOriginalERP2,DireccionOriginalERP2, CodigoPostalOriginalERP2,LocalidadOriginalERP2,ProvinciaOriginalERP2,EMailOriginalERP2,WebOriginalERP2,IdClienteERPG,PendienteTraspaso, ProximaFecha, IdTecnico) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, '0', ?, ?)", _
                rw("IdCliente"), CadenaSiNull(rw("NombreCliente")), CadenaSiNull(rw("NombreComercial")), CadenaSiNull(rw("Nif")), CadenaSiNull(rw("Direccion")), CadenaSiNull(rw("CodigoPostal")), CadenaSiNull(rw("Localidad")), CadenaSiNull(rw("Provincia")), _
                CadenaSiNull(rw("EMail")), CadenaSiNull(rw("Web")), CadenaSiNull(rw("Observaciones")), CadenaSiNull(rw("CodigoClienteERP")), CadenaSiNull(rw("BaseDeDatosDeOrigen")), CadenaSiNull(rw("NombreClienteOriginalERP")), _
                CadenaSiNull(rw("NombreComercialOriginalERP")), CadenaSiNull(rw("NifOriginalERP")), CadenaSiNull(rw("DireccionOriginalERP")), CadenaSiNull(rw("CodigoPostalOriginalERP")), CadenaSiNull(rw("LocalidadOriginalERP")), CadenaSiNull(rw("ProvinciaOriginalERP")), CadenaSiNull(rw("EMailOriginalERP")), _
                CadenaSiNull(rw("WebOriginalERP")), CadenaSiNull(rw("CodigoClienteERP2")), CadenaSiNull(rw("BaseDeDatosDeOrigen2")), CadenaSiNull(rw("NombreClienteOriginalERP2")), CadenaSiNull(rw("NombreComercialOriginalERP2")), CadenaSiNull(rw("NifOriginalERP2")), CadenaSiNull(rw("DireccionOriginalERP2")), _
                CadenaSiNull(rw("CodigoPostalOriginalERP2")), CadenaSiNull(rw("LocalidadOriginalERP2")), CadenaSiNull(rw("ProvinciaOriginalERP2")), CadenaSiNull(rw("EMailOriginalERP2")), CadenaSiNull(rw("WebOriginalERP2")), CadenaSiNull(rw("IdClienteERPG")), _
                sProximaFecha, sCodigoTecnico)
        Next

        cm.CommandText = "SET IDENTITY_INSERT Clientes OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Copies contact lines with no IDENTITY_INSERT, since IdCliente and Linea are taken from the
    ''' source row. ToString turns DBNull into "", so empty local fields arrive as empty strings,
    ''' not NULL.
    ''' </summary>
    Private Sub traspasarContactosClientesLocalAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM ContactosClientes", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO ContactosClientes(IdCliente, Linea, Telefono, Cargo, Persona, Email, PendienteTraspaso) VALUES (?, ?, ?, ?, ?, ?, ?)", rw("IdCliente").ToString, rw("Linea").ToString, rw("Telefono").ToString, rw("Cargo").ToString, rw("Persona").ToString, rw("Email").ToString, rw("PendienteTraspaso").ToString)
        Next

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Values are passed as they are. DBNull therefore reaches EjecutarInsercion and is stored as
    ''' NULL.
    ''' </summary>
    Private Sub traspasarClientesActividadesAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM ClientesActividades", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO ClientesActividades (IdCliente, IdActividad, IdEstado) VALUES (?, ?, ?)", rw("IdCliente"), rw("IdActividad"), rw("IdEstado"))
        Next

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Keeps the original IdDepartamento so the department ids stored on Tareas still match.
    ''' </summary>
    Private Sub traspasarDepartamentosAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Departamentos", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        cm.CommandText = "SET IDENTITY_INSERT Departamentos ON"
        cm.ExecuteNonQuery()

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO Departamentos (IdDepartamento, NombreDepartamento) VALUES (?, ?)", rw("IdDepartamento"), rw("NombreDepartamento").ToString)
        Next

        cm.CommandText = "SET IDENTITY_INSERT Departamentos OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Keeps the original IdEstado. Each row also carries IdActividad, which is why Actividades is
    ''' copied first.
    ''' </summary>
    Private Sub traspasarEstadosAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Estados", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn


        cm.CommandText = "SET IDENTITY_INSERT Estados ON"
        cm.ExecuteNonQuery()

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO ESTADOS(IdEstado, IdActividad, NombreEstado, Color, Orden) VALUES (?, ?, ?, ?, ?)", CadenaSiNull(rw("IdEstado")), CadenaSiNull(rw("IdActividad")), CadenaSiNull(rw("NombreEstado")), CadenaSiNull(rw("Color")), CadenaSiNull(rw("Orden")))
        Next

        cm.CommandText = "SET IDENTITY_INSERT Estados OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Copies tasks with their original IdTarea. The client, technician and department ids are
    ''' passed unchanged, so those tables are copied first.
    ''' </summary>
    Private Sub traspasarTareasLocalAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Tareas", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        cm.CommandText = "SET IDENTITY_INSERT Tareas ON"
        cm.ExecuteNonQuery()

        Dim fech As DateTime
        For Each rw As DataRow In rs.Tables(0).Rows
            ' Assigning a DBNull Fecha to a DateTime throws, so a local task without a date stops
            ' the copy at this table.
            fech = rw("Fecha")
            ' Text columns go through CadenaSiNull and numeric columns through CeroSiNull. The ids
            ' and IdDepartamento are passed raw, so a NULL there is stored as NULL.
            EjecutarInsercion(cm, "INSERT INTO Tareas(IdTarea,IdCliente, IdTecnico, TipoTarea, fecha, HoraInicio, Duracion, Observaciones, Completada, Asunto, IdDepartamento, DuracionTexto, PendienteTraspaso, TareaPadre) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) ", _
                rw("IdTarea"), rw("IdCliente"), rw("IdTecnico"), CadenaSiNull(rw("TipoTarea")), FechaFormatoSQLDe(fech), CadenaSiNull(rw("HoraInicio")), CeroSiNull(rw("Duracion")), CadenaSiNull(rw("Observaciones")), _
                CeroSiNull(rw("Completada")), CadenaSiNull(rw("Asunto")), rw("IdDepartamento"), CadenaSiNull(rw("DuracionTexto")), CeroSiNull(rw("PendienteTraspaso")), CadenaSiNull(rw("TareaPadre")))
        Next

        cm.CommandText = "SET IDENTITY_INSERT Tareas OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Copies technicians with their original IdTecnico, which Clientes and Tareas refer to. The
    ''' four flag columns go through BooleanSiNull, and the login columns are copied as stored
    ''' locally.
    ''' </summary>
    Private Sub traspasarTecnicosAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Tecnicos", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn

        cm.CommandText = "SET IDENTITY_INSERT Tecnicos ON"
        cm.ExecuteNonQuery()

        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO Tecnicos(IdTecnico,NombreTecnico, EMailTecnico, PuedeTrabajarDesconectado, RecibirEmailResidente, PuedeAccederReporting, Administrador, NombreUsuario, Contraseña) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?) ", _
                rw("IdTecnico"), CadenaSiNull(rw("NombreTecnico")), CadenaSiNull(rw("EMailTecnico")), BooleanSiNull(rw("PuedeTrabajarDesconectado")), BooleanSiNull(rw("RecibirEmailResidente")), _
                BooleanSiNull(rw("PuedeAccederReporting")), BooleanSiNull(rw("Administrador")), CadenaSiNull(rw("NombreUsuario")), CadenaSiNull(rw("Contraseña")))
        Next

        cm.CommandText = "SET IDENTITY_INSERT Tecnicos OFF"
        cm.ExecuteNonQuery()

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Only the name is inserted, so the target assigns its own key. Tareas refers to task types by
    ''' NombreTipoTarea, so the copied names are what keep tasks linked.
    ''' </summary>
    Private Sub traspasarTiposTareaAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM TiposTarea", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        cn.ConnectionString = CadenaConexionRemota
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn


        For Each rw As DataRow In rs.Tables(0).Rows
            EjecutarInsercion(cm, "INSERT INTO TiposTarea(NombreTipoTarea) VALUES (?) ", rw("NombreTipoTarea").ToString)
        Next

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Classifications are copied by name, which is the value ClientesClasificaciones stores. An
    ''' error shows a message and skips the rest of this table, while the transfer goes on with the
    ''' next helper.
    ''' </summary>
    Private Sub traspasarClasificacionesLocalAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Clasificaciones", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        cn.ConnectionString = CadenaConexionRemota

        Try : cn.Open()
            cm.Connection = cn
            For Each rw As DataRow In rs.Tables(0).Rows
                EjecutarInsercion(cm, "INSERT INTO Clasificaciones(NombreClasificacion) VALUES(?)", rw("NombreClasificacion").ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' The link rows store the client id and the classification name, both sent as text through
    ''' ToString.
    ''' </summary>
    Private Sub traspasarClientesClasificacionesAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM ClientesClasificaciones", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        cn.ConnectionString = CadenaConexionRemota

        Try : cn.Open()
            cm.Connection = cn
            For Each rw As DataRow In rs.Tables(0).Rows
                EjecutarInsercion(cm, "INSERT INTO ClientesClasificaciones(IdCliente, Clasificacion) VALUES (?, ?)", rw("IdCliente").ToString, rw("Clasificacion").ToString)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Copies the key/value pairs unchanged; NULLs pass through CadenaSiNull before being bound.
    ''' </summary>
    Private Sub traspasarAuxiliarAGeneral()
        Dim rs As DataSet = SelectSQL("SELECT * FROM Auxiliar", CadenaConexionLocal)
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        cn.ConnectionString = CadenaConexionRemota

        Try : cn.Open()
            cm.Connection = cn
            For Each rw As DataRow In rs.Tables(0).Rows
                EjecutarInsercion(cm, "INSERT INTO Auxiliar(Clave, Valor) VALUES(?, ?)", CadenaSiNull(rw("Clave")), CadenaSiNull(rw("Valor")))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        cm.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' Adds the primary keys and then the foreign keys to the central database. All statements run
    ''' on one connection with no transaction, so a failure keeps the statements already run and
    ''' skips the rest. Each ADD PRIMARY KEY fails if the table already has one, so a second run
    ''' stops at the first statement.
    ''' </summary>
    Private Sub cambiarEstructuraBDD()
        Dim nombreServidor As String = InputBox("Introduce el servidor SQL Server:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreUsuario As String = InputBox("Introduce el nombre de usuario:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim Pwd As String = InputBox("Introduce la contraseña:", NOMBRE_APLICACION & " - Procesos avanzados")
        Dim nombreBaseDeDatos As String = InputBox("Introduce el nombre de la base de datos:", NOMBRE_APLICACION & " - Procesos avanzados", "WinCRM")

        ' Overwrites the same field the transfer helpers read, so a later transfer in this session
        ' starts with this connection string until the transfer process assigns its own.
        CadenaConexionRemota = "Provider=sqloledb;Data Source=" & nombreServidor & ";Persist Security Info=True;Initial Catalog=" & nombreBaseDeDatos & ";User ID=" & nombreUsuario & ";Password=" & Pwd & ";"

        Try
            Dim cn As New OleDbConnection(CadenaConexionRemota)
            cn.Open()
            Dim cm As New OleDbCommand
            ' The primary keys come first because a foreign key can only reference a primary or
            ' unique key of the referenced table.
            cm = New OleDbCommand("ALTER TABLE Actividades ADD PRIMARY KEY (IdActividad)", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE Clientes ADD PRIMARY KEY (IdCliente)", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE Departamentos ADD PRIMARY KEY (IdDepartamento)", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE Estados ADD PRIMARY KEY (IdEstado)", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE Tecnicos ADD PRIMARY KEY (IdTecnico)", cn) : cm.ExecuteNonQuery()
            ' Clasificaciones is keyed by name because ClientesClasificaciones.Clasificacion
            ' stores the name, which the foreign key added further down references.
            cm = New OleDbCommand("ALTER TABLE Clasificaciones ADD PRIMARY KEY (NombreClasificacion)", cn) : cm.ExecuteNonQuery()
            ' The composite key (IdCliente, Linea) lets each client have several contact lines
            ' while any one line number occurs only once per client.
            cm = New OleDbCommand("ALTER TABLE [ContactosClientes] ADD PRIMARY KEY (IdCliente,Linea)", cn) : cm.ExecuteNonQuery()

            ' WITH CHECK validates the existing rows, so a single orphan id in the copied data
            ' makes this statement fail and stops the rest. The CHECK CONSTRAINT statement that
            ' follows each one enables the constraint for future changes.
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades]  WITH CHECK ADD  CONSTRAINT [FK_ClientesActividades_Actividades] FOREIGN KEY([IdActividad])REFERENCES [dbo].[Actividades] ([IdActividad])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades] CHECK CONSTRAINT [FK_ClientesActividades_Actividades]", cn) : cm.ExecuteNonQuery()
            ' ON DELETE CASCADE removes a client's ClientesActividades rows when the client is
            ' deleted. The same rule is set below for ClientesClasificaciones and
            ' ContactosClientes.
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades]  WITH CHECK ADD  CONSTRAINT [FK_ClientesActividades_Clientes] FOREIGN KEY([IdCliente])REFERENCES [dbo].[Clientes] ([IdCliente])ON DELETE CASCADE", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades] CHECK CONSTRAINT [FK_ClientesActividades_Clientes]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades]  WITH CHECK ADD  CONSTRAINT [FK_ClientesActividades_Estados] FOREIGN KEY([IdEstado])REFERENCES [dbo].[Estados] ([IdEstado])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesActividades] CHECK CONSTRAINT [FK_ClientesActividades_Estados]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesClasificaciones]  WITH CHECK ADD  CONSTRAINT [FK_ClientesClasificaciones_Clasificaciones] FOREIGN KEY([Clasificacion])REFERENCES [dbo].[Clasificaciones] ([NombreClasificacion])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesClasificaciones] CHECK CONSTRAINT [FK_ClientesClasificaciones_Clasificaciones]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesClasificaciones]  WITH CHECK ADD  CONSTRAINT [FK_ClientesClasificaciones_Clientes] FOREIGN KEY([IdCliente])REFERENCES [dbo].[Clientes] ([IdCliente])ON DELETE CASCADE", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ClientesClasificaciones] CHECK CONSTRAINT [FK_ClientesClasificaciones_Clientes]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[Estados]  WITH CHECK ADD  CONSTRAINT [FK_Estados_Actividades] FOREIGN KEY([IdActividad])REFERENCES [dbo].[Actividades] ([IdActividad])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Estados] CHECK CONSTRAINT [FK_Estados_Actividades]", cn) : cm.ExecuteNonQuery()

            ' This key has no cascade, so SQL Server rejects deleting a client that still has
            ' tasks.
            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas]  WITH CHECK ADD  CONSTRAINT [FK_Tareas_Clientes] FOREIGN KEY([IdCliente])REFERENCES [dbo].[Clientes] ([IdCliente])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas] CHECK CONSTRAINT [FK_Tareas_Clientes]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas]  WITH CHECK ADD  CONSTRAINT [FK_Tareas_Departamentos] FOREIGN KEY([IdDepartamento])REFERENCES [dbo].[Departamentos] ([IdDepartamento])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas] CHECK CONSTRAINT [FK_Tareas_Departamentos]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas]  WITH CHECK ADD  CONSTRAINT [FK_Tareas_Tecnicos] FOREIGN KEY([IdTecnico])REFERENCES [dbo].[Tecnicos] ([IdTecnico])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas] CHECK CONSTRAINT [FK_Tareas_Tecnicos]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas]  WITH CHECK ADD  CONSTRAINT [FK_Tareas_TiposTarea] FOREIGN KEY([TipoTarea])REFERENCES [dbo].[TiposTarea] ([NombreTipoTarea])", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Tareas] CHECK CONSTRAINT [FK_Tareas_TiposTarea]", cn) : cm.ExecuteNonQuery()

            cm = New OleDbCommand("ALTER TABLE [dbo].[ContactosClientes]  WITH CHECK ADD  CONSTRAINT [FK_ContactosClientes_Clientes] FOREIGN KEY([IdCliente]) REFERENCES [dbo].[Clientes] ([IdCliente]) ON DELETE CASCADE", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ContactosClientes] CHECK CONSTRAINT [FK_ContactosClientes_Clientes]", cn) : cm.ExecuteNonQuery()

            ' ON DELETE SET NULL clears Clientes.IdTecnico when the referenced technician is
            ' deleted, instead of blocking the delete.
            cm = New OleDbCommand("ALTER TABLE [dbo].[Clientes]  WITH CHECK ADD  CONSTRAINT [FK_Clientes_Tecnicos] FOREIGN KEY([IdTecnico]) REFERENCES [dbo].[Tecnicos] ([IdTecnico]) ON DELETE SET NULL", cn) : cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[Clientes] CHECK CONSTRAINT [FK_Clientes_Tecnicos]", cn) : cm.ExecuteNonQuery()
            cn.Close() : MsgBox("¡Cambios realizados correctamente!")

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Deletes candidate duplicate clients that have no related data. Each candidate is checked on
    ''' its own connection for rows in tareas, clientesactividades and clientesclasificaciones, and
    ''' a client with any such row is kept. Because each row is judged independently, when every
    ''' copy of a duplicate lacks related rows, all copies are deleted, not only the extra ones.
    ''' </summary>
    Private Sub EliminarClientesDuplicados()
        Dim instruccionSQL As String = ""
        Dim conx As New OleDbConnection
        Dim cm As New OleDbCommand
        conx.ConnectionString = baseDatosUtilizando
        cm.Connection = conx
        cm.CommandType = CommandType.Text
        Dim sePuedeEliminar As Boolean
        Dim cliente As DataSet
        Try
            conx.Open()
            instruccionSQL = ""
            instruccionSQL = instruccionSQL & "SELECT IdCliente, NombreCliente, TelefonoPrincipal,NIF FROM Clientes WHERE NombreCliente IN("
            instruccionSQL = instruccionSQL & "SELECT NombreCliente FROM Clientes GROUP BY NombreCliente, CodigoClienteERP "
            instruccionSQL = instruccionSQL & "HAVING COUNT(NombreCliente)>1 AND COUNT(CodigoClienteERP)=1) OR TelefonoPrincipal IN ("
            ' Empty phones and empty NIFs are excluded, so clients that simply lack these values
            ' are not treated as duplicates of each other.
            instruccionSQL = instruccionSQL & "SELECT TelefonoPrincipal FROM Clientes GROUP BY TelefonoPrincipal HAVING COUNT(TelefonoPrincipal)>1 AND TelefonoPrincipal<>'') OR NIF IN("
            instruccionSQL = instruccionSQL & "SELECT NIF FROM Clientes GROUP BY NIF HAVING COUNT(NIF)>1 AND NIF<>'') ORDER BY NombreCliente"
            cliente = SelectSQL(instruccionSQL, baseDatosUtilizando)
            For Each cli As DataRow In cliente.Tables(0).Rows
                sePuedeEliminar = True
                ' The id is concatenated into the statement, so it is sent as a numeric literal.
                cm.CommandText = "SELECT count(*) FROM tareas WHERE idcliente=" & cli("IdCliente")
                ' ExecuteScalar returns an Object, and the comparison with 0 is resolved at run
                ' time against the count value.
                If cm.ExecuteScalar > 0 Then sePuedeEliminar = False 'tiene tareas
                cm.CommandText = "SELECT count(*) FROM clientesactividades WHERE idcliente=" & cli("IdCliente")
                If cm.ExecuteScalar > 0 Then sePuedeEliminar = False 'tiene Clientes actividades
                cm.CommandText = "SELECT count(*) FROM clientesclasificaciones WHERE idcliente=" & cli("IdCliente")
                If cm.ExecuteScalar > 0 Then sePuedeEliminar = False 'tiene Clientes clasificaciones
                ' The delete goes through EnviaSQL on its own connection, while cm's connection is
                ' used only for the counts.
                If sePuedeEliminar Then EnviaSQL("DELETE FROM Clientes WHERE IdCliente=" & cli("IdCliente"), baseDatosUtilizando, True, True)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            conx.Close()
        End Try
        cm.Dispose() : conx.Close()
        MsgBox("Clientes eliminados correctamente.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Creates ContactosClientes with a clustered primary key on (IdCliente, Linea) and a cascading
    ''' foreign key to Clientes. The key must be created before the ALTER TABLE statements that
    ''' reference the new table.
    ''' </summary>
    Private Sub CrearTablaContactosClientes()
        Try
            Dim cn As New OleDbConnection(baseDatosUtilizando)
            cn.Open()
            Dim cm As New OleDbCommand
            cm = New OleDbCommand("CREATE TABLE [dbo].[ContactosClientes]([IdCliente] [int] NOT NULL,[Linea] [int] NOT NULL,[Telefono] [nvarchar](50) NULL,[Cargo] [nvarchar](50) NULL,[Persona] [nvarchar](50) NULL,	[Email] [nvarchar](50) NULL,	[LineaERP] [nvarchar](50) NULL,	[TelefonoERP] [nvarchar](50) NULL,	[CargoERP] [nvarchar](50) NULL,	[PersonaERP] [nvarchar](50) NULL,	[EmailERP] [nvarchar](50) NULL,	[LineaERP2] [nvarchar](50) NULL,	[TelefonoERP2] [nvarchar](50) NULL,	[CargoERP2] [nvarchar](50) NULL,	[PersonaERP2] [nvarchar](50) NULL,	[EmailERP2] [nvarchar](50) NULL, [PendienteTraspaso] [bit] NULL, CONSTRAINT [PK_ContactosClientes] PRIMARY KEY CLUSTERED (	[IdCliente] ASC,	[Linea] ASC)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]", cn)
            cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ContactosClientes]  WITH CHECK ADD  CONSTRAINT [FK_ContactosClientes_Clientes] FOREIGN KEY([IdCliente])REFERENCES [dbo].[Clientes] ([IdCliente]) ON DELETE CASCADE", cn)
            cm.ExecuteNonQuery()
            cm = New OleDbCommand("ALTER TABLE [dbo].[ContactosClientes] CHECK CONSTRAINT [FK_ContactosClientes_Clientes]", cn)
            cm.ExecuteNonQuery()
            cn.Close()
            MsgBox("¡Se ha creado la tabla correctamente!", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub TraspasarTelefonos()
        Try
            ' Reads the OBSOLETO-prefixed columns that ModificarTablaClientes produces, so those
            ' renames must already be in place. The later Item lookups use different letter case,
            ' which DataRow column lookup accepts.
            Dim rs As DataSet = SelectSQL("SELECT idcliente, OBSOLETOtelefonoprincipal, OBSOLETOtelefono2, OBSOLETOfax," & _
                    " OBSOLETOpersonadecontacto1, OBSOLETOpersonadecontactotelefono1, OBSOLETOpersonadecontactocargo1," & _
                    " OBSOLETOpersonadecontactoemail1,OBSOLETOpersonadecontacto2, OBSOLETOpersonadecontactotelefono2," & _
                    " OBSOLETOpersonadecontactocargo2, OBSOLETOpersonadecontactoemail2,OBSOLETOpersonadecontacto3," & _
                    " OBSOLETOpersonadecontactotelefono3, OBSOLETOpersonadecontactocargo3," & _
                    " OBSOLETOpersonadecontactoemail3 FROM Clientes", baseDatosUtilizando)
            Dim cont As Integer
            For Each cliente As DataRow In rs.Tables(0).Rows
                cont = 1
                ' Single quotes are doubled because the values are inserted as SQL string
                ' literals. The Persona column carries a fixed label that tells what kind of
                ' number the row holds.
                If CadenaSiNull(cliente.Item("OBSOLETOtelefonoprincipal")) <> "" Then EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Persona, Linea, Telefono)" & _
                         " VALUES('" & cliente.Item("idcliente") & "', 'Teléfono Principal', '" & cont & "', '" & cliente.Item("OBSOLETOtelefonoprincipal").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
                If CadenaSiNull(cliente.Item("OBSOLETOtelefono2")) <> "" Then EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Persona, Linea, Telefono)" & _
                         " VALUES('" & cliente.Item("idcliente") & "', 'Teléfono 2', '" & cont & "', '" & cliente.Item("OBSOLETOtelefono2").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
                If CadenaSiNull(cliente.Item("OBSOLETOfax")) <> "" Then EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Persona, Linea, Telefono)" & _
                         " VALUES('" & cliente.Item("idcliente") & "', 'Fax', '" & cont & "', '" & cliente.Item("OBSOLETOfax").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
                ' A contact row is written if any one of its four fields is non-empty. The other
                ' three are then stored as they are, with DBNull becoming an empty string through
                ' ToString.
                If CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContacto1")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoTelefono1")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoCargo1")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoEmail1")) <> "" Then _
                             EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Linea, Telefono, Cargo, Persona, Email)" & _
                             " VALUES('" & cliente.Item("idcliente") & "', '" & cont & "', '" & cliente.Item("OBSOLETOPersonaDeContactoTelefono1").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoCargo1").ToString.Replace("'", "''") & "', '" & _
                             cliente.Item("OBSOLETOPersonaDeContacto1").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoEmail1").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
                If CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContacto2")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoTelefono2")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoCargo2")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoEmail2")) <> "" Then _
                             EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Linea, Telefono, Cargo, Persona, Email)" & _
                             " VALUES('" & cliente.Item("idcliente") & "', '" & cont & "', '" & cliente.Item("OBSOLETOPersonaDeContactoTelefono2").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoCargo2").ToString.Replace("'", "''") & "', '" & _
                             cliente.Item("OBSOLETOPersonaDeContacto2").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoEmail2").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
                If CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContacto3")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoTelefono3")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoCargo3")) <> "" Or CadenaSiNull(cliente.Item("OBSOLETOPersonaDeContactoEmail3")) <> "" Then _
                             EnviaSQL("INSERT INTO ContactosClientes (IdCliente, Linea, Telefono, Cargo, Persona, Email)" & _
                             " VALUES('" & cliente.Item("idcliente") & "', '" & cont & "', '" & cliente.Item("OBSOLETOPersonaDeContactoTelefono3").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoCargo3").ToString.Replace("'", "''") & "', '" & _
                             cliente.Item("OBSOLETOPersonaDeContacto3").ToString.Replace("'", "''") & "', '" & cliente.Item("OBSOLETOPersonaDeContactoEmail3").ToString.Replace("'", "''") & "')", baseDatosUtilizando, True, True) : cont += 1
            Next
            ' An error on any client stops the loop; the rows already inserted for earlier clients
            ' stay in place.
            MsgBox("Traspaso realizado correctamente.", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Renames 15 legacy columns of Clientes, the three phone fields and four fields for each of
    ''' three contacts, by adding the OBSOLETO prefix with sp_rename. TraspasarTelefonos reads
    ''' exactly these new names. Each rename is a separate call, so a failure leaves the earlier
    ''' renames in effect.
    ''' </summary>
    Private Sub ModificarTablaClientes()
        Try
            EnviaSQL("EXEC sp_rename 'Clientes.TelefonoPrincipal', 'OBSOLETOTelefonoPrincipal', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.Telefono2', 'OBSOLETOTelefono2', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.Fax', 'OBSOLETOFax', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContacto1', 'OBSOLETOPersonaDeContacto1', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoTelefono1', 'OBSOLETOPersonaDeContactoTelefono1', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoEmail1', 'OBSOLETOPersonaDeContactoEmail1', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoCargo1', 'OBSOLETOPersonaDeContactoCargo1', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContacto2', 'OBSOLETOPersonaDeContacto2', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoTelefono2', 'OBSOLETOPersonaDeContactoTelefono2', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoEmail2', 'OBSOLETOPersonaDeContactoEmail2', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoCargo2', 'OBSOLETOPersonaDeContactoCargo2', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContacto3', 'OBSOLETOPersonaDeContacto3', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoTelefono3', 'OBSOLETOPersonaDeContactoTelefono3', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoEmail3', 'OBSOLETOPersonaDeContactoEmail3', 'COLUMN'", baseDatosUtilizando, True, True)
            EnviaSQL("EXEC sp_rename 'Clientes.PersonaDeContactoCargo3', 'OBSOLETOPersonaDeContactoCargo3', 'COLUMN'", baseDatosUtilizando, True, True)
            MsgBox("Modificación realizada correctamente.", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdProcesosAvanzados_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcesosAvanzados.Click
        ' Temp is reset before the modal dialog opens. The advanced list is loaded only if Temp is
        ' True once the dialog closes.
        Temp = False
        Dim formulario As New frmPassword : formulario.ShowDialog()
        If Temp Then CargarProcesos(True)
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch, so calling it again never duplicates entries. Three entries
    ''' are always shown, and seven more only when Avanzados is True. The texts must match the
    ''' comparisons in cmdEjecutar_Click.
    ''' </summary>
    Public Sub CargarProcesos(Optional Avanzados As Boolean = False)
        lstProcesos.Items.Clear()
        lstProcesos.Items.Add("Localizar clientes duplicados (comparación por nombre o NIF)")
        lstProcesos.Items.Add("Localizar clientes duplicados (comparación por teléfono)")
        lstProcesos.Items.Add("Importar clientes desde archivo Excel")

        If Avanzados = True Then
            lstProcesos.Items.Add("Corregir tiempos (DuracionTexto --> Duracion)")
            lstProcesos.Items.Add("Generar base de datos central")
            lstProcesos.Items.Add("Traspasar datos de base de datos local (.sdf) a central (SQL Server)")
            lstProcesos.Items.Add("Modificar estructura de la base de datos central (SQL Server)")
            lstProcesos.Items.Add("Limpiar códigos cliente ERP's")
            lstProcesos.Items.Add("Traspasar teléfonos a la nueva estructura")
            lstProcesos.Items.Add("Resetear Settings")
        End If
    End Sub

#End Region

#Region "Limpiar ERP"

    ''' <summary>
    ''' Blanks CodigoClienteERP and CodigoClienteERP2 for every client, issuing one UPDATE per
    ''' IdCliente read from the full Clientes table.
    ''' </summary>
    Private Sub LimpiarCodigosERPs()
        Dim conx As New OleDbConnection
        Dim cm As New OleDbCommand
        conx.ConnectionString = baseDatosUtilizando
        cm.Connection = conx
        cm.CommandType = CommandType.Text
        Dim clientes As DataSet
        Try
            clientes = SelectSQL("SELECT * FROM Clientes", baseDatosUtilizando)
            For Each cli As DataRow In clientes.Tables(0).Rows
                cm.CommandText = "UPDATE Clientes SET CodigoClienteERP='', CodigoClienteERP2='' WHERE IdCliente=" & cli("IdCliente")
                cm.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            conx.Close()
        End Try
        cm.Dispose()
        conx.Close()
    End Sub

#End Region

#Region "Importar clientes desde archivo Excel"
    ''' <summary>
    ''' Imports clients from a delimited text file. The first line is skipped as a header. Each
    ''' following line is split on semicolons into 22 fields, and the client is inserted followed by
    ''' three contact lines. Reading stops at the first blank line or at end of file. Rows imported
    ''' before an error are kept, because each insert is sent separately.
    ''' </summary>
    Private Sub ImportarClientesExcel()
        MsgBox("Para poder importar un fichero en formato CSV el fichero debe tener la siguiente estructura: " & vbCrLf & _
                "Nombre, Nombre comercial, Nif, Dirección, Código postal, Localidad, Provincia, Email, Web, " & _
                "Persona de contacto 1, Cargo persona de contacto 1, Teléfono persona de contacto 1, " & _
                "Email persona de contacto 1, Persona de contacto 2, Cargo persona de contacto 2, " & _
                "Teléfono persona de contacto 2, Email persona de contacto 2, Persona de contacto 3, " & _
                "Cargo persona de contacto 3, Teléfono persona de contacto 3, Email persona de contacto 3," & _
                " Observaciones" & vbCrLf & "Todas las columnas son obligatorias.", MsgBoxStyle.Information)

        Dim archivoCSV As String
        Dim abrir As New OpenFileDialog
        abrir.Filter = "Archivos CSV (*.csv) | *.csv"
        If abrir.ShowDialog = Windows.Forms.DialogResult.OK Then archivoCSV = abrir.FileName Else Exit Sub
        Try
            ' Encoding.Default is the system's ANSI code page, so files saved in that encoding
            ' keep their accented characters.
            Dim leer As New System.IO.StreamReader(archivoCSV, System.Text.Encoding.Default)
            Dim renglon As String = ""
            Dim nombre As String = ""
            Dim nombrecomercial As String = ""
            Dim nif As String = ""
            Dim direccion As String = ""
            Dim codpostal As String = ""
            Dim localidad As String = ""
            Dim provincia As String = ""
            Dim email As String = ""
            Dim web As String = ""
            Dim contacto1 As String = ""
            Dim cargo1 As String = ""
            Dim telefono1 As String = ""
            Dim emailcontacto1 As String = ""
            Dim contacto2 As String = ""
            Dim cargo2 As String = ""
            Dim telefono2 As String = ""
            Dim emailcontacto2 As String = ""
            Dim contacto3 As String = ""
            Dim cargo3 As String = ""
            Dim telefono3 As String = ""
            Dim emailcontacto3 As String = ""
            Dim observaciones As String = ""
            Dim sIdCliente As String

            ' This first read discards the header; the second read fetches the first data row.
            renglon = leer.ReadLine()
            renglon = leer.ReadLine()


            ' A blank or whitespace-only line ends the import, even if more data follows it.
            Do While Not renglon Is Nothing AndAlso CadenaSiNull(renglon.Trim) <> ""
                ' A line with fewer than 22 fields throws IndexOutOfRangeException at the first
                ' missing index. The error is caught below, and the rest of the file is not
                ' imported. Quotes are doubled because each value goes into a SQL string literal.
                nombre = renglon.Split(";")(0).Replace("'", "''")
                nombrecomercial = renglon.Split(";")(1).Replace("'", "''")
                nif = renglon.Split(";")(2).Replace("'", "''")
                direccion = renglon.Split(";")(3).Replace("'", "''")
                codpostal = renglon.Split(";")(4).Replace("'", "''")
                localidad = renglon.Split(";")(5).Replace("'", "''")
                provincia = renglon.Split(";")(6).Replace("'", "''")
                email = renglon.Split(";")(7).Replace("'", "''")
                web = renglon.Split(";")(8).Replace("'", "''")
                contacto1 = renglon.Split(";")(9).Replace("'", "''")
                cargo1 = renglon.Split(";")(10).Replace("'", "''")
                telefono1 = renglon.Split(";")(11).Replace("'", "''")
                emailcontacto1 = renglon.Split(";")(12).Replace("'", "''")
                contacto2 = renglon.Split(";")(13).Replace("'", "''")
                cargo2 = renglon.Split(";")(14).Replace("'", "''")
                telefono2 = renglon.Split(";")(15).Replace("'", "''")
                emailcontacto2 = renglon.Split(";")(16).Replace("'", "''")
                contacto3 = renglon.Split(";")(17).Replace("'", "''")
                cargo3 = renglon.Split(";")(18).Replace("'", "''")
                telefono3 = renglon.Split(";")(19).Replace("'", "''")
                emailcontacto3 = renglon.Split(";")(20).Replace("'", "''")
                observaciones = renglon.Split(";")(21).Replace("'", "''")

                ' Both ERP codes are stored as empty strings, and PendienteTraspaso is set to 1
                ' for every imported client.
                EnviaSQL("INSERT INTO Clientes(NombreCliente, NombreComercial, Nif, Direccion, CodigoPostal, Localidad, Provincia, EMail, Web, Observaciones, CodigoClienteERP, CodigoClienteERP2, PendienteTraspaso) VALUES('" & nombre & "', '" & nombrecomercial & "', '" & nif & "', '" & direccion & "', '" & codpostal & "', '" & localidad & "', '" & provincia & "', '" & email & "', '" & web & "', '" & observaciones & "', '', '', 1)", baseDatosUtilizando, True, True)
                ' The new client's id is taken as the highest IdCliente in the table. This holds
                ' only if no other client is inserted between the INSERT above and this read.
                sIdCliente = LeeUnCampo("SELECT TOP(1) IdCliente FROM Clientes ORDER BY IdCliente DESC", baseDatosUtilizando, 1)
                'Insertamos los contactos
                EnviaSQL("INSERT INTO ContactosClientes(IdCliente, Linea, Telefono, Persona, Cargo, Email) VALUES('" & sIdCliente & "', '1', '" & telefono1 & "', '" & contacto1 & "', '" & cargo1 & "', '" & emailcontacto1 & "')", baseDatosUtilizando, True, True)
                EnviaSQL("INSERT INTO ContactosClientes(IdCliente, Linea, Telefono, Persona, Cargo, Email) VALUES('" & sIdCliente & "', '2', '" & telefono2 & "', '" & contacto2 & "', '" & cargo2 & "', '" & emailcontacto2 & "')", baseDatosUtilizando, True, True)
                EnviaSQL("INSERT INTO ContactosClientes(IdCliente, Linea, Telefono, Persona, Cargo, Email) VALUES('" & sIdCliente & "', '3', '" & telefono3 & "', '" & contacto3 & "', '" & cargo3 & "', '" & emailcontacto3 & "')", baseDatosUtilizando, True, True)
                renglon = leer.ReadLine()
            Loop
            leer.Close()

            MsgBox("Datos importados correctamente.", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' On load the list holds only the basic processes. The advanced ones are added through
    ''' cmdProcesosAvanzados_Click.
    ''' </summary>
    Private Sub frmProcesos_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call CargarProcesos()
    End Sub

End Class
