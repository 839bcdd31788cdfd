' Shows a student's disciplinary records for one enrolment in a grid and lets the user open, add
' or delete them. PopulateForm stores the identifiers and permissions, then runs SetPermissions,
' Fill and DefineAcesso in that order. SetConf must be called before PopulateForm, or DefineAcesso
' returns without acting. Each grid row carries its record object in Tag, and double-click and
' delete read the record key from there. The edit dialog calls Fill again through its GravouDados
' event after it saves.
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports System.Linq
Imports InovarMais.Core.Extensions
Imports InovarServices.AcessoMenusAlunos

Public Class AccoesDisciplinaresDoAlunoTurma
    Inherits UserControlBase

    Private _confp As ConfiguracaoDeAcesso

    Private _pkTurma As Integer, _pkProfessor As Integer, _pkMatricula As Integer, _pkAluno As Integer
    Private _appConfig As MyApplicationHelper
    Private _appItem As AppItem
    Private _podeConsultarRegistoCompleto As Boolean
    Private _podeCriarEditar As Boolean

    ''' <summary>
    ''' _appConfig is assigned before SetPermissions runs because SetPermissions reads its
    ''' ConfigExtra flags.
    ''' </summary>
    Sub PopulateForm(appItem As AppItem, pkTurma As Integer, pkProfessor As Integer, pkMatricula As Integer, pkAluno As Integer, appConfig As MyApplicationHelper, podeConsultarRegistoCompleto As Boolean, podeCriarEditar As Boolean)
        _appItem = appItem
        _pkTurma = pkTurma
        _pkProfessor = pkProfessor
        _pkMatricula = pkMatricula
        _pkAluno = pkAluno
        _appConfig = appConfig
        _podeConsultarRegistoCompleto = podeConsultarRegistoCompleto
        _podeCriarEditar = podeCriarEditar
        SetPermissions(podeConsultarRegistoCompleto, podeCriarEditar)
        Fill()
        DefineAcesso()
    End Sub

    Sub SetConf(confp As ConfiguracaoDeAcesso)
        _confp = confp
    End Sub

    ''' <summary>
    ''' Each column gets a percentage of the parent width. For example, with a parent width of 800,
    ''' the motivo column gets CInt(26.1 * 800 / 100) = 209. Every grid column index must have an
    ''' entry in SplitColumns, or the dictionary lookup throws.
    ''' </summary>
    Sub SetWidths()
        Dim parentWidth = Me.Parent.Width
        Dim myWidths = SplitColumns()
        For Each col As Gizmox.WebGUI.Forms.DataGridViewColumn In DGV.Columns
            Dim w As Double = myWidths(col.Index)
            col.Width = CInt(w * parentWidth / 100)
        Next
        DGV.Update()
        ' The new and delete buttons are placed side by side, starting at the right edge of the
        ' first column.
        btnNew.Left = DGV.Left + DGV.Columns(0).Width
        btnDel.Left = btnNew.Left + btnNew.Width
    End Sub

    Private Function SplitColumns() As Dictionary(Of Integer, Double)
        Dim res As New Dictionary(Of Integer, Double)
        ' The five percentages add up to exactly 100.
        res(dgtDataOcorrencia.Index) = 15.5
        res(dgtMotivo.Index) = 26.1
        res(dgtProcDisciplinar.Index) = 15.1
        res(dgtMedida.Index) = 22.8
        res(dgtDataMedida.Index) = 20.5
        Return res
    End Function

    ''' <summary>
    ''' The grid is cleared first, so repeated calls after saves don't duplicate rows.
    ''' </summary>
    Private Sub Fill()
        Clean()
        Dim ServiceObject As New InovarServices.GLOBAL_.AccoesDisciplinaresService
        For Each i In ServiceObject.GetRegistosDisciplinares_Matriculas(_pkMatricula)
            DGV.Rows.Add(
                i.DataOcorrencia.To_ddmmyyyy_ZeroPadded,
                i.DescricaoMotivo,
                i.NumProcessoDisciplinar,
                i.DescricaoPena,
                i.DataPena
            )
            DGV.LastRow.Tag = i
        Next
        DGV.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        DGV.AutoResizeRows()
    End Sub

    Sub Clean()
        DGV.Clear()
    End Sub

    Private Sub SetPermissions(podeConsultarRegistoCompleto As Boolean, podeCriarEditar As Boolean)
        ' AndAlso binds tighter than OrElse, so this equals (podeCriarEditar Or ControloTotal) And
        ' Not ApenasConsulta. For example, podeCriarEditar False, ControloTotal True and
        ' ApenasConsulta False gives True, but ApenasConsulta True always hides both buttons.
        Dim podeCriarRegistos = Not ((Not podeCriarEditar) AndAlso (Not _appConfig.ConfigExtra.AcoesDiscAlunoTurma_ControloTotal) OrElse _appConfig.ConfigExtra.AcoesDiscAlunoTurma_ApenasConsulta)

        btnNew.Visible = podeCriarRegistos
        btnDel.Visible = podeCriarRegistos

        If podeConsultarRegistoCompleto Then
            ' The handler is removed before it is added, which leaves exactly one subscription
            ' alongside the Handles clause. The else branch removes that subscription entirely.
            RemoveHandler DGV.CellDoubleClick, AddressOf DGV_CellDoubleClick
            AddHandler DGV.CellDoubleClick, AddressOf DGV_CellDoubleClick
        Else
            RemoveHandler DGV.CellDoubleClick, AddressOf DGV_CellDoubleClick
        End If
    End Sub

    Private Sub DGV_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGV.CellClick
        If DGV.SkipCellClick(e) Then Return
        btnDel.Enabled = True
    End Sub

    Private Sub DGV_CellDoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        ' Header clicks report a negative row index and are ignored.
        If e.RowIndex < 0 Then Return
        Dim row As Gizmox.WebGUI.Forms.DataGridViewRow = DGV.Rows(e.RowIndex)
        Dim ado As InovarServices.DALDTOs.DTOAcaoDisciplinar = row.Tag
        UpSert(ado.PK_RegistoDisciplinar)
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        If Not Pode() Then
            MyMsg.W("Não tem privilégios para efetuar a ação desejada")
        Else
            ' A key of 0 asks the dialog for a new record, while double-click passes an existing
            ' record's key.
            UpSert(0)
        End If

    End Sub

    Private Sub UpSert(pk As Integer)
        ShowAddEditComportamento(pk)
    End Sub

    Private Sub ShowAddEditComportamento(pk As Integer)
        Dim f As New JRegistoAcaoDisciplinarComportamento
        ' Subscribing Fill reloads the grid whenever the dialog reports that it saved.
        AddHandler f.GravouDados, AddressOf Fill
        f.PopulateForm(_appItem, _pkProfessor, pk, _pkAluno, _pkMatricula, _pkTurma, _appConfig, _appConfig.ConfigExtra.AcoesDiscAlunoTurma_ApenasConsulta)
        f.ShowDialog()
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        If Not Pode() Then
            MyMsg.W("Não tem privilégios para efetuar a ação desejada")
        Else
            If DGV.CurrentRow Is Nothing Then
                MyMsg.W("Não indicou o registo que pretende eliminar.")
            Else
                ' Delete runs only as the callback of a Yes answer, and it acts on the row that is
                ' current at that moment.
                MyMsg.YN("Eliminar o Registo Disciplinar selecionado?", AddressOf Delete)
            End If
        End If
    End Sub

    Private Sub Delete()
        Dim ServiceObject As New InovarServices.GLOBAL_.AccoesDisciplinaresService
        Dim ado As InovarServices.DALDTOs.DTOAcaoDisciplinar = DGV.CurrentRow.Tag
        ServiceObject.ApagaRegistoDisciplinar(ado.PK_RegistoDisciplinar, General.GetCallerIP(Me), _appConfig.User_Nome)
        ' The row is removed locally instead of reloading through Fill. Delete stays disabled
        ' until another cell click.
        DGV.Rows.Remove(DGV.CurrentRow)
        DGV.Update()
        btnDel.Enabled = False
    End Sub

    Private Function Pode() As Boolean
        ' Unlike the button visibility in SetPermissions, this check ignores the consult-only
        ' flag.
        Return (_appConfig.ConfigExtra.AcoesDiscAlunoTurma_ControloTotal OrElse _podeCriarEditar)
    End Function

    Private Sub AccoesDisciplinaresDoAlunoTurma_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnNew.Tag = "IgnoreByReflection"
        btnDel.Tag = "IgnoreByReflection"
        ' Both buttons start hidden, and SetPermissions sets their visibility afterwards.
        btnNew.Visible = False
        btnDel.Visible = False
    End Sub

    Private Sub DefineAcesso()
        If _confp Is Nothing Then Return
        ' Opening a record needs both create and edit rights. Lacking either one removes the
        ' double-click handler.
        If _confp.PCriar = False OrElse _confp.PEditar = False Then
            RemoveHandler DGV.CellDoubleClick, AddressOf DGV_CellDoubleClick
        End If
    End Sub

End Class
