' Edits one disciplinary action record for a student: its reason, measure, dates, process number,
' notes, reporting teacher (relator), linked behaviour records and attached files. PopulateForm
' must run first. It stores the keys, fills both combos, loads an existing record when its key is
' above 0, then applies read-only or permission rules and hides panels as configured. The lists
' _ficheiros and _comportamentos hold the in-memory state. The grids DGV and dgComportamentos are
' rebuilt from them, and each row's Tag carries its DTO. Save stores the record, then re-links
' behaviour records and saves the files under the returned key.
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarServices
Imports InovarServices.GLOBAL_

Public Class JRegistoAcaoDisciplinarComportamento
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Raised only after the record, its behaviour links and every file have saved; DisposeHandlers
    ''' then detaches all listeners before the form closes.
    ''' </summary>
    Public Event GravouDados()
    Dim _service As New AccoesDisciplinaresService
    Private _serviceUtil As New UtilService
    Dim _pkregistodisciplinar As Integer
    Dim _pkmatricula As Integer
    Dim dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Attachments held in memory; SaveFiles replaces this list with the DTOs tagged on the grid
    ''' rows before saving them.
    ''' </summary>
    Dim _ficheiros As New List(Of DTOFicheiroAcaoDisciplinar)
    ''' <summary>
    ''' Behaviour records linked to this action; Save sends only their
    ''' Pk_MatriculaComportamentoAluno keys.
    ''' </summary>
    Dim _comportamentos As New List(Of DALDTOs.DTOComportamentoAluno)

    ''' <summary>
    ''' 0 means no relator is set, which IsUserRelator treats as "not the relator".
    ''' </summary>
    Dim _pkRelator As Integer = 0
    Dim _nomeRelator As String = String.Empty
    Private _appItem As InovarMais.Core.Shared.AppItem
    Private _idAluno As Integer
    Private _pkTurma As Integer
    Private _pkProfessor As Integer
    Private _appConfig As MyApplicationHelper

    ''' <summary>
    ''' A pkregistodisciplinar of 0 means a new record, so nothing is loaded. The combos are filled
    ''' before PreencheDados so the stored keys can be selected. The relator is loaded before
    ''' SetPermissoes, so a new record starts with _pkRelator 0 and, without full-control config,
    ''' opens read-only.
    ''' </summary>
    Public Sub PopulateForm(ByVal app As InovarMais.Core.Shared.AppItem,
                            ByVal pkProfessor As Integer,
                            ByVal pkregistodisciplinar As Integer,
                            ByVal idAluno As Integer,
                            ByVal pkmatricula As Integer,
                            ByVal pkTurma As Integer,
                            ByVal appConfig As MyApplicationHelper,
                            ByVal isReadonly As Boolean)
        _pkProfessor = pkProfessor
        _pkregistodisciplinar = pkregistodisciplinar
        _pkmatricula = pkmatricula
        _appItem = app
        _idAluno = idAluno
        _pkTurma = pkTurma
        _appConfig = appConfig

        ' Warnings stay off while fields are filled, so loaded values do not mark the form dirty;
        ' they are switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        SetTitulo(idAluno)

        PreencheComboMotivo()
        PreencheComboPena()
        If pkregistodisciplinar > 0 Then
            _ficheiros = _service.Ficheiros_Get(_pkregistodisciplinar)
            FillFiles()
            PreencheDados()
        End If

        If isReadonly Then
            SetReadOnly()
        Else
            SetPermissoes()
        End If

        ' These config switches hide the panels whether or not the form is read-only.
        If Not _appConfig.ConfigExtra.AcoesDiscAddEdit_UsaComportamentos Then pnlComportamentos.Visible = False
        If Not _appConfig.ConfigExtra.AcoesDiscAddEdit_UsaRelator Then pnlRelator.Visible = False

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub SetTitulo(pkAluno As Integer)
        ' With no student key the title is left unchanged; otherwise " (process number - name)" is
        ' appended to it.
        If pkAluno = 0 Then Return
        Dim service As New GLOBAL_.AlunoService
        Dim aluno = service.DaDadosAlunoPeloPK(pkAluno)
        Me.Text &= " (" & aluno.NumeroProcesso & " - " & aluno.Nome & ")"
    End Sub

    Private Sub SetReadOnly()
        ' Disables the controls first, then hides the delete columns of both grids and detaches
        ' the date boxes' click handlers so no date picker can open.
        SetReadOnly(Me)
        Me.dgComportamentosColDelete.Visible = False
        Me.dgFiles_colApagar.Visible = False

        RemoveHandler msktxtDataOcorrencia.Click, AddressOf msktxtDataOcorrencia_Click
        RemoveHandler msktxtDataMedida.Click, AddressOf msktxtDataMedida_Click
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. Buttons are hidden, text inputs become read-only,
    ''' combos, pickers and grids are disabled, and any other control is descended into only if it
    ''' has children.
    ''' </summary>
    Private Sub SetReadOnly(ByVal control As Control)
        For Each k As Control In control.Controls
            If TypeOf k Is Button Then
                k.Visible = False

            ElseIf TypeOf k Is TextBox Then
                CType(k, TextBox).ReadOnly = True

            ElseIf TypeOf k Is MaskedTextBox Then
                CType(k, MaskedTextBox).ReadOnly = True
                k.Cursor = Cursors.Default

            ElseIf TypeOf k Is ComboBox Then
                k.Enabled = False

            ElseIf TypeOf k Is DateTimePicker Then
                k.Enabled = False

            ElseIf TypeOf k Is DataGridView Then
                k.Enabled = False

            ElseIf k.HasChildren Then
                SetReadOnly(k)

            End If

        Next
    End Sub

    Private Sub SetPermissoes()
        ' Without full control, only the record's own relator may edit, minus the process number,
        ' relator search and catalogue buttons; anyone else gets read-only. With full control but
        ' no advanced editing, only the relator search is hidden.
        If Not _appConfig.ConfigExtra.AcoesDiscAddEdit_ControloTotal Then
            If IsUserRelator() Then
                btnPesquisaRelator.Visible = False
                txtNumeroProcessoDisciplinar.ReadOnly = True
                BtNovaMedida.Visible = False
                BtNovoMotivo.Visible = False
            Else
                SetReadOnly()
            End If
        ElseIf Not _appConfig.ConfigExtra.AcoesDiscAddEdit_EdicaoAvancada Then
            btnPesquisaRelator.Visible = False
        End If
    End Sub

    Private Function IsUserRelator() As Boolean
        ' True only when a relator is set and equals the current teacher; with _pkRelator 0 it is
        ' false even if _pkProfessor is also 0.
        If _pkRelator = 0 OrElse _pkRelator <> _pkProfessor Then Return False
        Return True
    End Function

    Private Sub PreencheComboMotivo()
        ' A refill (after the reasons catalogue is saved) keeps the reason chosen.
        Dim escolhido = cmbTipo.SelectedValue
        Dim dt As New DataTable
        dt.Columns.Add("IDMotivo", GetType(Integer))
        dt.Columns.Add("Motivo", GetType(String))
        dt.AcceptChanges()
        ' Placeholder row with value 0, shown first.
        dt.Rows.Add(0, "--")

        Dim lista = _service.GetMotivosDisciplinares(_appConfig.Escola_ID)
        For Each Motivo In lista
            ' Descriptions longer than 50 characters are cut: a 60-character description shows its
            ' first 50 (Mid is 1-based) followed by " ...".
            dt.Rows.Add(Motivo.PK_MotivoDisciplinar, Motivo.Codigo & " » " & If(Len(Motivo.Descricao) > 50, Mid(Motivo.Descricao, 1, 50) & " ...", Motivo.Descricao))
        Next
        dt.AcceptChanges()

        cmbTipo.DisplayMember = "Motivo"
        cmbTipo.ValueMember = "IDMotivo"
        cmbTipo.DataSource = dt.DefaultView
        ' Restores the earlier choice when there was one, after the new data source replaces the
        ' rows.
        If escolhido IsNot Nothing Then cmbTipo.SelectedValue = escolhido
    End Sub

    Private Sub PreencheComboPena()
        ' A refill (after the measures catalogue is saved) keeps the measure chosen.
        Dim escolhido = CmbMedida.SelectedValue
        Dim dt As New DataTable
        dt.Columns.Add("IDPena", GetType(Integer))
        dt.Columns.Add("Pena", GetType(String))
        dt.AcceptChanges()
        dt.Rows.Add(0, "--")

        Dim lista = _service.GetPenasDisciplinares(_appConfig.Escola_ID)
        For Each Pena In lista
            ' Unlike reasons, measure descriptions are shown in full.
            dt.Rows.Add(Pena.PK_PenaDisciplinar, Pena.Codigo & " » " & Pena.Descricao)
        Next
        dt.AcceptChanges()

        CmbMedida.DisplayMember = "Pena"
        CmbMedida.ValueMember = "IDPena"
        CmbMedida.DataSource = dt.DefaultView
        If escolhido IsNot Nothing Then CmbMedida.SelectedValue = escolhido
    End Sub

    Private Sub PreencheDados()
        ' Fills the fields from the stored record; it relies on both combos already holding their
        ' rows so the foreign keys can be selected.
        Dim registo = _service.GetRegistoDisciplinar(_pkregistodisciplinar)
        txtNumeroProcessoDisciplinar.Text = registo.NumProcessoDisciplinar
        msktxtDataOcorrencia.Text = Utils.CDateToStr(registo.DataOcorrencia.To_ddmmyyyy_ZeroPadded, "__-__-____")
        msktxtDataMedida.Text = Utils.CDateToStr(registo.DataPena, "__-__-____")
        TxtObservacoesProcessoDisciplinar.Text = registo.ObservacoesOcorrencia
        CmbMedida.SelectedValue = registo.FK_PenaDisciplinar
        cmbTipo.SelectedValue = registo.FK_MotivoDisciplinar
        txtObsMedida.Text = registo.ObservacoesPena
        ' Sets the relator key and name before SetPermissoes runs in PopulateForm.
        UpdateRelator(registo.FK_Relator, registo.NomeRelator)
        GetComportamentos()
    End Sub

    Private Sub BtNovoMotivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNovoMotivo.Click
        Dim form As New JMotivoBasico
        ' The child form's GravouDados refills the combo while keeping the current selection.
        AddHandler form.GravouDados, AddressOf PreencheComboMotivo
        form.PopulateForm(_appConfig.Escola_ID)
        form.ShowDialog()
    End Sub

    Private Sub BtNovaMedida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNovaMedida.Click
        Dim form As New JMedidaDisciplinarBasico
        ' Same pattern as for reasons: saving a measure refills CmbMedida.
        AddHandler form.GravouDados, AddressOf PreencheComboPena
        form.PopulateForm(_appConfig.Escola_ID)
        form.ShowDialog()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save()
    End Sub

    Private Sub Save()
        ' Maps each error message to whether it applies; only the process number is checked here.
        Dim dic As New Dictionary(Of String, Boolean)
        ' The measure date is converted from the mask text before validation, with an empty-string
        ' fallback.
        Dim DataPena = Utils.CDateToStr(msktxtDataMedida.Text, "")
        dic("O nº de processo disciplinar é obrigatório.") = String.IsNullOrEmpty(txtNumeroProcessoDisciplinar.Text)
        If Utils.BadDataOn(dic) Then Return


        Me.Cursor = Cursors.WaitCursor
        Dim regdisciplinar As New DALDTOs.DTOAcaoDisciplinar
        With regdisciplinar
            .PK_RegistoDisciplinar = _pkregistodisciplinar
            .DataOcorrencia = Utils.CDateMinha(Me.msktxtDataOcorrencia.Text)
            .DataPena = DataPena
            .FK_MotivoDisciplinar = Utils.CInteger(cmbTipo.SelectedValue)
            .FK_PenaDisciplinar = Utils.CInteger(CmbMedida.SelectedValue)
            .ObservacoesOcorrencia = TxtObservacoesProcessoDisciplinar.Text
            .NumProcessoDisciplinar = txtNumeroProcessoDisciplinar.Text
            .FK_Matricula = _pkmatricula
            .ObservacoesPena = txtObsMedida.Text
            .FK_Relator = _pkRelator
            .NomeRelator = _nomeRelator
            .FK_Aluno = _idAluno
            .FK_Turma = _pkTurma
            .AnoLetivo = _appConfig.AnoLectivo.Inteiro
            .AppItem = _appItem
        End With

        ' For a new record the service returns its new key. Storing it means a repeated Save from
        ' this form, for example after a file failure, sends that key.
        Dim idRegisto = _service.GravaRegistoDisciplinar(regdisciplinar)
        _pkregistodisciplinar = idRegisto
        ' Needs the record key, so it must follow the record save; files are saved after it under
        ' the same key.
        SaveComportamentos(idRegisto)
        'GRAVAR FICHEIROS
        Dim ficheirosComErro As List(Of String) = SaveFiles(idRegisto)
        ' By this point the record and its behaviour links are already stored. On a file failure
        ' the form stays open, on the stored record, and GravouDados is not raised.
        If ficheirosComErro.Any Then
            MyMsg.W("Não foi possível gravar os seguintes ficheiros: " & Environment.NewLine & String.Join(Environment.NewLine, ficheirosComErro))
            Me.Cursor = Cursors.Default
            Return
        End If

        RaiseEvent GravouDados()
        Me.Cursor = Cursors.Default
        ' Listeners are removed before Close so the FormClosing path finds none left to call.
        DisposeHandlers()
        Me.Close()
        Me.Dispose()
    End Sub

#Region " FICHEIROS "

    ''' <summary>
    ''' Rebuilds the grid from _ficheiros and tags each row with its DTO, which SaveFiles and the
    ''' cell handlers read back.
    ''' </summary>
    Public Sub FillFiles()
        DGV.Rows.Clear()
        For Each a As DTOFicheiroAcaoDisciplinar In _ficheiros
            DGV.Rows.Add(a.FileNAme, a.Description, _deleteIcon)
            LastRow(DGV).Tag = a
        Next
    End Sub

    ''' <summary>
    ''' Delete icon shown in the last column of both grids.
    ''' </summary>
    Dim _deleteIcon As AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.EliminarIconFlat)

    ''' <summary>
    ''' Reads the whole file from the given path into a byte array, adds a new DTO with the display
    ''' name, and redraws the grid. If anything fails it shows a warning and returns without adding.
    ''' </summary>
    Private Sub AddFile(strFilePath As String, NomeF As String)
        Me.Cursor = Cursors.WaitCursor
        Dim fs As IO.FileStream
        Dim fi As IO.FileInfo
        Dim bytesF() As Byte
        Dim br As IO.BinaryReader
        Try
            fs = New IO.FileStream(strFilePath, IO.FileMode.Open, IO.FileAccess.Read)
            fi = New IO.FileInfo(strFilePath)
            ReDim bytesF(Utils.CInteger(fi.Length))
            br = New IO.BinaryReader(fs)
            bytesF = br.ReadBytes(Utils.CInteger(fi.Length))
            fs.Close()

            Dim ficheiro As DTOFicheiroAcaoDisciplinar
            ficheiro = New DTOFicheiroAcaoDisciplinar With {
            .File = bytesF,
            .FileNAme = NomeF
            }
            _ficheiros.Add(ficheiro)
        Catch ex As Exception
            MyMsg.W("Erro ao abrir o ficheiro.")
            Return
        Finally
            fs = Nothing
            fi = Nothing
            br = Nothing
            bytesF = Nothing
            Me.Cursor = Cursors.Default
        End Try
        FillFiles()
    End Sub

    ''' <summary>
    ''' The grid is the source of truth: its row tags, in row order, replace _ficheiros. Each file
    ''' gets the record key, and a failure is recorded by file name without stopping the loop. An
    ''' empty result means every file saved.
    ''' </summary>
    Private Function SaveFiles(idRegisto As Integer) As List(Of String)
        'ACTUALIZAR LISTA DE FICHEIROS COM O QUE ESTÁ NO GRID
        Dim lista As New List(Of DTOFicheiroAcaoDisciplinar)
        For Each row As DataGridViewRow In DGV.Rows
            Dim c = TryCast(row.Tag, DTOFicheiroAcaoDisciplinar)
            lista.Add(c)
        Next row

        Dim ficheirosComErro As New List(Of String)

        _ficheiros = lista

        For Each file As DTOFicheiroAcaoDisciplinar In _ficheiros
            Try
                file.IDLigacao = idRegisto
                ' An IDFile already set is kept; only files without one get a new GUID string.
                file.IDFile = If(file.IDFile Is Nothing, Guid.NewGuid.ToString, file.IDFile)
                _service.Ficheiros_Save(file, _appConfig.User_Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
            Catch ex As Exception
                ficheirosComErro.Add(file.FileNAme)
            End Try
        Next
        Return ficheirosComErro
    End Function

    Private Sub DeleteFile(file As DTOFicheiroAcaoDisciplinar)
        ' Reached with Nothing when the clicked row has no DTO tag.
        If file Is Nothing Then
            MyMsg.W("Tem que selecionar um ficheiro")
            Return
        End If

        Dim msg = "Deseja remover o ficheiro selecionado ?"
        ' The removal runs in OnDeleteFile only if the user confirms.
        MyMsg(Of DTOFicheiroAcaoDisciplinar, DTOFicheiroAcaoDisciplinar).YN(msg, AddressOf OnDeleteFile, file)
    End Sub

    Public Sub OnDeleteFile(file As DTOFicheiroAcaoDisciplinar)
        ' Acts on the DTO tagged on the grid's current row. Files with an ID are deleted through
        ' the service at once, independent of Save; the others existed only in memory.
        If DGV.CurrentRow Is Nothing Then Return

        'get selected ficheiro from data grid
        Dim f = TryCast(DGV.CurrentRow.Tag, DTOFicheiroAcaoDisciplinar)
        If f Is Nothing Then Return

        'update list
        _ficheiros.Remove(f)

        'delete from db if there's a fk 
        If f.ID IsNot Nothing Then
            _service.Ficheiros_Delete(f)
        End If

        'update grid
        FillFiles()
    End Sub

    Private Sub OpenFile(f As DTOFicheiroAcaoDisciplinar)
        ' Sends the stored bytes to the browser as an attachment download under the file's name.
        SendFile(f.File, f.FileNAme, InovarMais.Core.Shared.DownloadContentType.Attachment)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each posted file is added under its file name with the path stripped. Any exception ends the
    ''' loop silently, and files added before it stay in the list.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            Dim dialogo As OpenFileDialog
            dialogo = CType(sender, OpenFileDialog)
            Dim strFilePath As String
            Dim i As Integer
            If dialogo.Files.Count = 0 Then
                MyMsg.W("Tem que seleccionar pelo menos um ficheiro.")
                Return
            End If

            For i = 0 To dialogo.Files.Count - 1
                strFilePath = dialogo.Files(i).FileName
                Dim NomeF As String = IO.Path.GetFileName(CType(dialogo.Files(i), Gizmox.WebGUI.Common.Resources.HttpPostedFileHandle).PostedFileName)
                AddFile(strFilePath, NomeF)
            Next
        Catch ex As Exception
        End Try

        FillFiles()
        ' Marks the form dirty so the unsaved-changes warning applies.
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        If DGV.SkipCellClick(e) Then Exit Sub

        Dim ficheiro = Me.DGV.CurrentTag(Of DTOFicheiroAcaoDisciplinar)(e.RowIndex)

        Dim desc = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        ' The edited text is stored as the tagged DTO's Description, which SaveFiles later sends.
        ficheiro.Description = Utils.CString(desc)

        DGV.Rows(e.RowIndex).Tag = ficheiro
    End Sub

    Private Sub DGV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        If DGV.SkipCellClick(e) Then Exit Sub

        Dim file = Me.DGV.CurrentTag(Of DTOFicheiroAcaoDisciplinar)(e.RowIndex)
        ' Only a double click on the file-name column downloads the file.
        Select Case e.ColumnIndex
            Case dgFiles_colFicheiro.Index
                OpenFile(file)
        End Select
    End Sub

    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellClick
        If DGV.SkipCellClick(e) Then Exit Sub

        Dim file = Me.DGV.CurrentTag(Of DTOFicheiroAcaoDisciplinar)(e.RowIndex)

        ' Only a click on the delete column starts removal, after confirmation.
        Select Case e.ColumnIndex
            Case dgFiles_colApagar.Index
                DeleteFile(file)
        End Select

    End Sub

#End Region

#Region " RELATOR "

    Private Sub btnPesquisaRelator_Click(sender As Object, e As EventArgs) Handles btnPesquisaRelator.Click
        ' The search dialog calls RelatorPesquisado with the chosen teacher.
        Dim actionSelectDocente As Action(Of DALDTOs.DTOProfessores) = AddressOf RelatorPesquisado
        Dim frm As New JPesquisaDocentes
        frm.ShowDialog()
        frm.PopulateForm(_appConfig, actionSelectDocente)

    End Sub

    Private Sub RelatorPesquisado(docente As DALDTOs.DTOProfessores)
        ' Nothing means no choice was made; the relator stays as it was.
        If docente Is Nothing Then Exit Sub
        UpdateRelator(docente.PK_Professor, docente.Nome)
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub UpdateRelator(pk As Integer, nome As String)
        ' Keeps the key, name and text box in step; Save reads the two fields.
        _pkRelator = pk
        _nomeRelator = nome
        txtRelator.Text = nome
    End Sub

#End Region

    Private Sub SaveComportamentos(pkRegisto As Integer)
        ' Sends the full current key list for the record, so removals made in the form also reach
        ' the service.
        Dim listaIDs = From x In _comportamentos Select x.Pk_MatriculaComportamentoAluno
        Dim service As New AccoesDisciplinaresService
        service.UpdateComportamentosRegistoDisciplinar(listaIDs, pkRegisto)
    End Sub

    Private Sub GetComportamentos()
        Dim service As New ComportamentoAlunoService
        Dim lista = service.GetComportamentosAcaoDisciplinar(_pkregistodisciplinar)
        ' Copies the result into a new list so later AddRange and Remove calls act on the form's
        ' own list.
        _comportamentos = New List(Of DALDTOs.DTOComportamentoAluno)(lista)
        FillDGComportamentos()
    End Sub

    Private Sub FillDGComportamentos()
        dgComportamentos.Clear()
        For Each c In _comportamentos
            Dim prof As String = c.ProfessorNomeReduzido & "(" & c.Nome_Disciplina & ")"
            Dim hora As String = c.HoraInicio & "-" & c.HoraTermo
            dgComportamentos.Rows.Add(c.Comportamento, c.Grau.ToString, c.Data.To_ddmmyyyy_ZeroPadded, hora, prof, _deleteIcon)
            Dim r = LastRow(dgComportamentos)
            r.Tag = c
        Next
        ' Shows the link count, for example "(3)" for three records.
        lblComportamentos.Text = "Registos de comportamento associados ({0})".FormatWith(_comportamentos.Count)
    End Sub

    Private Sub ComportamentosAdicionados(arg As List(Of DALDTOs.DTOComportamentoAluno))
        ' A Nothing or empty selection changes nothing and does not mark the form dirty.
        If arg Is Nothing Then Exit Sub
        If Not arg.Any Then Exit Sub
        _comportamentos.AddRange(arg)
        FillDGComportamentos()
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub RemoverComportamento(rowIndex As Integer)
        ' A negative index, as from a header click, is ignored.
        If rowIndex < 0 Then Return
        Dim r = dgComportamentos.Rows(rowIndex)
        ' Rows without a behaviour DTO in their Tag are ignored.
        Dim c = CType(r.Tag, DALDTOs.DTOComportamentoAluno)
        If c Is Nothing Then Return

        'ASK IF SURE ?
        Dim msg = "Remover o registo de comportamento selecionado?"
        MyMsg(Of DALDTOs.DTOComportamentoAluno, DALDTOs.DTOComportamentoAluno).YN(msg, AddressOf OnRemoverComportamento, c)
    End Sub
    Private Sub OnRemoverComportamento(comportamento As DALDTOs.DTOComportamentoAluno)
        _comportamentos.Remove(comportamento)
        FillDGComportamentos()
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub btnAddComportamentos_Click(sender As Object, e As EventArgs) Handles btnAddComportamentos.Click
        Dim act As Action(Of List(Of DALDTOs.DTOComportamentoAluno)) = AddressOf ComportamentosAdicionados
        ' Keys already linked are passed to the selector along with the callback.
        Dim idsJaAdicionados = From x In _comportamentos Select x.Pk_MatriculaComportamentoAluno
        Dim selector As New JEscolheComportamentos
        selector.ShowDialog()
        selector.PopulateForm(_appItem, _pkmatricula, act, idsJaAdicionados)
    End Sub

    Private Sub dgComportamentos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgComportamentos.CellClick
        If e.ColumnIndex = dgComportamentosColDelete.Index Then
            RemoverComportamento(e.RowIndex)
        End If
    End Sub

    Private Sub JRegistoAcaoDisciplinarComportamento_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub DisposeHandlers()
        ' GravouDadosEvent is the event's backing delegate in VB; every subscriber in its
        ' invocation list is removed.
        If GravouDadosEvent Is Nothing Then Return
        For Each d As System.Delegate In GravouDadosEvent.GetInvocationList
            RemoveHandler GravouDados, d
        Next
    End Sub

    Private Sub JRegistoAcaoDisciplinarComportamento_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Dirty tracking is attached on Load and tied to the save button.
        dirtyWarning.SetWarningControl(btnSave)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

#Region " DATES "

    Private Sub msktxtDataOcorrencia_Click(sender As Object, e As EventArgs) Handles msktxtDataOcorrencia.Click
        ' The picker returns the chosen date through OnDataOcorrenciaChanged.
        MyMsg.Date(True, msktxtDataOcorrencia.Text, AddressOf OnDataOcorrenciaChanged)
    End Sub

    Private Sub OnDataOcorrenciaChanged(data As String)
        msktxtDataOcorrencia.Text = data
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub msktxtDataMedida_Click(sender As Object, e As EventArgs) Handles msktxtDataMedida.Click
        MyMsg.Date(False, msktxtDataMedida.Text, AddressOf OnDataMedidaChanged)
    End Sub

    Private Sub OnDataMedidaChanged(data As String)
        ' The measure date is normalised through CDateToStr with the mask as fallback, whereas the
        ' occurrence date is written exactly as returned.
        msktxtDataMedida.Text = Utils.CDateToStr(data, "__-__-____")
        dirtyWarning.IsInEditMode = True
    End Sub

#End Region

End Class
