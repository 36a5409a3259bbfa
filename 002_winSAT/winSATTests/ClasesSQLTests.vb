Imports winSAT

''' <summary>The error paths of winSAT's data helpers (Clases) that every job rests on.</summary>
Public Class ClasesSQLTests

    <Fact>
    Public Sub ErroresDeCadaAyudante()
        Dim cnx As String = NuevaBDCRM("PruebaErrores")
        Dim sinBD As String = Servidor & "Initial Catalog=NoExiste;"
        Assert.False(Clases.EnviaSQL("INSERT INTO NoHay (a) VALUES (1)", cnx))
        Assert.False(Clases.EnviaSQL("SELECT 1", sinBD))
        Assert.Null(Clases.SelectSQL("SELEC * FROM Tareas", cnx))
        Assert.Null(Clases.SelectSQL("SELECT * FROM Tareas", sinBD))
        ' LeeUnCampoSQL shows the error in a MsgBox and returns "".
        Dim resultado As String = Nothing
        Assert.Equal(1, CerrandoDialogos(Sub() resultado = Clases.LeeUnCampoSQL("SELECT Nada FROM Tareas", cnx)))
        Assert.Equal("", resultado)
    End Sub

End Class
