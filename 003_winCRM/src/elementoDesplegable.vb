''' <summary>
''' An ERP entry of the combos of DatosEconomicos and frmListadoGestionCobros: the ERP's common
''' and exercise connection strings, its company name and the client code (or code column).
''' </summary>
Public Class elementoDesplegable

    Public Property CadenaComunes As String
    Public Property CadenaEjercicio As String
    Public Property Nombre As String
    Public Property CodigoCliente As String

    Public Overrides Function ToString() As String
        Return Nombre
    End Function

End Class
