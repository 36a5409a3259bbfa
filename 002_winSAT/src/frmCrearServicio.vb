' A form that creates a service record for one customer and optionally notifies the destination
' technician by e-mail. On load it fills two technician lists from the Tecnicos table, preselects
' the codes saved in settings and shows the text passed in. On create, crearServicio inserts a
' SERVEIS row with the next code and reports success through EnteroGlobal and TextoGlobal. Only
' after that does the click handler send the mail, store the technician's address in Auxiliar
' under the key MailTecnico;code, save both codes to settings and close. Changing the destination
' technician reloads the stored address into the e-mail box.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Public Class frmCrearServicio

    ''' <summary>
    ''' Customer code from the constructor. It is used in the SERVEIS insert, in the customer-name
    ''' lookup and in the mail body.
    ''' </summary>
    Dim m_CodigoCliente As String
    Dim m_textoServicio As String

    Public Sub New(ByVal CodigoCliente As String, ByVal textoServicio As String)
        InitializeComponent()
        m_CodigoCliente = CodigoCliente
        m_textoServicio = textoServicio
    End Sub

    Private Sub frmCrearServicio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cargarTecnicos()
        Me.txtServicio.Text = m_textoServicio
    End Sub

    Sub cargarTecnicos()

        ' Both lists are cleared first, so calling this again does not duplicate entries.
        Me.cboTecnicoAviso.Items.Clear()
        Me.cboTecnicoDestino.Items.Clear()

        Dim dsTecnicos As DataSet = SelectSQL("SELECT * FROM Tecnicos", CadenaConexionComunesEW, True)

        Dim i As Integer = 0
        Dim j As Integer = 0

        ' Both indexes start at 0, so the first technician is selected when no row matches the
        ' saved code. When several rows match, the last match wins.
        Dim defaultItemIndex As Integer = 0
        Dim defaultItemIndex2 As Integer = 0

        For Each fila As DataRow In dsTecnicos.Tables(0).Rows

            Dim unTecnico As New Tecnico
            unTecnico.Codigo = fila.Item("CODIGO")
            unTecnico.Nombre = fila.Item("NOMBRE")

            ' Each list gets its own item object, but both items carry the same Tecnico instance
            ' as their value. The handlers read Codigo and Nombre from that value through late
            ' binding.
            Dim item As New RadListDataItem
            item.Text = unTecnico.Nombre
            item.Value = unTecnico

            Dim item2 As New RadListDataItem
            item2.Text = unTecnico.Nombre
            item2.Value = unTecnico

            Me.cboTecnicoAviso.Items.Add(item)

            If fila.Item("CODIGO") = My.Settings.CodigoTecnicoAvisoServicio Then
                defaultItemIndex = i
            End If

            i += 1

            Me.cboTecnicoDestino.Items.Add(item2)

            If fila.Item("CODIGO") = My.Settings.CodigoTecnicoDestinoServicio Then
                defaultItemIndex2 = j
            End If

            j += 1

        Next fila

        Try
            ' Setting the destination index can raise cboTecnicoDestino_SelectedIndexChanged,
            ' which fills the e-mail box from Auxiliar.
            Me.cboTecnicoAviso.SelectedIndex = defaultItemIndex
            Me.cboTecnicoDestino.SelectedIndex = defaultItemIndex2
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdCrearServicio_Click(sender As Object, e As EventArgs) Handles cmdCrearServicio.Click

        ' crearServicio catches its own errors and leaves EnteroGlobal at 0 when no service was
        ' created: then the mail, the e-mail storage and the settings below do not run.
        crearServicio()
        If EnteroGlobal = 0 Then Exit Sub

        ' Miramos si hay algún servicio de este técnico del día de hoy sin cerrar, cerrado pero sin checkout u otra anomalía, para enviar el email...
        If LeeUnCampoSQL("SELECT count(*) FROM an_treball WHERE empleado='" & Replace(Me.cboTecnicoDestino.SelectedValue.codigo, "'", "''") & "' and SORTIDA<>'' and ARRIBADA is null and FECHA='" & FechaFormatoSQLDe(DateAndTime.Now) & "'", CadenaConexion_APPServicios, True) = 0 Then

            Dim nombreCliente As String = LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE CodigoClienteERP='" & Replace(m_CodigoCliente, "'", "''") & "'", CADENA_CONEXION_SQL, True)

            ' The body uses <br/> breaks because EnviarEmail sends it as HTML.
            Dim texto As String = "NUEVO SERVICIO CREADO:" & " <br/><br/>" & vbCrLf
            texto &= "Técnico de Aviso: " & Me.cboTecnicoAviso.SelectedValue.Nombre & " <br/>" & vbCrLf
            texto &= "Técnico de Destino: " & Me.cboTecnicoDestino.SelectedValue.Nombre & " <br/>" & vbCrLf
            texto &= "CLIENTE: " & m_CodigoCliente & " - " & UCase(nombreCliente) & "<br/><br/>" & vbCrLf
            texto &= "DESCRIPCIÓN DEL SERVICIO:" & " <br/>" & vbCrLf
            texto &= Me.txtServicio.Text & " <br/><br/>" & vbCrLf
            texto &= "WinCRM - Módulo SAT - " & "Fecha: " & Now.ToString & ". " & "<br/><br/>" & vbCrLf

            EnviarEmail(texto, Me.txtEmailTecnicoDestino.Text)

        End If

        ' Actualizar los códigos de técnico con mis.settings

        If CadenaSiNull(LeeUnCampoSQL("SELECT Clave FROM Auxiliar WHERE Clave='MailTecnico;" & Replace(cboTecnicoDestino.SelectedValue.Codigo, "'", "''") & "'", CADENA_CONEXION_SQL, True)) = "" Then
            EnviaSQL("INSERT INTO Auxiliar (Clave, Valor) VALUES ('MailTecnico;" & Replace(cboTecnicoDestino.SelectedValue.Codigo, "'", "''") & "','" & Me.txtEmailTecnicoDestino.Text.Replace("'", "''") & "')", CADENA_CONEXION_SQL, True)
        Else
            EnviaSQL("UPDATE Auxiliar SET Valor='" & Me.txtEmailTecnicoDestino.Text.Replace("'", "''") & "' WHERE Clave='MailTecnico;" & Replace(cboTecnicoDestino.SelectedValue.Codigo, "'", "''") & "'", CADENA_CONEXION_SQL, True)
        End If

        ' These codes become the preselected technicians the next time cargarTecnicos runs.
        My.Settings.CodigoTecnicoAvisoServicio = Me.cboTecnicoAviso.SelectedValue.Codigo
        My.Settings.CodigoTecnicoDestinoServicio = Me.cboTecnicoDestino.SelectedValue.Codigo

        Me.Close()

    End Sub

    Sub crearServicio()

        ' Reset first, so every failure path below leaves 0 for the caller to test.
        EnteroGlobal = 0

        Try

            Dim codigoServicioNumerico As String
            ' With no matching rows, CadenaSiNull gives an empty string and Val gives 0, so the
            ' first code is 1. A string MAX gives the numeric maximum for codes stored in this
            ' right-aligned form.
            codigoServicioNumerico = CadenaSiNull(LeeUnCampoSQL("SELECT MAX(CODIGO) FROM SERVEIS WHERE CODIGO IS NOT NULL AND FECHA_INI>='20130601' ", CadenaConexionServicios_EW, True))

            Dim CodServ As Integer
            CodServ = Val(codigoServicioNumerico)

            Dim EmpresaEU As String = LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='CodigoEmpresaServicios'", CADENA_CONEXION_SQL, True)

            ' Example: a maximum of "        41" gives Val 41, which becomes 42 and is written as
            ' "        42", right-aligned in 10 characters.
            CodServ = CodServ + 1

            ' fecha_ini is today as yyyymmdd, with month and day zero-padded (month 3 gives "03"),
            ' while fecha_fin comes from the date picker. ejercicio is written unquoted as the
            ' current year.
            If Not EnviaSQL("INSERT INTO SERVEIS ( usuario, empresa, codigo, cliente, fecha_ini," &
                                          "fecha_fin, servi, observa, hora_ini, tec_aviso, tec_dest, acabado, albaran, tec_final, ruta, modelo, incident, obra, hora_aper, " &
                                          " ejercicio, libre_1, libre_2, libre_3, libre_4, libre_5, p_comprue, serie, tipo, letrainc) " &
                     "VALUES ('WinSAT', '" & Replace(EmpresaEU, "'", "''") & "', '" & Strings.Right("         " & CodServ, 10) & "', " &
                             "'" & Replace(m_CodigoCliente, "'", "''") & "', '" & Today.Year & Strings.Right("00" & Today.Month, 2) & Strings.Right("00" & Today.Day, 2) & "','" & FechaFormatoSQLDe(Me.dtpFechaDestino.Value) & "', '" & Me.txtServicio.Text.Replace("'", "''") & "', '', '', " &
                             "'" & Replace(Me.cboTecnicoAviso.SelectedValue.Codigo, "'", "''") & "',  " &
                             "'" & Replace(Me.cboTecnicoDestino.SelectedValue.Codigo, "'", "''") & "', 0, '', '', '', '', '', '', '', " &
                             " " & Today.Year & ", '', '', '', 0, 0, '', '', '', '')", CadenaConexionServicios_EW, True) Then
                ' Returning here leaves EnteroGlobal at 0, so cmdCrearServicio_Click stops.
                MsgBox("No se ha podido crear el servicio.", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The company's counter in CONFIGSE is set to the new code only after the SERVEIS row
            ' is inserted. If the insert fails, the counter is left unchanged.
            EnviaSQL("UPDATE CONFIGSE SET servei='" & CodServ & "' WHERE empresa ='" & Replace(EmpresaEU, "'", "''") & "'", CadenaConexionServicios_EW, True)

            ' A nonzero value tells the caller a service exists. TextoGlobal keeps its
            ' description.
            EnteroGlobal = CodServ
            TextoGlobal = Me.txtServicio.Text

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function EnviarEmail(ByVal Mensaje As String, ByVal EMailDestino As String) As Boolean
        ' A blank or mistyped address returns False without sending. SMTP failures also return
        ' False, and other exceptions propagate.
        If Trim(EMailDestino) = "" Then Return False

        Dim Mail As New System.Net.Mail.MailMessage()

        ' The SMTP host is read from settings on every call.
        Dim SmtpMail As New System.Net.Mail.SmtpClient()
        SmtpMail.Credentials = New System.Net.NetworkCredential("SMTP_USUARIO", "SMTP_CONTRASENA")
        SmtpMail.Host = My.Settings.ServidorCorreoServicio

        Try
            Mail.To.Add(EMailDestino)
        Catch ex As FormatException
            Return False
        End Try
        ' The sender display name and the subject and body encodings are all UTF-8 so accented
        ' Spanish text survives.
        Mail.From = New System.Net.Mail.MailAddress("aplicaciones@correo.example", "winSAT", System.Text.Encoding.UTF8)

        Dim fechaBuscada As Date = DateAndTime.Now.Date.AddDays(-1)
        ' The company name from Auxiliar prefixes the subject, for example "<name> - winSAT -
        ' Servicio".
        Dim nombreEmpresa As String = LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='NombreEmpresa'", CADENA_CONEXION_SQL, True)

        Mail.Subject = nombreEmpresa & " - winSAT - Servicio"
        Mail.SubjectEncoding = System.Text.Encoding.UTF8
        Mail.Body = Mensaje
        Mail.BodyEncoding = System.Text.Encoding.UTF8
        Mail.Priority = System.Net.Mail.MailPriority.Normal
        Mail.IsBodyHtml = True
        Try
            ' True is returned only when Send completes. The Finally block disposes the message
            ' and client on both the success and the SmtpException paths.
            SmtpMail.Send(Mail)
            Return True
        Catch ex As System.Net.Mail.SmtpException
            Return False
        Finally
            Mail.Dispose()
            SmtpMail.Dispose()
        End Try
    End Function


    Private Sub cboTecnicoDestino_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles cboTecnicoDestino.SelectedIndexChanged
        ' Runs on any change of the destination selection, including the one made while loading. A
        ' technician with no stored key leaves the box empty.
        Dim emailTecnicoDestino As String = CadenaSiNull(LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='MailTecnico;" & Replace(cboTecnicoDestino.SelectedValue.Codigo, "'", "''") & "'", CADENA_CONEXION_SQL, True))
        Me.txtEmailTecnicoDestino.Text = emailTecnicoDestino
    End Sub
End Class
