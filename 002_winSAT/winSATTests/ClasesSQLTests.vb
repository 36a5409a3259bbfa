Imports winSAT

''' <summary>The error paths of winSAT's data helpers (Clases) that every job rests on.</summary>
Public Class ClasesSQLTests

    <Fact>
    Public Sub ErroresDeCadaAyudante()
        EnHilo(Sub()
                   NuevaBD(0)
                   Dim cnx As String = Global.winSAT.My.Settings.BDDWinCRMGeneral
                   Dim sinBD As String = "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI;Initial Catalog=NoExiste"
                   Assert.False(Clases.EnviaSQL("INSERT INTO NoHay (a) VALUES (1)", cnx))
                   Assert.False(Clases.EnviaSQL("SELECT 1", sinBD))
                   Assert.Null(Clases.SelectSQL("SELEC * FROM Tareas", cnx))
                   Assert.Null(Clases.SelectSQL("SELECT * FROM Tareas", sinBD))
                   ' LeeUnCampoSQL shows the error in a MsgBox and returns "".
                   Dim r As New Respuestas()
                   Assert.Equal("", Clases.LeeUnCampoSQL("SELECT Nada FROM Tareas", cnx))
                   Assert.Single(r.Vistos)
               End Sub)
    End Sub

End Class
