' Stand-in for Telerik UI for WinForms, which can't be had here: a plain scheduler that keeps the appointments,
' backgrounds and statuses it is given and draws them for the active view's dates, and a navigator that moves
' between dates and views. Mouse and keys raise the events the suite handles.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Windows.Forms
Imports Telerik.WinControls.UI.Localization

Namespace Telerik.WinControls.UI
    Public Enum SchedulerViewType
        Day
        Week
        WorkWeek
        Month
        Timeline
    End Enum

    Public Enum ScaleRange
        Hour = 60
        HalfHour = 30
    End Enum

    Public Enum CopyPasteMode
        Disallow
    End Enum

    Public Enum AppointmentStatusFillType
        Solid
    End Enum

    Public Enum NavigationStepTypes
        Minute
        Hour
        Day
        Week
        Month
        Year
    End Enum

    Public Class EventId
        Public ReadOnly Property KeyValue As Object
        Public Sub New(keyValue As Object)
            Me.KeyValue = keyValue
        End Sub
        Public Overrides Function ToString() As String
            Return If(KeyValue Is Nothing, "", KeyValue.ToString())
        End Function
    End Class

    ''' <summary>
    ''' Plain auto-properties: changing Start, Duration or any other value here raises nothing and
    ''' does not redraw the scheduler, while Telerik's appointments report property changes so the
    ''' control updates itself; here the scheduler repaints only on changes to its Appointments
    ''' collection and during its own mouse handling.
    ''' </summary>
    Public Class Appointment
        Public Property UniqueId As EventId
        Public Property Start As Date
        Public Property Duration As TimeSpan
        Public Property Summary As String
        Public Property Location As String
        Public Property Description As String
        Public Property ToolTipText As String
        Public Property BackgroundId As Integer
        Public Property StatusId As Integer
    End Class

    Public Class AppointmentBackgroundInfo
        Friend ReadOnly Id As Integer, BackColor, BackColor2, ForeColor, BorderColor As Color
        ''' <summary>
        ''' displayName is dropped here; Telerik keeps it so the background can be listed by name in
        ''' its appointment edit dialog.
        ''' </summary>
        Public Sub New(id As Integer, displayName As String, backColor As Color, backColor2 As Color, foreColor As Color, borderColor As Color)
            Me.Id = id : Me.BackColor = backColor : Me.BackColor2 = backColor2 : Me.ForeColor = foreColor : Me.BorderColor = borderColor
        End Sub
    End Class

    Public Class AppointmentStatusInfo
        Friend ReadOnly Id As Integer, BackColor As Color
        ''' <summary>
        ''' displayName, backColor2 and fillType are ignored here, so a status is always painted as
        ''' a solid strip of backColor, while Telerik also uses backColor2 and the fill type to
        ''' paint the status.
        ''' </summary>
        Public Sub New(id As Integer, displayName As String, backColor As Color, backColor2 As Color, fillType As AppointmentStatusFillType)
            Me.Id = id : Me.BackColor = backColor
        End Sub
    End Class

    Public Class TimeInterval
        Public ReadOnly Property Start As TimeSpan
        Public ReadOnly Property [End] As TimeSpan
        Public Sub New(start As TimeSpan, [end] As TimeSpan)
            Me.Start = start : Me.End = [end]
        End Sub
    End Class

    Public Class SchedulerDailyPrintStyle
        Public Property AppointmentFont As Font
        Public Property DateHeadingFont As Font
        Public Property PageHeadingFont As Font
        Public Property DateStartRange As Date
        Public Property DateEndRange As Date
    End Class

    ''' <summary>A view's dates follow the scheduler's current date.</summary>
    Public Class SchedulerView
        Friend ReadOnly Scheduler As RadScheduler, ViewType As SchedulerViewType
        Friend Sub New(scheduler As RadScheduler, type As SchedulerViewType)
            Me.Scheduler = scheduler : ViewType = type
        End Sub
        Public ReadOnly Property StartDate As Date
            Get
                Dim d = Scheduler.CurrentDate.Date
                Select Case ViewType
                    ' The timeline here is seven day cells starting at the current date, drawn in
                    ' the same grid as the month view, not Telerik's horizontal time scale.
                    Case SchedulerViewType.Day, SchedulerViewType.Timeline : Return d
                    Case SchedulerViewType.WorkWeek : Return d.AddDays(-((d.DayOfWeek + 6) Mod 7))
                    Case SchedulerViewType.Month : d = New Date(d.Year, d.Month, 1)
                End Select
                Return d.AddDays(-((d.DayOfWeek - Scheduler.Culture.DateTimeFormat.FirstDayOfWeek + 7) Mod 7))
            End Get
        End Property
        Public ReadOnly Property EndDate As Date
            Get
                Return StartDate.AddDays(DayCount - 1)
            End Get
        End Property
        Friend ReadOnly Property DayCount As Integer
            Get
                Select Case ViewType
                    Case SchedulerViewType.Day : Return 1
                    Case SchedulerViewType.WorkWeek : Return 5
                    Case SchedulerViewType.Month
                        Dim d = Scheduler.CurrentDate
                        Return CInt(Math.Ceiling((New Date(d.Year, d.Month, 1).Subtract(StartDate).Days + Date.DaysInMonth(d.Year, d.Month)) / 7.0)) * 7
                    Case Else : Return 7
                End Select
            End Get
        End Property
    End Class

    Public Class SchedulerDayViewBase
        Inherits SchedulerView
        Friend Sub New(scheduler As RadScheduler, type As SchedulerViewType)
            MyBase.New(scheduler, type)
        End Sub
        Public Property RulerStartScale As Integer = 0
        Public Property RulerEndScale As Integer = 24
        Public Property RangeFactor As ScaleRange = ScaleRange.HalfHour
        Public Property WorkTime As New TimeInterval(New TimeSpan(8, 0, 0), New TimeSpan(17, 0, 0))
        Private _autoScroll As Boolean
        Public Property AutoScrollToWorkTime As Boolean
            Get
                Return _autoScroll
            End Get
            Set(value As Boolean)
                _autoScroll = value
                Scheduler.ScrollToWorkTime()
            End Set
        End Property
    End Class

    Public Class AppointmentElement
        Public ReadOnly Property Appointment As Appointment
        Friend Sub New(a As Appointment)
            Appointment = a
        End Sub
    End Class

    Public Class SchedulerCellElement
        Public ReadOnly Property [Date] As Date
        Friend Sub New(d As Date)
            [Date] = d
        End Sub
    End Class

    Public Class SchedulerSelectionBehavior
        Private ReadOnly owner As RadScheduler
        Friend Sub New(owner As RadScheduler)
            Me.owner = owner
        End Sub
        Public ReadOnly Property HasAppointmentsSelected As Boolean
            Get
                Return owner.SelectedAppointment IsNot Nothing
            End Get
        End Property
    End Class

    Public NotInheritable Class SchedulerUIHelper
        Private Sub New()
        End Sub
        Public Shared Function GetSelectedCells(scheduler As RadScheduler) As List(Of SchedulerCellElement)
            Return scheduler.SelectedCells.Select(Function(d) New SchedulerCellElement(d)).ToList()
        End Function
        Public Shared Function GetSelectedAppointment(scheduler As RadScheduler) As AppointmentElement
            Return If(scheduler.SelectedAppointment Is Nothing, Nothing, New AppointmentElement(scheduler.SelectedAppointment))
        End Function
    End Class

    Public Class AppointmentEditDialogShowingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Appointment As Appointment
        Friend Sub New(a As Appointment)
            Appointment = a
        End Sub
    End Class

    Public Class AppointmentChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Appointment As Appointment
        Friend Sub New(a As Appointment)
            Appointment = a
        End Sub
    End Class

    Public Class SchedulerAppointmentCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Appointment As Appointment
        Friend Sub New(a As Appointment)
            Appointment = a
        End Sub
    End Class

    Public Class SchedulerContextMenuOpeningEventArgs
        Inherits CancelEventArgs
        Public Property Menu As RadContextMenu
    End Class

    Public Class SchedulerAppointmentCollection
        Inherits ObjectModel.Collection(Of Appointment)
        Private ReadOnly owner As RadScheduler
        Private updating As Integer
        Friend Sub New(owner As RadScheduler)
            Me.owner = owner
        End Sub
        Public Sub BeginUpdate()
            updating += 1
        End Sub
        Public Sub EndUpdate()
            updating = Math.Max(0, updating - 1)
            Changed()
        End Sub
        Private Sub Changed()
            If updating = 0 Then owner.OnAppointmentsChanged()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Appointment)
            MyBase.InsertItem(index, item) : Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index) : Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Appointment)
            MyBase.SetItem(index, item) : Changed()
        End Sub
    End Class

    Public Class RadScheduler
        Inherits Control
        Implements ISupportInitialize

        Public Event AppointmentEditDialogShowing As EventHandler(Of AppointmentEditDialogShowingEventArgs)
        Public Event AppointmentChanged As EventHandler(Of AppointmentChangedEventArgs)
        Public Event AppointmentDeleting As EventHandler(Of SchedulerAppointmentCancelEventArgs)
        Public Event AppointmentElementDoubleClick As EventHandler
        Public Event CellElementMouseUp As MouseEventHandler
        Public Event ContextMenuOpening As EventHandler(Of SchedulerContextMenuOpeningEventArgs)
        Friend Event DatesChanged As EventHandler

        Private Const HeaderHeight As Integer = 24, RulerWidth As Integer = 50, SlotHeight As Integer = 22, LineHeight As Integer = 18
        Private ReadOnly views As New Dictionary(Of SchedulerViewType, SchedulerView)
        Private _viewType As SchedulerViewType = SchedulerViewType.Week
        Private _currentDate As Date = Date.Today
        Private ReadOnly scroll As New VScrollBar With {.Dock = DockStyle.Right}
        Private scrolledView As SchedulerView
        Private ReadOnly tip As New ToolTip
        Private hovered As Appointment
        ' Mouse drag: 1 moves the appointment, 2 resizes it, 3 selects cells.
        Private dragMode As Integer, dragFrom As Date, dragStart As Date, dragDuration As TimeSpan, downOnCell As Boolean
        Friend SelectedAppointment As Appointment
        Friend SelectedCells As New List(Of Date)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.UserPaint, True)
            BackColor = Color.White
            For Each t As SchedulerViewType In [Enum].GetValues(GetType(SchedulerViewType))
                views(t) = If(t = SchedulerViewType.Month OrElse t = SchedulerViewType.Timeline, New SchedulerView(Me, t), New SchedulerDayViewBase(Me, t))
            Next
            Appointments = New SchedulerAppointmentCollection(Me)
            SelectionBehavior = New SchedulerSelectionBehavior(Me)
            AddHandler scroll.ValueChanged, Sub() Invalidate()
            Controls.Add(scroll)
        End Sub

        Public ReadOnly Property Appointments As SchedulerAppointmentCollection
        Public ReadOnly Property Backgrounds As New List(Of AppointmentBackgroundInfo)
        Public ReadOnly Property Statuses As New List(Of AppointmentStatusInfo)
        Public ReadOnly Property SelectionBehavior As SchedulerSelectionBehavior
        ''' <summary>
        ''' Stored only; typing in a selected cell creates nothing here, while Telerik starts an
        ''' inline appointment there when this is true.
        ''' </summary>
        Public Property AllowAppointmentCreateInline As Boolean
        Public Property AllowAppointmentMove As Boolean = True
        Public Property AllowAppointmentResize As Boolean = True
        ''' <summary>
        ''' Stored only; at most one appointment is ever selected here, while Telerik lets several
        ''' be selected when this is true.
        ''' </summary>
        Public Property AllowAppointmentsMultiSelect As Boolean
        Public Property AllowCopyPaste As CopyPasteMode
        Public Property EnableRadAccessibilityObjects As Boolean
        ''' <summary>
        ''' Stored only; this control has no printing, while Telerik prints the scheduler with this
        ''' style.
        ''' </summary>
        Public Property PrintStyle As SchedulerDailyPrintStyle
        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture

        Public Property ActiveViewType As SchedulerViewType
            Get
                Return _viewType
            End Get
            Set(value As SchedulerViewType)
                ' The view changes here without any ActiveViewChanging or ActiveViewChanged event,
                ' which Telerik raises around a view switch.
                _viewType = value
                SelectedCells.Clear()
                Invalidate()
                RaiseEvent DatesChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property ActiveView As SchedulerView
            Get
                Return views(_viewType)
            End Get
        End Property

        Public Function GetDayView() As SchedulerDayViewBase
            Return CType(views(SchedulerViewType.Day), SchedulerDayViewBase)
        End Function
        Public Function GetWeekView() As SchedulerDayViewBase
            Return CType(views(SchedulerViewType.Week), SchedulerDayViewBase)
        End Function
        Public Function GetMonthView() As SchedulerView
            Return views(SchedulerViewType.Month)
        End Function
        Public Function GetTimelineView() As SchedulerView
            Return views(SchedulerViewType.Timeline)
        End Function

        Friend Property CurrentDate As Date
            Get
                Return _currentDate
            End Get
            Set(value As Date)
                _currentDate = value.Date
                SelectedCells.Clear()
                Invalidate()
                RaiseEvent DatesChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Moves the shown dates one view's span back (-1) or on (1).</summary>
        Friend Sub Navigate(direction As Integer)
            Select Case _viewType
                Case SchedulerViewType.Day : CurrentDate = CurrentDate.AddDays(direction)
                Case SchedulerViewType.Month : CurrentDate = CurrentDate.AddMonths(direction)
                Case Else : CurrentDate = CurrentDate.AddDays(7 * direction)
            End Select
        End Sub

        ''' <summary>The next drawing scrolls a day view to its work time again.</summary>
        Friend Sub ScrollToWorkTime()
            scrolledView = Nothing
            Invalidate()
        End Sub

        Friend Sub OnAppointmentsChanged()
            If SelectedAppointment IsNot Nothing AndAlso Not Appointments.Contains(SelectedAppointment) Then SelectedAppointment = Nothing
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' ---- geometry ----
        Private ReadOnly Property DayView As SchedulerDayViewBase
            Get
                Return TryCast(ActiveView, SchedulerDayViewBase)
            End Get
        End Property
        Private ReadOnly Property Columns As Integer
            Get
                Return If(DayView IsNot Nothing, ActiveView.DayCount, Math.Min(7, ActiveView.DayCount))
            End Get
        End Property
        Private ReadOnly Property Weeks As Integer
            Get
                Return If(DayView IsNot Nothing, 1, ActiveView.DayCount \ 7)
            End Get
        End Property
        Private ReadOnly Property Left0 As Integer
            Get
                Return If(DayView IsNot Nothing, RulerWidth, 0)
            End Get
        End Property
        Private ReadOnly Property ColWidth As Single
            Get
                Return CSng(Math.Max(1, ClientSize.Width - ScrollWidth - Left0)) / Columns
            End Get
        End Property
        Private ReadOnly Property ScrollWidth As Integer
            Get
                Return If(DayView IsNot Nothing, scroll.Width, 0)
            End Get
        End Property
        Private ReadOnly Property RowHeight As Single
            Get
                Return CSng(Math.Max(1, ClientSize.Height - HeaderHeight)) / Weeks
            End Get
        End Property
        Private ReadOnly Property SlotMinutes As Integer
            Get
                Return CInt(DayView.RangeFactor)
            End Get
        End Property
        Private Function MinuteY(minutes As Double) As Single
            Return HeaderHeight + CSng((minutes - DayView.RulerStartScale * 60) / SlotMinutes * SlotHeight) - scroll.Value
        End Function

        ''' <summary>The cell under a point: a time slot in day views, a day otherwise; Nothing outside the cells.</summary>
        Private Function DateAt(p As Point) As Date?
            If p.X < Left0 OrElse p.Y < HeaderHeight OrElse p.X >= ClientSize.Width - ScrollWidth Then Return Nothing
            Dim col = Math.Min(Columns - 1, CInt(Math.Floor((p.X - Left0) / ColWidth)))
            If DayView Is Nothing Then
                Dim row = Math.Min(Weeks - 1, CInt(Math.Floor((p.Y - HeaderHeight) / RowHeight)))
                Return ActiveView.StartDate.AddDays(row * 7 + col)
            End If
            Dim slot = CInt(Math.Floor((p.Y - HeaderHeight + scroll.Value) / SlotHeight))
            Dim slots = (DayView.RulerEndScale - DayView.RulerStartScale) * 60 \ SlotMinutes
            If slot >= slots Then Return Nothing
            Return ActiveView.StartDate.AddDays(col).AddMinutes(DayView.RulerStartScale * 60 + slot * SlotMinutes)
        End Function

        ''' <summary>Where each appointment of the shown dates is drawn.</summary>
        Private Function AppointmentBounds() As List(Of KeyValuePair(Of Appointment, RectangleF))
            Dim result As New List(Of KeyValuePair(Of Appointment, RectangleF))
            Dim first = ActiveView.StartDate
            For d = 0 To ActiveView.DayCount - 1
                Dim day = first.AddDays(d)
                ' An appointment is placed only on the day it starts, even when it runs past
                ' midnight, while Telerik draws a multi-day appointment across each day it covers.
                Dim list = Appointments.Where(Function(a) a.Start.Date = day).OrderBy(Function(a) a.Start).ToList()
                If DayView IsNot Nothing Then
                    Dim laneEnds As New List(Of Date), lanes As New List(Of Integer)
                    For Each a In list
                        Dim lane = laneEnds.FindIndex(Function(e) e <= a.Start)
                        If lane < 0 Then laneEnds.Add(Nothing) : lane = laneEnds.Count - 1
                        laneEnds(lane) = a.Start + a.Duration
                        lanes.Add(lane)
                    Next
                    Dim w = (ColWidth - 8) / Math.Max(1, laneEnds.Count)
                    For i = 0 To list.Count - 1
                        Dim y = MinuteY(list(i).Start.TimeOfDay.TotalMinutes)
                        Dim h = Math.Max(SlotHeight \ 2, CSng(list(i).Duration.TotalMinutes / SlotMinutes * SlotHeight))
                        result.Add(New KeyValuePair(Of Appointment, RectangleF)(list(i), New RectangleF(Left0 + d * ColWidth + 1 + lanes(i) * w, y, w - 1, h - 1)))
                    Next
                Else
                    Dim x = (d Mod 7) * ColWidth, top = HeaderHeight + (d \ 7) * RowHeight
                    For i = 0 To list.Count - 1
                        Dim y = top + LineHeight + i * LineHeight
                        If y + LineHeight > top + RowHeight Then Exit For
                        result.Add(New KeyValuePair(Of Appointment, RectangleF)(list(i), New RectangleF(x + 2, y, ColWidth - 5, LineHeight - 2)))
                    Next
                End If
            Next
            Return result
        End Function

        Private Function AppointmentAt(p As Point, ByRef bounds As RectangleF) As Appointment
            For Each kv In AppointmentBounds()
                If kv.Value.Contains(p) AndAlso p.Y >= HeaderHeight Then bounds = kv.Value : Return kv.Key
            Next
            Return Nothing
        End Function

        Private Sub UpdateScroll()
            scroll.Visible = DayView IsNot Nothing
            If DayView Is Nothing Then Return
            Dim content = ((DayView.RulerEndScale - DayView.RulerStartScale) * 60 \ SlotMinutes) * SlotHeight
            Dim visible = Math.Max(1, ClientSize.Height - HeaderHeight)
            scroll.Maximum = Math.Max(0, content - 1)
            scroll.LargeChange = Math.Min(visible, content)
            scroll.SmallChange = SlotHeight
            If scrolledView IsNot ActiveView Then
                scrolledView = ActiveView
                Dim target = If(DayView.AutoScrollToWorkTime, CInt((DayView.WorkTime.Start.TotalMinutes - DayView.RulerStartScale * 60) / SlotMinutes * SlotHeight), 0)
                scroll.Value = Math.Max(0, Math.Min(target, content - scroll.LargeChange))
            ElseIf scroll.Value > Math.Max(0, content - scroll.LargeChange) Then
                scroll.Value = Math.Max(0, content - scroll.LargeChange)
            End If
        End Sub

        ' ---- drawing ----
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            UpdateScroll()
            Dim g = e.Graphics
            Dim fmt = Culture.DateTimeFormat
            Dim first = ActiveView.StartDate
            Using grid As New Pen(Color.FromArgb(220, 220, 220)), bold As New Font(Font, FontStyle.Bold)
                If DayView IsNot Nothing Then
                    Dim slots = (DayView.RulerEndScale - DayView.RulerStartScale) * 60 \ SlotMinutes
                    For d = 0 To Columns - 1
                        Dim day = first.AddDays(d)
                        For s = 0 To slots - 1
                            Dim t = day.AddMinutes(DayView.RulerStartScale * 60 + s * SlotMinutes)
                            Dim r As New RectangleF(Left0 + d * ColWidth, MinuteY(t.TimeOfDay.TotalMinutes), ColWidth, SlotHeight)
                            ' Work days are fixed to Monday to Friday here, while Telerik takes
                            ' them from the view's work week settings.
                            Dim work = day.DayOfWeek <> DayOfWeek.Saturday AndAlso day.DayOfWeek <> DayOfWeek.Sunday AndAlso t.TimeOfDay >= DayView.WorkTime.Start AndAlso t.TimeOfDay < DayView.WorkTime.End
                            Using b As New SolidBrush(If(SelectedCells.Contains(t), Color.FromArgb(170, 200, 240), If(work, Color.White, Color.FromArgb(245, 240, 225))))
                                g.FillRectangle(b, r)
                            End Using
                            g.DrawRectangle(grid, r.X, r.Y, r.Width, r.Height)
                        Next
                    Next
                    For h = DayView.RulerStartScale To DayView.RulerEndScale - 1
                        g.DrawString(h.ToString("00") & ":00", Font, Brushes.DimGray, 4, MinuteY(h * 60) + 2)
                    Next
                Else
                    Dim month = _currentDate.Month
                    For d = 0 To ActiveView.DayCount - 1
                        Dim day = first.AddDays(d)
                        Dim r As New RectangleF((d Mod 7) * ColWidth, HeaderHeight + (d \ 7) * RowHeight, ColWidth, RowHeight)
                        Using b As New SolidBrush(If(SelectedCells.Contains(day), Color.FromArgb(170, 200, 240), If(_viewType = SchedulerViewType.Month AndAlso day.Month <> month, Color.FromArgb(245, 245, 245), Color.White)))
                            g.FillRectangle(b, r)
                        End Using
                        g.DrawRectangle(grid, r.X, r.Y, r.Width, r.Height)
                        g.DrawString(day.ToString(If(_viewType = SchedulerViewType.Timeline, "ddd d MMM", "d MMM"), Culture), If(day = Date.Today, bold, Font), Brushes.DimGray, r.X + 2, r.Y + 1)
                    Next
                End If
                ' Header: the day of each column.
                g.FillRectangle(Brushes.Gainsboro, 0, 0, ClientSize.Width, HeaderHeight)
                For c = 0 To Columns - 1
                    Dim day = first.AddDays(c)
                    Dim caption = If(DayView IsNot Nothing, day.ToString("dddd d/MM", Culture), If(_viewType = SchedulerViewType.Timeline, day.ToString("d/MM", Culture), fmt.GetDayName(day.DayOfWeek)))
                    g.DrawString(caption, If(day = Date.Today AndAlso DayView IsNot Nothing, bold, Font), Brushes.Black, New RectangleF(Left0 + c * ColWidth + 2, 4, ColWidth - 4, HeaderHeight - 4))
                    g.DrawLine(Pens.Gray, Left0 + c * ColWidth, 0, Left0 + c * ColWidth, HeaderHeight)
                Next
                ' Appointments over the cells, clipped below the header.
                g.SetClip(New Rectangle(0, HeaderHeight, ClientSize.Width - ScrollWidth, ClientSize.Height - HeaderHeight))
                For Each kv In AppointmentBounds()
                    Dim a = kv.Key, r = kv.Value
                    Dim bg = Backgrounds.FirstOrDefault(Function(b) b.Id = a.BackgroundId)
                    Dim back1 = If(bg Is Nothing, Color.White, bg.BackColor), back2 = If(bg Is Nothing, Color.White, bg.BackColor2)
                    Using b As New LinearGradientBrush(New RectangleF(r.X, r.Y - 1, r.Width, r.Height + 2), back1, back2, LinearGradientMode.Vertical)
                        g.FillRectangle(b, r)
                    End Using
                    Dim st = Statuses.FirstOrDefault(Function(s) s.Id = a.StatusId)
                    If st IsNot Nothing Then
                        Using b As New SolidBrush(st.BackColor)
                            g.FillRectangle(b, r.X, r.Y, 5, r.Height)
                        End Using
                    End If
                    Using p As New Pen(If(a Is SelectedAppointment, Color.Black, If(bg Is Nothing, Color.SteelBlue, bg.BorderColor)), If(a Is SelectedAppointment, 2, 1))
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    End Using
                    Dim text = If(DayView Is Nothing, a.Start.ToString("HH:mm") & " ", "") & a.Summary & If(DayView IsNot Nothing AndAlso Not String.IsNullOrEmpty(a.Location), vbCrLf & a.Location, "")
                    Using b As New SolidBrush(If(bg Is Nothing, Color.Black, bg.ForeColor))
                        g.DrawString(text, Font, b, New RectangleF(r.X + 7, r.Y + 1, Math.Max(1, r.Width - 8), r.Height - 1))
                    End Using
                Next
            End Using
        End Sub

        ' ---- mouse and keys ----
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim r As RectangleF
            Dim a = AppointmentAt(e.Location, r)
            dragMode = 0
            downOnCell = a Is Nothing AndAlso DateAt(e.Location).HasValue
            If a IsNot Nothing Then
                SelectedAppointment = a
                SelectedCells.Clear()
                If e.Button = MouseButtons.Left Then
                    dragFrom = DateAt(e.Location).GetValueOrDefault(a.Start) : dragStart = a.Start : dragDuration = a.Duration
                    ' Only the bottom 5 pixels resize here, so an appointment's start changes only
                    ' by moving it; Telerik also resizes from the top edge.
                    If DayView IsNot Nothing AndAlso AllowAppointmentResize AndAlso e.Y >= r.Bottom - 5 Then
                        dragMode = 2
                    ElseIf AllowAppointmentMove Then
                        dragMode = 1
                    End If
                End If
            ElseIf downOnCell Then
                SelectedAppointment = Nothing
                Dim d = DateAt(e.Location).Value
                If e.Button = MouseButtons.Left OrElse Not SelectedCells.Contains(d) Then
                    SelectedCells = New List(Of Date) From {d}
                    dragFrom = d
                    If e.Button = MouseButtons.Left Then dragMode = 3
                End If
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim at = DateAt(e.Location)
            If dragMode = 0 Then
                Dim r As RectangleF
                Dim a = AppointmentAt(e.Location, r)
                If a IsNot hovered Then
                    hovered = a
                    tip.SetToolTip(Me, If(a Is Nothing, Nothing, a.ToolTipText))
                End If
                Cursor = If(a IsNot Nothing AndAlso DayView IsNot Nothing AndAlso AllowAppointmentResize AndAlso e.Y >= r.Bottom - 5, Cursors.SizeNS, Cursors.Default)
                Return
            End If
            If Not at.HasValue Then Return
            Select Case dragMode
                Case 1
                    SelectedAppointment.Start = dragStart + (at.Value - dragFrom)
                Case 2
                    Dim newEnd = at.Value.AddMinutes(SlotMinutes)
                    If newEnd > SelectedAppointment.Start Then SelectedAppointment.Duration = newEnd - SelectedAppointment.Start
                Case 3
                    Dim a = If(at.Value < dragFrom, at.Value, dragFrom), b = If(at.Value < dragFrom, dragFrom, at.Value)
                    If DayView IsNot Nothing Then
                        b = a.Date.Add(b.TimeOfDay)
                        If b < a Then b = a
                    End If
                    SelectedCells = New List(Of Date)
                    Do While a <= b
                        SelectedCells.Add(a)
                        a = If(DayView IsNot Nothing, a.AddMinutes(SlotMinutes), a.AddDays(1))
                    Loop
            End Select
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim moved = (dragMode = 1 OrElse dragMode = 2) AndAlso Appointments.Contains(SelectedAppointment) AndAlso
                (SelectedAppointment.Start <> dragStart OrElse SelectedAppointment.Duration <> dragDuration)
            dragMode = 0
            If moved Then RaiseEvent AppointmentChanged(Me, New AppointmentChangedEventArgs(SelectedAppointment))
            If downOnCell Then
                downOnCell = False
                RaiseEvent CellElementMouseUp(Me, e)
            End If
            If e.Button = MouseButtons.Right Then
                ' Menu starts as Nothing here, so no menu appears unless a handler sets one, while
                ' in Telerik it already holds the default context menu, shown unless the handler
                ' cancels or replaces it.
                Dim args As New SchedulerContextMenuOpeningEventArgs
                RaiseEvent ContextMenuOpening(Me, args)
                If Not args.Cancel AndAlso args.Menu IsNot Nothing Then args.Menu.Show(Me, e.Location)
            End If
        End Sub

        ''' <summary>
        ''' Telerik opens its own appointment edit dialog after AppointmentEditDialogShowing unless
        ''' a handler cancels it.
        ''' </summary>
        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            dragMode = 0
            downOnCell = False
            If e.Button <> MouseButtons.Left Then Return
            Dim r As RectangleF
            Dim a = AppointmentAt(e.Location, r)
            If a IsNot Nothing Then RaiseEvent AppointmentElementDoubleClick(Me, EventArgs.Empty)
            ' No edit dialog of its own is shown here, whether or not the handler cancels it.
            RaiseEvent AppointmentEditDialogShowing(Me, New AppointmentEditDialogShowingEventArgs(a))
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If scroll.Visible Then scroll.Value = Math.Max(0, Math.Min(scroll.Maximum - scroll.LargeChange + 1, scroll.Value - Math.Sign(e.Delta) * SlotHeight * 3))
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' Delete is the only key handled here, while Telerik also moves the cell selection
            ' with the arrow keys.
            If e.KeyCode = Keys.Delete AndAlso SelectedAppointment IsNot Nothing Then
                Dim a = SelectedAppointment
                Dim args As New SchedulerAppointmentCancelEventArgs(a)
                RaiseEvent AppointmentDeleting(Me, args)
                If Not args.Cancel Then Appointments.Remove(a)
            End If
        End Sub
    End Class

    Public Class RadDropDownListElement
        Public Property Visibility As ElementVisibility
    End Class

    Public Class SchedulerNavigatorElement
        Public ReadOnly Property TimeZonesDropDown As New RadDropDownListElement With {.Visibility = ElementVisibility.Collapsed}
    End Class

    ''' <summary>Buttons that move the associated scheduler's dates and change its view, then raise their events.</summary>
    Public Class RadSchedulerNavigator
        Inherits Panel
        Implements ISupportInitialize

        Public Event NavigateBackwardsClick As EventHandler
        Public Event NavigateForwardsClick As EventHandler
        Public Event DayViewClick As EventHandler
        Public Event WeekViewClick As EventHandler
        Public Event MonthViewClick As EventHandler
        Public Event TimelineViewClick As EventHandler

        Private _scheduler As RadScheduler
        Private ReadOnly back As New RadButton With {.Text = "<", .Bounds = New Rectangle(6, 6, 34, 28)}
        Private ReadOnly forward As New RadButton With {.Text = ">", .Bounds = New Rectangle(42, 6, 34, 28)}
        Private ReadOnly dates As New Label With {.AutoSize = True, .Location = New Point(6, 42)}
        Private ReadOnly viewButtons As New Dictionary(Of SchedulerViewType, RadButton)
        Public ReadOnly Property NavigateTodayButton As New RadButton With {.Bounds = New Rectangle(82, 6, 80, 28)}
        Public ReadOnly Property RootElement As New RootRadElement
        Public ReadOnly Property SchedulerNavigatorElement As New SchedulerNavigatorElement
        Public Property DateFormat As String = "d"
        Public Property NavigationStep As Integer = 1
        Public Property NavigationStepType As NavigationStepTypes = NavigationStepTypes.Day

        Public Sub New()
            Controls.AddRange(New Control() {back, forward, NavigateTodayButton, dates})
            dates.Font = New Font(Font.FontFamily, 12, FontStyle.Bold)
            For Each t In {SchedulerViewType.Timeline, SchedulerViewType.Month, SchedulerViewType.Week, SchedulerViewType.Day}
                Dim b As New RadButton With {.Size = New Size(84, 28)}
                Dim type = t
                AddHandler b.Click, Sub() ShowView(type)
                viewButtons(t) = b
                Controls.Add(b)
            Next
            AddHandler back.Click, Sub()
                                       If _scheduler IsNot Nothing Then _scheduler.Navigate(-1)
                                       RaiseEvent NavigateBackwardsClick(Me, EventArgs.Empty)
                                   End Sub
            AddHandler forward.Click, Sub()
                                          If _scheduler IsNot Nothing Then _scheduler.Navigate(1)
                                          RaiseEvent NavigateForwardsClick(Me, EventArgs.Empty)
                                      End Sub
            AddHandler NavigateTodayButton.Click, Sub()
                                                      If _scheduler IsNot Nothing Then _scheduler.CurrentDate = Date.Today
                                                  End Sub
        End Sub

        Public Property AssociatedScheduler As RadScheduler
            Get
                Return _scheduler
            End Get
            Set(value As RadScheduler)
                If _scheduler IsNot Nothing Then RemoveHandler _scheduler.DatesChanged, AddressOf ShowDates
                _scheduler = value
                If _scheduler IsNot Nothing Then AddHandler _scheduler.DatesChanged, AddressOf ShowDates
                ShowDates(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ShowView(type As SchedulerViewType)
            If _scheduler IsNot Nothing Then _scheduler.ActiveViewType = type
            Select Case type
                Case SchedulerViewType.Day : RaiseEvent DayViewClick(Me, EventArgs.Empty)
                Case SchedulerViewType.Week : RaiseEvent WeekViewClick(Me, EventArgs.Empty)
                Case SchedulerViewType.Month : RaiseEvent MonthViewClick(Me, EventArgs.Empty)
                Case SchedulerViewType.Timeline : RaiseEvent TimelineViewClick(Me, EventArgs.Empty)
            End Select
        End Sub

        Private Sub ShowDates(sender As Object, e As EventArgs)
            If _scheduler Is Nothing Then Return
            Dim v = _scheduler.ActiveView
            dates.Text = v.StartDate.ToString(DateFormat, _scheduler.Culture) & If(v.EndDate > v.StartDate, " - " & v.EndDate.ToString(DateFormat, _scheduler.Culture), "")
            For Each kv In viewButtons
                kv.Value.Font = New Font(Font, If(kv.Key = _scheduler.ActiveViewType, FontStyle.Bold, FontStyle.Regular))
            Next
        End Sub

        ' The view buttons keep to the right edge.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim i = 0
            For Each b In viewButtons.Values
                i += 1
                b.Location = New Point(ClientSize.Width - 6 - i * 86, 6)
            Next
        End Sub

        ' The captions come from the navigator's localization provider, which may be set after the navigator is made.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim ids = {"NavigatorTodayButtonCaption", "NavigatorDayViewButtonCaption", "NavigatorWeekViewButtonCaption", "NavigatorMonthViewButtonCaption", "NavigatorTimelineViewButtonCaption"}
            Dim buttons = {NavigateTodayButton, viewButtons(SchedulerViewType.Day), viewButtons(SchedulerViewType.Week), viewButtons(SchedulerViewType.Month), viewButtons(SchedulerViewType.Timeline)}
            For i = 0 To ids.Length - 1
                Dim s = SchedulerNavigatorLocalizationProvider.Text(ids(i))
                If buttons(i).Text <> s Then buttons(i).Text = s
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowDates(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
