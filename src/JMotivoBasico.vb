' Shows one school's disciplinary reasons, each a code and a description, in a grid where the user
' can add, delete and save them. PopulateForm must run first: it stores the school id used by the
' save and puts each reason's DTO in its row's Tag, which the save and delete handlers read back.
' Deletion asks the service whether a stored reason may go, then asks the user, and only the
' confirmed callback removes it. Saving checks the changed rows against all rows, sends the whole
' list to the service, raises GravouDados and closes the form.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports AcoesDisciplinares.MyMsg
Imports InovarServices
Imports InovarServices.GLOBAL_
Imports InovarServices.DALDTOs

Public Class JMotivoBasico
    Inherits InovarMais.Core.Web.FormBase

    Public Event GravouDados()

    ''' <summary>
    ''' Watches the grid and BtGravar once Load has wired them.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty()
    Private sReg As New AccoesDisciplinaresService()
    Private _idEscola As Integer
    ' Rows changed by a save that failed its checks: they still count as changed.
    Private _porGravar As New HashSet(Of DTOMotivoDisciplinar)

    Public Sub PopulateForm(idEscola As Integer)
        _idEscola = idEscola

        ' Warnings stay off while rows are added, so loaded data does not count as a user edit.
        ' They are turned back on when loading ends.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        For Each m As DTOMotivoDisciplinar In sReg.GetMotivosDisciplinares(idEscola)
            DGMotivo.Rows.Add(m.Codigo, m.Descricao)
            DGMotivo.LastRow.Tag = m
        Next
        DGMotivo.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGMotivo.AutoResizeRows()

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        DGMotivo.Rows.Add("", "")
        ' A fresh DTO goes in the Tag so that save and delete can read new rows the same way as
        ' loaded ones.
        DGMotivo.LastRow.Tag = New DTOMotivoDisciplinar()
        Me.DGMotivo.CellSelect(0, DGMotivo.LastRow.Index)
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If DGMotivo.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou o motivo que pretende eliminar.")
            Return
        End If

        Dim dto As DTOMotivoDisciplinar = DGMotivo.CurrentRow.Tag

        ' Only rows with a positive key exist in the service. New rows skip this check and are
        ' just removed from the grid.
        If dto.PK_MotivoDisciplinar > 0 Then
            If Not sReg.VerificaPodeApagarMotivoDisciplinar(dto.PK_MotivoDisciplinar) Then
                MyMsg.W("Não é possível eliminar o motivo selecionado pois está associado a registos disciplinares.")
                Return
            End If
        End If

        ' ApagaMotivo reads CurrentRow again when it runs, so it acts on whichever row is current
        ' at confirmation.
        MyMsg.YN("Eliminar o motivo selecionado?", AddressOf ApagaMotivo)
    End Sub

    Private Sub ApagaMotivo()
        Me.Cursor = Cursors.WaitCursor
        Dim dto As DTOMotivoDisciplinar = DGMotivo.CurrentRow.Tag

        If dto.PK_MotivoDisciplinar > 0 Then
            sReg.ApagaMotivoDisciplinar(dto.PK_MotivoDisciplinar)
        End If

        DGMotivo.Rows.Remove(DGMotivo.CurrentRow)
        DGMotivo.Update()

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor

        Dim lstMotivos As New List(Of DTOMotivoDisciplinar)
        Dim lstMotivosAlt As New List(Of DTOMotivoDisciplinar)

        For Each Dr As DataGridViewRow In DGMotivo.Rows
            Dim tDTO As DTOMotivoDisciplinar = DirectCast(Dr.Tag, DTOMotivoDisciplinar)
            ' VB's Trim turns an empty cell into an empty string, which the checks below flag.
            Dim cod As String = Trim(Dr.Cells(dgtCodigoMotivo.Index).Value)
            Dim desc As String = Trim(Dr.Cells(dgtDescricaoMotivo.Index).Value)
            ' A row counts as changed when it has never been saved (key 0), was changed before a
            ' failed save, or its trimmed code or description differs; its DTO is then overwritten
            ' in place.
            If tDTO.PK_MotivoDisciplinar = 0 OrElse _porGravar.Contains(tDTO) OrElse Trim(tDTO.Codigo) <> cod OrElse Trim(tDTO.Descricao) <> desc Then
                tDTO.Codigo = cod
                tDTO.Descricao = desc
                lstMotivosAlt.Add(tDTO)
            End If
            ' Every row goes here. This list is both the set used for duplicate counts and what
            ' the service receives.
            lstMotivos.Add(tDTO)
        Next

        Dim erros As New List(Of String)

        ' Only changed rows are validated, but duplicates are counted over all rows. For example,
        ' if a new row and an untouched row both have code "A", the count is 2 and the save is
        ' refused. The loop stops after the first row that adds errors.
        For Each ld As DTOMotivoDisciplinar In lstMotivosAlt
            Dim d As DTOMotivoDisciplinar = ld
            If d.Codigo = "" Then
                erros.Add("Existem registos sem código preenchido.")
            End If

            If d.Descricao = "" Then
                erros.Add("Existem registos sem descrição preenchida.")
            End If

            If lstMotivos.Where(Function(x) x.Codigo = d.Codigo).Count > 1 Then
                erros.Add("Existem registos com códigos iguais.")
            End If

            If lstMotivos.Where(Function(x) x.Descricao = d.Descricao).Count > 1 Then
                erros.Add("Existem registos com descrições iguais.")
            End If

            If erros.Any() Then
                Exit For
            End If
        Next

        Me.Cursor = Cursors.Default

        If erros.Count > 0 Then
            ' The DTOs were already overwritten above, so on the next save the text comparison
            ' alone would see them as unchanged. This set keeps them marked.
            _porGravar.UnionWith(lstMotivosAlt)
            MyMsg.W(String.Join(Environment.NewLine, erros))
            Return
        End If


        ' With nothing changed, nothing is sent and no event is raised, but the form still closes.
        If lstMotivosAlt.Any() Then
            Me.Cursor = Cursors.WaitCursor

            sReg.GravaMotivoDisciplinar(lstMotivos, _idEscola)

            RaiseEvent GravouDados()
            Me.Cursor = Cursors.Default
        End If
        Me.Close()
        Me.Dispose()
        DisposeHandlers()
    End Sub

    ''' <summary>
    ''' GravouDadosEvent is the delegate VB backs the event with. Each subscriber is removed so the
    ''' form holds no handler references after closing.
    ''' </summary>
    Private Sub DisposeHandlers()
        If GravouDadosEvent IsNot Nothing Then
            For Each D As [Delegate] In GravouDadosEvent.GetInvocationList()
                RemoveHandler GravouDados, DirectCast(D, GravouDadosEventHandler)
            Next
        End If
    End Sub

    Private Sub JMotivoBasico_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub JMotivoBasico_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(BtGravar)
        dirtyWarning.SetControlsToHandlerWhenDirty(DGMotivo)
    End Sub

End Class
