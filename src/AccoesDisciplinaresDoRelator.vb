' A user control that loads one teacher's disciplinary actions for a date range, shows them in a
' grid, and lets the user narrow them with a row of combo-box filters, edit a record, delete it,
' or export the visible rows to Excel. PopulateForm must run first, because it stores the
' configuration that every later step reads. Each load replaces _registos, and Filtrar then
' derives _registosFiltrados from it. Filtrar also refills the grid and rebuilds each filter's
' choices from the rows that remain. The date and edit dialogs call back into SetDatas and
' GetRegistos, so both of them reload from the service.
Imports Gizmox.WebGUI.Forms
Imports InovarServices
Imports InovarServices.GLOBAL_
Imports InovarServices.DALDTOs
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Shared
Imports System.Linq

Public Class AccoesDisciplinaresDoRelator
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Teacher key passed to the service query and to the edit form.
    ''' </summary>
    Private _pkProfessor As Integer = 0
    Private _service As New AccoesDisciplinaresService
    ''' <summary>
    ''' Every record loaded for the current date range, before any filter is applied.
    ''' </summary>
    Private _registos As New List(Of DTOAcaoDisciplinar)
    ''' <summary>
    ''' The subset currently shown in the grid. It is also the source of the filter choices and of
    ''' the Excel export.
    ''' </summary>
    Private _registosFiltrados As New List(Of DTOAcaoDisciplinar)
    Private _dataInicio, _dataFim As DateTime
    Private _canDelete As Boolean
    Private _appConfig As MyApplicationHelper
    ''' <summary>
    ''' Lets the clear-filters handler reset every combo without each reset running Filtrar.
    ''' </summary>
    Private _isFiltrarEnabled As Boolean = True


    Public Sub PopulateForm(pkProfessor As Integer, appConfig As MyApplicationHelper)
        ' Must be set before SetDatas_Defeito, which reads the school year from it and loads
        ' through GetRegistos.
        _appConfig = appConfig

        _pkProfessor = pkProfessor
        PopulateDesign()

        SetDatas_Defeito()
        _canDelete = _appConfig.ConfigExtra.AcoesDiscRelator_ControloTotal
        btnDelete.Visible = _canDelete

        GetRegistos()

    End Sub


#Region "Populate"
    ''' <summary>
    ''' Aligns each filter combo above its grid column: widths are copied from the columns and each
    ''' Left is chained to the previous combo's Right. The chain order (date of measure before
    ''' measure) matches the column order used in FillDG.
    ''' </summary>
    Private Sub PopulateDesign()
        cmbAno.Width = colAno.Width
        cmbTurma.Width = colTurma.Width
        cmbNome.Width = colNome.Width
        cmbProcesso.Width = colProcesso.Width
        cmbDataOcorrencia.Width = colDataOcorrencia.Width
        cmbMotivo.Width = colMotivo.Width
        cmbRelator.Width = colRelator.Width
        cmbMedida.Width = colMedida.Width
        cmbDataMedida.Width = colDataMedida.Width

        cmbAno.Left = DGV.Left
        cmbTurma.Left = cmbAno.Right
        cmbNome.Left = cmbTurma.Right
        cmbProcesso.Left = cmbNome.Right

        cmbDataOcorrencia.Left = cmbProcesso.Right
        cmbMotivo.Left = cmbDataOcorrencia.Right
        cmbRelator.Left = cmbMotivo.Right
        cmbDataMedida.Left = cmbRelator.Right
        cmbMedida.Left = cmbDataMedida.Right

        cmbAno.DropDownWidth = colAno.Width + 50
        pnlDatas.Left = cmbAno.Left
        ' Right-aligns the state panel with the right edge of the last combo.
        pnlEstado.Left = cmbMedida.Right - pnlEstado.Width

        ' Each group label spans its two columns, for example the occurrence date plus the reason.
        lblGridOcorrencia.Width = colDataOcorrencia.Width + colMotivo.Width
        lblGridOcorrencia.Left = cmbDataOcorrencia.Left

        lblGridMedida.Width = colDataMedida.Width + colMedida.Width
        lblGridMedida.Left = cmbDataMedida.Left

    End Sub

    Private Sub GetRegistos()
        ' Without either permission the method returns before loading or filtering, so the grid
        ' and _registos stay as they were.
        If _appConfig.ConfigExtra.AcoesDiscRelator_ControloTotal = False AndAlso _appConfig.ConfigExtra.AcoesDiscRelator_Consulta = False Then
            Return
        End If

        ' Replaces the whole list. Filtrar then reapplies whatever the combos currently select.
        _registos = _service.GetRegistosDisciplinares(_appConfig.AnoLectivo.Inteiro, _dataInicio, _dataFim, _pkProfessor)
        Filtrar()
    End Sub

    Private Sub FillDG()
        Clean()
        For Each reg In _registosFiltrados
            ' Values must follow the grid column order. Tag keeps the DTO so edit and delete can
            ' recover the record from the row.
            DGV.Rows.Add(reg.TurmaAno, reg.Turma, reg.AlunoNome, reg.AlunoProcesso, reg.DataOcorrencia.To_ddmmyyyy_ZeroPadded, reg.DescricaoMotivo, reg.NomeRelator, reg.DataPena, reg.DescricaoPena)
            DGV.LastRow.Tag = reg
        Next
    End Sub


#End Region
#Region "Datas"

    Private Sub SelectDatas()
        Dim frm As New JSelecionarDatas
        frm.PopulateForm(_dataInicio.To_ddmmyyyy_ZeroPadded, _dataFim.To_ddmmyyyy_ZeroPadded, _appConfig.AnoLectivo)
        ' The dialog reports the chosen dates through EscolheuDatas into SetDatas, which reloads.
        AddHandler frm.EscolheuDatas, AddressOf SetDatas

        frm.ShowDialog()
    End Sub

    Private Sub SetDatas_Defeito()
        ' Default range runs from the start of the first period of the school year up to now.
        SetDatas(_appConfig.AnoLectivo.Inicio1P, Date.Now)
    End Sub

    Private Sub SetDatas(d1 As Date?, d2 As Date?)
        ' If either date is missing, the range falls back to the default instead of keeping a
        ' half-set range.
        If d1.HasValue = False OrElse d2.HasValue = False Then
            SetDatas_Defeito()
            Return
        End If

        _dataInicio = d1.Value
        _dataFim = d2.Value

        lblFiltroInicio.Text = _dataInicio.To_ddmmyyyy_ZeroPadded
        lblFiltroFim.Text = _dataFim.To_ddmmyyyy_ZeroPadded

        GetRegistos()

    End Sub

#End Region

#Region "Filtros"

    ''' <summary>
    ''' Collects the distinct values of each column from the filtered rows, so a combo only offers
    ''' values that still appear. A key is what Filtrar compares, and a value is the label shown. On
    ''' a duplicate key the first record wins: two records sharing FK_MotivoDisciplinar keep the
    ''' first one's description.
    ''' </summary>
    Private Sub SetFiltros()
        ' ANO
        Dim cAno As New Dictionary(Of Integer, String)

        'TURMA
        Dim cTurma = Filtros_GetDefaultDictionary

        'PROCESSO
        Dim cProcesso = Filtros_GetDefaultDictionary

        'NOME
        Dim cNome = Filtros_GetDefaultDictionary

        'DATA OCORRENCIA
        Dim cDataOcorrencia = Filtros_GetDefaultDictionary

        'MOTIVO
        Dim cMotivo = Filtros_GetDefaultDictionary

        'MEDIDA
        Dim cMedida = Filtros_GetDefaultDictionary

        'DATA PENA
        Dim cDataMedida = Filtros_GetDefaultDictionary

        'RELATOR
        Dim cRelator = Filtros_GetDefaultDictionary

        For Each reg In _registosFiltrados
            If cAno.ContainsKey(reg.IDAno) = False Then
                cAno.Add(reg.IDAno, reg.TurmaAno)
            End If

            If cTurma.ContainsKey(reg.Turma) = False Then
                cTurma.Add(reg.Turma, reg.Turma)
            End If

            If cProcesso.ContainsKey(reg.AlunoProcesso.ToString) = False Then
                cProcesso.Add(reg.AlunoProcesso.ToString, reg.AlunoProcesso.ToString)
            End If

            If cNome.ContainsKey(reg.AlunoNome) = False Then
                cNome.Add(reg.AlunoNome, reg.AlunoNome)
            End If

            If cDataOcorrencia.ContainsKey(reg.DataOcorrencia.To_ddmmyyyy_ZeroPadded) = False Then
                cDataOcorrencia.Add(reg.DataOcorrencia.To_ddmmyyyy_ZeroPadded, reg.DataOcorrencia.To_ddmmyyyy_ZeroPadded)
            End If

            If cMotivo.ContainsKey(reg.FK_MotivoDisciplinar.ToString) = False Then
                cMotivo.Add(reg.FK_MotivoDisciplinar.ToString, reg.DescricaoMotivo)
            End If

            If cMedida.ContainsKey(reg.FK_PenaDisciplinar.ToString) = False Then
                cMedida.Add(reg.FK_PenaDisciplinar.ToString, reg.DescricaoPena)
            End If

            If cDataMedida.ContainsKey(reg.DataPena) = False Then
                cDataMedida.Add(reg.DataPena, reg.DataPena)
            End If

            If cRelator.ContainsKey(reg.FK_Relator.ToString) = False Then
                cRelator.Add(reg.FK_Relator.ToString, reg.NomeRelator)
            End If
        Next


        ' Years are keyed by integer so they sort numerically (9 before 10) before being turned
        ' into strings. The other filters sort by label.
        Dim allAnos = (From r In cAno Order By r.Key Select New KeyValuePair(Of String, String)(r.Key.ToString, r.Value)).ToList
        Filtros_SetDataSource(cmbAno, allAnos, "<Ano>")
        Filtros_SetDataSource(cmbTurma, cTurma, "<Turma>")
        Filtros_SetDataSource(cmbProcesso, cProcesso, "<Proc.>")
        Filtros_SetDataSource(cmbNome, cNome, "<Nome>")
        Filtros_SetDataSource(cmbDataOcorrencia, cDataOcorrencia, "<Data>")
        Filtros_SetDataSource(cmbMotivo, cMotivo, "<Motivo>")
        Filtros_SetDataSource(cmbMedida, cMedida, "<Medida>")
        Filtros_SetDataSource(cmbDataMedida, cDataMedida, "<Data>")
        Filtros_SetDataSource(cmbRelator, cRelator, "<Relator>")

        Dim cEstado = Filtros_GetDefaultDictionary
        cEstado.Add("1", "Abertos")
        cEstado.Add("2", "Encerrados")
        Filtros_SetDataSource(cmbEstado, cEstado, "Todos")

    End Sub

    Private Function Filtros_GetDefaultDictionary() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String)
    End Function

    ''' <summary>
    ''' Detaches FiltrarEvent while rebinding. Filtrar calls SetFiltros, so a selection change
    ''' raised by the rebind would otherwise start another filter pass.
    ''' </summary>
    Private Sub Filtros_SetDataSource(cmb As ComboBox, source As List(Of KeyValuePair(Of String, String)), Optional allRecordsText As String = "--")
        RemoveHandler cmb.SelectedIndexChanged, AddressOf FiltrarEvent

        ' The previous selection is restored after the rebind so the active filter survives the
        ' refresh.
        Dim lastVal = cmb.SelectedValue
        Dim lst = source.Clone
        ' The "-1" entry at index 0 means "no filter". The clear-filters handler selects it
        ' through SelectedIndex 0.
        lst.Insert(0, New KeyValuePair(Of String, String)("-1", allRecordsText))
        cmb.SetDataSource(lst, "Key", "Value")
        If lastVal IsNot Nothing Then
            cmb.SelectedValue = lastVal
        End If

        AddHandler cmb.SelectedIndexChanged, AddressOf FiltrarEvent
    End Sub

    Private Sub Filtros_SetDataSource(cmb As ComboBox, source As Dictionary(Of String, String), Optional allRecordsText As String = "--")
        ' Orders the choices by their display text.
        Dim lst As List(Of KeyValuePair(Of String, String)) = (From x In source Order By x.Value).ToList
        Filtros_SetDataSource(cmb, lst, allRecordsText)
    End Sub

    Private Sub FiltrarEvent(sender As Object, arg As EventArgs)
        Filtrar()
    End Sub

    ''' <summary>
    ''' Narrows step by step: first the state, then each combo in turn, each step working on the
    ''' previous step's result.
    ''' </summary>
    Private Sub Filtrar()
        If _isFiltrarEnabled = False Then Return

        ' Starts from a new list holding all loaded records.
        Dim filtrados As New List(Of DTOAcaoDisciplinar)(_registos)

        'FILTRO DO ESTADO
        If cmbEstado.SelectedValue IsNot Nothing AndAlso cmbEstado.SelectedValue.ToString <> "-1" Then
            If cmbEstado.SelectedValue.ToString = "1" Then  'ABERTAS
                ' A record with no measure (FK_PenaDisciplinar 0 or negative) counts as open. One
                ' with a measure key such as 5 counts as closed.
                filtrados = (From x In filtrados Where x.FK_PenaDisciplinar <= 0).ToList
            Else
                filtrados = (From x In filtrados Where x.FK_PenaDisciplinar > 0).ToList
            End If
        End If

        'FILTRO DO ANO
        filtrados = FiltraPorComboBox(filtrados, cmbAno, Function(x) x.IDAno.ToString = cmbAno.SelectedValue.ToString)

        'FILTRO DA TURMA
        filtrados = FiltraPorComboBox(filtrados, cmbTurma, Function(x) x.Turma = cmbTurma.SelectedValue.ToString)

        'FILTRO DO PROCESSO
        filtrados = FiltraPorComboBox(filtrados, cmbProcesso, Function(x) x.AlunoProcesso.ToString = cmbProcesso.SelectedValue.ToString)

        'FILTRO DO NOME
        filtrados = FiltraPorComboBox(filtrados, cmbNome, Function(x) x.AlunoNome = cmbNome.SelectedValue.ToString)

        'FILTRO DO MOTIVO
        filtrados = FiltraPorComboBox(filtrados, cmbMotivo, Function(x) x.FK_MotivoDisciplinar.ToString = cmbMotivo.SelectedValue.ToString)

        'FILTRO DA MEDIDA
        filtrados = FiltraPorComboBox(filtrados, cmbMedida, Function(x) x.FK_PenaDisciplinar.ToString = cmbMedida.SelectedValue.ToString)

        'FILTRO DA DATA DE OCORRENCIA
        filtrados = FiltraPorComboBox(filtrados, cmbDataOcorrencia, Function(x) x.DataOcorrencia.To_ddmmyyyy_ZeroPadded = cmbDataOcorrencia.SelectedValue.ToString)

        'FILTRO DA DATA DA MEDIDA
        filtrados = FiltraPorComboBox(filtrados, cmbDataMedida, Function(x) x.DataPena = cmbDataMedida.SelectedValue.ToString)

        'FILTRO DO RELATOR
        filtrados = FiltraPorComboBox(filtrados, cmbRelator, Function(x) x.FK_Relator.ToString = cmbRelator.SelectedValue.ToString)


        _registosFiltrados = filtrados
        FillDG()
        ' Runs after the grid is filled so the combos reflect the new subset. Its handlers are
        ' detached during the rebind, so this does not recurse.
        SetFiltros()
        lblTotalRegistos.Text = "Contagem de registos: {0}".FormatWith(filtrados.Count)
    End Sub

    Private Function FiltraPorComboBox(registos As List(Of DTOAcaoDisciplinar), cmb As ComboBox, wherePredicate As Func(Of DTOAcaoDisciplinar, Boolean)) As List(Of DTOAcaoDisciplinar)
        ' A null selection or "-1" leaves the list untouched and returns the same instance.
        If cmb.SelectedValue Is Nothing OrElse cmb.SelectedValue.ToString = "-1" Then Return registos
        Return (From x In registos
               Where wherePredicate(x)).ToList
    End Function

#End Region

#Region "Edit"

    Private Sub ShowEdit(rowIndex As Integer)
        ' Double-clicking a header gives a negative index, and this bounds check ignores it.
        If rowIndex < 0 Then Return
        If rowIndex >= DGV.Rows.Count Then Return

        Dim registo = TryCast(DGV.Rows(rowIndex).Tag, DTOAcaoDisciplinar)
        ShowEditComportamento(registo)

    End Sub

    Private Sub ShowEditComportamento(registo As DTOAcaoDisciplinar)
        If registo Is Nothing Then Return

        Dim frm As New JRegistoAcaoDisciplinarComportamento
        ' After the edit form saves, the records are reloaded from the service.
        AddHandler frm.GravouDados, AddressOf GetRegistos
        frm.PopulateForm(registo.AppItem, _pkProfessor, registo.PK_RegistoDisciplinar, registo.FK_Aluno, registo.FK_Matricula, registo.FK_Turma, _appConfig, False)
        frm.ShowDialog()
    End Sub

#End Region

#Region "Delete"
    ''' <summary>
    ''' Checks rights first, then that a row is selected. The removal happens only in OnDelete,
    ''' after the user confirms.
    ''' </summary>
    Private Sub Delete()
        If _canDelete = False Then
            MyMsg.W("Não tem privilégios para efetuar a ação desejada")
            Return
        End If

        If DGV.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou a ação disciplinar que pretende eliminar.")
            Return
        End If

        MyMsg.YN("Eliminar a ação disciplinar selecionada?", AddressOf OnDelete)
    End Sub

    Private Sub OnDelete()
        ' Assumes the current row is still the one that was selected when Delete asked for
        ' confirmation.
        Dim reg = DirectCast(DGV.CurrentRow.Tag, DTOAcaoDisciplinar)

        _service.ApagaRegistoDisciplinar(reg.PK_RegistoDisciplinar, Me.GetCallerIP, _appConfig.User_Nome)
        ' The case leaves the loaded list too, so the count, the filters and the export drop it.
        _registos.Remove(reg)
        Filtrar()
        ' Stays disabled until the next cell click enables it again.
        btnDelete.Enabled = False
    End Sub

#End Region

#Region "Exportar"

    Private Sub ExportToExcel()
        ' Exports only the filtered rows, and exports nothing when none remain.
        If _registosFiltrados Is Nothing Then Return
        If _registosFiltrados.Any = False Then Return

        Dim dt As DataTable = _service.RegistosToDataTable(_registosFiltrados)
        Me.SendFile(dt.ExportToNewByteArrayExcel, "AcoesDisciplinares.xls", DownloadContentType.MSExcel)
    End Sub

#End Region


    Private Sub btnDatas_Click(sender As Object, e As EventArgs) Handles btnDatas.Click
        SelectDatas()
    End Sub

    Private Sub DGV_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellClick
        If DGV.SkipCellClick(e) Then Return
        ' Deleting becomes available once a row has been clicked.
        btnDelete.Enabled = True
    End Sub

    Private Sub DGV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        ShowEdit(e.RowIndex)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Delete()
    End Sub

    Private Sub btnExportExcel_Click(sender As Object, e As EventArgs) Handles btnExportExcel.Click
        ExportToExcel()
    End Sub

    Public Sub Clean()
        DGV.Clear()
    End Sub

    Private Sub btnLimparFiltros_Click(sender As Object, e As EventArgs) Handles btnLimparFiltros.Click
        ' Turns off filtering so each combo reset below does not trigger a pass. A single Filtrar
        ' then runs at the end.
        _isFiltrarEnabled = False

        cmbEstado.SelectedIndex = 0

        For Each ctl As Control In pnlFiltros.Controls
            Dim cmb = TryCast(ctl, ComboBox)
            If cmb Is Nothing Then Continue For

            ' Index 0 is the "-1" entry, which means no filter.
            cmb.SelectedIndex = 0
        Next

        _isFiltrarEnabled = True
        Filtrar()
    End Sub


End Class
