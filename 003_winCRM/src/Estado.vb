''' <summary>
''' A stage of an Actividad (table Estados). Color holds the ARGB integer as text.
''' </summary>
Public Class Estado

    Public Property IdEstado As Integer
    Public Property NombreEstado As String
    Public Property Color As String
    Public Property Orden As Integer
    Public Property IdActividad As Integer

    Public Overrides Function ToString() As String
        Return NombreEstado
    End Function

End Class
