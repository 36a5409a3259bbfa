''' <summary>
''' The DataSet the designer of frmListadoClientes creates. The code fills its tables by name
''' (Clientes, Actividades, Estados, Clasificaciones), so it predefines none.
''' </summary>
Public Class winCRMDataSet
    Inherits DataSet
End Class
