''' <summary>
''' A modal yes/no box whose buttons close and dispose the form, then raise BotaoSimClicked or
''' BotaoNaoClicked, and finally detach every subscriber from both events. The FormClosing handler
''' cancels any close while canClose is false. Unless _MostraBotaoFechar was set true, only the two
''' buttons can close the window.
''' </summary>
Public Class MyYesOrNoMessageBox
    Inherits InovarMais.Core.Web.FormBase

    Public Event BotaoNaoClicked()   'Evento para o Não
    Public Event BotaoSimClicked()   'Evento para o Sim

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    Private canClose As Boolean                    ' Determina se o form se pode fechar ou não


    '======================================================
    'Propriedades
    '======================================================
    <System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property _TituloMensagem() As String
        Set(ByVal Value As String)
            Me.Text = Value.ToUpper
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property _ConteudoMensagem() As String
        Set(ByVal Value As String)
            Me.txtMsg.Text = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property _MostraBotaoFechar() As Boolean
        Set(ByVal Value As Boolean)
            ' When False, every request to close the window is cancelled, but the buttons still
            ' set canClose to true before closing.
            canClose = Value
        End Set
    End Property

    Private Sub BtNao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtNao.Click
        ' This is set before Close so that the FormClosing handler lets the close go through.
        canClose = True
        Me.Close()
        Me.Dispose()
        ' Subscribers run only after the form is already closed and disposed.
        RaiseEvent BotaoNaoClicked()
        ' Removes every subscriber from both events, so later raises of BotaoSimClicked or
        ' BotaoNaoClicked call nothing.
        DisposeHandlers()
    End Sub

    Private Sub BtSim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtSim.Click
        canClose = True
        Me.Close()
        Me.Dispose()
        RaiseEvent BotaoSimClicked()
        DisposeHandlers()
    End Sub


    Private Sub MyYesOrNoMessageBox_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If canClose = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DisposeHandlers()
        ' The event's backing field is Nothing when nobody has subscribed, so this check guards
        ' GetInvocationList against being called on Nothing.
        If Not BotaoNaoClickedEvent Is Nothing Then
            For Each handler As System.Delegate In BotaoNaoClickedEvent.GetInvocationList()
                RemoveHandler BotaoNaoClicked, DirectCast(handler, BotaoNaoClickedEventHandler)
            Next
        End If
        If Not BotaoSimClickedEvent Is Nothing Then
            ' Each subscriber is removed one at a time by casting it back to the event's delegate
            ' type, which RemoveHandler needs.
            For Each handler As System.Delegate In BotaoSimClickedEvent.GetInvocationList()
                RemoveHandler BotaoSimClicked, DirectCast(handler, BotaoSimClickedEventHandler)
            Next
        End If
    End Sub

End Class
