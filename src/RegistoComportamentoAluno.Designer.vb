<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistoComportamentoAluno
    Inherits InovarMais.Core.Web.UserControlBase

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
        Dim Label1 As Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label
        Dim Label3 As Gizmox.WebGUI.Forms.Label
        Me.cmbTempoLectivo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.CmbGrauComportamento = New Gizmox.WebGUI.Forms.ComboBox()
        Me.TxtComportamento = New Gizmox.WebGUI.Forms.TextBox()
        Me.pictGrau = New Gizmox.WebGUI.Forms.PictureBox()
        Me.txtDataComp = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblDescricao = New Gizmox.WebGUI.Forms.Label()
        Me.cbxDarConheciomentoDirecao = New Gizmox.WebGUI.Forms.CheckBox()
        Me.pnlHora = New Gizmox.WebGUI.Forms.Panel()
        Me.txtInicio = New Gizmox.WebGUI.Forms.MaskedTextBox()
        Label1 = New Gizmox.WebGUI.Forms.Label()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        Label3 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.pictGrau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlHora.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(27, 8)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(77, 23)
        Label1.TabIndex = 0
        Label1.Text = "Data/ Hora:"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Label2.CustomTemplate = "TemporarioLegendas"
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(27, 37)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(77, 23)
        Label2.TabIndex = 0
        Label2.Text = "Grau:"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Label3.CustomTemplate = "TemporarioLegendas"
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(12, 118)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(104, 23)
        Label3.TabIndex = 0
        Label3.Text = "Comportamento:"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTempoLectivo
        '
        Me.cmbTempoLectivo.BackColor = System.Drawing.Color.White
        Me.cmbTempoLectivo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbTempoLectivo.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Me.cmbTempoLectivo.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbTempoLectivo.CustomTemplate = "TemporarioComboBox"
        Me.cmbTempoLectivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbTempoLectivo.ForeColor = System.Drawing.Color.DimGray
        Me.cmbTempoLectivo.Location = New System.Drawing.Point(179, 8)
        Me.cmbTempoLectivo.Name = "cmbTempoLectivo"
        Me.cmbTempoLectivo.Size = New System.Drawing.Size(128, 21)
        Me.cmbTempoLectivo.TabIndex = 4
        '
        'CmbGrauComportamento
        '
        Me.CmbGrauComportamento.BackColor = System.Drawing.Color.White
        Me.CmbGrauComportamento.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.CmbGrauComportamento.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Me.CmbGrauComportamento.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.CmbGrauComportamento.CustomTemplate = "TemporarioComboBox"
        Me.CmbGrauComportamento.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.CmbGrauComportamento.ForeColor = System.Drawing.Color.DimGray
        Me.CmbGrauComportamento.Location = New System.Drawing.Point(107, 39)
        Me.CmbGrauComportamento.Name = "CmbGrauComportamento"
        Me.CmbGrauComportamento.Size = New System.Drawing.Size(38, 21)
        Me.CmbGrauComportamento.TabIndex = 4
        '
        'TxtComportamento
        '
        Me.TxtComportamento.AllowDrag = False
        Me.TxtComportamento.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.TxtComportamento.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.TxtComportamento.CustomTemplate = "TemporarioTextBox"
        Me.TxtComportamento.ForeColor = System.Drawing.Color.DimGray
        Me.TxtComportamento.Location = New System.Drawing.Point(17, 134)
        Me.TxtComportamento.Multiline = True
        Me.TxtComportamento.Name = "TxtComportamento"
        Me.TxtComportamento.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.TxtComportamento.Size = New System.Drawing.Size(499, 89)
        Me.TxtComportamento.TabIndex = 5
        '
        'pictGrau
        '
        Me.pictGrau.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.pictGrau.Location = New System.Drawing.Point(0, 0)
        Me.pictGrau.Name = "pictGrau"
        Me.pictGrau.Size = New System.Drawing.Size(40, 21)
        Me.pictGrau.TabIndex = 0
        Me.pictGrau.TabStop = False
        '
        'txtDataComp
        '
        Me.txtDataComp.BackColor = System.Drawing.Color.White
        Me.txtDataComp.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.txtDataComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtDataComp.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.txtDataComp.CustomTemplate = "LabelMaskedDate"
        Me.txtDataComp.ForeColor = System.Drawing.Color.DimGray
        Me.txtDataComp.Location = New System.Drawing.Point(107, 8)
        Me.txtDataComp.Name = "txtDataComp"
        Me.txtDataComp.Size = New System.Drawing.Size(66, 21)
        Me.txtDataComp.TabIndex = 2
        Me.txtDataComp.Text = "__-__-____"
        Me.txtDataComp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pictGrau)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblDescricao)
        Me.FlowLayoutPanel1.CustomTemplate = "FlowLayoutPanelFundoColorido"
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(178, 37)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(331, 51)
        Me.FlowLayoutPanel1.TabIndex = 9
        '
        'lblDescricao
        '
        Me.lblDescricao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.Blue
        Me.lblDescricao.Location = New System.Drawing.Point(0, 21)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(320, 45)
        Me.lblDescricao.TabIndex = 10
        '
        'cbxDarConheciomentoDirecao
        '
        Me.cbxDarConheciomentoDirecao.AutoSize = True
        Me.cbxDarConheciomentoDirecao.CustomTemplate = "TemporarioCheckBox"
        Me.cbxDarConheciomentoDirecao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDarConheciomentoDirecao.ForeColor = System.Drawing.Color.Blue
        Me.cbxDarConheciomentoDirecao.Location = New System.Drawing.Point(16, 92)
        Me.cbxDarConheciomentoDirecao.Name = "cbxDarConheciomentoDirecao"
        Me.cbxDarConheciomentoDirecao.Size = New System.Drawing.Size(195, 17)
        Me.cbxDarConheciomentoDirecao.TabIndex = 10
        Me.cbxDarConheciomentoDirecao.Text = "Com conhecimento à direção?"
        '
        'pnlHora
        '
        Me.pnlHora.Controls.Add(Me.txtInicio)
        Me.pnlHora.Location = New System.Drawing.Point(310, 7)
        Me.pnlHora.Name = "pnlHora"
        Me.pnlHora.Size = New System.Drawing.Size(57, 24)
        Me.pnlHora.TabIndex = 11
        Me.pnlHora.Visible = False
        '
        'txtInicio
        '
        Me.txtInicio.AllowDrag = False
        Me.txtInicio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.txtInicio.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtInicio.CustomStyle = "Masked"
        Me.txtInicio.CustomTemplate = "TemporarioMaskedTextBox"
        Me.txtInicio.ForeColor = System.Drawing.Color.DimGray
        Me.txtInicio.Location = New System.Drawing.Point(7, 2)
        Me.txtInicio.Mask = "##:##"
        Me.txtInicio.Name = "txtInicio"
        Me.txtInicio.Size = New System.Drawing.Size(38, 20)
        Me.txtInicio.TabIndex = 0
        '
        'RegistoComportamentoAluno
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.pnlHora)
        Me.Controls.Add(Me.cbxDarConheciomentoDirecao)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.TxtComportamento)
        Me.Controls.Add(Me.CmbGrauComportamento)
        Me.Controls.Add(Me.cmbTempoLectivo)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.txtDataComp)
        Me.Controls.Add(Label3)
        Me.CustomTemplate = "PopUpMove"
        Me.Size = New System.Drawing.Size(536, 228)
        Me.Text = "REGISTO DE COMPORTAMENTO"
        CType(Me.pictGrau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlHora.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents CmbGrauComportamento As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents TxtComportamento As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents pictGrau As Gizmox.WebGUI.Forms.PictureBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents txtDataComp As Gizmox.WebGUI.Forms.Label
    Private WithEvents cmbTempoLectivo As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblDescricao As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxDarConheciomentoDirecao As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents pnlHora As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents txtInicio As Gizmox.WebGUI.Forms.MaskedTextBox
End Class
