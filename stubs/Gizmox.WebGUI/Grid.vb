' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms): DataGridView and its parts, over the Windows Forms grid.
Imports System.Drawing
Imports Gizmox.WebGUI.Common.Resources
Imports WF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Public Enum DataGridViewAutoSizeColumnMode
        NotSet = 0 : None = 1 : Fill = 16
    End Enum
    Public Enum DataGridViewAutoSizeColumnsMode
        AllCells = 6
    End Enum
    Public Enum DataGridViewCellBorderStyle
        [Single] = 1 : None = 4
    End Enum
    Public Enum DataGridViewColumnHeadersHeightSizeMode
        EnableResizing = 0 : AutoSize = 2
    End Enum
    Public Enum DataGridViewColumnSortMode
        NotSortable = 0
    End Enum
    Public Enum DataGridViewContentAlignment
        MiddleLeft = 16 : MiddleCenter = 32
    End Enum
    Public Enum DataGridViewRowHeadersWidthSizeMode
        DisableResizing = 1
    End Enum
    Public Enum DataGridViewSelectionMode
        FullRowSelect = 1
    End Enum
    Public Enum DataGridViewTriState
        [True] = 1 : [False] = 2
    End Enum

    Public Class DataGridViewCellStyle
        Inherits WF.DataGridViewCellStyle
    End Class

    ''' <summary>Header cell whose text keeps its style's alignment (Mono draws every header text at the left).</summary>
    Public Class DataGridViewColumnHeaderCell
        Inherits WF.DataGridViewColumnHeaderCell
        Protected Overrides Sub Paint(g As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer, state As WF.DataGridViewElementStates, value As Object, formattedValue As Object,
                                      errorText As String, cellStyle As WF.DataGridViewCellStyle, border As WF.DataGridViewAdvancedBorderStyle, parts As WF.DataGridViewPaintParts)
            MyBase.Paint(g, clipBounds, cellBounds, rowIndex, state, value, formattedValue, errorText, cellStyle, border, parts And Not WF.DataGridViewPaintParts.ContentForeground)
            If (parts And WF.DataGridViewPaintParts.ContentForeground) = 0 Then Return
            Dim a = CInt(cellStyle.Alignment)
            Dim flags = WF.TextFormatFlags.EndEllipsis Or WF.TextFormatFlags.VerticalCenter Or WF.TextFormatFlags.TextBoxControl Or
                If((a And &H222) <> 0, WF.TextFormatFlags.HorizontalCenter, If((a And &H444) <> 0, WF.TextFormatFlags.Right, WF.TextFormatFlags.Left))
            Dim r = Rectangle.Inflate(cellBounds, -2, 0)
            WF.TextRenderer.DrawText(g, TryCast(formattedValue, String), cellStyle.Font, New Rectangle(r.X + cellStyle.Padding.Left, r.Y + cellStyle.Padding.Top, r.Width - cellStyle.Padding.Horizontal, r.Height - cellStyle.Padding.Vertical), cellStyle.ForeColor, flags)
        End Sub
    End Class

    Public Class DataGridViewCellEventArgs
        Inherits WF.DataGridViewCellEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Delegate Sub DataGridViewCellEventHandler(sender As Object, e As DataGridViewCellEventArgs)

    Public Class DataGridViewSortCompareEventArgs
        Inherits WF.DataGridViewSortCompareEventArgs
        Public Sub New(column As WF.DataGridViewColumn, value1 As Object, value2 As Object, rowIndex1 As Integer, rowIndex2 As Integer)
            MyBase.New(column, value1, value2, rowIndex1, rowIndex2)
        End Sub
    End Class

    ''' <summary>A grid cell as the files see it.</summary>
    Public Interface DataGridViewCell
        ReadOnly Property ColumnIndex As Integer
        Property Value As Object
        ReadOnly Property OwningRow As DataGridViewRow
        ReadOnly Property Style As WF.DataGridViewCellStyle
    End Interface

    ''' <summary>The Gizmox cell: a view of one Windows Forms cell.</summary>
    Friend Class CellView
        Implements DataGridViewCell
        Friend ReadOnly Inner As WF.DataGridViewCell
        Private Sub New(c As WF.DataGridViewCell)
            Inner = c
        End Sub
        ''' <summary>
        ''' Each call makes a new view, and CellView does not override Equals, so two reads of the
        ''' same cell are never the same object. For example, CurrentCell and Rows(0).Cells(0) for
        ''' one cell compare False with Is or Equals here, where a grid's own cells are single
        ''' objects.
        ''' </summary>
        Friend Shared Function Wrap(c As WF.DataGridViewCell) As DataGridViewCell
            Return If(c Is Nothing, Nothing, New CellView(c))
        End Function
        ''' <summary>Values as the Windows Forms cells take them (resource handles become images).</summary>
        Friend Shared Function ToCell(v As Object) As Object
            Dim h = TryCast(v, AssemblyResourceHandle)
            Return If(h Is Nothing, v, CObj(h.ToImage()))
        End Function
        Public ReadOnly Property ColumnIndex As Integer Implements DataGridViewCell.ColumnIndex
            Get
                Return Inner.ColumnIndex
            End Get
        End Property
        Public Property Value As Object Implements DataGridViewCell.Value
            Get
                Return Inner.Value
            End Get
            Set(v As Object)
                Inner.Value = ToCell(v)
            End Set
        End Property
        Public ReadOnly Property OwningRow As DataGridViewRow Implements DataGridViewCell.OwningRow
            Get
                Return DirectCast(Inner.OwningRow, DataGridViewRow)
            End Get
        End Property
        Public ReadOnly Property Style As WF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Inner.Style
            End Get
        End Property
    End Class

    ''' <summary>Check box cell; the grid toggles it on click (its own mouse and key toggling is off).</summary>
    Public Class DataGridViewCheckBoxCell
        Inherits WF.DataGridViewCheckBoxCell
        Protected Overrides Sub OnContentClick(e As WF.DataGridViewCellEventArgs)
        End Sub
        Protected Overrides Sub OnMouseUp(e As WF.DataGridViewCellMouseEventArgs)
        End Sub
        ''' <summary>
        ''' With this and OnMouseUp left empty, the Windows Forms check box cell's own toggling is
        ''' gone, including the Space key toggle on key up. Only the grid's CellClick handler flips
        ''' the value, so a keyboard user cannot change a check box cell in this stub.
        ''' </summary>
        Protected Overrides Sub OnKeyUp(e As WF.KeyEventArgs, rowIndex As Integer)
        End Sub
    End Class

    ''' <summary>Button cell; an empty cell shows its column's Text.</summary>
    Public Class DataGridViewButtonCell
        Inherits WF.DataGridViewButtonCell
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As WF.DataGridViewCellStyle, valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter, context As WF.DataGridViewDataErrorContexts) As Object
            Dim col = TryCast(OwningColumn, DataGridViewButtonColumn)
            If (value Is Nothing OrElse value Is DBNull.Value OrElse CStr(value) = "") AndAlso col IsNot Nothing Then value = col.Text
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
    End Class

    ''' <summary>Column: a Windows Forms column plus the header cell type.</summary>
    Public Class DataGridViewColumn
        Inherits WF.DataGridViewColumn
        Public Sub New(template As WF.DataGridViewCell)
            MyBase.New(template)
            HeaderCell = New DataGridViewColumnHeaderCell()
        End Sub
        ''' <summary>The header cell's type; setting it gives the column a new header cell of that type.</summary>
        Public Property DefaultHeaderCellType As Type
            Get
                Return HeaderCell.GetType()
            End Get
            Set(value As Type)
                If value Is Nothing OrElse value Is HeaderCell.GetType() Then Return
                Dim text = HeaderText
                HeaderCell = DirectCast(Activator.CreateInstance(value), WF.DataGridViewColumnHeaderCell)
                HeaderText = text
            End Set
        End Property
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New WF.DataGridViewTextBoxCell())
            SortMode = WF.DataGridViewColumnSortMode.Automatic
        End Sub
    End Class

    Public Class DataGridViewCheckBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewCheckBoxCell())
            ValueType = GetType(Boolean)
        End Sub
    End Class

    Public Class DataGridViewImageColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New WF.DataGridViewImageCell())
            DefaultCellStyle.NullValue = Nothing
        End Sub
    End Class

    Public Class DataGridViewButtonColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewButtonCell())
        End Sub
        ''' <summary>Shown by the column's empty cells.</summary>
        Public Property Text As String
    End Class

    Public Class DataGridViewComboBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New WF.DataGridViewComboBoxCell())
        End Sub
        Private ReadOnly Property Combo As WF.DataGridViewComboBoxCell
            Get
                Return DirectCast(CellTemplate, WF.DataGridViewComboBoxCell)
            End Get
        End Property
        Public Property DataSource As Object
            Get
                Return Combo.DataSource
            End Get
            Set(value As Object)
                Combo.DataSource = value
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return Combo.DisplayMember
            End Get
            Set(value As String)
                Combo.DisplayMember = value
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return Combo.ValueMember
            End Get
            Set(value As String)
                Combo.ValueMember = value
            End Set
        End Property
    End Class

    ''' <summary>Row of a Gizmox grid (the grid's RowTemplate), with Gizmox cells.</summary>
    Public Class DataGridViewRow
        Inherits WF.DataGridViewRow
        Public Shadows ReadOnly Property Cells As DataGridViewCellCollection
            Get
                Return New DataGridViewCellCollection(MyBase.Cells)
            End Get
        End Property
        Public Shadows ReadOnly Property DataGridView As DataGridView
            Get
                Return TryCast(MyBase.DataGridView, HostGrid)?.Owner
            End Get
        End Property
    End Class

    Public Class DataGridViewCellCollection
        Implements IEnumerable
        Private ReadOnly _cells As WF.DataGridViewCellCollection
        Friend Sub New(cells As WF.DataGridViewCellCollection)
            _cells = cells
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As DataGridViewCell
            Get
                Return CellView.Wrap(_cells(index))
            End Get
        End Property
        Default Public ReadOnly Property Item(columnName As String) As DataGridViewCell
            Get
                Return CellView.Wrap(_cells(columnName))
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _cells.Cast(Of WF.DataGridViewCell).Select(AddressOf CellView.Wrap).GetEnumerator()
        End Function
    End Class

    Public Class DataGridViewSelectedCellCollection
        Inherits List(Of DataGridViewCell)
    End Class

    Public Class DataGridViewRowCollection
        Implements IEnumerable
        Private ReadOnly _grid As HostGrid
        Friend Sub New(grid As HostGrid)
            _grid = grid
        End Sub
        Public Function Add() As Integer
            Return _grid.Rows.Add()
        End Function
        Public Function Add(ParamArray values As Object()) As Integer
            Return _grid.Rows.Add(values.Select(AddressOf CellView.ToCell).ToArray())
        End Function
        Public Sub Insert(index As Integer, row As DataGridViewRow)
            _grid.Rows.Insert(index, row)
        End Sub
        Public Sub Remove(row As DataGridViewRow)
            _grid.Rows.Remove(row)
        End Sub
        Public Sub RemoveAt(index As Integer)
            _grid.Rows.RemoveAt(index)
        End Sub
        Public Sub Clear()
            _grid.Rows.Clear()
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.Rows.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As DataGridViewRow
            Get
                Return DirectCast(_grid.Rows(index), DataGridViewRow)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return DirectCast(_grid.Rows, IEnumerable).GetEnumerator()
        End Function
    End Class

    ''' <summary>The hosted Windows Forms grid; knows its Gizmox owner.</summary>
    Public Class HostGrid
        Inherits WF.DataGridView
        Friend Owner As DataGridView
        Public Sub New()
            RowTemplate = New DataGridViewRow()
        End Sub
    End Class

    ''' <summary>Grid control; Cell* events carry Gizmox arguments. An edited check box cell is committed before CellClick.</summary>
    Public Class DataGridView
        Inherits Hosted(Of HostGrid)
        Private ReadOnly _rows As DataGridViewRowCollection
        Private _currentPage As Integer = 1
        Public Event CellClick As DataGridViewCellEventHandler
        Public Event CellDoubleClick As DataGridViewCellEventHandler
        Public Event CellEndEdit As DataGridViewCellEventHandler
        Public Property DisableNavigation As Boolean
        Public Property UseInternalPaging As Boolean
        Public Property ItemsPerPage As Integer = 20

        Public Sub New()
            Inner.Owner = Me
            _rows = New DataGridViewRowCollection(Inner)
            ' Check boxes are toggled here, so a click's CellClick already sees the new value.
            AddHandler Inner.CellBeginEdit, Sub(s, e) e.Cancel = e.Cancel OrElse TypeOf Inner(e.ColumnIndex, e.RowIndex) Is WF.DataGridViewCheckBoxCell
            AddHandler Inner.CellClick, Sub(s, e)
                                            Dim cell = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, Inner(e.ColumnIndex, e.RowIndex), Nothing)
                                            If TypeOf cell Is WF.DataGridViewCheckBoxCell AndAlso Not cell.ReadOnly Then
                                                ' True becomes False, while False, Nothing, DBNull
                                                ' or any non-Boolean value becomes True. CellEndEdit
                                                ' is raised at once although the cell never entered
                                                ' edit mode, because the CellBeginEdit handler above
                                                ' cancels editing for check box cells. Handlers
                                                ' therefore see the toggled value in both
                                                ' CellEndEdit and the CellClick raised after it.
                                                cell.Value = Not (TypeOf cell.Value Is Boolean AndAlso CBool(cell.Value))
                                                RaiseEvent CellEndEdit(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
                                            End If
                                            RaiseEvent CellClick(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
                                        End Sub
            AddHandler Inner.CellDoubleClick, Sub(s, e) RaiseEvent CellDoubleClick(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
            AddHandler Inner.CellEndEdit, Sub(s, e) RaiseEvent CellEndEdit(Me, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
        End Sub

        Public ReadOnly Property Rows As DataGridViewRowCollection
            Get
                Return _rows
            End Get
        End Property
        Public ReadOnly Property Columns As WF.DataGridViewColumnCollection
            Get
                Return Inner.Columns
            End Get
        End Property
        Public ReadOnly Property CurrentRow As DataGridViewRow
            Get
                Return DirectCast(Inner.CurrentRow, DataGridViewRow)
            End Get
        End Property
        Public Property CurrentCell As DataGridViewCell
            Get
                Return CellView.Wrap(Inner.CurrentCell)
            End Get
            Set(value As DataGridViewCell)
                Inner.CurrentCell = DirectCast(value, CellView)?.Inner
            End Set
        End Property
        Default Public ReadOnly Property Item(columnIndex As Integer, rowIndex As Integer) As DataGridViewCell
            Get
                Return CellView.Wrap(Inner(columnIndex, rowIndex))
            End Get
        End Property
        ''' <summary>Page shown when UseInternalPaging: scrolls to its first row.</summary>
        Public Property CurrentPage As Integer
            Get
                Return _currentPage
            End Get
            Set(value As Integer)
                _currentPage = Math.Max(1, value)
                ' Nothing is hidden: every row stays in the grid, and a page only scrolls its
                ' first row to the top, whereas Visual WebGui's internal paging shows one page of
                ' ItemsPerPage rows at a time. With ItemsPerPage 20, CurrentPage 3 gives first =
                ' 40. If the grid has 40 rows or fewer, or row 40 is hidden, no scrolling happens,
                ' yet CurrentPage still reads 3. With UseInternalPaging False, the setter only
                ' stores the number.
                Dim first = (_currentPage - 1) * ItemsPerPage
                If UseInternalPaging AndAlso first < Inner.Rows.Count AndAlso Inner.Rows(first).Visible Then Inner.FirstDisplayedScrollingRowIndex = first
            End Set
        End Property
        Public Property SelectionMode As DataGridViewSelectionMode
            Get
                Return CType(Inner.SelectionMode, DataGridViewSelectionMode)
            End Get
            Set(value As DataGridViewSelectionMode)
                Inner.SelectionMode = CType(value, WF.DataGridViewSelectionMode)
            End Set
        End Property

        Public Sub AutoResizeRows()
            Inner.AutoResizeRows()
            ' Mono sizes rows for one line of text: make room for the lines of wrapping cells.
            For Each r As WF.DataGridViewRow In Inner.Rows
                Dim h = r.Height
                For Each c As WF.DataGridViewCell In r.Cells
                    Dim st = c.InheritedStyle
                    If st.WrapMode = WF.DataGridViewTriState.True AndAlso TypeOf c.FormattedValue Is String Then
                        h = Math.Max(h, WF.TextRenderer.MeasureText(CStr(c.FormattedValue), st.Font, New Size(c.OwningColumn.Width - st.Padding.Horizontal, 0),
                                                                    WF.TextFormatFlags.WordBreak).Height + st.Padding.Vertical + 6)
                    End If
                Next
                r.Height = h
            Next
        End Sub
        Public Function EndEdit() As Boolean
            Return Inner.EndEdit()
        End Function
        Public Sub ClearSelection()
            Inner.ClearSelection()
        End Sub

        Public Property AllowUserToAddRows As Boolean
            Get
                Return Inner.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToAddRows = value
            End Set
        End Property
        Public Property AllowUserToDeleteRows As Boolean
            Get
                Return Inner.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToDeleteRows = value
            End Set
        End Property
        Public Property AllowUserToResizeColumns As Boolean
            Get
                Return Inner.AllowUserToResizeColumns
            End Get
            Set(value As Boolean)
                Inner.AllowUserToResizeColumns = value
            End Set
        End Property
        Public Property AllowUserToResizeRows As Boolean
            Get
                Return Inner.AllowUserToResizeRows
            End Get
            Set(value As Boolean)
                Inner.AllowUserToResizeRows = value
            End Set
        End Property
        Public Property AlternatingRowsDefaultCellStyle As WF.DataGridViewCellStyle
            Get
                Return Inner.AlternatingRowsDefaultCellStyle
            End Get
            Set(value As WF.DataGridViewCellStyle)
                Inner.AlternatingRowsDefaultCellStyle = value
            End Set
        End Property
        Public Property ColumnHeadersDefaultCellStyle As WF.DataGridViewCellStyle
            Get
                Return Inner.ColumnHeadersDefaultCellStyle
            End Get
            Set(value As WF.DataGridViewCellStyle)
                Inner.ColumnHeadersDefaultCellStyle = value
            End Set
        End Property
        Public Property RowHeadersDefaultCellStyle As WF.DataGridViewCellStyle
            Get
                Return Inner.RowHeadersDefaultCellStyle
            End Get
            Set(value As WF.DataGridViewCellStyle)
                Inner.RowHeadersDefaultCellStyle = value
            End Set
        End Property
        Public Property RowsDefaultCellStyle As WF.DataGridViewCellStyle
            Get
                Return Inner.RowsDefaultCellStyle
            End Get
            Set(value As WF.DataGridViewCellStyle)
                Inner.RowsDefaultCellStyle = value
            End Set
        End Property
        Public Property DefaultCellStyle As WF.DataGridViewCellStyle
            Get
                Return Inner.DefaultCellStyle
            End Get
            Set(value As WF.DataGridViewCellStyle)
                Inner.DefaultCellStyle = value
            End Set
        End Property
        Public ReadOnly Property RowTemplate As DataGridViewRow
            Get
                Return DirectCast(Inner.RowTemplate, DataGridViewRow)
            End Get
        End Property
        Public ReadOnly Property SelectedRows As WF.DataGridViewSelectedRowCollection
            Get
                Return Inner.SelectedRows
            End Get
        End Property
        Public Property GridColor As Color
            Get
                Return Inner.GridColor
            End Get
            Set(value As Color)
                Inner.GridColor = value
            End Set
        End Property
        Public Property BackgroundColor As Color
            Get
                Return Inner.BackgroundColor
            End Get
            Set(value As Color)
                Inner.BackgroundColor = value
            End Set
        End Property
        Public Property CellBorderStyle As WF.DataGridViewCellBorderStyle
            Get
                Return Inner.CellBorderStyle
            End Get
            Set(value As WF.DataGridViewCellBorderStyle)
                Inner.CellBorderStyle = value
            End Set
        End Property
        Public Property ColumnHeadersHeight As Integer
            Get
                Return Inner.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                Inner.ColumnHeadersHeight = value
            End Set
        End Property
        Public Property ColumnHeadersHeightSizeMode As WF.DataGridViewColumnHeadersHeightSizeMode
            Get
                Return Inner.ColumnHeadersHeightSizeMode
            End Get
            Set(value As WF.DataGridViewColumnHeadersHeightSizeMode)
                Inner.ColumnHeadersHeightSizeMode = value
            End Set
        End Property
        Public Property MultiSelect As Boolean
            Get
                Return Inner.MultiSelect
            End Get
            Set(value As Boolean)
                Inner.MultiSelect = value
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return Inner.ReadOnly
            End Get
            Set(value As Boolean)
                Inner.ReadOnly = value
            End Set
        End Property
        Public Property RowHeadersVisible As Boolean
            Get
                Return Inner.RowHeadersVisible
            End Get
            Set(value As Boolean)
                Inner.RowHeadersVisible = value
            End Set
        End Property
        Public Property RowHeadersWidth As Integer
            Get
                Return Inner.RowHeadersWidth
            End Get
            Set(value As Integer)
                ' Widths under 4 are raised to 4 rather than handed on, so callers never meet the
                ' ArgumentOutOfRangeException that the Windows Forms grid throws for them.
                Inner.RowHeadersWidth = Math.Max(4, value)
            End Set
        End Property
        Public Property RowHeadersWidthSizeMode As WF.DataGridViewRowHeadersWidthSizeMode
            Get
                Return Inner.RowHeadersWidthSizeMode
            End Get
            Set(value As WF.DataGridViewRowHeadersWidthSizeMode)
                Inner.RowHeadersWidthSizeMode = value
            End Set
        End Property
        Public Property ScrollBars As WF.ScrollBars
            Get
                Return Inner.ScrollBars
            End Get
            Set(value As WF.ScrollBars)
                Inner.ScrollBars = value
            End Set
        End Property
        Public Property AutoSizeColumnsMode As WF.DataGridViewAutoSizeColumnsMode
            Get
                Return Inner.AutoSizeColumnsMode
            End Get
            Set(value As WF.DataGridViewAutoSizeColumnsMode)
                Inner.AutoSizeColumnsMode = value
            End Set
        End Property
    End Class

End Namespace
