' STAND-IN for System.Data.OleDb. Mono has no OLE DB, and neither SQL Server nor SQL Server Compact
' runs here. These types have the members the programs call and hand the work on to SQLite through
' Mono.Data.Sqlite: each database is one SQLite file in the program folder (see TSql.vb).
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Only VarWChar and VarBinary of the real OleDbType members exist here, with the same numeric
    ''' values.
    ''' </summary>
    Public Enum OleDbType
        VarWChar = 202
        VarBinary = 204
    End Enum

    Public Class OleDbConnection
        Inherits DbConnection

        Private mCadena As String = ""
        Private mArchivo As String
        Friend Interna As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            mCadena = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mCadena
            End Get
            Set(value As String)
                mCadena = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return If(mArchivo Is Nothing, "master", Path.GetFileNameWithoutExtension(mArchivo))
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return mArchivo
            End Get
        End Property

        ''' <summary>
        ''' While the connection is closed this gives "SQLite " with nothing after it, whereas
        ''' System.Data.OleDb's OleDbConnection throws InvalidOperationException for a closed
        ''' connection.
        ''' </summary>
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "SQLite " & If(Interna Is Nothing, "", Interna.ServerVersion)
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(Interna Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Friend ReadOnly Property Archivo As String
            Get
                Return mArchivo
            End Get
        End Property

        ''' <summary>A database that does not exist cannot be opened, as on the server; only a new
        ''' WinCRM.sdf is made from scr.sql.</summary>
        Public Overrides Sub Open()
            If Interna IsNot Nothing Then Throw New InvalidOperationException("La conexión ya está abierta.")
            If Not TSql.TieneOrigen(mCadena) Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim archivo As String = TSql.ArchivoDe(mCadena)
            If archivo IsNot Nothing AndAlso Not File.Exists(archivo) Then
                If Path.GetFileName(archivo).Equals("WinCRM.sdf", StringComparison.OrdinalIgnoreCase) Then
                    TSql.CrearDesdeScript(archivo)
                Else
                    Throw New InvalidOperationException("No se puede abrir la base de datos " & archivo & ": no existe.")
                End If
            End If
            AbrirArchivo(archivo, False)
        End Sub

        ''' <summary>Opens the file (Nothing is the server's master, kept in memory).</summary>
        Friend Sub AbrirArchivo(archivo As String, crear As Boolean)
            If Interna IsNot Nothing Then Interna.Dispose()
            mArchivo = archivo
            Interna = TSql.NuevaConexion(If(archivo, ":memory:"))
        End Sub

        Public Overrides Sub Close()
            If Interna IsNot Nothing Then
                Interna.Dispose()
                Interna = Nothing
            End If
        End Sub

        ''' <summary>USE [X]: X.db in the program folder.</summary>
        Public Overrides Sub ChangeDatabase(databaseName As String)
            Dim archivo As String = Path.Combine(TSql.Carpeta(), databaseName & ".db")
            If Not File.Exists(archivo) Then Throw New InvalidOperationException("La base de datos " & databaseName & " no existe.")
            AbrirArchivo(archivo, False)
        End Sub

        ''' <summary>
        ''' The isolation level is ignored and the transaction returned is SQLite's own, not an
        ''' OleDbTransaction; the real OleDbConnection passes the level on to the provider.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Interna.BeginTransaction()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private mConexion As OleDbConnection
        Private mParametros As New OleDbParameterCollection()
        Private mTransaccion As DbTransaction

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            mConexion = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' CommandTimeout and CommandType are kept but never read, so a StoredProcedure command
        ''' runs its text as plain SQL and no timeout reaches SQLite; the real OleDbCommand acts on
        ''' both.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mConexion
            End Get
            Set(value As OleDbConnection)
                mConexion = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConexion
            End Get
            Set(value As DbConnection)
                mConexion = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mParametros
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParametros
            End Get
        End Property

        ''' <summary>
        ''' The transaction stored here is never given to the SQLite command that Preparar builds,
        ''' and nothing checks it; the real OleDbCommand throws when its connection has a pending
        ''' transaction that this property does not name.
        ''' </summary>
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return mTransaccion
            End Get
            Set(value As DbTransaction)
                mTransaccion = value
            End Set
        End Property

        ''' <summary>
        ''' Cancel and Prepare do nothing here; the real OleDbCommand asks the provider to cancel a
        ''' running command or to prepare it.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>The SQLite command for this text, or Nothing when the statement has no work
        ''' to do there (CREATE DATABASE and USE are done here, on the connection).</summary>
        Private Function Preparar() As SqliteCommand
            If mConexion Is Nothing OrElse mConexion.Interna Is Nothing Then Throw New InvalidOperationException("La conexión no está abierta.")
            Dim t As List(Of Token) = TSql.Tokens(CommandText)
            If t.Count >= 3 AndAlso t(0).Mayus = "CREATE" AndAlso t(1).Mayus = "DATABASE" Then
                Dim archivo As String = Path.Combine(TSql.Carpeta(), t(2).Nombre & ".db")
                If File.Exists(archivo) Then Throw New InvalidOperationException("La base de datos " & t(2).Nombre & " ya existe.")
                TSql.NuevaConexion(archivo).Dispose()
                TSql.OlvidarCatalogo(archivo)
                Return Nothing
            End If
            If t.Count >= 2 AndAlso t(0).Mayus = "USE" Then
                mConexion.ChangeDatabase(t(1).Nombre)
                Return Nothing
            End If
            If TSql.SinEfecto(t) Then Return Nothing
            Dim s As SentenciaSQLite = TSql.Reescribir(CommandText, TSql.Catalogo(mConexion.Interna, mConexion.Archivo))
            If TSql.EsDDL(t) Then TSql.OlvidarCatalogo(mConexion.Archivo)
            If s.Texto Is Nothing Then Return Nothing
            Dim cm As New SqliteCommand(s.Texto, mConexion.Interna)
            ' OLE DB binds ? by position; the names given to the parameters are not used.
            For i As Integer = 0 To mParametros.Count - 1
                Dim tipo As String = If(i < s.TiposParametros.Count, s.TiposParametros(i), Nothing)
                Dim p As New SqliteParameter()
                p.Value = TSql.ValorParaSQLite(mParametros(i).Value, tipo)
                cm.Parameters.Add(p)
            Next
            Return cm
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cm As SqliteCommand = Preparar()
                If cm Is Nothing Then Return -1
                Return cm.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader()
                If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim cm As SqliteCommand = Preparar()
            If cm Is Nothing Then cm = New SqliteCommand("SELECT 1 WHERE 0", mConexion.Interna)
            Dim cerrar As Boolean = (behavior And CommandBehavior.CloseConnection) <> 0
            Return NuevoLector(cm, cm.ExecuteReader(behavior And Not CommandBehavior.CloseConnection), If(cerrar, mConexion, Nothing))
        End Function

        Friend Overridable Function NuevoLector(cm As SqliteCommand, lector As SqliteDataReader, cerrar As OleDbConnection) As OleDbDataReader
            Return New OleDbDataReader(cm, lector, cerrar)
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

    End Class

    Public Class OleDbParameter
        Inherits DbParameter

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        ''' <summary>
        ''' Setting OleDbType here leaves DbType at Object; in the real OleDbParameter each of the
        ''' two properties follows the other.
        ''' </summary>
        Public Sub New(name As String, dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Overrides Property DbType As DbType = DbType.Object
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean = True
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        ''' <summary>
        ''' This always gives Object; the real ResetDbType lets the type be inferred again from
        ''' Value.
        ''' </summary>
        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub

    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mLista As New List(Of OleDbParameter)

        Public Overloads Function Add(value As OleDbParameter) As OleDbParameter
            mLista.Add(value)
            Return value
        End Function

        Public Overloads Function Add(name As String, dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Default Public Shadows Property Item(index As Integer) As OleDbParameter
            Get
                Return mLista(index)
            End Get
            Set(value As OleDbParameter)
                mLista(index) = value
            End Set
        End Property

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mLista.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mLista
            End Get
        End Property

        ''' <summary>
        ''' A Nothing value gets through the DirectCast and is added, and so does a parameter
        ''' already held by another collection; the real collection throws for both.
        ''' </summary>
        Public Overloads Overrides Function Add(value As Object) As Integer
            mLista.Add(DirectCast(value, OleDbParameter))
            Return mLista.Count - 1
        End Function

        Public Overrides Sub AddRange(values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            mLista.Clear()
        End Sub

        Public Overrides Function Contains(value As Object) As Boolean
            Return mLista.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(mLista, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mLista.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return mLista(index)
        End Function

        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return mLista(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return mLista.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return mLista.FindIndex(Function(p) p.ParameterName = parameterName)
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            mLista.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            mLista.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            mLista.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            mLista.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mLista(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mLista(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

    End Class

    ''' <summary>Reads SQLite rows as the server gives them: a bit column as Boolean, a datetime
    ''' column as Date, an int as Integer, whatever text form the value was stored in.</summary>
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mComando As SqliteCommand
        Private ReadOnly mLector As SqliteDataReader
        Private ReadOnly mConexionACerrar As OleDbConnection

        Friend Sub New(comando As SqliteCommand, lector As SqliteDataReader, conexionACerrar As OleDbConnection)
            mComando = comando
            mLector = lector
            mConexionACerrar = conexionACerrar
        End Sub

        Private Function Tipo(i As Integer) As String
            Return If(mLector.GetDataTypeName(i), "").ToLowerInvariant()
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Dim t As String = Tipo(ordinal)
            If TSql.EsBit(t) Then Return GetType(Boolean)
            If TSql.EsFecha(t) Then Return GetType(Date)
            If t = "int" OrElse t = "integer" Then Return GetType(Integer)
            Return mLector.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If mLector.IsDBNull(ordinal) Then Return DBNull.Value
            Dim t As String = Tipo(ordinal)
            Dim crudo As Object = Nothing
            If TSql.EsBit(t) OrElse TSql.EsFecha(t) OrElse t = "int" OrElse t = "integer" Then
                ' Read the stored value as it is: text first, then a number.
                Try
                    crudo = mLector.GetString(ordinal)
                Catch ex As InvalidCastException
                    Try
                        crudo = mLector.GetInt64(ordinal)
                    Catch ex2 As InvalidCastException
                        Return mLector.GetValue(ordinal)
                    End Try
                End Try
            End If
            If TSql.EsBit(t) Then
                If TypeOf crudo Is String Then Return CStr(crudo).Trim() = "1" OrElse CStr(crudo).Trim().Equals("True", StringComparison.OrdinalIgnoreCase)
                Return CLng(crudo) <> 0
            End If
            If TSql.EsFecha(t) Then
                Dim f As Date
                If TypeOf crudo Is String AndAlso TSql.LeerFecha(CStr(crudo), f) Then Return f
                Return mLector.GetValue(ordinal)
            End If
            If t = "int" OrElse t = "integer" Then
                Dim n As Long
                If TypeOf crudo Is Long Then Return CInt(crudo)
                If Long.TryParse(CStr(crudo), n) Then Return CInt(n)
                Return crudo
            End If
            Return mLector.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mLector.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mLector.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mLector.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mLector.RecordsAffected
            End Get
        End Property

        Public Overrides Sub Close()
            If Not mLector.IsClosed Then mLector.Close()
            ' Closing the reader also disposes its SQLite command, whereas the real
            ' OleDbDataReader leaves its command usable.
            mComando.Dispose()
            If mConexionACerrar IsNot Nothing Then mConexionACerrar.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return mLector.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return mLector.NextResult()
        End Function

        ''' <summary>SQLite types a column with no declared type (an expression) by its first value, as
        ''' Object where that is NULL; SQL Server gives it a type of its own. Such a column is text here,
        ''' so that a table filled again with a value first keeps its columns.</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim esquema As DataTable = mLector.GetSchemaTable()
            For Each columna As DataRow In esquema.Rows
                If columna("DataType") Is GetType(Object) Then columna("DataType") = GetType(String)
            Next
            Return esquema
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return mLector.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return mLector.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return mLector.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return mLector.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            ' The typed getters convert whatever GetValue gives (GetInt32 on the text "12" returns
            ' 12), whereas the real OleDbDataReader performs no conversion and throws
            ' InvalidCastException when the value is not already of that type.
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return mLector.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return CChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return mLector.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return CDate(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return mLector.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return CStr(GetValue(ordinal))
        End Function

    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Friend Constructor As OleDbCommandBuilder

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        ''' <summary>The command builder makes the INSERT / UPDATE / DELETE for each row here.</summary>
        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            If Constructor IsNot Nothing Then Constructor.AlActualizarFila(value)
            MyBase.OnRowUpdating(value)
        End Sub

    End Class

    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Friend Sub AlActualizarFila(e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub

        ''' <summary>
        ''' This is empty, so the parameters the builder makes keep OleDbType VarWChar and DbType
        ''' Object; the real builder sets their type from the schema row.
        ''' </summary>
        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return "@p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return "@" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return "?"
        End Function

        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
            Dim a As OleDbDataAdapter = DirectCast(adapter, OleDbDataAdapter)
            a.Constructor = If(a.Constructor Is Me, Nothing, Me)
        End Sub

    End Class

End Namespace
