''' <summary>
''' ToString gives the department name, so setting a combo's Text to the name selects it.
''' </summary>
Public Class Departamento

    Public Property IdDepartamento As Integer
    Public Property NombreDepartamento As String

    Public Overrides Function ToString() As String
        Return NombreDepartamento
    End Function

End Class
