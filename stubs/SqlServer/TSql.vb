' STAND-IN. Mono has no OLE DB, and neither SQL Server nor SQL Server Compact runs here. This file
' holds what the OleDb and SqlClient stand-ins share: where each database file lies, and the small
' rewrites that let the T-SQL the programs send run on SQLite (Mono.Data.Sqlite).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Enum TipoToken
        Palabra
        Identificador
        Cadena
        Numero
        Simbolo
        Parametro
    End Enum

    Friend Class Token
        Public Tipo As TipoToken
        Public Texto As String
        ''' <summary>Whether space came before it in the text sent (kept, so names SQLite gives
        ''' to unnamed columns stay as written).</summary>
        Public Espacio As Boolean = True
        Public Sub New(tipo As TipoToken, texto As String)
            Me.Tipo = tipo
            Me.Texto = texto
        End Sub
        ''' <summary>Upper-case text, to compare keywords.</summary>
        Public ReadOnly Property Mayus As String
            Get
                Return Texto.ToUpperInvariant()
            End Get
        End Property
        ''' <summary>The name without [ ] or " ", for a word or an identifier.</summary>
        Public ReadOnly Property Nombre As String
            Get
                If Tipo = TipoToken.Identificador Then Return Texto.Substring(1, Texto.Length - 2)
                Return Texto
            End Get
        End Property
        Public ReadOnly Property EsNombre As Boolean
            Get
                Return Tipo = TipoToken.Palabra OrElse Tipo = TipoToken.Identificador
            End Get
        End Property
        ''' <summary>The text of a '...' literal, unescaped.</summary>
        Public ReadOnly Property Valor As String
            Get
                Return Texto.Substring(1, Texto.Length - 2).Replace("''", "'")
            End Get
        End Property
        Public Shared Function Literal(s As String) As Token
            Return New Token(TipoToken.Cadena, "'" & s.Replace("'", "''") & "'")
        End Function
        Public Shared Function Sim(s As String) As Token
            Return New Token(TipoToken.Simbolo, s)
        End Function
        Public Shared Function Pal(s As String) As Token
            Return New Token(TipoToken.Palabra, s)
        End Function
    End Class

    ''' <summary>A statement after the rewrite: the SQLite text, and the declared type of the column
    ''' each ? parameter goes to (or Nothing), so that its value can be stored as SQLite expects.</summary>
    Friend Class SentenciaSQLite
        Public Texto As String
        Public TiposParametros As New List(Of String)
    End Class

    Friend Module TSql

        Public ReadOnly FormatoFecha As String = "yyyy-MM-dd HH:mm:ss"
        Private ReadOnly FormatosFecha As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm",
            "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "d/M/yyyy", "d/M/yyyy H:mm:ss", "d/M/yyyy H:mm", "d-M-yyyy", "d-M-yyyy H:mm:ss"}
        Private ReadOnly Comparadores As String() = {"=", "<>", "!=", "<", ">", "<=", ">="}
        Private ReadOnly FuncionesTexto As String() = {"TSQL_RIGHT", "LEFT", "SUBSTRING", "SUBSTR", "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE", "STUFF", "STRFTIME", "GROUP_CONCAT"}
        Private Catalogos As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Private FuncionesRegistradas As Boolean

#Region "Files"

        Public Function Carpeta() As String
            Return AppDomain.CurrentDomain.BaseDirectory
        End Function

        ''' <summary>Reads a connection string: Initial Catalog=X is X.db in the program folder, a
        ''' Data Source ending in .sdf is that file there; with neither, the server's master
        ''' (Nothing).</summary>
        Public Function ArchivoDe(cadena As String) As String
            Dim b As New Common.DbConnectionStringBuilder()
            b.ConnectionString = cadena
            Dim valor As Object = Nothing
            If b.TryGetValue("Initial Catalog", valor) OrElse b.TryGetValue("Database", valor) Then
                Return Path.Combine(Carpeta(), CStr(valor).Trim() & ".db")
            End If
            If b.TryGetValue("Data Source", valor) AndAlso CStr(valor).Trim().EndsWith(".sdf", StringComparison.OrdinalIgnoreCase) Then
                Dim ruta As String = CStr(valor).Trim().Replace("\", "/")
                If Path.IsPathRooted(ruta) AndAlso File.Exists(ruta) Then Return ruta
                Return Path.Combine(Carpeta(), Path.GetFileName(ruta))
            End If
            Return Nothing
        End Function

        ''' <summary>Whether the string names a server or a file at all.</summary>
        Public Function TieneOrigen(cadena As String) As Boolean
            Dim b As New Common.DbConnectionStringBuilder()
            b.ConnectionString = cadena
            Return b.ContainsKey("Data Source") OrElse b.ContainsKey("Server") OrElse b.ContainsKey("Initial Catalog") OrElse b.ContainsKey("Database")
        End Function

        ''' <summary>A new SQL CE WinCRM.sdf is made from scr.sql (the installer shipped it empty);
        ''' its CREATE DATABASE and USE lines are for a server and are left out.</summary>
        Public Sub CrearDesdeScript(archivo As String)
            Dim script As String = Path.Combine(Carpeta(), "scr.sql")
            If Not File.Exists(script) Then Throw New InvalidOperationException("No se encuentra " & script)
            Using cn As New OleDbConnection()
                cn.AbrirArchivo(archivo, True)
                For Each linea As String In File.ReadAllLines(script)
                    Dim l As String = linea.Trim()
                    If l = "" OrElse l.StartsWith("CREATE DATABASE", StringComparison.OrdinalIgnoreCase) OrElse l.StartsWith("USE ", StringComparison.OrdinalIgnoreCase) Then Continue For
                    Using cm As New OleDbCommand(l, cn)
                        cm.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub

        Public Function NuevaConexion(archivo As String) As SqliteConnection
            RegistrarFunciones()
            Dim cn As New SqliteConnection("Data Source=" & archivo & ";Journal Mode=WAL")
            cn.Open()
            ' Readers and a writer at once, as the server allows (winSAT and winCRM share the file).
            ' Journal Mode in the string: else Mono.Data.Sqlite's Open sets DELETE, which fails
            ' ("database is locked") while a form keeps its own connection open.
            If archivo <> ":memory:" Then
                Using cm As New SqliteCommand("PRAGMA journal_mode=WAL", cn)
                    cm.ExecuteNonQuery()
                End Using
                ' Each commit goes on into the file itself, as SQL CE writes the .sdf, so a copy of
                ' the file (frmCopiasSeguridad) holds it while forms keep connections open.
                Using cm As New SqliteCommand("PRAGMA wal_autocheckpoint=1", cn)
                    cm.ExecuteNonQuery()
                End Using
            End If
            Return cn
        End Function

#End Region

#Region "Column types"

        ''' <summary>Declared type of each column name in the database (lower case), read from
        ''' SQLite's own catalog and kept until a DDL statement changes it.</summary>
        Public Function Catalogo(cn As SqliteConnection, archivo As String) As Dictionary(Of String, String)
            Dim clave As String = If(archivo, "")
            Dim cat As Dictionary(Of String, String) = Nothing
            If Catalogos.TryGetValue(clave, cat) Then Return cat
            cat = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim tablas As New List(Of String)
            Using cm As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table'", cn)
                Using r = cm.ExecuteReader()
                    While r.Read()
                        tablas.Add(r.GetString(0))
                    End While
                End Using
            End Using
            For Each t As String In tablas
                Using cm As New SqliteCommand("PRAGMA table_info(""" & t.Replace("""", """""") & """)", cn)
                    Using r = cm.ExecuteReader()
                        While r.Read()
                            Dim nombre As String = Convert.ToString(r.GetValue(1))
                            Dim tipo As String = Convert.ToString(r.GetValue(2)).ToLowerInvariant()
                            ' A name used with a date or bit type anywhere keeps that type.
                            If Not cat.ContainsKey(nombre) OrElse EsFecha(tipo) OrElse EsBit(tipo) Then cat(nombre) = tipo
                        End While
                    End Using
                End Using
            Next
            Catalogos(clave) = cat
            Return cat
        End Function

        Public Sub OlvidarCatalogo(archivo As String)
            Catalogos.Remove(If(archivo, ""))
        End Sub

        Public Function EsFecha(tipo As String) As Boolean
            Return tipo IsNot Nothing AndAlso (tipo.Contains("date") OrElse tipo.Contains("time"))
        End Function

        Public Function EsBit(tipo As String) As Boolean
            Return tipo IsNot Nothing AndAlso (tipo = "bit" OrElse tipo.StartsWith("bool"))
        End Function

        Public Function EsTexto(tipo As String) As Boolean
            Return tipo IsNot Nothing AndAlso (tipo.Contains("char") OrElse tipo.Contains("text") OrElse tipo.Contains("clob"))
        End Function

        Public Function LeerFecha(s As String, ByRef fecha As Date) As Boolean
            Return Date.TryParseExact(s.Trim(), FormatosFecha, CultureInfo.InvariantCulture, DateTimeStyles.None, fecha)
        End Function

        ''' <summary>The value a parameter is stored with in SQLite: dates as ISO text, booleans as
        ''' 1/0, and text meant for a date or bit column converted the same way.</summary>
        Public Function ValorParaSQLite(valor As Object, tipoColumna As String) As Object
            If valor Is Nothing Then Return DBNull.Value
            If TypeOf valor Is Date Then Return CDate(valor).ToString(FormatoFecha, CultureInfo.InvariantCulture)
            If TypeOf valor Is Boolean Then Return If(CBool(valor), 1, 0)
            If TypeOf valor Is String Then
                Dim s As String = CStr(valor)
                Dim f As Date
                If EsFecha(tipoColumna) AndAlso LeerFecha(s, f) Then Return f.ToString(FormatoFecha, CultureInfo.InvariantCulture)
                If EsBit(tipoColumna) Then
                    If s.Equals("True", StringComparison.OrdinalIgnoreCase) Then Return 1
                    If s.Equals("False", StringComparison.OrdinalIgnoreCase) Then Return 0
                End If
            End If
            Return valor
        End Function

#End Region

#Region "Tokens"

        Public Function Tokens(sql As String) As List(Of Token)
            Dim lista As New List(Of Token)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            Dim ultimo As Integer = 0
            Dim espacio As Boolean = False
            While i < n
                If lista.Count > ultimo Then
                    lista(ultimo).Espacio = espacio
                    ultimo = lista.Count
                    espacio = False
                End If
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    espacio = True
                    i += 1
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                    espacio = True
                    While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                    espacio = True
                    Dim f As Integer = sql.IndexOf("*/", i + 2)
                    i = If(f < 0, n, f + 2)
                ElseIf c = "'"c Then
                    Dim j As Integer = i + 1
                    While j < n
                        If sql(j) = "'"c Then
                            If j + 1 < n AndAlso sql(j + 1) = "'"c Then j += 2 Else Exit While
                        Else
                            j += 1
                        End If
                    End While
                    lista.Add(New Token(TipoToken.Cadena, sql.Substring(i, Math.Min(j, n - 1) - i + 1)))
                    i = j + 1
                ElseIf c = "["c OrElse c = """"c Then
                    Dim cierre As Char = If(c = "["c, "]"c, """"c)
                    Dim j As Integer = sql.IndexOf(cierre, i + 1)
                    If j < 0 Then j = n - 1
                    lista.Add(New Token(TipoToken.Identificador, "[" & sql.Substring(i + 1, j - i - 1) & "]"))
                    i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                    lista.Add(New Token(TipoToken.Numero, sql.Substring(i, j - i)))
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "@"c OrElse sql(j) = "#"c OrElse sql(j) = "$"c) : j += 1 : End While
                    ' N'texto' is a Unicode literal in T-SQL: the N goes.
                    If j - i = 1 AndAlso (c = "N"c OrElse c = "n"c) AndAlso j < n AndAlso sql(j) = "'"c Then
                        i = j
                    Else
                        lista.Add(New Token(TipoToken.Palabra, sql.Substring(i, j - i)))
                        i = j
                    End If
                ElseIf c = "?"c Then
                    lista.Add(New Token(TipoToken.Parametro, "?"))
                    i += 1
                Else
                    Dim dos As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    If dos = "<=" OrElse dos = ">=" OrElse dos = "<>" OrElse dos = "!=" OrElse dos = "||" Then
                        lista.Add(Token.Sim(dos))
                        i += 2
                    Else
                        lista.Add(Token.Sim(c.ToString()))
                        i += 1
                    End If
                End If
            End While
            If lista.Count > ultimo Then lista(ultimo).Espacio = espacio
            Return lista
        End Function

        Public Function Unir(t As List(Of Token)) As String
            Dim sb As New StringBuilder()
            Dim anterior As Token = Nothing
            For Each tk As Token In t
                ' two words always need a space between them, wherever the rewrite moved them
                If anterior IsNot Nothing AndAlso (tk.Espacio OrElse (tk.Tipo <> TipoToken.Simbolo AndAlso anterior.Tipo <> TipoToken.Simbolo)) Then sb.Append(" "c)
                sb.Append(tk.Texto)
                anterior = tk
            Next
            Return sb.ToString()
        End Function

        Private Function Es(t As List(Of Token), i As Integer, texto As String) As Boolean
            Return i >= 0 AndAlso i < t.Count AndAlso t(i).Tipo <> TipoToken.Cadena AndAlso t(i).Tipo <> TipoToken.Identificador AndAlso t(i).Mayus = texto
        End Function

        ''' <summary>Index of the ) that closes the ( at i.</summary>
        Private Function Cierre(t As List(Of Token), i As Integer) As Integer
            Dim nivel As Integer = 0
            For j As Integer = i To t.Count - 1
                If Es(t, j, "(") Then nivel += 1
                If Es(t, j, ")") Then
                    nivel -= 1
                    If nivel = 0 Then Return j
                End If
            Next
            Return t.Count - 1
        End Function

        ''' <summary>Index of the ( that opens the ) at i.</summary>
        Private Function Apertura(t As List(Of Token), i As Integer) As Integer
            Dim nivel As Integer = 0
            For j As Integer = i To 0 Step -1
                If Es(t, j, ")") Then nivel += 1
                If Es(t, j, "(") Then
                    nivel -= 1
                    If nivel = 0 Then Return j
                End If
            Next
            Return 0
        End Function

        ''' <summary>The arguments of the call whose ( is at i, split at the top-level commas.</summary>
        Private Function Argumentos(t As List(Of Token), i As Integer) As List(Of List(Of Token))
            Dim args As New List(Of List(Of Token))
            Dim actual As New List(Of Token)
            Dim nivel As Integer = 0
            For j As Integer = i + 1 To Cierre(t, i) - 1
                If Es(t, j, "(") Then nivel += 1
                If Es(t, j, ")") Then nivel -= 1
                If nivel = 0 AndAlso Es(t, j, ",") Then
                    args.Add(actual) : actual = New List(Of Token)
                Else
                    actual.Add(t(j))
                End If
            Next
            args.Add(actual)
            Return args
        End Function

#End Region

#Region "Rewrite"

        ''' <summary>Statements that SQLite has no use for: the server's options and constraint checks.</summary>
        Public Function SinEfecto(t As List(Of Token)) As Boolean
            If t.Count = 0 OrElse Es(t, 0, "GO") Then Return True
            ' Every SET statement is dropped, so options such as SET IDENTITY_INSERT or SET
            ' DATEFORMAT change nothing here, unlike on SQL Server.
            If Es(t, 0, "SET") Then Return True
            ' An ALTER that adds a constraint without REFERENCES, such as a CHECK, DEFAULT or
            ' UNIQUE one, is dropped, so SQLite never enforces what SQL Server would.
            If Es(t, 0, "ALTER") AndAlso t.Exists(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "CONSTRAINT") AndAlso
                Not t.Exists(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "REFERENCES") Then Return True
            Return False
        End Function

        Public Function EsDDL(t As List(Of Token)) As Boolean
            Return Es(t, 0, "CREATE") OrElse Es(t, 0, "ALTER") OrElse Es(t, 0, "DROP") OrElse Es(t, 0, "EXEC") OrElse Es(t, 0, "EXECUTE")
        End Function

        ''' <summary>Turns one T-SQL statement into SQLite's dialect. The catalog gives the declared
        ''' type of each column, to know where a literal meets a date or bit column.</summary>
        Public Function Reescribir(sql As String, catalogo As Dictionary(Of String, String)) As SentenciaSQLite
            Dim t As List(Of Token) = Tokens(sql)
            Dim r As New SentenciaSQLite()

            ' [dbo].Tabla -> Tabla
            For i As Integer = t.Count - 2 To 0 Step -1
                If t(i).EsNombre AndAlso t(i).Nombre.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso Es(t, i + 1, ".") Then t.RemoveRange(i, 2)
            Next

            If Es(t, 0, "EXEC") OrElse Es(t, 0, "EXECUTE") Then
                ' EXEC sp_rename 'Tabla.Columna', 'Nuevo', 'COLUMN'
                If t.Count >= 4 AndAlso t(1).Nombre.Equals("sp_rename", StringComparison.OrdinalIgnoreCase) Then
                    ' A name with no dot gives the same part as both table and column, so an
                    ' sp_rename of a table becomes a column rename rather than the table rename
                    ' SQL Server makes; any argument after the new name is not read.
                    Dim partes As String() = t(2).Valor.Split("."c)
                    r.Texto = "ALTER TABLE [" & partes(0) & "] RENAME COLUMN [" & partes(partes.Length - 1) & "] TO [" & t(If(Es(t, 3, ","), 4, 3)).Valor & "]"
                    Return r
                End If
            End If

            If Es(t, 0, "ALTER") AndAlso Es(t, 1, "TABLE") Then
                ' ALTER TABLE x ADD PRIMARY KEY (a, b): SQLite can only add a unique index.
                Dim k As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "PRIMARY")
                If k > 0 AndAlso Es(t, k - 1, "ADD") Then
                    Dim tabla As String = t(2).Nombre
                    Dim cols As List(Of Token) = t.GetRange(k + 2, t.Count - k - 2)
                    ' Unlike a SQL Server primary key, a SQLite unique index lets its columns hold
                    ' NULL, and more than one row may have NULL there.
                    r.Texto = "CREATE UNIQUE INDEX IF NOT EXISTS [PK_" & tabla & "] ON [" & tabla & "] " & Unir(cols)
                    Return r
                End If
                ' ALTER TABLE h ADD CONSTRAINT f FOREIGN KEY(c) REFERENCES p (pc) ON DELETE CASCADE | SET NULL:
                ' SQLite cannot add a constraint; a trigger does what ON DELETE asks.
                Dim fk As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "FOREIGN")
                Dim rf As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "REFERENCES")
                If fk > 0 AndAlso rf > 0 Then
                    Dim hija As String = t(2).Nombre
                    Dim nombreFk As String = t(t.FindIndex(Function(x) x.Mayus = "CONSTRAINT") + 1).Nombre
                    Dim colHija As String = t(fk + 3).Nombre
                    Dim padre As String = t(rf + 1).Nombre
                    Dim colPadre As String = t(rf + 3).Nombre
                    Dim ond As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "DELETE")
                    ' With no ON DELETE nothing is created at all. Any action other than CASCADE,
                    ' NO ACTION included, gets the SET NULL trigger. The trigger acts only when a
                    ' parent row is deleted, so inserts and updates of the child are never checked
                    ' against the parent as SQL Server checks them.
                    If ond < 0 Then
                        r.Texto = Nothing
                    ElseIf Es(t, ond + 1, "CASCADE") Then
                        r.Texto = "CREATE TRIGGER IF NOT EXISTS [" & nombreFk & "] AFTER DELETE ON [" & padre & "] BEGIN DELETE FROM [" & hija & "] WHERE [" & colHija & "] = OLD.[" & colPadre & "]; END"
                    Else
                        r.Texto = "CREATE TRIGGER IF NOT EXISTS [" & nombreFk & "] AFTER DELETE ON [" & padre & "] BEGIN UPDATE [" & hija & "] SET [" & colHija & "] = NULL WHERE [" & colHija & "] = OLD.[" & colPadre & "]; END"
                    End If
                    Return r
                End If
            End If

            If Es(t, 0, "CREATE") AndAlso Es(t, 1, "TABLE") Then ReescribirCreateTable(t)

            ' @@IDENTITY / SCOPE_IDENTITY() -> last_insert_rowid(), NULL (as on the server) when the connection has inserted nothing
            For i As Integer = t.Count - 1 To 0 Step -1
                If Es(t, i, "@@IDENTITY") Then
                    ' @@IDENTITY and SCOPE_IDENTITY() become the same expression here, although
                    ' SQL Server tells them apart when a trigger inserts rows.
                    t(i) = Token.Pal("NULLIF(last_insert_rowid(), 0)")
                ElseIf Es(t, i, "SCOPE_IDENTITY") AndAlso Es(t, i + 1, "(") Then
                    t.RemoveRange(i, 3) : t.Insert(i, Token.Pal("NULLIF(last_insert_rowid(), 0)"))
                End If
            Next

            ' SELECT TOP (n) ... -> SELECT ... LIMIT n, at the end of the SELECT that holds it.
            For i As Integer = t.Count - 1 To 1 Step -1
                If Es(t, i, "TOP") AndAlso (Es(t, i - 1, "SELECT") OrElse Es(t, i - 1, "DISTINCT")) Then
                    Dim cuantos As List(Of Token)
                    If Es(t, i + 1, "(") Then
                        Dim c As Integer = Cierre(t, i + 1)
                        cuantos = t.GetRange(i + 2, c - i - 2)
                        t.RemoveRange(i, c - i + 1)
                    Else
                        cuantos = t.GetRange(i + 1, 1)
                        t.RemoveRange(i, 2)
                    End If
                    Dim fin As Integer = t.Count
                    Dim nivel As Integer = 0
                    For j As Integer = i To t.Count - 1
                        If Es(t, j, "(") Then nivel += 1
                        If Es(t, j, ")") Then
                            nivel -= 1
                            If nivel < 0 Then fin = j : Exit For
                        End If
                        If nivel = 0 AndAlso Es(t, j, ";") Then fin = j : Exit For
                    Next
                    t.Insert(fin, Token.Pal("LIMIT"))
                    t.InsertRange(fin + 1, cuantos)
                End If
            Next

            ' CONVERT(tipo, expr [, estilo]) -> CAST(expr AS tipo); style 103 is dd/mm/yyyy.
            For i As Integer = t.Count - 1 To 0 Step -1
                If Es(t, i, "CONVERT") AndAlso Es(t, i + 1, "(") Then
                    Dim args As List(Of List(Of Token)) = Argumentos(t, i + 1)
                    Dim c As Integer = Cierre(t, i + 1)
                    Dim nuevo As New List(Of Token)
                    ' Only style 103 is honoured. Any other style argument is dropped and the
                    ' value is simply CAST, whereas SQL Server would format it by that style.
                    If args.Count > 2 AndAlso args(2).Count = 1 AndAlso args(2)(0).Texto = "103" Then
                        nuevo.Add(Token.Pal("strftime")) : nuevo.Add(Token.Sim("(")) : nuevo.Add(Token.Literal("%d/%m/%Y")) : nuevo.Add(Token.Sim(","))
                        nuevo.AddRange(args(1)) : nuevo.Add(Token.Sim(")"))
                    Else
                        nuevo.Add(Token.Pal("CAST")) : nuevo.Add(Token.Sim("("))
                        nuevo.AddRange(args(1)) : nuevo.Add(Token.Pal("AS"))
                        nuevo.AddRange(args(0)) : nuevo.Add(Token.Sim(")"))
                    End If
                    t.RemoveRange(i, c - i + 1)
                    t.InsertRange(i, nuevo)
                End If
            Next

            ' (SELECT expr FROM ... FOR XML PATH('')) -> (SELECT group_concat(expr, '') FROM ...)
            For i As Integer = t.Count - 1 To 0 Step -1
                If Es(t, i, "FOR") AndAlso Es(t, i + 1, "XML") AndAlso Es(t, i + 2, "PATH") Then
                    t.RemoveRange(i, Cierre(t, i + 3) - i + 1)
                    Dim abre As Integer = Apertura(t, i)
                    If Es(t, abre + 1, "SELECT") Then
                        Dim desde As Integer = -1
                        Dim nivel As Integer = 0
                        For j As Integer = abre + 2 To i - 1
                            If Es(t, j, "(") Then nivel += 1
                            If Es(t, j, ")") Then nivel -= 1
                            If nivel = 0 AndAlso Es(t, j, "FROM") Then desde = j : Exit For
                        Next
                        If desde > 0 Then
                            t.Insert(desde, Token.Sim(")"))
                            t.Insert(desde, Token.Literal(""))
                            t.Insert(desde, Token.Sim(","))
                            t.Insert(abre + 2, Token.Sim("("))
                            t.Insert(abre + 2, Token.Pal("group_concat"))
                        End If
                    End If
                End If
            Next

            ' RIGHT(...) is a join keyword in SQLite: the function goes by another name there.
            For i As Integer = 0 To t.Count - 2
                If Es(t, i, "RIGHT") AndAlso Es(t, i + 1, "(") Then t(i) = New Token(TipoToken.Palabra, "TSQL_RIGHT") With {.Espacio = t(i).Espacio}
            Next

            ' a + b: string concatenation when one side is text; a date plus a time of day when
            ' a datetime column meets a text one.
            For i As Integer = t.Count - 2 To 1 Step -1
                If Es(t, i, "+") Then
                    Dim ini As Integer = InicioOperando(t, i - 1)
                    Dim fin As Integer = FinOperando(t, i + 1)
                    If ini < 0 OrElse fin < 0 Then Continue For
                    Dim izq As Char = Clase(t, ini, i - 1, catalogo)
                    Dim der As Char = Clase(t, i + 1, fin, catalogo)
                    ' Clase gives N to ? parameters and to columns the catalog does not type as
                    ' text. Adding two such text values therefore stays SQLite's numeric +, which
                    ' turns both sides into numbers, where SQL Server would join the strings.
                    If izq = "D"c AndAlso der = "S"c Then
                        Dim a As List(Of Token) = t.GetRange(ini, i - ini)
                        Dim b As List(Of Token) = t.GetRange(i + 1, fin - i)
                        t.RemoveRange(ini, fin - ini + 1)
                        Dim nuevo As List(Of Token) = Tokens("datetime(date(x) || ' ' || y)")
                        nuevo.RemoveAt(4) : nuevo.InsertRange(4, a)
                        nuevo.RemoveAt(nuevo.Count - 2) : nuevo.InsertRange(nuevo.Count - 1, b)
                        t.InsertRange(ini, nuevo)
                    ElseIf izq = "S"c OrElse der = "S"c Then
                        t(i) = Token.Sim("||")
                    End If
                End If
            Next

            ' Literals and ? parameters meeting a date or bit column.
            Dim columnas As Dictionary(Of Integer, String) = ColumnasDeInsert(t)
            Dim nParam As Integer = 0
            For i As Integer = 0 To t.Count - 1
                If t(i).Tipo <> TipoToken.Cadena AndAlso t(i).Tipo <> TipoToken.Parametro Then Continue For
                Dim col As String = Nothing
                If Not columnas.TryGetValue(i, col) Then col = ColumnaComparada(t, i)
                Dim tipo As String = Nothing
                If col IsNot Nothing Then catalogo.TryGetValue(col, tipo)
                If t(i).Tipo = TipoToken.Parametro Then
                    r.TiposParametros.Add(tipo)
                    nParam += 1
                ElseIf tipo IsNot Nothing Then
                    Dim nuevo As Object = ValorParaSQLite(t(i).Valor, tipo)
                    If TypeOf nuevo Is Integer Then
                        t(i) = New Token(TipoToken.Numero, CStr(nuevo))
                    ElseIf CStr(nuevo) <> t(i).Valor Then
                        t(i) = Token.Literal(CStr(nuevo))
                    End If
                End If
            Next

            r.Texto = Unir(t)
            Return r
        End Function

        ''' <summary>IDENTITY(1,1) becomes SQLite's INTEGER PRIMARY KEY AUTOINCREMENT; the
        ''' server's storage options go.</summary>
        Private Sub ReescribirCreateTable(t As List(Of Token))
            Dim conIdentidad As String = Nothing
            For i As Integer = t.Count - 1 To 0 Step -1
                If Es(t, i, "IDENTITY") Then
                    ' The seed and increment of IDENTITY(seed, increment) are dropped, so
                    ' numbering follows SQLite's AUTOINCREMENT (one above the largest rowid used)
                    ' whatever they were. The declared type, bigint for instance, becomes INTEGER.
                    If Es(t, i + 1, "(") Then t.RemoveRange(i, Cierre(t, i + 1) - i + 1) Else t.RemoveAt(i)
                    ' the type before it
                    Dim k As Integer = i - 1
                    If Es(t, k, ")") Then k = Apertura(t, k) - 1
                    conIdentidad = t(k - 1).Nombre
                    t(k) = Token.Pal("INTEGER PRIMARY KEY AUTOINCREMENT")
                    ' a PRIMARY KEY later in the same column definition
                    Dim j As Integer = i
                    While j < t.Count AndAlso Not Es(t, j, ",") AndAlso Not Es(t, j, ")")
                        If Es(t, j, "PRIMARY") AndAlso Es(t, j + 1, "KEY") Then t.RemoveRange(j, 2) Else j += 1
                    End While
                End If
            Next
            For i As Integer = t.Count - 1 To 0 Step -1
                If Es(t, i, "CLUSTERED") OrElse Es(t, i, "NONCLUSTERED") Then
                    t.RemoveAt(i)
                ElseIf Es(t, i, "WITH") AndAlso Es(t, i + 1, "(") Then
                    t.RemoveRange(i, Cierre(t, i + 1) - i + 1)
                ElseIf (Es(t, i, "ON") OrElse Es(t, i, "TEXTIMAGE_ON")) AndAlso i + 1 < t.Count AndAlso t(i + 1).EsNombre AndAlso t(i + 1).Nombre.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) Then
                    t.RemoveRange(i, 2)
                ElseIf Es(t, i, "(") AndAlso Es(t, i + 1, "MAX") AndAlso Es(t, i + 2, ")") Then
                    t.RemoveRange(i, 3)
                End If
            Next
            ' A table-level primary key on the identity column alone is already there.
            If conIdentidad IsNot Nothing Then
                For i As Integer = t.Count - 1 To 1 Step -1
                    If Es(t, i, "PRIMARY") AndAlso Es(t, i + 1, "KEY") AndAlso Es(t, i + 2, "(") Then
                        Dim c As Integer = Cierre(t, i + 2)
                        If c - i <= 5 AndAlso t(i + 3).Nombre.Equals(conIdentidad, StringComparison.OrdinalIgnoreCase) Then
                            Dim ini As Integer = If(Es(t, i - 2, "CONSTRAINT"), i - 2, i)
                            t.RemoveRange(ini, c - ini + 1)
                            If Es(t, ini - 1, ",") Then t.RemoveAt(ini - 1)
                        End If
                    End If
                Next
            End If
        End Sub

        Private Function InicioOperando(t As List(Of Token), i As Integer) As Integer
            If i < 0 Then Return -1
            If Es(t, i, ")") Then
                Dim a As Integer = Apertura(t, i)
                If a > 0 AndAlso t(a - 1).Tipo = TipoToken.Palabra AndAlso Not EsPalabraClave(t(a - 1)) Then Return a - 1
                Return a
            End If
            If t(i).EsNombre Then
                While i >= 2 AndAlso Es(t, i - 1, ".") AndAlso t(i - 2).EsNombre : i -= 2 : End While
                Return i
            End If
            If t(i).Tipo = TipoToken.Cadena OrElse t(i).Tipo = TipoToken.Numero OrElse t(i).Tipo = TipoToken.Parametro Then Return i
            Return -1
        End Function

        Private Function FinOperando(t As List(Of Token), i As Integer) As Integer
            If i >= t.Count Then Return -1
            If Es(t, i, "(") Then Return Cierre(t, i)
            If t(i).Tipo = TipoToken.Palabra AndAlso Es(t, i + 1, "(") Then Return Cierre(t, i + 1)
            If t(i).EsNombre Then
                While i + 2 < t.Count AndAlso Es(t, i + 1, ".") AndAlso t(i + 2).EsNombre : i += 2 : End While
                Return i
            End If
            If t(i).Tipo = TipoToken.Cadena OrElse t(i).Tipo = TipoToken.Numero OrElse t(i).Tipo = TipoToken.Parametro Then Return i
            Return -1
        End Function

        Private Function EsPalabraClave(tk As Token) As Boolean
            Return Array.IndexOf({"IN", "AND", "OR", "NOT", "ON", "WHERE", "SELECT", "FROM", "AS", "VALUES", "EXISTS", "THEN", "ELSE", "WHEN"}, tk.Mayus) >= 0
        End Function

        ''' <summary>S = text, D = date, N = other or unknown, for the operand t(ini..fin).</summary>
        Private Function Clase(t As List(Of Token), ini As Integer, fin As Integer, catalogo As Dictionary(Of String, String)) As Char
            Dim tk As Token = t(ini)
            If ini = fin Then
                If tk.Tipo = TipoToken.Cadena Then Return "S"c
                If tk.Tipo = TipoToken.Numero Then Return "N"c
            End If
            If tk.Tipo = TipoToken.Palabra AndAlso Es(t, ini + 1, "(") AndAlso fin = Cierre(t, ini + 1) Then
                If tk.Mayus = "CAST" Then
                    Dim tipo As String = t(fin - 1).Texto.ToLowerInvariant()
                    If Es(t, fin - 1, ")") Then tipo = t(Apertura(t, fin - 1) - 1).Texto.ToLowerInvariant()
                    Return If(EsTexto(tipo), "S"c, "N"c)
                End If
                Return If(Array.IndexOf(FuncionesTexto, tk.Mayus) >= 0, "S"c, "N"c)
            End If
            If Es(t, ini, "(") Then
                For j As Integer = ini + 1 To fin - 1
                    If t(j).Tipo = TipoToken.Cadena OrElse Es(t, j, "||") Then Return "S"c
                Next
                Return "N"c
            End If
            If t(fin).EsNombre Then
                Dim tipo As String = Nothing
                If catalogo.TryGetValue(t(fin).Nombre, tipo) Then
                    If EsFecha(tipo) Then Return "D"c
                    If EsTexto(tipo) Then Return "S"c
                End If
            End If
            Return "N"c
        End Function

        ''' <summary>For INSERT INTO t (c1, c2, ...) VALUES (v1, v2, ...): the column of each value
        ''' that is a single literal or ? parameter, by token index.</summary>
        Private Function ColumnasDeInsert(t As List(Of Token)) As Dictionary(Of Integer, String)
            Dim r As New Dictionary(Of Integer, String)
            If Not Es(t, 0, "INSERT") Then Return r
            Dim abre As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Simbolo AndAlso x.Texto = "(")
            Dim vals As Integer = t.FindIndex(Function(x) x.Tipo = TipoToken.Palabra AndAlso x.Mayus = "VALUES")
            If abre < 0 OrElse vals < abre OrElse Not Es(t, vals + 1, "(") Then Return r
            Dim cols As List(Of List(Of Token)) = Argumentos(t, abre)
            Dim nivel As Integer = 0
            Dim n As Integer = 0
            Dim inicioValor As Integer = vals + 2
            For j As Integer = vals + 2 To Cierre(t, vals + 1)
                If Es(t, j, "(") Then nivel += 1
                If nivel = 0 AndAlso (Es(t, j, ",") OrElse Es(t, j, ")")) Then
                    If j - inicioValor = 1 AndAlso n < cols.Count AndAlso cols(n).Count > 0 Then r(inicioValor) = cols(n)(cols(n).Count - 1).Nombre
                    n += 1
                    inicioValor = j + 1
                End If
                If Es(t, j, ")") Then nivel -= 1
            Next
            Return r
        End Function

        ''' <summary>The column a literal or parameter at i is compared with or assigned to:
        ''' col = x, x = col, col BETWEEN x AND y.</summary>
        Private Function ColumnaComparada(t As List(Of Token), i As Integer) As String
            If i >= 2 AndAlso t(i - 1).Tipo = TipoToken.Simbolo AndAlso Array.IndexOf(Comparadores, t(i - 1).Texto) >= 0 AndAlso t(i - 2).EsNombre Then Return t(i - 2).Nombre
            If i >= 2 AndAlso Es(t, i - 1, "BETWEEN") AndAlso t(i - 2).EsNombre Then Return t(i - 2).Nombre
            If i >= 4 AndAlso Es(t, i - 1, "AND") AndAlso Es(t, i - 3, "BETWEEN") AndAlso t(i - 4).EsNombre Then Return t(i - 4).Nombre
            If i + 2 < t.Count AndAlso t(i + 1).Tipo = TipoToken.Simbolo AndAlso Array.IndexOf(Comparadores, t(i + 1).Texto) >= 0 AndAlso t(i + 2).EsNombre Then
                Dim j As Integer = i + 2
                While j + 2 < t.Count AndAlso Es(t, j + 1, ".") AndAlso t(j + 2).EsNombre : j += 2 : End While
                Return t(j).Nombre
            End If
            Return Nothing
        End Function

#End Region

#Region "T-SQL functions SQLite lacks"

        Private Sub RegistrarFunciones()
            If FuncionesRegistradas Then Return
            SqliteFunction.RegisterFunction(GetType(FuncionRight))
            SqliteFunction.RegisterFunction(GetType(FuncionStuff))
            SqliteFunction.RegisterFunction(GetType(FuncionUpper))
            FuncionesRegistradas = True
        End Sub

#End Region

    End Module

    ''' <summary>RIGHT(texto, n)</summary>
    <SqliteFunction(Name:="TSQL_RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FuncionRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim n As Integer = Convert.ToInt32(args(1))
            ' A negative length gives an empty string here, where SQL Server's RIGHT raises an
            ' error.
            Return If(n >= s.Length, s, s.Substring(s.Length - Math.Max(n, 0)))
        End Function
    End Class

    ''' <summary>STUFF(texto, inicio, largo, nuevo)</summary>
    <SqliteFunction(Name:="STUFF", Arguments:=4, FuncType:=FunctionType.Scalar)>
    Friend Class FuncionStuff
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim ini As Integer = Convert.ToInt32(args(1)) - 1
            ' SQL Server's STUFF gives NULL for a start beyond the text, for a negative length,
            ' and for a NULL start or length. Here a start one past the end appends the new text,
            ' a negative length makes String.Remove throw, and a NULL start or length makes
            ' Convert.ToInt32 throw.
            If ini < 0 OrElse ini > s.Length Then Return DBNull.Value
            Dim largo As Integer = Math.Min(Convert.ToInt32(args(2)), s.Length - ini)
            Return s.Remove(ini, largo).Insert(ini, Convert.ToString(args(3)))
        End Function
    End Class

    ''' <summary>UPPER for every letter (SQLite's own changes only a-z, so LIKE on UPPER(...) would
    ''' miss ñ or accented letters).</summary>
    <SqliteFunction(Name:="UPPER", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FuncionUpper
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Convert.ToString(args(0), CultureInfo.InvariantCulture).ToUpperInvariant()
        End Function
    End Class

End Namespace
