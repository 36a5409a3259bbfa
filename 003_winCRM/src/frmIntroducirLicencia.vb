Imports System
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography

Public Class frmIntroducirLicencia

    ''' <summary>
    ''' Set to True only after a matching code has been saved, and to False on a mismatch; it stays
    ''' False when the form closes through the reset button.
    ''' </summary>
    Public ActivacionCorrecta As Boolean = False

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        MsgBox("El programa se cerrará.", MsgBoxStyle.Information)
        End
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        Dim NumLicencia As String = txtLicencia.Text
        ' The entered number is joined with Module1.ClaveEncriptacion and hashed, then compared
        ' with the stored hash; both strings are lowercase hex, so the comparison is exact text
        ' equality.
        Dim StrPass As String = MD5EncryptPass(NumLicencia & Module1.ClaveEncriptacion)


        If StrPass = My.Settings.CodigoEncriptado Then
            'Guarda el nuevo codigo encriptado
            StrPass = NumLicencia & My.Settings.FechaInstalacion & Module1.ClaveEncriptacion
            My.Settings.CodigoEncriptado = MD5EncryptPass(StrPass)
            My.Settings.CodigoLicencia = NumLicencia

            ' Without Save the changed settings would not persist past this run.
            My.Settings.Save()

            MsgBox("Código de licencia correcto. Gracias por adquirir winCRM.", MsgBoxStyle.Information)
            ActivacionCorrecta = True
            Me.Close()

        Else
            'Devuelve codigo incorrecto.
            MsgBox("Código de licencia incorrecto. El programa se cerrará.", MsgBoxStyle.Critical)
            ActivacionCorrecta = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the MD5 digest of the UTF-8 bytes as lowercase hex; 16 bytes give 32 characters.
    ''' </summary>
    Function MD5EncryptPass(ByVal StrPass As String) As String

        Dim Password As String
        Dim md5 As MD5CryptoServiceProvider
        Dim bpassword() As Byte
        Dim bhash() As Byte
        Dim st As String
        Dim x As Integer


        st = ""
        md5 = New MD5CryptoServiceProvider()
        bpassword = System.Text.Encoding.UTF8.GetBytes(StrPass)
        bhash = md5.ComputeHash(bpassword)
        md5.Clear()

        ' Generate Hash
        For x = 0 To bhash.Length - 1
            ' ToString("x") drops the leading zero, so byte 10 gives "a", padded to "0a".
            st &= bhash(x).ToString("x").PadLeft(2, "0"c)
        Next

        Password = st

        MD5EncryptPass = Password

    End Function


    Private Sub cmdResetearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetearSettings.Click
        Dim StrRespuesta As New DialogResult
        StrRespuesta = MsgBox("Haga click en Sí para volver a introducir los datos de registro en la próxima ejecución. El programa se cerrará.", MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)

        ' Only Yes clears the settings; No or Cancel leave them unchanged and keep the form open.
        If StrRespuesta = Windows.Forms.DialogResult.Yes Then

            My.Settings.CodigoEncriptado = ""
            My.Settings.CodigoLicencia = ""

            My.Settings.Save()

            Me.Close()

        End If

    End Sub


End Class
