' Shows a student's disciplinary records in a grid and lets the user create, edit or delete them.
' PopulateForm stores the student, enrolment, class and app config, then calls Fill. Fill reloads
' the grid from the service and tags each row with its record DTO, which the edit and delete
' handlers read back for its keys. Creating and editing both open a modal dialog whose GravouDados
' event calls Fill again. Button visibility from SetConf is applied only at the end of Fill, so
' SetConf must come before PopulateForm to take effect on the first load.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions

Public Class AccoesDisciplinaresDoAluno
    Inherits InovarMais.Core.Web.UserControlBase

    Private sGestor As New InovarServices.GLOBAL_.AccoesDisciplinaresService
    Private _pkAluno As Integer

    Private _appConfig As MyApplicationHelper
    Private _pkMatriculaAtual, _pkTurma As Integer
    Private _appItem As InovarMais.Core.Shared.AppItem

    ''' <summary>
    ''' Set through SetConf; while it is Nothing, DefineAcesso leaves button visibility unchanged.
    ''' </summary>
    Private _confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso

    '' ''************************************************************' ''
    ''▷▷▷▷▷▷▷ PRIVILÉGIOS ACESSO INFORMAÇÃO ◁◁◁◁◁◁◁ ''
    Public Sub SetConf(ByVal confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso)
        _confp = confp
    End Sub
    '' ''************************************************************' ''


    Public Sub PopulateForm(ByVal appItem As InovarMais.Core.Shared.AppItem, ByVal idAluno As Integer, ByVal pkMatriculaAtual As Integer, ByVal pkTurma As Integer, ByVal appConfig As MyApplicationHelper)
        _appItem = appItem
        _pkAluno = idAluno
        _pkMatriculaAtual = pkMatriculaAtual
        _pkTurma = pkTurma
        _appConfig = appConfig
        ' btnNew passes _pkMatriculaAtual as the new record's enrolment, so a zero key disables
        ' creation.
        Me.btnNew.Enabled = pkMatriculaAtual <> 0
        Fill()
    End Sub

    Private Sub Fill()
        Clean()
        For Each r In sGestor.GetRegistosDisciplinares_Aluno(_pkAluno)
            DGV.Rows.Add(r.AnoLetivo, _
                         r.TurmaAno & " " & r.Turma, _
                         r.DataOcorrencia.To_ddmmyyyy_ZeroPadded, _
                         r.DescricaoMotivo, _
                         r.NumProcessoDisciplinar, _
                         r.DescricaoPena, r.DataPena)
            ' The double-click and delete handlers cast this Tag back to read
            ' PK_RegistoDisciplinar and FK_Matricula.
            DGV.LastRow.Tag = r
        Next

        DGV.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' Wrap mode is set before resizing so rows grow to fit long descriptions.
        DGV.AutoResizeRows()

        ' Runs after every reload, including the reloads triggered by the dialog's GravouDados.
        DefineAcesso()
    End Sub

    Public Sub Clean()
        DGV.Clear()
    End Sub

    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellClick
        If DGV.SkipCellClick(e) Then Exit Sub
        ' Delete is enabled only after a click that SkipCellClick lets through, and Delete
        ' disables it again.
        btnDel.Enabled = True
    End Sub

    Private Sub DGV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        ' The permission check comes before the row-index check, so an unprivileged double-click
        ' on the header still shows the warning.
        If Not Pode() Then MyMsg.W("Não tem privilégios para efetuar a ação desejada") : Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        Dim dto As InovarServices.DALDTOs.DTOAcaoDisciplinar = DGV.Rows(e.RowIndex).Tag
        ' Editing passes the record's own enrolment, not the current one.
        UpSert(dto.PK_RegistoDisciplinar, dto.FK_Matricula)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If Not Pode() Then MyMsg.W("Não tem privilégios para efetuar a ação desejada") : Exit Sub
        ' A key of 0 with the current enrolment is the create path, while double-click passes an
        ' existing key.
        UpSert(0, _pkMatriculaAtual)
    End Sub

    Private Sub UpSert(ByVal pk As Integer, ByVal pkMatricula As Integer)
        ShowAddEditComportamento(pk, pkMatricula)
    End Sub


    Private Sub ShowAddEditComportamento(ByVal pk As Integer, ByVal pkMatricula As Integer)
        Dim frm As New JRegistoAcaoDisciplinarComportamento
        ' Fill is attached before the modal dialog opens, so a save in the dialog refreshes this
        ' grid.
        AddHandler frm.GravouDados, AddressOf Fill
        frm.PopulateForm(_appItem, _
                         _appConfig.User_IdProfessor, _
                         pk, _
                         _pkAluno, _
                         pkMatricula, _
                         _pkTurma, _
                         _appConfig, _
                         False)
        frm.ShowDialog()
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDel.Click
        If Not Pode() Then MyMsg.W("Não tem privilégios para efetuar a ação desejada") : Exit Sub
        If DGV.CurrentRow Is Nothing Then MyMsg.W("Não indicou o registo que pretende eliminar.") : Exit Sub
        ' Delete runs only as the callback of this confirmation.
        MyMsg.YN("Eliminar o Registo Disciplinar selecionado?", AddressOf Delete)
    End Sub

    Private Sub Delete()
        Dim sG As New InovarServices.GLOBAL_.AccoesDisciplinaresService
        ' CurrentRow is read when the callback runs, and its Tag supplies the key, which is sent
        ' with the caller IP and user name.
        Dim dto As InovarServices.DALDTOs.DTOAcaoDisciplinar = DGV.CurrentRow.Tag
        sG.ApagaRegistoDisciplinar(dto.PK_RegistoDisciplinar, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me), _appConfig.User_Nome)
        ' The row is removed locally rather than by calling Fill again.
        DGV.Rows.Remove(DGV.CurrentRow)
        DGV.Update()
        btnDel.Enabled = False
    End Sub

    Private Function Pode() As Boolean
        ' Create, edit and delete all depend on this one flag, separate from the PCriar and
        ' PApagar visibility flags.
        Return _appConfig.ConfigExtra.AcoesDiscAluno_ControloTotal
    End Function


    '' ''************************************************************' ''
    ''▷▷▷▷▷▷▷ PRIVILÉGIOS ACESSO INFORMAÇÃO ◁◁◁◁◁◁◁ ''
    Private Sub DefineAcesso()
        If _confp Is Nothing Then Exit Sub

        btnDel.Visible = _confp.PApagar
        btnNew.Visible = _confp.PCriar
    End Sub
    '' ''************************************************************' ''
End Class
