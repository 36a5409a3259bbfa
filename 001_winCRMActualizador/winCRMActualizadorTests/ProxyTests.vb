Imports System.IO

' The 001 proxy built as winCRM builds it (New WS.ws_gestionContrasenasSoapClient, endpoint from winCRM.exe.config),
' against the licence-server stand-in started here: every kind of answer comes back refused.
Public Class ProxyTests
    <Fact>
    Public Sub ElServidorDeLicenciasRechazaCadaRespuesta()
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim servicio As Process = Process.Start(New ProcessStartInfo(Path.Combine(dir, "LicenseService.exe")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            servicio.StandardOutput.ReadLine() ' listening
            Dim winCRM As AppDomain = AppDomain.CreateDomain("winCRM", Nothing, New AppDomainSetup With {.ApplicationBase = dir, .ConfigurationFile = Path.Combine(dir, "winCRM.exe.config")})
            Try
                Dim r As Object() = CType(winCRM.CreateInstanceAndUnwrap(GetType(Llamadas).Assembly.FullName, GetType(Llamadas).FullName), Llamadas).Llamar()
                Assert.Equal(New Object() {"", False, 0, 0}, r)
            Finally
                AppDomain.Unload(winCRM)
            End Try
        Finally
            servicio.Kill()
        End Try
    End Sub
End Class

' Runs in an AppDomain whose configuration file is winCRM's, as frmLogin does.
Public Class Llamadas
    Inherits MarshalByRefObject

    Public Function Llamar() As Object()
        Dim wsCliente As New WS.ws_gestionContrasenasSoapClient
        wsCliente.sumarCRMInstalado("X")
        Return {wsCliente.comprobarAutorizado("X"), wsCliente.actualizarSioNo("1.4", "X"), wsCliente.numeroCRMInstalados("X"), wsCliente.obtenerDatosLogin("u", "p").Tables.Count}
    End Function
End Class
