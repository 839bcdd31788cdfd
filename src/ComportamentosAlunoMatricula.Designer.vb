<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComportamentosAlunoMatricula
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim dgstComportamentoViewAluno_AlternatingRowsDefaultCellStyle As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim dgstComportamentoViewAluno_DefaultCellStyle As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim dgstComportamentoViewAluno_RowsDefaultCellStyle As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.DGRegistoComportamento = New Gizmox.WebGUI.Forms.DataGridView
        Me.dgtComportamento = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtGrauComportamento = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtDataComportamento = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtProfessor = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtchkEE = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
        Me.dgtEmail = New Gizmox.WebGUI.Forms.DataGridViewButtonColumn
        Me.btNovoRegistoComportamental = New Gizmox.WebGUI.Forms.Button
        Me.btApagarRegistoComportamental = New Gizmox.WebGUI.Forms.Button
        DataGridViewTextBoxColumn3.HeaderText = " "
        DataGridViewTextBoxColumn3.MinimumWidth = 18
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Width = 18
        CType(Me.DGRegistoComportamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGRegistoComportamento
        '
        Me.DGRegistoComportamento.AllowDrag = false
        Me.DGRegistoComportamento.AllowUserToAddRows = false
        Me.DGRegistoComportamento.AllowUserToDeleteRows = false
        Me.DGRegistoComportamento.AllowUserToResizeColumns = false
        Me.DGRegistoComportamento.AllowUserToResizeRows = false
        dgstComportamentoViewAluno_AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
        dgstComportamentoViewAluno_AlternatingRowsDefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoComportamento.AlternatingRowsDefaultCellStyle = dgstComportamentoViewAluno_AlternatingRowsDefaultCellStyle
        Me.DGRegistoComportamento.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGRegistoComportamento.BackgroundColor = System.Drawing.Color.White
        Me.DGRegistoComportamento.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGRegistoComportamento.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGRegistoComportamento.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Blue
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoComportamento.ColumnHeadersDefaultCellStyle = dgstComportamentoViewAluno_ColumnHeadersDefaultCellStyle
        Me.DGRegistoComportamento.ColumnHeadersHeight = 26
        Me.DGRegistoComportamento.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtComportamento, Me.dgtGrauComportamento, Me.dgtDataComportamento, Me.dgtProfessor, Me.dgtchkEE, Me.dgtEmail, DataGridViewTextBoxColumn3})
        Me.DGRegistoComportamento.CustomTemplate = "TemporarioNovoStyle"
        DataGridViewCellStyle25.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle25.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGRegistoComportamento.DefaultCellStyle = DataGridViewCellStyle25
        Me.DGRegistoComportamento.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGRegistoComportamento.Location = New System.Drawing.Point(0, 0)
        Me.DGRegistoComportamento.Name = "DGRegistoComportamento"
        dgstComportamentoViewAluno_DefaultCellStyle.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        dgstComportamentoViewAluno_DefaultCellStyle.BackColor = System.Drawing.Color.White
        dgstComportamentoViewAluno_DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8!)
        dgstComportamentoViewAluno_DefaultCellStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        dgstComportamentoViewAluno_DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dgstComportamentoViewAluno_DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        dgstComportamentoViewAluno_DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dgstComportamentoViewAluno_DefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoComportamento.RowHeadersDefaultCellStyle = dgstComportamentoViewAluno_DefaultCellStyle
        Me.DGRegistoComportamento.RowHeadersVisible = false
        Me.DGRegistoComportamento.RowHeadersWidth = 50
        dgstComportamentoViewAluno_RowsDefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        dgstComportamentoViewAluno_RowsDefaultCellStyle.ForeColor = System.Drawing.Color.DimGray
        dgstComportamentoViewAluno_RowsDefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dgstComportamentoViewAluno_RowsDefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer))
        dgstComportamentoViewAluno_RowsDefaultCellStyle.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGRegistoComportamento.RowsDefaultCellStyle = dgstComportamentoViewAluno_RowsDefaultCellStyle
        Me.DGRegistoComportamento.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoComportamento.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGRegistoComportamento.Size = New System.Drawing.Size(706, 311)
        Me.DGRegistoComportamento.TabIndex = 0
        Me.DGRegistoComportamento.UseInternalPaging = false
        '
        'dgtComportamento
        '
        Me.dgtComportamento.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle26.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle26.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle26.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtComportamento.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgtComportamento.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtComportamento.HeaderText = "Comportamento"
        Me.dgtComportamento.Name = "dgtComportamento"
        Me.dgtComportamento.ReadOnly = true
        Me.dgtComportamento.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtComportamento.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtComportamento.Width = 330
        '
        'dgtGrauComportamento
        '
        Me.dgtGrauComportamento.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle27.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtGrauComportamento.DefaultCellStyle = DataGridViewCellStyle27
        Me.dgtGrauComportamento.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtGrauComportamento.HeaderText = "G"
        Me.dgtGrauComportamento.Name = "dgtGrauComportamento"
        Me.dgtGrauComportamento.ReadOnly = true
        Me.dgtGrauComportamento.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtGrauComportamento.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtGrauComportamento.Width = 20
        '
        'dgtDataComportamento
        '
        Me.dgtDataComportamento.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle28.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle28.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.White
        Me.dgtDataComportamento.DefaultCellStyle = DataGridViewCellStyle28
        Me.dgtDataComportamento.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDataComportamento.HeaderText = "Data"
        Me.dgtDataComportamento.Name = "dgtDataComportamento"
        Me.dgtDataComportamento.ReadOnly = true
        Me.dgtDataComportamento.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDataComportamento.Width = 75
        '
        'dgtProfessor
        '
        Me.dgtProfessor.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle29.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle29.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle29.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 20, 0)
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(67,Byte),Integer), CType(CType(87,Byte),Integer), CType(CType(123,Byte),Integer))
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.Color.White
        Me.dgtProfessor.DefaultCellStyle = DataGridViewCellStyle29
        Me.dgtProfessor.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtProfessor.HeaderText = "Professor"
        Me.dgtProfessor.Name = "dgtProfessor"
        Me.dgtProfessor.ReadOnly = true
        Me.dgtProfessor.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtProfessor.Width = 162
        '
        'dgtchkEE
        '
        Me.dgtchkEE.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtchkEE.HeaderText = "EE"
        Me.dgtchkEE.Name = "dgtchkEE"
        Me.dgtchkEE.ToolTipText = "Disponível para o encarregado de educação"
        Me.dgtchkEE.Width = 35
        '
        'dgtEmail
        '
        Me.dgtEmail.HeaderText = "@"
        Me.dgtEmail.MinimumWidth = 20
        Me.dgtEmail.Name = "dgtEmail"
        Me.dgtEmail.Text = "@"
        Me.dgtEmail.ToolTipText = "Enviar email com o registo de comportamento para o encarregado de educação."
        Me.dgtEmail.Width = 20
        '
        'btNovoRegistoComportamental
        '
        Me.btNovoRegistoComportamental.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right),Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btNovoRegistoComportamental.BackColor = System.Drawing.Color.White
        Me.btNovoRegistoComportamental.CustomTemplate = "BtAdicionar_Style"
        Me.btNovoRegistoComportamental.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btNovoRegistoComportamental.ForeColor = System.Drawing.Color.Blue
        Me.btNovoRegistoComportamental.Location = New System.Drawing.Point(612, 1)
        Me.btNovoRegistoComportamental.Name = "btNovoRegistoComportamental"
        Me.btNovoRegistoComportamental.Size = New System.Drawing.Size(23, 25)
        Me.btNovoRegistoComportamental.TabIndex = 1
        Me.btNovoRegistoComportamental.Text = "+"
        '
        'btApagarRegistoComportamental
        '
        Me.btApagarRegistoComportamental.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right),Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btApagarRegistoComportamental.BackColor = System.Drawing.Color.White
        Me.btApagarRegistoComportamental.CustomTemplate = "BtApagar_Style"
        Me.btApagarRegistoComportamental.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btApagarRegistoComportamental.ForeColor = System.Drawing.Color.Blue
        Me.btApagarRegistoComportamental.Location = New System.Drawing.Point(636, 1)
        Me.btApagarRegistoComportamental.Name = "btApagarRegistoComportamental"
        Me.btApagarRegistoComportamental.Size = New System.Drawing.Size(23, 25)
        Me.btApagarRegistoComportamental.TabIndex = 0
        Me.btApagarRegistoComportamental.Text = "X"
        '
        'ComportamentosAlunoMatricula
        '
        Me.Controls.Add(Me.btApagarRegistoComportamental)
        Me.Controls.Add(Me.btNovoRegistoComportamental)
        Me.Controls.Add(Me.DGRegistoComportamento)
        Me.Size = New System.Drawing.Size(661, 173)
        CType(Me.DGRegistoComportamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Private WithEvents DGRegistoComportamento As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtComportamento As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtGrauComportamento As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDataComportamento As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtProfessor As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtchkEE As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents dgtEmail As Gizmox.WebGUI.Forms.DataGridViewButtonColumn
    Private WithEvents btNovoRegistoComportamental As Gizmox.WebGUI.Forms.Button
    Private WithEvents btApagarRegistoComportamental As Gizmox.WebGUI.Forms.Button
End Class
