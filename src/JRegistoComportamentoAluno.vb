' Shows a modal editor for one aluno's comportamento record, with the editing and saving done by
' the embedded ComportamentoControl. A caller picks a PopulateForm overload, and each overload
' runs Initialize, fills the control, then turns dirty warnings back on. Load registers btnSave as
' the warning control and hooks the form's controls for change tracking. A successful save runs
' OnSaveAction and closes the form. Every close then reports _saved through OnSaveOrCloseAction.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Gateways
Imports InovarMais.Web.SharedObjects
Imports InovarMais.Web.UserControls
Imports InovarMais.Web
Imports InovarMais.Core.Web
Imports InovarMais.Core.BibliotecaFuncoes
Imports InovarMais.UserManagement
Imports InovarServices
Imports InovarMais.Core.Shared

Public Class JRegistoComportamentoAluno
    Inherits FormBase

    Private _dirtyWarning As New WarningOnDirty
    Public OnSaveAction As Action
    Public OnSaveOrCloseAction As Action(Of Boolean)
    ''' <summary>
    ''' Becomes True only when ComportamentoControl.Save succeeds, so a form closed without saving
    ''' reports False.
    ''' </summary>
    Private _saved As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Overloads Sub PopulateForm(ByVal appItem As AppItem, ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal pkAluno As Integer, ByVal pkMatricula As Integer, pkDisciplina As Integer, appConfig As MyApplicationHelper)

        Initialize(pkAluno)

        Me.ComportamentoControl.PopulateForm(appItem, pkTurma, pkProfessor, pkAluno, pkMatricula, pkDisciplina, appConfig)

        ' Warnings stay off while the control is filled and switch on only afterwards.
        _dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Public Overloads Sub PopulateForm(ByVal appItem As AppItem, ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal pkAluno As Integer, ByVal pkMatricula As Integer, pkDisciplina As Integer, data As Date, horaInicio As String, horaTermo As String, appConfig As MyApplicationHelper)

        Initialize(pkAluno)

        Me.ComportamentoControl.PopulateForm(appItem, pkTurma, pkProfessor, pkAluno, pkMatricula, pkDisciplina, data, horaInicio, horaTermo, appConfig)

        _dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Public Overloads Sub PopulateForm(pkTurma As Integer, pkProfessor As Integer, comportamento As InovarServices.DALDTOs.DTOComportamentoAluno, appConfig As MyApplicationHelper)
        ' This overload takes the aluno key from the DTO's FK_Aluno and not from a separate
        ' parameter.
        Initialize(comportamento.FK_Aluno)
        Me.ComportamentoControl.PopulateForm(pkTurma, pkProfessor, comportamento, appConfig)
        _dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub Initialize(ByVal pkAluno As Integer)
        _dirtyWarning.SetWarningsToEnableTo(False)
        _dirtyWarning.SetOriginalWarningControlTemplate()

        Dim aluno As InovarDal.DALIDENT.IdentAluno = New InovarServices.GLOBAL_.AlunoService().DaDadosAlunoPeloPK(pkAluno)
        ' Uses &= to append, so each call adds a suffix such as " (123 - Nome)" to the existing
        ' title.
        Me.Text &= " (" & aluno.NumeroProcesso & " - " & aluno.Nome & ")"


    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

        Me.Dispose()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        _saved = ComportamentoControl.Save()

        ' A failed save leaves the form open and skips OnSaveAction.
        If (_saved = False) Then Exit Sub

        If (OnSaveAction IsNot Nothing) Then
            OnSaveAction.Invoke()
        End If

        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one after a successful save.
    ''' </summary>
    Private Sub JRegistoComportamentoAluno_FormClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        If (OnSaveOrCloseAction IsNot Nothing) Then
            OnSaveOrCloseAction.Invoke(_saved)
        End If
    End Sub
    Private Sub JRegistoComportamentoAluno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        _dirtyWarning.SetWarningControl(Me.btnSave)
        _dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

End Class
