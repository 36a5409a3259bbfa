''' <summary>
''' A client classification. ToString must give exactly NombreClasificacion: the callers put it
''' into SQL as the classification's key.
''' </summary>
Public Class Clasificacion

    Public Property NombreClasificacion As String

    Public Overrides Function ToString() As String
        Return NombreClasificacion
    End Function

End Class
