' Stand-in for the Infragistics WinForms controls (UltraGrid), written for this project
' (Valtatia.VeltaRio.DownloadUtility) from what its forms call; not Infragistics code. The grid
' binds a DataTable and draws it itself: a header, group-by rows with +/- boxes (OutlookGroupBy
' view with group-by sorted columns), and the data rows under them. A click selects one row and
' makes it the active row. Look settings (appearances, borders, Override flags) are kept, not drawn.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinGrid

    Public Enum AllowAddNew
        No
    End Enum

    Public Enum CellClickAction
        RowSelect
    End Enum

    Public Enum HeaderClickAction
        SortMulti
    End Enum

    Public Enum ScrollBounds
        ScrollToLastItem
    End Enum

    Public Enum ScrollStyle
        Immediate
    End Enum

    Public Enum SelectType
        [Single]
    End Enum

    Public Enum ViewStyleBand
        Vertical
        OutlookGroupBy
    End Enum

    Public Class GroupByBox
        Public Property Appearance As Appearance
        Public Property BandLabelAppearance As Appearance
        Public Property PromptAppearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Hidden As Boolean
    End Class

    Public Class UltraGridOverride
        Public Property ActiveCellAppearance As Appearance
        Public Property ActiveRowAppearance As Appearance
        Public Property CardAreaAppearance As Appearance
        Public Property CellAppearance As Appearance
        Public Property GroupByRowAppearance As Appearance
        Public Property HeaderAppearance As Appearance
        Public Property RowAppearance As Appearance
        Public Property TemplateAddRowAppearance As Appearance
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property RowSelectors As DefaultableBoolean
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellClickAction As CellClickAction
        Public Property CellPadding As Integer
        ''' <summary>
        ''' This setting is kept but not acted on: clicking a header here does nothing. The real
        ''' grid sorts by the clicked column when HeaderClickAction is SortMulti.
        ''' </summary>
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property SelectTypeRow As SelectType
    End Class

    Public Class UltraGridLayout
        Private ReadOnly _grid As UltraGrid
        Private _viewStyleBand As ViewStyleBand

        Friend Sub New(grid As UltraGrid)
            _grid = grid
            Bands = New BandsCollection()
        End Sub

        Public Property Appearance As Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public ReadOnly Property Override As New UltraGridOverride
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public ReadOnly Property Bands As BandsCollection

        ''' <summary>OutlookGroupBy turns group-by sorted columns into group-by rows.</summary>
        Public Property ViewStyleBand As ViewStyleBand
            Get
                Return _viewStyleBand
            End Get
            Set(value As ViewStyleBand)
                _viewStyleBand = value
                _grid.RebuildRows()
            End Set
        End Property
    End Class

    Public Class BandsCollection
        Friend ReadOnly List As New List(Of UltraGridBand)
        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class UltraGridBand
        Friend ReadOnly Grid As UltraGrid

        Friend Sub New(grid As UltraGrid, table As DataTable)
            Me.Grid = grid
            Columns = New ColumnsCollection()
            SortedColumns = New SortedColumnsCollection(Me)
            For Each dc As DataColumn In table.Columns
                Columns.List.Add(New UltraGridColumn(Me, dc.ColumnName))
            Next
        End Sub

        Public ReadOnly Property Columns As ColumnsCollection
        Public ReadOnly Property SortedColumns As SortedColumnsCollection
    End Class

    Public Class ColumnsCollection
        Friend ReadOnly List As New List(Of UltraGridColumn)
        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                For Each c In List
                    If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New KeyNotFoundException("No column with the key '" & key & "'.")
            End Get
        End Property
    End Class

    Public Class SortedColumnsCollection
        Private ReadOnly _band As UltraGridBand
        Friend ReadOnly List As New List(Of UltraGridColumn)

        Friend Sub New(band As UltraGridBand)
            _band = band
        End Sub

        ''' <summary>Sorts by the column; with groupBy it also groups by it (group-by columns come first).</summary>
        Public Function Add(key As String, descending As Boolean, groupBy As Boolean) As UltraGridColumn
            Dim col = _band.Columns(key)
            List.Remove(col)
            col.SortDescending = descending
            col.IsGroupByColumn = groupBy
            If groupBy Then List.Insert(List.Where(Function(c) c.IsGroupByColumn).Count(), col) Else List.Add(col)
            _band.Grid.RebuildRows()
            Return col
        End Function
    End Class

    Public Class UltraGridColumn
        Private ReadOnly _band As UltraGridBand
        Private _hidden As Boolean
        Friend SortDescending As Boolean
        Friend IsGroupByColumn As Boolean
        ''' <summary>
        ''' Width is internal here and is overwritten from the measured text on each RebuildRows.
        ''' The real UltraGridColumn.Width is public and can be set from code.
        ''' </summary>
        Friend Width As Integer = 80

        Friend Sub New(band As UltraGridBand, key As String)
            _band = band
            Me.Key = key
        End Sub

        Public ReadOnly Property Key As String

        ''' <summary>Hidden columns are neither drawn nor exported.</summary>
        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value
                _band.Grid.RefreshView()
            End Set
        End Property
    End Class

    Public Class UltraGridCell
        Private ReadOnly _view As DataRowView
        Private ReadOnly _key As String

        Friend Sub New(view As DataRowView, key As String)
            _view = view
            _key = key
        End Sub

        ''' <summary>
        ''' Read-only in this stub. The real UltraGridCell.Value can also be assigned to change the
        ''' cell.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                Return _view(_key)
            End Get
        End Property
    End Class

    Public Class CellsCollection
        Private ReadOnly _view As DataRowView

        Friend Sub New(view As DataRowView)
            _view = view
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                If Not _view.Row.Table.Columns.Contains(key) Then Throw New KeyNotFoundException("No column with the key '" & key & "'.")
                Return New UltraGridCell(_view, key)
            End Get
        End Property
    End Class

    ''' <summary>A data row (ListObject is its DataRowView), or a group-by row (UltraGridGroupByRow).</summary>
    Public Class UltraGridRow
        Private ReadOnly _view As DataRowView
        Private ReadOnly _parent As UltraGridRow
        Friend Expanded As Boolean

        Friend Sub New(view As DataRowView, parent As UltraGridRow)
            _view = view
            _parent = parent
        End Sub

        Public Overridable ReadOnly Property IsGroupByRow As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The group-by row above this row, or Nothing at the top level.</summary>
        Public ReadOnly Property ParentRow As UltraGridRow
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>A group-by row's rows are in ChildBands(0).Rows; a data row has none (Nothing).</summary>
        Public Overridable ReadOnly Property ChildBands As ChildBandsCollection
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ListObject As Object
            Get
                Return _view
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                Return If(_view Is Nothing, Nothing, New CellsCollection(_view))
            End Get
        End Property

        Friend ReadOnly Property Level As Integer
            Get
                Return If(_parent Is Nothing, 0, _parent.Level + 1)
            End Get
        End Property
    End Class

    Public Class UltraGridGroupByRow
        Inherits UltraGridRow
        Private ReadOnly _childBands As ChildBandsCollection
        Friend ReadOnly Column As UltraGridColumn
        Friend ReadOnly Value As Object

        Friend Sub New(grid As UltraGrid, column As UltraGridColumn, value As Object, parent As UltraGridRow)
            MyBase.New(Nothing, parent)
            Me.Column = column
            Me.Value = value
            _childBands = New ChildBandsCollection(New RowsCollection(grid))
        End Sub

        Public Overrides ReadOnly Property IsGroupByRow As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property ChildBands As ChildBandsCollection
            Get
                Return _childBands
            End Get
        End Property

        Friend ReadOnly Property Caption As String
            Get
                Dim n = _childBands(0).Rows.Count
                Return Column.Key & ": " & UltraGrid.FormatValue(Value) & " (" & n & If(n = 1, " item)", " items)")
            End Get
        End Property
    End Class

    Public Class ChildBandsCollection
        Private ReadOnly _band As UltraGridChildBand

        Friend Sub New(rows As RowsCollection)
            _band = New UltraGridChildBand(rows)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridChildBand
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return _band
            End Get
        End Property
    End Class

    Public Class UltraGridChildBand
        Friend Sub New(rows As RowsCollection)
            Me.Rows = rows
        End Sub
        Public ReadOnly Property Rows As RowsCollection
    End Class

    Public Class RowEnumerator
        Private ReadOnly _rows As List(Of UltraGridRow)
        Private _index As Integer = -1

        Friend Sub New(rows As IEnumerable(Of UltraGridRow))
            _rows = New List(Of UltraGridRow)(rows)
        End Sub

        Public Function MoveNext() As Boolean
            _index += 1
            Return _index < _rows.Count
        End Function

        Public ReadOnly Property Current As UltraGridRow
            Get
                Return _rows(_index)
            End Get
        End Property
    End Class

    Public Class RowsCollection
        Private ReadOnly _grid As UltraGrid
        Friend ReadOnly List As New List(Of UltraGridRow)

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public ReadOnly Property All As UltraGridRow()
            Get
                Return List.ToArray()
            End Get
        End Property

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(List)
        End Function

        Public Sub ExpandAll(recursive As Boolean)
            SetExpanded(List, True, recursive)
            _grid.RefreshView()
        End Sub

        Public Sub CollapseAll(recursive As Boolean)
            SetExpanded(List, False, recursive)
            _grid.RefreshView()
        End Sub

        Private Shared Sub SetExpanded(rows As List(Of UltraGridRow), value As Boolean, recursive As Boolean)
            For Each r In rows
                If Not r.IsGroupByRow Then Continue For
                r.Expanded = value
                If recursive Then SetExpanded(r.ChildBands(0).Rows.List, value, True)
            Next
        End Sub
    End Class

    Public Class SelectedRowsCollection
        Private ReadOnly _grid As UltraGrid
        Friend ReadOnly List As New List(Of UltraGridRow)

        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return List(index)
            End Get
        End Property

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(List)
        End Function

        Public Sub AddRange(rows As UltraGridRow())
            For Each r In rows
                If Not List.Contains(r) Then List.Add(r)
            Next
            _grid.Invalidate()
        End Sub
    End Class

    Public Class GridSelection
        Friend Sub New(grid As UltraGrid)
            Rows = New SelectedRowsCollection(grid)
        End Sub
        Public ReadOnly Property Rows As SelectedRowsCollection
    End Class

    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 22
        Private Const RowHeight As Integer = 20
        Private Const Indent As Integer = 18
        Private _dataSource As Object
        Private _table As DataTable
        Private _rows As RowsCollection
        Private _activeRow As UltraGridRow
        Private _groupLevels As Integer
        Private _boldFont As Font
        Private ReadOnly _shown As New List(Of UltraGridRow)
        Private ReadOnly _vScroll As New VScrollBar()
        Private ReadOnly _hScroll As New HScrollBar()

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            DisplayLayout = New UltraGridLayout(Me)
            Selected = New GridSelection(Me)
            _rows = New RowsCollection(Me)
            _hScroll.Dock = DockStyle.Bottom
            _vScroll.Dock = DockStyle.Right
            AddHandler _vScroll.ValueChanged, Sub(s, e) Invalidate()
            AddHandler _hScroll.ValueChanged, Sub(s, e) Invalidate()
            Controls.Add(_hScroll)
            Controls.Add(_vScroll)
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
        Public ReadOnly Property Selected As GridSelection

        ''' <summary>The top-level rows (group-by rows when grouped).</summary>
        Public ReadOnly Property Rows As RowsCollection
            Get
                Return _rows
            End Get
        End Property

        ''' <summary>The row last clicked, or Nothing.</summary>
        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                ' Read-only here and set only by a left click in OnMouseDown. The real grid's
                ' ActiveRow can also be assigned from code.
                Return _activeRow
            End Get
        End Property

        ''' <summary>A DataTable (or Nothing); the same object is returned. Each new one starts a new band.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                ' Only a DataTable or Nothing is accepted here. The real UltraGrid also binds a
                ' DataSet, a DataView, a BindingSource or other lists.
                If value IsNot Nothing AndAlso TypeOf value IsNot DataTable Then
                    Throw New NotSupportedException("This UltraGrid stand-in binds a DataTable only.")
                End If
                _dataSource = value
                _table = DirectCast(value, DataTable)
                DisplayLayout.Bands.List.Clear()
                If _table IsNot Nothing Then DisplayLayout.Bands.List.Add(New UltraGridBand(Me, _table))
                RebuildRows()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshView()
        End Sub

        Friend ReadOnly Property VisibleColumns As List(Of UltraGridColumn)
            Get
                If DisplayLayout.Bands.List.Count = 0 Then Return New List(Of UltraGridColumn)
                Return DisplayLayout.Bands(0).Columns.List.Where(Function(c) Not c.Hidden).ToList()
            End Get
        End Property

        Friend Shared Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Date Then
                Dim d = DirectCast(value, Date)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            End If
            Return Convert.ToString(value)
        End Function

        ''' <summary>Rebuilds the rows from the DataTable, sorted and grouped by the band's sorted columns.</summary>
        Friend Sub RebuildRows()
            Selected.Rows.List.Clear()
            _activeRow = Nothing
            _rows = New RowsCollection(Me)
            _groupLevels = 0
            If _table IsNot Nothing Then
                Dim band = DisplayLayout.Bands(0)
                Dim view As New DataView(_table)
                view.Sort = String.Join(", ", band.SortedColumns.List.Select(
                    Function(c) "[" & c.Key.Replace("\", "\\").Replace("]", "\]") & "]" & If(c.SortDescending, " DESC", " ASC")))
                Dim groupCols As New List(Of UltraGridColumn)
                If DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
                    groupCols = band.SortedColumns.List.Where(Function(c) c.IsGroupByColumn).ToList()
                End If
                _groupLevels = groupCols.Count
                AddRows(_rows, view.Cast(Of DataRowView)().ToList(), groupCols, 0, Nothing)
                For Each c In band.Columns.List
                    Dim w = TextRenderer.MeasureText(c.Key, Font).Width
                    For Each drv In view.Cast(Of DataRowView)().Take(200)
                        w = Math.Max(w, TextRenderer.MeasureText(FormatValue(drv(c.Key)), Font).Width)
                    Next
                    c.Width = Math.Min(260, Math.Max(40, w + 10))
                Next
            End If
            RefreshView()
        End Sub

        Private Sub AddRows(target As RowsCollection, views As List(Of DataRowView), groupCols As List(Of UltraGridColumn),
                            level As Integer, parent As UltraGridRow)
            If level >= groupCols.Count Then
                For Each v In views
                    target.List.Add(New UltraGridRow(v, parent))
                Next
                Return
            End If
            Dim key = groupCols(level).Key
            Dim i = 0
            While i < views.Count
                Dim value = views(i)(key)
                Dim j = i + 1
                While j < views.Count AndAlso Object.Equals(views(j)(key), value)
                    j += 1
                End While
                Dim g As New UltraGridGroupByRow(Me, groupCols(level), value, parent)
                AddRows(g.ChildBands(0).Rows, views.GetRange(i, j - i), groupCols, level + 1, g)
                target.List.Add(g)
                i = j
            End While
        End Sub

        ''' <summary>Lists the rows on screen (children of expanded group rows) and redraws.</summary>
        Friend Sub RefreshView()
            _shown.Clear()
            AddShown(_rows.List)
            UpdateScrollBars()
            Invalidate()
        End Sub

        Private Sub AddShown(rows As List(Of UltraGridRow))
            For Each r In rows
                _shown.Add(r)
                If r.IsGroupByRow AndAlso r.Expanded Then AddShown(r.ChildBands(0).Rows.List)
            Next
        End Sub

        Private ReadOnly Property PageRows As Integer
            Get
                Return Math.Max(1, (ClientSize.Height - _hScroll.Height - HeaderHeight) \ RowHeight)
            End Get
        End Property

        Private Sub UpdateScrollBars()
            Dim page = PageRows
            _vScroll.Enabled = _shown.Count > page
            _vScroll.Maximum = Math.Max(0, _shown.Count - 1)
            _vScroll.LargeChange = page
            _vScroll.SmallChange = 1
            If _vScroll.Value > Math.Max(0, _shown.Count - page) Then _vScroll.Value = Math.Max(0, _shown.Count - page)
            Dim viewW = Math.Max(1, ClientSize.Width - _vScroll.Width)
            Dim contentW = _groupLevels * Indent + VisibleColumns.Sum(Function(c) c.Width)
            _hScroll.Enabled = contentW > viewW
            _hScroll.Maximum = Math.Max(0, contentW - 1)
            _hScroll.LargeChange = viewW
            _hScroll.SmallChange = 20
            If _hScroll.Value > Math.Max(0, contentW - viewW) Then _hScroll.Value = Math.Max(0, contentW - viewW)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim viewW = ClientSize.Width - _vScroll.Width
            Dim viewH = ClientSize.Height - _hScroll.Height
            If _boldFont Is Nothing OrElse _boldFont.Size <> Font.Size Then _boldFont = New Font(Font, FontStyle.Bold)
            g.SetClip(New Rectangle(0, 0, viewW, viewH))
            Dim left = -_hScroll.Value
            Dim dataLeft = left + _groupLevels * Indent
            Dim cols = VisibleColumns
            Const flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or
                          TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine
            g.FillRectangle(SystemBrushes.Control, 0, 0, viewW, HeaderHeight)
            Dim x = dataLeft
            For Each c In cols
                g.DrawRectangle(SystemPens.ControlDark, x, 0, c.Width - 1, HeaderHeight - 1)
                TextRenderer.DrawText(g, c.Key, Font, New Rectangle(x + 3, 0, c.Width - 6, HeaderHeight), SystemColors.ControlText, flags)
                x += c.Width
            Next
            Dim y = HeaderHeight
            For i = _vScroll.Value To _shown.Count - 1
                If y >= viewH Then Exit For
                Dim row = _shown(i)
                Dim isSelected = Selected.Rows.List.Contains(row)
                Dim fore = If(isSelected, SystemColors.HighlightText, SystemColors.ControlText)
                Dim back = If(isSelected, SystemColors.Highlight, If(row.IsGroupByRow, SystemColors.Control, SystemColors.Window))
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, 0, y, viewW, RowHeight)
                End Using
                If row.IsGroupByRow Then
                    Dim gx = left + row.Level * Indent
                    Dim box As New Rectangle(gx + 4, y + 5, 9, 9)
                    g.FillRectangle(SystemBrushes.Window, box)
                    g.DrawRectangle(SystemPens.ControlDarkDark, box)
                    g.DrawLine(SystemPens.ControlText, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                    If Not row.Expanded Then g.DrawLine(SystemPens.ControlText, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                    TextRenderer.DrawText(g, DirectCast(row, UltraGridGroupByRow).Caption, _boldFont,
                                          New Rectangle(gx + Indent, y, Math.Max(1, viewW - gx - Indent), RowHeight), fore, flags)
                Else
                    x = dataLeft
                    Dim drv = DirectCast(row.ListObject, DataRowView)
                    For Each c In cols
                        TextRenderer.DrawText(g, FormatValue(drv(c.Key)), Font, New Rectangle(x + 3, y, c.Width - 6, RowHeight), fore, flags)
                        g.DrawLine(Pens.Gainsboro, x + c.Width - 1, y, x + c.Width - 1, y + RowHeight - 1)
                        x += c.Width
                    Next
                End If
                g.DrawLine(Pens.Gainsboro, 0, y + RowHeight - 1, viewW, y + RowHeight - 1)
                y += RowHeight
            Next
            g.ResetClip()
            g.DrawRectangle(SystemPens.ControlDark, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub

        Private Function RowAt(y As Integer) As UltraGridRow
            If y < HeaderHeight OrElse y >= ClientSize.Height - _hScroll.Height Then Return Nothing
            Dim i = _vScroll.Value + (y - HeaderHeight) \ RowHeight
            Return If(i < _shown.Count, _shown(i), Nothing)
        End Function

        ''' <summary>
        ''' Rows are selected with the mouse only, because this stub has no keyboard handling. The
        ''' real grid also moves the active row with the arrow keys.
        ''' </summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim row = RowAt(e.Y)
            If row Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            If row.IsGroupByRow AndAlso e.X + _hScroll.Value < (row.Level + 1) * Indent Then
                row.Expanded = Not row.Expanded
                RefreshView()
                Return
            End If
            Selected.Rows.List.Clear()
            Selected.Rows.List.Add(row)
            _activeRow = row
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim row = RowAt(e.Y)
            If row IsNot Nothing AndAlso row.IsGroupByRow AndAlso e.X + _hScroll.Value >= (row.Level + 1) * Indent Then
                row.Expanded = Not row.Expanded
                RefreshView()
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim top = Math.Max(0, _shown.Count - PageRows)
            _vScroll.Value = Math.Min(top, Math.Max(0, _vScroll.Value - Math.Sign(e.Delta) * 3))
        End Sub
    End Class

End Namespace
