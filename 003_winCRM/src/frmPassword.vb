''' <summary>
''' Asks for the current technician's password. Temp becomes True only when it is right; the
''' caller resets Temp before showing the form.
''' </summary>
Public Class frmPassword

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim Contraseña As String = CadenaSiNull(CampoTecnico("Contraseña", "NombreTecnico", My.Settings.Tecnico))

        ' Checked as frmLogin does: no password stored and none typed, or the stored one is the
        ' typed one encrypted.
        If (Contraseña = "" And txtContraseña.Text = "") Or Contraseña = encriptar(txtContraseña.Text.Replace("'", "''")) Then
            Temp = True
            Me.Close()
        Else
            MsgBox("La contraseña es incorrecta.", MsgBoxStyle.Critical, NOMBRE_APLICACION)
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
