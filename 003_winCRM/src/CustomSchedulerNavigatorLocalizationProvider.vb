Imports Telerik.WinControls

''' <summary>
''' Supplies in Spanish the texts the scheduler navigator asks for by key, as
''' CustomSchedulerLocalizationProvider does for the scheduler. Keys not listed keep the base
''' provider's text.
''' </summary>
Public Class CustomSchedulerNavigatorLocalizationProvider
    Inherits Telerik.WinControls.UI.Localization.SchedulerNavigatorLocalizationProvider

    Public Overrides Function GetLocalizedString(ByVal id As String) As String

        Select Case id
            Case "DayViewButtonCaption"
                Return "Día"
            Case "WeekViewButtonCaption"
                Return "Semana"
            Case "MonthViewButtonCaption"
                Return "Mes"
            Case "TimelineViewButtonCaption"
                Return "Línea de tiempo"
            Case "AgendaViewButtonCaption"
                Return "Agenda"
            Case "ShowWeekendCheckboxCaption"
                Return "Mostrar fin de semana"
            Case "TodayButtonCaptionToday"
                Return "Hoy"
            Case "TodayButtonCaptionThisWeek"
                Return "Esta semana"
            Case "TodayButtonCaptionThisMonth"
                Return "Este mes"
            Case "SearchInAppointments"
                Return "Buscar en las citas"
            Case Else
                Return MyBase.GetLocalizedString(id)
        End Select

    End Function

End Class
