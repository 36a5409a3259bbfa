''' <summary>
''' First-run registration. It keeps the user's data for the licence flow in frmLogin and sends the
''' registration to the licensing service, which mails the licence number to the user and answers
''' with its encrypted form only: that answer is what frmIntroducirLicencia checks the typed number
''' against next time. No licence number is made, shown or kept here.
''' </summary>
Public Class FormularioLicencia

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
        My.Settings.Save()

        Dim CodigoEncriptado As String = ""
        Try
            Dim wsCliente As New WS.ws_gestionContrasenasSoapClient
            CodigoEncriptado = CadenaSiNull(wsCliente.nuevoUsuarioPasarelaPago(My.Settings.Nombre, My.Settings.Email, 0))
        Catch ex As Exception
            If EnDesarrollo Then MsgBox("EN DESARROLLO" + vbCr & vbLf + ex.ToString)
        End Try

        If CodigoEncriptado <> "" Then
            My.Settings.CodigoEncriptado = CodigoEncriptado
            My.Settings.Save()
            MsgBox("Registro completado. Recibirá por email su número de licencia; introdúzcalo la próxima vez que abra winCRM.", MsgBoxStyle.Information, NOMBRE_APLICACION)
        Else
            MsgBox("El servicio de licencias no ha aceptado el registro. Póngase en contacto con el distribuidor. El programa se cerrará.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
