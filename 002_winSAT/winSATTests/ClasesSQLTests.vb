Imports winSAT

Public Class ClasesSQLTests

    <Fact>
    Public Sub Humo()
        Dim cnx As String = NuevaBDCRM("PruebaHumo")
        Assert.True(Clases.EnviaSQL("INSERT INTO Departamentos (NombreDepartamento, NotificarIncidencias) VALUES ('Soporte', 'True')", cnx))
        Dim ds As DataSet = Clases.SelectSQL("SELECT * FROM Departamentos", cnx)
        Assert.Equal(True, ds.Tables(0).Rows(0)("NotificarIncidencias"))
        Assert.Equal("1", Clases.LeeUnCampoSQL("SELECT TOP(1) IdDepartamento FROM Departamentos", cnx))
    End Sub

End Class
