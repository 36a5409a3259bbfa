' Stand-in for Telerik UI for WinForms, which can't be had here: RadGridView on DataGridView, with the column,
' row, template and sort members the suite walks.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Telerik.WinControls.UI
    Public Enum RadSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum GridViewAutoSizeColumnsMode
        None
        Fill
    End Enum

    Public Enum ScrollState
        AutoHide
        AlwaysHide
        AlwaysShow
    End Enum

    Public Delegate Sub GridViewCellEventHandler(sender As Object, e As GridViewCellEventArgs)
    Public Delegate Sub GridViewCollectionChangedEventHandler(sender As Object, e As GridViewCollectionChangedEventArgs)
    Public Delegate Sub ContextMenuOpeningEventHandler(sender As Object, e As ContextMenuOpeningEventArgs)

    Public Class GridViewCellEventArgs
        Inherits DataGridViewCellEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Class GridViewCollectionChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Only Cancel is carried here; Telerik's arguments also hand over the menu that is about to
    ''' open.
    ''' </summary>
    Public Class ContextMenuOpeningEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class RadGridView
        Inherits DataGridView
        Public Shadows Event CellDoubleClick As GridViewCellEventHandler
        Public Event SortChanged As GridViewCollectionChangedEventHandler
        Public Event ContextMenuOpening As ContextMenuOpeningEventHandler
        ''' <summary>Fore colours set through Rows(..).Cells(..).Style, by data row and column name, so that they outlive a sort.</summary>
        Friend ReadOnly ForeColors As New Dictionary(Of Object, Dictionary(Of String, Color))

        Public Sub New()
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            BackgroundColor = SystemColors.Window
            MultiSelect = False
            AllowUserToOrderColumns = True
            MasterTemplate = New GridViewTemplate(Me)
        End Sub

        Public Property ThemeName As String
        ''' <summary>
        ''' ShowGroupPanel is only stored and no panel appears, unlike Telerik's grid, which shows a
        ''' group panel above the columns while it is true.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
        Public ReadOnly Property MasterTemplate As GridViewTemplate

        Public Property AutoSizeRows As Boolean
            Get
                Return AutoSizeRowsMode <> DataGridViewAutoSizeRowsMode.None
            End Get
            Set(value As Boolean)
                AutoSizeRowsMode = If(value, DataGridViewAutoSizeRowsMode.AllCells, DataGridViewAutoSizeRowsMode.None)
            End Set
        End Property

        Public Shadows ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return New GridViewColumnCollection(Me)
            End Get
        End Property

        Friend ReadOnly Property BaseColumns As DataGridViewColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

        Friend ReadOnly Property BaseRows As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        Public Shadows ReadOnly Property Rows As GridViewRowCollection
            Get
                Return New GridViewRowCollection(Me)
            End Get
        End Property

        ''' <summary>
        ''' A new list is built on each read from the one sorted column, so adding a descriptor to
        ''' it sorts nothing and at most one sort shows, unlike Telerik's collection, which sorts
        ''' the grid when changed and can hold several columns.
        ''' </summary>
        Public ReadOnly Property SortDescriptors As List(Of SortDescriptor)
            Get
                Dim l As New List(Of SortDescriptor)
                If SortedColumn IsNot Nothing AndAlso SortOrder <> System.Windows.Forms.SortOrder.None Then
                    l.Add(New SortDescriptor With {.PropertyName = SortedColumn.Name, .PropertyIndex = SortedColumn.DisplayIndex,
                          .Direction = If(SortOrder = System.Windows.Forms.SortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending)})
                End If
                Return l
            End Get
        End Property

        Friend Shared Function RowKey(row As DataGridViewRow) As Object
            Dim item = row.DataBoundItem
            If TypeOf item Is DataRowView Then Return DirectCast(item, DataRowView).Row
            Return If(item, row)
        End Function

        ''' <summary>In Fill mode the visible columns share the grid's width by their weights (done here, as Mono's grid does not).</summary>
        Friend FillColumns As Boolean
        Friend Sub FillWidths()
            If Not FillColumns Then Return
            Dim cols = MyBase.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).ToList()
            Dim room = ClientSize.Width - If(RowHeadersVisible, RowHeadersWidth, 0) - If(VerticalScrollBar.Visible, VerticalScrollBar.Width, 0) - 3
            Dim total = cols.Sum(Function(c) c.FillWeight)
            For Each c In cols
                c.Width = Math.Max(c.MinimumWidth, CInt(room * c.FillWeight / total))
            Next
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            FillWidths()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            FillWidths()
        End Sub

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            ForeColors.Clear()
            MyBase.OnDataSourceChanged(e)
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim colors As Dictionary(Of String, Color) = Nothing
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso ForeColors.TryGetValue(RowKey(MyBase.Rows(e.RowIndex)), colors) AndAlso colors.ContainsKey(MyBase.Columns(e.ColumnIndex).Name) Then
                e.CellStyle.ForeColor = colors(MyBase.Columns(e.ColumnIndex).Name)
            End If
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then MyBase.OnCellDoubleClick(e)
            RaiseEvent CellDoubleClick(Me, New GridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
        End Sub

        Protected Overrides Sub OnSorted(e As EventArgs)
            MyBase.OnSorted(e)
            RaiseEvent SortChanged(Me, New GridViewCollectionChangedEventArgs())
        End Sub

        ' A right click makes the row under the mouse the selected one, as the menu acts on it.
        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 Then
                ClearSelection()
                MyBase.Rows(e.RowIndex).Selected = True
                If e.ColumnIndex >= 0 Then CurrentCell = MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex)
            End If
            MyBase.OnCellMouseDown(e)
        End Sub

        ' A column header dropped on another moves the column there, as in Telerik's grid (Mono's grid
        ' reports the drop as a click on the header under the mouse, which would sort it).
        Private Arrastrada As DataGridViewColumn

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim h = HitTest(e.X, e.Y)
            Arrastrada = If(h.Type = DataGridViewHitTestType.ColumnHeader, MyBase.Columns(h.ColumnIndex), Nothing)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            If AllowUserToOrderColumns AndAlso Arrastrada IsNot Nothing AndAlso e.ColumnIndex <> Arrastrada.Index Then
                Columns.Move(Arrastrada.DisplayIndex, MyBase.Columns(e.ColumnIndex).DisplayIndex)
                Invalidate()
            Else
                MyBase.OnColumnHeaderMouseClick(e)
            End If
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            If ContextMenuStrip IsNot Nothing Then AddHandler ContextMenuStrip.Opening, AddressOf MenuOpening
        End Sub

        Private Sub MenuOpening(sender As Object, e As CancelEventArgs)
            If DirectCast(sender, ContextMenuStrip).SourceControl IsNot Me Then Return
            Dim a As New ContextMenuOpeningEventArgs
            RaiseEvent ContextMenuOpening(Me, a)
            e.Cancel = a.Cancel
        End Sub
    End Class

    Public Class GridViewTemplate
        Implements ISupportInitialize
        Private ReadOnly grid As RadGridView
        Friend Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub
        ''' <summary>
        ''' These three flags are only stored; this grid has no column chooser, header menu or
        ''' drag-to-group for them to turn off, unlike Telerik's grid.
        ''' </summary>
        Public Property AllowColumnChooser As Boolean = True
        Public Property AllowColumnHeaderContextMenu As Boolean = True
        Public Property AllowDragToGroup As Boolean = True
        Public Property AllowAddNewRow As Boolean
            Get
                Return grid.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                grid.AllowUserToAddRows = value
            End Set
        End Property
        Public Property AllowDeleteRow As Boolean
            Get
                Return grid.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                grid.AllowUserToDeleteRows = value
            End Set
        End Property
        Public Property AllowEditRow As Boolean
            Get
                Return Not grid.ReadOnly
            End Get
            Set(value As Boolean)
                grid.ReadOnly = Not value
            End Set
        End Property
        Public Property AllowColumnReorder As Boolean
            Get
                Return grid.AllowUserToOrderColumns
            End Get
            Set(value As Boolean)
                grid.AllowUserToOrderColumns = value
            End Set
        End Property
        Public Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return If(grid.FillColumns, GridViewAutoSizeColumnsMode.Fill, GridViewAutoSizeColumnsMode.None)
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                grid.FillColumns = (value = GridViewAutoSizeColumnsMode.Fill)
                grid.FillWidths()
            End Set
        End Property
        Public Property HorizontalScrollState As ScrollState
            Get
                Return If(grid.ScrollBars = ScrollBars.Vertical, ScrollState.AlwaysHide, ScrollState.AutoHide)
            End Get
            Set(value As ScrollState)
                ' AlwaysShow becomes Both, which shows the bar only when the columns overflow and
                ' reads back as AutoHide, unlike Telerik, where AlwaysShow keeps the bar on
                ' screen.
                grid.ScrollBars = If(value = ScrollState.AlwaysHide, ScrollBars.Vertical, ScrollBars.Both)
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SortDescriptor
        Public Property PropertyName As String
        Public Property PropertyIndex As Integer
        Public Property Direction As ListSortDirection
    End Class

    ''' <summary>The grid's columns in the order shown: Index is the place on screen, and Move changes it.</summary>
    Public Class GridViewColumnCollection
        Implements IEnumerable(Of GridViewDataColumn)
        Private ReadOnly grid As RadGridView
        Friend Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub
        Private Function Ordered() As List(Of GridViewDataColumn)
            ' Each call wraps the columns afresh, so two lookups of one column give different
            ' objects and Is between them is False, unlike Telerik's collection, which holds one
            ' lasting object per column.
            Return grid.BaseColumns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) New GridViewDataColumn(grid, c)).ToList()
        End Function
        Default Public ReadOnly Property Item(index As Integer) As GridViewDataColumn
            Get
                Return Ordered()(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As GridViewDataColumn
            Get
                Dim c = grid.BaseColumns(name)
                Return If(c Is Nothing, Nothing, New GridViewDataColumn(grid, c))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return grid.BaseColumns.Count
            End Get
        End Property
        ''' <summary>The column goes to newIndex and the others shift, as in Telerik's grid. Mono's grid
        ''' renumbers all on every DisplayIndex change and puts a tie in any order, so each column in
        ''' the new order is sent last in turn.</summary>
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            Dim orden = Ordered().Select(Function(c) c.Column).ToList()
            Dim movida = orden(oldIndex)
            orden.RemoveAt(oldIndex)
            orden.Insert(newIndex, movida)
            For Each c In orden
                c.DisplayIndex = orden.Count
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of GridViewDataColumn) Implements IEnumerable(Of GridViewDataColumn).GetEnumerator
            Return Ordered().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridViewDataColumn
        Private ReadOnly grid As RadGridView
        Friend ReadOnly Column As DataGridViewColumn
        Friend Sub New(grid As RadGridView, column As DataGridViewColumn)
            Me.grid = grid
            Me.Column = column
        End Sub
        Public ReadOnly Property Name As String
            Get
                Return Column.Name
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return Column.DisplayIndex
            End Get
        End Property
        ''' <summary>In Fill mode a width is a share of the grid's width, as there.</summary>
        Public Property Width As Integer
            Get
                Return Column.Width
            End Get
            Set(value As Integer)
                If grid.FillColumns Then
                    Column.FillWeight = Math.Max(1, value)
                    grid.FillWidths()
                Else
                    Column.Width = value
                End If
            End Set
        End Property
        Public Property IsVisible As Boolean
            Get
                Return Column.Visible
            End Get
            Set(value As Boolean)
                Column.Visible = value
                grid.FillWidths()
            End Set
        End Property
        Public Property AllowSort As Boolean
            Get
                Return Column.SortMode <> DataGridViewColumnSortMode.NotSortable
            End Get
            Set(value As Boolean)
                Column.SortMode = If(value, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            End Set
        End Property
        Public Property SortOrder As RadSortOrder
            Get
                If grid.SortedColumn IsNot Column Then Return RadSortOrder.None
                Return If(grid.SortOrder = System.Windows.Forms.SortOrder.Descending, RadSortOrder.Descending, RadSortOrder.Ascending)
            End Get
            Set(value As RadSortOrder)
                ' None leaves a current sort in place here, where Telerik's grid would remove that
                ' column's sort.
                If value <> RadSortOrder.None Then grid.Sort(Column, If(value = RadSortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
            End Set
        End Property
    End Class

    ''' <summary>The grid's data rows in the order shown (without the new-row line).</summary>
    Public Class GridViewRowCollection
        Implements IEnumerable(Of GridViewRowInfo)
        Private ReadOnly grid As RadGridView
        Friend Sub New(grid As RadGridView)
            Me.grid = grid
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As GridViewRowInfo
            Get
                Return New GridViewRowInfo(grid, grid.BaseRows(index))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return grid.BaseRows.Count - If(grid.AllowUserToAddRows, 1, 0)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of GridViewRowInfo) Implements IEnumerable(Of GridViewRowInfo).GetEnumerator
            ' These rows follow the order on screen, so after a sort an index reaches a different
            ' row, unlike Telerik, whose Rows keep the data order and leave the shown order to
            ' ChildRows.
            Return grid.BaseRows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) New GridViewRowInfo(grid, r)).ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridViewRowInfo
        Private ReadOnly grid As RadGridView
        Private ReadOnly row As DataGridViewRow
        Friend Sub New(grid As RadGridView, row As DataGridViewRow)
            Me.grid = grid
            Me.row = row
        End Sub
        Public ReadOnly Property Cells As GridViewCellInfoCollection
            Get
                Return New GridViewCellInfoCollection(grid, row)
            End Get
        End Property
    End Class

    Public Class GridViewCellInfoCollection
        Private ReadOnly grid As RadGridView
        Private ReadOnly row As DataGridViewRow
        Friend Sub New(grid As RadGridView, row As DataGridViewRow)
            Me.grid = grid
            Me.row = row
        End Sub
        Default Public ReadOnly Property Item(name As String) As GridViewCellInfo
            Get
                Return New GridViewCellInfo(grid, row, name)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As GridViewCellInfo
            Get
                Return New GridViewCellInfo(grid, row, grid.BaseColumns(index).Name)
            End Get
        End Property
    End Class

    Public Class GridViewCellInfo
        Private ReadOnly grid As RadGridView
        Private ReadOnly row As DataGridViewRow
        Private ReadOnly name As String
        Friend Sub New(grid As RadGridView, row As DataGridViewRow, name As String)
            Me.grid = grid
            Me.row = row
            Me.name = name
        End Sub
        Public Property Value As Object
            Get
                Return row.Cells(name).Value
            End Get
            Set(value As Object)
                row.Cells(name).Value = value
            End Set
        End Property
        Public ReadOnly Property Style As GridViewCellStyle
            Get
                Return New GridViewCellStyle(Me)
            End Get
        End Property
        Friend Property ForeColor As Color
            Get
                Dim colors As Dictionary(Of String, Color) = Nothing
                If grid.ForeColors.TryGetValue(RadGridView.RowKey(row), colors) AndAlso colors.ContainsKey(name) Then Return colors(name)
                Return grid.DefaultCellStyle.ForeColor
            End Get
            Set(value As Color)
                Dim key = RadGridView.RowKey(row)
                If Not grid.ForeColors.ContainsKey(key) Then grid.ForeColors(key) = New Dictionary(Of String, Color)
                grid.ForeColors(key)(name) = value
                grid.InvalidateRow(row.Index)
            End Set
        End Property
    End Class

    Public Class GridViewCellStyle
        Private ReadOnly cell As GridViewCellInfo
        Friend Sub New(cell As GridViewCellInfo)
            Me.cell = cell
        End Sub
        Public Property ForeColor As Color
            Get
                Return cell.ForeColor
            End Get
            Set(value As Color)
                cell.ForeColor = value
            End Set
        End Property
    End Class
End Namespace
