''' <summary>
''' An opportunity type (table Actividades). ToString gives the name shown in the lists.
''' </summary>
Public Class Actividad

    Public Property IdActividad As Integer
    Public Property NombreActividad As String

    Public Overrides Function ToString() As String
        Return NombreActividad
    End Function

End Class
