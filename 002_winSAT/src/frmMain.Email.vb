' Sends HTML mail through SMTP and, for the grid of incomplete tasks, ticks the technicians
' assigned to the selected task before its context menu opens. EnviarEmail reads all server,
' account and sender settings from the Auxiliar table on every call, so configuration changes
' there apply without restarting. The menu handler fills the form-level IdsTecnicosAsignados
' array, which the technician submenu items are compared against.
Imports Telerik.WinControls.UI
Imports System.Net.Mail

Partial Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm

    Public Function EnviarEmail(Mensaje As String, EMailDestino As String, Asunto As String) As Boolean

        'Leemos los valores de los correos
        Dim servidorCorreoE As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ServidorCorreoE'", Clases.CADENA_CONEXION_SQL, True))
        ' Each setting is one Valor row looked up by its Clave, one query per setting; the port
        ' stays text so an empty value can be tested below.
        Dim puertoCorreoE As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='PuertoCorreoE'", Clases.CADENA_CONEXION_SQL, True))
        Dim direccionCorreoE As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='DireccionCorreoE'", Clases.CADENA_CONEXION_SQL, True))
        Dim usuarioCorreoE As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='UsuarioCorreoE'", Clases.CADENA_CONEXION_SQL, True))
        Dim contraseñaCorreoE As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='ContraseñaCorreoE'", Clases.CADENA_CONEXION_SQL, True))
        Dim Firma As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='FirmaCorreoE'", Clases.CADENA_CONEXION_SQL, True))

        Dim msg As New MailMessage
        Dim smtp As New SmtpClient

        'Preparamos los datos SMTP con el usuario y la contraseña
        smtp.Credentials = New System.Net.NetworkCredential(usuarioCorreoE, contraseñaCorreoE)
        smtp.Host = servidorCorreoE
        ' An empty port keeps SmtpClient's default; non-numeric text makes CInt throw here, before
        ' the Try, so the caller gets the exception instead of False.
        If puertoCorreoE <> "" Then smtp.Port = CInt(puertoCorreoE)

        'Preparamos los datos del correo
        msg.[To].Add(EMailDestino)
        msg.From = New MailAddress(direccionCorreoE, "winSAT", System.Text.Encoding.UTF8)

        'Asunto
        msg.Subject = Asunto
        msg.SubjectEncoding = System.Text.Encoding.UTF8

        'Mensaje
        msg.Body = Mensaje
        msg.BodyEncoding = System.Text.Encoding.UTF8

        msg.Priority = System.Net.Mail.MailPriority.Normal
        ' The body is sent as HTML, so Mensaje needs markup such as br tags for line breaks to
        ' show.
        msg.IsBodyHtml = True

        'Enviamos el correo
        Try
            ' Only SmtpException becomes False; any other exception propagates, and in every case
            ' Finally disposes both objects.
            smtp.Send(msg)
            Return True
        Catch ex As SmtpException
            Return False
        Finally
            msg.Dispose()
            smtp.Dispose()
        End Try
    End Function


    Private Sub dgvTareasIncompletas_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvTareasIncompletas.ContextMenuOpening

        ' Every entry of the menu acts on the selected task: with none selected it does not open.
        If dgvTareasIncompletas.SelectedRows.Count = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        ' The single-workstation version has no technician assignment, so the submenu is left as
        ' it is.
        If Not Clases.VersionMonopuesto Then
            ' The first cell of the selected row is taken as the task's IdTarea.
            Dim ds As DataSet = Clases.SelectSQL("SELECT IdTecnico FROM TareasTecnicos WHERE IdTarea=" & CInt(dgvTareasIncompletas.SelectedRows(0).Cells(0).Value), Clases.CADENA_CONEXION_SQL, True)
            ' Sized to the row count: 3 rows gives indices 0 to 2, and no rows gives an empty
            ' array, so every item ends up unchecked.
            ReDim IdsTecnicosAsignados(ds.Tables(0).Rows.Count - 1)
            Dim i As Integer = 0
            For Each dr As DataRow In ds.Tables(0).Rows
                IdsTecnicosAsignados(i) = CInt(dr.Item("IdTecnico"))
                i = i + 1
            Next
            'Recorremos los técnicos del submenú
            Dim MenuTecnicos As ToolStripDropDownItem = CType(mnuMarcarTareaCompletada.Items("tsmAsignarTecnicoDestino"), ToolStripDropDownItem)
            ' Each submenu item's Tag holds a technician Id; an item is checked only when that Id
            ' is among the assigned ones.
            For Each ItemTecnico As ToolStripItem In MenuTecnicos.DropDownItems
                If IdsTecnicosAsignados.Contains(CInt(ItemTecnico.Tag)) Then
                    CType(ItemTecnico, ToolStripMenuItem).Checked = True
                Else
                    CType(ItemTecnico, ToolStripMenuItem).Checked = False
                End If
            Next
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, while the base class is
            ' disposed even if that step throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
