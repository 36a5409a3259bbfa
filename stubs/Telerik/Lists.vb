' Stand-in for Telerik UI for WinForms, which can't be had here: the list controls on ListBox, ComboBox and
' ListView. Items are RadListDataItem (shown by Text); SelectedValue is the selected item's Value.
Imports System.Drawing
Imports System.Windows.Forms
Imports Telerik.WinControls.UI.Data

Namespace Telerik.WinControls.UI.Data
    Public Delegate Sub PositionChangedEventHandler(sender As Object, e As PositionChangedEventArgs)

    Public Class PositionChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Position As Integer
        Public Sub New(position As Integer)
            Me.Position = position
        End Sub
    End Class
End Namespace

Namespace Telerik.WinControls.UI
    Public Class RadListDataItem
        Public Property Text As String
        Public Property Value As Object
        Public Property Font As Font
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Class RadCheckedListDataItem
        Inherits RadListDataItem
        Friend Owner As RadCheckedDropDownList
        Private _checked As Boolean
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                If Owner IsNot Nothing Then Owner.OnItemCheckedChanged(Me)
            End Set
        End Property
    End Class

    Public Delegate Sub RadCheckedListDataItemEventHandler(sender As Object, e As RadCheckedListDataItemEventArgs)

    Public Class RadCheckedListDataItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As RadCheckedListDataItem
        Public Sub New(item As RadCheckedListDataItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>
    ''' Built on the WinForms ListBox here, so it draws and behaves as that control does, while
    ''' Telerik's RadListControl is a RadControl with its own element tree.
    ''' </summary>
    Public Class RadListControl
        Inherits ListBox
        Implements ISupportInitialize
        ''' <summary>
        ''' Stored only; no theme is applied here, while Telerik restyles the control with the named
        ''' theme.
        ''' </summary>
        Public Property ThemeName As String
        ''' <summary>
        ''' Read-only here; in Telerik SelectedValue can also be set, which selects the item holding
        ''' that value.
        ''' </summary>
        Public Shadows ReadOnly Property SelectedValue As Object
            Get
                Dim item = TryCast(SelectedItem, RadListDataItem)
                Return If(item Is Nothing, Nothing, item.Value)
            End Get
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RadListView
        Inherits ListView
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub New()
            View = View.List
        End Sub
    End Class

    ''' <summary>The items of a drop-down list, kept in step with the ComboBox's own items.</summary>
    Public Class RadListDataItemCollection
        Inherits ObjectModel.Collection(Of RadListDataItem)
        Private ReadOnly owner As RadDropDownList
        Friend Sub New(owner As RadDropDownList)
            Me.owner = owner
        End Sub
        Public Overloads Sub Add(text As String)
            Add(owner.CreateItem(text))
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As RadListDataItem)
            MyBase.InsertItem(index, item)
            owner.BaseItems.Insert(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            owner.BaseItems.RemoveAt(index)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.BaseItems.Clear()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As RadListDataItem)
            MyBase.SetItem(index, item)
            owner.BaseItems(index) = item
        End Sub
    End Class

    Public Class RadDropDownList
        Inherits ComboBox
        Implements ISupportInitialize
        Public Shadows Event SelectedIndexChanged As PositionChangedEventHandler
        Private ReadOnly _items As RadListDataItemCollection
        Public Sub New()
            _items = New RadListDataItemCollection(Me)
        End Sub
        Public Property ThemeName As String
        ''' <summary>
        ''' Stored only; the list opens without animation here whatever the value, while Telerik
        ''' animates the drop-down when it is true.
        ''' </summary>
        Public Property DropDownAnimationEnabled As Boolean
        Public Shadows ReadOnly Property Items As RadListDataItemCollection
            Get
                Return _items
            End Get
        End Property
        Friend ReadOnly Property BaseItems As ObjectCollection
            Get
                Return MyBase.Items
            End Get
        End Property
        Friend Overridable Function CreateItem(text As String) As RadListDataItem
            Return New RadListDataItem With {.Text = text}
        End Function
        Public Shadows Property DropDownStyle As RadDropDownStyle
            Get
                Return If(MyBase.DropDownStyle = ComboBoxStyle.DropDownList, RadDropDownStyle.DropDownList, RadDropDownStyle.DropDown)
            End Get
            Set(value As RadDropDownStyle)
                MyBase.DropDownStyle = If(value = RadDropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property
        Public Shadows Property SelectedItem As RadListDataItem
            Get
                Return TryCast(MyBase.SelectedItem, RadListDataItem)
            End Get
            Set(value As RadListDataItem)
                MyBase.SelectedItem = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only here as well, where Telerik's setter selects the item whose value matches.
        ''' </summary>
        Public Shadows ReadOnly Property SelectedValue As Object
            Get
                Return If(SelectedItem Is Nothing, Nothing, SelectedItem.Value)
            End Get
        End Property
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedIndexChanged(Me, New PositionChangedEventArgs(SelectedIndex))
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Picking an item in the list ticks or unticks it; the text shows the ticked items.</summary>
    Public Class RadCheckedDropDownList
        Inherits RadDropDownList
        Public Event ItemCheckedChanged As RadCheckedListDataItemEventHandler
        Public Sub New()
            DrawMode = DrawMode.OwnerDrawFixed
        End Sub
        Friend Overrides Function CreateItem(text As String) As RadListDataItem
            Return New RadCheckedListDataItem With {.Text = text, .Owner = Me}
        End Function
        Public ReadOnly Property CheckedItems As List(Of RadCheckedListDataItem)
            Get
                Return Items.OfType(Of RadCheckedListDataItem).Where(Function(i) i.Checked).ToList()
            End Get
        End Property
        Friend Sub OnItemCheckedChanged(item As RadCheckedListDataItem)
            Text = String.Join("; ", CheckedItems.Select(Function(i) i.Text))
            RaiseEvent ItemCheckedChanged(Me, New RadCheckedListDataItemEventArgs(item))
        End Sub
        Protected Overrides Sub OnSelectionChangeCommitted(e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            Dim item = TryCast(MyBase.SelectedItem, RadCheckedListDataItem)
            If item IsNot Nothing Then BeginInvoke(Sub() item.Checked = Not item.Checked)
        End Sub
        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index < 0 OrElse e.Index >= Items.Count Then Return
            Dim item = TryCast(Items(e.Index), RadCheckedListDataItem)
            Dim box As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - 13) \ 2, 13, 13)
            ControlPaint.DrawCheckBox(e.Graphics, box, If(item IsNot Nothing AndAlso item.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            TextRenderer.DrawText(e.Graphics, Items(e.Index).Text, If(Items(e.Index).Font, Font), New Point(box.Right + 3, e.Bounds.Y), e.ForeColor)
        End Sub
    End Class
End Namespace
