' Styles Gizmox GroupBox controls. The default step is empty, and Apply and ForceApply forward to
' BaseStyle for IStyle. TemporarioTitulo gives a bold black Trebuchet MS title with a dark grey
' border.
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports Gizmox.WebGUI.Forms
Imports System.Drawing


Public Class GroupBoxStyler
    Inherits BaseStyle(Of GroupBox)
    Implements IStyle

    Protected Overrides Sub ApplyDefaultStyles(ByVal c As GroupBox)

    End Sub
    Public Overloads Sub Apply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(ByVal c As Gizmox.WebGUI.Forms.Control) Implements InovarMais.Core.Web.Style.IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub
    Private Sub TemporarioTitulo(ByVal c As GroupBox)
        c.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = Color.Black
        c.BorderColor = Color.DarkGray
    End Sub

End Class
