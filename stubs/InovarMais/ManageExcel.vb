' Stand-in for the host's Excel helper (ManageExcel): .xls workbooks written with NPOI (HSSF).
Imports System.IO
Imports System.Runtime.CompilerServices
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace ManageExcel

    ''' <summary>A one-sheet workbook built row by row.</summary>
    Public Class PretyXLS
        Private ReadOnly _book As New HSSFWorkbook()
        Private ReadOnly _styles As New Dictionary(Of String, ICellStyle)
        Private ReadOnly _widths As New Dictionary(Of Integer, Integer)
        Private _sheet As ISheet

        ''' <summary>A cell's value, how many columns it spans, its background colour index (64 = automatic, no fill) and alignment.</summary>
        Public Class Cell
            Public ReadOnly Value As Object, ColSpan As Integer, BackColor As Short, Align As HorizontalAlignment
            Public Sub New(value As Object, colSpan As Integer, backColor As Short, align As HorizontalAlignment)
                Me.Value = value : Me.ColSpan = Math.Max(1, colSpan) : Me.BackColor = backColor : Me.Align = align
            End Sub
        End Class

        Public Sub CreatSingleShet(name As String)
            _sheet = _book.CreateSheet(name)
        End Sub

        ''' <summary>Appends a row: its cells from column firstColumn on, in a font of fontPoints points.</summary>
        Public Sub AddRow(cells As Cell(), fontPoints As Short, firstColumn As Integer)
            If _sheet Is Nothing Then CreatSingleShet("Sheet1")
            Dim r = _sheet.CreateRow(If(_sheet.PhysicalNumberOfRows = 0, 0, _sheet.LastRowNum + 1))
            Dim col = firstColumn
            For Each c In cells
                Dim x = r.CreateCell(col)
                Dim v = c.Value, isDate = TypeOf v Is Date
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                ElseIf isDate Then : x.SetCellValue(CDate(v))
                ElseIf TypeOf v Is Boolean Then : x.SetCellValue(CBool(v))
                ElseIf TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal Then
                    x.SetCellValue(CDbl(v))
                Else : x.SetCellValue(v.ToString())
                End If
                x.CellStyle = StyleFor(c, fontPoints, isDate)
                Dim text = If(isDate, 10, If(v Is Nothing, 0, v.ToString().Length))
                Dim w = 0 : _widths.TryGetValue(col, w) : _widths(col) = Math.Max(w, text)
                If c.ColSpan > 1 Then _sheet.AddMergedRegion(New NPOI.SS.Util.CellRangeAddress(r.RowNum, r.RowNum, col, col + c.ColSpan - 1))
                col += c.ColSpan
            Next
        End Sub

        Private Function StyleFor(c As Cell, fontPoints As Short, isDate As Boolean) As ICellStyle
            Dim key = String.Join("|", c.Align, c.BackColor, fontPoints, isDate)
            Dim s As ICellStyle = Nothing
            If _styles.TryGetValue(key, s) Then Return s
            s = _book.CreateCellStyle()
            s.Alignment = c.Align
            Dim f = _book.CreateFont()
            f.FontHeightInPoints = fontPoints
            s.SetFont(f)
            If c.BackColor <> IndexedColors.Automatic.Index Then s.FillForegroundColor = c.BackColor : s.FillPattern = FillPattern.SolidForeground
            If isDate Then s.DataFormat = _book.CreateDataFormat().GetFormat("dd-mm-yyyy")
            _styles(key) = s
            Return s
        End Function

        ''' <summary>The workbook as .xls bytes.</summary>
        Public Function AsByteArray() As Byte()
            If _sheet Is Nothing Then CreatSingleShet("Sheet1")
            For Each w In _widths
                _sheet.SetColumnWidth(w.Key, Math.Min(255, w.Value + 2) * 256)
            Next
            Using ms As New MemoryStream()
                _book.Write(ms)
                Return ms.ToArray()
            End Using
        End Function
    End Class

    Public Module ExcelExtensions
        ''' <summary>Writes the table as an .xls workbook to the stream: a header row of column names, then one row per data row.</summary>
        <Extension> Public Sub ToExcelStream(dt As DataTable, stream As Stream)
            Dim x As New PretyXLS()
            x.CreatSingleShet(If(String.IsNullOrEmpty(dt.TableName), "Sheet1", dt.TableName))
            x.AddRow(dt.Columns.Cast(Of DataColumn).Select(Function(c) New PretyXLS.Cell(c.ColumnName, 1, IndexedColors.Automatic.Index, HorizontalAlignment.Center)).ToArray(), 10, 0)
            For Each r As DataRow In dt.Rows
                x.AddRow(r.ItemArray.Select(Function(v) New PretyXLS.Cell(v, 1, IndexedColors.Automatic.Index, HorizontalAlignment.Left)).ToArray(), 10, 0)
            Next
            Dim bytes = x.AsByteArray()
            stream.Write(bytes, 0, bytes.Length)
        End Sub
    End Module

End Namespace
