Imports System.ComponentModel
Imports InovarMais.Core.Bus
Imports InovarMais.Core.Web
Imports InovarServices
Friend Class MyPopUp
    Inherits FormBase
    Implements InovarMais.Core.Bus.IHandle(Of MyPopUp.MsgToDismiss)
#Region " Managed Class Code "

    Private Const BORDER_SIZE As Integer = 10
    Private pWhenClose As System.Action
    Private pWhenSave As System.Action
    Private pCloseUIAfterInvokeSave As Boolean
    Private pCloseUIAfterInvokeClose As Boolean
    Private pCanCloseMe As Boolean

    Private dirtyByWarning As WarningOnDirty = New WarningOnDirty

    Public Sub New(ByVal container As Gizmox.WebGUI.Forms.UserControl)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Skip remaining code when in design mode
        If Me.IsInDesignMode Then Return

        ' Configura o tamanho do ecrã de acordo com as dimensões do "container"
        Size = New Size(BORDER_SIZE + container.Width + BORDER_SIZE, BORDER_SIZE + container.Height + BORDER_SIZE + btnSave.Height)
        ' Acrescenta o "container" à janela
        Controls.Add(container)
        container.Location = New Point(BORDER_SIZE, BORDER_SIZE)
        ' Reconstruir renderização
        Update()
        ' Regista o handler para no futuro ser avisado através da "bus", que foi pedido para fechar
        Bus.Register(Of MyPopUp.MsgToDismiss)(Me)

        ' This runs after the container is added to Controls, so the container is already among
        ' the controls handed to the dirty watcher.
        InitialiseWatchingToDirty()
    End Sub

#End Region

    ''' <summary>
    ''' Define o título da janela (representativo do propósito da mesma)
    ''' </summary>
    ''' <remarks>Só tem impacto antes da invocação do método: ShowDialog</remarks>
    Public Sub SetTitle(ByVal title As String)
        ' Throws if title is Nothing. Upper-casing happens before trimming.
        Text = title.ToUpper().Trim()
    End Sub

    ''' <summary>
    ''' Define como a janela deve comportar-se, quando solicitado que a mesma seja fechada
    ''' <para>Sem indicação de acção alguma. A janela auto-destruir-se-á quando invocar publish(MyPopUp.MsgToDismiss)</para>
    ''' </summary>
    Public Sub SetCloseAction()
        ' The close request runs Dismiss itself as the close action.
        SetCloseAction(AddressOf Dismiss)
    End Sub

    ''' <summary>
    ''' Define como a janela deve comportar-se, quando solicitado que a mesma seja fechada
    ''' </summary>
    ''' <param name="whenClose">Acção a executar sempre que o utilizador solicita o fecho da janela</param>
    ''' <remarks>Só tem impacto antes da invocação do método: ShowDialog</remarks>
    Public Sub SetCloseAction(ByVal whenClose As System.Action, Optional ByVal closeAfterInvokeClose As Boolean = False)
        pWhenClose = whenClose
        ' Passing Nothing leaves pCanCloseMe False, so every close request is cancelled.
        pCanCloseMe = whenClose IsNot Nothing
        pCloseUIAfterInvokeClose = closeAfterInvokeClose
    End Sub


    ''' <summary>
    ''' Define a acção a executar sempre que o utilizador clica sobre o botão guardar
    ''' </summary>
    ''' <param name="whenSave">Acção a realizar no botão guardar. Se for Nothing o botão fica invisível</param>
    ''' <remarks>Só tem impacto antes da invocação do método: ShowDialog</remarks>
    Public Sub SetSaveAction(ByVal whenSave As System.Action, Optional ByVal closeAfterInvokeSave As Boolean = False)
        pWhenSave = whenSave
        ' Hides the save button when there is no save action.
        btnSave.Visible = whenSave IsNot Nothing
        pCloseUIAfterInvokeSave = closeAfterInvokeSave
    End Sub

    Public Sub Dismiss()
        ' The FormClosing handler is detached before Close, so this close does not re-enter
        ' MyPopUp_FormClosing. That handler would run the close action again, call Dismiss again,
        ' or cancel the close.
        RemoveHandler FormClosing, AddressOf MyPopUp_FormClosing
        pWhenClose = Nothing
        pWhenSave = Nothing
        DisposeChildren(CType(Me, Gizmox.WebGUI.Forms.Control))
        Close()
        Dispose()
    End Sub

    Public ReadOnly Property Identity As String Implements InovarMais.Core.Bus.IHandle(Of MyPopUp.MsgToDismiss).Identity
        Get
            Return SessionId
        End Get
    End Property

    ''' <summary>
    ''' Every registered popup in the session reacts without checking SessionId. This relies on only
    ''' one popup existing at a time.
    ''' </summary>
    Public Sub React(ByVal message As MsgToDismiss) Implements InovarMais.Core.Bus.IHandle(Of MyPopUp.MsgToDismiss).React
        ' Enquanto esta classe trabalha com numa página contínua, pode ser instanciada
        ' mais de um vez (em simultâneo). Todas elas estão à escuta da mesma mensagem.
        ' No entanto, de todas elas, apenas uma foi efectivamente solicitada (console da página contínua).
        ' Em Resultado, quando cada uma delas reagir à mensagem, estará a colocar pedidos de desregito.
        ' O "SessionId" deve ser inspeccionada para distinguir as janelas a destruir daquelas que o devem ser.
        ' Isto não acontece neste caso porque não é possível instanciar mais de um exemplar do PoPUp.
        Dismiss()
    End Sub

    Public Function IsDirty() As Boolean
        ' Reports not dirty when no watcher exists.
        If dirtyByWarning Is Nothing Then Return False
        Return dirtyByWarning.IsInEditMode()
    End Function

    Public Sub SetWarningsToEnableTo(status As Boolean)
        dirtyByWarning.SetWarningsToEnableTo(status)
    End Sub

#Region " Own handlers"
    ''' <summary>
    ''' The window closes only when a close action exists and was set to close the UI. Otherwise the
    ''' request is cancelled, and only Dismiss can close the window.
    ''' </summary>
    Private Sub MyPopUp_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If pCanCloseMe AndAlso Not pWhenClose Is Nothing Then
            pWhenClose.Invoke()
            If pCloseUIAfterInvokeClose Then
                Dismiss()
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub
#End Region
#Region " Buttons handlers "
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If pWhenSave Is Nothing Then Return
        pWhenSave.Invoke()
        ' Closes after saving only if the caller asked for it. Otherwise the window stays open.
        If (pCloseUIAfterInvokeSave) Then
            Dismiss()
        End If
    End Sub
#End Region

#Region " Private "
    Private Sub InitialiseWatchingToDirty()
        dirtyByWarning.SetControlsToHandlerWhenDirty(Me)
        dirtyByWarning.SetWarningControl(btnSave)
    End Sub

#End Region

    Public Class MsgToDismiss
        Inherits InovarMais.Core.Bus.MessageBase
        Public Sub New(ByVal source As String)
            MyBase.New(source)
        End Sub
    End Class
End Class
