' Stand-in for Telerik UI for WinForms, which can't be had here: the simple controls, each on the nearest
' System.Windows.Forms control, with only the members the suite calls.
Imports System.Drawing
Imports System.Windows.Forms
Imports Telerik.WinControls.Enumerations

Namespace Telerik.WinControls.UI
    Public Class RadLabel
        Inherits Label
        Implements ISupportInitialize
        Public Sub New()
            AutoSize = True
        End Sub
        ''' <summary>
        ''' ThemeName is only stored and changes nothing on screen, here and in the other controls
        ''' of this stub, unlike Telerik, where setting it applies the named theme to the control.
        ''' </summary>
        Public Property ThemeName As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadButton
        Inherits Button
        Implements ISupportInitialize
        Public Property ThemeName As String
        Public Property ImageAlignment As ContentAlignment
            Get
                Return ImageAlign
            End Get
            Set(value As ContentAlignment)
                ImageAlign = value
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBox
        Inherits TextBox
        Implements ISupportInitialize
        Public Property ThemeName As String
        Public ReadOnly Property TextBoxElement As RadTextBoxElement
            Get
                Return New RadTextBoxElement(Me)
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadTextBoxElement
        Private ReadOnly box As TextBox
        Friend Sub New(box As TextBox)
            Me.box = box
        End Sub
        Public Property BackColor As Color
            Get
                Return box.BackColor
            End Get
            Set(value As Color)
                box.BackColor = value
            End Set
        End Property
    End Class

    Public Delegate Sub StateChangedEventHandler(sender As Object, args As StateChangedEventArgs)

    Public Class StateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property ToggleState As ToggleState
        Public Sub New(state As ToggleState)
            ToggleState = state
        End Sub
    End Class

    ''' <summary>A check box drawn as a button; RadCheckBox draws it as a box.</summary>
    Public Class RadToggleButton
        Inherits CheckBox
        Implements ISupportInitialize
        Public Event ToggleStateChanged As StateChangedEventHandler
        Public Sub New()
            Appearance = Appearance.Button
        End Sub
        Public Property ThemeName As String
        Public Property ToggleState As ToggleState
            Get
                Return If(CheckState = CheckState.Checked, ToggleState.On, If(CheckState = CheckState.Unchecked, ToggleState.Off, ToggleState.Indeterminate))
            End Get
            Set(value As ToggleState)
                CheckState = If(value = ToggleState.On, CheckState.Checked, If(value = ToggleState.Off, CheckState.Unchecked, CheckState.Indeterminate))
            End Set
        End Property
        ' Mono raises CheckedChanged alone when Checked is set, so both events lead here, once a change.
        Private raisedState As ToggleState
        Private Sub OnToggle()
            If ToggleState = raisedState Then Return
            raisedState = ToggleState
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(raisedState))
        End Sub
        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            OnToggle()
        End Sub
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            OnToggle()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadCheckBox
        Inherits RadToggleButton
        Public Sub New()
            Appearance = Appearance.Normal
        End Sub
    End Class

    Public Class RadDateTimePicker
        Inherits DateTimePicker
        Implements ISupportInitialize
        ''' <summary>The designer's date text is dd/MM/yyyy; it is read in that form whatever the culture.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim d As Date
                If Date.TryParse(value, d) OrElse Date.TryParseExact(value, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Me.Value = d
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPanel
        Inherits Panel
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' RadChartView here is an empty panel: it draws no chart and has no series, unlike Telerik's
    ''' chart control.
    ''' </summary>
    Public Class RadChartView
        Inherits RadPanel
    End Class

    Public Class SplitPanel
        Inherits RadPanel
    End Class

    ''' <summary>Lays its panels out side by side.</summary>
    Public Class RadSplitContainer
        Inherits RadPanel
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim n = Controls.Count
            If n = 0 Then Return
            ' The panels get equal widths with a fixed 4-pixel gap and no splitter to drag, unlike
            ' Telerik's split container, where the user drags splitters between panels; two panels
            ' in a 300-pixel client get (300 - 4) \ 2 = 148 each, at x 0 and x 152.
            Dim w = (ClientSize.Width - 4 * (n - 1)) \ n
            For i = 0 To n - 1
                Controls(i).SetBounds(i * (w + 4), 0, w, ClientSize.Height)
            Next
        End Sub
    End Class

    Public Class RadSeparator
        Inherits Control
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ControlPaint.DrawBorder3D(e.Graphics, 0, Height \ 2 - 1, Width, 2, Border3DStyle.Etched, Border3DSide.Top)
        End Sub
    End Class

    Public Class RadPageView
        Inherits TabControl
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadPageViewPage
        Inherits TabPage
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
