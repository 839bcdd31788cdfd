<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereData
    Inherits InovarMais.Core.Web.FormBase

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
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.calendar = New Gizmox.WebGUI.Forms.MonthCalendar()
        Me.btnOK = New Gizmox.WebGUI.Forms.Button()
        Me.txtData = New Gizmox.WebGUI.Forms.MaskedTextBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.SuspendLayout()
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(121, 9)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(20, 20)
        Me.btnDel.TabIndex = 2
        Me.btnDel.Text = "A"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar data")
        '
        'calendar
        '
        Me.calendar.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.calendar.Location = New System.Drawing.Point(10, 34)
        Me.calendar.Name = "calendar"
        Me.calendar.SelectionEnd = New Date(2009, 1, 22, 0, 0, 0, 0)
        Me.calendar.SelectionRange = New Gizmox.WebGUI.Forms.SelectionRange(New Date(2009, 1, 22, 0, 0, 0, 0), New Date(2009, 1, 22, 0, 0, 0, 0))
        Me.calendar.SelectionStart = New Date(2009, 1, 22, 0, 0, 0, 0)
        Me.calendar.Size = New System.Drawing.Size(178, 163)
        Me.calendar.TabIndex = 2
        Me.calendar.Value = New Date(2009, 1, 22, 0, 0, 0, 0)
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.CustomTemplate = "BtOK_Style"
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Blue
        Me.btnOK.Location = New System.Drawing.Point(89, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(28, 18)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Confirmar")
        '
        'txtData
        '
        Me.txtData.AllowDrag = False
        Me.txtData.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.txtData.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtData.CustomStyle = "Masked"
        Me.txtData.CustomTemplate = "TemporarioMaskedTextBox"
        Me.txtData.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(81, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.txtData.Location = New System.Drawing.Point(10, 9)
        Me.txtData.Mask = "##-##-####"
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(69, 21)
        Me.txtData.TabIndex = 0
        '
        'JInsereData
        '
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.calendar)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.btnOK)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(200, 214)
        Me.StartPosition = Gizmox.WebGUI.Forms.FormStartPosition.CenterParent
        Me.Text = "ESCOLHER DATA"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtData As Gizmox.WebGUI.Forms.MaskedTextBox
    Private WithEvents btnOK As Gizmox.WebGUI.Forms.Button
    Private WithEvents calendar As Gizmox.WebGUI.Forms.MonthCalendar
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
End Class
