' Lets the user compose and send an HTML email about one task to a customer. On load, the sender
' box gets the address stored under DireccionCorreoE in the Auxiliar table. The recipient list
' gets the customer's own email and then the contact emails, and the message box gets the task's
' Observaciones. The attach button keeps full file paths in a field that the send step reads
' later. EnviarEmail fills the EmailCliente template from Auxiliar with task data and the edited
' message text, then sends it over the SMTP settings stored in the same table.
Imports System.Net.Mail
Imports Telerik.WinControls

Public Class frmEmailCliente

    Private m_IdCliente As String
    ''' <summary>
    ''' Kept as text, but the send step passes it to an Integer parameter, so it must hold digits or
    ''' the conversion throws.
    ''' </summary>
    Private m_IdTarea As String
    ''' <summary>
    ''' Full paths of the chosen attachments. It stays Nothing until the first accepted file dialog,
    ''' and the send step then adds no attachments.
    ''' </summary>
    Private archivosAdjuntos() As String

    Public Sub New(ByVal IdTarea As String, ByVal IdCliente As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        m_IdCliente = IdCliente
        m_IdTarea = IdTarea

    End Sub

    Private Sub frmEmailCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rwContacto As Object
        Dim dtsContactos As DataSet
        Dim EmailContacto As String

        ' The send step reads DireccionCorreoE again for the From address, so editing this box
        ' does not change the sender.
        txtDe.Text = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='DireccionCorreoE'", CADENA_CONEXION_SQL, True))

        lstPara.Items.Clear()

        ' Doubling single quotes keeps the customer ID inside the SQL string literal. Contacts
        ' whose email is empty are filtered out here as well as in the loop below.
        dtsContactos = SelectSQL("SELECT email FROM ContactosClientes WHERE IdCliente='" & Replace(m_IdCliente, "'", "''") & "' AND email<>''", CADENA_CONEXION_SQL, True)
        ' The customer's main address is added first, so the preselection below picks it when it
        ' exists. Duplicates between it and the contacts are not removed.
        EmailContacto = CadenaSiNull(LeeUnCampoSQL("SELECT Email FROM Clientes WHERE IdCliente='" & Replace(m_IdCliente, "'", "''") & "'", CADENA_CONEXION_SQL, True))
        If EmailContacto <> "" Then lstPara.Items.Add(EmailContacto)

        If Not dtsContactos Is Nothing Then
            ' Only the first table of the result is read.
            For Each rwContacto In dtsContactos.Tables(0).Rows
                If CadenaSiNull(rwContacto("email")) <> "" Then lstPara.Items.Add(rwContacto("email"))
            Next
        End If


        ' Preselects the first address, if there is one. The send button rejects an empty recipient.
        If lstPara.Items.Count > 0 Then lstPara.SelectedIndex = 0


        '-- El mensaje será inicialmente la descripción de la tarea
        txtMensaje.Text = LeeUnCampoSQL("SELECT Observaciones FROM Tareas WHERE IdTarea='" & Replace(m_IdTarea, "'", "''") & "'", CADENA_CONEXION_SQL, True)

    End Sub

    Private Sub cmdAdjuntar_Click(sender As Object, e As EventArgs) Handles cmdAdjuntar.Click
        Dim archivo As OpenFileDialog = New OpenFileDialog()
        Dim strNameFile As String

        archivo.Multiselect = True

        ' Any result other than Cancel counts as accepted.
        If archivo.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ' A new selection replaces the previous set of files rather than adding to it. A
            ' cancelled dialog keeps the files and the label as they were.
            archivosAdjuntos = archivo.FileNames
            lblArchivoAdjunto.Text = ""

            ' Bare names are joined with ", " and the trailing separator is then cut. For example,
            ' a.pdf and b.txt give "a.pdf, b.txt, " and then "a.pdf, b.txt". An accepted dialog
            ' has at least one file, so the text is never shorter than two characters here.
            For Each strNameFile In archivo.SafeFileNames
                lblArchivoAdjunto.Text += strNameFile & ", "
            Next
            lblArchivoAdjunto.Text = Strings.Left(lblArchivoAdjunto.Text, lblArchivoAdjunto.Text.Length - 2)

        End If
    End Sub

    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' The list text is empty when no item is selected.
        If lstPara.Text = "" Then
            MsgBox("Debe seleccionar una cuenta de correo del destinatario.", MsgBoxStyle.Critical)
        Else
            ' The result is ignored and the form stays open, so the user can send again.
            EnviarEmail(m_IdTarea)
        End If
    End Sub

    ''' <summary>
    ''' Rereads each task field from the database by number. The body uses the text in txtMensaje,
    ''' not the stored description.
    ''' </summary>
    Private Function EnviarEmail(IdTarea As Integer) As Boolean
        Dim Destino As String
        Dim NombreTecnico As String
        Dim EmailTecnico As String
        Dim ObservacionesCorreo As String
        Dim Asunto As String
        Dim Duracion As Integer
        Dim Hora As Integer
        Dim Minutos As Integer
        Dim TextoDuracion As String
        Dim FechaTarea As Date
        Dim HoraInicio As String
        Dim TareaResuelta As Boolean
        Dim TextoResuelta As String

        Dim CuerpoMensaje As String
        Dim ServidorSMTP As String
        Dim PuertoSMTP As String
        Dim Usuario As String
        Dim Contraseña As String
        Dim DesdeCorreo As String
        Dim FirmaCorreo As String

        Destino = lstPara.Text

        NombreTecnico = LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnico, CADENA_CONEXION_SQL, True)
        EmailTecnico = LeeUnCampoSQL("SELECT EMailTecnico FROM Tecnicos WHERE IdTecnico=" & IdTecnico, CADENA_CONEXION_SQL, True)
        ObservacionesCorreo = LeeUnCampoSQL("SELECT Observaciones FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        Asunto = CadenaSiNull(LeeUnCampoSQL("SELECT Asunto FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True))
        Duracion = CeroSiNull(LeeUnCampoSQL("SELECT Duracion FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True))
        ' The duration is split as seconds, and leftover seconds are dropped. For example, 5430
        ' gives 5430\3600 = 1 hour, then (5430 Mod 3600)\60 = 1830\60 = 30 minutes, so the text is
        ' "1h 30m ".
        Hora = Duracion \ 3600
        Minutos = (Duracion Mod 3600) \ 60
        TextoDuracion = Hora & "h " & Minutos & "m "
        FechaTarea = LeeUnCampoSQL("SELECT Fecha FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        HoraInicio = CadenaSiNull(LeeUnCampoSQL("SELECT HoraInicio FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True))
        TareaResuelta = LeeUnCampoSQL("SELECT Completada FROM Tareas WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL, True)
        TextoResuelta = ""

        ServidorSMTP = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ServidorCorreoE'", CADENA_CONEXION_SQL, True))
        PuertoSMTP = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='PuertoCorreoE'", CADENA_CONEXION_SQL, True))
        DesdeCorreo = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='DireccionCorreoE'", CADENA_CONEXION_SQL, True))
        Usuario = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='UsuarioCorreoE'", CADENA_CONEXION_SQL, True))
        Contraseña = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ContraseñaCorreoE'", CADENA_CONEXION_SQL, True))
        FirmaCorreo = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='FirmaCorreoE'", CADENA_CONEXION_SQL, True))

        ' Only the server setting is checked before sending. Port, user and password may be empty.
        If ServidorSMTP <> "" Then
            If TareaResuelta = True Then
                TextoResuelta = "Resuelta"
            Else
                TextoResuelta = "Pendiente"
            End If

            CuerpoMensaje = LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='EmailCliente'", CADENA_CONEXION_SQL, True)
            ' Template line breaks become <br/> before the placeholders are filled, so the
            ' description needs its own conversion. For example, <FECHA> becomes the short date in
            ' the current culture followed by " a las " and the start hour. A placeholder missing
            ' from the template is simply not filled.
            CuerpoMensaje = CuerpoMensaje.Replace(vbCrLf, "<br/>").Replace("<TECNICO>", NombreTecnico).Replace("<FECHA>", FechaTarea.ToShortDateString & " a las " & HoraInicio).Replace("<DURACION>", TextoDuracion).Replace("<DESCRIPCION>", txtMensaje.Text.Replace(vbCrLf, " <br/>" & vbCrLf)).Replace("<ESTADOTAREA>", TextoResuelta).Replace("<ASUNTO>", Asunto)

            ' The signature is appended after the filled template, with each line break followed
            ' by " <br/>".
            CuerpoMensaje = CuerpoMensaje & " <br/>" & vbCrLf & FirmaCorreo.Replace(vbCrLf, " <br/>" & vbCrLf) & " <br/>" & vbCrLf & " <br/>" & vbCrLf


            Dim Correo As MailMessage = New MailMessage()
            Dim ClienteSMTP As SmtpClient = New SmtpClient()

            Dim Credenciales = New Net.NetworkCredential(Usuario, Contraseña)

            ClienteSMTP.Credentials = Credenciales
            ClienteSMTP.Host = ServidorSMTP

            ' The text is converted to the Integer port. When it is empty, SmtpClient keeps its
            ' default port 25.
            If PuertoSMTP <> "" Then ClienteSMTP.Port = PuertoSMTP

            ' A mistyped address is reported like a failed send.
            Try
                Correo.[To].Add(Destino)
            Catch ex As FormatException
                MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
                Return False
            End Try

            ' Bcc keeps the technician's address hidden from the customer. A technician with no
            ' address stored gets no copy.
            If chRecibirCopia.Checked = True AndAlso EmailTecnico <> "" Then Correo.Bcc.Add(EmailTecnico)

            ' The display name is fixed, and UTF-8 is used so that accented characters survive in
            ' the header.
            Correo.From = New MailAddress(DesdeCorreo, "winSAT - Consulta", System.Text.Encoding.UTF8)
            ' The subject joins the company name, the default task label from the application
            ' settings and the task number.
            Correo.Subject = LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='NombreEmpresa'", CADENA_CONEXION_SQL, True) & " - " & My.Settings.TareaPorDefecto & " nº " & IdTarea
            Correo.SubjectEncoding = System.Text.Encoding.UTF8
            Correo.Body = CuerpoMensaje
            Correo.BodyEncoding = System.Text.Encoding.UTF8
            Correo.Priority = MailPriority.Normal
            Correo.IsBodyHtml = True


            '-- Incorporamos los posibles documentos adjuntos
            If Not archivosAdjuntos Is Nothing Then
                For Each archivoAdjunto As String In archivosAdjuntos
                    ' Each attachment is opened from the full path captured when the files were
                    ' chosen.
                    Dim adjunto As Net.Mail.Attachment = New Net.Mail.Attachment(archivoAdjunto)
                    Correo.Attachments.Add(adjunto)
                Next archivoAdjunto
            End If

            Try
                ' Only SmtpException is caught. Any other error from Send leaves this method
                ' through the Finally block, which still disposes both objects.
                ClienteSMTP.Send(Correo)
                MessageBox.Show("Mensaje enviado correctamente", "WinCRM - Módulo SAT - Éxito!", MessageBoxButtons.OK)
                ' Assigning to the function name sets its return value.
                EnviarEmail = True
            Catch ex As SmtpException
                MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
                EnviarEmail = False
            Finally
                ' Releases the attached files as well.
                Correo.Dispose()
                ClienteSMTP.Dispose()
            End Try

        Else
            ' Reached when no SMTP server is configured, so nothing is built or sent.
            MsgBox("No se ha podido enviar el mail. Compruebe la configuración del servidor de correo electrónico en Herramientas/Configuración.", vbCritical)
            EnviarEmail = False
        End If

    End Function

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Closing discards the composed text and the chosen attachments.
        Me.Close()
    End Sub
End Class
