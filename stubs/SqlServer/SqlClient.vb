' STAND-IN for System.Data.SqlClient. No SQL Server runs here: these are the OleDb stand-ins under
' the SqlClient names the programs use (frmProcesos runs scr.sql through them; the ERP helpers read
' and write the ERP's databases), working on SQLite files in the program folder (see TSql.vb).
Imports System.Data.OleDb
Imports Mono.Data.Sqlite

Namespace Global.System.Data.SqlClient

    Public Class SqlConnection
        Inherits OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub

    End Class

    Public Class SqlCommand
        Inherits OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As SqlConnection)
            MyBase.New(cmdText, connection)
        End Sub

        Public Shadows Function ExecuteReader() As SqlDataReader
            Return DirectCast(MyBase.ExecuteReader(), SqlDataReader)
        End Function

        Friend Overrides Function NuevoLector(cm As SqliteCommand, lector As SqliteDataReader, cerrar As OleDbConnection) As OleDbDataReader
            Return New SqlDataReader(cm, lector, cerrar)
        End Function

    End Class

    Public Class SqlDataReader
        Inherits OleDbDataReader

        Friend Sub New(cm As SqliteCommand, lector As SqliteDataReader, cerrar As OleDbConnection)
            MyBase.New(cm, lector, cerrar)
        End Sub

    End Class

    Public Class SqlDataAdapter
        Inherits OleDbDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As SqlConnection)
            MyBase.New(selectCommandText, selectConnection)
        End Sub

    End Class

End Namespace
