' Styles Gizmox DateTimePicker controls. Its default step sets nothing, so a plain Apply leaves
' the picker unchanged. Apply and ForceApply forward to BaseStyle for IStyle.
' TemporarioDateTimePicker gives Tahoma text, a dark grey single border and a 20-pixel height.
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports Gizmox.WebGUI.Forms
Imports System.Drawing


Public Class DateTimePickerStyler
    Inherits BaseStyle(Of DateTimePicker)
    Implements IStyle

    Protected Overrides Sub ApplyDefaultStyles(ByVal c As DateTimePicker)

    End Sub
    Public Overloads Sub Apply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub
    ''' <summary>
    ''' c is taken ByRef, but the sub only sets properties on the picker and never replaces the
    ''' reference.
    ''' </summary>
    Private Sub TemporarioDateTimePicker(ByRef c As DateTimePicker)
        c.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.BorderColor = New BorderColor(Color.DarkGray)
        c.ForeColor = System.Drawing.ColorTranslator.FromHtml("#28517A")
        c.BorderStyle = BorderStyle.FixedSingle
        c.BorderWidth = 1
        c.Height = 20

    End Sub
End Class
