''' <summary>
''' An opportunity: a product offered to a client (table ClientesProductos). ToString gives the
''' product name shown in the list.
''' </summary>
Public Class ClienteProducto

    Public Property IdCliente As Integer
    Public Property IdProducto As Integer
    Public Property NombreProducto As String
    Public Property Observaciones As String

    Public Overrides Function ToString() As String
        Return NombreProducto
    End Function

End Class
