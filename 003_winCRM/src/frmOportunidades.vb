' Manages one client's opportunities: rows of ClientesProductos that link the client to a product
' and carry free-text Observaciones. Products are filled into the Productos table of a DataSet
' over a connection kept open while the form lives, and listed by name only. The client's
' opportunities are read with a data reader on a short-lived connection and listed as
' ClienteProducto objects. Inserts, updates and deletes each run one SQL command on their own
' connection, after which the lists are reloaded. IdClienteSeleccionado must be set before the
' form loads, and the two selection ids decide whether Guardar updates, inserts or does nothing.
Imports System.Data.OleDb

Public Class frmOportunidades

    ''' <summary>
    ''' Set by the caller before the form loads; every query and command on ClientesProductos is
    ''' scoped to this client id.
    ''' </summary>
    Friend IdClienteSeleccionado As Integer
    ''' <summary>
    ''' Used only in the window title.
    ''' </summary>
    Friend NombreClienteSeleccionado As String
    Private ProductoSeleccionado As DataRow()
    ''' <summary>
    ''' Product id to insert as a new opportunity; 0 means no product has been chosen.
    ''' </summary>
    Private IdProductoSeleccionado As Integer
    Private con As OleDbConnection
    Private daProductos As OleDbDataAdapter
    Private daClientesProductos As OleDbDataAdapter
    Private scbComandosSQLClientesProductos As OleDbCommandBuilder
    Private winCRMDataset As DataSet
    ''' <summary>
    ''' Holds the IdProducto of the selected opportunity, which together with the client id
    ''' identifies its ClientesProductos row; any value above 0 makes Guardar update instead of
    ''' insert.
    ''' </summary>
    Private IdClienteProductoSeleccionado As Integer

    ' VaciarCampos() -> Procedimiento para vaciar los campos del formulario
    Public Sub VaciarCampos()
        ' Only the opportunities list is emptied; the products list keeps its items.
        lstOportunidades.Items.Clear()
        txtDescripcionOportunidad.Clear()
        txtBuscarProductos.Clear()
        txtBuscarProductos.Focus()
    End Sub

    ' Bloquear(TrueOrFalse As Boolean) -> Procedimiento para Desbloquear/Bloquear los campos 
    ' del formulario
    Public Sub Bloquear(ByVal TrueOrFalse As Boolean)
        ' True is browse mode: search, both lists, Editar and Eliminar usable, the description
        ' read-only, and Guardar and Cancelar disabled; False reverses every one of these.
        txtBuscarProductos.Enabled = TrueOrFalse
        lstProductos.Enabled = TrueOrFalse
        txtDescripcionOportunidad.ReadOnly = TrueOrFalse
        lstOportunidades.Enabled = TrueOrFalse
        cmdEditar.Enabled = TrueOrFalse
        cmdEliminar.Enabled = TrueOrFalse
        cmdGuardar.Enabled = Not (TrueOrFalse)
        cmdCancelar.Enabled = Not (TrueOrFalse)
    End Sub

    ' CargarProductos(FiltroSQL As String) -> Procedimiento para mostrar la lista de
    ' Productos que pasaremos para crear oportunidades
    Public Sub CargarProductos(Optional ByVal FiltroSQL As String = "")
        ' Fill adds rows to an existing table, so the rows of the previous load are removed first
        ' or they would be listed again; on the first call the table does not exist yet.
        If winCRMDataset.Tables("Productos") IsNot Nothing Then winCRMDataset.Tables("Productos").Clear()
        lstProductos.Items.Clear()
        ' FiltroSQL must begin with a space, e.g. " WHERE NombreProducto LIKE '%ABC%'" gives
        ' "SELECT * FROM Productos WHERE NombreProducto LIKE '%ABC%' ORDER BY NombreProducto".
        daProductos = New OleDbDataAdapter("SELECT * FROM Productos" & FiltroSQL & " ORDER BY NombreProducto", con)
        daProductos.Fill(winCRMDataset, "Productos")

        Dim NuevasFilas As DataTable
        Dim NuevaFila As DataRow
        NuevasFilas = winCRMDataset.Tables("Productos")
        For Each NuevaFila In NuevasFilas.Rows
            ' Only the name is listed; CrearOportunidad recovers the product id by looking this
            ' name up in the DataTable.
            lstProductos.Items.Add((NuevaFila("NombreProducto").ToString))
        Next
    End Sub

    ' CargarClientesProductos(FiltroSQL As String) -> Procedimiento para mostrar la lista
    ' de Oportunidades para el cliente
    Public Sub CargarClientesProductos(Optional ByVal FiltroSQL As String = "")
        lstOportunidades.Items.Clear()

        ' Abrimos una conexión con la base de datos
        Dim ConexionBDD As New System.Data.OleDb.OleDbConnection
        ' This connection is separate from con and is opened and closed within this call.
        ConexionBDD.ConnectionString = My.Settings.BDD
        ConexionBDD.Open()
        Dim Comando As New OleDbCommand
        Comando.Connection = ConexionBDD

        Dim DR As OleDbDataReader
        Comando.CommandText = "SELECT " &
                                "ClientesProductos.IdCliente, " &
                                "ClientesProductos.IdProducto, " &
                                "Productos.NombreProducto, " &
                                "ClientesProductos.Observaciones " &
                                "FROM ClientesProductos INNER JOIN Productos ON ClientesProductos.IdProducto=Productos.IdProducto " &
                                "WHERE IdCliente=" & IdClienteSeleccionado & " " &
                                "ORDER BY Productos.NombreProducto ASC"
        DR = Comando.ExecuteReader

        Dim TmpClienteProducto As ClienteProducto
        Do While DR.Read
            TmpClienteProducto = New ClienteProducto
            TmpClienteProducto.IdCliente = DR("IdCliente")
            TmpClienteProducto.IdProducto = DR("IdProducto")
            TmpClienteProducto.NombreProducto = DR("NombreProducto")
            TmpClienteProducto.Observaciones = DR("Observaciones")
            ' The whole object is stored as the list item so the selection handler can read its
            ' ids and Observaciones back.
            lstOportunidades.Items.Add(TmpClienteProducto)
        Loop
        DR.Close()
        Comando.Dispose()
        ConexionBDD.Close()
    End Sub

    ' CrearOportunidad() -> Procedimiento para pasar un producto a la columna de Oportunidad,
    ' identificando el Producto con IdProducto
    Public Sub CrearOportunidad()
        ' Comprobar si el Productos está seleccionado
        If lstProductos.SelectedIndex >= 0 Then
            ' Obtenemos la fila seleccionada con la instrucción SELECT del DataTable
            ProductoSeleccionado = winCRMDataset.Tables("Productos").Select("NombreProducto='" & Replace(lstProductos.SelectedItem.ToString, "'", "''") & "'")
            ' When several products share the selected name, the id of the first matching row is
            ' used.
            IdProductoSeleccionado = ProductoSeleccionado(0)("IdProducto")
            ' A new opportunity: not the one selected in the list, nor its description.
            IdClienteProductoSeleccionado = 0
            ' Guardar binds the text box as Observaciones, so the new row is inserted with an
            ' empty description.
            txtDescripcionOportunidad.Clear()

            ' Guardamos en la tabla ClientesProductos la oportunidad
            Guardar()

            ' iIcializar la tabla y actualizar el formulario
            CargarClientesProductos()
        End If
    End Sub

    ' Guardar() As Boolean -> Guardamos una nueva oportunidad o modificamos una existente
    Public Function Guardar() As Boolean
        ' Determinar el acceso o o instrucción SQL
        Dim InstruccionSQL As String

        ' Modificar oportunidad
        If IdClienteProductoSeleccionado > 0 Then
            ' The UPDATE branch needs the selected opportunity's product id; e.g. with client 3
            ' and product 7 the statement ends "WHERE IdCliente=3 AND IdProducto=7".
            InstruccionSQL = "UPDATE ClientesProductos SET Observaciones=? "
            InstruccionSQL &= "WHERE IdCliente=" & IdClienteSeleccionado & " AND "
            InstruccionSQL &= "IdProducto=" & IdClienteProductoSeleccionado

            ' Nueva oportunidad
        ElseIf IdProductoSeleccionado > 0 Then
            InstruccionSQL = "INSERT INTO ClientesProductos (IdCliente, IdProducto, Observaciones) VALUES ("
            InstruccionSQL &= IdClienteSeleccionado & ", "
            InstruccionSQL &= IdProductoSeleccionado & ", "
            InstruccionSQL &= "?)"

        Else
            ' With neither an opportunity nor a product selected there is nothing to save, and the
            ' caller gets False.
            Return False
        End If

        ' Abrimos una conexión con la base de datos
        Dim ConexionBDD As New System.Data.OleDb.OleDbConnection
        ConexionBDD.ConnectionString = My.Settings.BDD
        ConexionBDD.Open()
        Dim Comando As New OleDbCommand
        Comando.Connection = ConexionBDD
        Comando.CommandText = InstruccionSQL
        ' OleDb matches parameters by position, not name, so this single value fills the single ?
        ' in either statement.
        Comando.Parameters.AddWithValue("@Observaciones", txtDescripcionOportunidad.Text)

        Try
            Comando.ExecuteNonQuery()
        Catch ex As Exception
            ' A database error is only shown; the function still returns True once a statement was
            ' built.
            MsgBox(ex.ToString)
        End Try

        Comando.Dispose()
        ConexionBDD.Close()

        Return True
    End Function

    Private Sub frmOportunidades_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Places the form at the top-left corner of the screen.
        Me.Left = 0
        Me.Top = 0

        Me.Text = "Oportunidades - " & NombreClienteSeleccionado

        con = New OleDb.OleDbConnection
        con.ConnectionString = My.Settings.BDD
        ' This connection is left open and is reused by every daProductos.Fill while the form is
        ' open; it is closed with the form.
        con.Open()

        ' This does not use the DataSet, so it can run before the DataSet exists.
        CargarClientesProductos()

        ' Cargamos el dataset
        winCRMDataset = New DataSet("winCRMDataset")

        ' Must follow the DataSet's creation, since CargarProductos reads its tables.
        CargarProductos()
        IdProductoSeleccionado = 0

        If lstOportunidades.Items.Count > 0 Then
            ' Selecting the first opportunity raises SelectedIndexChanged, which fills the
            ' description and IdClienteProductoSeleccionado.
            lstOportunidades.SelectedIndex = 0
        End If

        Bloquear(True)
    End Sub

    ' txtBuscarProductos_KeyDown(Obj, e As KeyEventArgs)
    Private Sub txtBuscarProductos_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBuscarProductos.KeyDown
        Dim ValorTexto As String
        ' Apostrophes are doubled below so the typed text stays inside the SQL string literal.
        ValorTexto = UCase(txtBuscarProductos.Text)

        'Presionamos Intro? -> Buscar
        If e.KeyCode = Keys.Enter Then
            ' Enter with an empty box leaves the current list as it is.
            If ValorTexto <> "" Then
                CargarProductos(" WHERE NombreProducto LIKE '%" & Replace(ValorTexto, "'", "''") & "%'")
            End If
            ' A new search drops any product chosen before it; the first result is then
            ' highlighted.
            IdProductoSeleccionado = 0
            If lstProductos.Items.Count > 0 Then lstProductos.SelectedIndex = 0
            'closeonescape
        ElseIf e.KeyCode = Keys.Escape Then
            txtBuscarProductos.Clear()
            CargarProductos()
            'FlechaAbajo
        ElseIf e.KeyCode = Keys.Down Then
            ' Arrow down moves from the search box into the results, starting at the first
            ' product.
            If lstProductos.Items.Count > 0 Then lstProductos.SelectedIndex = 0
            lstProductos.Focus()
        End If
    End Sub

    Private Sub lstProductos_KeyDown(sender As Object, e As KeyEventArgs) Handles lstProductos.KeyDown
        ' Cerrar al pulsar Escape
        If e.KeyCode = Keys.Escape Then
            ' Escape in the list returns to the search box and restores the full, unfiltered
            ' product list.
            txtBuscarProductos.Focus()
            txtBuscarProductos.Clear()
            CargarProductos()
        End If
    End Sub

    Private Sub lstProductos_DoubleClick(sender As Object, e As EventArgs) Handles lstProductos.DoubleClick
        CrearOportunidad()
    End Sub

    Private Sub cmdCrearOportunidad_Click(sender As Object, e As EventArgs) Handles cmdCrearOportunidad.Click
        CrearOportunidad()
    End Sub

    Private Sub lstOportunidades_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOportunidades.SelectedIndexChanged
        ' Cleared first so the box stays empty when the selection is removed.
        txtDescripcionOportunidad.Clear()
        If lstOportunidades.SelectedIndex >= 0 Then
            Dim UnClienteProducto As ClienteProducto
            UnClienteProducto = lstOportunidades.SelectedItem
            txtDescripcionOportunidad.Text = UnClienteProducto.Observaciones
            ' Selecting an opportunity arms Guardar for an UPDATE and tells cmdEliminar which row
            ' to delete.
            IdClienteProductoSeleccionado = UnClienteProducto.IdProducto

        End If
    End Sub

    Private Sub cmdEditar_Click(sender As Object, e As EventArgs) Handles cmdEditar.Click
        If lstOportunidades.SelectedIndex >= 0 Then
            Dim UnClienteProducto As ClienteProducto
            UnClienteProducto = lstOportunidades.SelectedItem
            ' Re-read from the current selection so the update targets exactly the highlighted
            ' opportunity.
            IdClienteProductoSeleccionado = UnClienteProducto.IdProducto

            Bloquear(False)

            txtDescripcionOportunidad.Focus()
        Else
            MsgBox("Ha de seleccionar una oportunidad para poder modificarla")
        End If
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click
        If IdClienteProductoSeleccionado > 0 Then
            If MsgBox("¿Seguro que quiere eliminar la la oportunidad seleccionada para este cliente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim ComandoSQL As String
                ' The row is identified by client and product, the same key the UPDATE uses.
                ComandoSQL = "DELETE FROM ClientesProductos WHERE IdCliente=" & IdClienteSeleccionado & " AND IdProducto=" & IdClienteProductoSeleccionado
                ' Abrimos una conexión con la base de datos
                Dim ConexionBDD As New System.Data.OleDb.OleDbConnection
                ConexionBDD.ConnectionString = My.Settings.BDD
                ConexionBDD.Open()
                Dim Comando As New OleDbCommand
                Comando.Connection = ConexionBDD
                Comando.CommandText = ComandoSQL
                Try
                    Comando.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Error al guardar: " & ex.ToString)
                End Try

                Comando.Dispose()
                ConexionBDD.Close()

                VaciarCampos()
                CargarClientesProductos()
                ' Reloads the full product list, dropping any search filter.
                CargarProductos()
                IdProductoSeleccionado = 0
                ' With both ids at 0 a later Guardar returns False instead of touching the deleted
                ' row.
                IdClienteProductoSeleccionado = 0
                If lstProductos.Items.Count > 0 Then lstProductos.SelectedIndex = 0
            Else
                MsgBox("No se eliminará ninguna oportunidad")
            End If
        Else
            MsgBox("No hay ninguna ninguna oportunidad seleccionada")
        End If
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' Update or insert is chosen by the ids held at this moment, not by the button pressed.
        Guardar()
        CargarClientesProductos()

        ' Bloquear la pantalla
        Bloquear(True)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Nothing is written; the list is reloaded from the database and the form returns to
        ' browse mode.
        CargarClientesProductos()
        Bloquear(True)
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub frmOportunidades_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The connection opened on load goes with the form, however it is closed.
        con.Close()
    End Sub
End Class
