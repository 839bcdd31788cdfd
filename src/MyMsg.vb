' Static helpers that build and show modal dialogs: plain notices, a date-entry form, print
' confirmations and yes/no prompts. Each overload family fills in defaults (the SUBJECT title, the
' 320 by 205 size, no callbacks) and passes them to one full overload. That overload creates the
' form, sets its text and size, attaches the caller's callbacks to the form's events and then
' blocks in ShowDialog. A callback runs only if the form raises the matching event. The
' parameterised yes/no variants and the generic classes keep the callback and its argument in
' shared fields between the call and the click, so those fields hold only the latest call's
' values.
Imports System.ComponentModel
Imports InovarMais.Core.Extensions

Friend Class MyMsg

#Region "Private Constants"

    ''' <summary>
    ''' Default title for every dialog here.
    ''' </summary>
    Friend Const SUBJECT As String = "AVISO"
    ''' <summary>
    ''' Default form size for every overload that takes no width and height; the full W and YN
    ''' overloads assign it to the form's Width and Height.
    ''' </summary>
    Friend Const W_WIDTH As Integer = 320
    Friend Const W_HEIGHT As Integer = 205

#End Region


#Region "public static W functions"

    Friend Overloads Shared Sub W(body As String, subject As String)
        W(body, subject, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub W(body As String, closed As Action)
        W(body, SUBJECT, closed, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub W(body As String)
        W(body, SUBJECT, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub W(body As String, width As Integer, height As Integer)
        W(body, SUBJECT, Nothing, width, height)
    End Sub


    ''' <summary>
    ''' The MyWarnings members carry Description attributes, and GetDescription supplies the text
    ''' that is shown.
    ''' </summary>
    Friend Overloads Shared Sub W(body As MyWarnings)
        W(body.GetDescription(), SUBJECT, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    ''' <summary>
    ''' The args fill the description's placeholders. For example,
    ''' ForamImportadosXRegistosComSucesso with "12" gives "Foram importados 12 registo(s) com
    ''' sucesso." if the description text is returned. String.Format ignores extra args and throws
    ''' FormatException when a placeholder index has no matching arg.
    ''' </summary>
    Friend Overloads Shared Sub W(body As MyWarnings, ParamArray args As String())
        W(String.Format(body.GetDescription(), args), SUBJECT, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    ''' <summary>
    ''' Items are joined with the separator, so the default vbNewLine puts one item per line. An
    ''' empty sequence still shows a dialog with empty text, because W has no empty check, unlike
    ''' PrintYN.
    ''' </summary>
    Friend Overloads Shared Sub W(body As IEnumerable(Of String), Optional separator As String = vbNewLine)
        W(String.Join(separator, body), SUBJECT, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub W(body As String, subject As String, closed As Action)
        W(body, subject, closed, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' Full overload that every other W overload reaches. The closed handler is attached before
    ''' ShowDialog, which blocks until the form closes, so the callback runs as the dialog closes
    ''' and before this method returns. A null closed attaches nothing.
    ''' </summary>
    Friend Overloads Shared Sub W(body As String, subject As String, closed As Action, width As Integer, height As Integer)
        Dim m As New MyOwnMessageBox
        m.SetMessage(body)
        m.SetTitle(subject)
        m.Height = height
        m.Width = width
        ' The parameterless lambda adapts the Action to the FormClosed event through relaxed
        ' delegate conversion, dropping the sender and event args.
        If closed IsNot Nothing Then AddHandler m.FormClosed, Sub() closed.Invoke()
        m.ShowDialog()
    End Sub

#End Region


#Region "INSERE DATA"

    ''' <summary>
    ''' Defaults to isForced True and to today's date formatted by To_ddmmyyyy_ZeroPadded as the
    ''' preset value.
    ''' </summary>
    Friend Overloads Shared Sub [Date](action As Action(Of String))
        [Date](True, Now().To_ddmmyyyy_ZeroPadded(), action)
    End Sub


    Friend Overloads Shared Sub [Date](isForced As Boolean, action As Action(Of String))
        [Date](isForced, Now().To_ddmmyyyy_ZeroPadded(), action)
    End Sub


    ''' <summary>
    ''' The NovaData handler is attached before PopulateForm, so any NovaData raised while the form
    ''' is populated or shown is forwarded to action as a string. A null action attaches nothing,
    ''' and the form still opens.
    ''' </summary>
    Friend Overloads Shared Sub [Date](isForced As Boolean, [default] As String, action As Action(Of String))
        Dim m As New JInsereData
        If action IsNot Nothing Then AddHandler m.NovaData, Sub(d) action(d)
        m.PopulateForm(isForced, [default])
        m.ShowDialog()
    End Sub

#End Region


#Region "public static PrintYN functions"

    Public Overloads Shared Sub PrintYN(body As String, yes As Action)
        PrintYN(body, SUBJECT, yes, Nothing)
    End Sub


    Public Overloads Shared Sub PrintYN(body As String, yes As Action, no As Action)
        PrintYN(body, SUBJECT, yes, no)
    End Sub


    ''' <summary>
    ''' A null or empty body, as judged by NullOrEmpty, returns before any form is created, so
    ''' neither yes nor no runs. The shorter overloads pass Nothing for no, which AddHandlerTo
    ''' receives as given.
    ''' </summary>
    Public Overloads Shared Sub PrintYN(body As String, subject As String, yes As Action, no As Action)
        If body.NullOrEmpty() Then Return
        Dim PYN As New MyPrintYN.UI(subject)
        PYN.PopulateForm(body)
        PYN.AddHandlerTo(yes, no)
        PYN.ShowDialog()
    End Sub

#End Region


#Region "public static YN functions"

    ''' <summary>
    ''' The overloads in this region supply the defaults (SUBJECT, showCloseButton False unless
    ''' given, 320 by 205) and forward to the seven-argument overload below.
    ''' </summary>
    Friend Overloads Shared Sub YN(body As String, showCloseButton As Boolean, yes As Action, no As Action)
        YN(body, SUBJECT, showCloseButton, yes, no, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action)
        YN(body, subject, showCloseButton, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, showCloseButton As Boolean, yes As Action)
        YN(body, SUBJECT, showCloseButton, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, yes As Action)
        YN(body, subject, False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, yes As Action, no As Action)
        YN(body, subject, False, yes, no, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, yes As Action, no As Action, width As Integer, height As Integer)
        YN(body, subject, False, yes, no, width, height)
    End Sub

    Friend Overloads Shared Sub YN(body As String, yes As Action, no As Action)
        YN(body, SUBJECT, False, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, yes As Action)
        YN(body, SUBJECT, False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, yes As Action, width As Integer, height As Integer)
        YN(body, SUBJECT, False, yes, Nothing, width, height)
    End Sub

    Friend Overloads Shared Sub YN(body As MyWarnings, yes As Action)
        YN(body.GetDescription(), SUBJECT, False, yes, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action, no As Action)
        YN(body, subject, showCloseButton, yes, no, W_WIDTH, W_HEIGHT)
    End Sub

    ''' <summary>
    ''' Body, title and close-button flag are set on the form's fields before ShowDialog. Each
    ''' callback is wired only when it is non-null, so clicking a button with no callback runs
    ''' nothing here.
    ''' </summary>
    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action, no As Action, width As Integer, height As Integer)
        Dim m As New MyYesOrNoMessageBox
        m._ConteudoMensagem = body
        m._TituloMensagem = subject
        m._MostraBotaoFechar = showCloseButton
        m.Width = width
        m.Height = height
        If yes IsNot Nothing Then AddHandler m.BotaoSimClicked, Sub() yes.Invoke()
        If no IsNot Nothing Then AddHandler m.BotaoNaoClicked, Sub() no.Invoke()
        m.ShowDialog()
    End Sub

#End Region


#Region "public static YN function with parameters"

    Friend Overloads Shared Sub YN(body As String, showCloseButton As Boolean, yes As Action(Of Object), yes_param As Object, no As Action(Of Object), no_param As Object)
        YN(body, SUBJECT, showCloseButton, yes, yes_param, no, no_param, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action(Of Object), yes_param As Object)
        YN(body, subject, showCloseButton, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, showCloseButton As Boolean, yes As Action(Of Object), yes_param As Object)
        YN(body, SUBJECT, showCloseButton, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, subject As String, yes As Action(Of Object), yes_param As Object)
        YN(body, subject, False, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Object), yes_param As Object, no As Action(Of Object), no_param As Object)
        YN(body, SUBJECT, False, yes, yes_param, no, no_param, W_WIDTH, W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Object), yes_param As Object, no As Action(Of Object))
        YN(body, SUBJECT, False, yes, yes_param, no, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Object), yes_param As Object)
        YN(body, SUBJECT, False, yes, yes_param, Nothing, Nothing, W_WIDTH, W_HEIGHT)
    End Sub

    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Object), yes_param As Object, width As Integer, height As Integer)
        YN(body, SUBJECT, False, yes, yes_param, Nothing, Nothing, width, height)
    End Sub

    ''' <summary>
    ''' The handlers are method references with no closure over the arguments. For that reason the
    ''' callbacks and their arguments are stored in shared fields first, and InvokeYesMethod and
    ''' InvokeNoMethod read them at click time. The fields are never cleared here, so they keep
    ''' referencing the last callbacks and arguments until the next call to this overload.
    ''' </summary>
    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action(Of Object), yes_param As Object, no As Action(Of Object), no_param As Object, width As Integer, height As Integer)
        _yes = yes
        _no = no
        _yes_param = yes_param
        _no_param = no_param

        Dim m As New MyYesOrNoMessageBox
        m._ConteudoMensagem = body
        m._TituloMensagem = subject
        m._MostraBotaoFechar = showCloseButton
        m.Width = width
        m.Height = height

        ' Wiring depends on yes being non-null, so InvokeYesMethod never calls a null _yes for
        ' this dialog.
        If yes IsNot Nothing Then AddHandler m.BotaoSimClicked, AddressOf InvokeYesMethod
        If no IsNot Nothing Then AddHandler m.BotaoNaoClicked, AddressOf InvokeNoMethod

        m.ShowDialog()
    End Sub


    ''' <summary>
    ''' Passes the stored argument to the stored callback. For example, yes_param 42 leads to
    ''' _yes(42).
    ''' </summary>
    Private Shared Sub InvokeYesMethod()
        _yes.Invoke(_yes_param)
    End Sub


    Private Shared Sub InvokeNoMethod()
        _no.Invoke(_no_param)
    End Sub

#End Region


#Region "private static variables"

    ''' <summary>
    ''' Shared by every caller of the parameterised YN overloads, and written only by the
    ''' nine-argument overload.
    ''' </summary>
    Private Shared _yes As Action(Of Object)
    Private Shared _no As Action(Of Object)
    Private Shared _yes_param As Object
    Private Shared _no_param As Object

#End Region


#Region "public enum MyWarnings"

    ''' <summary>
    ''' Predefined Portuguese messages. Their Description text is what W and YN display, and the {0}
    ''' placeholder in ForamImportadosXRegistosComSucesso is filled by the ParamArray overload of W.
    ''' </summary>
    Friend Enum MyWarnings
        <Description("Não selecionou a turma.")> NaoSelecionouATurma
        <Description("Não selecionou o(a) aluno(a).")> NaoSelecionouOAluno
        <Description("Não existem registos para imprimir.")> NaoExistemRegistosParaImprimir
        <Description("Dados gravados com sucesso.")> DadosGravadosComSucesso
        <Description("Foram importados {0} registo(s) com sucesso.")> ForamImportadosXRegistosComSucesso
        <Description("Ainda não existe informação sobre o estágio deste(a) aluno(a).")> FaltaDeInformacaoSobreEstagioDoAluno
        <Description("Aplicar alterações em todas as turmas do mesmo nível?")> AplicarAlteracoesTurmasMesmoNivel
        <Description("Não selecionou o(a) docente.")> NaoSelecionouODocente
        <Description("Não selecionou a empresa.")> NaoSelecionouAEmpresa
        <Description("Não selecionou a disciplina.")> NaoSelecionouADisciplina
        <Description("O relatório só está disponível para o 3.º período.")> ORelatorioSoEstaDisponivelParaO3oPeriodo
    End Enum

#End Region

End Class


''' <summary>
''' Typed variant of the print confirmation with a yes callback only. Each closed generic type, such
''' as MyMsg(Of String) or MyMsg(Of Integer), has its own copy of the shared fields.
''' </summary>
Friend Class MyMsg(Of Ty)

#Region "private static variables"

    Private Shared yes_action As Action(Of Ty)
    Private Shared yes_action_param As Ty

#End Region


#Region "public static PrintYN function"

    Public Overloads Shared Sub PrintYN(body As String, yes As Action(Of Ty), yes_param As Ty)
        PrintYN(body, MyMsg.SUBJECT, yes, yes_param)
    End Sub

    ''' <summary>
    ''' The empty-body check returns before the fields are touched, so earlier stored values stay as
    ''' they were. Only InvokeYes is wired, and Nothing is passed for the no side.
    ''' </summary>
    Public Overloads Shared Sub PrintYN(body As String, subject As String, yes As Action(Of Ty), yes_param As Ty)
        If body.NullOrEmpty() Then Return

        yes_action = yes
        yes_action_param = yes_param

        Dim PYN As New MyPrintYN.UI(subject)
        PYN.PopulateForm(body)
        PYN.AddHandlerTo(AddressOf InvokeYes, Nothing)
        PYN.ShowDialog()
    End Sub

#End Region


#Region "private static Invoke functions"

    ''' <summary>
    ''' After the callback runs, both fields are reset. For a value type Ty, Nothing resets
    ''' yes_action_param to Ty's default, for example 0 for Integer.
    ''' </summary>
    Private Shared Sub InvokeYes()
        yes_action.Invoke(yes_action_param)

        yes_action = Nothing
        yes_action_param = Nothing
    End Sub

#End Region

End Class


''' <summary>
''' Typed yes/no variant in which each answer has its own callback and argument type. PrintYN and YN
''' here share one set of shared fields per closed generic type.
''' </summary>
Friend Class MyMsg(Of Ty, Tn)

#Region "private static variables"

    Private Shared yes_action As Action(Of Ty)
    Private Shared yes_action_param As Ty
    Private Shared no_action As Action(Of Tn)
    Private Shared no_action_param As Tn

#End Region


#Region "public static PrintYN function"

    Public Overloads Shared Sub PrintYN(body As String, yes As Action(Of Ty), yes_param As Ty, no As Action(Of Tn), no_param As Tn)
        PrintYN(body, MyMsg.SUBJECT, yes, yes_param, no, no_param)
    End Sub

    ''' <summary>
    ''' All four values are stored before the form is built, and both InvokeYes and InvokeNo are
    ''' passed to AddHandlerTo whatever the callbacks are.
    ''' </summary>
    Public Overloads Shared Sub PrintYN(body As String, subject As String, yes As Action(Of Ty), yes_param As Ty, no As Action(Of Tn), no_param As Tn)
        If body.NullOrEmpty() Then Return

        yes_action = yes
        yes_action_param = yes_param
        no_action = no
        no_action_param = no_param

        Dim PYN As New MyPrintYN.UI(subject)
        PYN.PopulateForm(body)
        PYN.AddHandlerTo(AddressOf InvokeYes, AddressOf InvokeNo)
        PYN.ShowDialog()
    End Sub

#End Region


#Region "private static Invoke functions"

    ''' <summary>
    ''' Runs the stored yes callback and then clears it and its argument, so a later dialog of this
    ''' closed type starts from cleared values.
    ''' </summary>
    Private Shared Sub InvokeYes()
        yes_action.Invoke(yes_action_param)

        yes_action = Nothing
        yes_action_param = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors InvokeYes for the no side, clearing no_action and no_action_param after the call.
    ''' </summary>
    Private Shared Sub InvokeNo()
        no_action.Invoke(no_action_param)

        no_action = Nothing
        no_action_param = Nothing
    End Sub

#End Region


#Region "private static YN function"

    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Ty), yes_param As Ty)
        YN(body, MyMsg.SUBJECT, False, yes, yes_param, Nothing, Nothing, MyMsg.W_WIDTH, MyMsg.W_HEIGHT)
    End Sub


    Friend Overloads Shared Sub YN(body As String, yes As Action(Of Ty), yes_param As Ty, no As Action(Of Tn), no_param As Tn)
        YN(body, MyMsg.SUBJECT, False, yes, yes_param, no, no_param, MyMsg.W_WIDTH, MyMsg.W_HEIGHT)
    End Sub


    ''' <summary>
    ''' Same form setup as the non-generic full YN. It writes the same shared fields as PrintYN in
    ''' this class, and unlike the non-generic version, InvokeYes and InvokeNo clear them after a
    ''' click. Each handler is wired only when its callback is non-null.
    ''' </summary>
    Friend Overloads Shared Sub YN(body As String, subject As String, showCloseButton As Boolean, yes As Action(Of Ty), yes_param As Ty, no As Action(Of Tn), no_param As Tn, width As Integer, height As Integer)
        yes_action = yes
        no_action = no
        yes_action_param = yes_param
        no_action_param = no_param

        Dim m As New MyYesOrNoMessageBox
        m._ConteudoMensagem = body
        m._TituloMensagem = subject
        m._MostraBotaoFechar = showCloseButton
        m.Width = width
        m.Height = height

        If yes IsNot Nothing Then AddHandler m.BotaoSimClicked, AddressOf InvokeYes
        If no IsNot Nothing Then AddHandler m.BotaoNaoClicked, AddressOf InvokeNo

        m.ShowDialog()
    End Sub

#End Region

End Class
