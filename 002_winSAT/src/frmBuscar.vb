' Searches task records by one of three criteria (a task number, part of a client name, or text
' inside a task's observations) and lists the matches in a Telerik list box. Buscar picks the
' first criterion that is filled, in that order, and builds a preview text for every task it
' finds. Unless TecnicoAdministrador is set, each query is joined to Clientes and, when
' UtilizarTecnicoAsignado is set, limited to the clients of the configured technician. Selecting a
' row stores its id in idTareaSeleccionada and shows its preview. Capturar needs that id to be
' non-zero before it hands the task back through EnteroGlobal and TextoGlobal and closes the form.
Imports System.Data.OleDb
Public Class frmBuscar
    ''' <summary>
    ''' Id of the task highlighted in lstTareas, where 0 means nothing is selected and blocks
    ''' Capturar; Load, Inicializar and every Buscar reset it to 0.
    ''' </summary>
    Dim idTareaSeleccionada As Integer
    Private Sub frmBuscar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "WinCRM - Módulo SAT - Buscar"
        idTareaSeleccionada = 0
    End Sub
    ''' <summary>
    ''' Resets the search boxes and results for a reused form, and with them the selected task.
    ''' </summary>
    Public Sub Inicializar()
        txtVistaPrevia.Clear()
        lstTareas.Items.Clear()
        idTareaSeleccionada = 0
        txtNumeroDeTarea.Clear()
        txtCliente.Clear()
        txtTexto.Clear()
        ' Focus goes back to the task-number box, the first criterion Buscar checks.
        txtNumeroDeTarea.Focus()
    End Sub
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Cerrar()
    End Sub
    ''' <summary>
    ''' Shared exit used by the Cancel button, by Escape in any search box and by Capturar after a
    ''' successful capture.
    ''' </summary>
    Public Sub Cerrar()
        Me.Close()
    End Sub
    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        Buscar()
    End Sub
    ''' <summary>
    ''' Clears the preview, the results and the selection before searching, so a search that finds
    ''' nothing leaves an empty list and a zero idTareaSeleccionada.
    ''' </summary>
    Public Sub Buscar()
        Dim SQL As String
        Dim NumeroTarea As Integer
        Dim NombreDepartamento As String
        Dim dts As DataSet
        Dim objetotarea As Tarea
        Dim elementolistado As Telerik.WinControls.UI.RadListDataItem

        NombreDepartamento = ""
        txtVistaPrevia.Clear()
        lstTareas.Items.Clear()
        idTareaSeleccionada = 0
        NumeroTarea = 0
        ' Val reads only the leading numeric part, so "12abc" gives 12, while "abc" or an empty
        ' box gives 0 and falls through to the client or text search.
        NumeroTarea = Val(txtNumeroDeTarea.Text)
        If NumeroTarea > 0 Then
            ' Clearing the other two boxes keeps the visible inputs in step with the criterion
            ' actually used.
            txtCliente.Clear()
            txtTexto.Clear()
            ' Administrators query Tareas alone, with no join and no client filter.
            If TecnicoAdministrador Then
                SQL = "SELECT * FROM Tareas WHERE IdTarea=" & NumeroTarea
            Else
                Dim sqlOrigen As String
                Dim vendedor As String
                sqlOrigen = ""
                If UtilizarTecnicoAsignado Then
                    ' The filter first limits results to clients whose IdTecnico is the configured
                    ' technician; if that technician's VendedorEW is non-empty, it widens to
                    ' clients of that technician OR with that seller code in VendedorERP. For
                    ' example, technician 5 with seller code V1 sees clients where IdTecnico='5'
                    ' OR VendedorERP='V1'.
                    sqlOrigen = " AND Clientes.IdTecnico='" & My.Settings.IdTecnico & "' "
                    vendedor = CadenaSiNull(LeeUnCampoSQL("SELECT VendedorEW FROM Tecnicos WHERE IdTecnico='" & My.Settings.IdTecnico & "'", CADENA_CONEXION_SQL, True))
                    If vendedor <> "" Then
                        sqlOrigen = " AND (Clientes.IdTecnico='" & My.Settings.IdTecnico & "' OR Clientes.VendedorERP='" & vendedor & "') "
                    End If
                End If
                ' The join is needed because sqlOrigen refers to Clientes columns; even with no
                ' filter, an inner join drops tasks that have no matching client row.
                SQL = "SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente = Clientes.IdCliente WHERE IdTarea=" & NumeroTarea & sqlOrigen
            End If

            dts = SelectSQL(SQL, CADENA_CONEXION_SQL, True)
            ' The loop takes whatever rows the query returns and adds one list item per row.
            For Each filaTarea As DataRow In dts.Tables(0).Rows
                Dim tiempo As TimeSpan
                objetotarea = New Tarea
                objetotarea.IdTarea = filaTarea("IdTarea")
                objetotarea.IdTecnico = filaTarea("IdTecnico")
                objetotarea.IdCliente = filaTarea("IdCliente")
                objetotarea.Fecha = filaTarea("Fecha")
                objetotarea.Observaciones = filaTarea("Observaciones")
                objetotarea.Duracion = filaTarea("Duracion")
                ' HoraInicio is kept as text; the preview uses Strings.Right(…, 8), so a value
                ' ending in hh:mm:ss shows only the time part.
                objetotarea.HoraInicio = filaTarea.Item("HoraInicio").ToString()
                objetotarea.IdDepartamento = CeroSiNull(filaTarea("IdDepartamento"))
                tiempo = TimeSpan.FromSeconds(objetotarea.Duracion)
                objetotarea.Duracion = filaTarea("Duracion")
                objetotarea.DuracionTexto = filaTarea("DuracionTexto")

                ' Every row triggers its own lookups for the client name, technician name,
                ' department name and subject, so a search issues several extra queries for each
                ' task found.
                objetotarea.NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & objetotarea.IdCliente & "'", CADENA_CONEXION_SQL, True))
                objetotarea.NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & objetotarea.IdTecnico, CADENA_CONEXION_SQL, True)

                Dim texto As String
                texto = ""
                ' The preview layout is built the same way in all three search branches, so a
                ' change to its format has to be copied into each one.
                texto = "Consulta número: " & objetotarea.IdTarea & vbCrLf
                texto = texto & "Fecha de la consulta: " & objetotarea.Fecha
                texto = texto & " a las " & Strings.Right(objetotarea.HoraInicio, 8) & vbCrLf
                texto = texto & "Duración: " & objetotarea.DuracionTexto & vbCrLf
                texto = texto & "Cliente: " & objetotarea.NombreCliente & vbCrLf
                texto = texto & "Técnico: " & objetotarea.NombreTecnico & vbCrLf
                ' Here and in the client branch, IdDepartamento is compared as a quoted literal;
                ' the text branch compares it without quotes.
                NombreDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento='" & objetotarea.IdDepartamento & "'", CADENA_CONEXION_SQL, True))
                texto = texto & "Departamento: " & NombreDepartamento & vbCrLf
                Dim asunto As String
                asunto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & objetotarea.IdTarea, CADENA_CONEXION_SQL, True)))
                texto = texto & "Asunto: " & asunto & vbCrLf & vbCrLf
                texto = texto & objetotarea.Observaciones
                objetotarea.TextoAmpliado = texto

                elementolistado = New Telerik.WinControls.UI.RadListDataItem
                ' Value holds the whole Tarea so the selection handler can cast it back. Text,
                ' taken from Tarea.ToString, is only the caption shown in the list.
                elementolistado.Value = objetotarea
                elementolistado.Text = objetotarea.ToString()
                lstTareas.Items.Add(elementolistado)
            Next
        Else
            ' Reached when the number is 0 or negative, including an empty or non-numeric box, so
            ' the box is cleared before the client or text criterion is tried.
            txtNumeroDeTarea.Clear()
            If Trim(txtCliente.Text) <> "" Then
                txtTexto.Clear()
                If TecnicoAdministrador Then
                    ' Both sides are upper-cased so the substring match ignores case, and single
                    ' quotes are doubled so a name containing an apostrophe stays inside the SQL
                    ' literal.
                    SQL = "SELECT IdCliente FROM Clientes WHERE UPPER(NombreCliente) LIKE '%" & Replace(UCase(txtCliente.Text), "'", "''") & "%'"
                Else
                    Dim sqlOrigen As String
                    Dim vendedor As String
                    sqlOrigen = ""
                    If UtilizarTecnicoAsignado Then
                        sqlOrigen = " AND Clientes.IdTecnico='" & My.Settings.IdTecnico & "' "
                        vendedor = CadenaSiNull(LeeUnCampoSQL("SELECT VendedorEW FROM Tecnicos WHERE IdTecnico='" & My.Settings.IdTecnico & "'", CADENA_CONEXION_SQL, True))
                        If vendedor <> "" Then
                            sqlOrigen = " AND (Clientes.IdTecnico='" & My.Settings.IdTecnico & "' OR Clientes.VendedorERP='" & vendedor & "') "
                        End If
                    End If
                    ' This first query only collects the matching client ids; the tasks of each
                    ' client are fetched one client at a time below.
                    SQL = "SELECT IdCliente FROM Clientes WHERE UPPER(NombreCliente) LIKE '%" & Replace(UCase(txtCliente.Text), "'", "''") & "%'" & sqlOrigen
                End If

                Dim ds As New DataSet
                Dim conex As New OleDbConnection
                Dim comm As New OleDbCommand
                Dim adap As OleDbDataAdapter

                conex.ConnectionString = CADENA_CONEXION_SQL
                ' The connection is opened before the Try, so a failure to open it is not handled
                ' by the Catch below.
                conex.Open()
                ' Any exception in this block ends the client search with a message. Tasks
                ' added before the error stay in the list.
                Try
                    adap = New OleDbDataAdapter(SQL, conex)
                    adap.Fill(ds, "Datos")
                    ' The connection is closed as soon as the client ids are read; the per-client
                    ' task queries go through SelectSQL instead.
                    conex.Close()
                    ' Tasks appear grouped by client in the order the client query returns them,
                    ' and each client's tasks are newest first because of ORDER BY IdTarea DESC.
                    For Each filaCliente As DataRow In ds.Tables(0).Rows
                        Dim objetoCliente As Cliente
                        objetoCliente = New Cliente()
                        objetoCliente.IdCliente = filaCliente.Item("IdCliente")

                        If TecnicoAdministrador Then
                            SQL = "SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente WHERE Clientes.IdCliente='" & objetoCliente.IdCliente & "' ORDER BY Tareas.IdTarea DESC"
                        Else
                            Dim sqlOrigen As String
                            Dim vendedor As String
                            sqlOrigen = ""
                            ' The technician filter and its VendedorEW lookup are repeated for
                            ' every matching client, so each client costs one more query before
                            ' its tasks are read.
                            If UtilizarTecnicoAsignado Then
                                sqlOrigen = " AND Clientes.IdTecnico='" & My.Settings.IdTecnico & "' "
                                vendedor = CadenaSiNull(LeeUnCampoSQL("SELECT VendedorEW FROM Tecnicos WHERE IdTecnico='" & My.Settings.IdTecnico & "'", CADENA_CONEXION_SQL, True))
                                If vendedor <> "" Then
                                    sqlOrigen = " AND (Clientes.IdTecnico='" & My.Settings.IdTecnico & "' OR Clientes.VendedorERP='" & vendedor & "') "
                                End If
                            End If
                            SQL = "SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente WHERE Clientes.IdCliente='" & objetoCliente.IdCliente & "'" & sqlOrigen & " ORDER BY Tareas.IdTarea DESC"
                        End If

                        dts = SelectSQL(SQL, CADENA_CONEXION_SQL, True)
                        For Each filaTarea As DataRow In dts.Tables(0).Rows
                            Dim tiempo As TimeSpan
                            objetotarea = New Tarea
                            objetotarea.IdTarea = filaTarea("IdTarea")
                            objetotarea.IdTecnico = filaTarea("IdTecnico")
                            objetotarea.IdCliente = filaTarea("IdCliente")
                            objetotarea.Fecha = filaTarea("Fecha")
                            objetotarea.Observaciones = filaTarea("Observaciones")
                            objetotarea.Duracion = filaTarea("Duracion")
                            objetotarea.DuracionTexto = filaTarea("DuracionTexto")
                            objetotarea.HoraInicio = filaTarea.Item("HoraInicio").ToString()
                            objetotarea.IdDepartamento = CeroSiNull(filaTarea("IdDepartamento"))
                            tiempo = TimeSpan.FromSeconds(objetotarea.Duracion)
                            objetotarea.NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & objetotarea.IdCliente & "'", CADENA_CONEXION_SQL, True))
                            objetotarea.NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & objetotarea.IdTecnico, CADENA_CONEXION_SQL, True)

                            Dim texto As String
                            texto = ""
                            texto = "Consulta número: " & objetotarea.IdTarea & vbCrLf
                            texto = texto & "Fecha de la consulta: " & objetotarea.Fecha
                            texto = texto & " a las " & Strings.Right(objetotarea.HoraInicio, 8) & vbCrLf
                            texto = texto & "Duración: " & objetotarea.DuracionTexto & vbCrLf
                            texto = texto & "Cliente: " & objetotarea.NombreCliente & vbCrLf
                            texto = texto & "Técnico: " & objetotarea.NombreTecnico & vbCrLf
                            NombreDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento='" & objetotarea.IdDepartamento & "'", CADENA_CONEXION_SQL, True))
                            texto = texto & "Departamento: " & NombreDepartamento & vbCrLf
                            Dim asunto As String
                            asunto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & objetotarea.IdTarea, CADENA_CONEXION_SQL, True)))
                            texto = texto & "Asunto: " & asunto & vbCrLf & vbCrLf
                            texto = texto & objetotarea.Observaciones
                            objetotarea.TextoAmpliado = texto

                            elementolistado = New Telerik.WinControls.UI.RadListDataItem
                            elementolistado.Value = objetotarea
                            elementolistado.Text = objetotarea.ToString()
                            lstTareas.Items.Add(elementolistado)
                        Next
                    Next
                Catch ex As Exception
                    ' Closing an OleDbConnection that is already closed does nothing, so this call
                    ' is harmless when the error happens after the Close above.
                    conex.Close()
                    ' Shows the full exception text, stack trace included, rather than a short
                    ' message.
                    MsgBox(ex.ToString)
                End Try
            Else
                ' Last criterion: a case-insensitive substring search in Observaciones, newest
                ' task first.
                If Trim(txtTexto.Text) <> "" Then
                    If TecnicoAdministrador Then
                        SQL = "SELECT * FROM Tareas WHERE UPPER(Observaciones) LIKE '%" & Replace(UCase(txtTexto.Text), "'", "''") & "%' ORDER BY IdTarea DESC"
                    Else
                        Dim sqlOrigen As String
                        Dim vendedor As String
                        sqlOrigen = ""
                        If UtilizarTecnicoAsignado Then
                            sqlOrigen = " AND Clientes.IdTecnico='" & My.Settings.IdTecnico & "' "
                            vendedor = CadenaSiNull(LeeUnCampoSQL("SELECT VendedorEW FROM Tecnicos WHERE IdTecnico='" & My.Settings.IdTecnico & "'", CADENA_CONEXION_SQL, True))
                            If vendedor <> "" Then
                                sqlOrigen = " AND (Clientes.IdTecnico='" & My.Settings.IdTecnico & "' OR Clientes.VendedorERP='" & vendedor & "') "
                            End If
                        End If
                        SQL = "SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente = Clientes.IdCliente WHERE UPPER(Tareas.Observaciones) LIKE '%" & Replace(UCase(txtTexto.Text), "'", "''") & "%'" & sqlOrigen & " ORDER BY IdTarea DESC"
                    End If

                    dts = SelectSQL(SQL, CADENA_CONEXION_SQL, True)
                    For Each filaTarea As DataRow In dts.Tables(0).Rows
                        Dim tiempo As TimeSpan
                        objetotarea = New Tarea
                        objetotarea.IdTarea = filaTarea("IdTarea")
                        objetotarea.IdTecnico = filaTarea("IdTecnico")
                        objetotarea.IdCliente = filaTarea("IdCliente")
                        objetotarea.Fecha = filaTarea("Fecha")
                        objetotarea.Observaciones = filaTarea("Observaciones")
                        objetotarea.Duracion = filaTarea("Duracion")
                        objetotarea.DuracionTexto = filaTarea("DuracionTexto")
                        objetotarea.HoraInicio = filaTarea.Item("HoraInicio").ToString()
                        objetotarea.IdDepartamento = CeroSiNull(filaTarea("IdDepartamento"))
                        tiempo = TimeSpan.FromSeconds(objetotarea.Duracion)
                        objetotarea.NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & objetotarea.IdCliente & "'", CADENA_CONEXION_SQL, True))
                        objetotarea.NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & objetotarea.IdTecnico, CADENA_CONEXION_SQL, True)

                        Dim texto As String
                        texto = ""
                        texto = "Consulta número: " & objetotarea.IdTarea & vbCrLf
                        texto = texto & "Fecha de la consulta: " & objetotarea.Fecha
                        texto = texto & " a las " & Strings.Right(objetotarea.HoraInicio, 8) & vbCrLf
                        texto = texto & "Duración: " & objetotarea.DuracionTexto & vbCrLf
                        texto = texto & "Cliente: " & objetotarea.NombreCliente & vbCrLf
                        texto = texto & "Técnico: " & objetotarea.NombreTecnico & vbCrLf
                        ' Unlike the other two branches, the department id is not quoted here.
                        NombreDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & objetotarea.IdDepartamento, CADENA_CONEXION_SQL, True))
                        texto = texto & "Departamento: " & NombreDepartamento & vbCrLf
                        Dim asunto As String
                        asunto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & objetotarea.IdTarea, CADENA_CONEXION_SQL, True)))
                        texto = texto & "Asunto: " & asunto & vbCrLf & vbCrLf
                        texto = texto & objetotarea.Observaciones
                        objetotarea.TextoAmpliado = texto

                        elementolistado = New Telerik.WinControls.UI.RadListDataItem
                        elementolistado.Value = objetotarea
                        elementolistado.Text = objetotarea.ToString()
                        lstTareas.Items.Add(elementolistado)
                    Next
                Else
                    ' All three boxes are empty (or hold only a number of zero or less), so
                    ' nothing is searched and the list stays empty.
                    MsgBox("Se ha de escribir algo en los cuadros de texto para poder buscar.")
                End If
            End If
        End If
        ' Selecting the first row raises SelectedValueChanged, which fills the preview and
        ' idTareaSeleccionada. Focus then moves to the list, where Enter captures and Escape
        ' resets.
        If lstTareas.Items.Count > 0 Then
            lstTareas.SelectedIndex = 0
            lstTareas.Focus()
        End If

    End Sub

    ''' <summary>
    ''' All three search boxes share the same keys: Escape closes the form and Enter runs Buscar.
    ''' </summary>
    Private Sub txtCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCliente.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Cerrar()
            Case Keys.Enter
                Buscar()
        End Select
    End Sub

    ''' <summary>
    ''' Typing in one box empties the other two, so normally only one criterion is filled. Each
    ''' Clear fires the other box's TextChanged with empty text, which the non-empty check ignores,
    ''' so the handlers cannot loop.
    ''' </summary>
    Private Sub txtCliente_TextChanged(sender As Object, e As EventArgs) Handles txtCliente.TextChanged
        If txtCliente.Text <> "" Then
            txtNumeroDeTarea.Clear()
            txtTexto.Clear()
        End If
    End Sub

    Private Sub txtTexto_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTexto.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Cerrar()
            Case Keys.Enter
                Buscar()
        End Select
    End Sub

    Private Sub txtTexto_TextChanged(sender As Object, e As EventArgs) Handles txtTexto.TextChanged
        If txtTexto.Text <> "" Then
            txtNumeroDeTarea.Clear()
            txtCliente.Clear()
        End If
    End Sub

    Private Sub txtNumeroDeConsulta_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNumeroDeTarea.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Cerrar()
            Case Keys.Enter
                Buscar()
        End Select
    End Sub

    Private Sub txtNumeroDeConsulta_TextChanged(sender As Object, e As EventArgs) Handles txtNumeroDeTarea.TextChanged
        If txtNumeroDeTarea.Text <> "" Then
            txtCliente.Clear()
            txtTexto.Clear()
        End If
    End Sub

    ''' <summary>
    ''' In the result list, Escape resets the form through Inicializar instead of closing it, and
    ''' Enter captures the highlighted task.
    ''' </summary>
    Private Sub lstConsultas_KeyDown(sender As Object, e As KeyEventArgs) Handles lstTareas.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Inicializar()
            Case Keys.Enter
                Capturar()
        End Select
    End Sub

    ''' <summary>
    ''' Bound to SelectedValueChanged despite its name. The preview is always cleared first; when
    ''' nothing is selected (index -1, for example after Items.Clear), idTareaSeleccionada is left
    ''' as it is, and Buscar and Inicializar have already set it to 0.
    ''' </summary>
    Private Sub lstConsultas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTareas.SelectedValueChanged
        txtVistaPrevia.Clear()
        If lstTareas.SelectedIndex > -1 Then
            Dim objetotarea As Tarea
            ' DirectCast is safe here because every item Buscar adds carries a Tarea in Value.
            objetotarea = DirectCast(lstTareas.SelectedValue, Tarea)
            idTareaSeleccionada = CInt(objetotarea.IdTarea)
            txtVistaPrevia.Text = objetotarea.TextoAmpliado
        End If
    End Sub
    Public Sub Capturar()
        ' A zero id means no row has been selected since the last reset, so the user gets a
        ' message and the form stays open.
        If idTareaSeleccionada <> 0 Then
            ' EnteroGlobal is overwritten with the task id, while TextoGlobal gets whatever the
            ' preview box currently holds appended to it, so the caller must reset TextoGlobal if
            ' it does not want text to build up across captures.
            EnteroGlobal = idTareaSeleccionada
            TextoGlobal = TextoGlobal & txtVistaPrevia.Text
            Cerrar()
        Else
            MsgBox("Ha de seleccionar una consulta para poder capturarla", MsgBoxStyle.OkOnly, "WinCRM - Módulo SAT")
        End If
    End Sub

    Private Sub cmdCapturar_Click(sender As Object, e As EventArgs) Handles cmdCapturar.Click
        Capturar()
    End Sub
End Class
