' Gives Gizmox DataGridView controls a shared look. ApplyDefaultStyles builds new header, row and
' alternating-row cell styles that all use a pt-PT format provider. It also turns off adding,
' deleting and resizing, and sets borders, header height and scrolling, unless the grid opts out
' through CustomTemplate. Apply and ForceApply satisfy IStyle by handing the control to BaseStyle.
' The private subs each change one part of a grid's look. The shared Texto helpers style a single
' cell in the grid's last row.
Imports System.Globalization
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports Gizmox.WebGUI.Forms
Imports System.Drawing

Public Class DataGridViewStyler
    Inherits BaseStyle(Of DataGridView)
    Implements IStyle

    ''' <summary>
    ''' A grid whose CustomTemplate is exactly "NoStyler" keeps whatever styling it already has,
    ''' because nothing below runs.
    ''' </summary>
    Protected Overrides Sub ApplyDefaultStyles(ByVal c As DataGridView)

        'Se é um tipo de objeto em que o estilo padrão não está desejado
        If c.CustomTemplate = "NoStyler" Then
            Exit Sub
        End If

        ' New style objects are created on every call, so two styled grids never share a
        ' DataGridViewCellStyle instance. This is also why later in-place edits, such as those in
        ' TemporarioNovoStyle, touch only one grid.
        Dim linhasAlternadas As DataGridViewCellStyle
        Dim cabecalho As DataGridViewCellStyle
        Dim culture As CultureInfo = New CultureInfo("pt-PT")

        linhasAlternadas = New DataGridViewCellStyle
        linhasAlternadas.BackColor = Color.FromArgb(240, 240, 240)
        linhasAlternadas.FormatProvider = culture

        cabecalho = New DataGridViewCellStyle
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleCenter
        cabecalho.BackColor = System.Drawing.SystemColors.Control
        cabecalho.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cabecalho.ForeColor = System.Drawing.Color.Blue
        cabecalho.FormatProvider = culture
        cabecalho.SelectionBackColor = System.Drawing.SystemColors.Highlight
        cabecalho.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cabecalho.WrapMode = DataGridViewTriState.[True]

        ' Rows use the regular Tahoma font, while headers use the same face in bold.
        Dim linhas As DataGridViewCellStyle = New DataGridViewCellStyle
        linhas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        linhas.ForeColor = System.Drawing.Color.DimGray
        linhas.FormatProvider = culture
        linhas.SelectionBackColor = System.Drawing.Color.FromArgb(192, 192, 255)
        linhas.SelectionForeColor = System.Drawing.Color.DimGray

        ' Null cell values are shown as empty text.
        linhas.NullValue = ""

        c.AllowUserToAddRows = False
        c.AllowUserToDeleteRows = False
        c.AllowUserToResizeColumns = False
        c.AllowUserToResizeRows = False
        c.AlternatingRowsDefaultCellStyle = linhasAlternadas

        c.BackgroundColor = Color.White
        c.BorderColor = Color.GhostWhite
        c.BorderStyle = BorderStyle.Fixed3D
        c.CellBorderStyle = DataGridViewCellBorderStyle.None
        c.ColumnHeadersDefaultCellStyle = cabecalho
        ' 26 is the starting header height; the resizing mode lets it change afterwards.
        c.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        c.ColumnHeadersHeight = 26
        c.RowHeadersVisible = False
        ' The width only matters if row headers are made visible again later.
        c.RowHeadersWidth = 50
        c.RowsDefaultCellStyle = linhas
        ' Only a vertical bar is shown by default; BothScroolBars restores the horizontal one.
        c.ScrollBars = ScrollBars.Vertical

    End Sub

    ''' <summary>
    ''' Implements IStyle.Apply by passing the untyped Control straight to BaseStyle's Apply.
    ''' ForceApply below does the same for IStyle.ForceApply.
    ''' </summary>
    Public Overloads Sub Apply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub

    ''' <summary>
    ''' Undoes the vertical-only scrolling set by the defaults.
    ''' </summary>
    Private Sub BothScroolBars(ByVal c As DataGridView)
        c.ScrollBars = ScrollBars.Both
    End Sub

    Private Sub FullRowSelect(ByVal c As DataGridView)
        c.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' Reverses the add and delete lock from the defaults. Column and row resizing stay off.
    ''' </summary>
    Private Sub AllowUserToInsertAndDelete(ByVal c As DataGridView)
        c.AllowUserToAddRows = True
        c.AllowUserToDeleteRows = True
    End Sub

    ''' <summary>
    ''' An empty style replaces the grey alternate-row style, so alternate rows lose the 240,240,240
    ''' background. Silver single-line cell borders then draw the row separation instead.
    ''' </summary>
    Private Sub NoAlternatingRows(ByVal c As DataGridView)
        c.RowHeadersVisible = False
        c.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle()
        c.GridColor = Color.Silver
        c.BorderWidth = 1
        c.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub

    Private Sub BorderPopUp(ByVal c As DataGridView)
        c.BorderColor = Color.LightSteelBlue
        c.BorderWidth = 1
        c.BorderStyle = BorderStyle.FixedSingle

    End Sub
    ''' <summary>
    ''' Same header as the defaults, but in black Trebuchet MS and without the pt-PT format
    ''' provider.
    ''' </summary>
    Private Sub BlackTextHeader(ByVal c As DataGridView)
        Dim cabecalho As DataGridViewCellStyle
        cabecalho = New DataGridViewCellStyle
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleCenter
        cabecalho.BackColor = System.Drawing.SystemColors.Control
        cabecalho.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cabecalho.ForeColor = System.Drawing.Color.Black
        cabecalho.SelectionBackColor = System.Drawing.SystemColors.Highlight
        cabecalho.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cabecalho.WrapMode = DataGridViewTriState.[True]
        c.ColumnHeadersDefaultCellStyle = cabecalho
    End Sub

    ''' <summary>
    ''' Combines the BlackTextHeader header with the NoAlternatingRows grid lines. It also edits the
    ''' existing RowsDefaultCellStyle in place to change row text and selection colours.
    ''' </summary>
    Private Sub TemporarioNovoStyle(ByVal c As DataGridView)
        Dim cabecalho As DataGridViewCellStyle
        cabecalho = New DataGridViewCellStyle
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleCenter
        cabecalho.BackColor = System.Drawing.SystemColors.Control
        cabecalho.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cabecalho.ForeColor = System.Drawing.Color.Black
        cabecalho.SelectionBackColor = System.Drawing.SystemColors.Highlight
        cabecalho.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        cabecalho.WrapMode = DataGridViewTriState.[True]

        c.RowsDefaultCellStyle.SelectionBackColor = System.Drawing.ColorTranslator.FromHtml("#d5d5d5")
        c.RowsDefaultCellStyle.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
        c.BorderColor = Color.Silver
        c.BorderStyle = BorderStyle.FixedSingle
        c.ColumnHeadersDefaultCellStyle = cabecalho
        c.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle()
        c.GridColor = Color.Silver
        c.BorderWidth = 1
        c.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub


    Private Sub SemBorder(ByVal c As DataGridView)
        c.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Header in 7.25 pt, one point smaller than elsewhere. This header sets no wrap mode or
    ''' selection colours.
    ''' </summary>
    Private Sub TextoHeaderPequeno(ByVal c As DataGridView)
        Dim cabecalho As DataGridViewCellStyle
        cabecalho = New DataGridViewCellStyle
        cabecalho.BackColor = System.Drawing.SystemColors.Control
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleCenter
        cabecalho.ForeColor = System.Drawing.Color.Black
        cabecalho.Font = New System.Drawing.Font("Trebuchet MS", 7.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        c.ColumnHeadersDefaultCellStyle = cabecalho

    End Sub

    ''' <summary>
    ''' Colours the cell in the column named col.Name on dg's last row. Call it right after adding
    ''' that row, and make sure dg has a column with that name.
    ''' </summary>
    Public Shared Sub TextoCorVerde(ByVal dg As DataGridView, ByVal col As DataGridViewTextBoxColumn)
        dg.LastRow.Cells(col.Name).Style.ForeColor = Color.Green
    End Sub
    
    ''' <summary>
    ''' Combines the green text of TextoCorVerde with the bold font of TextoBold for the last row's
    ''' cell.
    ''' </summary>
    Public Shared Sub TextoCorVerdeEbold(ByVal dg As DataGridView, ByVal col As DataGridViewTextBoxColumn)
        dg.LastRow.Cells(col.Name).Style.ForeColor = Color.Green
        dg.LastRow.Cells(col.Name).Style.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))


    End Sub

    Public Shared Sub TextoBold(ByVal dg As DataGridView, ByVal col As DataGridViewTextBoxColumn)

        dg.LastRow.Cells(col.Name).Style.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

    ''' <summary>
    ''' 45 versus the default 26; HeaderMMaior below uses 35.
    ''' </summary>
    Private Sub HeaderMaior(ByVal c As DataGridView)
        c.ColumnHeadersHeight = 45
    End Sub
    Private Sub HeaderMMaior(ByVal c As DataGridView)
        c.ColumnHeadersHeight = 35
    End Sub

    ''' <summary>
    ''' Same as TextoHeaderPequeno, but at 8.25 pt and aligned middle-left.
    ''' </summary>
    Private Sub HeaderAlignLeft(ByVal c As DataGridView)
        Dim cabecalho As DataGridViewCellStyle
        cabecalho = New DataGridViewCellStyle
        cabecalho.BackColor = System.Drawing.SystemColors.Control
        cabecalho.Alignment = DataGridViewContentAlignment.MiddleLeft


        cabecalho.ForeColor = System.Drawing.Color.Black
        cabecalho.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        c.ColumnHeadersDefaultCellStyle = cabecalho
    End Sub
End Class
