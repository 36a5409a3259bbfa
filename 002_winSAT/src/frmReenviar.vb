''' <summary>
''' Forwards the task in IdTarea to one or more technicians by email, so a caller must set IdTarea
''' before the user forwards. Loading fills the list with technicians sorted by name. The button, a
''' double-click or Enter first checks that a mail server is configured, then calls EnviarEmail once
''' per selected technician. Each call records the assignment, builds an HTML summary of the task
''' and client, sends it over SMTP using the settings held in the private fields, and on success
''' appends a note to the task's observations. The form closes once the loop ends.
''' </summary>
Public Class frmReenviar

    Public IdTarea As Integer
    ''' <summary>
    ''' The mail settings are read from the Auxiliar table once, when the form is created, so edits
    ''' made to them while the form is open are not seen.
    ''' </summary>
    Private ServidorCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ServidorCorreoE'", CADENA_CONEXION_SQL, True))
    Private PuertoCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='PuertoCorreoE'", CADENA_CONEXION_SQL, True))
    Private DireccionCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='DireccionCorreoE'", CADENA_CONEXION_SQL, True))
    Private UsuarioCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='UsuarioCorreoE'", CADENA_CONEXION_SQL, True))
    Private ContraseñaCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ContraseñaCorreoE'", CADENA_CONEXION_SQL, True))
    Private FirmaCorreoE As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='FirmaCorreoE'", CADENA_CONEXION_SQL, True))
    Private Sub frmReenviar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "WinCRM - Módulo SAT - Reenviar Consulta"
        CargarTecnicos()
        ' Preselects the first technician alphabetically, so Enter or the button have a target
        ' without a click.
        lstTecnicos.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Each list item keeps a Tecnico object in Value, so Reenviar can read the technician's id
    ''' back from the selected items; the text shown is that object's ToString.
    ''' </summary>
    Public Sub CargarTecnicos()
        Dim dtsTecnicos As Data.DataSet
        Dim TecnicoActual As Tecnico
        Dim Elemento As Telerik.WinControls.UI.RadListDataItem
        lstTecnicos.Items.Clear()
        dtsTecnicos = SelectSQL("SELECT IdTecnico, NombreTecnico, EmailTecnico FROM Tecnicos ORDER BY NombreTecnico ASC", CADENA_CONEXION_SQL, True)
        For Each regTecnico As Data.DataRow In dtsTecnicos.Tables(0).Rows
            TecnicoActual = New Tecnico
            With TecnicoActual
                .Codigo = regTecnico("IdTecnico")
                .Nombre = regTecnico("NombreTecnico")
                .EMail = regTecnico("EmailTecnico")
            End With
            Elemento = New Telerik.WinControls.UI.RadListDataItem
            Elemento.Value = TecnicoActual
            Elemento.Text = TecnicoActual.ToString
            lstTecnicos.Items.Add(Elemento)
        Next
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Cerrar()
    End Sub

    Public Sub Cerrar()
        Me.Close()
    End Sub


    Private Sub cmdReenviar_Click(sender As System.Object, e As System.EventArgs) Handles cmdReenviar.Click

        ' An empty server name is taken as unconfigured mail, and in that case nothing is written
        ' to the database.
        If ServidorCorreoE <> "" Then
            Reenviar()
        Else
            MsgBox("Para poder reenviar una consulta debe configurar los datos de correo electrónico en winCRM.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Public Sub Reenviar()
        Dim TecnicoDeDestino As Tecnico
        Dim RegistroSeleccionado As Telerik.WinControls.UI.RadListDataItem

        TecnicoDeDestino = lstTecnicos.SelectedValue

        ' With several technicians selected, each one gets its own INSERT, email, message box and
        ' observation update. Only the last result remains in BooleanoGlobal.
        For Each RegistroSeleccionado In lstTecnicos.SelectedItems
            BooleanoGlobal = EnviarEmail(IdTarea, RegistroSeleccionado.Value.Codigo)
        Next
        ' The form closes whether the sends succeeded or not.
        Cerrar()
    End Sub

    ''' <summary>
    ''' The assignment row is written before any address check or send, so it stays in the database
    ''' even when this returns False.
    ''' </summary>
    Private Function EnviarEmail(ByVal IdTarea As Integer, ByVal IdTecnicoDeDestino As Integer) As Boolean

        '(1) Registra envio de la tarea.

        EnviaSQL("INSERT INTO TareasTecnicos(IdTarea, IdTecnico) VALUES('" & IdTarea & "', '" & IdTecnicoDeDestino & "')", CADENA_CONEXION_SQL, True)

        '(2) Realiza envio por EMail.
        '
        'Leer datos de envio y de recepcion.
        Dim NombreTecnicoDeDestino As String = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnicoDeDestino, CADENA_CONEXION_SQL, True)
        Dim EMailTecnicoDeDestino As String = LeeUnCampoSQL("SELECT EMailTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnicoDeDestino, CADENA_CONEXION_SQL, True)

        ' The sender's name and address come from the technician whose id is IdTecnico, not from
        ' the task.
        Dim TecnicoEmisor As String = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnico, CADENA_CONEXION_SQL, True)
        Dim EMailTecnicoEmisor As String = LeeUnCampoSQL("SELECT EMailTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnico, CADENA_CONEXION_SQL, True)

        Dim EmailObservacion As String = LeeUnCampoSQL("SELECT Observaciones FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        Dim CodigoDepartamentoTarea As String = ""
        Dim NombreDepartamentoTarea As String = ""
        CodigoDepartamentoTarea = LeeUnCampoSQL("SELECT IdDepartamento FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        ' Single quotes are doubled because these codes are compared as quoted strings, whereas
        ' the numeric ids are concatenated bare.
        NombreDepartamentoTarea = LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento='" & Replace(CodigoDepartamentoTarea, "'", "''") & "'", CADENA_CONEXION_SQL, True)

        Dim CodigoCliente As String = LeeUnCampoSQL("SELECT Clientes.IdCliente FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        Dim NombreCliente As String = LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & Replace(CodigoCliente, "'", "''") & "'", CADENA_CONEXION_SQL, True)
        Dim TelefonoCliente As String = Trim(LeeUnCampoSQL("SELECT Telefono FROM ContactosClientes WHERE IdCliente='" & Replace(CodigoCliente, "'", "''") & "'", CADENA_CONEXION_SQL, True))
        Dim IdERP As String = CadenaSiNull(LeeUnCampoSQL("SELECT CodigoClienteERP FROM Clientes WHERE IdCliente='" & Replace(CodigoCliente, "'", "''") & "'", CADENA_CONEXION_SQL, True))

        ' The body is HTML: each value from the database is HTML-encoded and lines are separated
        ' with <br/>. The vbCrLf only breaks up the raw message text.
        Dim EmailCuerpo As String = "Técnico de Aviso: " & System.Net.WebUtility.HtmlEncode(TecnicoEmisor) & " <br/>" & vbCrLf
        EmailCuerpo &= "Técnico de Destino: " & System.Net.WebUtility.HtmlEncode(NombreTecnicoDeDestino) & " <br/>" & vbCrLf
        EmailCuerpo &= "Consulta número: " & IdTarea & " <br/>" & vbCrLf
        EmailCuerpo &= "Departamento: " & System.Net.WebUtility.HtmlEncode(NombreDepartamentoTarea) & " <br/><br/>" & vbCrLf

        EmailCuerpo &= "CLIENTE: " & System.Net.WebUtility.HtmlEncode(IdERP) & " - " & System.Net.WebUtility.HtmlEncode(UCase(NombreCliente)) & " (Tel: " & System.Net.WebUtility.HtmlEncode(TelefonoCliente) & ")<br/><br/>" & vbCrLf

        EmailCuerpo &= "CONSULTA REALIZADA: <br/>" & vbCrLf
        EmailCuerpo &= System.Net.WebUtility.HtmlEncode(EmailObservacion) & " <br/><br/>" & vbCrLf
        ' Now.ToString uses the current culture's date format.
        EmailCuerpo &= "WinCRM - Módulo SAT - Fecha: " & Now.ToString & ". <br/><br/>" & vbCrLf

        Dim ElMensaje As New Net.Mail.MailMessage
        Dim ClienteSMTP As New Net.Mail.SmtpClient

        ' The credentials are set even when the user and password are empty strings.
        ClienteSMTP.Credentials = New Net.NetworkCredential(UsuarioCorreoE, ContraseñaCorreoE)
        ClienteSMTP.Host = ServidorCorreoE
        ' An empty port leaves the SmtpClient default port in place.
        If PuertoCorreoE <> "" Then ClienteSMTP.Port = PuertoCorreoE

        ' A technician with no address, or a mistyped one, is reported like a failed send.
        Try
            ElMensaje.To.Add(EMailTecnicoDeDestino)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
            Return False
        End Try
        ' With no address stored for the sender there is no copy.
        If chkCopia.Checked AndAlso EMailTecnicoEmisor <> "" Then
            ElMensaje.CC.Add(EMailTecnicoEmisor)
        End If
        ' The display name and UTF-8 encoding apply only to the From header; the address itself is
        ' the configured DireccionCorreoE.
        ElMensaje.From = New System.Net.Mail.MailAddress(DireccionCorreoE, "winSAT - Consulta", System.Text.Encoding.UTF8)

        ' The subject fragment is cut to 30 characters before line breaks are replaced, so a CRLF
        ' counts as two of those 30. For example, "Fails\r\nat start" becomes "Fails at start".
        Dim FragmentoAsunto As String = Strings.Left(Trim(EmailObservacion), 30)
        FragmentoAsunto = FragmentoAsunto.Replace(vbCrLf, " ")
        ElMensaje.Subject = Trim(NombreCliente) & " - " & FragmentoAsunto

        ElMensaje.SubjectEncoding = System.Text.Encoding.UTF8
        ElMensaje.Body = EmailCuerpo
        ElMensaje.BodyEncoding = System.Text.Encoding.UTF8
        ElMensaje.Priority = Net.Mail.MailPriority.Normal
        ElMensaje.IsBodyHtml = True

        ' Only SmtpException is caught here; any other exception propagates out through Reenviar,
        ' and the Finally block still runs.
        Try
            ClienteSMTP.Send(ElMensaje)
            MessageBox.Show("Mensaje enviado correctamente", "WinCRM - Módulo SAT - Éxito!", MessageBoxButtons.OK)
            ' The observation note is appended only after a successful send. Because each call
            ' re-reads Observaciones, forwarding to technicians A then B leaves "text (Consulta
            ' reenviada a A) (Consulta reenviada a B)".
            EnviaSQL("UPDATE Tareas SET Observaciones='" & Replace(EmailObservacion, "'", "''") & " (Consulta reenviada a " & Replace(NombreTecnicoDeDestino, "'", "''") & ")' WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
            Return True
        Catch ex As Net.Mail.SmtpException
            MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
            Return False
        Finally
            ' Finally also runs after both Return statements, so the message and client are
            ' disposed on success and on SmtpException alike.
            ElMensaje.Dispose()
            ClienteSMTP.Dispose()
        End Try

    End Function

    Private Sub lstTecnicos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTecnicos.DoubleClick
        ' Double-click and Enter forward as the button does, checking the mail server first.
        cmdReenviar_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter calls the same handler as the button, so the same mail-server check applies.
    ''' </summary>
    Private Sub lstTecnicos_KeyDown(sender As Object, e As KeyEventArgs) Handles lstTecnicos.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdReenviar_Click(sender, e)
        End If
    End Sub
End Class
