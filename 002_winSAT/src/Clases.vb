' Holds the program's shared constants and global state, the helpers that turn database values
' into defaults, the OleDb query helpers and plain record classes used to fill lists. The null
' converters map DBNull or Nothing to an empty string, zero, False or a fixed default date, and
' LeeUnCampoSQL and EnviaSQL_ID pass what they read through CadenaSiNull. Each SQL helper builds
' its own connection from the string it receives, runs one statement and closes the connection, so
' calls share no connection and may come in any order. Most helpers catch their own errors and
' report failure through the return value (Nothing, False or an empty string) rather than by
' throwing. The record classes only carry values, and their ToString overrides give the text a
' list shows, which is how the forwarding form lists Tecnico objects by name.
Imports System.Data.DataTableReader
Imports System.Data.OleDb


''' <summary>
''' Its members are reached without the module name, which is why forms call SelectSQL,
''' CadenaSiNull, NOMBRE_APLICACION or CADENA_CONEXION_SQL directly.
''' </summary>
Module Clases

    ' DEFINICIÓN DE CONSTANTES DE SQL SERVER

    Friend CADENA_CONEXION_SQL As String

    ''' <summary>
    ''' Used as the prefix of form titles and in the footer of the forwarded e-mail body.
    ''' </summary>
    Friend Const NOMBRE_APLICACION As String = "WinCRM - Módulo SAT"
    ''' <summary>
    ''' Not a constant, so it is filled at run time and holds Nothing until something assigns it.
    ''' </summary>
    Friend VERSION_APLICATION As String
    Friend Const URL_WEB_EMPRESA As String = "http://www.empresa.example"

    Friend Const TIEMPO_DE_AVISO_SIN_GUARDAR As Integer = 10 ' Minutos que dura el estado sin guardar de la ficha de Clientes
    ''' <summary>
    ''' 180 seconds is the same three-minute span that MINUTOS_MINIMOS_TAREA expresses in minutes.
    ''' </summary>
    Friend Const SEGUNDOS_MINIMOS_CONSULTA As Integer = 180
    Friend Const MINUTOS_MINIMOS_TAREA As Integer = 3

    ' DEFINICION DE VARIABLES GLOBALES
    Friend BooleanoGlobal As Boolean
    Friend TextoGlobal As String
    Friend EnteroGlobal As Integer

    ''' <summary>
    ''' Each read goes back to My.Settings, so a changed setting shows up here at once. The
    ''' forwarding form uses it as the technician who sends the notice.
    ''' </summary>
    Friend ReadOnly Property IdTecnico As Integer
        Get
            Return My.Settings.IdTecnico
        End Get
    End Property
    Friend IdDepartamento As Integer

    Friend TecnicoAdministrador As Boolean
    Friend UtilizarTecnicoAsignado As Boolean
    Friend VersionMonopuesto As Boolean

    ' Cadenas de conexión del ERP (se leen de la tabla Auxiliar al arrancar)
    Friend CadenaConexion_EW As String
    Friend CadenaConexionComunesEW As String
    Friend CadenaConexion_APPServicios As String
    Friend CadenaConexionServicios_EW As String

    ' FUNCIONES PARA TODA LA APLICACIÓN

    Public Function CadenaSiNull(ByVal Campo As Object) As String

        ' Nothing and DBNull both give an empty string. Any other value goes through VB's implicit
        ' conversion to String, so the integer 42 becomes "42".
        If Campo Is Nothing Then
            CadenaSiNull = ""
        Else

            If Microsoft.VisualBasic.IsDBNull(Campo) = False Then
                CadenaSiNull = Campo
            Else
                CadenaSiNull = ""
            End If
        End If
    End Function
    ''' <summary>
    ''' DBNull gives 0, and so does any value IsNumeric rejects, Nothing included. Numeric values
    ''' and numeric text such as "12" are converted to Double.
    ''' </summary>
    Public Function CeroSiNull(ByVal Campo As Object) As Double

        If Microsoft.VisualBasic.IsDBNull(Campo) = False Then

            If IsNumeric(Campo) Then
                CeroSiNull = Campo
            Else
                CeroSiNull = 0
            End If

        Else

            CeroSiNull = 0

        End If

    End Function

    ''' <summary>
    ''' Nothing and DBNull give False. A value CBool cannot convert, such as the text "abc", throws
    ''' and also ends as False through the Catch. Any nonzero number gives True.
    ''' </summary>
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
    ''' Takes text, not an object. Anything IsDate rejects, Nothing included, yields the fixed
    ''' default date built below, which callers can compare against to detect a missing date.
    ''' </summary>
    Public Function FechaSiNull(ByVal Campo As String) As Date

        If IsDate(Campo) Then
            FechaSiNull = CDate(Campo)
        Else
            FechaSiNull = New Date(1900, 1, 1)
        End If

    End Function

    ' La fecha como yyyyMMdd, sin comillas: quien la usa la pone entre '...'
    Public Function FechaFormatoSQLDe(ByVal Fecha As Date) As String
        ' Year, month and day are padded to 4, 2 and 2 digits with no time part, so the text sorts
        ' the same way as the dates it comes from.
        Return Fecha.ToString("yyyyMMdd")
    End Function

    ' Función genérica para cargar sentencias SQL en un dataset
    Public Function SelectSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As DataSet

        ' The single result table is named Datos, and callers reach it as Tables(0), as the
        ' forwarding form does when it loads technicians.
        Dim ds As New DataSet
        Dim ConexionSQL As New OleDbConnection
        Dim ComandoSQL As New OleDbCommand

        ConexionSQL.ConnectionString = cadenaDeConexion

        ' Abrimos la conexión
        Try
            ' If Open or Fill throws, the Catch returns Nothing instead of an empty DataSet. A
            ' query that runs but matches no rows returns a table with zero rows.
            ConexionSQL.Open()

            ' Creamos el objeto de tipo adaptador de datos con la consulta SQL (que ha
            ' llegado como parámetro a la función), y lo abrimos sobre la conexión que acabamos
            ' de establecer
            Dim da As New OleDbDataAdapter(CadenaSQL, ConexionSQL)

            ' Cargamos el adaptador de datos  con los datos de la Tabla
            da.Fill(ds, "Datos")

            ' Cerramos la conexión
            ConexionSQL.Close()
            Return ds

        Catch ex As Exception

            ' Closing a connection that never opened does nothing, so the same Close serves
            ' whether Open or Fill failed.
            ConexionSQL.Close()

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns True whenever Open and ExecuteNonQuery both succeed, whatever the number of affected
    ''' rows, so an UPDATE whose WHERE matches nothing still gives True. The text runs exactly as
    ''' given, so the caller must quote and escape literals, as the forwarding form does by doubling
    ''' single quotes.
    ''' </summary>
    Public Function EnviaSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As Boolean

        Dim ConexionSQL As New OleDbConnection
        Dim ComandoSQL As New OleDbCommand

        ConexionSQL.ConnectionString = cadenaDeConexion

        Try
            ConexionSQL.Open()

            ComandoSQL.Connection = ConexionSQL
            ComandoSQL.CommandText = CadenaSQL

            ComandoSQL.ExecuteNonQuery()
            ComandoSQL.Dispose()
            ConexionSQL.Close()
            Return True
        Catch ex As Exception

            ' Any failure, from the connection string, Open or the statement, ends here and
            ' returns False with no message.
            ConexionSQL.Close()

            Return False

        End Try

    End Function

    ' Función genérica para leer el primer valor de cualquier sentencia SQL que devuelva un solo registro con un único
    ' campo en la Select
    Public Function LeeUnCampoSQL(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional RegistrarErrores As Boolean = True) As String

        ' Starts empty so that a query returning no row gives the same result as a null value.
        Dim Resultado As String = ""
        Dim ConexionSQL As New OleDbConnection
        Dim Comando As New OleDbCommand
        Dim Lector As OleDbDataReader

        ConexionSQL.ConnectionString = cadenaDeConexion

        Try

            ConexionSQL.Open()

            With Comando
                .CommandText = CadenaSQL
                .Connection = ConexionSQL
                Lector = .ExecuteReader()

                ' Only the first column of the first row is read. Further rows and columns are
                ' ignored.
                If Lector.Read() = True Then
                    Resultado = CadenaSiNull(Lector(0))
                End If

                Lector.Close()
                .Dispose()

            End With

            ConexionSQL.Close()

            LeeUnCampoSQL = Resultado

        Catch ex As Exception

            ' Unlike SelectSQL and EnviaSQL, an error is shown to the user before the empty result
            ' is returned, so callers cannot tell a failure from a missing row by the value alone.
            MsgBox(ex.ToString)

            ConexionSQL.Close()
            LeeUnCampoSQL = ""

        End Try

    End Function

    ' Función para comprobar si una base de datos concreta está accesible

    Public Function probarBBDDAccesible(baseDatos As String) As Boolean

        Dim ConexionSQL As New OleDbConnection

        ' Starts as True. Only an exception from the assignment or from Open below turns it False,
        ' and a connection that opens is closed again at once.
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
    ''' If the connection cannot open while My.Settings.EstadoConexion is 1, End stops the process
    ''' at once, without running the usual form closing events. Returns Nothing when the statement
    ''' fails, and "" when it leaves no identity.
    ''' </summary>
    Public Function EnviaSQL_ID(ByVal CadenaSQL As String, ByVal cadenaDeConexion As String, Optional DevolverId As Boolean = True) As String

        Dim ConexionSQL As New OleDbConnection
        Dim ComandoSQL As OleDbCommand
        Dim Identity As String

        ConexionSQL.ConnectionString = cadenaDeConexion

        Try
            ' When Open fails and EstadoConexion is not 1, the error is swallowed and the method
            ' goes on with a closed connection. ExecuteNonQuery then throws, and the method
            ' returns Nothing.
            ConexionSQL.Open()
        Catch ex As Exception
            ' El SQL Server está caído, o bien no hay conexión a la red

            ' Si la conexión hubiera estado activa hay que cerrar aplicación...
            If My.Settings.EstadoConexion = 1 Then
                MsgBox("Conexión con base de datos central interrumpida. El programa se cerrará.", MsgBoxStyle.Critical)

                End
            End If

        End Try

        ' Creamos el objeto de tipo comando para lanzar la ejecución
        ComandoSQL = New OleDbCommand()
        ' The same command object is reused for the identity query, so the statement and
        ' @@IDENTITY run in the same connection session, which the identity value depends on.
        ComandoSQL.Connection = ConexionSQL
        ComandoSQL.CommandType = CommandType.Text
        ComandoSQL.CommandText = CadenaSQL

        ' A failed statement gives Nothing, never an identity.
        Try
            ' Ejecutamos la sentencia SQL
            ComandoSQL.ExecuteNonQuery()
        Catch ex As Exception
            ' Resources are released here because the Return skips the Dispose and Close at the
            ' end of the method.
            ComandoSQL.Dispose()
            ConexionSQL.Close()
            Return Nothing
        End Try

        ' Si la tabla era transaccional (tiene campo de autonumérico) podemos recuperarlo aquí
        Identity = ""

        ' With DevolverId False no second query runs, and the result is the empty string even
        ' after a successful insert.
        If DevolverId Then
            ComandoSQL.CommandText = "SELECT @@IDENTITY AS 'Identity'"
            ' ExecuteScalar gives DBNull when the session has produced no identity. CadenaSiNull
            ' turns that into an empty string, which keeps it apart from the Nothing of a failed
            ' statement.
            Identity = CadenaSiNull(ComandoSQL.ExecuteScalar())
        End If

        ' Liberamos recursos
        ComandoSQL.Dispose()

        ' Cerramos la conexión
        ConexionSQL.Close()

        ' Devolvemos el código del nuevo registro creado
        Return Identity

    End Function

    ''' <summary>
    ''' Codigo holds the technician id as text. The forwarding form fills it from IdTecnico and
    ''' later passes it where an Integer is expected, relying on implicit conversion.
    ''' </summary>
    Public Class Tecnico

        Private mCodigo As String
        Private mNombre As String
        Private mEMail As String

        Public Property Codigo As String
            Get
                Return mCodigo
            End Get
            Set(value As String)
                mCodigo = value
            End Set
        End Property

        Public Property Nombre As String
            Get
                Return mNombre
            End Get
            Set(value As String)
                mNombre = value
            End Set
        End Property

        Public Property EMail As String
            Get
                Return mEMail
            End Get
            Set(value As String)
                mEMail = value
            End Set
        End Property

        ''' <summary>
        ''' Returning only the name lets a ListBox show names while SelectedItem still gives back
        ''' the whole object with its code and e-mail.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mNombre
        End Function

    End Class

    ''' <summary>
    ''' Holds the customer's id separately from Codigo. Both are text.
    ''' </summary>
    Public Class Cliente

        Private mIdCliente As String
        Private mCodigo As String
        Private mNombre As String
        Private mEMail As String
        Private mTelefonoPrincipal As String

        Public Property IdCliente As String
            Get
                Return mIdCliente
            End Get
            Set(value As String)
                mIdCliente = value
            End Set
        End Property

        Public Property Codigo As String
            Get
                Return mCodigo
            End Get
            Set(value As String)
                mCodigo = value
            End Set
        End Property

        Public Property Nombre As String
            Get
                Return mNombre
            End Get
            Set(value As String)
                mNombre = value
            End Set
        End Property

        Public Property EMail As String
            Get
                Return mEMail
            End Get
            Set(value As String)
                mEMail = value
            End Set
        End Property

        Public Property TelefonoPrincipal As String
            Get
                Return mTelefonoPrincipal
            End Get
            Set(value As String)
                mTelefonoPrincipal = value
            End Set
        End Property

        ''' <summary>
        ''' Lists of customers show only the name, so two customers with the same name look
        ''' identical there.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return mNombre
        End Function

    End Class

    ''' <summary>
    ''' IdDepartamento is text here, while the module-level IdDepartamento and Tarea.IdDepartamento
    ''' are Integer.
    ''' </summary>
    Public Class Departamento

        Private mIdDepartamento As String
        Private mNombreDepartamento As String

        Public Property IdDepartamento As String
            Get
                Return mIdDepartamento
            End Get
            Set(value As String)
                mIdDepartamento = value
            End Set
        End Property

        Public Property NombreDepartamento As String
            Get
                Return mNombreDepartamento
            End Get
            Set(value As String)
                mNombreDepartamento = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return mNombreDepartamento
        End Function

    End Class
    ''' <summary>
    ''' The Value of each cboPrioridad item: Guardar reads its IdPrioridad.
    ''' </summary>
    Public Class Prioridad

        Private mIdPrioridad As Integer
        Private mNombrePrioridad As String

        Public Property IdPrioridad As Integer
            Get
                Return mIdPrioridad
            End Get
            Set(value As Integer)
                mIdPrioridad = value
            End Set
        End Property

        ''' <summary>
        ''' No ToString override exists, so a list shows the name only if it is told to display
        ''' NombrePrioridad.
        ''' </summary>
        Public Property NombrePrioridad As String
            Get
                Return mNombrePrioridad
            End Get
            Set(value As String)
                mNombrePrioridad = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The date and time are kept as separate text parts (day, month, year, hour, minute, second),
    ''' not as a Date, so any parsing or validation is left to whoever fills them.
    ''' </summary>
    Public Class Consulta

        Private mIdConsulta As String
        Private mCliente As String
        Private mNombreCliente As String
        Private mIdTecnico As String
        Private mNombreTecnico As String
        Private mConsulta As String
        Private mDia As String
        Private mMes As String
        Private mAno As String
        Private mHora As String
        Private mMinuto As String
        Private mSegundo As String
        Private mDuracion As String
        Private mTextoAmpliado As String
        Private mIdDepartamento As String

        Public Property IdConsulta As String
            Get
                Return mIdConsulta
            End Get
            Set(value As String)
                mIdConsulta = value
            End Set
        End Property

        Public Property Cliente As String
            Get
                Return mCliente
            End Get
            Set(value As String)
                mCliente = value
            End Set
        End Property

        Public Property NombreCliente As String
            Get
                Return mNombreCliente
            End Get
            Set(value As String)
                mNombreCliente = value
            End Set
        End Property

        Public Property IdTecnico As String
            Get
                Return mIdTecnico
            End Get
            Set(value As String)
                mIdTecnico = value
            End Set
        End Property

        Public Property NombreTecnico As String
            Get
                Return mNombreTecnico
            End Get
            Set(value As String)
                mNombreTecnico = value
            End Set
        End Property

        Public Property Consulta As String
            Get
                Return mConsulta
            End Get
            Set(value As String)
                mConsulta = value
            End Set
        End Property

        Public Property Dia As String
            Get
                Return mDia
            End Get
            Set(value As String)
                mDia = value
            End Set
        End Property

        Public Property Mes As String
            Get
                Return mMes
            End Get
            Set(value As String)
                mMes = value
            End Set
        End Property

        Public Property Ano As String
            Get
                Return mAno
            End Get
            Set(value As String)
                mAno = value
            End Set
        End Property

        Public Property Hora As String
            Get
                Return mHora
            End Get
            Set(value As String)
                mHora = value
            End Set
        End Property

        Public Property Minuto As String
            Get
                Return mMinuto
            End Get
            Set(value As String)
                mMinuto = value
            End Set
        End Property

        Public Property Segundo As String
            Get
                Return mSegundo
            End Get
            Set(value As String)
                mSegundo = value
            End Set
        End Property

        Public Property Duracion As String
            Get
                Return mDuracion
            End Get
            Set(value As String)
                mDuracion = value
            End Set
        End Property

        Public Property TextoAmpliado As String
            Get
                Return mTextoAmpliado
            End Get
            Set(value As String)
                mTextoAmpliado = value
            End Set
        End Property

        Public Property IdDepartamento As String
            Get
                Return mIdDepartamento
            End Get
            Set(value As String)
                mIdDepartamento = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Dim Linea As String
            Linea = mIdConsulta & " (" & mNombreTecnico & ") - "
            ' Right("0" & x, 2) pads day and month to two digits: Dia "7" becomes "07" and "12"
            ' stays "12". The year is used as stored, so IdConsulta 15 with day 7 and month 3
            ' starts as "15 (name) - 07/03/".
            Linea = Linea & Right("0" & mDia, 2) & "/" & Right("0" & mMes, 2) & "/" & mAno & " - "
            Linea = Linea & mNombreCliente & ": "
            Linea = Linea & mConsulta
            Return Linea
        End Function

    End Class
    ''' <summary>
    ''' Fecha and HoraInicio are held as text. Of the three department ids in this module's classes,
    ''' only this one is an Integer.
    ''' </summary>
    Public Class Tarea

        Private mIdTarea As String
        Private mIdCliente As String
        Private mObservaciones As String
        Private mDuracion As String
        Private mDuracionTexto As String
        Private mFecha As String
        Private mHoraInicio As String
        Private mIdTecnico As String
        Private mIdDepartamento As Integer
        Private mTextoAmpliado As String
        Private mNombreTecnico As String
        Private mNombreCliente As String

        Public Property IdTarea As String
            Get
                Return mIdTarea
            End Get
            Set(value As String)
                mIdTarea = value
            End Set
        End Property

        Public Property IdCliente As String
            Get
                Return mIdCliente
            End Get
            Set(value As String)
                mIdCliente = value
            End Set
        End Property

        Public Property NombreCliente As String
            Get
                Return mNombreCliente
            End Get
            Set(value As String)
                mNombreCliente = value
            End Set
        End Property

        Public Property IdTecnico As String
            Get
                Return mIdTecnico
            End Get
            Set(value As String)
                mIdTecnico = value
            End Set
        End Property

        Public Property NombreTecnico As String
            Get
                Return mNombreTecnico
            End Get
            Set(value As String)
                mNombreTecnico = value
            End Set
        End Property

        Public Property Observaciones As String
            Get
                Return mObservaciones
            End Get
            Set(value As String)
                mObservaciones = value
            End Set
        End Property

        Public Property HoraInicio As String
            Get
                Return mHoraInicio
            End Get
            Set(value As String)
                mHoraInicio = value
            End Set
        End Property

        Public Property Duracion As String
            Get
                Return mDuracion
            End Get
            Set(value As String)
                mDuracion = value
            End Set
        End Property

        Public Property DuracionTexto As String
            Get
                Return mDuracionTexto
            End Get
            Set(value As String)
                mDuracionTexto = value
            End Set
        End Property

        Public Property Fecha As String
            Get
                Return mFecha
            End Get
            Set(value As String)
                mFecha = value
            End Set
        End Property

        Public Property TextoAmpliado As String
            Get
                Return mTextoAmpliado
            End Get
            Set(value As String)
                mTextoAmpliado = value
            End Set
        End Property

        Public Property IdDepartamento As Integer
            Get
                Return mIdDepartamento
            End Get
            Set(value As Integer)
                mIdDepartamento = value
            End Set
        End Property

        ''' <summary>
        ''' Fecha is printed as stored, with none of the padding Consulta.ToString applies to its
        ''' day and month.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim Linea As String
            Linea = mIdTarea & " (" & mNombreTecnico & ") - "
            Linea = Linea & mFecha & " "
            Linea = Linea & mNombreCliente & ": "
            Linea = Linea & mObservaciones
            Return Linea
        End Function

    End Class

End Module
