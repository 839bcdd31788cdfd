''' <summary>
''' Styles plain text boxes. IStyle's Apply and ForceApply forward to BaseStyle, the default hook is
''' empty, and there are three presets. Two of the presets share font, colours and border and differ
''' only in text alignment.
''' </summary>
Public Class TextBoxStyler
    Inherits InovarMais.Core.Web.Style.BaseStyle(Of Gizmox.WebGUI.Forms.TextBox)
    Implements InovarMais.Core.Web.Style.IStyle

    Protected Overrides Sub ApplyDefaultStyles(ByVal c As Gizmox.WebGUI.Forms.TextBox)
        ' não existem default styles
    End Sub

#Region "IStyle implementation"
    Public Overloads Sub Apply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub
#End Region

#Region "Custom styles (still IStyle)"

    ''' <summary>
    ''' Sets only border colour and style, leaving font, text colour, alignment and border width as
    ''' they were.
    ''' </summary>
    Private Sub BorderPopUp(ByRef c As Gizmox.WebGUI.Forms.TextBox)
        c.BorderColor = Drawing.Color.LightSteelBlue
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle

    End Sub

    ''' <summary>
    ''' Tahoma 8.25 in #28517A (RGB 40,81,122) with a dark grey single border.
    ''' TemporarioTextBox_Center differs only in its TextAlign value, so changes to one usually
    ''' belong in both.
    ''' </summary>
    Private Sub TemporarioTextBox(ByRef c As Gizmox.WebGUI.Forms.TextBox)
        c.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = Drawing.Color.DarkGray
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        ' TextBox.TextAlign takes a HorizontalAlignment rather than the ContentAlignment used for
        ' labels, so only horizontal placement can be set here.
        c.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Left
    End Sub


    Private Sub TemporarioTextBox_Center(ByRef c As Gizmox.WebGUI.Forms.TextBox)
        c.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = Drawing.Color.DarkGray
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
    End Sub

#End Region

End Class
