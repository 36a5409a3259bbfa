''' <summary>
''' Lists customers from the CLIENTES table and hands the chosen one back to the caller through two
''' Friend fields. Loading fills the list unfiltered. In the search box, Enter reloads the list with
''' a LIKE filter, Escape restores the full list and Down moves focus to the list. Enter or
''' double-click on the list, or the accept button, copies the selected Cliente's id and name into
''' the fields and closes the form, so the caller reads them afterwards. Cancel closes the form
''' without setting them.
''' </summary>
Public Class frmElegirCliente
    Friend IdClienteSeleccionado As Integer
    Friend NombreClienteSeleccionado As String

    Private Sub frmElegirCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarClientes()
    End Sub
    Public Sub CargarClientes(Optional ByVal FiltroSQL As String = "")
        lstClientes.Items.Clear()

        ' FiltroSQL is inserted as-is between the table name and ORDER BY, so it must be empty or
        ' a complete WHERE clause.
        Dim ds As DataSet = SelectSQL("SELECT IdCliente, NombreCliente, EMail FROM CLIENTES " & FiltroSQL & " ORDER BY NombreCliente", baseDatosUtilizando)

        For Each fila As DataRow In ds.Tables(0).Rows
            Dim unCliente As New Cliente
            unCliente.IdCliente = fila.Item("IdCliente")
            unCliente.NombreCliente = fila.Item("NombreCliente")
            unCliente.EMail = CadenaSiNull(fila.Item("EMail"))

            ' The Cliente object itself is stored, so the selection handlers can read IdCliente
            ' and NombreCliente back from SelectedItem.
            Me.lstClientes.Items.Add(unCliente)
        Next
    End Sub
    Private Sub txtBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscar.KeyDown
        ' The text is upper-cased, then every vowel, accented or not, becomes "_", the
        ' single-character LIKE wildcard. For example, "josé" becomes "JOSÉ" and then "J_S_",
        ' which matches both "JOSE" and "JOSÉ".
        Dim Texto As String = UCase(txtBuscar.Text)
        Texto = SustituirVocales(Texto)
        ' Doubling single quotes keeps a name such as O'Neill inside the SQL string literal.
        Texto = Replace(Texto, "'", "''")

        If e.KeyCode = Keys.Enter Then
            ' When the text is empty, Enter leaves the current list unchanged. The search checks
            ' both NombreCliente and NombreComercial.
            If Texto <> "" Then CargarClientes(" WHERE NombreCliente LIKE '%" & Texto & "%' OR NombreComercial LIKE '%" & Texto & "%'")
            If lstClientes.Items.Count > 0 Then lstClientes.SelectedIndex = 0
        ElseIf e.KeyCode = Keys.Escape Then
            txtBuscar.Clear()
            CargarClientes()
        ElseIf e.KeyCode = Keys.Down Then
            If Me.lstClientes.Items.Count > 0 Then Me.lstClientes.SelectedIndex = 0

            lstClientes.Focus()
        End If
    End Sub
    Function SustituirVocales(ByVal Texto As String) As String
        Texto = Replace(Texto, "a", "_")
        Texto = Replace(Texto, "e", "_")
        Texto = Replace(Texto, "i", "_")
        Texto = Replace(Texto, "o", "_")
        Texto = Replace(Texto, "u", "_")
        Texto = Replace(Texto, "á", "_")
        Texto = Replace(Texto, "é", "_")
        Texto = Replace(Texto, "í", "_")
        Texto = Replace(Texto, "ó", "_")
        Texto = Replace(Texto, "ú", "_")
        Texto = Replace(Texto, "A", "_")
        Texto = Replace(Texto, "E", "_")
        Texto = Replace(Texto, "I", "_")
        Texto = Replace(Texto, "O", "_")
        Texto = Replace(Texto, "U", "_")
        Texto = Replace(Texto, "Á", "_")
        Texto = Replace(Texto, "É", "_")
        Texto = Replace(Texto, "Í", "_")
        Texto = Replace(Texto, "Ó", "_")
        Texto = Replace(Texto, "Ú", "_")
        Return Texto
    End Function

    Private Sub lstClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles lstClientes.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter with nothing selected does nothing and keeps the form open.
            If lstClientes.SelectedItem Is Nothing Then Exit Sub
            IdClienteSeleccionado = lstClientes.SelectedItem.IdCliente
            NombreClienteSeleccionado = lstClientes.SelectedItem.NombreCliente
            Me.Close()
        End If
    End Sub

    Private Sub lstClientes_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstClientes.MouseDoubleClick
        If lstClientes.SelectedItem Is Nothing Then Exit Sub
        IdClienteSeleccionado = lstClientes.SelectedItem.IdCliente
        NombreClienteSeleccionado = lstClientes.SelectedItem.NombreCliente
        Me.Close()
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If lstClientes.SelectedItem IsNot Nothing Then
            IdClienteSeleccionado = lstClientes.SelectedItem.IdCliente
            NombreClienteSeleccionado = lstClientes.SelectedItem.NombreCliente
            Me.Close()
        Else
            ' The form stays open until a customer is chosen or cancel is pressed.
            MsgBox("Debe seleccionar un cliente.")
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
