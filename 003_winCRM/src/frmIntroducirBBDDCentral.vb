''' <summary>
''' Edits the central database connection (BDDWinCRMGeneral) and whether the program works
''' connected to it (EstadoConexion).
''' </summary>
Public Class frmIntroducirBBDDCentral

    Private Sub frmIntroducirBBDDCentral_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtBDDWinCRMGeneral.Text = My.Settings.BDDWinCRMGeneral
        chkConectado.Checked = My.Settings.EstadoConexion = TipoConexion.Online
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        My.Settings.BDDWinCRMGeneral = txtBDDWinCRMGeneral.Text
        If chkConectado.Checked Then
            My.Settings.EstadoConexion = TipoConexion.Online
        Else
            My.Settings.EstadoConexion = TipoConexion.Offline
        End If
        My.Settings.Save()

        ' The same choice of database that frmLogin and frmConfiguracion make.
        If My.Settings.EstadoConexion = TipoConexion.Online Then
            baseDatosUtilizando = My.Settings.BDDWinCRMGeneral
        Else
            baseDatosUtilizando = My.Settings.BDD
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
