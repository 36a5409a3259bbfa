' Stand-in for Telerik UI for WinForms, which can't be had here: the localization provider bases. A provider set as
' CurrentProvider gives the texts of the controls that ask for them by key.
Imports Telerik.WinControls.Localization

Namespace Telerik.WinControls.Localization
    Public MustInherit Class LocalizationProvider(Of T As LocalizationProvider(Of T))
        Public Shared Property CurrentProvider As T
        Public MustOverride Function GetLocalizedString(id As String) As String
    End Class
End Namespace

Namespace Telerik.WinControls.UI.Localization
    Public Class RadSchedulerLocalizationProvider
        Inherits LocalizationProvider(Of RadSchedulerLocalizationProvider)
        Public Overrides Function GetLocalizedString(id As String) As String
            Return id
        End Function
    End Class

    ''' <summary>The navigator's button captions.</summary>
    Public Class SchedulerNavigatorLocalizationProvider
        Inherits LocalizationProvider(Of SchedulerNavigatorLocalizationProvider)
        Public Overrides Function GetLocalizedString(id As String) As String
            Select Case id
                Case "NavigatorDayViewButtonCaption" : Return "Day"
                Case "NavigatorWeekViewButtonCaption" : Return "Week"
                Case "NavigatorMonthViewButtonCaption" : Return "Month"
                Case "NavigatorTimelineViewButtonCaption" : Return "Timeline"
                Case "NavigatorTodayButtonCaption" : Return "Today"
                Case Else : Return id
            End Select
        End Function

        ''' <summary>The current provider's text for a key, or this one's when it gives none.</summary>
        Friend Shared Function Text(id As String) As String
            Dim s As String = Nothing
            If CurrentProvider IsNot Nothing Then s = CurrentProvider.GetLocalizedString(id)
            Return If(String.IsNullOrEmpty(s), New SchedulerNavigatorLocalizationProvider().GetLocalizedString(id), s)
        End Function
    End Class
End Namespace
