Imports System.Data.OleDb

''' <summary>
''' Read-only summary of one client: its main fields and its contacts.
''' </summary>
Public Class frmResumenCliente
    ''' <summary>
    ''' The only input. Every field and contact is read by this id in Load.
    ''' </summary>
    Private mIdCliente As Integer

    Public Sub New(ByVal IdCliente As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        mIdCliente = IdCliente
    End Sub

    Private Sub frmResumenCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reads from baseDatosUtilizando, the database the program is working with, not from the
        ' ERP connection that frmDatosPrevision uses.
        Dim con As New OleDbConnection(baseDatosUtilizando)
        Dim ds As New DataSet

        Dim daCliente As New OleDbDataAdapter("SELECT NombreCliente, NombreComercial, Nif, Direccion, Localidad, EMail FROM Clientes WHERE IdCliente=?", con)
        daCliente.SelectCommand.Parameters.AddWithValue("@IdCliente", mIdCliente)
        daCliente.Fill(ds, "Clientes")

        ' Contacts are sorted by Linea, so the grid follows line numbers, not the order the rows
        ' were inserted.
        Dim daContactos As New OleDbDataAdapter("SELECT Persona, Cargo, Telefono, Email FROM ContactosClientes WHERE IdCliente=? ORDER BY Linea", con)
        daContactos.SelectCommand.Parameters.AddWithValue("@IdCliente", mIdCliente)
        daContactos.Fill(ds, "ContactosClientes")

        ' With no matching client, the text boxes and title keep their designer values, but the
        ' contacts grid is still bound to the empty table.
        If ds.Tables("Clientes").Rows.Count > 0 Then
            Dim cliente As DataRow = ds.Tables("Clientes").Rows(0)
            txtNombreCliente.Text = CadenaSiNull(cliente("NombreCliente"))
            txtNombreComercial.Text = CadenaSiNull(cliente("NombreComercial"))
            txtNif.Text = CadenaSiNull(cliente("Nif"))
            txtDireccion.Text = CadenaSiNull(cliente("Direccion"))
            txtLocalidad.Text = CadenaSiNull(cliente("Localidad"))
            txtEMail.Text = CadenaSiNull(cliente("EMail"))
            Me.Text = "Resumen del cliente - " & txtNombreCliente.Text
        End If
        dgvContactos.DataSource = ds.Tables("ContactosClientes")
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub
End Class
