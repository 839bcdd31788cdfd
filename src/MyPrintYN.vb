' A yes/no prompt control hosted inside a MyPopUp. The nested UI class builds both the control and
' its popup, sets the title, text and handlers, then shows the popup modally. Clicking either
' button runs the matching action and then publishes MsgToDismiss on the bus, which the popup
' handles by dismissing itself.
Imports InovarMais.Core.Bus
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms
Class MyPrintYN
    Inherits UserControlBase

    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub PopulateForm(ByVal value As String)
        txtW.Text = value
    End Sub

    Private Sub btnY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnY.Click
        If actionYes IsNot Nothing Then actionYes.Invoke()
        ' The message is published even when no action was set, so either button always closes the
        ' popup.
        Bus.Publish(New MyPopUp.MsgToDismiss(SessionId))
    End Sub

    Private Sub btnN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnN.Click
        If actionNo IsNot Nothing Then actionNo.Invoke()
        Bus.Publish(New MyPopUp.MsgToDismiss(SessionId))
    End Sub

    Private actionYes As System.Action
    Private actionNo As System.Action

    Friend Class UI
        Private pPopUp As MyPopUp
        Private pContainer As MyPrintYN
        Sub New(Optional ByVal subject As String = "ERROS")
            pContainer = New MyPrintYN
            pPopUp = New MyPopUp(pContainer)
            pPopUp.SetTitle(subject)
        End Sub
        Sub PopulateForm(ByVal warning As String)
            pPopUp.SetWarningsToEnableTo(False)
            pContainer.PopulateForm(warning)
        End Sub

        Sub ShowDialog()
            pPopUp.ShowDialog()
        End Sub

        Sub AddHandlerTo(ByVal yes As System.Action, ByVal no As System.Action)
            pContainer.actionYes = yes
            pContainer.actionNo = no
            ' Without a "no" action the popup keeps its default close state, in which every
            ' request to close the window is cancelled.
            If no Is Nothing Then Return
            ' Passing True makes the popup dismiss itself after running the "no" action when the
            ' window is closed, so closing the window counts as answering no.
            pPopUp.SetCloseAction(no, True)
        End Sub
    End Class
End Class
