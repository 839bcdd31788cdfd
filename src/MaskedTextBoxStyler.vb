''' <summary>
''' Styles masked text boxes. IStyle's Apply and ForceApply forward to BaseStyle, the default hook
''' is empty, and there is one preset.
''' </summary>
Public Class MaskedTextBoxStyler
    Inherits InovarMais.Core.Web.Style.BaseStyle(Of Gizmox.WebGUI.Forms.MaskedTextBox)
    Implements InovarMais.Core.Web.Style.IStyle

    Protected Overrides Sub ApplyDefaultStyles(ByVal c As Gizmox.WebGUI.Forms.MaskedTextBox)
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
    ''' Tahoma 8.25 text in #28517A (RGB 40,81,122) with a 1-unit dark grey single border. c is
    ''' ByRef, but only its properties are written, so the caller's reference never changes.
    ''' </summary>
    Private Sub TemporarioMaskedTextBox(ByRef c As Gizmox.WebGUI.Forms.MaskedTextBox)
        c.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = Drawing.Color.DarkGray
        c.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        c.BorderWidth = 1
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
    End Sub

#End Region

End Class
