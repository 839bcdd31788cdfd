' Edits a school's list of disciplinary measures in a grid, where each row's Tag holds the DTO for
' that row. PopulateForm fills the grid from the service with the dirty warning switched off, so
' loading does not count as an edit. Deleting checks stored rows for linked records and removes
' them only after the user confirms. Saving copies the edited cells into their DTOs, validates
' only those rows, sends them to the service, raises GravouDados and closes the form. A failed
' validation keeps the form open and remembers the edited rows in _porGravar.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarServices.DALDTOs

Public Class JMedidaDisciplinarBasico

    ''' <summary>
    ''' Raised only when a save sends at least one row; its handlers are removed when the form
    ''' closes.
    ''' </summary>
    Event GravouDados()

    Dim dirtyWarning As New WarningOnDirty
    Dim sReg As New InovarServices.GLOBAL_.AccoesDisciplinaresService
    ''' <summary>
    ''' Set by PopulateForm and passed to the service on save, so PopulateForm must run before
    ''' saving.
    ''' </summary>
    Dim _idEscola As Integer
    ' Rows changed by a save that failed its checks: they still count as changed.
    Dim _porGravar As New HashSet(Of DTOPenaDisciplinar)

    Public Sub PopulateForm(ByVal idEscola As Integer)

        _idEscola = idEscola

        ' esconde os warning de dados nao gravados
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        For Each item In sReg.GetPenasDisciplinares(idEscola)
            DGMedidaDisciplinar.Rows.Add(item.Codigo, item.Descricao)
            ' The loaded DTO is the baseline that the save compares the trimmed cells against.
            DGMedidaDisciplinar.LastRow().Tag = item
        Next

        ' Makes sure text is fully displayed when the row gets higher than default height value
        DGMedidaDisciplinar.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGMedidaDisciplinar.AutoResizeRows()

        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click

        DGMedidaDisciplinar.Rows.Add("", "")
        ' The save treats a row with key 0 as new and always validates it, so a row left blank
        ' blocks saving until it is filled in or deleted.
        DGMedidaDisciplinar.LastRow().Tag = New DTOPenaDisciplinar
        DGMedidaDisciplinar.CellSelect(0, DGMedidaDisciplinar.LastRow.Index)

    End Sub

    Private Sub btnDel_Click(sender As Object, e As System.EventArgs) Handles btnDel.Click

        If DGMedidaDisciplinar.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou a medida que pretende eliminar.") : Exit Sub
        End If

        Dim Dto As DTOPenaDisciplinar

        Dto = DGMedidaDisciplinar.CurrentRow.Tag

        ' A row with no key was never stored, so only stored rows need the service check.
        If Dto.PK_PenaDisciplinar > 0 Then
            If Not sReg.VerificaPodeApagarMedidaDisciplinar(Dto.PK_PenaDisciplinar) Then
                MyMsg.W("Não é possível eliminar a medida selecionada pois está associada a registos disciplinares.") : Exit Sub
            End If
        End If

        ' ApagaMedida runs only on a yes answer and reads CurrentRow again, so the row selected
        ' when the user confirms is the one removed.
        MyMsg.YN("Eliminar a medida selecionada?", AddressOf ApagaMedida)

    End Sub

    Private Sub ApagaMedida()

        Cursor = Cursors.WaitCursor

        Dim Dto As DTOPenaDisciplinar

        Dto = DGMedidaDisciplinar.CurrentRow.Tag

        If Dto.PK_PenaDisciplinar > 0 Then
            sReg.ApagaMedidaDisciplinar(Dto.PK_PenaDisciplinar)
        End If

        ' The grid row is removed even when the service deleted nothing, as happens for unsaved
        ' rows.
        DGMedidaDisciplinar.Rows.Remove(DGMedidaDisciplinar.CurrentRow)
        DGMedidaDisciplinar.Update()

        Cursor = Cursors.Default

    End Sub

    Private Sub BtGravar_Click(sender As System.Object, e As System.EventArgs) Handles BtGravar.Click
        Dim DTOitem As DTOPenaDisciplinar
        Dim lstMedidas As New List(Of DTOPenaDisciplinar)
        Dim lstMedidasAlt As New List(Of DTOPenaDisciplinar)
        Dim codigo As String
        Dim descricao As String

        Cursor = Cursors.WaitCursor

        ' recolhe os dados
        For Each dataGridRow As DataGridViewRow In DGMedidaDisciplinar.Rows

            DTOitem = dataGridRow.Tag
            codigo = Trim(dataGridRow.Cells(dgtCodigo.Index).Value)
            descricao = Trim(dataGridRow.Cells(dgtDescricao.Index).Value)

            ' New rows (key 0), rows changed before a failed save and rows whose trimmed code or
            ' description changed are copied back into their Tag DTO and queued for saving. Only
            ' these are validated and sent to the service.
            If DTOitem.PK_PenaDisciplinar = 0 OrElse _porGravar.Contains(DTOitem) OrElse _
                Trim(DTOitem.Codigo) <> codigo OrElse _
                Trim(DTOitem.Descricao) <> descricao Then

                DTOitem.Codigo = codigo
                DTOitem.Descricao = descricao

                lstMedidasAlt.Add(DTOitem)

            End If

            lstMedidas.Add(DTOitem)

        Next

        ' Validacoes extra

        Dim validationReturn As New List(Of String)
        ' The loop stops at the first row that yields any message. For example, with two new rows
        ' that both have an empty code, the first row adds the empty-code and duplicate-code
        ' messages (both codes are ""), and the loop then ends.
        For Each medida As DTOPenaDisciplinar In lstMedidasAlt
            If medida.Codigo = "" Then
                validationReturn.Add("Existem registos sem código preenchido.")
            End If
            If medida.Descricao = "" Then
                validationReturn.Add("Existem registos sem descrição preenchida.")
            End If
            ' The row being checked is itself in lstMedidas, so a count above 1 means another row has
            ' the same value. The match is exact and case-sensitive.
            If lstMedidas.Where(Function(x) x.Codigo = medida.Codigo).Count > 1 Then
                validationReturn.Add("Existem registos com códigos iguais.")
            End If
            If lstMedidas.Where(Function(x) x.Descricao = medida.Descricao).Count > 1 Then
                validationReturn.Add("Existem registos com descrições iguais.")
            End If
            If validationReturn.Any Then
                Exit For
            End If
        Next

        Cursor = Cursors.Default

        If validationReturn.Any Then

            ' The DTOs already hold the edited values. Without this set, a retry would find no
            ' difference for these rows and would skip them.
            _porGravar.UnionWith(lstMedidasAlt)
            MyMsg.W(String.Join(Environment.NewLine, validationReturn))
            Exit Sub

        Else

            ' When nothing changed, the service is not called and no event is raised, but the form
            ' still closes.
            If lstMedidasAlt.Any Then

                Cursor = Cursors.WaitCursor

                sReg.GravaPenaDisciplinar(lstMedidasAlt, _idEscola)

                RaiseEvent GravouDados()

                Cursor = Cursors.Default

            End If

        End If

        Me.Close()
        Me.Dispose()
        Me.DisposeHandlers()

    End Sub

    Private Sub DisposeHandlers()
        ' GravouDadosEvent is the delegate field that VB generates for the event. Removing every
        ' handler in its invocation list drops the references this form holds to its subscribers.
        If GravouDadosEvent IsNot Nothing Then
            Dim d As System.Delegate
            For Each d In GravouDadosEvent.GetInvocationList
                RemoveHandler GravouDados, CType(d, GravouDadosEventHandler)
            Next
        End If
    End Sub

    Private Sub JMedidaDisciplinarBasico_FormClosing(sender As System.Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        Me.DisposeHandlers()
    End Sub

    ''' <summary>
    ''' Dirty tracking for the grid is wired here. PopulateForm turns the warnings off and back on
    ''' around its own filling of the grid.
    ''' </summary>
    Private Sub JMedidaDisciplinarBasico_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(Me.BtGravar)
        Call dirtyWarning.SetControlsToHandlerWhenDirty(Me.DGMedidaDisciplinar)
    End Sub

End Class
