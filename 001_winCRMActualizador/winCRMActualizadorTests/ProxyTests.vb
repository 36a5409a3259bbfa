Public Class ProxyTests
    <Fact>
    Public Sub ProxyTypeExists()
        Assert.NotNull(GetType(winCRM_Actualizador.WS.ws_gestionContrasenasSoapClient))
    End Sub
End Class
