<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JMotivoBasico
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.DGMotivo = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCodigoMotivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricaoMotivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGMotivo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(472, 187)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(450, 15)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(20, 20)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Novo motivo")
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(472, 15)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(20, 20)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar motivo")
        '
        'DGMotivo
        '
        Me.DGMotivo.AllowDrag = False
        Me.DGMotivo.AllowUserToAddRows = False
        Me.DGMotivo.AllowUserToDeleteRows = False
        Me.DGMotivo.AllowUserToResizeColumns = False
        Me.DGMotivo.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGMotivo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGMotivo.BackgroundColor = System.Drawing.Color.White
        Me.DGMotivo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGMotivo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGMotivo.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGMotivo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGMotivo.ColumnHeadersHeight = 26
        Me.DGMotivo.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCodigoMotivo, Me.dgtDescricaoMotivo})
        Me.DGMotivo.CustomTemplate = "TemporarioNovoStyle"
        Me.DGMotivo.Location = New System.Drawing.Point(12, 11)
        Me.DGMotivo.Name = "DGMotivo"
        Me.DGMotivo.RowHeadersVisible = False
        Me.DGMotivo.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGMotivo.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGMotivo.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGMotivo.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGMotivo.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGMotivo.Size = New System.Drawing.Size(485, 166)
        Me.DGMotivo.TabIndex = 1
        Me.DGMotivo.UseInternalPaging = False
        '
        'dgtCodigoMotivo
        '
        Me.dgtCodigoMotivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtCodigoMotivo.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtCodigoMotivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCodigoMotivo.HeaderText = "Código do Motivo"
        Me.dgtCodigoMotivo.Name = "dgtCodigoMotivo"
        Me.dgtCodigoMotivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtCodigoMotivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtCodigoMotivo.Width = 160
        '
        'dgtDescricaoMotivo
        '
        Me.dgtDescricaoMotivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 20, 0)
        Me.dgtDescricaoMotivo.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtDescricaoMotivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDescricaoMotivo.HeaderText = "Descrição do Motivo"
        Me.dgtDescricaoMotivo.Name = "dgtDescricaoMotivo"
        Me.dgtDescricaoMotivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDescricaoMotivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDescricaoMotivo.Width = 325
        '
        'JMotivoBasico
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.DGMotivo)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(510, 222)
        Me.Text = "REGISTO DO MOTIVO"
        CType(Me.DGMotivo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents DGMotivo As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtCodigoMotivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDescricaoMotivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
End Class
