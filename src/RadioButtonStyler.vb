''' <summary>
''' Styles radio buttons. Unlike the other stylers here, its default hook sets a blue foreground;
''' Apply and ForceApply forward to BaseStyle.
''' </summary>
Public Class RadioButtonStyler
    Inherits InovarMais.Core.Web.Style.BaseStyle(Of Gizmox.WebGUI.Forms.RadioButton)
    Implements InovarMais.Core.Web.Style.IStyle


    ''' <summary>
    ''' Writes the same blue as the Normal preset, so Normal adds nothing to a button that already
    ''' received the defaults.
    ''' </summary>
    Protected Overrides Sub ApplyDefaultStyles(ByVal c As Gizmox.WebGUI.Forms.RadioButton)
        c.ForeColor = System.Drawing.Color.Blue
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


    Private Sub Normal(ByVal c As Gizmox.WebGUI.Forms.RadioButton)
        c.ForeColor = System.Drawing.Color.Blue
    End Sub

    ''' <summary>
    ''' CheckAlign MiddleLeft puts the radio circle at the left, vertically centred, beside dark
    ''' grey Trebuchet MS 8.25 text.
    ''' </summary>
    Private Sub TemporarioRadioButtonStyler(ByRef c As Gizmox.WebGUI.Forms.RadioButton)
        c.Font = New Drawing.Font("Trebuchet MS", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        c.ForeColor = Drawing.Color.DarkGray
        c.CheckAlign = Drawing.ContentAlignment.MiddleLeft
    End Sub

#End Region
End Class
