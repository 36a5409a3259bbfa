' Stand-in for Telerik UI for WinForms, which can't be had here: the forms, elements, themes and enums the suite uses,
' built on System.Windows.Forms and holding only the members the code calls.
Imports System.Windows.Forms

Namespace Telerik.WinControls
    Public Class RootRadElement
        Public Property ApplyShapeToControl As Boolean
        Public Property StretchVertically As Boolean = True
    End Class

    Public Enum RadDropDownStyle
        DropDown
        DropDownList
    End Enum

    Public Enum ElementVisibility
        Visible
        Hidden
        Collapsed
    End Enum

    ''' <summary>An entry of a RadContextMenu; shown through a WinForms menu item.</summary>
    Public Class RadItem
        Inherits System.ComponentModel.Component
        Public Property Name As String
        Public Property Text As String
        Public Property AccessibleDescription As String
        Public Property AccessibleName As String
        Public Property Enabled As Boolean = True
        Public Event Click As EventHandler

        Friend Overridable Function CreateMenuItem() As ToolStripItem
            Dim t As New ToolStripMenuItem(Text) With {.Name = Name, .Enabled = Enabled, .AccessibleName = AccessibleName, .AccessibleDescription = AccessibleDescription}
            AddHandler t.Click, Sub() RaiseEvent Click(Me, EventArgs.Empty)
            Return t
        End Function
    End Class
End Namespace

Namespace Telerik.WinControls.Enumerations
    Public Enum ToggleState
        Off
        [On]
        Indeterminate
    End Enum
End Namespace

Namespace Telerik.WinControls.Primitives
    ''' <summary>Only imported by the code; a namespace needs one type.</summary>
    Public Class FillPrimitive
    End Class
End Namespace

Namespace Telerik.WinControls.Themes
    ' Themes do nothing here.
    Public Class Office2010BlueTheme
        Inherits System.ComponentModel.Component
    End Class
    Public Class Office2010SilverTheme
        Inherits System.ComponentModel.Component
    End Class
    Public Class DesertTheme
        Inherits System.ComponentModel.Component
    End Class
    Public Class BreezeTheme
        Inherits System.ComponentModel.Component
    End Class
    Public Class TelerikMetroTheme
        Inherits System.ComponentModel.Component
    End Class
End Namespace

Namespace Telerik.WinControls.UI
    Public Class RadForm
        Inherits Form
        Implements ISupportInitialize
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As New RootRadElement
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadContextMenu
        Inherits System.ComponentModel.Component
        Public ReadOnly Property Items As New List(Of RadItem)
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>Shows the items as a WinForms menu at a point of the control.</summary>
        Public Sub Show(control As Control, location As System.Drawing.Point)
            Dim m As New ContextMenuStrip
            For Each i In Items
                m.Items.Add(i.CreateMenuItem())
            Next
            m.Show(control, location)
        End Sub
    End Class

    Public Class RadMenuItem
        Inherits RadItem
    End Class

    Public Class RadMenuSeparatorItem
        Inherits RadItem
        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Return New ToolStripSeparator With {.Name = Name}
        End Function
    End Class
End Namespace
