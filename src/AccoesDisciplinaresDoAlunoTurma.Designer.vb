<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccoesDisciplinaresDoAlunoTurma
    Inherits InovarMais.Core.Web.UserControlBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle3 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle4 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle5 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle6 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.DGV = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDataOcorrencia = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtMotivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtProcDisciplinar = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtMedida = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDataMedida = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnNew = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV
        '
        Me.DGV.AllowDrag = False
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGV.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGV.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGV.ColumnHeadersHeight = 26
        Me.DGV.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDataOcorrencia, Me.dgtMotivo, Me.dgtProcDisciplinar, Me.dgtMedida, Me.dgtDataMedida})
        Me.DGV.CustomTemplate = "TemporarioNovoStyle"
        Me.DGV.DisableNavigation = True
        Me.DGV.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGV.Location = New System.Drawing.Point(0, 0)
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersVisible = False
        Me.DGV.RowHeadersWidth = 50
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGV.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGV.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGV.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGV.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGV.Size = New System.Drawing.Size(679, 228)
        Me.DGV.TabIndex = 0
        Me.DGV.UseInternalPaging = False
        '
        'dgtDataOcorrencia
        '
        Me.dgtDataOcorrencia.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDataOcorrencia.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtDataOcorrencia.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDataOcorrencia.HeaderText = "Data Ocorrência"
        Me.dgtDataOcorrencia.Name = "dgtDataOcorrencia"
        Me.dgtDataOcorrencia.ReadOnly = True
        Me.dgtDataOcorrencia.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDataOcorrencia.Width = 103
        '
        'dgtMotivo
        '
        Me.dgtMotivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtMotivo.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtMotivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtMotivo.HeaderText = "Motivo"
        Me.dgtMotivo.Name = "dgtMotivo"
        Me.dgtMotivo.ReadOnly = True
        Me.dgtMotivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtMotivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtMotivo.Width = 174
        '
        'dgtProcDisciplinar
        '
        Me.dgtProcDisciplinar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtProcDisciplinar.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtProcDisciplinar.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtProcDisciplinar.HeaderText = "Proc Disciplinar"
        Me.dgtProcDisciplinar.Name = "dgtProcDisciplinar"
        Me.dgtProcDisciplinar.ReadOnly = True
        Me.dgtProcDisciplinar.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtProcDisciplinar.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtMedida
        '
        Me.dgtMedida.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtMedida.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtMedida.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtMedida.HeaderText = "Medida"
        Me.dgtMedida.Name = "dgtMedida"
        Me.dgtMedida.ReadOnly = True
        Me.dgtMedida.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtMedida.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtMedida.Width = 164
        '
        'dgtDataMedida
        '
        Me.dgtDataMedida.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDataMedida.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtDataMedida.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDataMedida.HeaderText = "Data Medida"
        Me.dgtDataMedida.Name = "dgtDataMedida"
        Me.dgtDataMedida.ReadOnly = True
        Me.dgtDataMedida.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDataMedida.Width = 136
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(575, 1)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 25)
        Me.btnDel.TabIndex = 1
        Me.btnDel.Tag = ""
        Me.btnDel.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar Processo Dsiciplinar")
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnNew.BackColor = System.Drawing.Color.White
        Me.btnNew.CustomTemplate = "BtAdicionar_Style"
        Me.btnNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNew.ForeColor = System.Drawing.Color.Blue
        Me.btnNew.Location = New System.Drawing.Point(552, 1)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(23, 25)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Tag = ""
        Me.btnNew.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnNew, "Novo Processo Disciplinar")
        '
        'AccoesDisciplinaresDoAlunoTurma
        '
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.DGV)
        Me.CustomTemplate = "PopUpMove"
        Me.Size = New System.Drawing.Size(679, 228)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents DGV As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDataOcorrencia As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtMotivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtProcDisciplinar As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtMedida As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDataMedida As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnNew As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
