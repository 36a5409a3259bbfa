Imports System.Data.OleDb

''' <summary>
''' The client's card. The caller sets IdClienteSeleccionado, shows the form and then calls
''' MostrarClienteDesdeOtroFormulario.
''' </summary>
Public Class frmClientes

    Public IdClienteSeleccionado As Integer
    Friend NombreClienteSeleccionado As String

    Public Sub MostrarClienteDesdeOtroFormulario()
        Dim con As New OleDbConnection(baseDatosUtilizando)
        Dim da As New OleDbDataAdapter("SELECT * FROM Clientes WHERE IdCliente=?", con)
        da.SelectCommand.Parameters.AddWithValue("@IdCliente", IdClienteSeleccionado)
        Dim ds As New DataSet
        da.Fill(ds)
        If ds.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim cliente As DataRow = ds.Tables(0).Rows(0)
        NombreClienteSeleccionado = CadenaSiNull(cliente("NombreCliente"))
        txtNombreCliente.Text = NombreClienteSeleccionado
        txtNombreComercial.Text = CadenaSiNull(cliente("NombreComercial"))
        txtNif.Text = CadenaSiNull(cliente("Nif"))
        txtDireccion.Text = CadenaSiNull(cliente("Direccion"))
        txtCodigoPostal.Text = CadenaSiNull(cliente("CodigoPostal"))
        txtLocalidad.Text = CadenaSiNull(cliente("Localidad"))
        txtProvincia.Text = CadenaSiNull(cliente("Provincia"))
        txtEMail.Text = CadenaSiNull(cliente("EMail"))
        txtWeb.Text = CadenaSiNull(cliente("Web"))
        txtObservaciones.Text = CadenaSiNull(cliente("Observaciones"))
        Me.Text = "Cliente - " & NombreClienteSeleccionado
    End Sub

    Private Sub cmdTareas_Click(sender As Object, e As EventArgs) Handles cmdTareas.Click
        Dim fTareas As New frmTareas
        fTareas.IdClienteSeleccionado = IdClienteSeleccionado
        fTareas.NombreClienteSeleccionado = NombreClienteSeleccionado
        fTareas.ShowDialog()
    End Sub

    Private Sub cmdOportunidades_Click(sender As Object, e As EventArgs) Handles cmdOportunidades.Click
        Dim fOportunidades As New frmOportunidades
        fOportunidades.IdClienteSeleccionado = IdClienteSeleccionado
        fOportunidades.NombreClienteSeleccionado = NombreClienteSeleccionado
        fOportunidades.MdiParent = Me.MdiParent
        fOportunidades.Show()
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
End Class
