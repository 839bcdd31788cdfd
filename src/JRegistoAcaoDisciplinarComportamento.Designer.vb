<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JRegistoAcaoDisciplinarComportamento
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle6 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle7 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lblComportamentos = New Gizmox.WebGUI.Forms.Label()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.TxtObservacoesProcessoDisciplinar = New Gizmox.WebGUI.Forms.TextBox()
        Me.cmbTipo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.CmbMedida = New Gizmox.WebGUI.Forms.ComboBox()
        Me.BtNovoMotivo = New Gizmox.WebGUI.Forms.Button()
        Me.BtNovaMedida = New Gizmox.WebGUI.Forms.Button()
        Me.txtNumeroProcessoDisciplinar = New Gizmox.WebGUI.Forms.TextBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.Button2 = New Gizmox.WebGUI.Forms.Button()
        Me.btnPesquisaRelator = New Gizmox.WebGUI.Forms.Button()
        Me.btnAddComportamentos = New Gizmox.WebGUI.Forms.Button()
        Me.GroupBox1 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.pnlComportamentos = New Gizmox.WebGUI.Forms.Panel()
        Me.dgComportamentos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgComportamentosColDelete = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.msktxtDataOcorrencia = New Gizmox.WebGUI.Forms.Label()
        Me.grpMedidas = New Gizmox.WebGUI.Forms.GroupBox()
        Me.msktxtDataMedida = New Gizmox.WebGUI.Forms.Label()
        Me.txtObsMedida = New Gizmox.WebGUI.Forms.TextBox()
        Me.DGV = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgFiles_colFicheiro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgFiles_colDescricao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgFiles_colApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.GroupBox3 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.OpenFileDialog1 = New Gizmox.WebGUI.Forms.OpenFileDialog()
        Me.txtRelator = New Gizmox.WebGUI.Forms.TextBox()
        Me.pnlRelator = New Gizmox.WebGUI.Forms.Panel()
        Dim Label17 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label15 As Gizmox.WebGUI.Forms.Label
        Dim Label14 As Gizmox.WebGUI.Forms.Label
        Dim Label13 As Gizmox.WebGUI.Forms.Label
        Dim Label10 As Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label
        Dim Label16 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Label15 = New Gizmox.WebGUI.Forms.Label()
        Label14 = New Gizmox.WebGUI.Forms.Label()
        Label13 = New Gizmox.WebGUI.Forms.Label()
        Label10 = New Gizmox.WebGUI.Forms.Label()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.pnlComportamentos.SuspendLayout()
        CType(Me.dgComportamentos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMedidas.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.pnlRelator.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.CustomTemplate = "TemporarioLegendas"
        Label17.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label17.ForeColor = System.Drawing.Color.Blue
        Label17.Location = New System.Drawing.Point(8, 13)
        Label17.Name = "Label1"
        Label17.Size = New System.Drawing.Size(113, 20)
        Label17.TabIndex = 0
        Label17.Text = "Nº proc. disciplinar"
        Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.CustomTemplate = "TemporarioLegendas"
        Label16.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label16.ForeColor = System.Drawing.Color.Blue
        Label16.Location = New System.Drawing.Point(25, 5)
        Label16.Name = "Label7"
        Label16.Size = New System.Drawing.Size(61, 16)
        Label16.TabIndex = 0
        Label16.Text = "Relator(a)"
        Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.CustomTemplate = "TemporarioLegendas"
        Label15.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label15.ForeColor = System.Drawing.Color.Blue
        Label15.Location = New System.Drawing.Point(6, 20)
        Label15.Name = "Label2"
        Label15.Size = New System.Drawing.Size(36, 23)
        Label15.TabIndex = 0
        Label15.Text = "Data "
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.CustomTemplate = "TemporarioLegendas"
        Label14.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label14.ForeColor = System.Drawing.Color.Blue
        Label14.Location = New System.Drawing.Point(6, 20)
        Label14.Name = "Label3"
        Label14.Size = New System.Drawing.Size(36, 20)
        Label14.TabIndex = 0
        Label14.Text = "Data "
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.CustomTemplate = "TemporarioLegendas"
        Label13.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label13.ForeColor = System.Drawing.Color.Blue
        Label13.Location = New System.Drawing.Point(160, 20)
        Label13.Name = "Label4"
        Label13.Size = New System.Drawing.Size(35, 21)
        Label13.TabIndex = 0
        Label13.Text = "Tipo"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.CustomTemplate = "TemporarioLegendas"
        Label10.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.ForeColor = System.Drawing.Color.Blue
        Label10.Location = New System.Drawing.Point(160, 20)
        Label10.Name = "Label5"
        Label10.Size = New System.Drawing.Size(50, 23)
        Label10.TabIndex = 0
        Label10.Text = "Tipo"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.CustomTemplate = "LegendasFonteECor"
        Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(7, 45)
        Label2.Name = "Label6"
        Label2.Size = New System.Drawing.Size(84, 22)
        Label2.TabIndex = 0
        Label2.Text = "Observações"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.CustomTemplate = "LegendasFonteECor"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(7, 159)
        Label1.Name = "Label8"
        Label1.Size = New System.Drawing.Size(84, 19)
        Label1.TabIndex = 0
        Label1.Text = "Observações"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblComportamentos
        '
        Me.lblComportamentos.AutoSize = True
        Me.lblComportamentos.CustomTemplate = "LegendasFonteECor"
        Me.lblComportamentos.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComportamentos.ForeColor = System.Drawing.Color.Blue
        Me.lblComportamentos.Location = New System.Drawing.Point(7, 7)
        Me.lblComportamentos.Name = "lblComportamentos"
        Me.lblComportamentos.Size = New System.Drawing.Size(219, 16)
        Me.lblComportamentos.TabIndex = 0
        Me.lblComportamentos.Text = "Registos de comportamento associados"
        Me.lblComportamentos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(682, 525)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(26, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Guardar")
        '
        'TxtObservacoesProcessoDisciplinar
        '
        Me.TxtObservacoesProcessoDisciplinar.AllowDrag = False
        Me.TxtObservacoesProcessoDisciplinar.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.TxtObservacoesProcessoDisciplinar.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.TxtObservacoesProcessoDisciplinar.CustomTemplate = "TemporarioTextBox"
        Me.TxtObservacoesProcessoDisciplinar.ForeColor = System.Drawing.Color.DimGray
        Me.TxtObservacoesProcessoDisciplinar.Location = New System.Drawing.Point(4, 177)
        Me.TxtObservacoesProcessoDisciplinar.Multiline = True
        Me.TxtObservacoesProcessoDisciplinar.Name = "TxtObservacoesProcessoDisciplinar"
        Me.TxtObservacoesProcessoDisciplinar.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.TxtObservacoesProcessoDisciplinar.Size = New System.Drawing.Size(665, 55)
        Me.TxtObservacoesProcessoDisciplinar.TabIndex = 3
        '
        'cmbTipo
        '
        Me.cmbTipo.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cmbTipo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbTipo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.cmbTipo.CustomTemplate = "TemporarioComboBox"
        Me.cmbTipo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.DropDownWidth = 430
        Me.cmbTipo.ForeColor = System.Drawing.Color.DimGray
        Me.cmbTipo.Location = New System.Drawing.Point(191, 17)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(478, 21)
        Me.cmbTipo.TabIndex = 1
        '
        'CmbMedida
        '
        Me.CmbMedida.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.CmbMedida.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.CmbMedida.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.CmbMedida.CustomTemplate = "TemporarioComboBox"
        Me.CmbMedida.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.CmbMedida.DropDownWidth = 430
        Me.CmbMedida.ForeColor = System.Drawing.Color.DimGray
        Me.CmbMedida.Location = New System.Drawing.Point(191, 17)
        Me.CmbMedida.Name = "CmbMedida"
        Me.CmbMedida.Size = New System.Drawing.Size(478, 21)
        Me.CmbMedida.TabIndex = 1
        '
        'BtNovoMotivo
        '
        Me.BtNovoMotivo.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtNovoMotivo.BackColor = System.Drawing.Color.White
        Me.BtNovoMotivo.CustomTemplate = "AdicionarOficio"
        Me.BtNovoMotivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtNovoMotivo.ForeColor = System.Drawing.Color.Blue
        Me.BtNovoMotivo.Location = New System.Drawing.Point(672, 15)
        Me.BtNovoMotivo.Name = "BtNovoMotivo"
        Me.BtNovoMotivo.Size = New System.Drawing.Size(25, 25)
        Me.BtNovoMotivo.TabIndex = 2
        Me.BtNovoMotivo.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtNovoMotivo, "Novo motivo")
        '
        'BtNovaMedida
        '
        Me.BtNovaMedida.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtNovaMedida.BackColor = System.Drawing.Color.White
        Me.BtNovaMedida.CustomTemplate = "AdicionarOficio"
        Me.BtNovaMedida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtNovaMedida.ForeColor = System.Drawing.Color.Blue
        Me.BtNovaMedida.Location = New System.Drawing.Point(672, 15)
        Me.BtNovaMedida.Name = "BtNovaMedida"
        Me.BtNovaMedida.Size = New System.Drawing.Size(25, 25)
        Me.BtNovaMedida.TabIndex = 2
        Me.BtNovaMedida.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtNovaMedida, "Nova medida disciplinar")
        '
        'txtNumeroProcessoDisciplinar
        '
        Me.txtNumeroProcessoDisciplinar.AllowDrag = False
        Me.txtNumeroProcessoDisciplinar.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtNumeroProcessoDisciplinar.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.txtNumeroProcessoDisciplinar.CustomTemplate = "TemporarioTextBox"
        Me.txtNumeroProcessoDisciplinar.ForeColor = System.Drawing.Color.DimGray
        Me.txtNumeroProcessoDisciplinar.Location = New System.Drawing.Point(117, 10)
        Me.txtNumeroProcessoDisciplinar.MaxLength = 50
        Me.txtNumeroProcessoDisciplinar.Name = "txtNumeroProcessoDisciplinar"
        Me.txtNumeroProcessoDisciplinar.Size = New System.Drawing.Size(115, 20)
        Me.txtNumeroProcessoDisciplinar.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "AdicionarOficio"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(672, 19)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(25, 25)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Adicionar ficheiros")
        '
        'Button2
        '
        Me.Button2.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Location = New System.Drawing.Point(319, 55)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 22)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "+"
        Me.ToolTip1.SetToolTip(Me.Button2, "Novo Motivo")
        '
        'btnPesquisaRelator
        '
        Me.btnPesquisaRelator.CustomTemplate = "BtPesquisar"
        Me.btnPesquisaRelator.Location = New System.Drawing.Point(430, 0)
        Me.btnPesquisaRelator.Name = "btnPesquisaRelator"
        Me.btnPesquisaRelator.Size = New System.Drawing.Size(25, 25)
        Me.btnPesquisaRelator.TabIndex = 19
        Me.btnPesquisaRelator.Text = "P"
        Me.ToolTip1.SetToolTip(Me.btnPesquisaRelator, "Selecionar relator(a)")
        '
        'btnAddComportamentos
        '
        Me.btnAddComportamentos.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAddComportamentos.CustomTemplate = "BtPesquisar"
        Me.btnAddComportamentos.Location = New System.Drawing.Point(670, 26)
        Me.btnAddComportamentos.Name = "btnAddComportamentos"
        Me.btnAddComportamentos.Size = New System.Drawing.Size(25, 25)
        Me.btnAddComportamentos.TabIndex = 19
        Me.btnAddComportamentos.Text = "P"
        Me.ToolTip1.SetToolTip(Me.btnAddComportamentos, "Pesquisar comportamentos de que se deram conhecimento à direção")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlComportamentos)
        Me.GroupBox1.Controls.Add(Me.msktxtDataOcorrencia)
        Me.GroupBox1.Controls.Add(Label1)
        Me.GroupBox1.Controls.Add(Me.cmbTipo)
        Me.GroupBox1.Controls.Add(Label15)
        Me.GroupBox1.Controls.Add(Me.BtNovoMotivo)
        Me.GroupBox1.Controls.Add(Me.TxtObservacoesProcessoDisciplinar)
        Me.GroupBox1.Controls.Add(Label13)
        Me.GroupBox1.CustomTemplate = "TemporarioTitulo"
        Me.GroupBox1.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(9, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(704, 240)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ocorrência"
        '
        'pnlComportamentos
        '
        Me.pnlComportamentos.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.pnlComportamentos.Controls.Add(Me.lblComportamentos)
        Me.pnlComportamentos.Controls.Add(Me.btnAddComportamentos)
        Me.pnlComportamentos.Controls.Add(Me.dgComportamentos)
        Me.pnlComportamentos.Location = New System.Drawing.Point(2, 48)
        Me.pnlComportamentos.Name = "pnlComportamentos"
        Me.pnlComportamentos.Size = New System.Drawing.Size(702, 104)
        Me.pnlComportamentos.TabIndex = 20
        '
        'dgComportamentos
        '
        Me.dgComportamentos.AllowDrag = False
        Me.dgComportamentos.AllowUserToAddRows = False
        Me.dgComportamentos.AllowUserToDeleteRows = False
        Me.dgComportamentos.AllowUserToResizeRows = False
        Me.dgComportamentos.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.dgComportamentos.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgComportamentos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.dgComportamentosColDelete})
        Me.dgComportamentos.Cursor = Gizmox.WebGUI.Forms.Cursors.Arrow
        Me.dgComportamentos.CustomTemplate = "TemporarioNovoStyle"
        Me.dgComportamentos.Location = New System.Drawing.Point(2, 26)
        Me.dgComportamentos.MultiSelect = False
        Me.dgComportamentos.Name = "dgComportamentos"
        Me.dgComportamentos.ReadOnly = True
        Me.dgComportamentos.RowHeadersVisible = False
        Me.dgComportamentos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgComportamentos.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgComportamentos.Size = New System.Drawing.Size(665, 72)
        Me.dgComportamentos.TabIndex = 20
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Comportamento"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn5.HeaderText = "Grau"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn2.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 70
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Hora"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 70
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Professor"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'dgComportamentosColDelete
        '
        Me.dgComportamentosColDelete.HeaderText = " "
        Me.dgComportamentosColDelete.Name = "dgComportamentosColDelete"
        Me.dgComportamentosColDelete.ReadOnly = True
        Me.dgComportamentosColDelete.Width = 30
        '
        'msktxtDataOcorrencia
        '
        Me.msktxtDataOcorrencia.BackColor = System.Drawing.Color.White
        Me.msktxtDataOcorrencia.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.msktxtDataOcorrencia.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.msktxtDataOcorrencia.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.msktxtDataOcorrencia.CustomTemplate = "LabelMaskedDate"
        Me.msktxtDataOcorrencia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msktxtDataOcorrencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.msktxtDataOcorrencia.Location = New System.Drawing.Point(37, 17)
        Me.msktxtDataOcorrencia.Name = "msktxtDataOcorrencia"
        Me.msktxtDataOcorrencia.Size = New System.Drawing.Size(75, 21)
        Me.msktxtDataOcorrencia.TabIndex = 8
        Me.msktxtDataOcorrencia.Text = "__-__-____"
        Me.msktxtDataOcorrencia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpMedidas
        '
        Me.grpMedidas.Controls.Add(Me.msktxtDataMedida)
        Me.grpMedidas.Controls.Add(Me.txtObsMedida)
        Me.grpMedidas.Controls.Add(Me.CmbMedida)
        Me.grpMedidas.Controls.Add(Label2)
        Me.grpMedidas.Controls.Add(Label14)
        Me.grpMedidas.Controls.Add(Label10)
        Me.grpMedidas.Controls.Add(Me.BtNovaMedida)
        Me.grpMedidas.CustomTemplate = "TemporarioTitulo"
        Me.grpMedidas.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.grpMedidas.Location = New System.Drawing.Point(9, 276)
        Me.grpMedidas.Name = "grpMedidas"
        Me.grpMedidas.Size = New System.Drawing.Size(704, 123)
        Me.grpMedidas.TabIndex = 1
        Me.grpMedidas.TabStop = False
        Me.grpMedidas.Text = "Medida"
        '
        'msktxtDataMedida
        '
        Me.msktxtDataMedida.BackColor = System.Drawing.Color.White
        Me.msktxtDataMedida.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.msktxtDataMedida.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.msktxtDataMedida.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.msktxtDataMedida.CustomTemplate = "LabelMaskedDate"
        Me.msktxtDataMedida.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.msktxtDataMedida.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.msktxtDataMedida.Location = New System.Drawing.Point(37, 17)
        Me.msktxtDataMedida.Name = "msktxtDataMedida"
        Me.msktxtDataMedida.Size = New System.Drawing.Size(75, 21)
        Me.msktxtDataMedida.TabIndex = 8
        Me.msktxtDataMedida.Text = "__-__-____"
        Me.msktxtDataMedida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtObsMedida
        '
        Me.txtObsMedida.AllowDrag = False
        Me.txtObsMedida.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtObsMedida.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.txtObsMedida.CustomTemplate = "TemporarioTextBox"
        Me.txtObsMedida.ForeColor = System.Drawing.Color.DimGray
        Me.txtObsMedida.Location = New System.Drawing.Point(4, 63)
        Me.txtObsMedida.Multiline = True
        Me.txtObsMedida.Name = "txtObsMedida"
        Me.txtObsMedida.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.txtObsMedida.Size = New System.Drawing.Size(665, 56)
        Me.txtObsMedida.TabIndex = 3
        '
        'DGV
        '
        Me.DGV.AllowDrag = False
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGV.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGV.BackgroundColor = System.Drawing.Color.White
        Me.DGV.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGV.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DGV.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGV.ColumnHeadersHeight = 26
        Me.DGV.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgFiles_colFicheiro, Me.dgFiles_colDescricao, Me.dgFiles_colApagar})
        Me.DGV.CustomTemplate = "TemporarioNovoStyle"
        Me.DGV.DisableNavigation = True
        Me.DGV.Location = New System.Drawing.Point(4, 19)
        Me.DGV.Name = "DGV"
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
        Me.DGV.Size = New System.Drawing.Size(665, 92)
        Me.DGV.TabIndex = 0
        Me.DGV.UseInternalPaging = False
        '
        'dgFiles_colFicheiro
        '
        Me.dgFiles_colFicheiro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgFiles_colFicheiro.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgFiles_colFicheiro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgFiles_colFicheiro.HeaderText = "Ficheiro"
        Me.dgFiles_colFicheiro.Name = "dgFiles_colFicheiro"
        Me.dgFiles_colFicheiro.ReadOnly = True
        Me.dgFiles_colFicheiro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        '
        'dgFiles_colDescricao
        '
        Me.dgFiles_colDescricao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle7.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgFiles_colDescricao.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgFiles_colDescricao.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgFiles_colDescricao.HeaderText = "Descrição"
        Me.dgFiles_colDescricao.Name = "dgFiles_colDescricao"
        Me.dgFiles_colDescricao.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgFiles_colDescricao.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgFiles_colApagar
        '
        Me.dgFiles_colApagar.HeaderText = " "
        Me.dgFiles_colApagar.Name = "dgFiles_colApagar"
        Me.dgFiles_colApagar.ToolTipText = "Remover"
        Me.dgFiles_colApagar.Width = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnAdd)
        Me.GroupBox3.Controls.Add(Me.DGV)
        Me.GroupBox3.CustomTemplate = "TemporarioTitulo"
        Me.GroupBox3.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GroupBox3.Location = New System.Drawing.Point(9, 400)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(704, 116)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Anexos"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Multiselect = True
        '
        'txtRelator
        '
        Me.txtRelator.AllowDrag = False
        Me.txtRelator.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtRelator.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.txtRelator.CustomTemplate = "TemporarioTextBox"
        Me.txtRelator.ForeColor = System.Drawing.Color.DimGray
        Me.txtRelator.Location = New System.Drawing.Point(86, 3)
        Me.txtRelator.MaxLength = 50
        Me.txtRelator.Name = "txtRelator"
        Me.txtRelator.ReadOnly = True
        Me.txtRelator.Size = New System.Drawing.Size(341, 20)
        Me.txtRelator.TabIndex = 0
        '
        'pnlRelator
        '
        Me.pnlRelator.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.pnlRelator.Controls.Add(Me.btnPesquisaRelator)
        Me.pnlRelator.Controls.Add(Label16)
        Me.pnlRelator.Controls.Add(Me.txtRelator)
        Me.pnlRelator.Location = New System.Drawing.Point(251, 6)
        Me.pnlRelator.Name = "pnlRelator"
        Me.pnlRelator.Size = New System.Drawing.Size(462, 27)
        Me.pnlRelator.TabIndex = 20
        '
        'JRegistoAcaoDisciplinarComportamento
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.pnlRelator)
        Me.Controls.Add(Me.txtNumeroProcessoDisciplinar)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Me.grpMedidas)
        Me.Controls.Add(Me.GroupBox1)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(717, 562)
        Me.Text = "REGISTO DO PROCESSO DISCIPLINAR"
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlComportamentos.ResumeLayout(False)
        CType(Me.dgComportamentos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMedidas.ResumeLayout(False)
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlRelator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents TxtObservacoesProcessoDisciplinar As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents cmbTipo As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents CmbMedida As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents BtNovoMotivo As Gizmox.WebGUI.Forms.Button
    Private WithEvents BtNovaMedida As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtNumeroProcessoDisciplinar As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents GroupBox1 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents grpMedidas As Gizmox.WebGUI.Forms.GroupBox
    Private WithEvents txtObsMedida As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents DGV As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgFiles_colFicheiro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgFiles_colDescricao As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents Button2 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents GroupBox3 As Gizmox.WebGUI.Forms.GroupBox
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents OpenFileDialog1 As Gizmox.WebGUI.Forms.OpenFileDialog
    Friend WithEvents btnPesquisaRelator As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtRelator As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents dgComportamentos As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgComportamentosColDelete As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgFiles_colApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents btnAddComportamentos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblComportamentos As Gizmox.WebGUI.Forms.Label
    Private WithEvents msktxtDataOcorrencia As Gizmox.WebGUI.Forms.Label
    Private WithEvents msktxtDataMedida As Gizmox.WebGUI.Forms.Label
    Friend WithEvents pnlComportamentos As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlRelator As Gizmox.WebGUI.Forms.Panel

End Class
