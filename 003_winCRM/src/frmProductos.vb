Imports System.Data.OleDb


Public Class frmProductos
    'Coleccion Datarow que contiene el producto actual seleccionado en la base de datos
    Dim ProductoSeleccionado() As DataRow

    Dim IdProductoSeleccionado As Integer
    Dim con As OleDbConnection
    Dim scbComandosSQL As OleDbCommandBuilder
    Dim daProductos As OleDbDataAdapter
    Dim winCRMDataset As DataSet


    Public Sub VaciarCampos()
        txtNombreProducto.Clear()
        txtDescripcionProducto.Clear()
    End Sub

    ''' <summary>
    ''' True is browse mode: search, list and New/Edit/Delete are on and the fields are read-only.
    ''' False is edit mode, where only Save and Cancel are on.
    ''' </summary>
    Public Sub Bloquear(ByVal TrueOrFalse As Boolean)
        txtBuscarProductos.Enabled = TrueOrFalse
        lstProductos.Enabled = TrueOrFalse
        txtNombreProducto.ReadOnly = TrueOrFalse
        txtDescripcionProducto.ReadOnly = TrueOrFalse
        cmdNuevo.Enabled = TrueOrFalse
        cmdEditar.Enabled = TrueOrFalse
        cmdEliminar.Enabled = TrueOrFalse
        cmdGuardar.Enabled = Not TrueOrFalse
        cmdCancelar.Enabled = Not TrueOrFalse
    End Sub

    Private Sub frmProductos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Bloquear(True)
        'Conexión con OleDb
        con = New OleDbConnection
        con.ConnectionString = My.Settings.BDD   'Ruta de la cadena de conexión. Esta definida en Configuración de la solución.
        ' One connection is opened here and used by every later load and save, until the form closes.
        con.Open()
        winCRMDataset = New DataSet("winCRMDataset")
        'Llenar lista productos
        CargarProductos()
        IdProductoSeleccionado = 0 '0 indica nada seleccionado
        'Primer producto como seleccionado
        If lstProductos.Items.Count > 0 Then
            lstProductos.SelectedIndex = 0
        End If

    End Sub
    Public Sub CargarProductos(Optional ByVal FiltroSQL As String = "")
        ' Rows from the previous load are removed first. Otherwise Fill would add to them, and the
        ' list would show products outside the new filter.
        If winCRMDataset.Tables("Productos") IsNot Nothing Then
            winCRMDataset.Tables("Productos").Clear()
        End If
        lstProductos.Items.Clear() 'Vacía la lista de productos para cargar los nuevos
        ' FiltroSQL goes between the table name and ORDER BY, so it must begin with a space, e.g.
        ' " WHERE ...". The command builder writes its insert, update and delete commands from
        ' this SELECT.
        daProductos = New OleDbDataAdapter("SELECT * FROM Productos" & FiltroSQL & " ORDER BY NombreProducto", con)
        scbComandosSQL = New OleDbCommandBuilder(daProductos)
        ' Loads the key and column schema along with the data.
        daProductos.MissingSchemaAction = MissingSchemaAction.AddWithKey
        daProductos.Fill(winCRMDataset, "Productos")
        Dim dtProductos As DataTable = winCRMDataset.Tables("Productos")
        Dim drProductos As DataRow
        For Each drProductos In dtProductos.Rows
            lstProductos.Items.Add(drProductos("NombreProducto").ToString())
        Next
    End Sub

    Function Guardar() As Boolean
        ' A value above 0 means a loaded row is being edited; 0 means a new row. Only new rows are
        ' checked for an empty name.
        If IdProductoSeleccionado > 0 Then 'En caso de un registro ya cargado, se actualiza
            ProductoSeleccionado(0)("NombreProducto") = txtNombreProducto.Text
            ProductoSeleccionado(0)("ObservacionesProducto") = txtDescripcionProducto.Text
        Else 'Nuevo registro

            'Verifica que el nombre del producto no quede vacío
            If txtNombreProducto.Text <> "" Then
                Dim dr As DataRow
                dr = winCRMDataset.Tables("Productos").NewRow
                dr.Item("NombreProducto") = txtNombreProducto.Text
                dr.Item("ObservacionesProducto") = txtDescripcionProducto.Text
                winCRMDataset.Tables("Productos").Rows.Add(dr)
            Else
                MsgBox("El nombre del producto no puede estar vacío")
                Return False
            End If
        End If
        ' Sends every pending added, modified or deleted row of the table, not just the current
        ' one.
        daProductos.Update(winCRMDataset, "Productos")
        Return True
    End Function

    Sub Cancelar()
        VaciarCampos()
        'Carga el primer producto de la lista (de nuevo aunque ya estuviera seleccionado)
        If lstProductos.Items.Count > 0 Then
            lstProductos.SelectedIndex = -1
            lstProductos.SelectedIndex = 0
        End If
    End Sub

    Sub Cerrar()
        Me.Close()
    End Sub

    Private Sub cmdNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click
        VaciarCampos()
        ' 0 makes Guardar insert a new row instead of updating.
        IdProductoSeleccionado = 0
        Bloquear(False)
        txtNombreProducto.Focus()
    End Sub

    Private Sub cmdEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditar.Click
        Bloquear(False)
        txtNombreProducto.Focus()
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click
        If lstProductos.SelectedItem Is Nothing Then Exit Sub
        If MsgBox("¿Está seguro de querer eliminar el producto " & ProductoSeleccionado(0)("NombreProducto") & "?", vbQuestion + vbYesNo) = vbYes Then
            ' Finds the row to delete by name, with apostrophes doubled as in the list selection.
            winCRMDataset.Tables("Productos").Select("NombreProducto='" & Replace(ProductoSeleccionado(0)("NombreProducto").ToString, "'", "''") & "'")(0).Delete()
            Try
                daProductos.Update(winCRMDataset, "Productos")
            Catch ex As Exception

            End Try

            CargarProductos()
        Else
            MsgBox("No será eliminado ningún registro", vbInformation)
        End If

    End Sub

    Private Sub cmdGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGuardar.Click
        If Guardar() = True Then
            Bloquear(True)
            CargarProductos()
            ' The list was just reloaded with no selection, so selecting index 0 raises
            ' SelectedIndexChanged and sets the id again.
            IdProductoSeleccionado = 0
            'Carga el primer producto de la lista de productos
            If lstProductos.Items.Count > 0 Then
                lstProductos.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Cancelar()
        Bloquear(True)
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        Cerrar()

    End Sub

    Private Sub frmProductos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load goes with the form, however it is closed.
        con.Close()
    End Sub

    Private Sub lstProductos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProductos.SelectedIndexChanged
        ' The list is also emptied on reloads, with nothing selected then.
        If lstProductos.SelectedItem Is Nothing Then Exit Sub

        ' Rows are found by name, not by id, so with duplicate names the first match wins.
        ' Apostrophes are doubled so names like O'Neil do not break the Select expression.
        ProductoSeleccionado = winCRMDataset.Tables("Productos").Select("NombreProducto='" & Replace(lstProductos.SelectedItem.ToString, "'", "''") & "'")
        IdProductoSeleccionado = CInt(ProductoSeleccionado(0)("IdProducto"))


        txtNombreProducto.Text = ProductoSeleccionado(0)("NombreProducto").ToString
        txtDescripcionProducto.Text = ProductoSeleccionado(0)("ObservacionesProducto").ToString

    End Sub

    Private Sub txtBuscarProductos_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBuscarProductos.KeyDown
        ' The text is uppercased, then matched anywhere in the name through the % on both sides.
        ' With an empty box, Enter keeps the current list.
        Dim FiltroNombre As String = UCase(txtBuscarProductos.Text) 'Uppercase al dato ingresado por el usuario
        If e.KeyCode = Keys.Enter Then 'Al precionar la tecla ENTER
            If FiltroNombre <> "" Then
                CargarProductos(" WHERE NombreProducto LIKE '%" & Replace(FiltroNombre, "'", "''") & "%'")
            End If
            IdProductoSeleccionado = 0 'No hay ningún producto seleccionado, luego de la búsqueda
            'Primer producto como seleccionado (de nuevo aunque ya lo estuviera)
            If lstProductos.Items.Count > 0 Then
                lstProductos.SelectedIndex = -1
                lstProductos.SelectedIndex = 0
            End If
        ElseIf e.KeyCode = Keys.Escape Then 'Al precionar la tecla ESCAPE
            txtBuscarProductos.Clear()
            CargarProductos()
        ElseIf e.KeyCode = Keys.Down Then 'Flecha hacia abajo
            'Carga el primer producto de la lista de productos
            If lstProductos.Items.Count > 0 Then
                lstProductos.SelectedIndex = 0
            End If
            lstProductos.Focus()

        End If
    End Sub

    Private Sub lstProductos_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstProductos.KeyDown
        If e.KeyCode = Keys.Escape Then 'Al precionar la tecla ESCAPE
            txtBuscarProductos.Focus()
            txtBuscarProductos.Clear()
            CargarProductos()
        End If

    End Sub
End Class
