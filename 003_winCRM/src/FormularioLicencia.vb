''' <summary>
''' First-run registration: keeps the user's data and registers it with the licensing service,
''' whose answer is the encrypted code frmIntroducirLicencia checks the typed licence against.
''' </summary>
Public Class FormularioLicencia

    ''' <summary>
    ''' Every field is required; trimming means a field of only spaces counts as empty, and nothing
    ''' is saved until all four pass.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If txtNombre.Text.Trim = "" Or txtEmail.Text.Trim = "" Or txtEmpresa.Text.Trim = "" Or txtTelefono.Text.Trim = "" Then
            MsgBox("Rellene todos los campos para registrarse.", MsgBoxStyle.Exclamation, NOMBRE_APLICACION)
            Exit Sub
        End If

        My.Settings.Nombre = txtNombre.Text.Trim
        My.Settings.Email = txtEmail.Text.Trim
        My.Settings.Empresa = txtEmpresa.Text.Trim
        My.Settings.Telefono = txtTelefono.Text.Trim
        My.Settings.FechaInstalacion = Today
        ' Saved before the service is called, so the user's data is kept even when the
        ' registration then fails.
        My.Settings.Save()

        Dim CodigoEncriptado As String = ""
        Try
            Dim wsCliente As New WS.ws_gestionContrasenasSoapClient
            ' CadenaSiNull turns a Nothing answer into "", the same value left when the call
            ' throws, so both cases reach the failure branch below.
            CodigoEncriptado = CadenaSiNull(wsCliente.nuevoUsuarioPasarelaPago(My.Settings.Nombre, My.Settings.Email, 0))
        Catch ex As Exception
            If EnDesarrollo Then MsgBox("EN DESARROLLO" + vbCr & vbLf + ex.ToString)
        End Try

        If CodigoEncriptado <> "" Then
            ' Stored only when non-empty; frmIntroducirLicencia checks the typed licence against
            ' this code.
            My.Settings.CodigoEncriptado = CodigoEncriptado
            My.Settings.Save()
            MsgBox("Registro completado. Recibirá por email su número de licencia; introdúzcalo la próxima vez que abra winCRM.", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Else
            MsgBox("El servicio de licencias no ha aceptado el registro. Póngase en contacto con el distribuidor. El programa se cerrará.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End If
        ' The form closes after either outcome.
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
