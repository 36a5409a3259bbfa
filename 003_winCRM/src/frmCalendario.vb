' Shows one technician's tasks in a Telerik scheduler and keeps them in step with the Tareas
' table. CargarPlanificacionDeTareas is the single reload path. It reads the technician chosen in
' cboTecnico and takes the date range of the active view. It then queries tasks joined with their
' client and department and rebuilds every appointment. Navigation, view changes, activation and
' the closing of each dialog call it again. Drag and resize changes are written straight back; the
' built-in edit dialog and deletion are intercepted, so that editing goes through frmTareas and
' deleting through a confirmation.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.Localization
Public Class frmCalendario
    Dim menu As New Telerik.WinControls.UI.RadContextMenu()
    Friend fTareas As New frmTareas

    Private Sub frmCalendario_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fills the parent's client area from its top-left corner, so the form needs a parent
        ' before it loads.
        Me.Size = Me.Parent.ClientSize
        Me.Left = 0
        Me.Top = 0

        Try
            ' The cast works only when the active view is day-based; otherwise the exception is
            ' swallowed. In that case the 0–24 ruler, the half-hour scale, the 8:00–18:00 work
            ' time and the Today button reload handler wired below are all skipped.
            CType(Me.calCalendario.ActiveView, SchedulerDayViewBase).RulerStartScale = 0
            CType(Me.calCalendario.ActiveView, SchedulerDayViewBase).RulerEndScale = 24
            CType(Me.calCalendario.ActiveView, SchedulerDayViewBase).RangeFactor = ScaleRange.HalfHour
            CType(Me.calCalendario.ActiveView, SchedulerDayViewBase).WorkTime = New Telerik.WinControls.UI.TimeInterval(New System.TimeSpan(8, 0, 0), New System.TimeSpan(18, 0, 0))
            CType(Me.calCalendario.ActiveView, SchedulerDayViewBase).AutoScrollToWorkTime = True

            'Cargar planificación de tareas cuando se pulsa el botón de hoy
            AddHandler Me.navCalendario.NavigateTodayButton.Click, AddressOf Me.CargarPlanificacionDeTareas

        Catch ex As Exception

        End Try

        ' Existing backgrounds are cleared so that ids 0 and 1 below are the Incompleto and
        ' Completado colours that CargarPlanificacionDeTareas assigns through BackgroundId.
        Me.calCalendario.Backgrounds.Clear()
        Me.navCalendario.SchedulerNavigatorElement.TimeZonesDropDown.Visibility = ElementVisibility.Hidden
        Dim c As ColorConverter = New ColorConverter()

        ' Add Backgrounds
        Me.calCalendario.Backgrounds.Add(New AppointmentBackgroundInfo(0, "Incompleto", Color.Gold, Color.LightGray, Color.Black, Color.Blue))
        Me.calCalendario.Backgrounds.Add(New AppointmentBackgroundInfo(1, "Completado", Color.LightGreen, Color.White, Color.Black, Color.Blue))


        ' Add status
        'Se meten los datos de los estados para poder representarlos en la cita y que salga la cruz de pendiente de contactar
        Me.calCalendario.Statuses.Add(New AppointmentStatusInfo(5, "Pendiente de contactar", Color.Red, Color.Red, AppointmentStatusFillType.Solid))


        ' Add localization provider
        LocalizationProvider(Of RadSchedulerLocalizationProvider).CurrentProvider = New CustomSchedulerLocalizationProvider()
        LocalizationProvider(Of SchedulerNavigatorLocalizationProvider).CurrentProvider = New CustomSchedulerNavigatorLocalizationProvider()

        ' Technicians are loaded first because CargarPlanificacionDeTareas finds the technician by
        ' the text shown in cboTecnico.
        CargarTecnicos()
        CargarPlanificacionDeTareas()
        'Si no es administrador que no pueda cambiar de técnico, sólo de fechas
        cboTecnico.Enabled = TecnicoAdministrador
    End Sub

    ''' <summary>
    ''' Fills cboTecnico with every technician name in alphabetical order and selects the one equal
    ''' to My.Settings.Tecnico. cont tracks each name's index; fila stays 0 when no name matches, so
    ''' the first technician is picked.
    ''' </summary>
    Sub CargarTecnicos()
        'Si es administrador puede elegir
        Dim rs As DataSet
        Dim cont As Integer = 0
        Dim fila As Integer = 0
        rs = SelectSQL("SELECT NombreTecnico FROM Tecnicos ORDER BY NombreTecnico ASC", baseDatosUtilizando)
        For Each DR As DataRow In rs.Tables.Item(0).Rows
            Me.cboTecnico.Items.Add(DR("NombreTecnico"))
            ' If a name appears more than once, the last match wins.
            If DR("NombreTecnico") = My.Settings.Tecnico Then
                fila = cont
            End If
            cont = cont + 1
        Next
        ' With an empty Tecnicos table there is no index 0, so the assignment can throw; the catch
        ' leaves nothing selected.
        Try
            Me.cboTecnico.SelectedIndex = fila
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds all appointments for the technician in cboTecnico, limited to the dates the active
    ''' view shows. Clear runs before BeginUpdate, and EndUpdate at the end closes the batch; the
    ''' Allow flags are reapplied on every call.
    ''' </summary>
    Friend Sub CargarPlanificacionDeTareas()

        calCalendario.Appointments.Clear()
        calCalendario.Appointments.BeginUpdate()
        ' Apostrophes are doubled so a name such as O'Neil stays inside the quoted literal.
        Dim IdTecnico As String = LeeUnCampo("SELECT IdTecnico FROM Tecnicos WHERE NombreTecnico='" & cboTecnico.Text.Replace("'", "''") & "'", baseDatosUtilizando, 1)
        Dim Tecnico As String = cboTecnico.Text
        Me.Text = "Calendario de " & Tecnico
        Dim fdesde As String = ""
        Dim fhasta As String = ""
        ' Each view gives its start and end as yyyyMMdd, eight digits with the year first, for the
        ' BETWEEN filter. A view type not listed leaves both strings empty.
        If calCalendario.ActiveViewType.ToString = "Week" Then
            fdesde = CType(calCalendario.GetWeekView(), SchedulerView).StartDate.ToString("yyyyMMdd")
            fhasta = CType(calCalendario.GetWeekView(), SchedulerView).EndDate.ToString("yyyyMMdd")
        ElseIf calCalendario.ActiveViewType.ToString = "Day" Then
            fdesde = CType(calCalendario.GetDayView(), SchedulerView).StartDate.ToString("yyyyMMdd")
            fhasta = CType(calCalendario.GetDayView(), SchedulerView).EndDate.ToString("yyyyMMdd")
        ElseIf calCalendario.ActiveViewType.ToString = "Month" Then
            fdesde = CType(calCalendario.GetMonthView(), SchedulerView).StartDate.ToString("yyyyMMdd")
            fhasta = CType(calCalendario.GetMonthView(), SchedulerView).EndDate.ToString("yyyyMMdd")
        ElseIf calCalendario.ActiveViewType.ToString = "Timeline" Then
            fdesde = calCalendario.GetTimelineView.StartDate.ToString("yyyyMMdd")
            fhasta = CType(calCalendario.GetTimelineView(), SchedulerView).EndDate.ToString("yyyyMMdd")
        ElseIf calCalendario.ActiveViewType.ToString = "WorkWeek" Then
            fdesde = CType(calCalendario.GetWeekView(), SchedulerView).StartDate.ToString("yyyyMMdd")
            fhasta = CType(calCalendario.GetWeekView(), SchedulerView).EndDate.ToString("yyyyMMdd")
        End If

        ' The inner joins drop any task whose client or department row is missing. BETWEEN
        ' includes both end dates.
        Dim TareasTecnico As DataSet = SelectSQL("SELECT * FROM Tareas INNER JOIN Clientes ON Tareas.IdCliente=Clientes.IdCliente" _
         & " JOIN Departamentos ON Tareas.IdDepartamento=Departamentos.IdDepartamento WHERE Tareas.IdTecnico='" & IdTecnico & "'" _
         & " AND Tareas.Fecha BETWEEN '" & fdesde & "' AND '" & fhasta & "'", baseDatosUtilizando)

        ' A Nothing result leaves the scheduler empty after the Clear above.
        If Not TareasTecnico Is Nothing Then
            For Each drrTarea As DataRow In TareasTecnico.Tables.Item(0).Rows
                Dim tarea As New Appointment()
                ' The handlers below get the task id back by applying Val to UniqueId.ToString.
                tarea.UniqueId = New EventId(drrTarea("IdTarea"))
                ' Joins the date part of Fecha with the last eight characters of HoraInicio. A
                ' Fecha text ending in " 0:00:00" loses that suffix, and a HoraInicio ending in
                ' "09:30:00" supplies the time, so the result parses as that day at 9:30 in the
                ' current culture.
                tarea.Start = DateTime.Parse(drrTarea("Fecha").ToString.Replace("00:00:00", "").Replace("0:00:00", "") & " " & Microsoft.VisualBasic.Right(drrTarea("HoraInicio").ToString, 8))
                ' Duracion is in seconds: 5400 gives 1 hour 30 minutes.
                tarea.Duration = New System.TimeSpan(0, 0, drrTarea("Duracion"))
                tarea.Summary = drrTarea("NombreCliente")
                tarea.Location = drrTarea("TipoTarea")
                tarea.Description = drrTarea("Observaciones")
                ' The tooltip shows the department and type, then at most the first 200 characters
                ' of Observaciones.
                tarea.ToolTipText = drrTarea("NombreDepartamento") & ", " & drrTarea("TipoTarea") & vbCrLf & Microsoft.VisualBasic.Left(drrTarea("Observaciones"), 200)

                'ProximaFecha es NULL para citas nuevas
                Dim ProximaFecha As Date = FechaSiNull(drrTarea("ProximaFecha"))
                Dim Vencido As Boolean = False
                ' A task is overdue when ProximaFecha is set and is not later than now. The
                ' 01/01/1900 short-date text stands for no date, and the comparison depends on the
                ' current culture's short-date format.
                If ProximaFecha.ToShortDateString <> "01/01/1900" And ProximaFecha <= Now Then Vencido = True

                ' Completada -1 means done. Done tasks get the green background 1, others the gold
                ' background 0, and overdue ones also get status 5, the red Pendiente de contactar
                ' mark. A value other than 0 or -1 falls to the Else branch: gold with no status.
                If CeroSiNull(drrTarea("Completada")) = -1 And Vencido = False Then
                    tarea.BackgroundId = 1
                ElseIf CeroSiNull(drrTarea("Completada")) = -1 And Vencido = True Then
                    'Si está completada y vencida mostramos la cruz
                    tarea.BackgroundId = 1
                    tarea.StatusId = 5
                ElseIf CeroSiNull(drrTarea("Completada")) = 0 And Vencido = True Then
                    tarea.BackgroundId = 0
                    tarea.StatusId = 5
                Else
                    tarea.BackgroundId = 0
                End If

                calCalendario.Appointments.Add(tarea)
            Next
        End If

        ' Moving and resizing are allowed, and their results are saved by
        ' calCalendario_AppointmentChanged. New tasks come from calCalendario_CellElementMouseUp,
        ' not from inline creation.
        calCalendario.AllowAppointmentResize = True
        calCalendario.AllowAppointmentMove = True
        calCalendario.AllowAppointmentCreateInline = False
        calCalendario.AllowAppointmentsMultiSelect = False
        calCalendario.AllowCopyPaste = CopyPasteMode.Disallow
        calCalendario.AllowDrop = False
        calCalendario.EnableRadAccessibilityObjects = False
        calCalendario.Appointments.EndUpdate()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deletes the row whose id is Val of the text, so non-numeric text
    ''' becomes 0. It reloads before checking EnviaSQL's result, so the view shows the table's state
    ''' whether or not the delete worked. A non-empty result is reported as an error.
    ''' </summary>
    Public Sub eliminarTarea(ByVal idtarea As String)

        Try
            Dim Reply As DialogResult
            Reply = System.Windows.Forms.DialogResult.No

            Reply = MsgBox("¿Esta seguro que desea eliminar la tarea?", MsgBoxStyle.YesNo)

            If Reply = System.Windows.Forms.DialogResult.Yes Then
                Dim respuesta As String = ""

                respuesta = EnviaSQL("DELETE FROM Tareas WHERE IdTarea=" & Val(idtarea), baseDatosUtilizando, True, True)

                CargarPlanificacionDeTareas()

                If respuesta <> "" Then
                    MsgBox("Se ha producido un error")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cancelling here keeps the scheduler's own edit dialog from opening; tasks are edited in
    ''' frmTareas from the context menu or a double click.
    ''' </summary>
    Private Sub calCalendario_AppointmentEditDialogShowing(ByVal sender As Object, ByVal e As AppointmentEditDialogShowingEventArgs) Handles calCalendario.AppointmentEditDialogShowing
        e.Cancel = True
    End Sub

    Private Sub cmdRecargar_Click(sender As Object, e As EventArgs) Handles cmdRecargar.Click
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        Me.Close()
    End Sub

    Private Sub calCalendario_AppointmentChanged(sender As Object, e As AppointmentChangedEventArgs) Handles calCalendario.AppointmentChanged
        ' Runs after a drag or resize and writes the new date, time and duration back, so the
        ' change persists without a reload.
        Dim IdTarea As Integer = Val(e.Appointment.UniqueId.ToString)
        Dim NuevaFecha As String = FechaFormatoSQLDe(e.Appointment.Start)
        ' ToShortTimeString follows the current culture, for example "09:30".
        Dim NuevaHora As String = e.Appointment.Start.ToShortTimeString
        ' TotalSeconds stores Duracion in the unit it is read in at load: 90 minutes gives 5400.
        Dim NuevaDuracion As Integer = e.Appointment.Duration.TotalSeconds
        ' Builds the "minutes:seconds" text kept in DuracionTexto from the whole minutes and the
        ' seconds: 90 minutes gives "90" and Seconds 0 gives "00", so "90:00".
        Dim NuevaDuracionTexto As String = Int(e.Appointment.Duration.TotalMinutes) & ":" & Microsoft.VisualBasic.Right("0" & e.Appointment.Duration.Seconds, 2)
        EnviaSQL("UPDATE Tareas SET Fecha='" & NuevaFecha & "', HoraInicio='" & NuevaHora & "', Duracion='" & NuevaDuracion & "', DuracionTexto='" & NuevaDuracionTexto & "' WHERE IdTarea='" & IdTarea & "'", baseDatosUtilizando, True, True)
    End Sub

    Private Sub cboTecnico_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTecnico.SelectedValueChanged
        CargarPlanificacionDeTareas()
    End Sub

    'Permitir elementos para el menú de opciones
    Private Sub calCalendario_ContextMenuOpening(ByVal sender As Object, ByVal e As SchedulerContextMenuOpeningEventArgs) Handles calCalendario.ContextMenuOpening
        'Las distintas opciones (cliente, llamadas telefónicas, etc)
        Dim hasApps As Boolean = calCalendario.SelectionBehavior.HasAppointmentsSelected
        ' With no appointment selected, no context menu is shown at all.
        If hasApps Then
            e.Menu = Me.RadContextMenu1
        Else
            e.Cancel = True
        End If

        'Permitir sólo editar/consultar tareas en caso de no estar conectado
        If My.Settings.EstadoConexion = TipoConexion.Offline Then
            ' Offline mode keeps editing and viewing but disables deleting, like the online check
            ' in calCalendario_AppointmentDeleting.
            radMenuItemEliminar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A left click with no appointment selected starts a new task: the user picks a client, then
    ''' plans the task over the selected cells. Closing the picker without a choice leaves
    ''' IdClienteSeleccionado at 0 or less, and nothing is created.
    ''' </summary>
    Private Sub calCalendario_CellElementMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles calCalendario.CellElementMouseUp
        'Click izquierda abre el cliente
        If calCalendario.SelectionBehavior.HasAppointmentsSelected Then
        Else
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim selectorCliente As New frmElegirCliente()
                selectorCliente.ShowDialog()

                If selectorCliente.IdClienteSeleccionado > 0 Then


                    Dim cells As List(Of SchedulerCellElement) = Telerik.WinControls.UI.SchedulerUIHelper.GetSelectedCells(Me.calCalendario)
                    ' Start and end both take the date of the first selected cell.
                    Dim FechaInicio As Date = cells(0).Date
                    Dim FechaFin As Date = cells(0).Date
                    ' Each cell counts as 30 minutes, matching the half-hour scale set at load:
                    ' three selected cells give "90".
                    Dim Duracion As String = 30 * cells.Count

                    Dim fPlanificacion As New frmPlanificacionTarea(True, FechaInicio, Duracion, FechaFin)
                    fPlanificacion.IdClienteSeleccionado = selectorCliente.IdClienteSeleccionado
                    fPlanificacion.NombreClienteSeleccionado = selectorCliente.NombreClienteSeleccionado
                    fPlanificacion.ShowDialog()
                    fPlanificacion.Dispose()
                    ' Reloads after the planning dialog closes so that the new task appears.
                    CargarPlanificacionDeTareas()
                End If
                selectorCliente.Dispose()
            End If
        End If
    End Sub

    'Menú contextual editar tarea
    Private Sub radMenuItemEditar_Click(sender As Object, e As EventArgs) Handles radMenuItemEditar.Click
        ' Finds the selected task's client, opens frmTareas modally for it, and reloads when it
        ' closes. Any exception, such as having no selected element, is swallowed.
        Try
            Dim hasApps As Boolean = calCalendario.SelectionBehavior.HasAppointmentsSelected
            If hasApps Then
                Dim element As AppointmentElement = Telerik.WinControls.UI.SchedulerUIHelper.GetSelectedAppointment(Me.calCalendario)
                Dim IdTarea As Integer = Val(element.Appointment.UniqueId.ToString)
                Dim IdCliente As Integer = LeeUnCampo("SELECT IdCliente FROM Tareas WHERE IdTarea=" & IdTarea, baseDatosUtilizando, 1)
                Dim fTareas As New frmTareas(True, IdCliente, IdTarea)
                fTareas.ShowDialog()
                fTareas.Dispose()
                CargarPlanificacionDeTareas()
            End If
        Catch ex As Exception

        End Try

    End Sub

    'Menú contextual ver cliente
    Private Sub radMenuItemVerCliente_Click(sender As Object, e As EventArgs) Handles radMenuItemVerCliente.Click
        ' Opens frmClientes without blocking, under the same MDI parent. The client id is set
        ' before Show, and the form is then asked to display that client.
        Try
            Dim hasApps As Boolean = calCalendario.SelectionBehavior.HasAppointmentsSelected
            If hasApps Then
                Dim element As AppointmentElement = Telerik.WinControls.UI.SchedulerUIHelper.GetSelectedAppointment(Me.calCalendario)
                Dim IdTarea As Integer = Val(element.Appointment.UniqueId.ToString)
                Dim IdCliente As Integer = LeeUnCampo("SELECT IdCliente FROM Tareas WHERE IdTarea=" & IdTarea, baseDatosUtilizando, 1)
                Dim fClientes As New frmClientes
                fClientes.MdiParent = Me.MdiParent
                ' If setting the id fails, the error is ignored and the form still opens.
                Try
                    fClientes.IdClienteSeleccionado = IdCliente
                Catch ex As Exception

                End Try
                fClientes.Show()
                fClientes.MostrarClienteDesdeOtroFormulario()
            End If
        Catch ex As Exception

        End Try

    End Sub

    'Menú contextual eliminar tarea
    Private Sub radMenuItemEliminar_Click(sender As Object, e As EventArgs) Handles radMenuItemEliminar.Click
        ' No selection check is needed here: ContextMenuOpening shows this menu only when an
        ' appointment is selected. The integer id is converted to text for eliminarTarea.
        Dim element As AppointmentElement = Telerik.WinControls.UI.SchedulerUIHelper.GetSelectedAppointment(Me.calCalendario)
        Dim IdTarea As Integer = Val(element.Appointment.UniqueId.ToString)
        eliminarTarea(IdTarea)
    End Sub

    'Abrimos la tarea con doble click
    Private Sub calCalendario_AppointmentElementDoubleClick(sender As Object, e As EventArgs) Handles calCalendario.AppointmentElementDoubleClick
        Try
            Dim hasApps As Boolean = calCalendario.SelectionBehavior.HasAppointmentsSelected

            If hasApps Then
                Dim element As AppointmentElement = Telerik.WinControls.UI.SchedulerUIHelper.GetSelectedAppointment(Me.calCalendario)
                Dim IdTarea As Integer = Val(element.Appointment.UniqueId.ToString)
                Dim IdCliente As Integer = LeeUnCampo("SELECT IdCliente FROM Tareas WHERE IdTarea=" & IdTarea, baseDatosUtilizando, 1)
                Dim fTareas As New frmTareas(True, IdCliente, IdTarea)
                fTareas.ShowDialog()
                fTareas.Dispose()
                CargarPlanificacionDeTareas()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each navigation step and view switch changes the visible date range, so each one reloads the
    ''' tasks for the new range.
    ''' </summary>
    Private Sub navCalendario_NavigateBackwardsClick(sender As Object, e As EventArgs) Handles navCalendario.NavigateBackwardsClick
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub navCalendario_NavigateForwardsClick(sender As Object, e As EventArgs) Handles navCalendario.NavigateForwardsClick
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub navCalendario_DayViewClick(sender As Object, e As EventArgs) Handles navCalendario.DayViewClick
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub navCalendario_MonthViewClick(sender As Object, e As EventArgs) Handles navCalendario.MonthViewClick
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub navCalendario_TimelineViewClick(sender As Object, e As EventArgs) Handles navCalendario.TimelineViewClick
        CargarPlanificacionDeTareas()
    End Sub

    Private Sub navCalendario_WeekViewClick(sender As Object, e As EventArgs) Handles navCalendario.WeekViewClick
        CargarPlanificacionDeTareas()
    End Sub

    ''' <summary>
    ''' Reloading on activation shows tasks that were changed in other forms when the user returns
    ''' to this one.
    ''' </summary>
    Private Sub frmCalendario_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        CargarPlanificacionDeTareas()
    End Sub

    ''' <summary>
    ''' Always cancels the scheduler's own removal, so an appointment disappears only when
    ''' eliminarTarea deletes its row and reloads. When offline, deleting is simply refused.
    ''' </summary>
    Private Sub calCalendario_AppointmentDeleting(sender As Object, e As SchedulerAppointmentCancelEventArgs) Handles calCalendario.AppointmentDeleting
        e.Cancel = True
        If My.Settings.EstadoConexion = TipoConexion.Online Then

            Dim IdTarea As Integer = Val(e.Appointment.UniqueId.ToString)
            eliminarTarea(IdTarea)
        End If
    End Sub
End Class
