Imports System.IO
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles

Partial Public Class frmMain
    Inherits Telerik.WinControls.UI.RadForm


#Region "Control de Posición de columnas"
    ''' <summary>
    ''' Writes one "Name=Index;" entry per column in collection order, for example
    ''' "IdTarea=0;IdCliente=1;Dpto=2;", including a trailing ';'. The settings are saved at once.
    ''' </summary>
    Public Sub GuardarPosicionColumnas()
        Dim PosicionColumnas As String = ""

        For Each Columna As GridViewDataColumn In Me.dgvTareasIncompletas.Columns
            PosicionColumnas = PosicionColumnas & Columna.Name & "=" & Columna.Index & ";"
        Next

        My.Settings.PosicionColumnasTareasIncompletas = PosicionColumnas
        My.Settings.Save()
    End Sub

    Public Sub CargarPosicionColumnas()
        Try
            Dim NombreColumna As String = ""
            Dim PosiciónCol As Integer = 0
            Dim IndexCol As Integer = 0
            ' With no saved layout, the grid keeps the column order the query produced.
            If My.Settings.PosicionColumnasTareasIncompletas.Trim() = "" Then

            Else
                ' The trailing ';' leaves an empty last segment; Split("=")(1) then throws on it,
                ' and the empty Catch ends the loop after all real entries have been applied. A
                ' saved name with no matching column also throws, and it stops the remaining
                ' moves.
                For numeroColumna = 0 To My.Settings.PosicionColumnasTareasIncompletas.Split(";").Length - 1
                    NombreColumna = My.Settings.PosicionColumnasTareasIncompletas.Split(";")(numeroColumna).Split("=")(0)
                    PosiciónCol = CInt((My.Settings.PosicionColumnasTareasIncompletas.Split(";")(numeroColumna).Split("=")(1)))
                    IndexCol = Me.dgvTareasIncompletas.Columns.Item(NombreColumna).Index
                    ' Entries were saved in ascending index order, so moving each column to its
                    ' saved index from left to right rebuilds the saved order. For example,
                    ' "B=0;A=1;" first moves B to 0, which leaves A at 1.
                    Me.dgvTareasIncompletas.Columns.Move(IndexCol, PosiciónCol)
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' carga el ancho que tenia cada columan, para poder ser modificado por cada usuario, y no perderlo al actualizar el grid.
    ''' </summary>
    Public Sub CargarAnchoColumnas()
        ' Runs after CargarPosicionColumnas, so each index refers to a position after the
        ' reordering, as it does when GuardarAnchoColumnas saves the widths.
        Me.dgvTareasIncompletas.Columns(2).Width = My.Settings.AnchoColumna1
        Me.dgvTareasIncompletas.Columns(3).Width = My.Settings.AnchoColumna2
        Me.dgvTareasIncompletas.Columns(4).Width = My.Settings.AnchoColumna3
        Me.dgvTareasIncompletas.Columns(5).Width = My.Settings.AnchoColumna4
        Me.dgvTareasIncompletas.Columns(6).Width = My.Settings.AnchoColumna5
        Me.dgvTareasIncompletas.Columns(7).Width = My.Settings.AnchoColumna6
    End Sub
#End Region

#Region "Carga de datos: Tareas, ..."
    ''' <summary>
    ''' Carga el listado de tareas incompletas en el grid, realizando las formateaciones pertinentes
    ''' </summary>
    Private Sub CargarTareasIncompletas(Optional ByVal IdCliente As String = "")
        'Si ya hay datos en el grid, se refresca, si no (1ª vez) se crea
        If Not Me.dgvTareasIncompletas.DataSource Is Nothing Then
            ' The old table is detached before the grid is rebound to a freshly queried one.
            Me.dgvTareasIncompletas.DataSource = Nothing
            Me.dgvTareasIncompletas.Refresh()
        End If

        Dim cadenaSQL As String = ""
        Dim filtroTareasP1 As String = ""
        Dim filtroTareasP2 As String = ""
        Dim filtroTareasP3 As String = ""
        Dim ds As DataSet


        ' A client selected in the list takes priority over the IdCliente argument. While
        ' checkDefecto is True, which every completed load sets, selecting a client unticks the
        ' department filter. The toggle handler clears checkDefecto first so that a user's own
        ' tick stays.
        If Not Me.lstClientes.SelectedItem Is Nothing Then
            filtroTareasP1 = " AND T.IdCliente=" & Me.lstClientes.SelectedValue.IdCliente
            If checkDefecto = True Then Me.chTareasDptoSeleccionado.Checked = False
        Else
            If IdCliente <> "" Then filtroTareasP1 = " AND T.IdCliente=" & IdCliente
        End If


        ' Administrators see every task. Other technicians, when UtilizarTecnicoAsignado is set,
        ' see only clients assigned to them, or also clients whose VendedorERP matches their
        ' VendedorEW, with apostrophes doubled.
        If Clases.TecnicoAdministrador = True Then 'Si es Administrador
        Else
            If Clases.UtilizarTecnicoAsignado = True Then
                filtroTareasP3 = " AND C.IdTecnico='" & My.Settings.IdTecnico & "' "
                'Aqui hay que buscar las tareas donde este como técnico asignado
                'El elemento vendedor del cliente debe coincidir con el campo VendedoresEW del técnico.
                Dim vendedor As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL("SELECT VendedorEW FROM Tecnicos WHERE IdTecnico='" & My.Settings.IdTecnico & "'", Clases.CADENA_CONEXION_SQL, True))
                If vendedor <> "" Then filtroTareasP3 = " AND (C.IdTecnico='" & My.Settings.IdTecnico & "' OR C.VendedorERP='" & Replace(vendedor, "'", "''") & "') "

            Else
                'no hacemos filtrado
            End If
        End If


        'si los puestos de trabajo están en red, podemos mostrar el resto de técnicos asignados, SQL versión gorda. Si están instalados en local, no se puede.
        Dim SeleccionTecnicosAsignadosCamposAdicionales As String = ""
        Dim SeleccionTecnicosAsignadosFiltradoAdicional As String = ""

        ' FOR XML PATH('') joins the names as ", Ana, Luis", and STUFF removes the first
        ' character, leaving " Ana, Luis". chMostrarTareasAsignadas further keeps only tasks that
        ' TareasTecnicos links to this technician.
        If Clases.VersionMonopuesto = False Then
            SeleccionTecnicosAsignadosCamposAdicionales = ", 	STUFF(( 
		                                                SELECT ', ' + Tecnicos.NombreTecnico
		                                                FROM Tecnicos INNER JOIN TareasTecnicos ON Tecnicos.IdTecnico=TareasTecnicos.IdTecnico
		                                                AND TareasTecnicos.IdTarea=T.IdTarea
		                                                FOR XML PATH('') 
                                                ), 1, 1, '') as [Técnico Destino]"
            If Me.chMostrarTareasAsignadas.Checked = True Then SeleccionTecnicosAsignadosFiltradoAdicional = " AND " & My.Settings.IdTecnico & " IN (
		                                        SELECT Tecnicos.IdTecnico
		                                        FROM Tecnicos INNER JOIN TareasTecnicos ON Tecnicos.IdTecnico=TareasTecnicos.IdTecnico
		                                        AND TareasTecnicos.IdTarea=T.IdTarea)"
        End If


        Dim fechaActual As String = Clases.FechaFormatoSQLDe(Now)
        Dim departamentoSQL As String = Replace(Me.cboDepartamento.Text, "'", "''")
        'Aqui cargamos la información, formateándola al configurar las columnas.
        If Me.chTareasDptoSeleccionado.Checked = True And Not Me.lstClientes.SelectedItem Is Nothing Then
            cadenaSQL = "Select T.IdTarea, C.IdCliente As IdCliente, D.NombreDepartamento As Dpto, T.Fecha + T.HoraInicio As Fecha, C.NombreCliente As Cliente, Tecnicos.NombreTecnico As Técnico, T.Observaciones As Descripción" & SeleccionTecnicosAsignadosCamposAdicionales & "
            FROM (((tareas as T join departamentos as D on T.IdDepartamento=D.IdDepartamento) join clientes as C on T.IdCliente=C.IdCliente) join tecnicos as Tecnicos on T.IdTecnico=Tecnicos.IdTecnico)
            WHERE T.Completada = 'False' AND D.NombreDepartamento='" & departamentoSQL & "' AND T.Fecha<='" & fechaActual & "'" & filtroTareasP1 & filtroTareasP3 & SeleccionTecnicosAsignadosFiltradoAdicional & " ORDER BY Fecha"
        ElseIf Me.chTareasDptoSeleccionado.Checked = False And Not Me.lstClientes.SelectedItem Is Nothing Then
            cadenaSQL = "SELECT T.IdTarea, C.IdCliente as IdCliente, D.NombreDepartamento as Dpto, T.Fecha + T.HoraInicio as Fecha, C.NombreCliente as Cliente, Tecnicos.NombreTecnico as Técnico, T.Observaciones as Descripción" & SeleccionTecnicosAsignadosCamposAdicionales & "
            FROM (((tareas as T join departamentos as D on T.IdDepartamento=D.IdDepartamento) join clientes as C on T.IdCliente=C.IdCliente) join tecnicos as Tecnicos on T.IdTecnico=Tecnicos.IdTecnico)
            WHERE T.Completada = 'False' AND T.Fecha<='" & fechaActual & "'" & filtroTareasP1 & filtroTareasP3 & SeleccionTecnicosAsignadosFiltradoAdicional & " ORDER BY Fecha"
        ElseIf Me.chTareasDptoSeleccionado.Checked = True And Me.lstClientes.SelectedItem Is Nothing Then
            cadenaSQL = "SELECT T.IdTarea, C.IdCliente as IdCliente, D.NombreDepartamento as Dpto, T.Fecha + T.HoraInicio as Fecha, C.NombreCliente as Cliente, Tecnicos.NombreTecnico as Técnico, T.Observaciones as Descripción" & SeleccionTecnicosAsignadosCamposAdicionales & "
            FROM (((tareas as T join departamentos as D on T.IdDepartamento=D.IdDepartamento) join clientes as C on T.IdCliente=C.IdCliente) join tecnicos as Tecnicos on T.IdTecnico=Tecnicos.IdTecnico)
            WHERE T.Completada = 'False' AND D.NombreDepartamento='" & departamentoSQL & "' AND T.Fecha<='" & fechaActual & "'" & filtroTareasP1 & filtroTareasP3 & SeleccionTecnicosAsignadosFiltradoAdicional & " ORDER BY Fecha"
        Else
            cadenaSQL = "SELECT T.IdTarea, C.IdCliente as IdCliente, D.NombreDepartamento as Dpto, T.Fecha + T.HoraInicio as Fecha, C.NombreCliente as Cliente, Tecnicos.NombreTecnico as Técnico, T.Observaciones as Descripción" & SeleccionTecnicosAsignadosCamposAdicionales & "
            FROM (((tareas as T join departamentos as D on T.IdDepartamento=D.IdDepartamento) join clientes as C on T.IdCliente=C.IdCliente) join tecnicos as Tecnicos on T.IdTecnico=Tecnicos.IdTecnico)
            WHERE T.Completada = 'False' AND T.Fecha<='" & fechaActual & "'" & filtroTareasP1 & filtroTareasP3 & SeleccionTecnicosAsignadosFiltradoAdicional & " ORDER BY Fecha"
        End If

        ds = Clases.SelectSQL(cadenaSQL, Clases.CADENA_CONEXION_SQL, True)


        Try
            ' Any exception while binding or styling the grid is swallowed by the empty Catch; the
            ' steps after the failing one are skipped, and checkDefecto is still set.
            Me.dgvTareasIncompletas.DataSource = ds.Tables(0)

            'Propiedades de las columnas
            Me.dgvTareasIncompletas.Columns("IdTarea").IsVisible = False
            Me.dgvTareasIncompletas.Columns("IdCliente").IsVisible = False
            Me.dgvTareasIncompletas.AutoSizeRows = True

            'Bucle sobre las filas mostradas
            Dim ColorPrioridad As Double = 0
            ' One query per row reads the priority Color, which is applied as an ARGB integer to
            ' the visible cells. A 0 or missing colour leaves the default.
            For Each row As Telerik.WinControls.UI.GridViewRowInfo In Me.dgvTareasIncompletas.Rows
                ColorPrioridad = Clases.CeroSiNull(Clases.LeeUnCampoSQL("SELECT Color FROM Prioridades INNER JOIN Tareas ON Prioridades.IdPrioridad=Tareas.IdPrioridad WHERE IdTarea=" & row.Cells("IdTarea").Value, Clases.CADENA_CONEXION_SQL, True))
                If ColorPrioridad <> 0 Then
                    row.Cells("Cliente").Style.ForeColor = Color.FromArgb(CInt(ColorPrioridad))
                    row.Cells("Técnico").Style.ForeColor = Color.FromArgb(CInt(ColorPrioridad))
                    row.Cells("Fecha").Style.ForeColor = Color.FromArgb(CInt(ColorPrioridad))
                    row.Cells("Descripción").Style.ForeColor = Color.FromArgb(CInt(ColorPrioridad))
                    row.Cells("Dpto").Style.ForeColor = Color.FromArgb(CInt(ColorPrioridad))
                End If
            Next

            'Ordenación del grid
            OrdenarTareasIncompletas()

            'Aqui recupero el orden de las columnas.
            CargarPosicionColumnas()
            ' Widths are restored after the positions, because the width indices refer to the
            ' reordered columns.
            CargarAnchoColumnas()

        Catch ex As Exception

        End Try

        checkDefecto = True
    End Sub

    ''' <summary>
    ''' Ordena el grid de tareas incompletas haciendo uso del sortdescriptor del grid y de las preferencias del usuario
    ''' </summary>
    Private Sub OrdenarTareasIncompletas()
        'Aquí cargo las preferencias de configuración de columna por defecto y orden.
        If My.Settings.ModoOrdenacionColumna = 0 Then
            ' ModoOrdenacionColumna 0 sorts ascending and 1 descending; any other value leaves the
            ' grid unsorted. Both values come from dgvTareasIncompletas_SortChanged.
            Me.dgvTareasIncompletas.Columns(My.Settings.IndexColumnaOrdenada).SortOrder = Telerik.WinControls.UI.RadSortOrder.Ascending
        ElseIf My.Settings.ModoOrdenacionColumna = 1 Then
            Me.dgvTareasIncompletas.Columns(My.Settings.IndexColumnaOrdenada).SortOrder = Telerik.WinControls.UI.RadSortOrder.Descending
        End If
    End Sub

    ''' <summary>
    ''' Permite la recuperación de la ordenación anterior por parte del grid de tareas incompletas, y la guarda para la posterior recuperación
    ''' </summary>
    Private Sub dgvTareasIncompletas_SortChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles dgvTareasIncompletas.SortChanged
        Try
            ' With no sort active, SortDescriptors(0) throws and the previous settings are kept.
            ' For an enum, GetHashCode returns its numeric value, which OrdenarTareasIncompletas
            ' compares with 0 and 1.
            My.Settings.IndexColumnaOrdenada = Me.dgvTareasIncompletas.SortDescriptors(0).PropertyIndex
            My.Settings.ModoOrdenacionColumna = Me.dgvTareasIncompletas.SortDescriptors(0).Direction.GetHashCode
            My.Settings.Save()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Gestión de Servicio"
    Private Sub chServicio_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chServicio.ToggleStateChanged
        ' Ticked shows the grey pause image and unticked the green one. Guardar offers a service
        ' only in the unticked state.
        If chServicio.CheckState = CheckState.Checked Then
            chServicio.BackColor = Color.FromArgb(220, 220, 220)
            chServicio.Image = My.Resources.servicioPausa
        Else
            chServicio.BackColor = Color.FromArgb(88, 221, 55)
            chServicio.Image = My.Resources.servicioOk
        End If

    End Sub

#End Region

#Region "Gestión de Mail"
    Private Sub chEnviarMailCliente_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chEnviarMailCliente.ToggleStateChanged
        ' Same convention as chServicio: unticked, green MailOk, is the state in which Guardar
        ' opens the client mail dialog.
        If chEnviarMailCliente.CheckState = CheckState.Checked Then
            chEnviarMailCliente.BackColor = Color.FromArgb(220, 220, 220)
            chEnviarMailCliente.Image = My.Resources.MailPausa
        Else
            chEnviarMailCliente.BackColor = Color.FromArgb(88, 221, 55)
            chEnviarMailCliente.Image = My.Resources.MailOk
        End If
    End Sub

#End Region

#Region "Gestión de tareas padre"
    Private Sub lnkTareaPadre_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTareaPadre.LinkClicked
        ' The form receives the whole ';'-separated parent chain built by Buscar.
        Dim FormListadoTareasPadre As New frmListadoTareasPadre(IdTareaPadre)
        FormListadoTareasPadre.ShowDialog()
    End Sub

#End Region

#Region "Sección tareas incompletas"
    ''' <summary>
    ''' Recarga el cuadro de tareas incompletas al cambiar el filtro por departamento seleccionado.
    ''' </summary>
    Private Sub chTareasDptoSeleccionado_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chTareasDptoSeleccionado.ToggleStateChanged
        ' Clearing checkDefecto keeps the user's tick from being undone by the client check in the
        ' reload.
        checkDefecto = False
        CargarTareasIncompletas("")
    End Sub

    Private Sub chMostrarTareasAsignadas_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chMostrarTareasAsignadas.ToggleStateChanged
        CargarTareasIncompletas("")
    End Sub

    ''' <summary>
    ''' Seleccionamos una tarea que activa su carga en  la pestaña 1 de tareas, o se consulta directamente el cliente.
    ''' </summary>
    Private Sub dgvTareasIncompletas_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles dgvTareasIncompletas.CellDoubleClick
        ' RowIndex -1 is a header click and is ignored. The reload passes the task's IdCliente,
        ' which filters only while no client is selected in lstClientes.
        Dim rindex As Integer = e.RowIndex
        If Not rindex = -1 Then
            Dim IdCliente As String
            IdCliente = CStr(Me.dgvTareasIncompletas.Rows(rindex).Cells("IdCliente").Value)

            ActivarConsulta(CInt(Me.dgvTareasIncompletas.Rows(rindex).Cells("IdTarea").Value))
            CargarTareasIncompletas(IdCliente)
        End If
    End Sub
#End Region

#Region "Enviar Resumen diario a los técnicos"
    Private Sub EnviarResumenDiario()
        'Añado un módulo para enviar el resumen (el que está en el SAT) de las tareas entre 
        ' la última fecha de envío (guardada en tabla de auxiliares) y el día anterior.
        ' La fecha del nuevo envío se guarda homologando a la fecha actual.
        Dim cadenaHTML As String = ""
        Dim consultaSQL As String = ""
        ' The summary covers tasks dated from FechaUltimoEnvio through yesterday, both ends
        ' included, ordered by date and start time.
        Dim fechaInicio As Date = Clases.FechaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='FechaUltimoEnvio'", Clases.CADENA_CONEXION_SQL, True))
        Dim ds As DataSet
        Dim FechaString As String = Clases.FechaFormatoSQLDe(Now.Date.AddDays(-1))
        consultaSQL = "SELECT * FROM Tareas WHERE Fecha BETWEEN '" & Clases.FechaFormatoSQLDe(fechaInicio) & "' AND '" & FechaString & "' ORDER BY Fecha, HoraInicio"
        ds = Clases.SelectSQL(consultaSQL, Clases.CADENA_CONEXION_SQL, True)

        For Each tarea As DataRow In ds.Tables(0).Rows
            Dim departamento As String = ""
            Dim tareaSQL As New Clases.Tarea
            tareaSQL.IdTarea = CStr(tarea("IdTarea"))
            tareaSQL.IdTecnico = CStr(tarea("IdTecnico"))
            tareaSQL.IdDepartamento = CInt(Clases.CeroSiNull(tarea("IdDepartamento")))
            tareaSQL.IdCliente = CStr(tarea("IdCliente"))
            tareaSQL.Observaciones = CStr(tarea("Observaciones"))
            tareaSQL.Duracion = CStr(tarea("Duracion"))
            tareaSQL.DuracionTexto = CStr(tarea("DuracionTexto"))

            tareaSQL.HoraInicio = tarea("HoraInicio").ToString
            tareaSQL.Fecha = CStr(tarea("Fecha"))
            Dim ts As TimeSpan = TimeSpan.FromSeconds(CDbl(tareaSQL.Duracion))

            ' Client, technician and department names are looked up with one query per task.
            tareaSQL.NombreCliente = Trim(Clases.LeeUnCampoSQL("SELECT NombreCliente FROM Clientes WHERE IdCliente='" & tareaSQL.IdCliente & "'", Clases.CADENA_CONEXION_SQL, True))
            tareaSQL.NombreTecnico = Clases.LeeUnCampoSQL("SELECT NombreTecnico FROM Tecnicos WHERE IdTecnico=" & tareaSQL.IdTecnico, Clases.CADENA_CONEXION_SQL, True)
            departamento = Clases.LeeUnCampoSQL("SELECT NombreDepartamento FROM Departamentos WHERE IdDepartamento=" & tareaSQL.IdDepartamento, Clases.CADENA_CONEXION_SQL, True)

            Dim cadenaHTMLTarea As String = ""
            cadenaHTMLTarea = "<b>Consulta número: " & tareaSQL.IdTarea & " - Técnico: " & tareaSQL.NombreTecnico & "<br/>
"
            cadenaHTMLTarea = cadenaHTMLTarea & "Departamento: " & departamento & "</b><br/>
"
            cadenaHTMLTarea = cadenaHTMLTarea & "Cliente: " & tareaSQL.NombreCliente & "</b><br/>
"
            cadenaHTMLTarea = cadenaHTMLTarea & "Fecha de la consulta: " & CDate(tareaSQL.Fecha).ToShortDateString
            ' Right(…, 8) keeps the last eight characters, so a value ending in "09:15:00" yields
            ' "09:15:00".
            cadenaHTMLTarea = cadenaHTMLTarea & " a las " & Microsoft.VisualBasic.Right(tareaSQL.HoraInicio, 8) & "<br/>
"
            cadenaHTMLTarea = cadenaHTMLTarea & "Duración: " & tareaSQL.DuracionTexto & "<br/>
"
            cadenaHTMLTarea = cadenaHTMLTarea & tareaSQL.Observaciones & "<br/><br/>
<hr>"

            tareaSQL.TextoAmpliado = cadenaHTMLTarea

            cadenaHTML = cadenaHTML & tareaSQL.TextoAmpliado
        Next

        'Aquí meto una tabla de visualización de los tiempos del trabajo de los técnicos.
        If InStr(Clases.CADENA_CONEXION_SQL, ".sdf") > 0 Then
            'No se puede para la edición VB, es muy complejo.
        Else
            cadenaHTML &= tablaTiempos()
        End If


        Dim ds2 As DataSet = Clases.SelectSQL("SELECT EmailTecnico FROM Tecnicos WHERE RecibirEmailResidente=1", Clases.CADENA_CONEXION_SQL, True)
        Dim direccionesMail As String = ""
        For Each mail As DataRow In ds2.Tables(0).Rows
            direccionesMail &= mail("EmailTecnico") & ","
        Next

        ' Removes the trailing comma left by the loop above; with no addresses the string stays
        ' empty.
        If Len(direccionesMail) > 1 Then
            direccionesMail = Microsoft.VisualBasic.Left(direccionesMail, Len(direccionesMail) - 1)
        End If


        'Metemos la llamada al componente de envío de mails
        If (cadenaHTML <> "") And ((Now - fechaInicio).Days >= 1) And (direccionesMail <> "") Then
            Dim nombreEmpresa As String = Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='NombreEmpresa'", Clases.CADENA_CONEXION_SQL, True)
            Dim FechaMail As Date = Now.Date.AddDays(-1)
            Dim asuntoEmail As String = nombreEmpresa & " - winSAT - Resumen diario (" & FechaMail.ToShortDateString & ")"
            Dim resultadoEnvio As Boolean = EnviarEmail(cadenaHTML, direccionesMail, asuntoEmail)
            ' The stored date advances to today only when the send succeeds, so a failed send is
            ' retried over the same range next time.
            If resultadoEnvio = True Then Clases.EnviaSQL("UPDATE Auxiliar SET Valor='" & Now.ToShortDateString & "' WHERE Clave='FechaUltimoEnvio'", Clases.CADENA_CONEXION_SQL, True)
        End If
    End Sub

    ''' <summary>
    ''' Builds an HTML table with one row per technician. Each row holds the time worked over the
    ''' last 30 days as H:MM:SS, then, for each department, the technician's share of that
    ''' department's total duration over the last three months.
    ''' </summary>
    Private Function tablaTiempos() As String
        Dim fechaInicio As Date = Clases.FechaSiNull(Clases.LeeUnCampoSQL("SELECT Valor FROM Auxiliar WHERE Clave='FechaUltimoEnvio'", Clases.CADENA_CONEXION_SQL, True))
        Dim FechaString As String = Clases.FechaFormatoSQLDe(Now.Date.AddDays(-1))
        Dim cadTablaHTML As String = ""
        Dim ds As DataSet
        Dim ds2 As DataSet

        'Cabeceras HTML de la tabla
        cadTablaHTML = ""
        cadTablaHTML &= "<table border=1><caption><b>Tabla de tiempos</b></caption><tr><td><b>Nombre técnico</b></td><td><b>Tiempo dedicado Últimos 30 días</b></td>"

        ds = Clases.SelectSQL("SELECT IdDepartamento, NombreDepartamento FROM Departamentos", Clases.CADENA_CONEXION_SQL, True)
        For Each departamento As DataRow In ds.Tables(0).Rows
            cadTablaHTML &= "<td><b>" & departamento("NombreDepartamento") & ", % últ. 3 m.</b></td>"
        Next
        cadTablaHTML &= "</tr>"

        'Tiempo dedicado por los técnicos a tareas.
        ds2 = Clases.SelectSQL("SELECT IdTecnico, NombreTecnico FROM Tecnicos", Clases.CADENA_CONEXION_SQL, True)
        For Each tecnico As DataRow In ds2.Tables(0).Rows
            'Hay que dar formato 00:00:00 (Horas, minutos y segundos)
            Dim strSQLTiempo As String = "SELECT CONVERT(varchar, CAST(SUM(Tareas.Duracion) / 60 / 60 AS INT)) + ':' + RIGHT('0' + CONVERT(varchar,CAST(SUM(Tareas.Duracion) / 60 % 60 AS INT)), 2) + ':' + RIGHT('0' + CONVERT(varchar,CAST(SUM(Tareas.Duracion) % 60 AS INT)), 2) AS [Tiempo Total] FROM Tareas WHERE fecha BETWEEN '" & Clases.FechaFormatoSQLDe(Now.Date.AddDays(-30)) & "' AND '" & Clases.FechaFormatoSQLDe(Now.Date) & "' AND idtecnico='"
            Dim tiempoTotal As String = Clases.CadenaSiNull(Clases.LeeUnCampoSQL(strSQLTiempo & tecnico("IdTecnico") & "'", Clases.CADENA_CONEXION_SQL, True))
            ' With no tasks, SUM is NULL, so the whole expression is NULL and "0" is shown
            ' instead.
            If tiempoTotal = "" Then tiempoTotal = "0"
            cadTablaHTML &= "<tr><td>" & tecnico("NombreTecnico") & "</td>" & "<td align=""right"">" & tiempoTotal & "</td>"

            'Ahora hay que crear celdas adicionales por cada departamento a imprimir.
            For Each departamento As DataRow In ds.Tables(0).Rows
                Dim strFiltroDep As String = "SELECT SUM(Duracion) FROM Tareas WHERE fecha BETWEEN '" & Clases.FechaFormatoSQLDe(Now.Date.AddMonths(-3)) & "' AND '" & Clases.FechaFormatoSQLDe(Now.Date) & "' AND iddepartamento='"
                Dim valeTodasTareas As Integer = CInt(Clases.CeroSiNull(Clases.LeeUnCampoSQL(strFiltroDep & departamento("IdDepartamento") & "'", Clases.CADENA_CONEXION_SQL, True)))
                Dim valeTareasDepTec As Integer = CInt(Clases.CeroSiNull(Clases.LeeUnCampoSQL(strFiltroDep & departamento("IdDepartamento") & "' AND IdTecnico='" & tecnico("IdTecnico") & "'", Clases.CADENA_CONEXION_SQL, True)))
                Dim porción As Double
                ' For example, 900 of a department's 3600 seconds gives 25; a department with no
                ' time gives 0 and avoids dividing by zero.
                If valeTodasTareas = 0 Then
                    porción = 0
                Else
                    porción = Math.Round((valeTareasDepTec / valeTodasTareas * 100), 1)
                End If
                cadTablaHTML &= "<td align=""right"">" & porción & " % </td>"
            Next

            ' Each technician row is closed after its department cells, so every row has one cell
            ' per department, matching the header.
            cadTablaHTML &= "</tr>"
        Next
        Return cadTablaHTML
    End Function

#End Region
End Class
