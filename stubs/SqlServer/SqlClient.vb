' STAND-IN for System.Data.SqlClient. No SQL Server runs here: these are the OleDb stand-ins under
' the SqlClient names the programs use (frmProcesos runs scr.sql through them), working on SQLite
' files in the program folder (see TSql.vb).
Imports System.Data.OleDb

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

    End Class

End Namespace
