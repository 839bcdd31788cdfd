<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JSelecionarDatas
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
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.btnPrimeiroPeriodo = New Gizmox.WebGUI.Forms.Button()
        Me.btnSegundoPeriodo = New Gizmox.WebGUI.Forms.Button()
        Me.Button1 = New Gizmox.WebGUI.Forms.Button()
        Me.btnTreceiroPeriodo = New Gizmox.WebGUI.Forms.Button()
        Me.lblDataInicio = New Gizmox.WebGUI.Forms.Label()
        Me.lblDataFim = New Gizmox.WebGUI.Forms.Label()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(215, 99)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'btnPrimeiroPeriodo
        '
        Me.btnPrimeiroPeriodo.BackColor = System.Drawing.Color.White
        Me.btnPrimeiroPeriodo.CustomStyle = "F"
        Me.btnPrimeiroPeriodo.CustomTemplate = "BtSoTexto"
        Me.btnPrimeiroPeriodo.FlatStyle = CType(0, Gizmox.WebGUI.Forms.FlatStyle)
        Me.btnPrimeiroPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrimeiroPeriodo.ForeColor = System.Drawing.Color.Blue
        Me.btnPrimeiroPeriodo.Location = New System.Drawing.Point(8, 9)
        Me.btnPrimeiroPeriodo.Name = "btnPrimeiroPeriodo"
        Me.btnPrimeiroPeriodo.Size = New System.Drawing.Size(68, 25)
        Me.btnPrimeiroPeriodo.TabIndex = 0
        Me.btnPrimeiroPeriodo.Text = "1.º P"
        Me.ToolTip1.SetToolTip(Me.btnPrimeiroPeriodo, "Gravar")
        '
        'btnSegundoPeriodo
        '
        Me.btnSegundoPeriodo.BackColor = System.Drawing.Color.White
        Me.btnSegundoPeriodo.CustomStyle = "F"
        Me.btnSegundoPeriodo.CustomTemplate = "BtSoTexto"
        Me.btnSegundoPeriodo.FlatStyle = CType(0, Gizmox.WebGUI.Forms.FlatStyle)
        Me.btnSegundoPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSegundoPeriodo.ForeColor = System.Drawing.Color.Blue
        Me.btnSegundoPeriodo.Location = New System.Drawing.Point(89, 9)
        Me.btnSegundoPeriodo.Name = "btnSegundoPeriodo"
        Me.btnSegundoPeriodo.Size = New System.Drawing.Size(68, 25)
        Me.btnSegundoPeriodo.TabIndex = 0
        Me.btnSegundoPeriodo.Text = "2.º P"
        Me.ToolTip1.SetToolTip(Me.btnSegundoPeriodo, "Gravar")
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.CustomTemplate = "BtApagar_Style"
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(9, 99)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "A"
        Me.ToolTip1.SetToolTip(Me.Button1, "Apagar")
        '
        'btnTreceiroPeriodo
        '
        Me.btnTreceiroPeriodo.BackColor = System.Drawing.Color.White
        Me.btnTreceiroPeriodo.CustomStyle = "F"
        Me.btnTreceiroPeriodo.CustomTemplate = "BtSoTexto"
        Me.btnTreceiroPeriodo.FlatStyle = CType(0, Gizmox.WebGUI.Forms.FlatStyle)
        Me.btnTreceiroPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTreceiroPeriodo.ForeColor = System.Drawing.Color.Blue
        Me.btnTreceiroPeriodo.Location = New System.Drawing.Point(170, 9)
        Me.btnTreceiroPeriodo.Name = "btnTreceiroPeriodo"
        Me.btnTreceiroPeriodo.Size = New System.Drawing.Size(68, 25)
        Me.btnTreceiroPeriodo.TabIndex = 0
        Me.btnTreceiroPeriodo.Text = "3.º P"
        '
        'lblDataInicio
        '
        Me.lblDataInicio.BackColor = System.Drawing.Color.White
        Me.lblDataInicio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblDataInicio.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lblDataInicio.CustomTemplate = "LabelMaskedDate"
        Me.lblDataInicio.Location = New System.Drawing.Point(40, 63)
        Me.lblDataInicio.Name = "lblDataInicio"
        Me.lblDataInicio.Size = New System.Drawing.Size(75, 23)
        Me.lblDataInicio.TabIndex = 20
        Me.lblDataInicio.Text = "__-__-____"
        Me.lblDataInicio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataFim
        '
        Me.lblDataFim.BackColor = System.Drawing.Color.White
        Me.lblDataFim.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblDataFim.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lblDataFim.CustomTemplate = "LabelMaskedDate"
        Me.lblDataFim.Location = New System.Drawing.Point(160, 63)
        Me.lblDataFim.Name = "lblDataFim"
        Me.lblDataFim.Size = New System.Drawing.Size(75, 23)
        Me.lblDataFim.TabIndex = 20
        Me.lblDataFim.Text = "__-__-____"
        Me.lblDataFim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CustomTemplate = "LegendasFonteECor"
        Me.Label1.Location = New System.Drawing.Point(5, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Início"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.CustomTemplate = "LegendasFonteECor"
        Me.Label2.Location = New System.Drawing.Point(120, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Termo"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JSelecionarDatas
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnTreceiroPeriodo)
        Me.Controls.Add(Me.btnSegundoPeriodo)
        Me.Controls.Add(Me.btnPrimeiroPeriodo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDataFim)
        Me.Controls.Add(Me.lblDataInicio)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = CType(5, Gizmox.WebGUI.Forms.FormBorderStyle)
        Me.Size = New System.Drawing.Size(247, 133)
        Me.Text = "SELECIONAR INTERVALO DE DATAS"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblDataInicio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblDataFim As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnPrimeiroPeriodo As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnSegundoPeriodo As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnTreceiroPeriodo As Gizmox.WebGUI.Forms.Button
    Private WithEvents Button1 As Gizmox.WebGUI.Forms.Button
End Class
