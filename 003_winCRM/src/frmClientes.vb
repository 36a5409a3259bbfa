Imports System.Data.OleDb

''' <summary>
''' The client's card: its fields, contacts, classifications and the stage of each opportunity
''' type, kept by Guardar. The caller sets IdClienteSeleccionado, shows the form and then calls
''' MostrarClienteDesdeOtroFormulario.
''' </summary>
Public Class frmClientes

    ''' <summary>
    ''' Set by the caller before MostrarClienteDesdeOtroFormulario; every read and write of the form
    ''' filters on it.
    ''' </summary>
    Public IdClienteSeleccionado As Integer
    ''' <summary>
    ''' Kept in step with the saved name and handed on to the tasks and opportunities forms.
    ''' </summary>
    Friend NombreClienteSeleccionado As String
    ' The client's rows of ContactosClientes, edited in dgvContactos; Linea numbers them within the client.
    Dim Contactos As DataTable

    ''' <summary>Reads a SELECT whose one ? is the client's id.</summary>
    Private Function LeerDelCliente(ByVal CadenaSQL As String) As DataTable
        ' The adapter opens and closes the connection itself during Fill; the single ? is filled
        ' by position, since OLE DB ignores parameter names.
        Dim da As New OleDbDataAdapter(CadenaSQL, New OleDbConnection(baseDatosUtilizando))
        da.SelectCommand.Parameters.AddWithValue("@IdCliente", IdClienteSeleccionado)
        Dim ds As New DataSet
        da.Fill(ds)
        Return ds.Tables(0)
    End Function

    Public Sub MostrarClienteDesdeOtroFormulario()
        Dim filas As DataTable = LeerDelCliente("SELECT * FROM Clientes WHERE IdCliente=?")
        ' An id with no Clientes row leaves the form's controls as they were.
        If filas.Rows.Count = 0 Then Exit Sub

        Dim cliente As DataRow = filas.Rows(0)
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

        ' Linea is loaded although the grid hides it, because the save needs it to address each
        ' stored contact.
        Contactos = LeerDelCliente("SELECT Linea, Persona, Cargo, Telefono, Email FROM ContactosClientes WHERE IdCliente=? ORDER BY Linea")
        dgvContactos.DataSource = Contactos
        dgvContactos.Columns("Linea").Visible = False

        'Clasificaciones: todas, marcadas las del cliente
        Dim asignadas As List(Of String) = LeerDelCliente("SELECT Clasificacion FROM ClientesClasificaciones WHERE IdCliente=?").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Clasificacion"))).ToList()
        lstClasificaciones.Items.Clear()
        ' Each classification is ticked when its exact name is among the client's rows, since the
        ' name itself is the key.
        For Each fila As DataRow In SelectSQL("SELECT NombreClasificacion FROM Clasificaciones ORDER BY NombreClasificacion", baseDatosUtilizando).Tables(0).Rows
            Dim unaClasificacion As New Clasificacion
            unaClasificacion.NombreClasificacion = CStr(fila("NombreClasificacion"))
            lstClasificaciones.Items.Add(unaClasificacion, asignadas.Contains(unaClasificacion.NombreClasificacion))
        Next

        'Por cada tipo de oportunidad, su estado entre los de ese tipo (en blanco, ninguno)
        Dim estadosCliente As DataTable = LeerDelCliente("SELECT IdActividad, IdEstado FROM ClientesActividades WHERE IdCliente=?")
        Dim estados As DataTable = SelectSQL("SELECT IdEstado, NombreEstado, IdActividad FROM Estados ORDER BY Orden", baseDatosUtilizando).Tables(0)
        pnlEstados.Controls.Clear()
        ' Each opportunity type takes 48 pixels, with its label at posicion and its combo 18
        ' below, so the second type's label sits at 51 and its combo at 69.
        Dim posicion As Integer = 3
        For Each fila As DataRow In SelectSQL("SELECT IdActividad, Actividad FROM Actividades ORDER BY Actividad", baseDatosUtilizando).Tables(0).Rows
            Dim etiqueta As New Label With {.Text = CadenaSiNull(fila("Actividad")), .Location = New Point(3, posicion), .AutoSize = True}
            ' Tag carries IdActividad, which filters the stages here and is written back by
            ' cmdGuardar_Click.
            Dim cbo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(3, posicion + 18), .Width = 155, .Tag = CInt(fila("IdActividad"))}
            ' The blank first item stands for no stage and stays selected unless a row of the
            ' client matches.
            cbo.Items.Add("")
            cbo.SelectedIndex = 0
            ' Only the stages of this type are offered, taken from the table already read once for
            ' all types.
            For Each filaEstado As DataRow In estados.Select("IdActividad=" & cbo.Tag)
                Dim unEstado As New Estado
                unEstado.IdEstado = CInt(filaEstado("IdEstado"))
                unEstado.NombreEstado = CadenaSiNull(filaEstado("NombreEstado"))
                unEstado.IdActividad = cbo.Tag
                cbo.Items.Add(unEstado)
                ' Should the client have more than one row for a type, the last matching stage in
                ' the loop wins.
                If estadosCliente.Select("IdActividad=" & cbo.Tag & " AND IdEstado=" & unEstado.IdEstado).Length > 0 Then cbo.SelectedItem = unEstado
            Next
            pnlEstados.Controls.Add(etiqueta)
            pnlEstados.Controls.Add(cbo)
            posicion += 48
        Next
    End Sub

    ''' <summary>
    ''' Writes the fields to the client's row; the contacts added, changed or deleted in the grid
    ''' (a new one takes the client's next line); the ticked classifications; and one row of
    ''' ClientesActividades for each opportunity type with a stage chosen.
    ''' </summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If txtNombreCliente.Text.Trim = "" Then
            MsgBox("El nombre del cliente no puede estar vacío.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Both calls commit a pending cell edit and the current row, so every change shows in the
        ' rows' states before they are read.
        dgvContactos.EndEdit()
        BindingContext(Contactos).EndCurrentEdit()
        ' All statements share one open connection and one command; the ? values are matched by
        ' position, so each value list must follow its statement's order.
        Using con As New OleDbConnection(baseDatosUtilizando)
            con.Open()
            Dim cm As New OleDbCommand("", con)
            frmProcesos.EjecutarInsercion(cm, "UPDATE Clientes SET NombreCliente=?, NombreComercial=?, Nif=?, Direccion=?, CodigoPostal=?, Localidad=?, Provincia=?, EMail=?, Web=?, Observaciones=? WHERE IdCliente=?",
                txtNombreCliente.Text, txtNombreComercial.Text, txtNif.Text, txtDireccion.Text, txtCodigoPostal.Text, txtLocalidad.Text, txtProvincia.Text, txtEMail.Text, txtWeb.Text, txtObservaciones.Text, IdClienteSeleccionado)

            ' A line of the grid left blank is no contact
            For Each fila As DataRow In Contactos.Select("Persona IS NULL AND Cargo IS NULL AND Telefono IS NULL AND Email IS NULL", "", DataViewRowState.Added)
                fila.Delete()
            Next
            Dim linea As Integer = 0
            For Each fila As DataRow In Contactos.Rows
                ' Added rows have no original version to read, hence the check.
                If fila.RowState <> DataRowState.Added Then linea = Math.Max(linea, CInt(fila("Linea", DataRowVersion.Original)))
            Next
            For Each fila As DataRow In Contactos.Rows
                Select Case fila.RowState
                    Case DataRowState.Added
                        linea += 1
                        ' Written back so that, after AcceptChanges, a later edit or delete of
                        ' this row finds it by its line.
                        fila("Linea") = linea
                        frmProcesos.EjecutarInsercion(cm, "INSERT INTO ContactosClientes (IdCliente, Linea, Persona, Cargo, Telefono, Email) VALUES (?, ?, ?, ?, ?, ?)", IdClienteSeleccionado, linea, fila("Persona"), fila("Cargo"), fila("Telefono"), fila("Email"))
                    Case DataRowState.Modified
                        frmProcesos.EjecutarInsercion(cm, "UPDATE ContactosClientes SET Persona=?, Cargo=?, Telefono=?, Email=? WHERE IdCliente=? AND Linea=?", fila("Persona"), fila("Cargo"), fila("Telefono"), fila("Email"), IdClienteSeleccionado, fila("Linea"))
                    Case DataRowState.Deleted
                        ' A deleted row's current values can't be read, so its key comes from the
                        ' original version.
                        frmProcesos.EjecutarInsercion(cm, "DELETE FROM ContactosClientes WHERE IdCliente=? AND Linea=?", IdClienteSeleccionado, fila("Linea", DataRowVersion.Original))
                End Select
            Next

            ' Classifications are replaced wholesale: every row of the client goes, then one is
            ' inserted per ticked item.
            frmProcesos.EjecutarInsercion(cm, "DELETE FROM ClientesClasificaciones WHERE IdCliente=?", IdClienteSeleccionado)
            For Each unaClasificacion As Clasificacion In lstClasificaciones.CheckedItems
                frmProcesos.EjecutarInsercion(cm, "INSERT INTO ClientesClasificaciones (IdCliente, Clasificacion) VALUES (?, ?)", IdClienteSeleccionado, unaClasificacion.NombreClasificacion)
            Next

            ' The same replacement applies to stages; a combo left on its blank item yields no
            ' row, so that type has no stage.
            frmProcesos.EjecutarInsercion(cm, "DELETE FROM ClientesActividades WHERE IdCliente=?", IdClienteSeleccionado)
            For Each cbo As ComboBox In pnlEstados.Controls.OfType(Of ComboBox)()
                If TypeOf cbo.SelectedItem Is Estado Then
                    frmProcesos.EjecutarInsercion(cm, "INSERT INTO ClientesActividades (IdCliente, IdActividad, IdEstado) VALUES (?, ?, ?)", IdClienteSeleccionado, cbo.Tag, cbo.SelectedItem.IdEstado)
                End If
            Next
        End Using
        ' Marks every row unchanged and drops the deleted ones, so the next save sends only later
        ' edits.
        Contactos.AcceptChanges()
        ' The title and the stored name follow the saved text, untrimmed.
        NombreClienteSeleccionado = txtNombreCliente.Text
        Me.Text = "Cliente - " & NombreClienteSeleccionado
    End Sub

    ''' <summary>A new, blank contact at the end of the grid, with the cursor in its Persona (the grid's own new row is off).</summary>
    Private Sub cmdNuevoContacto_Click(sender As Object, e As EventArgs) Handles cmdNuevoContacto.Click
        dgvContactos.EndEdit()
        ' The new row has every column null; if it is left so, the blank-row check in
        ' cmdGuardar_Click discards it on saving.
        Contactos.Rows.Add()
        dgvContactos.Focus()
        dgvContactos.CurrentCell = dgvContactos.Rows(dgvContactos.Rows.Count - 1).Cells("Persona")
    End Sub

    Private Sub cmdTareas_Click(sender As Object, e As EventArgs) Handles cmdTareas.Click
        Dim fTareas As New frmTareas
        fTareas.IdClienteSeleccionado = IdClienteSeleccionado
        fTareas.NombreClienteSeleccionado = NombreClienteSeleccionado
        ' Tasks open modally; opportunities below open modeless in the same MDI parent.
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
