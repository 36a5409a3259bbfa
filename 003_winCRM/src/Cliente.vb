''' <summary>
''' ToString gives the client's name for display in list controls.
''' </summary>
Public Class Cliente

    Public Property IdCliente As Integer
    Public Property NombreCliente As String
    Public Property EMail As String

    Public Overrides Function ToString() As String
        Return NombreCliente
    End Function

End Class
