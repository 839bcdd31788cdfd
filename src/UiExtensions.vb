' Extension helpers for the Gizmox WebGUI controls, for DataTable, collections, streams, dates and
' strings. Most methods stand alone. A few call each other: MoveRowAndSelectWithPagging builds on
' MoveRowAndSelect, which builds on MoveRow; the GetSelectedItem overloads feed the generic combo
' version; RemoveAll calls Remove; FileToByteArray uses AsByteArray; MidToList relies on TryMid.
' SetDataSource's default "Key"/"Value" members match the columns that SetStructure creates.
' Control Tag properties carry state between calls: SkipSelectedValueChanged keeps a combo's last
' value in Tag, and GetTags/CurrentTag read row tags. DisableItAWhile and ShowToast wait on their
' own threads and send their changes back through the SynchronizationContext captured when they
' are called.
Imports System.IO
Imports Gizmox.WebGUI.Forms
Imports ManageExcel
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Data

Public Module UiExtensions
    ''' <summary>
    ''' Sizes the drop-down from the longest trimmed DisplayMember text at 6 pixels per character,
    ''' capped at maxWidth and never narrower than the combo. For example, a 40-character text gives
    ''' 240; a maxWidth of 200 cuts that to 200; on a 250-wide combo the drop-down is set to 250.
    ''' The width is only changed when the source is a DataTable or DataView.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub TrySetAutoDropDownWidth(ByVal cmb As ComboBox, ByVal maxWidth As Int32)
        Dim tb As DataTable = TryCast(cmb.DataSource, DataTable)
        ' ToTable copies only the rows visible through the view, so filtered-out rows are not
        ' measured.
        If IsNothing(tb) AndAlso TypeOf cmb.DataSource Is DataView Then tb = DirectCast(cmb.DataSource, DataView).ToTable()
        If IsNothing(tb) Then Exit Sub
        Dim maxCount As Int32 = 0
        For Each row As DataRow In tb.Rows
            Dim str As String = row(cmb.DisplayMember).ToString.Trim
            If str.Length > maxCount Then maxCount = str.Length
            ' Scanning stops once a text reaches 170 characters, because the width is then already
            ' at least 1020 before the cap.
            If maxCount >= 170 Then Exit For
        Next
        Dim w As Int32 = maxCount * 6
        If w > maxWidth Then w = maxWidth
        If w <= cmb.Width Then
            cmb.DropDownWidth = cmb.Width
        Else
            cmb.DropDownWidth = w
        End If
    End Sub
    ''' <summary>
    ''' Commits any cell edit in progress and clears the selection before removing the rows. Columns
    ''' are kept; ToDataGrid removes those separately.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Clear(ByVal grid As DataGridView)
        grid.EndEdit()
        grid.ClearSelection()
        grid.Rows.Clear()
        grid.Update()
    End Sub

    ''' <summary>
    ''' For example, 2 gives "2.º Período".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToStringPeriodo(ByVal s As Int32) As String
        Return s & ".º Período"
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ClearRows(ByRef lv As ListView)
        lv.Items.Clear()
        lv.Update()
    End Sub

    ''' <summary>
    ''' Shallow copy: the new list has its own slots, but reference-type elements are shared with
    ''' the source.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Clone(Of T)(ByVal list As List(Of T)) As List(Of T)
        Return New List(Of T)(list.ToArray)
    End Function
    ''' <summary>
    ''' Shallow copy into a dictionary built with the default key comparer. It does not take over
    ''' the source's comparer.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Clone(Of TKey, TValue)(ByVal dic As Dictionary(Of TKey, TValue)) As Dictionary(Of TKey, TValue)
        Dim dicCopy As New Dictionary(Of TKey, TValue)
        For Each kvp As KeyValuePair(Of TKey, TValue) In dic
            dicCopy(kvp.Key) = kvp.Value
        Next
        Return dicCopy
    End Function
    ''' <summary>
    ''' Destino is an index into the rows after the removal. For example, moving row 0 to 2 in rows
    ''' [a,b,c,d] leaves [b,c] and then gives [b,c,a,d]. The current cell is cleared first so the
    ''' row being removed is not the current one.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub MoveRow(ByVal DGV As DataGridView, ByVal Origem As Integer, ByVal Destino As Integer)
        Dim row As DataGridViewRow

        DGV.CurrentCell = Nothing

        row = DGV.Rows(Origem)
        DGV.Rows.RemoveAt(Origem)
        DGV.Rows.Insert(Destino, row)
    End Sub
    ''' <summary>
    ''' After the move, the first cell of the moved row becomes current and that row is marked
    ''' selected. The grid needs at least one column.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub MoveRowAndSelect(ByVal DGV As DataGridView, ByVal Origem As Integer, ByVal Destino As Integer)
        MoveRow(DGV, Origem, Destino)

        DGV.CurrentCell = DGV.Rows(Destino).Cells(0)
        DGV.CurrentRow.Selected = True
    End Sub
    ''' <summary>Move uma linha e coloca o foco pro grid, retornando pra página 1 do grid
    ''' depois de movida a linha </summary>
    ''' <param name="DGV">DataGrid</param>
    ''' <param name="Origem">Linha de origem</param>
    ''' <param name="Destino">Linha de destino</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub MoveRowAndSelectWithPagging(ByVal DGV As DataGridView, ByVal Origem As Integer, ByVal Destino As Integer)
        MoveRowAndSelect(DGV, Origem, Destino)
        DGV.CurrentPage = 1
    End Sub
    ''' <summary>
    ''' Skips the new-row placeholder when users may add rows. For example, 5 rows including the
    ''' placeholder give index 3.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function LastRow(ByVal grid As DataGridView) As DataGridViewRow
        Dim index As Int32 = grid.Rows.Count - 1
        If grid.AllowUserToAddRows Then index -= 1
        Return grid.Rows(index)
    End Function
    ''' <summary>
    ''' Counts how many rows fit in the grid height minus the header and 26 pixels, then turns on
    ''' internal paging with that page size. Because i starts at 1, the row that crosses the limit
    ''' is counted too. Example: height 300 and header 24 give a limit of 250; with 22-pixel rows,
    ''' 11 rows total 242 (i becomes 12) and the 12th reaches 264, so 12 rows fit per page. The
    ''' result depends on the rows already loaded; with fewer rows than fit, it is the row count
    ''' plus 1.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetAutoItensPerPage(ByVal grid As DataGridView)
        Dim sizeScreen As Int32 = 0, i As Int32 = 1, size As Int32 = grid.Height - grid.ColumnHeadersHeight - 26
        For Each row As DataGridViewRow In grid.Rows
            sizeScreen += row.Height
            If sizeScreen >= size Then Exit For
            i += 1
        Next
        grid.UseInternalPaging = True
        grid.ItemsPerPage = i
    End Sub
    ''' <summary>
    ''' Depth first: each child's own children are disposed before the child itself. An error from a
    ''' single control is swallowed so the loop goes on to its siblings. The parent's collection is
    ''' then emptied. Any other exception ends the method silently.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub DisposeChildren(ByRef control As Control)
        Try
            Dim ctrl As Control
            For Each ctrl In control.Controls
                If ctrl.HasChildren Then DisposeChildren(ctrl)
                Try
                    ctrl.UnregisterClientAction()
                    ctrl.Dispose()
                    ctrl = Nothing
                Catch 'pode dar erros em alguns tipos de componentes
                End Try
            Next
            control.Controls.Clear()
            control.Update()
        Catch 'ignore
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the caller's list in place and returns its last element. An empty list gives 0
    ''' (Nothing as Int32), the same as a list whose maximum is 0.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetMax(ByVal list As List(Of Int32)) As Int32
        If list.Count = 0 Then Return Nothing
        list.Sort()
        Return list(list.Count - 1)
    End Function

    ''' <summary>
    ''' Its signature fits a SortCompare handler. It compares the two cells as integers, so 10 sorts
    ''' after 9, not before it as text would.
    ''' </summary>
    Public Sub SortCompareInt(ByVal sender As System.Object, ByVal e As DataGridViewSortCompareEventArgs)
        Dim v1 As Int32
        ' If either value is not an integer, or the cell is empty, the event stays unhandled and
        ' the grid's default comparison applies.
        If Not Int32.TryParse(Convert.ToString(e.CellValue1), v1) Then Exit Sub
        Dim v2 As Int32
        If Not Int32.TryParse(Convert.ToString(e.CellValue2), v2) Then Exit Sub
        If v1 = v2 Then e.SortResult = 0
        If v1 > v2 Then e.SortResult = 1
        If v1 < v2 Then e.SortResult = -1
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Removes only the first occurrence: {1,2,1} without 1 gives {1,2}... more exactly, it gives
    ''' {2,1}. A value that is absent returns a copy with the same contents. The result's element
    ''' type is taken from the runtime type of value.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Function Remove(Of T)(ByVal array As Array, ByVal value As T) As T()
        Dim list As New ArrayList(array)
        list.Remove(value)
        Return list.ToArray(value.GetType)
    End Function
    ''' <summary>
    ''' Removes one occurrence for each entry in value. For example, {1,1,2} minus {1} gives {1,2},
    ''' and minus {1,1} gives {2}. The shortened array is written back through the ByRef parameter.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Sub RemoveAll(Of T)(ByRef array As Array, ByVal value As T())
        Dim arr As Array = array
        For Each val As T In value
            arr = arr.Remove(val)
        Next
        array = arr
    End Sub
    ''' <summary>
    ''' Every matching element is listed, including repeats, before any removal. Each match
    ''' therefore removes one occurrence, and together they remove all of them: {1,1,2} with x = 1
    ''' yields {2}.
    ''' </summary>
    <Runtime.CompilerServices.Extension()> _
    Public Sub RemoveAll(Of T)(ByRef array As T(), ByVal predicate As Func(Of T, Boolean))
        Dim arr As Array = array
        arr.RemoveAll(Of T)(array.Where(predicate).ToArray)
        array = arr
    End Sub
    ''' <summary>
    ''' Adds one Tag per row, in collection order, converted to T. A row without a Tag adds Nothing
    ''' converted to T, for example 0 for Int32.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetTags(Of T)(ByVal rows As DataGridViewRowCollection) As List(Of T)
        Dim ids As New List(Of T)
        For Each row As DataGridViewRow In rows
            ids.Add(row.Tag)
        Next
        Return ids
    End Function
    ''' <summary>
    ''' Adds one entry per selected cell, so a row with three selected cells contributes its Tag
    ''' three times. There is no de-duplication.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetTags(Of T)(ByVal cells As DataGridViewSelectedCellCollection) As List(Of T)
        Dim ids As New List(Of T)
        For Each cell As DataGridViewCell In cells
            Dim row As DataGridViewRow = cell.OwningRow
            ids.Add(row.Tag)
        Next
        Return ids
    End Function
    ''' <summary>
    ''' Copies the whole stream, whatever its current position, into a new array. It needs Position
    ''' and Length, so the stream must be seekable. The stream is left at its end.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function AsByteArray(ByRef stream As Stream) As Byte()
        Using ms As New MemoryStream
            Dim bufferSize As Int32 = 8192
            ' (bufferSize) declares 8193 elements, and reads fill at most 8192 of them.
            Dim content(bufferSize) As Byte
            Dim read As Int32 = 0
            stream.Position = 0
            ' Reads in chunks of at most 8192 bytes until the total equals Length. For example,
            ' 20000 bytes are read as 8192, 8192 and 3616.
            While read < stream.Length
                Dim count As Int32 = stream.Read(content, 0, bufferSize)
                ms.Write(content, 0, count)
                read += count
            End While
            Return ms.ToArray
        End Using
    End Function
    ''' <summary>
    ''' True when val equals any of the given values, using the type's default equality.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsIn(Of T)(ByVal val As T, ByVal ParamArray values As T()) As Boolean
        Return values.Contains(val)
    End Function
    ''' <summary>
    ''' True when the list shares at least one element with values.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsIn(Of T)(ByVal val As List(Of T), ByVal ParamArray values As T()) As Boolean
        Return val.Intersect(values).Count > 0
    End Function
    ''' <summary>
    ''' Both bounds are inclusive, so 5.IsBetween(1, 5) is True. When min is greater than max, the
    ''' result is always False. The overloads below follow the same rule.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsBetween(ByVal value As Int32, ByVal min As Int32, ByVal max As Int32) As Boolean
        If value < min OrElse value > max Then Return False
        Return True
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsBetween(ByVal value As Double, ByVal min As Double, ByVal max As Double) As Boolean
        If value < min OrElse value > max Then Return False
        Return True
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsBetween(ByVal value As Int64, ByVal min As Int64, ByVal max As Int64) As Boolean
        If value < min OrElse value > max Then Return False
        Return True
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsBetween(ByVal value As DateTime, ByVal min As DateTime, ByVal max As DateTime) As Boolean
        If value < min OrElse value > max Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Works like IsIn for lists: a single shared element is enough.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Contains(Of T)(ByVal list As IEnumerable(Of T), ByVal ParamArray values As T()) As Boolean
        Return list.Intersect(values).Count > 0
    End Function
    ''' <summary>
    ''' Intersect returns distinct elements, so a repeated entry in values prevents a True result.
    ''' For example, {1,2} with (1,1) intersects to {1}, whose count of 1 differs from 2.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ContainsAll(Of T)(ByVal list As IEnumerable(Of T), ByVal ParamArray values As T()) As Boolean
        Return list.Intersect(values).Count = values.Count
    End Function
    ''' <summary>
    ''' The new typed column is filled with value in every existing row. The AcceptChanges calls
    ''' here and in SetValue mark every row Unchanged, committing any Added, Modified or Deleted
    ''' state the table had.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub AddColumn(Of T)(ByRef dt As DataTable, ByVal columnName As String, ByVal value As T)
        dt.Columns.Add(columnName, GetType(T))
        dt.AcceptChanges()
        SetValue(dt, columnName, value)
    End Sub
    ''' <summary>
    ''' A Nothing table is ignored. Otherwise every row gets value and the changes are accepted,
    ''' which leaves every row Unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetValue(ByRef dt As DataTable, ByVal column As String, ByVal value As Object)
        If dt Is Nothing Then Exit Sub
        For Each r As DataRow In dt.Rows
            r(column) = value
        Next
        dt.AcceptChanges()
    End Sub
    ''' <summary>
    ''' filter is a DataTable.Select expression such as "Id = 3". Only the matching rows change, but
    ''' AcceptChanges commits the whole table.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetValue(ByRef dt As DataTable, ByVal column As String, ByVal value As Object, ByVal filter As String)
        If dt Is Nothing Then Exit Sub
        For Each r As DataRow In dt.Select(filter)
            r(column) = value
        Next
        dt.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Has no effect unless internal paging is on, so the page of unpaged grids is left as it is.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetPage(ByRef dg As DataGridView, ByVal line As Int32)
        If Not dg.UseInternalPaging Then Exit Sub
        ' line is a row index: with 10 per page, rows 0 to 9 are on page 1.
        Dim div As Int32 = Math.Truncate(line / dg.ItemsPerPage) + 1
        dg.CurrentPage = div
        dg.Update()
    End Sub
    ''' <summary>
    ''' Arguments come column first, then row, as in the grid's indexer. A row or column index past
    ''' the end, or an empty grid, leaves the current cell as it is.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub CellSelect(ByRef dg As DataGridView, ByVal column As Int32, ByVal row As Int32)
        Dim maxRow As Int32 = dg.Rows.Count - 1, maxColumn As Int32 = dg.Columns.Count - 1
        If maxRow < 0 Then Exit Sub
        If maxColumn < 0 Then Exit Sub
        If column > maxColumn Then Exit Sub
        If row > maxRow Then Exit Sub
        dg.CurrentCell = dg(column, row)
    End Sub
    ''' <summary>
    ''' A Nothing table counts as having no rows. Merge uses this to skip tables.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function HasRows(ByVal dt As DataTable) As Boolean
        If dt Is Nothing Then Return False
        Return dt.Rows.Count > 0
    End Function
    ''' <summary>
    ''' Removes from the text every character that appears anywhere in the mask string, then checks
    ''' that only blanks remain. For example, mask "00/00/0000" over a text of spaces and slashes
    ''' counts as empty.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsEmpty(ByVal masked As MaskedTextBox) As Boolean
        Dim text As String = masked.Text
        For Each c As Char In masked.Mask
            text = Replace(text, c.ToString, "")
        Next
        Return Trim(text) = ""
    End Function
    ''' <summary>
    ''' True means "skip this event". That happens when the combo is disabled, nothing is selected,
    ''' the value is not a T, or the value equals the one last seen. For example, selecting 5
    ''' returns False and stores 5 in Tag; selecting 5 again returns True. Because the method owns
    ''' combo.Tag, that Tag cannot hold anything else.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SkipSelectedValueChanged(Of T)(ByRef combo As ComboBox, Optional ByVal canRepeatEvent As Boolean = False) As Boolean
        If Not combo.Enabled Then Return True
        If combo.SelectedItem Is Nothing Then Return True
        If Not TypeOf combo.SelectedValue Is T Then Return True
        Dim id As Object = combo.Tag
        ' With no earlier value, or when repeats are allowed, the comparison is made against this
        ' placeholder instead of the stored value, so the event is not skipped.
        If id Is Nothing OrElse canRepeatEvent Then id = "-100"
        ' Compared by value, so a boxed number equals the same number seen before. Tag keeps the
        ' last value seen and is updated on every call that gets this far.
        SkipSelectedValueChanged = combo.SelectedValue.Equals(id)
        combo.Tag = combo.SelectedValue
    End Function
    <System.Runtime.CompilerServices.Extension()> _
    Public Function LastDisplayedRowIndex(ByVal dgv As DataGridView) As Int32
        Dim maxRows As Int32 = dgv.Rows.Count - 1
        ' Returns the smaller of the last row index and the last index of the current page. For
        ' example, 35 rows, 10 per page, page 2 gives min(34, 19) = 19.
        Dim maxPage As Int32 = dgv.ItemsPerPage * dgv.CurrentPage - 1
        Return {maxRows, maxPage}.Min
    End Function
    ''' <summary>
    ''' True when the click has no usable row: a row index outside the rows (such as -1 for a header
    ''' click), no current row, or an empty grid.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function SkipCellClick(ByVal dg As DataGridView, ByVal e As DataGridViewCellEventArgs) As Boolean
        Dim invalidCellIndex As Boolean = Not e.RowIndex.IsBetween(0, dg.Rows.Count - 1)
        Dim invalidCurrentRow As Boolean = dg.CurrentRow Is Nothing
        Dim noHasRows As Boolean = dg.Rows.Count = 0
        If (Not invalidCellIndex AndAlso Not invalidCurrentRow) AndAlso Not noHasRows Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds the grid from the table. There is one read-only, non-resizable, unsortable, centred
    ''' text column per DataColumn, all of equal width. For example, a 600-wide grid with 4 columns
    ''' gets 150 each. Names are "dgt" plus the column name without spaces. Rows are then added in
    ''' table order from each row's ItemArray, so cell order follows column order.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ToDataGrid(ByVal dt As DataTable, ByRef grid As DataGridView)
        grid.Columns.Clear()
        grid.Clear()

        Dim width As Double = grid.Width / dt.Columns.Count
        For Each col As DataColumn In dt.Columns
            Dim gridCol As New DataGridViewTextBoxColumn
            gridCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            gridCol.DefaultHeaderCellType = GetType(DataGridViewColumnHeaderCell)
            gridCol.Frozen = False
            gridCol.HeaderText = col.ColumnName
            gridCol.Name = "dgt" & Replace(col.ColumnName, " ", "")
            gridCol.ReadOnly = True
            gridCol.Resizable = DataGridViewTriState.[False]
            gridCol.SortMode = DataGridViewColumnSortMode.NotSortable
            gridCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            gridCol.Width = width

            grid.Columns.Add(gridCol)
        Next
        grid.Update()

        For Each row As DataRow In dt.Rows
            grid.Rows.Add(row.ItemArray)
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub DisableItAWhile(ByRef ctrl As Control, Optional ByVal timeout As Int32 = 5000)
        ' Waits on its own thread: the control is hidden for timeout milliseconds (default 5000),
        ' then shown again. Both changes run on the calling (UI) thread's context.
        Dim th As New Threading.Thread(AddressOf DisableItAWhile_Run)
        th.Start(New Object() {ctrl, timeout, Threading.SynchronizationContext.Current})
    End Sub
    Private Sub DisableItAWhile_Run(ByVal args As Object())
        Dim ctrl As Control = DirectCast(args(0), Control)
        Dim timeout As Int32 = CInt(args(1))
        Dim ui As Threading.SynchronizationContext = DirectCast(args(2), Threading.SynchronizationContext)
        ' Send waits until the control is hidden, so the timeout counts from that moment. The Post
        ' that shows it again returns without waiting.
        ui.Send(Sub(s)
                    ctrl.Visible = False
                    ctrl.Update()
                End Sub, Nothing)
        Threading.Thread.Sleep(timeout)
        ui.Post(Sub(s)
                    ctrl.Visible = True
                    ctrl.Update()
                End Sub, Nothing)
    End Sub
    ''' <summary>deve ser executado após o addRow/addColumn</summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetColumnsAutoSize(ByRef dgv As DataGridView, ByVal ParamArray columns As Int32())
        ' Splits the width left over from the other visible columns equally among the listed
        ' visible columns, which are given by column Index. For example, a width of 800 with other
        ' columns of 100 and 200 leaves 500, so two listed columns get 250 each. Listed columns
        ' that are hidden are ignored. Math.Round rounds halves to even, so 250.5 becomes 250.
        If columns.Count = 0 Then Exit Sub
        Dim width As Int32 = dgv.Width
        For Each col As DataGridViewColumn In dgv.Columns
            If Not col.Visible Then Continue For
            If columns.Contains(col.Index) Then Continue For
            width -= col.Width
        Next
        Dim newWidth As Int32 = Math.Round(width / columns.Count)
        For Each col As DataGridViewColumn In dgv.Columns
            If Not col.Visible Then Continue For
            If Not columns.Contains(col.Index) Then Continue For
            col.Width = newWidth
        Next
        dgv.Update(True)
    End Sub

#Region "SetDataSource"
    ''' <summary>
    ''' The defaults "Key" and "Value" match the columns created by SetStructure. The two overloads
    ''' below bind the same way.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetDataSource(ByVal cmb As ComboBox, ByVal source As Object, Optional ByVal value As String = "Key", Optional ByVal display As String = "Value")
        cmb.DataSource = source
        cmb.DisplayMember = display
        cmb.ValueMember = value
    End Sub
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetDataSource(ByVal cmb As DataGridViewComboBoxColumn, ByVal source As Object, Optional ByVal value As String = "Key", Optional ByVal display As String = "Value")
        cmb.DataSource = source
        cmb.DisplayMember = display
        cmb.ValueMember = value
    End Sub
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetDataSource(ByRef chklst As CheckedListBox, ByVal source As Object, Optional ByVal value As String = "Key", Optional ByVal display As String = "Value")
        chklst.DataSource = source
        chklst.DisplayMember = display
        chklst.ValueMember = value
    End Sub
#End Region

#Region "GetSelectedItem"
    ''' <summary>
    ''' Returns the column's text for the selected row, or "" when there is none or the read fails.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSelectedItem(ByVal cmb As ComboBox, ByVal column As String) As String
        Return cmb.GetSelectedItem(Of String)(column, "")
    End Function

    ''' <summary>
    ''' Reads the "Key" column as Int32; 0 when nothing usable is selected.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSelectedItem(ByVal cmb As ComboBox) As Int32
        Return cmb.GetSelectedItem(Of Int32)("Key", Nothing)
    End Function

    ''' <summary>
    ''' The selected item is taken as a DataRow or, for DataView-bound sources, a DataRowView. A
    ''' missing column or a failed conversion is caught, and ifnot is returned instead.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSelectedItem(Of T)(ByVal cmb As ComboBox, ByVal column As String, ByVal ifnot As T) As T
        Dim row As DataRow

        Try
            row = TryCast(cmb.SelectedItem, DataRow)
            If Not row Is Nothing AndAlso Not row Is DBNull.Value Then
                Return CType(row(column), T)
            Else
                Dim rowV As DataRowView = TryCast(cmb.SelectedItem, DataRowView)
                If Not rowV Is Nothing AndAlso Not rowV Is DBNull.Value Then
                    Return CType(rowV(column), T)
                End If
            End If

        Catch 'IF cant cast, return default value
        End Try
        Return ifnot
    End Function
    ''' <summary>
    ''' Looks up the value in this combo column's cell for the given row inside the column's own
    ''' source, then returns another column of the matching source row. For example, with
    ''' ValueMember "Id", a cell value of 7 and column "Nome", it returns Nome from the row where Id
    ''' = 7. The result is ifnot when the source is not a DataTable or DataView, or no row matches.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSelectedItem(Of T)(ByVal row As DataGridViewRow, ByVal cmb As DataGridViewComboBoxColumn, ByVal column As String, ByVal ifnot As T) As T
        Dim dt As DataTable = TryCast(cmb.DataSource, DataTable)
        If IsNothing(dt) AndAlso TypeOf cmb.DataSource Is DataView Then dt = DirectCast(cmb.DataSource, DataView).ToTable()
        If IsNothing(dt) Then Return ifnot

        Dim id = row.Cells.Item(cmb.Index).Value
        ' An empty cell matches no row.
        If IsNothing(id) OrElse IsDBNull(id) Then Return ifnot
        Dim format = "{0} = {1}"
        ' The filter is built as ValueMember = value. Quotes are added only for String value
        ' columns, e.g. "Id = 7" versus "Nome = 'x'", and a quote in the value is doubled. The
        ' first matching row is used.
        If dt.Columns(cmb.ValueMember).DataType Is GetType(String) Then
            format = "{0} = '{1}'"
        End If
        Dim rows As DataRow() = dt.Select(format.FormatWith(cmb.ValueMember, id.ToString.Replace("'", "''")))
        If rows.Length = 0 Then Return ifnot
        Return CType(rows(0)(column), T)
    End Function
#End Region

    ''' <summary>
    ''' Writes the table's Excel stream to a new temporary file and returns the path. The file stays
    ''' on disk. Any failure returns "".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ExportToExcel(ByVal dt As DataTable) As String
        Try
            Dim tempFile As String = My.Computer.FileSystem.GetTempFileName
            Using ms As New MemoryStream
                dt.ToExcelStream(ms)
                Using fs As New FileStream(tempFile, FileMode.Create)
                    ' Only the first Position bytes are written, because GetBuffer can return
                    ' unused capacity beyond the data.
                    fs.Write(ms.GetBuffer, 0, ms.Position)
                    fs.Flush()
                End Using
            End Using
            Return tempFile
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Column names come from the grid column Names. A repeated name gets a suffix, so A, A, A
    ''' become A, A_2, A_3. A column with no ValueType becomes String. Hidden columns are filtered
    ''' the same way for columns and for cells, so values line up with columns. Both AcceptChanges
    ''' calls leave every row Unchanged.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDataTable(ByVal dgv As DataGridView, Optional ByVal hiddenColumnsToo As Boolean = True) As DataTable
        Dim dt As New DataTable
        Dim dctColumnNameOccurs As New Dictionary(Of String, Int32)
        For Each dgc As DataGridViewColumn In dgv.Columns
            If Not hiddenColumnsToo AndAlso Not dgc.Visible Then Continue For
            Dim name As String = dgc.Name
            If dctColumnNameOccurs.ContainsKey(name) Then
                dctColumnNameOccurs(name) += 1
            Else
                dctColumnNameOccurs.Item(name) = 1
            End If
            If dctColumnNameOccurs(name) > 1 Then
                name += "_" & dctColumnNameOccurs(name)
            End If
            Dim type As Type = dgc.ValueType
            If type Is Nothing Then type = GetType(String)
            dt.Columns.Add(name, type)
        Next
        dt.AcceptChanges()

        For Each row As DataGridViewRow In dgv.Rows
            Dim values As New List(Of Object)
            For Each cell As DataGridViewCell In row.Cells
                If Not hiddenColumnsToo AndAlso Not dgv.Columns(cell.ColumnIndex).Visible Then Continue For
                values.Add(cell.Value)
            Next
            dt.Rows.Add(values.ToArray)
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Same as ToDataTable for grids, except that column names come from HeaderText, with the same
    ''' _2, _3 suffixes for repeats.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDataTableByHeaderText(ByVal dgv As DataGridView, Optional ByVal hiddenColumnsToo As Boolean = True) As DataTable
        Dim dt As New DataTable
        Dim dctColumnNameOccurs As New Dictionary(Of String, Int32)
        For Each dgc As DataGridViewColumn In dgv.Columns
            If Not hiddenColumnsToo AndAlso Not dgc.Visible Then Continue For
            Dim name As String = dgc.HeaderText
            If dctColumnNameOccurs.ContainsKey(name) Then
                dctColumnNameOccurs(name) += 1
            Else
                dctColumnNameOccurs.Item(name) = 1
            End If
            If dctColumnNameOccurs(name) > 1 Then
                name += "_" & dctColumnNameOccurs(name)
            End If
            Dim type As Type = dgc.ValueType
            If type Is Nothing Then type = GetType(String)
            dt.Columns.Add(name, type)
        Next
        dt.AcceptChanges()

        For Each row As DataGridViewRow In dgv.Rows
            Dim values As New List(Of Object)
            For Each cell As DataGridViewCell In row.Cells
                If Not hiddenColumnsToo AndAlso Not dgv.Columns(cell.ColumnIndex).Visible Then Continue For
                values.Add(cell.Value)
            Next
            dt.Rows.Add(values.ToArray)
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Every column is a String named after its header text, with repeats suffixed _2, _3. Each
    ''' item's SubItems fill the row in order; the first sub-item carries the item's own text.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDataTable(ByVal lstv As ListView) As DataTable
        Dim dt As New DataTable
        Dim dctColumnNameOccurs As New Dictionary(Of String, Int32)
        For Each column As ColumnHeader In lstv.Columns
            Dim name As String = column.Text
            If dctColumnNameOccurs.ContainsKey(name) Then
                dctColumnNameOccurs(name) += 1
            Else
                dctColumnNameOccurs.Item(name) = 1
            End If
            If dctColumnNameOccurs(name) > 1 Then
                name += "_" & dctColumnNameOccurs(name)
            End If
            dt.Columns.Add(name, GetType(String))
        Next
        dt.AcceptChanges()

        For Each row As ListViewItem In lstv.Items
            Dim values As New List(Of String)
            For Each subItem As ListViewItem.ListViewSubItem In row.SubItems
                values.Add(subItem.Text)
            Next
            dt.Rows.Add(values.ToArray)
        Next
        dt.AcceptChanges()
        Return dt
    End Function
    ''' <summary>
    ''' Returns the panel of a panel item as T. The result is Nothing for any other item or when the
    ''' panel is not a T.
    ''' </summary>
    Public Function TryCastObjectPanelTo(Of T As Control)(ByVal item As ListViewItem) As T
        Dim panelItem As ListViewPanelItem = TryCast(item, ListViewPanelItem)
        If panelItem Is Nothing Then Return Nothing
        Return TryCast(panelItem.Panel, T)
    End Function

    ''' <summary>
    ''' Later dictionaries in dics override earlier ones, and dic overrides all of them. For
    ''' example, dic {1:a} with {1:b, 2:c} and {2:d} gives {1:a, 2:d}. The inputs are not changed.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Union(Of TKey, TValue)(ByVal dic As Dictionary(Of TKey, TValue), ByVal ParamArray dics As Dictionary(Of TKey, TValue)()) As Dictionary(Of TKey, TValue)
        Dim dicCopy As New Dictionary(Of TKey, TValue)
        For Each d As Dictionary(Of TKey, TValue) In dics
            For Each kvp As KeyValuePair(Of TKey, TValue) In d
                dicCopy(kvp.Key) = kvp.Value
            Next
        Next
        For Each kvp As KeyValuePair(Of TKey, TValue) In dic
            dicCopy(kvp.Key) = kvp.Value
        Next
        Return dicCopy
    End Function

    ''' <summary>
    ''' Expects alternating name and type entries, such as {"Id", GetType(Int32), "Nome",
    ''' GetType(String)}, and returns an empty table with those columns.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function BuildDataTable(ByVal pairValues As Object()) As DataTable
        Dim dt As New DataTable
        For index As Int32 = 0 To pairValues.Count - 1 Step 2
            dt.Columns.Add(pairValues(index).ToString, DirectCast(pairValues(index + 1), Type))
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDataTable(ByVal pairs As IEnumerable(Of Tuple(Of String, Type))) As DataTable
        Dim dt As New DataTable
        For Each tupla As Tuple(Of String, Type) In pairs
            dt.Columns.Add(tupla.Item1, tupla.Item2)
        Next
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Each checked item must be a DataRowView, as it is when the list is bound to a DataTable or
    ''' DataView. The column value is converted to T.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetCheckedItemsValue(Of T)(ByVal chkListBox As CheckedListBox, ByVal column As String) As List(Of T)
        Dim result As New List(Of T)
        For Each drv As DataRowView In chkListBox.CheckedItems
            result.Add(drv(column))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns ifCant for a Nothing view or a Nothing or DBNull value. Otherwise the value is
    ''' converted to T.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function [Try](Of T)(ByVal drv As DataRowView, ByVal column As String, ByVal ifCant As T) As T
        If drv Is Nothing Then Return ifCant
        If drv(column) Is Nothing Then Return ifCant
        If drv(column) Is DBNull.Value Then Return ifCant
        Return CType(drv(column), T)
    End Function
    ''' <summary>
    ''' ifCant is returned only when nothing is selected. Otherwise SelectedValue is converted to T.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetValue(Of T)(ByVal cmb As ComboBox, ByVal ifCant As T) As T
        If cmb.SelectedItem Is Nothing Then Return ifCant
        Return cmb.SelectedValue
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToInt(ByVal bool As Boolean) As Int32
        If Not bool Then Return 0
        Return 1
    End Function

    ''' <summary>
    ''' Closes and disposes every stream, then empties the list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Clean(ByRef list As List(Of Stream))
        For Each stream As Stream In list
            stream.Close()
            stream.Dispose()
        Next
        list.Clear()
    End Sub

    ''' <summary>
    ''' The grid indexer takes the column first, so the row and column arguments are swapped here.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub AddValue(ByRef dg As DataGridView, ByVal row As Int32, ByVal column As Int32, ByVal value As Object)
        dg.Item(column, row).Value = value
    End Sub

    ''' <summary>
    ''' Every row of the grid gets the same value in that column.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetValue(ByRef dg As DataGridView, ByVal column As Int32, ByVal value As Object)
        For Each r As DataGridViewRow In dg.Rows
            r.Cells(column).Value = value
        Next
    End Sub

    ''' <summary>
    ''' Unlike the combo overload, a failed conversion or a missing column is not caught here and
    ''' reaches the caller.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSelectedItem(Of T)(ByVal lb As ListBox, ByVal column As String, ByVal ifnot As T) As T
        Dim row As DataRow = TryCast(lb.SelectedItem, DataRow)
        If Not row Is Nothing Then
            Return CType(row(column), T)
        End If
        Dim rowV As DataRowView = TryCast(lb.SelectedItem, DataRowView)
        If Not rowV Is Nothing Then
            Return CType(rowV(column), T)
        End If
        Return ifnot
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ForEach(Of T)(ByVal list As IEnumerable(Of T), ByVal action As Action(Of T))
        For Each i As T In list
            action.Invoke(i)
        Next
        action = Nothing
    End Sub

    ''' <summary>
    ''' Expects alternating key and value entries. A repeated key keeps its last value:
    ''' {"a",1,"a",2} gives {"a":2}.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToDictionary(Of TKey, TValue)(ByVal pairValues As Object()) As Dictionary(Of TKey, TValue)
        Dim dic As New Dictionary(Of TKey, TValue)
        For index As Int32 = 0 To pairValues.Count - 1 Step 2
            dic(pairValues(index)) = pairValues(index + 1)
        Next
        Return dic
    End Function

    ''' <summary>
    ''' Returns an empty table with the same columns and constraints as dt.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetSchema(ByVal dt As DataTable) As DataTable
        GetSchema = dt.Clone()
        GetSchema.Rows.Clear()
        GetSchema.AcceptChanges()
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetLastRow(ByRef dt As DataTable) As DataRow
        Return dt.Rows(dt.Rows.Count - 1)
    End Function

    ''' <summary>
    ''' Merges each table of the dataset into dt in order. By default, empty or Nothing tables are
    ''' skipped. With ignoreEmptys False, an empty table can still add its columns to dt, since
    ''' DataTable.Merge adds missing schema by default.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Merge(ByRef dt As DataTable, ByVal ds As DataSet, Optional ByVal ignoreEmptys As Boolean = True)
        For Each subtable As DataTable In ds.Tables
            If ignoreEmptys AndAlso Not HasRows(subtable) Then Continue For
            dt.Merge(subtable)
        Next
    End Sub

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub AddItem(ByRef combo As ComboBox, item As String)
        combo.Items.Add(item)
    End Sub

    ''' <summary>
    ''' Assumes every row is as tall as the first. For example, 10 rows of 22 pixels with a 25-pixel
    ''' header give 220 + 25 + 5 = 250. With no rows, the height is the header plus 5.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetAutoHeight(ByRef dg As DataGridView)
        Dim h As Int32 = 0
        If dg.Rows.Count > 0 Then h = dg.Rows(0).Height
        dg.Height = dg.Rows.Count * h + dg.ColumnHeadersHeight + 5
        dg.Update()
    End Sub

    ''' <summary>
    ''' Adds up the heights of all controls, hidden ones included, with no margins. This fits a
    ''' panel whose controls each take their own line.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetAutoHeight(ByRef fpnl As FlowLayoutPanel)
        Dim h As Int32 = 0
        For Each c As Control In fpnl.Controls
            h += c.Height
        Next
        fpnl.Height = h
        fpnl.Update()
    End Sub

    ''' <summary>
    ''' Only visible controls count. Each one adds its height, top margin and bottom margin, plus 2
    ''' pixels for each of these three parts. For example, height 20 with margins of 3 and 3 gives
    ''' 20+2+3+2+3+2 = 32.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetAutoHeightControlsVisibles(ByRef fpnl As FlowLayoutPanel)
        Dim h As Int32 = 0
        For Each c As Control In fpnl.Controls
            If c.Visible Then h += (c.Height + 2)
            If c.Visible Then h += (c.Margin.Top + 2)
            If c.Visible Then h += (c.Margin.Bottom + 2)
        Next
        fpnl.Height = h
        fpnl.Update()
    End Sub

    ''' <summary>
    ''' One tuple per entry, in the dictionary's enumeration order.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToTuple(Of TKey, TValue)(ByVal dict As Dictionary(Of TKey, TValue)) As List(Of Tuple(Of TKey, TValue))
        Dim result As New List(Of Tuple(Of TKey, TValue))
        For Each kvp As KeyValuePair(Of TKey, TValue) In dict
            result.Add(Tuple.Create(kvp.Key, kvp.Value))
        Next
        Return result
    End Function

    ''' <summary>
    ''' 0 gives "". Any other number gives its text, for example 12 gives "12".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IfZeroReturnEmpty(ByVal val As Int32) As String
        If val = 0 Then Return ""
        Return val
    End Function

    ''' <summary>
    ''' Adds 50 to each channel, capped at 255: (200,100,30) becomes (250,150,80), and 240 becomes
    ''' 255. The result is always opaque, because FromArgb(r, g, b) does not keep the original
    ''' alpha.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function LightenColor(ByVal c As System.Drawing.Color) As System.Drawing.Color
        Dim r As Integer = Math.Min(c.R + 50, 255)
        Dim g As Integer = Math.Min(c.G + 50, 255)
        Dim b As Integer = Math.Min(c.B + 50, 255)

        Return System.Drawing.Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Selects the first visible tab page in order. If no page is visible, the selection is left as
    ''' it is.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SelectedFirstVisibleItem(ByRef tab As TabControl)
        For Each item As TabPage In tab.TabPages
            If Not item.Visible Then Continue For
            tab.SelectedItem = item
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Nothing gives "". Otherwise the value is round-tripped through text with TryParse and passed
    ''' to To_ddmmyyyyhhmmss as a plain DateTime.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function To_ddmmyyyyhhmmss(ByVal data As DateTime?) As String
        Dim dataTmp As DateTime
        Return If(data.HasValue AndAlso DateTime.TryParse(data, dataTmp), dataTmp.To_ddmmyyyyhhmmss, "")
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToByteArray(ByVal value As String) As Byte()
        Try
            Dim temp As String = My.Computer.FileSystem.GetTempFileName
            ' The bytes are whatever File.WriteAllText writes for the string (UTF-8 by default).
            ' The temporary file is deleted after reading. Failure returns an empty array.
            File.WriteAllText(temp, value)
            ToByteArray = File.ReadAllBytes(temp)
            File.Delete(temp)
        Catch
            Return New Byte(-1) {}
        End Try
    End Function

    ''' <summary>
    ''' OpenOrCreate creates an empty file when the path does not exist, so a missing file yields an
    ''' empty array. Any error also yields an empty array.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function FileToByteArray(ByVal fullpath As String) As Byte()
        Try
            Using str As New FileStream(fullpath, FileMode.OpenOrCreate)
                Return str.AsByteArray
            End Using
        Catch
            Return New Byte(-1) {}
        End Try
    End Function

    ''' <summary>
    ''' Returns "" for a value IsDate rejects, or for any time on 1 Jan 1900, since only the date
    ''' part is compared. Other values are formatted with To_ddmmyyyy_ZeroPadded.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IfDefaultDateReturnEmpty(ByVal data As DateTime) As String
        If Not InovarMais.Core.Extensions.Dates.IsDate(data) Then Return ""
        Dim dataTmp As DateTime
        DateTime.TryParse(data, dataTmp)
        Dim dateOnly As DateTime = New DateTime(dataTmp.Year, dataTmp.Month, dataTmp.Day)
        If dateOnly = New DateTime(1900, 1, 1) Then Return ""
        Return dataTmp.To_ddmmyyyy_ZeroPadded
    End Function

    ''' <summary>
    ''' 0 for an empty source. Otherwise the largest selector result. Count enumerates the source
    ''' once before Max enumerates it again.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetMax(Of TSource)(ByVal source As IEnumerable(Of TSource), selector As Func(Of TSource, Int32)) As Integer
        If source.Count = 0 Then Return 0
        Return source.Max(selector)
    End Function

    ''' <summary>
    ''' result starts with one copy and the loop appends counter more, so "ab".Repeat(2) gives
    ''' "ababab", and a counter of 0 returns value once.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Repeat(ByVal value As String, ByVal counter As Int32) As String
        Dim result As String = value
        For index As Int32 = 1 To counter
            result &= value
        Next
        Return result
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function TryFirstCell(Of T)(ByVal dr As IEnumerable(Of DataRow), ByVal column As String, ByVal ifCant As T) As T
        ' An empty sequence, or a null value in the first row, gives ifCant. Otherwise only the
        ' first row is read.
        If dr.Count = 0 Then Return ifCant
        Dim r As DataRow = dr.First
        If r(column) Is Nothing OrElse r(column) Is DBNull.Value Then Return ifCant
        Return CType(r(column), T)
    End Function

    ''' <summary>
    ''' Creates Key as Int32 and Value as String, the column names SetDataSource binds to by
    ''' default.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetStructure(ByRef dt As DataTable)
        SetStructure(Of Int32, String)(dt)
    End Sub
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetStructure(Of TKey, TValue)(ByRef dt As DataTable)
        dt.Columns.Add("Key", GetType(TKey))
        dt.Columns.Add("Value", GetType(TValue))
        dt.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sets ReadOnly on every column; passing False clears it again.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ColumnsAsReadOnly(ByRef dt As DataTable, Optional ByVal [readOnly] As Boolean = True)
        For Each column As String In dt.ColumnNames
            dt.Columns(column).ReadOnly = [readOnly]
        Next
        dt.AcceptChanges()
    End Sub

    ''' <summary>
    ''' A rowIndex of -1 (the default) means the current row; any other index in range picks that
    ''' row. An empty grid, an index out of range, a missing row or a missing Tag returns Nothing,
    ''' which becomes the default of T, such as 0 for Int32.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function CurrentTag(Of T)(ByVal dg As DataGridView, Optional ByVal rowIndex As Int32 = -1) As T
        If dg.Rows.Count = 0 Then Return Nothing
        If Not rowIndex.IsBetween(-1, dg.Rows.Count - 1) Then Return Nothing
        Dim row As DataGridViewRow = dg.CurrentRow
        If rowIndex >= 0 Then
            row = dg.Rows(rowIndex)
        End If
        If row Is Nothing Then Return Nothing
        If row.Tag Is Nothing Then Return Nothing
        Return CType(row.Tag, T)
    End Function

    ''' <summary>
    ''' start is 1-based, as in Mid. The length check is against the whole string, not the rest of
    ''' it. "abcdef".TryMid(5, 4) returns "ef", because Mid stops at the end, while TryMid(1, 7)
    ''' returns "".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function TryMid(ByVal str As String, ByVal start As Int32, ByVal lenght As Int32) As String
        If start < 1 Then Return ""
        If lenght > str.Length Then Return ""
        Return Mid(str, start, lenght)
    End Function

    ''' <summary>
    ''' Pushes from last to first, so the first element ends on top and popping returns the original
    ''' order.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToStack(Of T)(ByVal values As IEnumerable(Of T)) As Stack(Of T)
        Dim result As New Stack(Of T)
        For i As Int32 = values.Count - 1 To 0 Step -1
            result.Push(values(i))
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns up to length items in pop order, fewer if the stack runs out first. A length of 0 or
    ''' less returns an empty list.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function Pop(Of T)(ByRef stack As Stack(Of T), Optional ByVal length As Int32 = 1) As IEnumerable(Of T)
        Dim result As New List(Of T)
        For i As Int32 = 1 To length
            If stack.Count = 0 Then Exit For
            result.Add(stack.Pop)
        Next
        Return result
    End Function

    ''' <summary>
    ''' When value already falls on weekDay, GetNext is started from the following day instead.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetOfNextWeek(ByVal value As DateTime, ByVal weekDay As DayOfWeek) As DateTime
        If value.DayOfWeek = weekDay Then Return value.AddDays(1).GetNext(weekDay)
        Return value.GetNext(weekDay)
    End Function

    ''' <summary>
    ''' T must be an enum type. A value with no defined name gives Nothing.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetName(Of T)(ByVal item As T) As String
        Return [Enum].GetName(GetType(T), item)
    End Function

    ''' <summary>
    ''' Removes the row from the grid that owns it. Nothing is ignored.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Remove(ByRef row As DataGridViewRow)
        If row Is Nothing Then Exit Sub
        Dim grid As DataGridView = row.DataGridView
        grid.Rows.Remove(row)
        grid.Update()
    End Sub

    ''' <summary>
    ''' Builds a new header font with the same family, size and unit. The style is replaced, not
    ''' combined, so Bold replaces Italic.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetHeaderFontStyle(ByRef dg As DataGridView, ByVal style As System.Drawing.FontStyle)
        Dim fonte As System.Drawing.Font = dg.ColumnHeadersDefaultCellStyle.Font
        dg.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font(fonte.FontFamily, fonte.Size, style, fonte.Unit)
        dg.Update()
    End Sub

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub ShowToast(ByRef ctrl As Control, ByVal message As String)
        ctrl.Text = message
        ctrl.Visible = True
        ' 3 seconds later, waited on another thread, the text is cleared and the control hidden
        ' on the calling (UI) thread's context, unless a later toast shows by then.
        Dim th As New System.Threading.Thread(AddressOf HideToast)
        th.Start(New Object() {ctrl, message, System.Threading.SynchronizationContext.Current})
    End Sub

    Private Sub HideToast(ByVal args As Object())
        System.Threading.Thread.Sleep(3000)
        Dim ctrl As Control = DirectCast(args(0), Control)
        DirectCast(args(2), System.Threading.SynchronizationContext).Post(
            Sub(s)
                ' Comparing against this call's message leaves a newer toast showing. If the same
                ' message was shown twice, though, the first timer hides it.
                If ctrl.Text <> CStr(args(1)) Then Return
                ctrl.Text = ""
                ctrl.Visible = False
            End Sub, Nothing)
    End Sub

    ''' <summary>
    ''' Builds a table with a header row of column names and one row per DataRow, in column order.
    ''' Each cell's text is read with row.Try. borderPx goes into the table's border attribute.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToHTML(ByVal dt As DataTable, Optional ByVal borderPx As Int32 = 0) As String
        Dim table As New Text.StringBuilder
        table.AppendLine("<table border='{0}'>".FormatWith(borderPx))
        table.Append("<tr>")
        For Each c As DataColumn In dt.Columns
            table.AppendFormat("<td>{0}</td>", c.ColumnName)
        Next
        table.AppendLine("</tr>")
        For Each row As DataRow In dt.Rows
            Dim line As String = ""
            table.Append("<tr>")
            For Each c As DataColumn In dt.Columns
                line = row.Try(c.ColumnName)
                table.AppendFormat("<td>{0}</td>", line)
            Next
            table.AppendLine("</tr>")
        Next
        table.AppendLine("</table>")
        Return table.ToString
    End Function

    ''' <summary>
    ''' Joins the decimal code of every character with no separator: "AB" gives "6566".
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToASCII(ByVal value As String) As String
        Return String.Join("", value.Select(Function(x) Convert.ToInt32(x)))
    End Function

    ''' <summary>
    ''' Copies item2 into item1 in place; on a key present in both, item2's value wins.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub Merge(Of Tkey, TValue)(ByRef item1 As Dictionary(Of Tkey, TValue), ByVal item2 As Dictionary(Of Tkey, TValue))
        For Each pair As KeyValuePair(Of Tkey, TValue) In item2
            item1(pair.Key) = pair.Value
        Next
    End Sub

    ''' <summary>
    ''' Has no effect when there is no current row.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Sub RemoveCurrentRow(ByVal dg As DataGridView)
        If dg.CurrentRow Is Nothing Then Exit Sub
        dg.Rows.Remove(dg.CurrentRow)
        dg.Update()
    End Sub

    ''' <param name="charsCountLimitForEachItem">Logo abaixo do limite de caracteres, tem um algorítmo que tenta substituir por caracteres que sinalizem "fim de frase"</param>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function MidToList(ByVal text As String, ByVal charsCountLimitForEachItem As Int32) As List(Of String)
        Dim length As Int32 = text.Length
        If length <= charsCountLimitForEachItem Then Return {text}.ToList
        Dim separaEm As Char() = {"!", "?", "."}
        Dim start As Int32 = 0
        Dim result As New List(Of String)
        ' Each piece ends at its last sentence mark, unless it has none or is the last piece.
        Do While start < length
            Dim str As String = text.TryMid(start + 1, charsCountLimitForEachItem)
            Dim lastIndex As Int32 = str.LastIndexOfAny(separaEm) + 1
            If lastIndex > 0 AndAlso start + charsCountLimitForEachItem < length Then
                result.Add(text.TryMid(start + 1, lastIndex))
                start += lastIndex
            Else
                result.Add(str)
                start += charsCountLimitForEachItem
            End If
        Loop
        Return result
    End Function

    ''' <summary>
    ''' Builds a single-sheet workbook. The first row holds the column names, centred; then there is
    ''' one left-aligned row per DataRow, with values read by row.Try. The workbook is returned as
    ''' bytes, with no file written.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ExportToNewByteArrayExcel(ByVal dt As DataTable) As Byte()
        Dim pxls As New PretyXLS
        pxls.CreatSingleShet("Shet1")
        Dim header As New List(Of PretyXLS.Cell)
        For Each col As DataColumn In dt.Columns
            header.Add(New PretyXLS.Cell(col.ColumnName, 1, 64S, NPOI.SS.UserModel.HorizontalAlignment.Center))
        Next
        pxls.AddRow(header.ToArray, 12, 0)
        For Each row As DataRow In dt.Rows
            Dim line As New List(Of PretyXLS.Cell)
            For Each col As DataColumn In dt.Columns
                line.Add(New PretyXLS.Cell(row.Try(col.ColumnName), 1, 64S, NPOI.SS.UserModel.HorizontalAlignment.Left))
            Next
            pxls.AddRow(line.ToArray, 12, 0)
        Next
        Return pxls.AsByteArray
    End Function

End Module
