' Lists the date, duration, technician and observations of tasks whose ids arrive as one
' semicolon-separated string. The constructor stores that string, and the Load handler passes it
' to CargarTareasPadre, which builds the query, runs it through SelectSQL and binds the first
' table.
Imports Telerik.WinControls.UI
Imports System.Data
Public Class frmListadoTareasPadre
    Dim m_IdTareasPadre As String

    Sub New(ByVal IdTareasPadre As String)
        InitializeComponent()
        m_IdTareasPadre = IdTareasPadre
    End Sub

    Private Sub frmListadoTareasPadre_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarTareasPadre(m_IdTareasPadre)
    End Sub

    Public Sub CargarTareasPadre(ByVal IdsTareas As String)
        If dgvTareasPadre.DataSource IsNot Nothing Then
            dgvTareasPadre.DataSource = Nothing
            dgvTareasPadre.Refresh()
        End If
        
        Dim strSQL As String = ""
        Dim strWHERE As String = ""
        Dim dts As DataSet

        ' WHERE 1<>1 matches nothing, so each id adds an OR clause; with no valid ids no rows
        ' return.
        strSQL = "SELECT CONVERT(nvarchar(10), Fecha, 103) as Fecha, DuracionTexto as Duración, Tecnicos.NombreTecnico as Técnico, Observaciones FROM Tareas INNER JOIN Tecnicos 
                     ON Tareas.IdTecnico=Tecnicos.IdTecnico WHERE 1<>1"
        ' Index 0 is skipped: "x;12;15" yields " OR IdTarea=12 OR IdTarea=15".
        For i As Integer = 1 To IdsTareas.Split(";").Count - 1
            Dim lngIdTarea As Long
            ' Non-numeric pieces add no clause.
            If Long.TryParse(IdsTareas.Split(";")(i), lngIdTarea) Then
                strSQL = strSQL & " OR IdTarea=" & lngIdTarea
            End If
        Next
        strSQL = strSQL & " ORDER BY IdTarea DESC"

        dts = SelectSQL(strSQL, CADENA_CONEXION_SQL, True)

        Try
            dgvTareasPadre.DataSource = dts.Tables(0)
            ' These names must match the SQL aliases.
            dgvTareasPadre.Columns("Fecha").Width = 35
            dgvTareasPadre.Columns("Duración").Width = 25
            dgvTareasPadre.Columns("Técnico").Width = 35

            For Each col As GridViewDataColumn In dgvTareasPadre.Columns
                col.AllowSort = False
            Next

        Catch ex As Exception
        End Try
    End Sub
End Class
