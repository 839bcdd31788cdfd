''' <summary>
''' Styles controls derived from UserControlBase. IStyle's Apply and ForceApply forward to
''' BaseStyle, the default hook is empty, and there are two presets.
''' </summary>
Public Class UserControlStyler
    Inherits InovarMais.Core.Web.Style.BaseStyle(Of InovarMais.Core.Web.UserControlBase)
    Implements InovarMais.Core.Web.Style.IStyle


    Protected Overrides Sub ApplyDefaultStyles(ByVal c As InovarMais.Core.Web.UserControlBase)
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

    Private Sub Header(ByVal c As InovarMais.Core.Web.UserControlBase)
        ' #047792 is RGB 4,119,146; only the background colour changes.
        c.BackColor = Drawing.ColorTranslator.FromHtml("#047792")
    End Sub

    Private Sub PreImpressao(ByVal c As InovarMais.Core.Web.UserControlBase)
        ' Sets the control to 328 wide by 72 high, overwriting any size it had before.
        c.Size = New System.Drawing.Size(328, 72)
    End Sub

#End Region

End Class
