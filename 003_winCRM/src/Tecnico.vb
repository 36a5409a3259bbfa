''' <summary>
''' A technician. Codigo is IdTecnico as text: FrmTecnicos uses Codigo, the task forms IdTecnico.
''' ToString gives the name, so setting a combo's Text to the name selects it.
''' </summary>
Public Class Tecnico

    Public Property IdTecnico As Integer
    Public Property Nombre As String
    Public Property EMail As String
    Public Property PuedeTrabajarDesconectado As Boolean
    Public Property RecibirEmailResidente As Boolean
    Public Property PuedeAccederReporting As Boolean
    Public Property Administrador As Boolean
    Public Property NombreUsuario As String
    Public Property Contraseña As String
    Public Property VendedorEW As String

    Public Property Codigo As String
        Get
            Return CStr(IdTecnico)
        End Get
        Set(value As String)
            IdTecnico = CInt(value)
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Nombre
    End Function

End Class
