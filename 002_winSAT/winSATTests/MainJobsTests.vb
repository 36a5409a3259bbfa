Imports System.IO
Imports System.Text.RegularExpressions
Imports winSAT

''' <summary>
''' One test per job of winSAT's main window, each driven through frmMain as the program
''' joins it, on a CRM database made from scr.sql and a local SMTP listener.
''' </summary>
<Collection("winSAT UI")>
Public Class MainJobsTests

    ''' <summary>
    ''' Dato's result comes back as text through Convert.ToString, which turns Nothing and DBNull
    ''' into an empty string. That lets the asserts compare counts such as COUNT(*) against "1" and
    ''' compare missing values against "".
    ''' </summary>
    Private Shared Function Leer(archivo As String, sql As String) As String
        Return Convert.ToString(Dato(archivo, sql))
    End Function

    ''' <summary>The mail as text, with its base64 parts and encoded words decoded.</summary>
    Private Shared Function Texto(mensaje As String) As String
        ' The builder starts with the raw message and decoded text is only appended after it. A
        ' Contains assert therefore finds a phrase whether the mail carried it plainly or encoded.
        Dim sb As New Text.StringBuilder(mensaje)
        ' A blank line, written with either CRLF or bare LF, separates MIME headers from a body
        ' and one part from the next, so each piece is tested on its own.
        For Each bloque As String In Regex.Split(mensaje, "\r?\n\r?\n")
            ' Base64 bodies are wrapped over several lines. Removing the breaks joins them into
            ' one string that FromBase64String accepts.
            Dim b As String = bloque.Replace(vbCr, "").Replace(vbLf, "").Trim()
            ' Only blocks longer than three characters made solely of base64 characters are tried.
            ' Header blocks fail the pattern because they hold colons and spaces. A plain word
            ' that passes may throw, which is swallowed below, or may decode to stray text, which
            ' does not disturb the Contains checks.
            If b.Length > 3 AndAlso Regex.IsMatch(b, "^[A-Za-z0-9+/=]+$") Then
                Try
                    ' Bytes are read as UTF-8, so accented Spanish text in the body compares equal
                    ' to the literals in the asserts.
                    sb.Append(Text.Encoding.UTF8.GetString(Convert.FromBase64String(b)))
                Catch ex As FormatException
                End Try
            End If
        Next
        ' Picks up encoded words of the form =?utf-8?B?payload?= in headers such as the subject,
        ' ignoring case. Group 1 is the payload. Unlike the body loop, a bad payload here is not
        ' caught and fails the test.
        For Each m As Match In Regex.Matches(mensaje, "=\?utf-8\?B\?([^?]*)\?=", RegexOptions.IgnoreCase)
            sb.Append(Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value)))
        Next
        ' The result is the raw mail followed by every decoded part, in the order they were found.
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Waits against the wall clock while pumping the message queue every 20 ms. Form timers, such
    ''' as the call clock, keep ticking during the wait; a bare Sleep of the same length would hold
    ''' them back until it ended.
    ''' </summary>
    Private Shared Sub Esperar(segundos As Double)
        Dim fin As Date = Now.AddSeconds(segundos)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Seeds one finished task for client 1, then checks what the main window loads on start, the
    ''' search box, the selected client's labels, and the client card's task browsing.
    ''' </summary>
    <Fact>
    Sub Job1_BuscarClienteMuestraSusDatosYSuFicha()
        EnHilo(Sub()
                   ' The listener sits in a Using block, so it is disposed even when an assert
                   ' fails. Every mail the forms send is read back from its Mensajes.
                   Using smtp As New ServidorSmtp
                       ' NuevaBD receives the listener's port. Later tests read mail sent by the
                       ' forms from smtp.Mensajes.
                       NuevaBD(smtp.Puerto)
                       ' A done task of ACME with no notes, start time or duration.
                       Clases.EnviaSQL("INSERT INTO Tareas (IdCliente, IdTecnico, IdDepartamento, Fecha, Completada) VALUES (1, 2, 1, '20240110', 1)", Global.winSAT.My.Settings.BDDWinCRMGeneral)
                       ' The window is opened only after the extra task is inserted, so its load
                       ' counts include that task.
                       Dim f As frmMain = AbrirMain()
                       ' Load filled the lists and the pending grid from the database.
                       Assert.Equal(2, f.lstClientes.Items.Count)
                       ' Departments, priorities and subjects match the seed data: two, two and
                       ' one.
                       Assert.Equal(2, f.cboDepartamento.Items.Count)
                       Assert.Equal(2, f.cboPrioridad.Items.Count)
                       Assert.Equal(1, f.cboAsunto.Items.Count)
                       ' The grid holds only the seeded pending task; the task inserted above has
                       ' Completada=1 and stays out.
                       Assert.Equal(1, f.dgvTareasIncompletas.Rows.Count)
                       Assert.Equal("1", f.lblIncidenciasPendientes.Text)
                       ' This matches one finished task out of two: the inserted one done and the
                       ' seeded one pending.
                       Assert.Equal("50 %", f.lblPorcentajeEficiencia.Text)

                       ' Lower-case "acme" still finds the client, so the search ignores case.
                       f.txtBusqueda.Text = "acme"
                       ' Enter runs the search through the KeyDown handler, called by name, rather
                       ' than through a real key press.
                       Disparar(f, "txtBusqueda_KeyDown", f.txtBusqueda, New KeyEventArgs(Keys.Enter))
                       ' The filter leaves a single client, which becomes the selected one shown
                       ' in the labels below.
                       Assert.Equal(1, f.lstClientes.Items.Count)
                       Assert.Equal("ACME SL", f.lblClienteSeleccionado.Text)
                       ' The auxiliary label carries contact data, here the client's phone number.
                       Assert.Contains("900111222", f.lblClienteInformacionAuxiliar.Text)
                       ' Only the first classification image shows, matching the one
                       ' classification the card lists below.
                       Assert.True(f.pbClasificacion1.Visible)
                       Assert.False(f.pbClasificacion2.Visible)
                       Assert.Equal(1, f.dgvTareasIncompletas.Rows.Count)

                       ' Card fields are joined with "|" so one assert can check them all. Reading
                       ' them inside the handler catches the values while the card is still open.
                       Dim ficha As String = ""
                       ' The handler runs when frmFichaCliente is shown and receives the window as
                       ' x.
                       Dim r As New Respuestas(Sub(x)
                                                   Dim c = DirectCast(x, frmFichaCliente)
                                                   ficha = c.txtNombre.Text & "|" & c.dgvContactos.Rows.Count & "|" & c.lstClasificaciones.Items.Count & "|" & c.txtTarea.Text
                                                   ' Moves the card to the next task, the finished one
                                                   ' inserted above. Its technician is Id 2, and it has
                                                   ' no notes, start time or duration.
                                                   Disparar(c, "cmdTareaSiguiente_Click", c.cmdTareaSiguiente, EventArgs.Empty)
                                                   ficha &= "|" & c.txtTecnico.Text & "|" & c.txtTarea.Text & "|" & c.txtHoraInicio.Text & "|" & c.txtDuracion.Text
                                                   ' Accept closes the card so the link-click handler
                                                   ' can return and the assert can run.
                                                   c.cmdAceptar.PerformClick()
                                               End Sub)
                       Disparar(f, "lblClienteSeleccionado_LinkClicked", f.lblClienteSeleccionado, Nothing)
                       ' Fields, in order: name, one contact, one classification and the first
                       ' task's text. After moving on come the second task's technician and its
                       ' three empty fields: notes, start time and duration.
                       Assert.Equal("ACME SL|1|1|No imprime|Luis|||", ficha)
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Records a call with the clock running, paused and resumed, saves it with the department
    ''' asked for in a dialog, and checks the stored row, the notice mail and the reset of the form.
    ''' </summary>
    <Fact>
    Sub Job2_RegistrarLlamadaConCronoDepartamentoYAviso()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       Dim f As frmMain = AbrirMain()
                       ' Choosing a client starts a new call; the clock is then checked to be
                       ' running.
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Falla el correo"
                       f.cboAsunto.Text = "Correo"
                       ' Waits 2.3 s so the clock ticks past "0:00" at least twice before pausing.
                       Esperar(2.3)
                       Assert.NotEqual("0:00", f.lblTiempo.Text)
                       f.tsbPausar.PerformClick()
                       ' The frozen value is saved so the next 1.3 s wait can prove the clock
                       ' stops while paused.
                       Dim parado As String = f.lblTiempo.Text
                       Esperar(1.3)
                       Assert.Equal(parado, f.lblTiempo.Text)
                       f.tsbPausar.PerformClick()
                       ' A second click resumes, and the button caption goes back to its pause
                       ' text.
                       Assert.Equal("Pausar [F6]", f.tsbPausar.Text)

                       ' Incomplete, no department chosen: frmElegirDepartamento asks (Soporte notifies).
                       f.chTareaCompleta.CheckState = CheckState.Checked
                       ' With no department chosen, saving opens frmElegirDepartamento; accepting
                       ' it keeps its preselected department.
                       Dim r As New Respuestas(Sub(x) DirectCast(x, frmElegirDepartamento).cmdAceptar.PerformClick())
                       f.tsbGuardarYNueva.PerformClick()
                       ' The new task is found by its notes, which are unique in this database.
                       Dim id As String = Leer(bd, "SELECT IdTarea FROM Tareas WHERE Observaciones='Falla el correo'")
                       ' Technician 1, client 1, department 1, subject and type, with priority 2.
                       ' Priority 2 is the default, since none was chosen; the next test picks
                       ' index 0 and gets 1.
                       Assert.Equal("1|1|1|Correo|Consulta|2", Leer(bd, "SELECT IdTecnico || '|' || IdCliente || '|' || IdDepartamento || '|' || Asunto || '|' || TipoTarea || '|' || IdPrioridad FROM Tareas WHERE IdTarea=" & id))
                       Assert.False(CBool(Dato(bd, "SELECT Completada FROM Tareas WHERE IdTarea=" & id)))
                       ' The clock ran about 2.3 s before the pause. A stored duration of 2 s or
                       ' more therefore holds whether or not the paused time is counted.
                       Assert.True(CInt(Dato(bd, "SELECT Duracion FROM Tareas WHERE IdTarea=" & id)) >= 2)
                       ' The efficiency record in Auxiliar is rewritten on save and compared here
                       ' as stored text.
                       Assert.Equal("01010", Leer(bd, "SELECT Valor FROM Auxiliar WHERE Clave='CalculoEficiencia'"))
                       ' Department 1 notifies by mail. Exactly one mail goes to the address of
                       ' technician 2, and its body, once decoded, carries the call text.
                       Assert.Single(smtp.Mensajes)
                       Assert.Contains("luis@prueba.example", smtp.Mensajes(0))
                       Assert.Contains("Falla el correo", Texto(smtp.Mensajes(0)))
                       ' Save and new starts a fresh call.
                       Assert.Equal("", f.txtConsulta.Text)
                       Assert.Equal("0:00", f.lblTiempo.Text)
                       Assert.Equal("2", f.lblIncidenciasPendientes.Text)
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Checks that empty text cannot be saved, that closing asks before discarding a call in
    ''' progress, and that save-and-close stores the chosen department and priority and sends no
    ''' mail.
    ''' </summary>
    <Fact>
    Sub Job2_TextoVacioSeRechazaCerrarPreguntaYGuardarYCerrar()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       Dim f As frmMain = AbrirMain()
                       f.lstClientes.SelectedIndex = 1
                       ' Every window shown is answered with OK, so the warning for empty text is
                       ' accepted and recorded.
                       Dim r As New Respuestas(Sub(x) x.DialogResult = DialogResult.OK)
                       f.tsbGuardarYNueva.PerformClick()
                       Assert.Contains("No se puede guardar", r.Vistos(0))
                       ' The count stays at the single seeded task, so nothing was saved.
                       Assert.Equal("1", Leer(bd, "SELECT COUNT(*) FROM Tareas"))

                       f.txtConsulta.Text = "Una llamada larga"
                       ' Setting the private Segundos field to 30 makes the call look 30 s old, so
                       ' closing without saving asks before it discards.
                       Campo(f, "Segundos", 30)
                       ' Answering No keeps the call and its text; answering Si on the next click
                       ' clears it.
                       r = New Respuestas(No())
                       f.tsbCerrarSinGuardar.PerformClick()
                       Assert.Equal("Una llamada larga", f.txtConsulta.Text)
                       r = New Respuestas(Si())
                       f.tsbCerrarSinGuardar.PerformClick()
                       Assert.Equal("", f.txtConsulta.Text)

                       f.lstClientes.SelectedIndex = 1
                       f.txtConsulta.Text = "Guardar y cerrar"
                       ' Department index 1 stores as IdDepartamento 2, which sends no notice, as
                       ' the empty mailbox below confirms.
                       f.cboDepartamento.SelectedIndex = 1
                       f.cboPrioridad.SelectedIndex = 0
                       ' Save-and-close stores the task and disposes the main window, so the test
                       ' does not close it again.
                       f.tsbGuardarYCerrar.PerformClick()
                       Assert.True(f.IsDisposed)
                       ' The priority chosen (Alta), not the default one.
                       Assert.Equal("2|2|1", Leer(bd, "SELECT IdCliente || '|' || IdDepartamento || '|' || IdPrioridad FROM Tareas WHERE Observaciones='Guardar y cerrar'"))
                       Assert.Empty(smtp.Mensajes)
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Forwards a call to technicians three ways: a normal forward, a forward whose sender has no
    ''' address, and a double click with no mail server configured. It checks assignments, notes and
    ''' mails.
    ''' </summary>
    <Fact>
    Sub Job3_ReenviarATecnicos()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       Dim f As frmMain = AbrirMain()
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Reenviar esto"
                       ' Department index 1 sends no notice of its own, so only the forward mails
                       ' reach the listener.
                       f.cboDepartamento.SelectedIndex = 1
                       ' The first handler picks the second technician in frmReenviar and
                       ' forwards. The next two windows shown are answered with OK.
                       Dim r As New Respuestas(Sub(x)
                                                   Dim fr = DirectCast(x, frmReenviar)
                                                   fr.lstTecnicos.SetSelected(1, True)
                                                   fr.cmdReenviar.PerformClick()
                                               End Sub, Sub(x) x.DialogResult = DialogResult.OK, Sub(x) x.DialogResult = DialogResult.OK)
                       f.tsbReenviar.PerformClick()
                       ' The highest Id is the task the forward just saved.
                       Dim id As String = Leer(bd, "SELECT MAX(IdTarea) FROM Tareas")
                       ' Two assignment rows match the two "(Consulta reenviada a …)" suffixes
                       ' appended to the notes below, one per technician.
                       Assert.Equal("2", Leer(bd, "SELECT COUNT(*) FROM TareasTecnicos WHERE IdTarea=" & id))
                       ' One mail per assigned technician.
                       Assert.Equal(2, smtp.Mensajes.Count)
                       Assert.Contains("Reenviar esto (Consulta reenviada a Ana) (Consulta reenviada a Luis)", Leer(bd, "SELECT Observaciones FROM Tareas WHERE IdTarea=" & id))
                       Assert.Equal("", f.txtConsulta.Text)

                       ' Ana (the sender) has no address: her forward fails like a failed send, and Luis's goes without a copy.
                       Clases.EnviaSQL("UPDATE Tecnicos SET EmailTecnico='' WHERE IdTecnico=1", Clases.CADENA_CONEXION_SQL)
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Sin copia"
                       f.cboDepartamento.SelectedIndex = 1
                       r = New Respuestas(Sub(x)
                                              DirectCast(x, frmReenviar).lstTecnicos.SetSelected(1, True)
                                              DirectCast(x, frmReenviar).cmdReenviar.PerformClick()
                                          End Sub)
                       f.tsbReenviar.PerformClick()
                       ' Only one more mail arrives, for the selected technician.
                       Assert.Equal(3, smtp.Mensajes.Count)
                       ' The sender, now without an address, gets no copy.
                       Assert.DoesNotContain("ana@", smtp.Mensajes(2))
                       ' The second window shown is the error the sender's failed forward raises.
                       Assert.Contains("Error", r.Vistos(1))

                       ' With no mail server a double click on the list sends nothing and assigns no one.
                       Clases.EnviaSQL("DELETE FROM Auxiliar WHERE Clave='ServidorCorreoE'", Clases.CADENA_CONEXION_SQL)
                       ' The assignment count is taken first, so the assert below can show the
                       ' double click added none.
                       Dim asignadas As String = Leer(bd, "SELECT COUNT(*) FROM TareasTecnicos")
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Sin servidor"
                       r = New Respuestas(Sub(x)
                                              ' The double-click handler is called by name on the
                                              ' list; the window is then closed, because nothing
                                              ' else would close it.
                                              Disparar(x, "lstTecnicos_DoubleClick", DirectCast(x, frmReenviar).lstTecnicos, EventArgs.Empty)
                                              x.Close()
                                          End Sub)
                       f.tsbReenviar.PerformClick()
                       ' The second window shown is the message asking for the mail server to be
                       ' configured.
                       Assert.Contains("configurar", r.Vistos(1))
                       Assert.Equal(asignadas, Leer(bd, "SELECT COUNT(*) FROM TareasTecnicos"))
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Searches tasks with growing filters, checks that capture needs a selected result, then
    ''' continues the found task and saves it as its child.
    ''' </summary>
    <Fact>
    Sub Job4_BuscarYContinuarUnaConsulta()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       Dim f As frmMain = AbrirMain()
                       Dim hallados As String = ""
                       ' Each search appends its result count, so three single matches build
                       ' "111".
                       Dim r As New Respuestas(Sub(x)
                                                   Dim b = DirectCast(x, frmBuscar)
                                                   ' Searches by client only.
                                                   b.txtCliente.Text = "acme"
                                                   b.cmdBuscar.PerformClick()
                                                   hallados = b.lstTareas.Items.Count.ToString()
                                                   ' Adds a text filter to the client filter; the count
                                                   ' stays 1.
                                                   b.txtTexto.Text = "imprime"
                                                   b.cmdBuscar.PerformClick()
                                                   hallados &= b.lstTareas.Items.Count
                                                   ' Adds the task number; the count stays 1.
                                                   b.txtNumeroDeTarea.Text = "1"
                                                   b.cmdBuscar.PerformClick()
                                                   hallados &= b.lstTareas.Items.Count
                                                   ' A search with no results, or Escape in the list, leaves nothing to capture.
                                                   b.txtNumeroDeTarea.Text = "99"
                                                   ' Task 99 does not exist, so the list is empty and
                                                   ' capture warns.
                                                   b.cmdBuscar.PerformClick()
                                                   b.cmdCapturar.PerformClick()
                                                   b.txtNumeroDeTarea.Text = "1"
                                                   b.cmdBuscar.PerformClick()
                                                   ' Escape in the list clears its selection, so the
                                                   ' next capture warns again.
                                                   Disparar(b, "lstConsultas_KeyDown", b.lstTareas, New KeyEventArgs(Keys.Escape))
                                                   b.cmdCapturar.PerformClick()
                                                   b.txtNumeroDeTarea.Text = "1"
                                                   b.cmdBuscar.PerformClick()
                                                   ' A fresh search selects task 1 again, and this
                                                   ' capture loads it into the main window.
                                                   b.cmdCapturar.PerformClick()
                                               End Sub)
                       f.tsbBuscar.PerformClick()
                       Assert.Equal("111", hallados)
                       ' Three windows: the search window and the two capture warnings.
                       Assert.Equal(3, r.Vistos.Count)
                       Assert.Contains("Ha de seleccionar", r.Vistos(1))
                       Assert.Contains("Ha de seleccionar", r.Vistos(2))
                       Assert.Equal("No imprime", f.txtConsulta.Text)
                       Assert.Equal("ACME SL", f.lblClienteSeleccionado.Text)
                       ' A continued task shows the link to its parent.
                       Assert.True(f.lnkTareaPadre.Visible)
                       f.txtConsulta.Text &= " - resuelto"
                       f.tsbGuardarYNueva.PerformClick()
                       ' The child stores its parent as ";1", the parent's Id after a semicolon.
                       Assert.Equal(";1", Leer(bd, "SELECT TareaPadre FROM Tareas WHERE Observaciones='No imprime - resuelto'"))
                       ' Saving the continuation marks the parent task, Id 1, as completed.
                       Assert.True(CBool(Dato(bd, "SELECT Completada FROM Tareas WHERE IdTarea=1")))
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Mails a client with an attachment from the save flow, covering the recipient list,
    ''' cancelling a second attachment, a refused address and a sender without an address; then a
    ''' client with no address at all.
    ''' </summary>
    <Fact>
    Sub Job5_MailAlClienteConAdjunto()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       NuevaBD(smtp.Puerto)
                       ' Ana, who sends, has no address stored; Bravo has none either, nor contacts.
                       Clases.EnviaSQL("UPDATE Tecnicos SET EmailTecnico='' WHERE IdTecnico=1", Global.winSAT.My.Settings.BDDWinCRMGeneral)
                       Clases.EnviaSQL("UPDATE Clientes SET EMail='' WHERE IdCliente=2", Global.winSAT.My.Settings.BDDWinCRMGeneral)
                       ' The attachment is a real file in the temp folder, so the sent mail can
                       ' carry its name.
                       Dim adjunto As String = Path.Combine(Path.GetTempPath(), "presupuesto_sat.txt")
                       File.WriteAllText(adjunto, "adjunto")
                       Dim f As frmMain = AbrirMain()
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Le enviamos el presupuesto"
                       f.cboAsunto.Text = "Presupuesto"
                       f.cboDepartamento.SelectedIndex = 1
                       ' With chEnviarMailCliente in this state, saving opens frmEmailCliente.
                       f.chEnviarMailCliente.CheckState = CheckState.Unchecked
                       Dim para As String = ""
                       Dim ventana As frmEmailCliente = Nothing
                       Dim r As New Respuestas(Sub(x)
                                                   Dim m = DirectCast(x, frmEmailCliente)
                                                   ventana = m
                                                   ' The number of recipients and the preselected one
                                                   ' are recorded before anything is changed.
                                                   para = m.lstPara.Items.Count & m.lstPara.Text
                                                   ' The attachment list is set directly through the
                                                   ' private field, together with the label the form
                                                   ' would show.
                                                   Campo(m, "archivosAdjuntos", New String() {adjunto})
                                                   m.lblArchivoAdjunto.Text = "presupuesto_sat.txt"
                                                   ' Attaching again and cancelling keeps the file; a copy is asked for, a mistyped address refused.
                                                   m.cmdAdjuntar.PerformClick()
                                                   para &= "|" & m.lblArchivoAdjunto.Text
                                                   m.chRecibirCopia.Checked = True
                                                   ' An address without an "@" form is refused with an
                                                   ' error, the third window shown, and no mail is
                                                   ' sent.
                                                   m.lstPara.Text = "acme cliente"
                                                   m.cmdEnviar.PerformClick()
                                                   m.lstPara.Text = "acme@cliente.example"
                                                   ' Sent to a valid address. A copy is requested, but
                                                   ' the sender has no address.
                                                   m.cmdEnviar.PerformClick()
                                                   m.Close()
                                               End Sub, Sub(x) x.DialogResult = DialogResult.Cancel)
                       f.tsbGuardarYNueva.PerformClick()
                       ' Two recipients offered, with the client's address preselected, followed
                       ' by the attachment label after the cancelled dialog.
                       Assert.Equal("2acme@cliente.example|presupuesto_sat.txt", para)
                       Assert.True(ventana.IsDisposed)
                       Assert.Contains("Error", r.Vistos(2))
                       ' Only the valid address produced a mail, and no copy went to the sender.
                       Assert.Single(smtp.Mensajes)
                       Dim mail As String = Texto(smtp.Mensajes(0))
                       Assert.Contains("acme@cliente.example", mail)
                       ' The body reads "Tarea", then the subject, "de", the sending technician, a
                       ' colon and the call text.
                       Assert.Contains("Tarea Presupuesto de Ana: Le enviamos el presupuesto", mail)
                       Assert.Contains("presupuesto_sat.txt", mail)

                       ' A client with no address opens the mail with no recipient, and sending asks for one.
                       f.lstClientes.SelectedIndex = 1
                       f.txtConsulta.Text = "Sin correo"
                       f.chEnviarMailCliente.CheckState = CheckState.Unchecked
                       Dim destinos As Integer = -1
                       r = New Respuestas(Sub(x)
                                              ' Client 2 has no address and no contacts, so the
                                              ' list is empty.
                                              destinos = DirectCast(x, frmEmailCliente).lstPara.Items.Count
                                              DirectCast(x, frmEmailCliente).cmdEnviar.PerformClick()
                                              x.Close()
                                          End Sub)
                       f.tsbGuardarYNueva.PerformClick()
                       Assert.Equal(0, destinos)
                       ' Sending with no recipient shows the "Debe seleccionar" warning, and the
                       ' mail count stays at one.
                       Assert.Contains("Debe seleccionar", r.Vistos(1))
                       Assert.Single(smtp.Mensajes)
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Builds three ERP catalogs from erp.sql, creates a service from a saved call, and checks the
    ''' service row, the counter, the kept settings and the task notes. It then makes the service
    ''' table read-only and checks nothing is kept.
    ''' </summary>
    <Fact>
    Sub Job6_CrearServicioEnElERP()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       ' Catalog names derive from the database file name plus a suffix: C, E or
                       ' A.
                       Dim erp As String = Path.GetFileNameWithoutExtension(bd)
                       Dim servidor As String = "Provider=SQLOLEDB;Data Source=(local);Integrated Security=SSPI;Initial Catalog="
                       ' Three ERP catalogs from the shipped schema: common (exercises, technicians), the exercise's, and the services app.
                       For Each catalogo As String In {"C", "E", "A"}
                           ' The database is created over a connection with no Initial Catalog,
                           ' since it does not exist yet.
                           Clases.EnviaSQL("CREATE DATABASE [" & erp & catalogo & "]", servidor.Replace(";Initial Catalog=", ""))
                           ' Only lines beginning with CREATE are run, one statement per line. The
                           ' line itself is the failure message.
                           For Each linea As String In File.ReadAllLines(Path.Combine(Raiz(), "stubs", "SqlServer", "erp.sql"))
                               If linea.StartsWith("CREATE") Then Assert.True(Clases.EnviaSQL(linea, servidor & erp & catalogo), linea)
                           Next
                       Next
                       ' Each pair is a catalog suffix and a statement. An empty suffix targets
                       ' the catalog named erp alone, whose Auxiliar table holds the ERP
                       ' connection strings and the company code.
                       For Each par As String() In {
                           ({"C", "INSERT INTO EJERCICI (RUTA, PREDET) VALUES ('" & erp & "E', 1)"}), ({"C", "INSERT INTO Tecnicos (CODIGO, NOMBRE) VALUES ('01', 'Marta')"}),
                           ({"E", "INSERT INTO CLIENTES (CODIGO, NOMBRE) VALUES ('430001', 'ACME SL')"}), ({"E", "INSERT INTO CONFIGSE (empresa, servei) VALUES ('01', '0')"}),
                           ({"", "INSERT INTO Auxiliar (Clave, Valor) VALUES ('CadenaConexionEW1', '" & servidor & erp & "C')"}),
                           ({"", "INSERT INTO Auxiliar (Clave, Valor) VALUES ('CadenaConexionAPPServicios', '" & servidor & erp & "A')"}),
                           ({"", "INSERT INTO Auxiliar (Clave, Valor) VALUES ('CodigoEmpresaServicios', '01')"})}
                           Assert.True(Clases.EnviaSQL(par(1), servidor & erp & par(0)), par(1))
                       Next
                       Dim f As frmMain = AbrirMain()
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Cambiar el disco"
                       f.cboDepartamento.SelectedIndex = 1
                       ' With chServicio in this state, saving opens frmCrearServicio.
                       f.chServicio.CheckState = CheckState.Unchecked
                       ' A mistyped technician address: no notice, but the address and the technicians are kept.
                       Dim r As New Respuestas(Sub(x)
                                                   DirectCast(x, frmCrearServicio).txtEmailTecnicoDestino.Text = "marta"
                                                   DirectCast(x, frmCrearServicio).cmdCrearServicio.PerformClick()
                                               End Sub)
                       f.tsbGuardarYNueva.PerformClick()
                       ' Only frmCrearServicio was shown, so the mistyped address raised no
                       ' message.
                       Assert.Equal(1, r.Vistos.Count)
                       ' The address is stored under a key made of "MailTecnico;" and the
                       ' technician code.
                       Assert.Equal("marta", Leer(bd, "SELECT Valor FROM Auxiliar WHERE Clave='MailTecnico;01'"))
                       Assert.Equal("01", Global.winSAT.My.Settings.CodigoTecnicoAvisoServicio)
                       Dim servicios As String = Path.Combine(Path.GetDirectoryName(bd), erp & "E.db")
                       ' TRIM allows for a padded code column. The row has the client's ERP code,
                       ' the technician code and the call text.
                       Assert.Equal("430001|01|Cambiar el disco", Leer(servicios, "SELECT cliente || '|' || tec_dest || '|' || servi FROM SERVEIS WHERE TRIM(codigo)='1'"))
                       ' The counter goes from 0 to 1, and the new service takes number 1.
                       Assert.Equal("1", Leer(servicios, "SELECT servei FROM CONFIGSE WHERE empresa='01'"))
                       Assert.Contains("Servicio creado en Eurowin con número: 1", Leer(bd, "SELECT Observaciones FROM Tareas WHERE IdTarea=2"))

                       ' SERVEIS can be read but not written: it says so, stays open, and neither the address nor the technicians are kept.
                       Assert.True(Clases.EnviaSQL("DROP TABLE SERVEIS", servidor & erp & "E"))
                       Assert.True(Clases.EnviaSQL("CREATE VIEW SERVEIS AS SELECT NULL AS codigo, NULL AS fecha_ini WHERE 1=0", servidor & erp & "E"))
                       ' The setting is cleared so the assert below can show that the failed
                       ' attempt does not write it again.
                       Global.winSAT.My.Settings.CodigoTecnicoAvisoServicio = ""
                       f.lstClientes.SelectedIndex = 0
                       f.txtConsulta.Text = "Sin servicio"
                       f.chServicio.CheckState = CheckState.Unchecked
                       r = New Respuestas(Sub(x)
                                              DirectCast(x, frmCrearServicio).txtEmailTecnicoDestino.Text = "otra@erp.example"
                                              DirectCast(x, frmCrearServicio).cmdCrearServicio.PerformClick()
                                              ' After the error the window stays open, so the
                                              ' handler cancels it.
                                              DirectCast(x, frmCrearServicio).cmdCancelar.PerformClick()
                                          End Sub)
                       f.tsbGuardarYNueva.PerformClick()
                       Assert.Contains("No se ha podido crear el servicio", r.Vistos(1))
                       Assert.Equal("marta", Leer(bd, "SELECT Valor FROM Auxiliar WHERE Clave='MailTecnico;01'"))
                       Assert.Equal("", Global.winSAT.My.Settings.CodigoTecnicoAvisoServicio)
                       ' The task notes stay exactly the call text, with no service number
                       ' appended.
                       Assert.Equal("Sin servicio", Leer(bd, "SELECT Observaciones FROM Tareas WHERE IdTarea=3"))
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Works the pending grid: assigning a technician and a department from its menu, continuing a
    ''' task by double click, marking it complete, then keeping column widths and order across
    ''' restarts on a local database.
    ''' </summary>
    <Fact>
    Sub Job7_TareasPendientesMenuDobleClicYColumnas()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       Dim f As frmMain = AbrirMain()
                       Dim g = f.dgvTareasIncompletas
                       ' The menu acts on the selected row, so the row is selected again before
                       ' each action.
                       CType(g, DataGridView).Rows(0).Selected = True
                       Dim menu = f.mnuMarcarTareaCompletada
                       ' The submenu is fetched by name, and its second item is the second
                       ' technician. Si confirms the change.
                       Dim tecnicos = DirectCast(menu.Items("tsmAsignarTecnicoDestino"), ToolStripMenuItem)
                       Dim r As New Respuestas(Si())
                       tecnicos.DropDownItems(1).PerformClick()
                       Assert.Equal("2", Leer(bd, "SELECT IdTecnico FROM TareasTecnicos WHERE IdTarea=1"))
                       CType(g, DataGridView).Rows(0).Selected = True
                       ' The department submenu is the second menu item, and its second entry
                       ' stores IdDepartamento 2.
                       Dim departamentos = DirectCast(menu.Items(1), ToolStripMenuItem)
                       r = New Respuestas(Si())
                       departamentos.DropDownItems(1).PerformClick()
                       Assert.Equal("2", Leer(bd, "SELECT IdDepartamento FROM Tareas WHERE IdTarea=1"))

                       ' Double click continues the task.
                       Disparar(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, 0))
                       Assert.Equal("No imprime", f.txtConsulta.Text)
                       Dim padres As Integer = -1
                       r = New Respuestas(Sub(x)
                                              ' Only the row count of the parent list is read, and
                                              ' the window is closed so the link click returns.
                                              padres = DirectCast(x, frmListadoTareasPadre).dgvTareasPadre.Rows.Count
                                              x.Close()
                                          End Sub)
                       Disparar(f, "lnkTareaPadre_LinkClicked", f.lnkTareaPadre, Nothing)
                       Assert.Equal(1, padres)

                       CType(g, DataGridView).Rows(0).Selected = True
                       r = New Respuestas(Si())
                       ' The ItemClicked handler is called with the completion item, as a real
                       ' menu click would call it.
                       Disparar(f, "mnuMarcarTareaCompletada_ItemClicked", menu, New ToolStripItemClickedEventArgs(f.tsmMarcarCompletada))
                       Assert.True(CBool(Dato(bd, "SELECT Completada FROM Tareas WHERE IdTarea=1")))
                       ' The only pending task is done, so the grid empties.
                       Assert.Equal(0, g.Rows.Count)
                       ' On the empty grid the menu does not open.
                       Dim abrir As New Telerik.WinControls.UI.ContextMenuOpeningEventArgs
                       Disparar(f, "dgvTareasIncompletas_ContextMenuOpening", g, abrir)
                       Assert.True(abrir.Cancel)

                       ' Column widths and positions are kept across starts, also on the local
                       ' database, whose grid has no "Técnico Destino" column.
                       Clases.EnviaSQL("UPDATE Tareas SET Completada=0 WHERE IdTarea=1", Clases.CADENA_CONEXION_SQL)
                       f.Close()
                       ' The same file is copied under an .sdf name, and EstadoConexion 0 with the
                       ' new BDD makes the next start use it.
                       Dim local As String = Path.ChangeExtension(bd, ".sdf")
                       File.Copy(bd, local, True)
                       Global.winSAT.My.Settings.EstadoConexion = 0
                       Global.winSAT.My.Settings.BDD = "Data Source=" & local
                       f = AbrirMain()
                       ' Column 4 is widened and the column at 5 moved to 3. The widened column
                       ' therefore shifts from 4 to 5.
                       f.dgvTareasIncompletas.Columns(4).Width = 333
                       f.dgvTareasIncompletas.Columns.Move(5, 3)
                       ' Closing saves the layout; the next AbrirMain must restore it.
                       f.Close()
                       Assert.True(f.IsDisposed)
                       f = AbrirMain()
                       ' After restart, "Técnico" sits at 3 and "Cliente" at 5 with width 333, so
                       ' both the order and the width were kept.
                       Assert.Equal("Técnico", f.dgvTareasIncompletas.Columns(3).Name)
                       Assert.Equal("Cliente", f.dgvTareasIncompletas.Columns(5).Name)
                       Assert.Equal(333, f.dgvTareasIncompletas.Columns(5).Width)
                       f.Close()
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' Sends the daily summary on start when the last send is old, and checks that it is sent once
    ''' a day. Then covers the panel toggle, the settings reset, the CRM button and exit.
    ''' </summary>
    <Fact>
    Sub Job8_ResumenDiarioEstadisticasResetYSalir()
        EnHilo(Sub()
                   Using smtp As New ServidorSmtp
                       Dim bd As String = NuevaBD(smtp.Puerto)
                       ' The date is written in the same short-date form the assert reads back,
                       ' three days back so a send is due.
                       Clases.EnviaSQL("UPDATE Auxiliar SET Valor='" & Now.AddDays(-3).ToShortDateString & "' WHERE Clave='FechaUltimoEnvio'", Global.winSAT.My.Settings.BDDWinCRMGeneral)
                       Dim f As frmMain = AbrirMain()
                       ' One summary mail to the sending technician, listing the pending task and
                       ' a table of times.
                       Assert.Single(smtp.Mensajes)
                       Assert.Contains("ana@prueba.example", smtp.Mensajes(0))
                       Assert.Contains("No imprime", Texto(smtp.Mensajes(0)))
                       Assert.Contains("Tabla de tiempos", Texto(smtp.Mensajes(0)))
                       ' Times are written as h:mm:ss.
                       Assert.Contains("0:02:05", Texto(smtp.Mensajes(0)))
                       ' The last-send date becomes today, so the restart below sends nothing.
                       Assert.Equal(Now.ToShortDateString, Leer(bd, "SELECT Valor FROM Auxiliar WHERE Clave='FechaUltimoEnvio'"))
                       f.Close()
                       f = AbrirMain()
                       Assert.Single(smtp.Mensajes)

                       Assert.True(f.RadPanel2.Visible)
                       f.cmdMostrarPaneles.PerformClick()
                       Assert.False(f.RadPanel2.Visible)

                       ' A non-default width is set so the reset can be seen returning it to 90.
                       Global.winSAT.My.Settings.AnchoColumna1 = 999
                       Dim r As New Respuestas(Si())
                       f.tsbResetearSettings.PerformClick()
                       Assert.Equal(90, Global.winSAT.My.Settings.AnchoColumna1)

                       r = New Respuestas(Sub(x) x.DialogResult = DialogResult.OK)
                       f.tsbCRM.PerformClick()
                       ' The messages shown are joined and searched for the executable's name.
                       Assert.Contains("winCRM.exe", String.Join("", r.Vistos))

                       f.tsbSalir.PerformClick()
                       ' Exit disposes the main window.
                       Assert.True(f.IsDisposed)
                   End Using
               End Sub)
    End Sub

End Class
