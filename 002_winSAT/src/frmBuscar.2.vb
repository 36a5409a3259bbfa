''' <summary>
''' Searches support tasks by one of three criteria and lets the user pick one to hand back to the
''' caller. Buscar picks the criterion in priority order: a positive task number, otherwise part of
''' a client name, otherwise text inside the task notes. Because the TextChanged handlers empty the
''' other boxes as soon as one is typed in, normally only one box is filled. Every matching row
''' becomes a Tarea whose TextoAmpliado holds a readable header plus the notes, and that Tarea is
''' added to lstTareas. Selecting an item stores its id and shows the preview, and Capturar copies
''' both into EnteroGlobal and TextoGlobal before closing, so the caller reads those globals after
''' the form is gone.
''' </summary>
Public Class frmBuscar
    ''' <summary>
    ''' Id of the task selected in the list, where 0 means none. Capturar checks it before handing
    ''' anything back, and it is reset to 0 on load, in Inicializar and at the start of each search.
    ''' </summary>
    Dim idTareaSeleccionada As Integer
    Private Sub frmBuscar_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = "WinCRM - Módulo SAT - Buscar"
        idTareaSeleccionada = 0
    End Sub
    ''' <summary>
    ''' Empties every box and the list, with the chosen task, and puts focus back on the task number box.
    ''' </summary>
    Public Sub Inicializar()
        Me.txtVistaPrevia.Clear()
        Me.lstTareas.Items.Clear()
        idTareaSeleccionada = 0
        Me.txtNumeroDeTarea.Clear()
        Me.txtCliente.Clear()
        Me.txtTexto.Clear()
        Me.txtNumeroDeTarea.Focus()
    End Sub

    Private Sub cmdCancelar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancelar.Click
        Me.Cerrar()
    End Sub
    ''' <summary>
    ''' Single exit point used by the Cancel button, by Escape in the three search boxes and by
    ''' Capturar after a successful capture.
    ''' </summary>
    Public Sub Cerrar()
        Me.Close()
    End Sub

    Private Sub cmdBuscar_Click(sender As System.Object, e As System.EventArgs) Handles cmdBuscar.Click
        Buscar()
    End Sub
    ''' <summary>
    ''' Clears earlier results, runs at most one of three searches and fills lstTareas. For each
    ''' task found, four more single-value queries fetch the client, technician, department and
    ''' subject, so a search returning n tasks makes about 4n further round trips.
    ''' </summary>
    Public Sub Buscar()
        Dim numeroTarea As Integer
        Dim sql As String
        Dim vista As String
        Dim refId As String
        Dim refDepartamento As String = ""
        Dim refTexto As String

        Me.txtVistaPrevia.Clear()
        Me.lstTareas.Items.Clear()
        ' Dropping the previous selection here keeps Capturar from returning a task that is no
        ' longer listed.
        idTareaSeleccionada = 0

        ' Val reads leading digits and stops at the first other character. "125" gives 125 and
        ' "12ab" gives 12, while "abc" or an empty box gives 0. Zero or a negative number sends
        ' the search on to the client or text branches.
        numeroTarea = Val(Me.txtNumeroDeTarea.Text)

        If numeroTarea > 0 Then
            Me.txtCliente.Clear()
            Me.txtTexto.Clear()

            sql = "SELECT * FROM Tareas WHERE IdTarea=" & CStr(numeroTarea)
            Dim ds1 As DataSet = SelectSQL(sql, CADENA_CONEXION_SQL, True)


            ' When no task has this id, the loop adds nothing and the list stays empty with no
            ' selection.
            For Each Fila As DataRow In ds1.Tables(0).Rows

                Dim tareaNueva As New Tarea
                With tareaNueva
                    .IdTarea = Fila("IdTarea")
                    .IdTecnico = Fila("IdTecnico")
                    .IdCliente = Fila("IdCliente")
                    .Fecha = Fila("Fecha")
                    .Observaciones = Fila("Observaciones")
                    .Duracion = Fila("Duracion")
                    .HoraInicio = Fila("HoraInicio").ToString
                    .IdDepartamento = CeroSiNull(Fila("IdDepartamento"))
                    Dim Interval As TimeSpan
                    Interval = TimeSpan.FromSeconds(.Duracion)
                    .Duracion = Fila("Duracion")
                    .DuracionTexto = Fila("DuracionTexto")
                    ' Names are fetched one field at a time by id. The client id is quoted as text
                    ' in the SQL, and the technician id is not.
                    .NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & .IdCliente & "'", _
                        CADENA_CONEXION_SQL, True))
                    .NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & .IdTecnico, _
                        CADENA_CONEXION_SQL, True)

                    refId = ""
                    refId = "Consulta número: " + .IdTarea + vbNewLine
                    refId += "Fecha de la consulta: " + .Fecha
                    ' Right keeps the last eight characters of the start-time text, so "30/12/1899
                    ' 09:30:00" becomes "09:30:00". The free-text branch shows the whole text
                    ' instead.
                    refId += " a las " + Microsoft.VisualBasic.Right(.HoraInicio, 8) + vbNewLine
                    refId += "Duración: " & .DuracionTexto & vbNewLine
                    refId += "Cliente: " & .NombreCliente + vbNewLine
                    refId += "Técnico: " & .NombreTecnico + vbNewLine
                    refDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento='" & .IdDepartamento & "'", _
                        CADENA_CONEXION_SQL, True))
                    refId += "Departamento: " & refDepartamento & vbNewLine

                    ' The subject is read back from Tareas by id rather than taken from Fila, and
                    ' the trimmed value goes through CadenaSiNull before it is appended.
                    refTexto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & .IdTarea, _
                        winSAT.CADENA_CONEXION_SQL, True)))
                    refId += "Asunto: " & refTexto & vbNewLine & vbNewLine


                    ' The header block followed by the notes becomes the preview shown in
                    ' txtVistaPrevia, which Capturar later returns.
                    vista = refId + .Observaciones
                    .TextoAmpliado = vista

                    ' The Tarea object itself is stored as the list item. That is what lets the
                    ' selection handler read IdTarea and TextoAmpliado back from SelectedItem.
                    Me.lstTareas.Items.Add(tareaNueva)

                End With
            Next
        Else
            ' Clearing the number box does not cascade, because its TextChanged handler acts only
            ' on non-empty text.
            Me.txtNumeroDeTarea.Clear()
            If Trim(Me.txtCliente.Text) <> "" Then
                Me.txtTexto.Clear()
                ' OLE DB binds ? placeholders by position, so the parameter name given below plays
                ' no part in matching it.
                sql = "SELECT IdCliente FROM Clientes WHERE UPPER(NombreCliente) LIKE ?"
                Dim ds As DataSet = New DataSet
                Dim db As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection
                Dim cmd As New System.Data.OleDb.OleDbCommand

                db.ConnectionString = CADENA_CONEXION_SQL
                db.Open()
                Try

                    Dim adapter As New System.Data.OleDb.OleDbDataAdapter(sql, db)
                    ' The fragment is upper-cased and wrapped in %, and the column is upper-cased
                    ' in SQL, so the match is a case-insensitive substring: "gar" finds "Garcia
                    ' Hnos".
                    adapter.SelectCommand.Parameters.AddWithValue("@NombreCliente", "%" & UCase(Me.txtCliente.Text) & "%")
                    adapter.Fill(ds, "Datos")
                    ' The connection is needed only for this fill. The per-client task queries
                    ' below go through SelectSQL instead.
                    db.Close()

                    ' Each matching client runs its own task query. Results therefore come grouped
                    ' by client, in the order the clients were returned, with the newest task
                    ' first within each client.
                    For Each Filas As DataRow In ds.Tables(0).Rows

                        Dim Cliente As New Cliente
                        Cliente.IdCliente = Filas("IdCliente")

                        sql = "SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente" & _
                               " WHERE Clientes.IdCliente='" & Cliente.IdCliente & "' ORDER BY Tareas.IdTarea DESC"

                        Dim ds1 As DataSet = SelectSQL(sql, CADENA_CONEXION_SQL, True)

                        For Each Fila As DataRow In ds1.Tables(0).Rows

                            Dim tareaNueva As New Tarea
                            With tareaNueva
                                .IdTarea = Fila("IdTarea")
                                .IdTecnico = Fila("IdTecnico")
                                .IdCliente = Fila("IdCliente")
                                .Fecha = Fila("Fecha")
                                .Observaciones = Fila("Observaciones")
                                .Duracion = Fila("Duracion")
                                .DuracionTexto = Fila("DuracionTexto")
                                .HoraInicio = Fila("HoraInicio").ToString
                                .IdDepartamento = CeroSiNull(Fila("IdDepartamento"))
                                Dim Interval As TimeSpan
                                Interval = TimeSpan.FromSeconds(.Duracion)
                                .NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & .IdCliente & "'", _
                                    CADENA_CONEXION_SQL, True))
                                .NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & .IdTecnico, _
                                    CADENA_CONEXION_SQL, True)

                                refId = ""
                                refId = "Consulta número: " + .IdTarea + vbNewLine
                                refId += "Fecha de la consulta: " + .Fecha
                                refId += " a las " + Microsoft.VisualBasic.Right(.HoraInicio, 8) + vbNewLine
                                refId += "Duración: " & .DuracionTexto & vbNewLine
                                refId += "Cliente: " & .NombreCliente + vbNewLine
                                refId += "Técnico: " & .NombreTecnico + vbNewLine
                                refDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento='" & .IdDepartamento & "'", _
                                    CADENA_CONEXION_SQL, True))
                                refId += "Departamento: " & refDepartamento & vbNewLine

                                refTexto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & .IdTarea, _
                                winSAT.CADENA_CONEXION_SQL, True)))
                                refId += "Asunto: " & refTexto & vbNewLine & vbNewLine

                                vista = refId + .Observaciones
                                .TextoAmpliado = vista

                                Me.lstTareas.Items.Add(tareaNueva)
                            End With
                        Next
                    Next
                Catch ex As Exception
                    ' Any exception in the fill or in the loops lands here. The connection is
                    ' closed, no message is shown, and any tasks added before the error stay in
                    ' the list.
                    db.Close()
                End Try
            Else
                If Trim(Me.txtTexto.Text) <> "" Then
                    ' Single quotes are doubled so the typed text stays inside the SQL literal,
                    ' turning d'or into 'd''or'. Both sides are upper-cased for a case-insensitive
                    ' match, and the newest tasks come first.
                    sql = "SELECT * FROM Tareas WHERE UPPER(Observaciones) LIKE '%" & UCase(Replace(Me.txtTexto.Text, "'", "''")) & "%' ORDER BY IdTarea DESC"
                    Dim ds1 As DataSet = SelectSQL(sql, winSAT.CADENA_CONEXION_SQL, True)
                    For Each Fila As DataRow In ds1.Tables(0).Rows

                        Dim tareaNueva As New Tarea
                        With tareaNueva
                            .IdTarea = Fila("IdTarea")
                            .IdTecnico = Fila("IdTecnico")
                            .IdCliente = Fila("IdCliente")
                            .Fecha = Fila("Fecha")
                            .Observaciones = Fila("Observaciones")
                            .Duracion = Fila("Duracion")
                            .DuracionTexto = Fila("DuracionTexto")
                            .HoraInicio = Fila("HoraInicio").ToString
                            .IdDepartamento = CeroSiNull(Fila("IdDepartamento"))
                            Dim Interval As TimeSpan
                            Interval = TimeSpan.FromSeconds(.Duracion)
                            .NombreCliente = Trim(LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & .IdCliente & "'", _
                                CADENA_CONEXION_SQL, True))
                            .NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & .IdTecnico, _
                                CADENA_CONEXION_SQL, True)
                            refId = ""
                            refId = "Consulta número: " + .IdTarea + vbNewLine
                            refId += "Fecha de la consulta: " + .Fecha
                            ' This branch appends the full start-time text without trimming it to
                            ' eight characters.
                            refId += " a las " + .HoraInicio + vbNewLine
                            refId += "Duración: " & .DuracionTexto & vbNewLine
                            refId += "Cliente: " & .NombreCliente + vbNewLine
                            refId += "Técnico: " & .NombreTecnico + vbNewLine
                            ' Unlike the other two branches, this one puts the department id into
                            ' the SQL without quotes.
                            refDepartamento = Trim(LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE" & _
                                " IdDepartamento=" & .IdDepartamento, winSAT.CADENA_CONEXION_SQL, True))
                            refId += "Departamento: " & refDepartamento & vbNewLine
                            refTexto = CadenaSiNull(Trim(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & .IdTarea, _
                                winSAT.CADENA_CONEXION_SQL, True)))
                            refId += "Asunto: " & refTexto & vbNewLine & vbNewLine

                            vista = refId + .Observaciones
                            .TextoAmpliado = vista

                            Me.lstTareas.Items.Add(tareaNueva)
                        End With
                    Next
                Else
                    ' Reached only when the number is not positive and both the client and text
                    ' boxes are blank.
                    MsgBox("Se ha de escribir algo en los cuadros de texto para poder buscar.")
                End If

            End If
        End If
        ' Setting SelectedIndex raises SelectedIndexChanged, which fills the preview and
        ' idTareaSeleccionada for the first result, so pressing Enter in the list captures it
        ' straight away.
        If lstTareas.Items.Count > 0 Then
            Me.lstTareas.SelectedIndex = 0
            Me.lstTareas.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter searches from whichever box the user is in, and Escape closes the form; the other two
    ''' boxes repeat this pattern.
    ''' </summary>
    Private Sub txtCliente_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCliente.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Cerrar()
            Case Keys.Enter
                Me.Buscar()
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' Typing a client name empties the other criteria so Buscar's priority order cannot pick a
    ''' different one. The non-empty guards in all three handlers stop the clears from cascading
    ''' back into this box.
    ''' </summary>
    Private Sub txtCliente_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCliente.TextChanged
        If txtCliente.Text <> "" Then
            Me.txtNumeroDeTarea.Clear()
            Me.txtTexto.Clear()
        End If
    End Sub

    Private Sub txtTexto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTexto.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Cerrar()
            Case Keys.Enter
                Me.Buscar()
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same rule for the notes text: once it has content, the number and client boxes are emptied.
    ''' </summary>
    Private Sub txtTexto_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTexto.TextChanged
        If txtTexto.Text <> "" Then
            Me.txtNumeroDeTarea.Clear()
            Me.txtCliente.Clear()
        End If
    End Sub

    Private Sub txtNumeroDeConsulta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumeroDeTarea.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Cerrar()
            Case Keys.Enter
                Me.Buscar()
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' A task number, once typed, empties the client and text boxes, so the number branch runs
    ''' alone.
    ''' </summary>
    Private Sub txtNumeroDeConsulta_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNumeroDeTarea.TextChanged
        If txtNumeroDeTarea.Text <> "" Then
            Me.txtCliente.Clear()
            Me.txtTexto.Clear()
        End If
    End Sub


    ''' <summary>
    ''' In the list, Escape resets the whole form instead of closing it, and Enter captures the
    ''' selected task.
    ''' </summary>
    Private Sub lstConsultas_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstTareas.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Inicializar()
            Case Keys.Enter
                Me.Capturar()
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' The preview is cleared first, so a list with nothing selected shows an empty preview.
    ''' </summary>
    Private Sub lstConsultas_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstTareas.SelectedIndexChanged
        Dim elegido As Tarea
        Me.txtVistaPrevia.Clear()
        If Me.lstTareas.SelectedIndex > -1 Then
            elegido = New Tarea
            ' SelectedItem is the Tarea stored by Buscar, so its id and preview text are the ones
            ' built there.
            elegido = Me.lstTareas.SelectedItem
            idTareaSeleccionada = elegido.IdTarea
            Me.txtVistaPrevia.Text = elegido.TextoAmpliado
        End If
    End Sub
    ''' <summary>
    ''' Returns the choice through EnteroGlobal, holding the task id, and TextoGlobal, holding the
    ''' preview text as it currently stands in txtVistaPrevia, then closes. With nothing selected it
    ''' only warns and keeps the form open.
    ''' </summary>
    Public Sub Capturar()
        If idTareaSeleccionada <> 0 Then
            EnteroGlobal = idTareaSeleccionada
            TextoGlobal = Me.txtVistaPrevia.Text
            Me.Cerrar()
        Else
            MsgBox("Ha de seleccionar una consulta para poder capturarla", MsgBoxStyle.OkOnly, "WinCRM - Módulo SAT")
        End If
    End Sub
    Private Sub cmdCapturar_Click(sender As System.Object, e As System.EventArgs) Handles cmdCapturar.Click
        Capturar()
    End Sub
End Class
