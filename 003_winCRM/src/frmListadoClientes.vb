' Lists CRM clients in a grid and narrows the list by name, activity, activity state and any
' number of checked classifications. Load opens the connection settings, fills the activity and
' classification pickers and shows every client. Each filter control then rebuilds a SQL string in
' ObtenerCadenaSQL and passes it to CargarDatos, which refills the shared "Clientes" table in
' WinCRMDataSet. The activity picker must change before the state picker has entries, because
' states are loaded per activity. Double-clicking a row or pressing cmdIrA opens that client, by
' its hidden IdCliente, in another MDI child.
Imports System.Data.OleDb
Public Class frmListadoClientes
    ''' <summary>
    ''' Only its connection string is set here; the adapters below receive it without opening it
    ''' themselves.
    ''' </summary>
    Dim con As OleDbConnection
    Dim daClientes As OleDbDataAdapter
    Dim scbComandosSQLClientes As OleDbCommandBuilder

    ''' <summary>
    ''' True makes the grid read-only with light yellow rows and enables cmdRecargar; False makes it
    ''' editable with white rows and disables that button.
    ''' </summary>
    Public Sub Bloquear(ByVal TrueOrFalse As Boolean)
        Me.dgvClientes.ReadOnly = TrueOrFalse
        If TrueOrFalse = True Then
            Me.dgvClientes.RowsDefaultCellStyle.BackColor = Color.LightYellow
        Else
            Me.dgvClientes.RowsDefaultCellStyle.BackColor = Color.White
        End If

        Me.cmdRecargar.Enabled = TrueOrFalse
    End Sub
    ''' <summary>
    ''' Builds a SELECT with optional joins and AND clauses after "WHERE 1=1", so every filter can
    ''' be appended with a leading AND whether or not the others are present.
    ''' </summary>
    Public Function ObtenerCadenaSQL() As String
        Dim filtroNombre As String = UCase(Me.txtFiltroNombre.Text.Replace("'", "''"))
        Dim filtroActividad As String = ""
        Dim filtroEstado As String = ""
        Dim filtroClasificacion As String = ""
        Dim filtroCompletoActividad As String = ""
        Dim filtroCompletoEstado As String = ""
        Dim joinActividadEstado As String = ""
        Dim joinClasificacion As String = ""
        Dim filtroCompletoNombre As String = ""
        Dim cadenaSQL As String

        ' Index 0 is the blank entry that CargarActividades adds first, so only a real activity
        ' sets the filter.
        If Me.cboActidades.SelectedIndex > 0 Then
            Dim actividadSeleccionada As Actividad = Me.cboActidades.SelectedItem
            filtroActividad = actividadSeleccionada.IdActividad
        End If
        If filtroActividad <> "" Then
            joinActividadEstado = " INNER JOIN ClientesActividades ON Clientes.IdCliente=ClientesActividades.IdCliente "
            filtroCompletoActividad = " AND ClientesActividades.IdActividad=" & filtroActividad & " "
        End If

        If Me.cboEstados.SelectedIndex > 0 Then
            Dim estadoSeleccionado As Estado = Me.cboEstados.SelectedItem
            filtroEstado = estadoSeleccionado.IdEstado
        End If
        ' Both the activity and state filters assign the same join text to one variable, so
        ' choosing both still adds ClientesActividades only once.
        If filtroEstado <> "" Then
            joinActividadEstado = " INNER JOIN ClientesActividades ON Clientes.IdCliente=ClientesActividades.IdCliente "
            filtroCompletoEstado = " AND ClientesActividades.IdEstado=" & filtroEstado & " "
        End If

        ' With "A" and "B" checked this gives " AND (Clasificacion='A' OR Clasificacion='A' OR
        ' Clasificacion='B' ) "; the repeated first term leaves the match unchanged, and the
        ' parentheses keep the ORs from escaping the other AND clauses.
        If Me.cboClasificaciones.CheckedItems.Count > 0 Then
            filtroClasificacion = filtroClasificacion & " AND (Clasificacion='" & Me.cboClasificaciones.CheckedItems.First.ToString.Replace("'", "''") & "'"
            joinClasificacion = " INNER JOIN ClientesClasificaciones ON Clientes.IdCliente=ClientesClasificaciones.IdCliente "
        End If
        For Each clasificacion As Telerik.WinControls.UI.RadCheckedListDataItem In cboClasificaciones.CheckedItems
            filtroClasificacion = filtroClasificacion & " OR " + "Clasificacion='" + clasificacion.ToString().Replace("'", "''") + "' "
        Next

        If filtroClasificacion <> "" Then
            filtroClasificacion = filtroClasificacion + ") "
        End If

        ' filtroNombre was already upper-cased with quotes doubled, so "o'neil" becomes O''NEIL
        ' and is matched as a substring of either name, compared in upper case.
        If filtroNombre <> "" Then
            filtroCompletoNombre = " AND (UPPER(NombreCliente) LIKE '%" & UCase(filtroNombre) & "%' OR UPPER(NombreComercial) LIKE '%" & UCase(filtroNombre) & "%') "
        End If

        cadenaSQL = ""
        cadenaSQL = "SELECT ProximaFecha, Clientes.IdCliente, NombreCliente as Nombre, "
        cadenaSQL = cadenaSQL & "SUBSTRING(NombreComercial,1,25) as [Nombre Comercial], Localidad, "
        ' NombreComercial is cut to its first 25 characters for display.
        cadenaSQL = cadenaSQL & "EMail as Email, Observaciones FROM CLIENTES " & joinClasificacion & joinActividadEstado
        cadenaSQL = cadenaSQL & "WHERE 1=1 " & filtroCompletoNombre & filtroClasificacion & filtroCompletoActividad & filtroCompletoEstado
        ' The joins return one row per matching activity or classification, so a client with two
        ' matching classifications would appear twice; grouping on every selected client column
        ' collapses those back to one row.
        cadenaSQL = cadenaSQL & "group by clientes.idcliente, clientes.proximafecha, clientes.nombrecliente, clientes.nombrecomercial, "
        cadenaSQL = cadenaSQL & "clientes.localidad, clientes.email, clientes.observaciones ORDER BY NombreCliente"

        Return cadenaSQL
    End Function
    ''' <summary>
    ''' The default query has no joins or filters and is used only at load.
    ''' </summary>
    Public Sub CargarDatos(Optional ByVal CadenaSQL As String = "SELECT ProximaFecha, IdCliente,NombreCliente as Nombre, SUBSTRING(NombreComercial,1,25) as [Nombre Comercial], Localidad,  EMail as Email, Observaciones FROM CLIENTES ORDER BY NombreCliente")
        ' Clearing first keeps Fill from adding the new result to rows left by the previous query.
        If WinCRMDataSet.Tables("Clientes") IsNot Nothing Then
            WinCRMDataSet.Tables("Clientes").Clear()

        End If

        Dim TablaClientes As New DataTable
        daClientes = New OleDbDataAdapter(CadenaSQL, con)
        scbComandosSQLClientes = New OleDbCommandBuilder(daClientes)
        ' AddWithKey brings the key information from the source into the table schema, as the
        ' command builder needs it to generate update commands.
        daClientes.MissingSchemaAction = MissingSchemaAction.AddWithKey
        daClientes.Fill(WinCRMDataSet, "Clientes")
        TablaClientes = WinCRMDataSet.Tables("Clientes")
        Me.dgvClientes.DataSource = TablaClientes

        'Configuro algunos aspectos del DataGrid
        Me.dgvClientes.Columns("Observaciones").Width = 75
        ' IdCliente stays in the grid, hidden, because the double-click and cmdIrA handlers read
        ' it from there.
        Me.dgvClientes.Columns("IdCliente").Visible = False
        Me.dgvClientes.Refresh()
        Me.lblNumeroRegistros.Text = "Número de registros: " & TablaClientes.Rows.Count

        ' Without rows there is nothing to open, so cmdIrA is disabled.
        If TablaClientes.Rows.Count = 0 Then
            Me.cmdIrA.Enabled = False
        Else
            Me.cmdIrA.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The leading blank item lets the user choose no activity; each later item is an Actividad
    ''' object whose IdActividad ObtenerCadenaSQL reads.
    ''' </summary>
    Public Sub CargarActividades()
        Me.cboActidades.Items.Clear()
        Me.cboActidades.Items.Add("")
        'Primero cargo los tipos de actividades
        Dim daActividades As New OleDbDataAdapter("SELECT IdActividad, Actividad from Actividades ORDER BY Actividad", con)
        Dim scbComandosSQLActividades As New OleDbCommandBuilder(daActividades)
        daActividades.MissingSchemaAction = MissingSchemaAction.AddWithKey
        daActividades.Fill(WinCRMDataSet, "Actividades")
        Dim TablaActividades As DataTable = WinCRMDataSet.Tables("Actividades")
        For Each FilaActividades As DataRow In TablaActividades.Rows
            Dim nuevaActividad As New Actividad
            nuevaActividad.IdActividad = FilaActividades("IdActividad")
            nuevaActividad.NombreActividad = FilaActividades("Actividad")
            cboActidades.Items.Add(nuevaActividad)
        Next
    End Sub

    ''' <summary>
    ''' States are reloaded each time the activity changes, so the table and list are emptied first
    ''' and a blank entry is put back as index 0.
    ''' </summary>
    Public Sub CargarEstados()

        If WinCRMDataSet.Tables("Estados") IsNot Nothing Then
            WinCRMDataSet.Tables("Estados").Clear()

        End If

        Me.cboEstados.Text = ""
        Me.cboEstados.Items.Clear()
        Me.cboEstados.Items.Add("")
        Try


            ' When the blank item or nothing is selected there is no IdActividad to read; the
            ' exception is caught and the list keeps only its blank entry.
            Dim daEstados As New OleDbDataAdapter("SELECT IdEstado, NombreEstado, Color, IdActividad FROM Estados WHERE IdActividad=" & cboActidades.SelectedItem.IdActividad & " ORDER BY Orden", con)
            Dim scbComandosSQLEstados As New OleDbCommandBuilder(daEstados)
            daEstados.MissingSchemaAction = MissingSchemaAction.AddWithKey
            daEstados.Fill(WinCRMDataSet, "Estados")
            Dim TablaEstados As DataTable = WinCRMDataSet.Tables("Estados")
            For Each FilaEstados As DataRow In TablaEstados.Rows
                Dim nuevoEstado As New Estado
                nuevoEstado.IdEstado = FilaEstados("IdEstado")
                nuevoEstado.NombreEstado = FilaEstados("NombreEstado")
                nuevoEstado.Color = FilaEstados("Color")
                nuevoEstado.IdActividad = FilaEstados("IdActividad")
                cboEstados.Items.Add(nuevoEstado)
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Items are added as plain text, so ObtenerCadenaSQL compares each checked item's text with
    ''' the Clasificacion column.
    ''' </summary>
    Public Sub CargarClasificaciones()
        Me.cboClasificaciones.Items.Clear()
        Dim daClasificaciones As New OleDbDataAdapter("SELECT NombreClasificacion FROM Clasificaciones ORDER BY NombreClasificacion", con)
        Dim scbComandosSQLClasificaciones As New OleDbCommandBuilder(daClasificaciones)
        daClasificaciones.MissingSchemaAction = MissingSchemaAction.AddWithKey
        daClasificaciones.Fill(WinCRMDataSet, "Clasificaciones")
        Dim TablaClasificaciones As DataTable = WinCRMDataSet.Tables("Clasificaciones")
        For Each FilaClasificaciones As DataRow In TablaClasificaciones.Rows
            Dim nuevaClasificacion As New Clasificacion
            nuevaClasificacion.NombreClasificacion = FilaClasificaciones("NombreClasificacion")
            cboClasificaciones.Items.Add(nuevaClasificacion.ToString)
            ' Sets the font on the item just added.
            cboClasificaciones.Items.Last.Font = New Font("Verdana", 9.75!, FontStyle.Regular)
        Next
    End Sub

    Private Sub frmListadoClientes_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fills the parent's client area from its top-left corner.
        Me.Size = Me.Parent.ClientSize
        Me.Left = 0
        Me.Top = 0
        Me.Bloquear(True)
        ' The connection must exist before the load methods below, which all build adapters on it.
        Me.con = New OleDbConnection
        Me.con.ConnectionString = baseDatosUtilizando
        Call Me.CargarActividades()
        Call Me.CargarDatos()
        Call Me.CargarClasificaciones()
    End Sub

    Private Sub cmdRecargar_Click(sender As Object, e As EventArgs) Handles cmdRecargar.Click
        Me.CargarDatos(Me.ObtenerCadenaSQL)
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Enter applies the typed name filter; Escape clears it and reloads with the remaining
    ''' filters.
    ''' </summary>
    Private Sub txtFiltroNombre_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltroNombre.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.CargarDatos(Me.ObtenerCadenaSQL)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.txtFiltroNombre.Clear()
            Me.CargarDatos(Me.ObtenerCadenaSQL)
        End If
    End Sub

    ''' <summary>
    ''' The state list is rebuilt before the query runs, so a state from the old activity is no
    ''' longer selected when the SQL is built.
    ''' </summary>
    Private Sub cboActidades_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboActidades.SelectedIndexChanged
        Me.CargarEstados()
        Me.CargarDatos(Me.ObtenerCadenaSQL)
    End Sub

    Private Sub dgvClientes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvClientes.CellDoubleClick
        ' Row index -1 is the header row, which holds no client.
        If e.RowIndex <> -1 Then
            Dim frmClientes As New winCRM.frmClientes()
            frmClientes.MdiParent = Me.MdiParent
            Try
                ' If the Id cannot be read the form still opens, with IdClienteSeleccionado left
                ' unset.
                frmClientes.IdClienteSeleccionado = Me.dgvClientes.Rows(e.RowIndex).Cells("IdCliente").Value
            Catch ex As Exception

            End Try
            frmClientes.Show()

            frmClientes.MostrarClienteDesdeOtroFormulario()
        End If
    End Sub

    Private Sub cmdIrA_Click(sender As Object, e As EventArgs) Handles cmdIrA.Click
        Dim frmClientes As New winCRM.frmClientes()
        frmClientes.MdiParent = Me.MdiParent
        Try
            ' With no selected row, SelectedRows(0) throws and the catch leaves no form open.
            frmClientes.IdClienteSeleccionado = Me.dgvClientes.SelectedRows(0).Cells("IdCliente").Value
            frmClientes.Show()
            frmClientes.MostrarClienteDesdeOtroFormulario()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboEstados_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEstados.SelectedIndexChanged
        Me.CargarDatos(Me.ObtenerCadenaSQL)
    End Sub

    ''' <summary>
    ''' Clearing the pickers may fire their change handlers, which reload data; the grid is emptied
    ''' last so the form ends with no rows shown.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.txtFiltroNombre.Text = ""
        Me.cboActidades.SelectedItem = Nothing
        Me.cboEstados.SelectedItem = Nothing
        Me.cboClasificaciones.SelectedItem = Nothing
        ' Iterates a copy, since unchecking an item removes it from CheckedItems while the loop
        ' runs.
        For Each clasificacion As Telerik.WinControls.UI.RadCheckedListDataItem In Me.cboClasificaciones.CheckedItems.ToList()
            clasificacion.Checked = False
        Next
        Me.dgvClientes.DataSource = Nothing
        Me.dgvClientes.Refresh()
        Me.lblNumeroRegistros.Text = "Número de registros: " & "0"
        Me.txtFiltroNombre.Focus()
    End Sub

    ''' <summary>
    ''' Every check or uncheck reruns the query at once.
    ''' </summary>
    Private Sub cboClasificaciones_ItemCheckedChanged(sender As Object, e As Telerik.WinControls.UI.RadCheckedListDataItemEventArgs) Handles cboClasificaciones.ItemCheckedChanged
        Me.CargarDatos(Me.ObtenerCadenaSQL)
    End Sub
End Class
