''' <summary>
''' Fills a combo box with departments from the Departamentos table and returns the chosen id to the
''' caller through IdADevolver; Cancel sets it to 0.
''' </summary>
Public Class frmElegirDepartamento
    Friend IdADevolver As Integer

    Private Sub frmElegirDepartamento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDepartamentos()
    End Sub

    Public Sub CargarDepartamentos()
        cboDepartamento.Items.Clear()

        ' Sorting by name in the query sets the order of the combo box items.
        Dim rs As DataSet = SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos ORDER BY NombreDepartamento", CADENA_CONEXION_SQL, True)

        For Each fila As DataRow In rs.Tables(0).Rows
            Dim dpto As New Departamento
            dpto.IdDepartamento = CStr(fila("IdDepartamento"))
            dpto.NombreDepartamento = Trim(CStr(fila("NombreDepartamento")))

            Dim Elemento As New Telerik.WinControls.UI.RadListDataItem()
            Elemento.Text = dpto.NombreDepartamento
            ' The item stores the whole Departamento as its value so the accept handler can read
            ' the id back.
            Elemento.Value = dpto
            cboDepartamento.Items.Add(Elemento)
        Next

        cboDepartamento.SelectedIndex = 0
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Value is typed Object, so IdDepartamento is resolved late-bound at run time.
        Me.IdADevolver = cboDepartamento.SelectedItem.Value.IdDepartamento
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.IdADevolver = 0
        Me.Close()
    End Sub
End Class
