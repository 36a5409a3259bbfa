Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Members shared by the whole of winCRM. The helpers without EW take OLE DB connection strings
''' (Provider=...); the EW ones take the ERP's SqlClient strings, which carry no Provider=.
''' </summary>
Public Module Module1

    ' DEFINICIÓN DE CONSTANTES

    Public Const NOMBRE_APLICACION As String = "winCRM"
    Public Const ClaveEncriptacion As String = "winCRM#Gestion#Clientes"
    Public Const numeroMaximoEjecucionesSinInternet As Integer = 5

    Public Enum TipoConexion
        Offline = 0
        Online = 1
    End Enum

    ' DEFINICION DE VARIABLES GLOBALES

    Public baseDatosUtilizando As String
    Public versionActual As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    Public TextoTemp As String
    Public VersionMonopuesto As Boolean
    Public EnDesarrollo As Boolean
    Public TodoDeshabilitado As Boolean
    Public TienePermisoTecnicoDesconectado As Boolean
    Public TecnicoAdministrador As Boolean
    ''' <summary>
    ''' Carries a result from a dialog back to its caller (frmPassword, FrmTecnicos).
    ''' </summary>
    Public Temp As Boolean

    ' FUNCIONES PARA TODA LA APLICACIÓN

    Public Function CadenaSiNull(ByVal Campo As Object) As String

        ' Both Nothing and DBNull map to "". Any other value is converted to String implicitly.
        If Campo Is Nothing OrElse Microsoft.VisualBasic.IsDBNull(Campo) Then
            CadenaSiNull = ""
        Else
            CadenaSiNull = Campo
        End If

    End Function

    ''' <summary>
    ''' DBNull, Nothing and any value IsNumeric rejects give 0. Decimals are kept, and a Boolean
    ''' True gives -1.
    ''' </summary>
    Public Function CeroSiNull(ByVal Campo As Object) As Double

        If Microsoft.VisualBasic.IsDBNull(Campo) = False AndAlso IsNumeric(Campo) Then
            CeroSiNull = Campo
        Else
            CeroSiNull = 0
        End If

    End Function

    Public Function BooleanSiNull(ByVal Campo As Object) As Boolean

        Try
            If Campo Is Nothing OrElse Microsoft.VisualBasic.IsDBNull(Campo) Then
                BooleanSiNull = False
            Else
                BooleanSiNull = CBool(Campo)
            End If
        Catch ex As Exception
            BooleanSiNull = False
        End Try

    End Function

    ''' <summary>
    ''' A NULL date comes back as 01/01/1900.
    ''' </summary>
    Public Function FechaSiNull(ByVal Campo As Object) As Date

        If Campo Is Nothing OrElse Microsoft.VisualBasic.IsDBNull(Campo) Then
            FechaSiNull = New Date(1900, 1, 1)
        Else
            FechaSiNull = CDate(Campo)
        End If

    End Function

    ''' <summary>
    ''' The date as yyyyMMdd, without quotes: the callers put it inside '...' or pass it as a
    ''' parameter value.
    ''' </summary>
    Public Function FechaFormatoSQLDe(ByVal Fecha As Date) As String
        Return Fecha.ToString("yyyyMMdd")
    End Function

    Public Function booleanAInteger(ByVal Valor As Boolean) As Integer
        If Valor Then Return 1 Else Return 0
    End Function

    ' Función genérica para cargar sentencias SQL en un dataset
    Public Function SelectSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As DataSet

        ' The result holds one table named "Datos", which callers reach as Tables(0). Any failure
        ' returns Nothing.
        Dim ds As New DataSet
        Dim ConexionSQL As New OleDbConnection

        Try
            ConexionSQL.ConnectionString = cadenaDeConexion
            ConexionSQL.Open()

            Dim da As New OleDbDataAdapter(CadenaSQL, ConexionSQL)
            da.Fill(ds, "Datos")

            ConexionSQL.Close()
            Return ds

        Catch ex As Exception

            ConexionSQL.Close()
            If RegistrarErrores Then EscribirEnLog("SelectSQL: " & ex.Message & " - " & CadenaSQL)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Runs the text exactly as given. Returns "" on success, else the error text (when
    ''' DevolverErrores; otherwise "").
    ''' </summary>
    Public Function EnviaSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True, Optional DevolverErrores As Boolean = True) As String

        Dim Respuesta As String = Enviar(New OleDbConnection, "EnviaSQL", CadenaSQL, cadenaDeConexion, RegistrarErrores)
        If DevolverErrores Then Return Respuesta Else Return ""

    End Function

    ' Runs the text on the given kind of connection: "" on success, else the error text
    Private Function Enviar(ByVal ConexionSQL As DbConnection, ByVal Nombre As String, ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, ByVal RegistrarErrores As Boolean) As String

        Try
            ConexionSQL.ConnectionString = cadenaDeConexion
            ConexionSQL.Open()

            Dim ComandoSQL As DbCommand = ConexionSQL.CreateCommand()
            ComandoSQL.CommandText = CadenaSQL
            ComandoSQL.ExecuteNonQuery()

            ComandoSQL.Dispose()
            ConexionSQL.Close()
            Return ""

        Catch ex As Exception

            ConexionSQL.Close()
            If RegistrarErrores Then EscribirEnLog(Nombre & ": " & ex.Message & " - " & CadenaSQL)
            Return ex.Message

        End Try

    End Function

    ''' <summary>
    ''' Runs an INSERT and returns the identity of the new row, or 0 when it fails. @@IDENTITY is
    ''' kept per connection, so it is read on the same open connection.
    ''' </summary>
    Public Function EnviaInsertSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True, Optional DevolverId As Boolean = True) As Integer

        Dim ConexionSQL As New OleDbConnection
        Dim ComandoSQL As New OleDbCommand

        Try
            ConexionSQL.ConnectionString = cadenaDeConexion
            ConexionSQL.Open()

            ComandoSQL.Connection = ConexionSQL
            ComandoSQL.CommandText = CadenaSQL
            ComandoSQL.ExecuteNonQuery()

            EnviaInsertSQL = 0
            If DevolverId Then
                ComandoSQL.CommandText = "SELECT @@IDENTITY"
                EnviaInsertSQL = CeroSiNull(ComandoSQL.ExecuteScalar())
            End If

            ComandoSQL.Dispose()
            ConexionSQL.Close()

        Catch ex As Exception

            ConexionSQL.Close()
            If RegistrarErrores Then EscribirEnLog("EnviaInsertSQL: " & ex.Message & " - " & CadenaSQL)
            EnviaInsertSQL = 0

        End Try

    End Function

    ' Función genérica para leer el primer valor de cualquier sentencia SQL que devuelva un solo registro con un único
    ' campo en la Select
    ''' <summary>
    ''' Returns the first column of the first row as the database gives it. No row, a NULL and an
    ''' error all return Nothing, which compares equal to "" and converts to 0.
    ''' </summary>
    Public Function LeeUnCampo(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As Object
        Return LeerCampo(New OleDbConnection, "LeeUnCampo", CadenaSQL, cadenaDeConexion, RegistrarErrores)
    End Function

    ''' <summary>
    ''' Campo of the technician whose Columna holds Valor, on baseDatosUtilizando; Nothing when no
    ''' technician has it.
    ''' </summary>
    Public Function CampoTecnico(ByVal Campo As String, ByVal Columna As String, ByVal Valor As String) As Object
        Dim con As New OleDbConnection(baseDatosUtilizando)
        Dim cmd As New OleDbCommand("SELECT " + Campo + " FROM Tecnicos WHERE " + Columna + "=?", con)
        cmd.Parameters.AddWithValue("@" + Columna, Valor)
        con.Open()
        CampoTecnico = cmd.ExecuteScalar()
        con.Close()
    End Function

    ' LeeUnCampo on the given kind of connection
    Private Function LeerCampo(ByVal ConexionSQL As DbConnection, ByVal Nombre As String, ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, ByVal RegistrarErrores As Boolean) As Object

        Dim Resultado As Object = Nothing

        Try
            ConexionSQL.ConnectionString = cadenaDeConexion
            ConexionSQL.Open()

            Dim Comando As DbCommand = ConexionSQL.CreateCommand()
            Comando.CommandText = CadenaSQL
            Dim Lector As DbDataReader = Comando.ExecuteReader()

            If Lector.Read() = True Then
                If Not Microsoft.VisualBasic.IsDBNull(Lector(0)) Then Resultado = Lector(0)
            End If

            Lector.Close()
            Comando.Dispose()
            ConexionSQL.Close()

        Catch ex As Exception

            ConexionSQL.Close()
            If RegistrarErrores Then EscribirEnLog(Nombre & ": " & ex.Message & " - " & CadenaSQL)

        End Try

        Return Resultado

    End Function

    ''' <summary>
    ''' As LeeUnCampo, for a date: the Date, or Nothing when there is none.
    ''' </summary>
    Public Function LeeUnCampoFecha(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As Object

        Dim Valor As Object = LeeUnCampo(CadenaSQL, cadenaDeConexion, RegistrarErrores)
        If Valor Is Nothing Then Return Nothing
        Return CDate(Valor)

    End Function

    ' Las funciones EW trabajan sobre las bases de datos del ERP (SqlClient)

    Public Function SelectSQLEW(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As DataSet

        Dim ds As New DataSet
        Dim ConexionSQL As New SqlConnection

        Try
            ConexionSQL.ConnectionString = cadenaDeConexion
            ConexionSQL.Open()

            Dim da As New SqlDataAdapter(CadenaSQL, ConexionSQL)
            da.Fill(ds, "Datos")

            ConexionSQL.Close()
            Return ds

        Catch ex As Exception

            ConexionSQL.Close()
            If RegistrarErrores Then EscribirEnLog("SelectSQLEW: " & ex.Message & " - " & CadenaSQL)
            Return Nothing

        End Try

    End Function

    Public Function EnviaSQLEW(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As String
        Return Enviar(New SqlConnection, "EnviaSQLEW", CadenaSQL, cadenaDeConexion, RegistrarErrores)
    End Function

    Public Function LeeUnCampoEW(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As Object
        Return LeerCampo(New SqlConnection, "LeeUnCampoEW", CadenaSQL, cadenaDeConexion, RegistrarErrores)
    End Function

    ' Función para comprobar si una base de datos concreta está accesible
    Public Function probarBBDDAccesible(ByVal baseDatos As String) As Boolean

        Dim ConexionSQL As New OleDbConnection

        ' Only a failed Open turns it False, so this checks reachability alone.
        probarBBDDAccesible = True

        Try
            ConexionSQL.ConnectionString = baseDatos
            ConexionSQL.Open()
            ConexionSQL.Close()
        Catch ex As Exception
            probarBBDDAccesible = False
        End Try

    End Function

    ''' <summary>
    ''' Appends a dated line to winCRM.log in the program folder. A failure to write is ignored.
    ''' </summary>
    Public Sub EscribirEnLog(ByVal Texto As String)
        Try
            My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\winCRM.log", Now.ToString & " - " & Texto & vbCrLf, True)
        Catch ex As Exception
        End Try
    End Sub

    ' Cifrado reversible (TripleDES con clave derivada de ClaveEncriptacion) para las contraseñas
    ' de los técnicos y los datos que se intercambian con el servicio de licencias

    Private Function CifradorClave() As TripleDES
        Dim Cifrador As TripleDES = TripleDES.Create()
        Using md5 As MD5 = MD5.Create()
            Cifrador.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(ClaveEncriptacion))
        End Using
        Cifrador.Mode = CipherMode.ECB
        Cifrador.Padding = PaddingMode.PKCS7
        Return Cifrador
    End Function

    Public Function encriptar(ByVal Texto As String) As String
        Using Cifrador As TripleDES = CifradorClave()
            Dim Datos() As Byte = Encoding.UTF8.GetBytes(Texto)
            Return Convert.ToBase64String(Cifrador.CreateEncryptor().TransformFinalBlock(Datos, 0, Datos.Length))
        End Using
    End Function

    ''' <summary>
    ''' Text that was not made by encriptar gives "".
    ''' </summary>
    Public Function desencriptar(ByVal Texto As String) As String
        Try
            Using Cifrador As TripleDES = CifradorClave()
                Dim Datos() As Byte = Convert.FromBase64String(Texto)
                Return Encoding.UTF8.GetString(Cifrador.CreateDecryptor().TransformFinalBlock(Datos, 0, Datos.Length))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
