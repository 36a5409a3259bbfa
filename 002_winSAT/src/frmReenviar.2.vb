Imports System.Net.Mail.MailMessage

Public Class frmReenviar
    ''' <summary>
    ''' Task whose observations are read and later rewritten. The caller must set it before the form
    ''' loads, because EnviarEmail takes it as the key of every Tareas lookup.
    ''' </summary>
    Public IdTarea As Integer
    Private Sub frmReenviar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = NOMBRE_APLICACION & " - Reenviar Consulta"
        CargarTecnicos()
        ' Preselects the first technician so that Enter or the Reenviar button always finds a
        ' SelectedItem when the list has rows.
        lstTecnicos.SelectedIndex = 0

    End Sub

    Public Sub CargarTecnicos()
        Dim DatosSql As DataSet
        Dim fila As DataRow
        Dim Tecnico As Clases.Tecnico

        lstTecnicos.Items.Clear()
        ' The ListBox shows each Tecnico through its ToString, which returns the name, so this
        ' ORDER BY is the order the user sees.
        DatosSql = SelectSQL("SELECT IdTecnico, NombreTecnico, EmailTecnico FROM Tecnicos ORDER BY NombreTecnico ASC", CADENA_CONEXION_SQL)
        For Each fila In DatosSql.Tables(0).Rows
            Tecnico = New Clases.Tecnico
            ' Codigo is a String, so the numeric id is stored as text here and converted back to
            ' Integer when Reenviar passes it on.
            Tecnico.Codigo = fila("IdTecnico")
            Tecnico.Nombre = fila("NombreTecnico")
            Tecnico.EMail = fila("EmailTecnico")
            lstTecnicos.Items.Add(Tecnico)
        Next


    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Cerrar()
    End Sub

    Public Sub Cerrar()
        Me.Close()
    End Sub

    Private Sub cmdReenviar_Click(sender As Object, e As EventArgs) Handles cmdReenviar.Click
        Reenviar()
    End Sub

    Public Sub Reenviar()
        Dim Tecnico As Clases.Tecnico

        Tecnico = lstTecnicos.SelectedItem

        ' The result travels to the caller through BooleanoGlobal because the form closes straight
        ' after. The form closes whether or not the mail went out.
        BooleanoGlobal = EnviarEmail(IdTarea, Tecnico.Codigo)
        Cerrar()

    End Sub

    Private Function EnviarEmail(IdTarea As Integer, IdTecnicoDeDestino As Integer) As Boolean

        Dim NombreTecnicoDestino As String
        Dim EMailTecnicoDestino As String
        Dim NombreTecnico As String
        Dim EMailTecnico As String
        Dim Observaciones As String
        Dim IdDepartamento As String = ""
        Dim NombreDepartamento As String = ""
        Dim Email As New System.Net.Mail.MailMessage()
        Dim SmtpMail As New System.Net.Mail.SmtpClient()
        Dim NombreCliente As String
        Dim Mensaje As String
        Dim IdCliente As String
        Dim TelefonoPrincipal As String
        Dim CodigoClienteERP As String

        ' MONTAR EL MENSAJE DE CORREO ELECTRÓNICO

        ' ¿Cuál es el técnico al que hay que enviar la tarea?
        NombreTecnicoDestino = LeeCampoConParametros("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=?", IdTecnicoDeDestino)
        ' ¿Cuál es su dirección de correo electrónico?
        EMailTecnicoDestino = LeeCampoConParametros("SELECT EMailTecnico FROM Tecnicos WHERE IdTecnico=?", IdTecnicoDeDestino)
        ' Datos del técnico que emite la consulta (tendremos que poner el correo en copia)
        NombreTecnico = LeeCampoConParametros("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=?", IdTecnico)
        ' IdTecnico here is the module-level technician from Clases, i.e. the one sending the
        ' query. The CC address comes from this record, not from the list.
        EMailTecnico = LeeCampoConParametros("SELECT EMailTecnico FROM Tecnicos WHERE IdTecnico=?", IdTecnico)
        ' Observaciones
        Observaciones = LeeCampoConParametros("SELECT Observaciones FROM Tareas WHERE IdTarea=?", IdTarea)

        ' Departamento de la tarea
        IdDepartamento = LeeCampoConParametros("SELECT IdDepartamento FROM Tareas WHERE IdTarea=?", IdTarea)
        ' This local String IdDepartamento hides the module's Integer IdDepartamento for the rest
        ' of this function.
        NombreDepartamento = LeeCampoConParametros("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=?", IdDepartamento)

        ' Datos del cliente
        IdCliente = LeeCampoConParametros("SELECT Clientes.IdCliente FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente WHERE IdTarea=?", IdTarea)
        ' A task with no matching client gives an empty IdCliente. These lookups then find no row
        ' and return "".
        NombreCliente = LeeCampoConParametros("SELECT NombreCliente FROM Clientes WHERE IdCliente=?", IdCliente)
        TelefonoPrincipal = Trim(LeeCampoConParametros("SELECT TelefonoPrincipal FROM Clientes WHERE IdCliente=?", IdCliente))
        CodigoClienteERP = CadenaSiNull(LeeCampoConParametros("SELECT CodigoClienteERP FROM Clientes WHERE IdCliente=?", IdCliente))

        ' Mensaje del correo electrónico
        ' -------
        ' TECNICO DE AVISO: ...
        ' TECNICO DE DESTINO: ...
        ' CONSULTA NÚMERO... DEL DEPARTAMENTO...
        ' CLIENTE: .... (Teléfono: .....)
        ' CONSULTA REALIZADA:
        ' --------

        Mensaje = "Técnico de Aviso: " & NombreTecnico & " </br>"
        Mensaje = Mensaje & "Técnico de Destino: " & NombreTecnicoDestino & " </br>"
        Mensaje = Mensaje & "Consulta número: " & IdTarea & " </br>"
        Mensaje = Mensaje & "Departamento: " & NombreDepartamento & " </br></br>"
        Mensaje = Mensaje & "CLIENTE: " & CodigoClienteERP & " - " & UCase(NombreCliente) & " (Tel: " & TelefonoPrincipal & ")</br></br>"
        Mensaje = Mensaje & "CONSULTA REALIZADA: </br>"
        Mensaje = Mensaje & Observaciones & " </br></br>"
        ' Now.ToString uses the current culture's date format, so the text depends on the
        ' machine's regional settings.
        Mensaje = Mensaje & NOMBRE_APLICACION & " - Fecha: " & Now.ToString & ". </br></br>"

        'Cco	Direccion de correo BCC: envia copia oculta de mensaje a otros destinatarios.
        'Cc	Direccion de correo CC: envia copia del mensaje a otros destinatarios.
        'From	Direccion de correo del remitente. Utiliza el constructor que dispone de nombre para identificar al remitente
        'IsBodyHtml	Especifica si el mensaje a enviar es en formato HTML.
        'Subject	Asunto del mensaje
        'SubjectEncoding	Codificacion utilizada en el asunto, generalmente UTF8
        'To	Lista de direcciones de correo principales a las que se dirige el mensaje
        'Priority	Prioridad del mensaje

        ' ** DATOS DEL SERVIDOR SMTP

        Dim Usuario As String
        Dim Clave As String
        Dim Servidor As String


        Usuario = "aplicaciones.correo.example"
        Clave = ""

        Clave = "<SMTP_PASSWORD>"
        Servidor = "smtp.correo.example"

        ' Only host and credentials are set here. Port and the other SmtpClient settings keep
        ' whatever the parameterless constructor read from the application configuration.
        SmtpMail.Credentials = New System.Net.NetworkCredential(Usuario, Clave)
        SmtpMail.Host = Servidor

        ' ** DESTINATARIOS DEL CORREO ELECTRÓNICO

        ' Destinatario principal, es el técnico al que se asigna la nueva tarea
        Try
            Email.To.Add(EMailTecnicoDestino)
        Catch ex As Exception
            ' No address stored for the technician, or a mistyped one: reported as a failed send.
            MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
            EnviarEmail = False
            Exit Function
        End Try

        ' Tenemos que ponerlo también la copia, para que sepa que se ha enviado el resto
        If chkCopia.Checked = True AndAlso EMailTecnico <> "" Then
            ' The copy goes to the sender's own address and only when the box is ticked and the
            ' sender has an address. The designer ticks it by default.
            Email.CC.Add(EMailTecnico)
        End If

        Email.From = New System.Net.Mail.MailAddress("aplicaciones@correo.example", "winSAT - Consulta", System.Text.Encoding.UTF8)
        ' Subject is the trimmed client name, then the first 30 characters of the trimmed
        ' observations. "Impresora no imprime en red local" becomes "Impresora no imprime en red
        ' lo".
        Email.Subject = Trim(NombreCliente) & " - " & Microsoft.VisualBasic.Left(Trim(Observaciones), 30)
        Email.SubjectEncoding = System.Text.Encoding.UTF8
        Email.Body = Mensaje
        Email.BodyEncoding = System.Text.Encoding.UTF8
        Email.Priority = System.Net.Mail.MailPriority.Normal
        Email.IsBodyHtml = True

        Try

            ' Send comes before the UPDATE, so the task is only marked as forwarded once the SMTP
            ' server has accepted the message.
            SmtpMail.Send(Email)
            MessageBox.Show("Mensaje enviado correctamente", "WinCRM - Módulo SAT - Éxito!", MessageBoxButtons.OK)
            ' Appends the note to the observations read before sending. Each forwarding adds
            ' another note. Single quotes are doubled because EnviaSQL runs the text as it is.
            ' Observations that could not be read (Nothing) are left as they are.
            If Observaciones IsNot Nothing Then EnviaSQL("UPDATE Tareas SET Observaciones='" & Replace(Observaciones, "'", "''") & " (Consulta reenviada a " & Replace(NombreTecnicoDestino, "'", "''") & ")' WHERE IdTarea=" & IdTarea, CADENA_CONEXION_SQL)
            EnviarEmail = True
        Catch ex As System.Net.Mail.SmtpException
            MessageBox.Show(ex.ToString, "WinCRM - Módulo SAT - Error!", MessageBoxButtons.OK)
            EnviarEmail = False
        Finally
            Email.Dispose()
            SmtpMail.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Each call opens and closes its own connection. No row and a null value give "". An error
    ''' (shown in a message box) gives Nothing.
    ''' </summary>
    Private Function LeeCampoConParametros(ByVal CadenaSQL As String, ByVal ParamArray Valores() As Object) As String
        Using ConexionSQL As New System.Data.OleDb.OleDbConnection(CADENA_CONEXION_SQL), Comando As New System.Data.OleDb.OleDbCommand(CadenaSQL, ConexionSQL)
            For Each Valor As Object In Valores
                ' OLE DB binds "?" markers by position, not name, so the values must come in the
                ' same order as the markers in the SQL.
                Comando.Parameters.AddWithValue("?", Valor)
            Next
            Try
                ConexionSQL.Open()
                Using Lector As System.Data.OleDb.OleDbDataReader = Comando.ExecuteReader()
                    If Lector.Read() = True Then
                        Return CadenaSiNull(Lector(0))
                    End If
                End Using
            Catch ex As Exception
                MsgBox(ex.ToString)
                Return Nothing
            End Try
        End Using
        Return ""
    End Function

    Private Sub lstTecnicos_DoubleClick(sender As Object, e As EventArgs) Handles lstTecnicos.DoubleClick
        Reenviar()
    End Sub

    Private Sub lstTecnicos_KeyDown(sender As Object, e As KeyEventArgs) Handles lstTecnicos.KeyDown

        If e.KeyCode = Keys.Enter Then Reenviar()

    End Sub
End Class
