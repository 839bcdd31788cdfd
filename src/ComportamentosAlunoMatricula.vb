' A user control that lists a student enrolment's behaviour records in a grid and lets teachers
' add, edit and delete them, email them to the guardian, and mark them visible to the guardian.
' PopulateForm stores the context, fills the grid from ComportamentoAlunoService, lays out the
' columns and buttons, and then applies access rights, so it must run before any grid or button
' event. Each grid row keeps its DTOComportamentoAluno in Tag. The click, double-click and delete
' handlers read that DTO and go back through PreencheTabelaComportamento or the service. SetConf,
' when called before PopulateForm, limits which buttons and edits are available.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices

Public Class ComportamentosAlunoMatricula
    ''' <summary>
    ''' Access rights set through SetConf; while it stays Nothing, DefineAcesso leaves the buttons
    ''' and double-click editing as they are.
    ''' </summary>
    Private _confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso
    ''' <summary>
    ''' Optional callback from PopulateForm, run after a behaviour has been emailed and the grid
    ''' reloaded.
    ''' </summary>
    Private _onComportamentoEnviadoEmail As Action
    Private _service As New GLOBAL_.ComportamentoAlunoService

#Region "Public Methods"

#Region "Método PopulateForm"
    ''' <summary>
    ''' Context copied in by PopulateForm and read by every handler; _isDT switches on the
    ''' class-director features (email column, EE checkbox saving, editing other teachers' records).
    ''' </summary>
    Private _appConfig As MyApplicationHelper
    Private _isDT As Boolean
    Private _pkTurma As Int32
    Private _pkProfessor As Int32
    Private _pkMatricula As Integer
    Private _pkAluno As Integer
    Private _pkDisciplina As Integer
    Private _edicaoAtiva As Boolean
    Private _appItem As InovarMais.Core.Shared.AppItem

    Public Sub PopulateForm(appItem As InovarMais.Core.Shared.AppItem, pkTurma As Integer, pkProfessor As Integer,
                            pkMatricula As Integer, pkAluno As Integer, pkDisciplina As Integer,
                            edicaoAtiva As Boolean, appConfig As MyApplicationHelper, isDT As Boolean,
                            Optional onComportamentoEnviadoEmail As Action = Nothing)
        _appItem = appItem
        _pkTurma = pkTurma
        _pkProfessor = pkProfessor
        _pkMatricula = pkMatricula
        _pkAluno = pkAluno
        _pkDisciplina = pkDisciplina
        _edicaoAtiva = edicaoAtiva
        _appConfig = appConfig
        _isDT = isDT
        _onComportamentoEnviadoEmail = onComportamentoEnviadoEmail

        PreencheTabelaComportamento()
        AjustaColunasRegistoComportamentalEBotoes()
        ' The EE checkbox is editable only by a class director while editing is active: the
        ' click handler saves it for class directors only.
        dgtchkEE.ReadOnly = Not edicaoAtiva OrElse Not isDT
        DefineAcesso()
    End Sub
#End Region

    Public Sub Clean()
        DGRegistoComportamento.Clear()
    End Sub

#End Region

#Region "Methods Form"
    Private Sub AjustaColunasRegistoComportamentalEBotoes()
        ' The current visibility is tested first so that repeated PopulateForm calls do not shrink
        ' or widen the behaviour column more than once; the total grid width stays the same.
        If _isDT AndAlso dgtEmail.Visible = False Then
            dgtEmail.Visible = True
            dgtComportamento.Width -= dgtEmail.Width
        ElseIf _isDT = False AndAlso dgtEmail.Visible = True Then
            dgtEmail.Visible = False
            dgtComportamento.Width += dgtEmail.Width
        End If

        'Ajusta Botões
        Dim columnsWidth As Integer = 0
        ' Adds up the widths of the columns up to and including dgtProfessor to find that column's
        ' right edge. With widths 300, 60, 80 and 120 the edge is at 560, so 30-pixel buttons are
        ' placed at Left 500 and 530.
        For Each col As DataGridViewColumn In DGRegistoComportamento.Columns
            If col.Index > Me.dgtProfessor.Index Then Exit For
            columnsWidth += col.Width
        Next

        btNovoRegistoComportamental.Left = columnsWidth - btNovoRegistoComportamental.Width - btApagarRegistoComportamental.Width
        btApagarRegistoComportamental.Left = columnsWidth - btApagarRegistoComportamental.Width
    End Sub

    Private Sub PreencheTabelaComportamento()
        ' Clears the grid before reloading, so this method also serves as the refresh after
        ' saving, emailing or editing.
        Clean()

        Dim lst = _service.GetComportamentosAluno(_appItem, _pkMatricula, Nothing, Nothing, False, Nothing)
        For Each registo In lst
            Dim professor As String = registo.ProfessorNomeReduzido & vbNewLine & "(" & registo.Nome_Disciplina & ")"
            Dim rowId = DGRegistoComportamento.Rows.Add
            DGRegistoComportamento.AddValue(rowId, dgtComportamento.Index, registo.Comportamento)
            DGRegistoComportamento.AddValue(rowId, dgtGrauComportamento.Index, registo.Grau)
            DGRegistoComportamento.AddValue(rowId, dgtDataComportamento.Index, registo.Data.To_ddmmyyyy_ZeroPadded)
            DGRegistoComportamento.AddValue(rowId, dgtProfessor.Index, professor)
            DGRegistoComportamento.AddValue(rowId, dgtchkEE.Index, registo.DisponivelEE)
            ' The email column shows a fixed "@" marker whose colour (set below) tells whether the
            ' record was already sent.
            DGRegistoComportamento.AddValue(rowId, dgtEmail.Index, "@")

            Dim row = DGRegistoComportamento.Rows(rowId)
            ' The DTO kept in Tag is what the click, double-click and delete handlers read back.
            row.Tag = registo

            ' Rows with no degree value get no colouring or bold font.
            If row.Cells(dgtGrauComportamento.Index).Value Is DBNull.Value Then
                'Sem comportamento
            Else
                ' Fk_RegistoDT of 0 means the record has not yet been sent to the guardian
                ' (green); a positive value means it was sent (red), matching the resend prompt in
                ' the cell click.
                If registo.Fk_RegistoDT = 0 Then
                    row.Cells(dgtEmail.Name).Style.ForeColor = Color.Green
                Else
                    row.Cells(dgtEmail.Name).Style.ForeColor = Color.Red
                End If

                ' Degrees 1 to 6 map to progressively darker blues; any other value only resets
                ' the row background.
                Select Case registo.Grau
                    Case 1
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.LightSteelBlue
                    Case 2
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.CornflowerBlue
                    Case 3
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.SteelBlue
                    Case 4
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.RoyalBlue
                    Case 5
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.MediumBlue
                    Case 6
                        row.Cells(dgtGrauComportamento.Index).Style.ForeColor = Color.MidnightBlue
                    Case Else
                        row.DefaultCellStyle.BackColor = Color.Transparent
                End Select

                row.Cells(dgtGrauComportamento.Name).Style.Font = New Font("Tahoma", 10, FontStyle.Bold)
            End If
        Next

        ' Wrapping is needed because the teacher cell holds two lines, name then subject; the rows
        ' are then resized to fit.
        DGRegistoComportamento.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGRegistoComportamento.AutoResizeRows()
    End Sub

    Private Sub btNovoRegistoComportamental_Click(sender As Object, e As EventArgs) Handles btNovoRegistoComportamental.Click
        Dim frmRegisto As New JRegistoComportamentoAluno

        ' Passing the reload as the save callback refreshes this grid once the record form saves.
        frmRegisto.OnSaveAction = New Action(AddressOf PreencheTabelaComportamento)

        frmRegisto.ShowDialog()
        frmRegisto.PopulateForm(_appItem, _pkTurma, _pkProfessor, _pkAluno, _pkMatricula, _pkDisciplina, _appConfig)
    End Sub

    Private Sub DGRegistoComportamento_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRegistoComportamento.CellClick
        If DGRegistoComportamento.SkipCellClick(e) Then Return

        ' Gets the DTO stored in the clicked row's Tag.
        Dim cComportamento = DGRegistoComportamento.CurrentTag(Of DALDTOs.DTOComportamentoAluno)(e.RowIndex)

        ' Any valid cell click enables delete, for class directors and other teachers alike.
        btApagarRegistoComportamental.Enabled = True

        ' For users who are not class directors the click ends here, so the email and EE columns
        ' do nothing for them.
        If Not _isDT Then Return

        If e.ColumnIndex = dgtEmail.Index Then
            ' A record already sent asks for confirmation first and names the recipients. When the
            ' recipient list is empty it falls back to the guardian wording. The DTO is passed on
            ' to the send routine through the Yes/No prompt.
            If cComportamento.Fk_RegistoDT > 0 Then
                Dim profService As New EnsinoBasico.ProfessorService
                Dim nome As String = profService.ListarDestinatariosDoRegistoDT(cComportamento.Fk_RegistoDT)
                If nome = "" Then nome = "o encarregado de educação"
                MyMsg(Of DALDTOs.DTOComportamentoAluno, DALDTOs.DTOComportamentoAluno).YN(
                    "Este comportamento já foi enviado para " & nome & "." & vbNewLine & "Deseja enviar novamente?",
                    AddressOf SendStudentBehaviorToResponsable, cComportamento)
            Else
                SendStudentBehaviorToResponsable(cComportamento)
            End If
        End If

        If e.ColumnIndex = dgtchkEE.Index Then
            ' Saves the checkbox cell's value and copies it into the DTO, so the double-click and
            ' delete checks see the new state without a reload.
            Dim dispEe As Boolean = DGRegistoComportamento.Item(dgtchkEE.Index, e.RowIndex).Value
            _service.GravaDisponibilidadeDoComportamentoParaEncarregadoEducacao(
                cComportamento.Pk_MatriculaComportamentoAluno, dispEe, _appConfig.User_Nome, General.GetCallerIP(Me)
            )
            cComportamento.DisponivelEE = dispEe
        End If
    End Sub

    Private Sub SendStudentBehaviorToResponsable(comportamento As DALDTOs.DTOComportamentoAluno)
        ' Reloads after sending so the "@" colour reflects the new Fk_RegistoDT, then notifies the
        ' owner if a callback was given.
        EnviaEmailParaEE(comportamento)
        PreencheTabelaComportamento()
        If _onComportamentoEnviadoEmail IsNot Nothing Then
            _onComportamentoEnviadoEmail()
        End If
    End Sub

    Private Sub EnviaEmailParaEE(comportamento As DALDTOs.DTOComportamentoAluno)
        With _appConfig
            ' The service returns an error text; an empty string means the email went out.
            Dim erro As String = _service.EnviaEmailParaEE(comportamento, _pkProfessor, .ConfigEmail.Escola_Email, .ConfigEmail.EmailSMTP,
                                                              .ConfigEmail.EmailLoginSMTP, .ConfigEmail.EmailPasswSMTP, .ConfigEmail.EmailPortaSMTP,
                                                              .ConfigEmail.EmailEnableSSL, .User_IdUtilizador, .User_TipoUtilizador, .User_Nome,
                                                              General.GetCallerIP(Me))
            If erro <> "" Then
                MyMsg.W(String.Join(vbNewLine, "Não foi possível enviar o email.",
                                    "Por favor tente novamente mais tarde.",
                                    erro))
            Else
                MyMsg.W("Email enviado com sucesso!")
            End If
        End With
    End Sub

    Private Sub DGRegistoComportamento_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGRegistoComportamento.CellDoubleClick
        If DGRegistoComportamento.SkipCellClick(e) Then Return

        Dim cComportamento = DGRegistoComportamento.CurrentTag(Of DALDTOs.DTOComportamentoAluno)(e.RowIndex)

        ' Records already sent to the guardian or made visible to the guardian are silently not
        ' editable here. The ownership check is the only one that shows a message.
        If cComportamento.Fk_RegistoDT > 0 Then Exit Sub 'Não editável aqui
        If cComportamento.DisponivelEE Then Exit Sub
        If Not VerificaSePodeMexerNoComportamento(cComportamento.Fk_Professor, _pkProfessor) Then Exit Sub

        Dim frmRegisto As New JRegistoComportamentoAluno
        frmRegisto.OnSaveAction = New Action(AddressOf PreencheTabelaComportamento)
        frmRegisto.ShowDialog()
        frmRegisto.PopulateForm(_pkTurma, _pkProfessor, cComportamento, _appConfig)

        btApagarRegistoComportamental.Enabled = True
    End Sub

    Private Sub btApagarRegistoComportamental_Click(sender As Object, e As EventArgs) Handles btApagarRegistoComportamental.Click
        ' Nothing happens without a selected row; the DTO is then taken from the current row.
        If DGRegistoComportamento.CurrentRow Is Nothing Then Exit Sub
        Dim comp = DGRegistoComportamento.CurrentTag(Of DALDTOs.DTOComportamentoAluno)(-1)

        ' Ownership is checked first. Full control then overrides the guardian-knowledge block,
        ' but no setting overrides the link to a disciplinary action.
        If Not VerificaSePodeMexerNoComportamento(comp.Fk_Professor, _pkProfessor) Then Exit Sub

        If comp.Fk_RegistoDT > 0 OrElse comp.DisponivelEE Then
            If Not _appConfig.ConfigExtra.ComportAlunoMatric_ControloTotal Then
                MyMsg.W("Não é possível apagar este comportamento porque foi dado conhecimento do mesmo ao encarregado de educação.")
                Exit Sub
            End If
        End If
        If comp.FK_RegistoDisciplinar > 0 Then
            MyMsg.W("Não é possível apagar este comportamento porque já está associado a uma ação disciplinar.")
            Exit Sub
        End If

        Dim appendMsg As String = "Apagar o comportamento selecionado?"
        ' Records already forwarded to the direction get an extra warning, because
        ' ApagaComportamento will send a deletion notice.
        If comp.ConhecimentoDirecao Then
            appendMsg &= Environment.NewLine & "Atenção: Este registo já foi encaminhado para a direção e ao apagar o mesmo será enviada uma nova notificação."
        End If

        MyMsg.YN(appendMsg, AddressOf ApagaComportamento)
    End Sub

    Private Sub ApagaComportamento()
        ' Reads the selected row again when the user confirms, so the selection must not change
        ' between the prompt in btApagarRegistoComportamental_Click and the answer.
        Dim cComportamento = DGRegistoComportamento.CurrentTag(Of DALDTOs.DTOComportamentoAluno)(-1)

        ' The record is deleted in the service before the direction email is attempted, so an
        ' email failure does not undo the deletion. The row is then removed locally instead of
        ' reloading the grid.
        _service.ApagaComportamentoAluno(cComportamento.Pk_MatriculaComportamentoAluno, _appConfig.User_Nome, General.GetCallerIP(Me))
        If cComportamento.ConhecimentoDirecao Then
            ApagaComportamento_EmailDirecao(cComportamento)
        End If
        DGRegistoComportamento.Rows.Remove(DGRegistoComportamento.CurrentRow)
        DGRegistoComportamento.Update()
        btApagarRegistoComportamental.Enabled = False
    End Sub

    Private Sub ApagaComportamento_EmailDirecao(comp As DALDTOs.DTOComportamentoAluno)
        ' Flags the notice as a deletion (IsDeleted True, IsNew False) with no current record
        ' object. HoraFim is taken from the DTO's HoraTermo.
        Dim valuesEmailDirecao = New GLOBAL_.DTOComportamentoEmailDirecao With {
            .CComportamento = Nothing,
            .Comportamento = comp.Comportamento,
            .DataOcorrencia = comp.Data,
            .EmailEnableSSL = _appConfig.ConfigEmail.EmailEnableSSL,
            .EmailSMTP = _appConfig.ConfigEmail.EmailSMTP,
            .EmailLoginSMTP = _appConfig.ConfigEmail.EmailLoginSMTP,
            .EmailPasswSMTP = _appConfig.ConfigEmail.EmailPasswSMTP,
            .EmailPortaSMTP = _appConfig.ConfigEmail.EmailPortaSMTP,
            .Grau = comp.Grau,
            .HoraInicio = comp.HoraInicio,
            .HoraFim = comp.HoraTermo,
            .IsDeleted = True,
            .IsNew = False,
            .NomeUser = _appConfig.User_Nome,
            .PkDisciplina = _pkDisciplina,
            .PkMatricula = _pkMatricula,
            .PkTurma = _pkTurma,
            .AppItem = _appItem
        }

        ' An error is only reported to the user; it is not retried.
        Dim ErrorMsg As String = _service.SendEmailToDirecao(valuesEmailDirecao)

        If Not String.IsNullOrEmpty(ErrorMsg) Then
            MyMsg.W(String.Join(Environment.NewLine,
                                "Não foi possível enviar o email.",
                                "Por favor tente novamente mais tarde.",
                                ErrorMsg))
        End If
    End Sub

    ''' <summary>
    ''' Checks in order: full control, then class director, then the record's teacher must equal the
    ''' current one. For example, record teacher 12 and current teacher 15, with neither override,
    ''' gives a warning and False.
    ''' </summary>
    Private Function VerificaSePodeMexerNoComportamento(pkProf As Integer, cPkProf As Integer) As Boolean
        If _appConfig.ConfigExtra.ComportAlunoMatric_ControloTotal Then Return True
        If _isDT Then Return True 'Todos os DT podem mexer em todos os comportamentos
        If pkProf <> cPkProf Then
            MyMsg.W("O comportamento corrente é de outro Docente.")
            Return False
        End If
        Return True
    End Function

    Private Sub ComportamentosAlunoMatricula_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both buttons get the same marker text in Tag when the control loads.
        btNovoRegistoComportamental.Tag = "IgnoreByReflection"
        btApagarRegistoComportamental.Tag = "IgnoreByReflection"

    End Sub

    ''' <summary>
    ''' Must be called before PopulateForm, because DefineAcesso reads this value only during
    ''' PopulateForm.
    ''' </summary>
    Public Sub SetConf(confp As AcessoMenusAlunos.ConfiguracaoDeAcesso)
        _confp = confp
    End Sub

    Private Sub DefineAcesso()
        If _confp Is Nothing Then Exit Sub 'nao faz nada
        btApagarRegistoComportamental.Visible = _confp.PApagar
        btNovoRegistoComportamental.Visible = _confp.PCriar
        ' Double-click editing stays enabled only when both create and edit rights are granted;
        ' otherwise its handler is detached.
        If Not _confp.PCriar OrElse Not _confp.PEditar Then RemoveHandler DGRegistoComportamento.CellDoubleClick, AddressOf DGRegistoComportamento_CellDoubleClick

    End Sub
#End Region


End Class
