' Styles Gizmox forms. The default step is empty, so forms keep their own look unless a private
' sub is applied. Apply and ForceApply forward to BaseStyle for IStyle. The PopUp subs centre the
' form on screen with a light steel blue background and a 3-pixel blue border. PopUp has no window
' frame at all, while PopUp3D keeps a 3D frame with minimise and maximise removed.
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports Gizmox.WebGUI.Forms
Imports System.Drawing


Public Class FormStyler
    Inherits BaseStyle(Of FormBase)
    Implements IStyle

    ''' <summary>
    ''' Aqui é definido o estilo por defeito.
    ''' </summary>
    Protected Overrides Sub ApplyDefaultStyles(ByVal c As FormBase)

    End Sub

    Public Overloads Sub Apply(ByVal c As Control) Implements IStyle.Apply
        MyBase.Apply(c)
    End Sub

    Public Overloads Sub ForceApply(ByVal c As Control) Implements IStyle.ForceApply
        MyBase.ForceApply(c)
    End Sub

    Private Sub PopUp(ByVal c As FormBase)

        c.BackColor = System.Drawing.Color.LightSteelBlue
        c.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        c.BorderStyle = BorderStyle.FixedSingle
        c.BorderWidth = (New Gizmox.WebGUI.Forms.BorderWidth(3))
        c.StartPosition = FormStartPosition.CenterScreen
        ' With no frame, the blue border set above is the only visible edge of the window.
        c.FormBorderStyle = FormBorderStyle.None

       
    End Sub

    Private Sub PopUp3D(ByVal c As FormBase)
        c.BackColor = System.Drawing.Color.LightSteelBlue
        c.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        c.BorderStyle = BorderStyle.FixedSingle
        c.BorderWidth = (New Gizmox.WebGUI.Forms.BorderWidth(3))
        c.StartPosition = FormStartPosition.CenterScreen
        c.FormBorderStyle = FormBorderStyle.Fixed3D
        c.MinimizeBox = False
        c.MaximizeBox = False
    End Sub
    ''' <summary>
    ''' The tool-window frame keeps a title bar the user can drag, on a white background with no
    ''' extra border.
    ''' </summary>
    Private Sub PopUpMove(ByVal c As FormBase)
        c.BackColor = Color.White
        c.BorderStyle = BorderStyle.None
        c.FormBorderStyle = FormBorderStyle.FixedToolWindow
        c.StartPosition = FormStartPosition.CenterScreen
    End Sub
    ''' <summary>
    ''' Sets only the white background, leaving the border and frame settings untouched.
    ''' </summary>
    Private Sub PopUpMoveFundoBranco(ByVal c As FormBase)
        c.BackColor = Color.White
    End Sub
    Private Sub FundoCinza(ByVal c As FormBase)
        c.BackColor = Color.Gainsboro
    End Sub

End Class
