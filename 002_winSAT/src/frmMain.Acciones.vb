Imports Telerik.WinControls.UI
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Saves the open consultation as one new row in Tareas and returns the IdTarea the database
    ''' gave it. It returns 0, and inserts nothing, when the text or the client is missing or when
    ''' no department results. After the insert it marks the parent tasks as completed and appends
    ''' one digit to the efficiency vector. It may also mail the department's technicians or open
    ''' the client mail dialog, then reloads the incomplete-task grid and the pending count.
    ''' </summary>
    Function Guardar() As Integer
        Dim IdTarea As Integer
        Dim SQL As String
        Dim Completada As Integer

        ' Val reads the leading digits of lblTiempo as minutes, and the digits after the first ':'
        ' are read as seconds. For example, "12:34" gives 12 * 60 + 34 = 754 seconds.
        Dim Duracion As Integer = CInt(Val(Me.lblTiempo.Text) * 60 + Val(Mid(lblTiempo.Text, InStr(lblTiempo.Text, ":") + 1)))


        ' The stored flag is the inverse of the checkbox: ticked stores 0 and unticked stores 1.
        ' The same value is appended to the efficiency vector below, and the technician mail
        ' further down, which speaks of an incomplete task, is sent only in the ticked case.
        If chTareaCompleta.CheckState = CheckState.Checked Then
            Completada = 0
        Else
            Completada = 1
        End If

        'Comprobar si hemos de crear un servicio en Eurowin.

        If chServicio.CheckState = CheckState.Unchecked Then
            ' A service is offered only while chServicio is unticked and the selected client's
            ' code is found in CLIENTES on the CadenaConexion_EW connection. After this dialog
            ' closes, the next steps read EnteroGlobal and TextoGlobal.
            If CeroSiNull(LeeUnCampoSQL("SELECT CODIGO FROM CLIENTES WHERE CODIGO='" & Me.lstClientes.SelectedValue.codigo & "'", CadenaConexion_EW, True)) <> 0 Then
                'Si es un cliente actual con el botón adecuado pulsado, creamos un servicio.
                Dim FormCrearServicio As New frmCrearServicio(Me.lstClientes.SelectedValue.Codigo, Me.txtConsulta.Text)
                FormCrearServicio.ShowDialog()
            Else
                MsgBox("No se puede crear un servicio para un futuro cliente.", MsgBoxStyle.Exclamation)
            End If
        End If

        ' Every apostrophe in the consultation text and in the subject becomes a space before it
        ' is stored.
        Dim MensajeCompleto As String = Replace(Me.txtConsulta.Text, "'", " ")

        ' A nonzero EnteroGlobal replaces the stored text with TextoGlobal plus a line carrying
        ' that number. EnteroGlobal is then reset to 0, so a later save does not repeat the same
        ' number.
        If EnteroGlobal <> 0 Then MensajeCompleto = Replace(TextoGlobal & vbCrLf & vbCrLf & "Servicio creado en Eurowin con número: " & EnteroGlobal, "'", " ")
        EnteroGlobal = 0

        Dim AsuntoTarea As String = Replace(Me.cboAsunto.Text, "'", " ")

        'Sólo se inserta una tarea si hay descricpcion de la misma y se ha elegido un cliente

        If MensajeCompleto = "" Or CodigoCliente = "" Then
            ' Both checks run on the text after the apostrophes were replaced, so text made only
            ' of spaces still counts as present here.
            MsgBox("No se puede guardar una consulta si no hay un cliente asignado o el texto de la consulta está vacío", MsgBoxStyle.Critical, "WinCRM - Módulo SAT")
            Guardar = 0
            Exit Function
        End If

        ' With no department typed, the id comes from frmElegirDepartamento.IdADevolver when the
        ' combo lists more than one department, otherwise from the first row of Departamentos.
        ' With a department typed, IdDepartamento keeps the value it already holds.
        If Me.cboDepartamento.Text = "" Then
            'El departamento al que ha de ir dirigida la consulta no ha sido indicado.
            'Se le asigna uno de forma automática.
            'Si hay 2 o más departamentos se le da a elegir al usuario. Si hay sólo 1, se toma ese de forma automática.
            If Me.cboDepartamento.Items.Count > 1 Then
                Dim FormElegirDepartamento As New frmElegirDepartamento
                FormElegirDepartamento.ShowDialog()
                IdDepartamento = FormElegirDepartamento.IdADevolver
            Else
                IdDepartamento = LeeUnCampoSQL("SELECT TOP(1) IdDepartamento FROM Departamentos", CADENA_CONEXION_SQL, True)
            End If
        End If


        ' Leaving here returns the Integer default 0, the same result as the validation failure
        ' above, so Reenviar treats both cases alike.
        If IdDepartamento = 0 Then
            Exit Function
        End If

        SQL = ""
        ' The ? markers are positional: OleDb binds parameters in the order they are added, not by
        ' name. The AddWithValue calls below must therefore stay in this column order, and the @
        ' names are only labels.
        SQL = "INSERT INTO Tareas (IdTecnico, IdCliente,TipoTarea, Asunto, Observaciones, Fecha, HoraInicio, Duracion, DuracionTexto, Completada, IdDepartamento, TareaPadre, IdPrioridad) VALUES ("
        SQL = SQL & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Dim ValorPrioridad As Object = DBNull.Value
        ' When priorities are in use and none is chosen, the item whose text equals
        ' PrioridadPorDefecto is selected on the form. If no item matches, or priorities are not
        ' in use, IdPrioridad is stored as DBNull.
        If UsaPrioridades = True Then
            ' The default priority only when none has been chosen.
            If Me.cboPrioridad.SelectedItem Is Nothing Then
                For Each Elemento As RadListDataItem In Me.cboPrioridad.Items
                    If Elemento.Text = My.Settings.PrioridadPorDefecto Then
                        Me.cboPrioridad.SelectedItem = Elemento
                        Exit For
                    End If
                Next
            End If
            If Me.cboPrioridad.SelectedItem IsNot Nothing Then ValorPrioridad = Me.cboPrioridad.SelectedValue.IdPrioridad
        End If

        Dim cnn As New OleDbConnection
        cnn.ConnectionString = CADENA_CONEXION_SQL
        cnn.Open()

        'Situamos un objeto de acceso a datos sin resultado (simplemente sentencias SQL)
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = SQL
        cmd.Parameters.AddWithValue("@IdTecnico", IdTecnico)
        cmd.Parameters.AddWithValue("@IdCliente", CodigoCliente)
        cmd.Parameters.AddWithValue("@TipoTarea", My.Settings.TareaPorDefecto)
        cmd.Parameters.AddWithValue("@Asunto", AsuntoTarea)
        cmd.Parameters.AddWithValue("@Observaciones", MensajeCompleto)
        cmd.Parameters.AddWithValue("@Fecha", Fecha)
        cmd.Parameters.AddWithValue("@HoraInicio", HoraInicio)
        cmd.Parameters.AddWithValue("@Duracion", Duracion)
        cmd.Parameters.AddWithValue("@DuracionTexto", Me.lblTiempo.Text)
        cmd.Parameters.AddWithValue("@Completada", Completada)
        cmd.Parameters.AddWithValue("@IdDepartamento", IdDepartamento)
        ' A Nothing IdTareaPadre is stored as an empty string. Buscar builds this value as
        ' ';'-separated ids that start with the separator.
        cmd.Parameters.AddWithValue("@TareaPadre", If(IdTareaPadre, ""))
        cmd.Parameters.AddWithValue("@IdPrioridad", ValorPrioridad)
        cmd.ExecuteNonQuery()
        ' The same command and the still-open connection are reused for the identity query,
        ' because @@IDENTITY only reports inserts made on that connection.
        cmd.Parameters.Clear()
        'Situamos un objeto de acceso a datos con resultado para poder recuperar la última insercion
        ' @@IDENTITY is the id this connection has just inserted, not another user's newer one.
        cmd.CommandText = "SELECT @@IDENTITY"
        ' ExecuteScalar returns an Object, which is converted implicitly to the Integer IdTarea.
        IdTarea = cmd.ExecuteScalar

        'Si hay tareas por completar, las marcamos como completadas.
        TextoGlobal = ""
        ' TareaPadre is read back from the stored row. For example, ";12;15" splits into {"",
        ' "12", "15"}, and CompletarTareas skips the empty first element.
        Dim TareaPadre As String = CadenaSiNull(LeeUnCampoSQL("SELECT TareaPadre FROM Tareas WHERE IdTarea='" & IdTarea & "'", CADENA_CONEXION_SQL, True))
        If TareaPadre <> "" Then
            Dim TareasPasadas() As String = Split(TareaPadre, ";")
            CompletarTareas(TareasPasadas)
        End If

        ' CompletarTareas opens its own connection, so this command and connection are only
        ' released after it returns.
        cmd.Dispose()

        'Se ha de cerrar la conexión.

        cnn.Close()
        cnn.Dispose()

        ' Only the last 749 characters of the stored vector are kept and one digit is appended, so
        ' the vector never grows past 750 characters. For example, "0110" followed by Completada =
        ' 1 becomes "01101".
        Dim VectorEficiencia As String = Strings.Right(CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'", CADENA_CONEXION_SQL, True)), 749)
        VectorEficiencia &= CStr(Completada)

        EnviaSQL("UPDATE Auxiliar SET Valor='" & VectorEficiencia & "' WHERE Clave='CalculoEficiencia'", CADENA_CONEXION_SQL, True)

        ' Technicians are mailed only for tasks saved with the box ticked (Completada = 0), and
        ' only when the department has NotificarIncidencias set.
        If chTareaCompleta.CheckState = CheckState.Checked Then
            'Se enviarán notificaciones a los Técnicos si ha lugar.
            Dim Notificar As Boolean = BooleanSiNull(LeeUnCampoSQL("SELECT NotificarIncidencias FROM Departamentos WHERE IdDepartamento=" & IdDepartamento, CADENA_CONEXION_SQL, True))
            If Notificar = True Then
                Dim EnviarA As String = ""
                Dim SQLTecnicos As String = "SELECT EmailTecnico FROM Tecnicos INNER JOIN TecnicosDepartamentos ON Tecnicos.IdTecnico = TecnicosDepartamentos.IdTecnico WHERE TecnicosDepartamentos.IdDepartamento=" & IdDepartamento
                Dim dst As DataSet = SelectSQL(SQLTecnicos, CADENA_CONEXION_SQL, True)
                For Each filaDestino As DataRow In dst.Tables(0).Rows
                    ' Each address is followed by a comma; the trailing comma is removed just
                    ' before sending.
                    EnviarA &= filaDestino("EmailTecnico") & ","
                Next

                If EnviarA <> "" Then
                    Dim ServidorMail As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ServidorCorreoE'", CADENA_CONEXION_SQL, True))
                    ' Without a configured mail server, a message is shown and no mail is
                    ' attempted. EnviarEmail reads all the server settings again on its own.
                    If ServidorMail <> "" Then
                        Dim TextoEmail As String = "Se ha generado una nueva incidencia incompleta<br/><br/>" & vbCrLf
                        TextoEmail &= "Técnico que ha creado la incidencia: " & LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnico, CADENA_CONEXION_SQL, True) & " <br/>" & vbCrLf
                        ' The destination-technician line is written only in the networked
                        ' version. It lists the names linked in TareasTecnicos to the new IdTarea,
                        ' and the final ", " is cut off.
                        If VersionMonopuesto = False Then
                            Dim SQLTareasTecnicos As String = "SELECT NombreTecnico FROM TareasTecnicos INNER JOIN Tecnicos ON TareasTecnicos.IdTecnico=Tecnicos.IdTecnico WHERE IdTarea='" & IdTarea & "'"
                            Dim dstTareasTecnicos As DataSet = SelectSQL(SQLTareasTecnicos, CADENA_CONEXION_SQL, True)
                            Dim NombresTecnicos As String = ""
                            For Each filaDestino As DataRow In dstTareasTecnicos.Tables(0).Rows
                                NombresTecnicos &= filaDestino("NombreTecnico") & ", "
                            Next
                            If NombresTecnicos <> "" Then NombresTecnicos = Strings.Left(NombresTecnicos, NombresTecnicos.Length - 2)
                            TextoEmail &= "Técnico de destino: " & NombresTecnicos & " <br/>" & vbCrLf
                        End If

                        TextoEmail &= "Departamento: " & LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & IdDepartamento, CADENA_CONEXION_SQL, True) & " <br/><br/>" & vbCrLf
                        TextoEmail &= "CLIENTE: " & IdCliente & " - " & UCase(NombreCliente) & "<br/><br/>" & vbCrLf
                        TextoEmail &= "CONSULTA REALIZADA: <br/>" & vbCrLf
                        ' The mail carries the text as typed in txtConsulta, not MensajeCompleto,
                        ' so any apostrophes are kept.
                        TextoEmail &= Me.txtConsulta.Text & " <br/><br/>" & vbCrLf
                        TextoEmail &= "WinCRM - Módulo SAT - Fecha: " & Now.ToString & ". <br/><br/>" & vbCrLf
                        EnviarA = Strings.Left(EnviarA, EnviarA.Length - 1)
                        Dim Asunto As String = LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='NombreEmpresa'", CADENA_CONEXION_SQL, True) & " - Nueva incidencia incompleta creada "
                        ' The Boolean result is not checked. An SmtpException therefore ends
                        ' without any message to the user.
                        EnviarEmail(TextoEmail, EnviarA, Asunto)
                    Else
                        MsgBox("No se ha podido enviar el mail de notificación a los técnicos. Compruebe la configuración del servidor de correo electrónico en la ventana Herramientas\Configuración del módulo de CRM.", MsgBoxStyle.Critical)
                    End If
                End If
            End If
        End If


        ' Like chServicio, the client-mail dialog opens when the box is unticked. The toggle
        ' handler shows the green MailOk image for that state.
        If chEnviarMailCliente.CheckState = CheckState.Unchecked Then
            Dim frm As New frmEmailCliente(IdTarea, CodigoCliente)
            frm.ShowDialog()
            frm.Dispose()
        End If

        ' The elapsed time is reset, and the grid and pending count are reloaded so that they
        ' include the new task.
        Segundos = 0
        CargarTareasIncompletas("")
        CargarNumeroTareasPendientes()

        Guardar = IdTarea
    End Function

    Private Sub tsbGuardarYNueva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGuardarYNueva.Click
        GuardarYNuevo()
    End Sub

    Private Sub tsbGuardarYCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGuardarYCerrar.Click
        GuardarYCerrar()
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when the consultation has run for more than ten seconds; shorter
    ''' ones are discarded at once.
    ''' </summary>
    Private Sub tsbCerrarSinGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCerrarSinGuardar.Click

        If Segundos > 10 Then
            Dim Opcion As DialogResult = MsgBox("¿Seguro que desea cancelar la consulta?", MsgBoxStyle.YesNo, "WinCRM - Módulo SAT")
            If Opcion = Windows.Forms.DialogResult.Yes Then
                Inicializar()
            End If
        Else
            Inicializar()
        End If
    End Sub

    Private Sub tsbReenviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReenviar.Click
        Reenviar()
    End Sub

    ''' <summary>
    ''' Reenviar saves the consultation first, then opens frmReenviar for the new task.
    ''' BooleanoGlobal is reset to False before the dialog. True afterwards resets the form;
    ''' otherwise the just-inserted Tareas row is deleted.
    ''' </summary>
    Sub Reenviar()
        ' Only the text is checked here. A missing client is caught by Guardar, which then returns
        ' 0 and nothing is forwarded.
        If Trim(Me.txtConsulta.Text) = "" Then
            MsgBox("Se ha de seleccionar un cliente y redactar una consulta para poder reenviar")
            Exit Sub
        End If
        ' Guardar returns 0 on validation failure or when no department results, so only a
        ' positive id reaches the forward dialog.
        Dim IdTareaActual As Integer = Guardar()
        If IdTareaActual > 0 Then
            Dim f As New frmReenviar
            f.IdTarea = IdTareaActual
            BooleanoGlobal = False
            f.ShowDialog()
            If BooleanoGlobal = True Then
                Inicializar()
            Else
                EnviaSQL("DELETE FROM Tareas WHERE IdTarea=" & IdTareaActual, CADENA_CONEXION_SQL, True)
            End If
        End If
    End Sub

    Private Sub cboAsunto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboAsunto.KeyDown

        ' These keys trigger the same routines as the toolbar buttons, and Escape behaves like
        ' closing without saving.
        If e.KeyCode = Keys.F9 Then 'F9
            Buscar()
        ElseIf e.KeyCode = Keys.F6 Then 'F6
            Pausar()
        ElseIf e.KeyCode = Keys.F8 Then
            AbrirCRM()
        ElseIf e.KeyCode = Keys.F10 Then
            Reenviar()
        ElseIf e.KeyCode = Keys.F11 Then
            GuardarYNuevo()
        ElseIf e.KeyCode = Keys.F12 Then
            GuardarYCerrar()
        ElseIf e.KeyCode = Keys.Escape Then
            If Segundos > 10 Then
                Dim Opcion As DialogResult = MsgBox("¿Seguro que desea cancelar la consulta?", MsgBoxStyle.YesNo, "WinCRM - Módulo SAT")
                If Opcion = Windows.Forms.DialogResult.Yes Then
                    Inicializar()
                End If
            Else
                Inicializar()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Starts winCRM.exe from the application's startup folder. Any exception from Process.Start
    ''' becomes an error message naming the path.
    ''' </summary>
    Private Sub lnkwinCRM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim ArchivoAEjecutar As String = Application.StartupPath & "\winCRM.exe"
        Try
            Process.Start(ArchivoAEjecutar)
        Catch ex As Exception
            MsgBox("No se encuentra el programa asociado de CRM: " & ArchivoAEjecutar, MsgBoxStyle.Critical, "WinCRM - Módulo SAT")
        End Try
    End Sub

    Private Sub tsbCRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCRM.Click
        AbrirCRM()
    End Sub


    Private Sub tsbBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBuscar.Click
        Buscar()
    End Sub

    ''' <summary>
    ''' Buscar clears the shared globals and shows frmBuscar. Afterwards a positive EnteroGlobal is
    ''' used as the chosen task's IdTarea, and TextoGlobal as its text.
    ''' </summary>
    Sub Buscar()
        Dim f As New frmBuscar
        BooleanoGlobal = False
        TextoGlobal = ""
        EnteroGlobal = 0
        f.ShowDialog()
        f.Dispose()

        If EnteroGlobal > 0 Then
            ' Both branches set IdTareaPadre to the chosen task's own TareaPadre plus ";" and its
            ' id, so the chain keeps growing. For example, choosing task 15 whose TareaPadre is
            ' ";12" gives ";12;15". Only the long-running branch appends the captured text; the
            ' other branch reopens the task through ActivarConsulta.
            If Segundos > SEGUNDOS_MINIMOS_CONSULTA Then
                Me.txtConsulta.Text &= vbCrLf & vbCrLf & "---------- Texto Capturado de Otra Consulta -----------" & vbCrLf
                Me.txtConsulta.Text &= TextoGlobal
                IdTareaPadre = CadenaSiNull(LeeUnCampoSQL("SELECT TareaPadre FROM Tareas WHERE IdTarea='" & EnteroGlobal & "'", CADENA_CONEXION_SQL, True)) & ";" & EnteroGlobal
            Else
                'Si no han transcurrido más de 3 minutos desde la llamada, no se creerá otra tarea sino que se continuará con una anterior.
                IdTareaPadre = CadenaSiNull(LeeUnCampoSQL("SELECT TareaPadre FROM Tareas WHERE IdTarea='" & EnteroGlobal & "'", CADENA_CONEXION_SQL, True)) & ";" & EnteroGlobal
                ActivarConsulta(EnteroGlobal)
            End If
        End If
        ' Clearing both globals here stops Guardar from taking the searched task's id in
        ' EnteroGlobal as a service number.
        TextoGlobal = ""
        EnteroGlobal = 0
    End Sub


    Private Sub tsbPausar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPausar.Click
        Pausar()
    End Sub

    ''' <summary>
    ''' Pausing does nothing until the timer has counted at least one second. Each call toggles
    ''' Crono, the button caption and the red background together.
    ''' </summary>
    Sub Pausar()
        If Segundos > 0 Then
            If Pausado Then
                Me.tsbPausar.Text = "Pausar [F6]"
                Me.Crono.Start()
                Me.txtConsulta.TextBoxElement.BackColor = Color.White
            Else
                Me.tsbPausar.Text = "Reanudar [F6]"
                Me.Crono.Stop()
                Me.txtConsulta.TextBoxElement.BackColor = Color.Red
            End If
            Pausado = Not Pausado

        End If
    End Sub

    Private Sub dgvTareasIncompletas_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Private Sub dgvTareasIncompletas_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvTareasIncompletas.MouseClick
    End Sub

    ''' <summary>
    ''' SelectedRows(0) is always present here, because the context menu is cancelled when no row is
    ''' selected. After the update, the task's parent chain is completed as well and the grid is
    ''' reloaded.
    ''' </summary>
    Private Sub mnuMarcarTareaCompletada_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuMarcarTareaCompletada.ItemClicked
        If e.ClickedItem.Name = "tsmMarcarCompletada" Then
            If MsgBox("¿Está seguro que desea marcar esta tarea como completada?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                Dim IdTareaRevisar As Integer = Me.dgvTareasIncompletas.SelectedRows(0).Cells(0).Value
                EnviaSQL("UPDATE Tareas SET Completada='1' WHERE IdTarea='" & IdTareaRevisar & "'", CADENA_CONEXION_SQL, True)
                Dim TareaPadre As String = CadenaSiNull(LeeUnCampoSQL("SELECT TareaPadre FROM Tareas WHERE IdTarea='" & IdTareaRevisar & "'", CADENA_CONEXION_SQL, True))
                If TareaPadre <> "" Then
                    Dim TareasPasadas() As String = Split(TareaPadre, ";")
                    CompletarTareas(TareasPasadas)
                End If
                CargarTareasIncompletas("")
                CargarNumeroTareasPendientes()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses one connection and one command for the whole chain; only the parameter value changes on
    ''' each pass. The loop starts at 1 because element 0 is the empty text before the leading ';'.
    ''' An array of zero or one element issues no update.
    ''' </summary>
    Private Sub CompletarTareas(ByVal TareasPasadas() As String)
        Using cnnTareas As New OleDbConnection(CADENA_CONEXION_SQL)
            cnnTareas.Open()
            Using cmdTarea As New OleDbCommand("UPDATE Tareas SET Completada='1' WHERE IdTarea=?", cnnTareas)
                Dim p As OleDbParameter = cmdTarea.Parameters.AddWithValue("@IdTarea", "")
                For k As Integer = 1 To TareasPasadas.Length - 1
                    p.Value = TareasPasadas(k)
                    cmdTarea.ExecuteNonQuery()
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' sender is read late-bound: its Tag is stored as the IdDepartamento and its Text is shown in
    ''' the question.
    ''' </summary>
    Private Sub ReasignarDepartamento(sender As Object, e As EventArgs)
        If MsgBox("¿Está seguro que desea reasignar esta tarea al departamento " & sender.Text & "?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            EnviaSQL("UPDATE Tareas SET IdDepartamento='" & sender.Tag & "' WHERE IdTarea='" & Me.dgvTareasIncompletas.SelectedRows(0).Cells(0).Value & "'", CADENA_CONEXION_SQL, True)
            CargarTareasIncompletas("")
            CargarNumeroTareasPendientes()
        End If
    End Sub

    ''' <summary>
    ''' The menu item's Checked state shows the current assignment, as set when the context menu
    ''' opened. A ticked item deletes the TareasTecnicos row and an unticked one inserts it. The
    ''' grid is reloaded even when the answer is not Yes.
    ''' </summary>
    Private Sub AsignarTecnicoDestino(sender As Object, e As EventArgs)
        If sender.Checked Then
            If MsgBox("¿Está seguro que desea desasignar esta incidencia al técnico " & sender.text & "?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                EnviaSQL("DELETE FROM TareasTecnicos WHERE IdTarea='" & Me.dgvTareasIncompletas.SelectedRows(0).Cells(0).Value & "' AND IdTecnico='" & sender.Tag & "'", CADENA_CONEXION_SQL, True)
            End If
        Else
            If MsgBox("¿Está seguro que desea asignar esta incidencia al técnico " & sender.text & "?", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                EnviaSQL("INSERT INTO TareasTecnicos (IdTarea, IdTecnico) VALUES ('" & Me.dgvTareasIncompletas.SelectedRows(0).Cells(0).Value & "', '" & sender.Tag & "')", CADENA_CONEXION_SQL, True)
            End If
        End If
        CargarTareasIncompletas("")
    End Sub

    ''' <summary>
    ''' Columns 2 to 7 map to AnchoColumna1 to AnchoColumna6, the same mapping CargarAnchoColumnas
    ''' reads back. No Save is called here.
    ''' </summary>
    Sub GuardarAnchoColumnas()

        My.Settings.AnchoColumna1 = Me.dgvTareasIncompletas.Columns(2).Width
        My.Settings.AnchoColumna2 = Me.dgvTareasIncompletas.Columns(3).Width
        My.Settings.AnchoColumna3 = Me.dgvTareasIncompletas.Columns(4).Width
        My.Settings.AnchoColumna4 = Me.dgvTareasIncompletas.Columns(5).Width
        My.Settings.AnchoColumna5 = Me.dgvTareasIncompletas.Columns(6).Width
        My.Settings.AnchoColumna6 = Me.dgvTareasIncompletas.Columns(7).Width

    End Sub

End Class
