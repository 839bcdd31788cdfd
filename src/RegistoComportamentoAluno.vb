' A user control for creating or editing one student behaviour record: a grade chosen from the
' class's configured grades, a date, a lesson time slot and free text. One of the PopulateForm
' overloads feeds Initialize, which loads the class behaviour configuration, fills the grade and
' time-slot combos, decides what may be edited, then loads blank values or the saved record. The
' host then calls Save, which validates the fields, copies them back into the shared DTO and
' passes it to the behaviour service, with email data when the record is flagged for management.
' The grade combo's change handler keeps the description label or colour swatch in step with the
' chosen grade.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions.UI.General
Imports InovarMais.Core.Extensions.Dates
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Shared
Imports InovarServices


Public Class RegistoComportamentoAluno
    Inherits UserControlBase

    ''' <summary>
    ''' Item bound to the grade combo, where ID is the combo value. Configured grades use their
    ''' grade number as ID, the empty item uses 0, the separator -1 and a saved grade missing from
    ''' the configuration -2, so IDs never collide with real grade numbers above zero.
    ''' </summary>
    Private Class Grau

        Public Property ID As Integer
        Public Property Grau As Integer
        Public Property Descricao As String
        Public Property DescricaoCombobox As String
        Public Property Positivo As Boolean
        Public Property IsEmpty As Boolean
        Public Property IsSeparador As Boolean

        Public Sub New()
            IsEmpty = False
            IsSeparador = False
        End Sub

        Public Sub New(id As Integer, numGrau As Integer, descr As String, positivo As Boolean)
            IsEmpty = False
            IsSeparador = False

            Me.ID = id
            Me.Grau = numGrau
            Me.Descricao = descr
            Me.DescricaoCombobox = GetDescricaoCombobox(numGrau, descr)
            Me.Positivo = positivo
        End Sub

        ''' <summary>
        ''' Separator row shown before a saved grade that is no longer configured. Its Descricao
        ''' stays Nothing, and the selection handler reverts any attempt to pick it.
        ''' </summary>
        Public Shared Function GetSeparador() As Grau
            Dim g As New Grau()
            g.ID = -1
            g.DescricaoCombobox = "-------------- Registo gravado --------------"
            g.IsSeparador = True
            Return g
        End Function

        ''' <summary>
        ''' Placeholder with ID 0, which PreencheComboGraus selects initially through SelectedValue
        ''' = 0. Save rejects it through IsEmpty.
        ''' </summary>
        Public Shared Function GetEmpty() As Grau
            Dim g As New Grau()
            g.ID = 0
            g.DescricaoCombobox = ""
            g.IsEmpty = True
            Return g
        End Function

        ''' <summary>
        ''' Builds the combo text from the grade number plus the description when one exists, e.g.
        ''' grade 3 with "Bom" gives "3     » Bom", and with no description just "3". The number
        ''' becomes text by implicit conversion.
        ''' </summary>
        Private Function GetDescricaoCombobox(numGrau As Integer, descricao As String) As String
            Dim result As String = numGrau
            If Not String.IsNullOrEmpty(descricao) Then
                result &= "     » " & descricao
            End If
            Return result
        End Function
    End Class

    ''' <summary>
    ''' True when the DTO has no primary key yet (Pk &lt;= 0). This flag picks SetNovo or SetEdicao
    ''' and drives the email decision in Save.
    ''' </summary>
    Private _novoComportamento As Boolean
    Private _cComportamento As InovarDal.DataStructRegular.ConfigTurmaComportamento
    Private _sGlobal As New GLOBAL_.UtilService
    Private _sComportamento As New GLOBAL_.ComportamentoAlunoService
    Private _comportamento As DALDTOs.DTOComportamentoAluno
    Private _pkTurma, _pkProfessor As Integer
    Private _appConfig As MyApplicationHelper
    ''' <summary>
    ''' Cleared only by the PopulateForm overload that receives a fixed date and times. The date and
    ''' slot controls then stay disabled and the slot combo holds one predefined row.
    ''' </summary>
    Private _isDataETemposEnabled As Boolean = True
    Private _data As DateTime
    Private _horaInicio As String = String.Empty
    Private _horaTermo As String = String.Empty
    ''' <summary>
    ''' ID of the last non-separator grade selected. It starts at 0, the empty item, and is used to
    ''' undo a separator selection.
    ''' </summary>
    Private _selectedGrau As Integer = 0
    Private _graus As New List(Of Grau)
    Private _IDSeparadorGraus As Integer = -1
    Private _IDGrauNaoExistente As Integer = -2
    ''' <summary>
    ''' Set by PreencheComboGraus when the saved grade had to be appended with ID -2, so that
    ''' editing preselects that item.
    ''' </summary>
    Private _grauGravadoNaoExistente As Boolean = False

    ''' <summary>
    ''' Editing is allowed when the record belongs to the current professor or the configuration
    ''' grants full control. Date and slot also need _isDataETemposEnabled, while grade and text
    ''' depend only on ownership.
    ''' </summary>
    Private Sub VerificaSePodeEditar()
        Dim podeEditar As Boolean = _comportamento.Fk_Professor = _pkProfessor
        If _appConfig.ConfigExtra.ComportAlunoAddEdit_ControloTotal Then
            podeEditar = True
        End If

        Me.txtDataComp.Enabled = podeEditar AndAlso _isDataETemposEnabled
        Me.cmbTempoLectivo.Enabled = podeEditar AndAlso _isDataETemposEnabled
        Me.CmbGrauComportamento.Enabled = podeEditar
        Me.TxtComportamento.Enabled = podeEditar
    End Sub

    ''' <summary>
    ''' New-record entry point. It builds a DTO for the student, enrolment and subject, stamps the
    ''' class and school year, and leaves date and slot editable.
    ''' </summary>
    Public Shadows Sub PopulateForm(ByVal appItem As AppItem, ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal pkAluno As Integer, ByVal pkMatricula As Integer, ByVal pkDisciplina As Integer, ByVal appConfig As MyApplicationHelper)
        Dim comportamento As New DALDTOs.DTOComportamentoAluno(pkMatricula, pkProfessor, pkDisciplina, pkAluno, CType(2, AppItem)) With {.AppItem = appItem, .FK_Turma = pkTurma, .AnoLetivo = appConfig.AnoLectivo.Inteiro}
        Initialize(pkTurma, pkProfessor, appConfig, comportamento)
    End Sub

    ''' <summary>
    ''' Same as the overload above, but the date and times are fixed. They are stored and editing is
    ''' switched off before Initialize, because Initialize reads _isDataETemposEnabled to choose how
    ''' the slot combo is filled.
    ''' </summary>
    Public Shadows Sub PopulateForm(ByVal appItem As AppItem, ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal pkAluno As Integer, ByVal pkMatricula As Integer, ByVal pkDisciplina As Integer, ByVal data As DateTime, ByVal horaInicio As String, ByVal horaTermo As String, ByVal appConfig As MyApplicationHelper)
        Dim comportamento As New DALDTOs.DTOComportamentoAluno(pkMatricula, pkProfessor, pkDisciplina, pkAluno, CType(2, AppItem)) With {.AppItem = appItem, .FK_Turma = pkTurma, .AnoLetivo = appConfig.AnoLectivo.Inteiro}
        _data = data
        _horaInicio = horaInicio
        _horaTermo = horaTermo

        _isDataETemposEnabled = False

        Initialize(pkTurma, pkProfessor, appConfig, comportamento)
    End Sub

    ''' <summary>
    ''' Entry point for an existing DTO. Whether it is treated as new or edited depends only on its
    ''' primary key.
    ''' </summary>
    Public Shadows Sub PopulateForm(ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal comportamento As DALDTOs.DTOComportamentoAluno, ByVal appConfig As MyApplicationHelper)
        Initialize(pkTurma, pkProfessor, appConfig, comportamento)
    End Sub

    ''' <summary>
    ''' Order matters here. The class configuration must load before PreencheComboGraus (grade list)
    ''' and SetNovo/SetEdicao (checkbox visibility), and both combos must be filled before SetEdicao
    ''' assigns their SelectedValue.
    ''' </summary>
    Private Sub Initialize(ByVal pkTurma As Integer, ByVal pkProfessor As Integer, ByVal appConfig As MyApplicationHelper, ByVal comportamento As DALDTOs.DTOComportamentoAluno)
        _pkTurma = pkTurma
        _pkProfessor = pkProfessor
        _appConfig = appConfig
        _comportamento = comportamento
        _novoComportamento = comportamento.Pk_MatriculaComportamentoAluno <= 0

        _cComportamento = _sComportamento.GetConfigDadosExtraTurmaComportamento(comportamento.AppItem, pkTurma)

        pictGrau.Visible = False
        lblDescricao.Visible = False

        PreencheComboGraus()
        If _isDataETemposEnabled Then
            PreencheCmbTempoLectivo(comportamento.AppItem)
        Else
            PreencheCmbTempoLectivoPreDefinido(_horaInicio, _horaTermo)
        End If

        VerificaSePodeEditar()

        If Not _novoComportamento Then
            SetEdicao()
        Else
            SetNovo(comportamento.FK_Aluno)
        End If

        ' A record tied to a disciplinary action makes the whole control read-only after the
        ' values are loaded. A record already sent to management only gets a warning that changes
        ' resend it.
        If comportamento.FK_RegistoDisciplinar > 0 Then
            MyMsg.W("Este registo está associado a uma ação disciplinar e não pode ser editado.")
            SetReadOnly(Me)
        ElseIf comportamento.ConhecimentoDirecao Then
            MyMsg.W("Este registo já foi encaminhado para a direção." & Environment.NewLine & "Se sofrer alguma alteração será novamente reencaminhado.")
        End If

    End Sub


    ''' <summary>
    ''' The date defaults to today unless a fixed date was supplied. The management checkbox starts
    ''' unticked and is shown only when the configuration enables it.
    ''' </summary>
    Private Sub SetNovo(ByVal pkAluno As Integer)

        cbxDarConheciomentoDirecao.Visible = _cComportamento.DisponiblizaEnderecos
        cbxDarConheciomentoDirecao.Checked = False
        txtDataComp.Text = If(_isDataETemposEnabled, Now.To_ddmmyyyy_ZeroPadded, _data.To_ddmmyyyy_ZeroPadded)

        ' Color.Empty clears the swatch.
        pictGrau.BackColor = System.Drawing.Color.Empty
        TxtComportamento.Text = ""

    End Sub

    ''' <summary>
    ''' The checkbox is also shown for records already flagged even if the configuration no longer
    ''' enables it. Once flagged, the checkbox is locked ticked, so the flag cannot be removed here.
    ''' </summary>
    Private Sub SetEdicao()

        cbxDarConheciomentoDirecao.Visible = _cComportamento.DisponiblizaEnderecos Or _comportamento.ConhecimentoDirecao
        cbxDarConheciomentoDirecao.Enabled = Not _comportamento.ConhecimentoDirecao
        cbxDarConheciomentoDirecao.Checked = _comportamento.ConhecimentoDirecao
        txtDataComp.Text = _comportamento.Data.To_ddmmyyyy_ZeroPadded()
        ' Slot rows use the start time as their value. If the saved start time matches no row,
        ' SelectedValue stays Nothing and the "Outra" row ("0") is chosen, with the time copied
        ' into the free text box.
        cmbTempoLectivo.SelectedValue = _comportamento.HoraInicio
        If cmbTempoLectivo.SelectedValue Is Nothing AndAlso String.IsNullOrEmpty(_comportamento.HoraInicio) = False Then
            cmbTempoLectivo.SelectedValue = "0"
            txtInicio.Text = _comportamento.HoraInicio
        End If

        CmbGrauComportamento.SelectedValue = GetEdicaoGrauInicialSelectedValue()
        TxtComportamento.Text = _comportamento.Comportamento

    End Sub

    ''' <summary>
    ''' One row with ID "1" showing "start - end", selected at once. Save then reads the HoraInicio
    ''' and HoraTermo columns from it.
    ''' </summary>
    Private Sub PreencheCmbTempoLectivoPreDefinido(ByVal horaInicio As String, ByVal horaTermo As String)
        Dim dt As New DataTable

        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Descricao", GetType(String))
        dt.Columns.Add("HoraInicio", GetType(String))
        dt.Columns.Add("HoraTermo", GetType(String))

        dt.Rows.Add(New Object() {"1", horaInicio & " - " & horaTermo, horaInicio, horaTermo})
        dt.AcceptChanges()

        Me.cmbTempoLectivo.SetDataSource(dt, "ID", "Descricao")
        cmbTempoLectivo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Rows are a blank entry (ID ""), "Outra" (integer 0 stored as "0" in the String column), then
    ''' one row per lesson slot keyed by its start time. For example, a slot 08:15–09:05 gives ID
    ''' "08:15" and text "08:15 - 09:05". The blank row is selected first, so Save fails until a
    ''' slot is chosen.
    ''' </summary>
    Private Sub PreencheCmbTempoLectivo(ByVal appItem As AppItem)
        Dim temposLetivos As List(Of DALDTOs.DTOTempoLectivoTurma) = _sComportamento.GetTemposLetivos(appItem, _pkTurma, _appConfig.AnoLectivo.Inteiro)
        Dim dt As New DataTable

        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Descricao", GetType(String))
        dt.Columns.Add("HoraInicio", GetType(String))
        dt.Columns.Add("HoraTermo", GetType(String))
        dt.AcceptChanges()

        Dim tmpTempo As DALDTOs.DTOTempoLectivoTurma

        dt.Rows.Add(New Object() {"", "", "", ""})
        dt.Rows.Add(New Object() {0, "Outra", "", ""})


        For Each tmpTempo In temposLetivos
            dt.Rows.Add(New Object() {tmpTempo.HoraInicio, tmpTempo.HoraInicio & " - " & tmpTempo.HoraTermo, tmpTempo.HoraInicio, tmpTempo.HoraTermo})
        Next

        dt.AcceptChanges()

        Me.cmbTempoLectivo.SetDataSource(dt, "ID", "Descricao")

        If cmbTempoLectivo.Items.Count > 0 Then
            cmbTempoLectivo.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Each dictionary entry pairs a message with a failure condition, and nothing is written when
    ''' Utils.BadDataOn reports a problem. The method returns True after the service call even when
    ''' the service returns a message, which is only shown as a warning.
    ''' </summary>
    Public Function Save() As Boolean
        Dim erros As New Dictionary(Of String, Boolean)

        erros("Matrícula inválida.") = _comportamento.Fk_Matricula = 0
        erros("Data inválida.") = Not IsDate(txtDataComp.Text)

        ' With "Outra", the free time box must hold more than the bare ":" left when it is blank.
        ' Otherwise a row with a non-empty value, not the blank first row, is required.
        If CString(cmbTempoLectivo.SelectedValue) = "0" Then
            erros("Tempo letivo inválido.") = Not (Not txtInicio Is Nothing AndAlso txtInicio.Text.Trim() <> ":")

        Else
            erros("Tempo letivo inválido.") = Not (Not cmbTempoLectivo.SelectedItem Is Nothing AndAlso CString(cmbTempoLectivo.SelectedValue) <> "")
        End If

        Dim deveEnviarEmailAoActualizarComportamento As Boolean
        Dim grauAtual = CType(CmbGrauComportamento.SelectedItem, Grau)
        erros("Grau inválido.") = grauAtual Is Nothing OrElse grauAtual.IsEmpty
        erros("Não indicou o comportamento.") = Trim(TxtComportamento.Text) = ""
        If Utils.BadDataOn(erros) Then Return False
        _comportamento.Data = CData(txtDataComp.Text)
        _comportamento.Comportamento = TxtComportamento.Text

        ' "Outra" stores the typed start time and an empty end time. Any other row supplies both
        ' times from its columns.
        _comportamento.HoraInicio = If(CString(cmbTempoLectivo.SelectedValue) = "0", txtInicio.Text, cmbTempoLectivo.GetSelectedItem(Of String)("HoraInicio", ""))
        _comportamento.HoraTermo = If(CString(cmbTempoLectivo.SelectedValue) = "0", "", cmbTempoLectivo.GetSelectedItem(Of String)("HoraTermo", ""))

        _comportamento.ConhecimentoDirecao = Me.cbxDarConheciomentoDirecao.Checked

        _comportamento.AnoLetivo = _appConfig.AnoLectivo.Inteiro

        _comportamento.Grau = grauAtual.Grau
        _comportamento.Grau_Descricao = grauAtual.Descricao
        _comportamento.Grau_Positivo = grauAtual.Positivo

        ' ConhecimentoDirecao was just taken from the checkbox. So on an existing record, ticking
        ' it now, or having it already ticked and locked, both trigger the email, and a new record
        ' sends only when ticked.
        deveEnviarEmailAoActualizarComportamento = (_novoComportamento AndAlso cbxDarConheciomentoDirecao.Checked) OrElse _
                                                      (Not _novoComportamento AndAlso _comportamento.ConhecimentoDirecao)


        ' An empty DTO is still passed to the service when no email is due.
        Dim dtoEmailDirecao As New GLOBAL_.DTOComportamentoEmailDirecao


        If deveEnviarEmailAoActualizarComportamento Then

            Dim nomeUser As String = New EnsinoBasico.ProfessorService().DaNomeReduzidoProfessor(_comportamento.Fk_Professor)

            dtoEmailDirecao = New GLOBAL_.DTOComportamentoEmailDirecao With {
                .CComportamento = _cComportamento,
                .Comportamento = _comportamento.Comportamento,
                .DataOcorrencia = _comportamento.Data,
                .EmailEnableSSL = _appConfig.ConfigEmail.EmailEnableSSL,
                .EmailSMTP = _appConfig.ConfigEmail.EmailSMTP,
                .EmailLoginSMTP = _appConfig.ConfigEmail.EmailLoginSMTP,
                .EmailPasswSMTP = _appConfig.ConfigEmail.EmailPasswSMTP,
                .EmailPortaSMTP = _appConfig.ConfigEmail.EmailPortaSMTP,
                .Grau = _comportamento.Grau,
                .HoraInicio = _comportamento.HoraInicio,
                .HoraFim = _comportamento.HoraTermo,
                .IsDeleted = False,
                .IsNew = _novoComportamento,
                .PkDisciplina = _comportamento.FK_Disciplina,
                .NomeDisciplina = _comportamento.Nome_Disciplina,
                .PkMatricula = _comportamento.Fk_Matricula,
                .PkTurma = _pkTurma,
                .NomeUser = nomeUser,
                .AppItem = _comportamento.AppItem
            }
        End If

        ' The service receives the record, the email flag and data, the user name and the client
        ' IP.
        Dim msg As String = _sComportamento.GravaMatriculaComportamentoAluno(_comportamento, deveEnviarEmailAoActualizarComportamento, dtoEmailDirecao, _appConfig.User_Nome, GetCallerIP(Me))

        If Not String.IsNullOrEmpty(msg) Then
            MyMsg.W(msg)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens the date dialog. Its NovaData event writes the chosen date back through RefreshData,
    ''' and a new dialog and handler are created on each click.
    ''' </summary>
    Private Sub txtDataComp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataComp.Click
        Dim frmData As New JInsereData()
        frmData.PopulateForm(True, txtDataComp.Text)
        AddHandler frmData.NovaData, AddressOf Me.RefreshData
        frmData.ShowDialog()
    End Sub

    Private Sub RefreshData(ByVal data As String)
        txtDataComp.Text = data
    End Sub

    Private Sub cmbTempoLectivo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTempoLectivo.SelectedValueChanged
        If cmbTempoLectivo.SkipSelectedValueChanged(Of String)(False) Then Exit Sub
        ' The free time panel appears only for the "Outra" row.
        pnlHora.Visible = CString(cmbTempoLectivo.SelectedValue) = "0"
    End Sub


    ''' <summary>
    ''' Walks the control tree recursively: buttons are hidden, text and masked boxes become
    ''' read-only and combos are disabled. It only descends into children that are not one of those
    ''' types. Removing the click handler stops the date dialog from opening.
    ''' </summary>
    Private Sub SetReadOnly(ByVal control As Control)
        Dim subControl As Control

        For Each subControl In control.Controls
            If TypeOf subControl Is Button Then
                subControl.Visible = False
            ElseIf TypeOf subControl Is TextBox Then
                DirectCast(subControl, TextBox).ReadOnly = True
            ElseIf TypeOf subControl Is MaskedTextBox Then
                DirectCast(subControl, MaskedTextBox).ReadOnly = True
            ElseIf TypeOf subControl Is ComboBox Then
                subControl.Enabled = False
            ElseIf subControl.HasChildren Then
                SetReadOnly(subControl)
            End If
        Next

        RemoveHandler txtDataComp.Click, AddressOf txtDataComp_Click

    End Sub

    ''' <summary>
    ''' Starts with the empty item, then adds the active configured grades in grade order with ID
    ''' equal to the grade number. For edited records from school year 2016 onward, if no item
    ''' matches the saved number, trimmed description and positivity, a separator and the saved
    ''' grade (ID -2) are appended so the old value can still be shown. DisplayMember and
    ''' ValueMember are set before DataSource.
    ''' </summary>
    Private Sub PreencheComboGraus()
        _graus.Add(Grau.GetEmpty())

        For Each grauConfig As InovarDal.DataStructRegular.ConfigTurmaComportamento.GrauComportamento In _cComportamento.GetGraus().Where(Function(x) x.Ativo).OrderBy(Function(x) x.Grau)
            _graus.Add(New Grau(grauConfig.Grau, grauConfig.Grau, grauConfig.Descricao, grauConfig.Positiva))
        Next

        If Not _novoComportamento AndAlso _comportamento.AnoLetivo >= 2016 Then
            If Not _graus.Any(Function(x) x.Grau = _comportamento.Grau AndAlso x.Descricao.Trim = _comportamento.Grau_Descricao.Trim AndAlso x.Positivo = _comportamento.Grau_Positivo) Then
                _graus.Add(Grau.GetSeparador())
                _graus.Add(New Grau(_IDGrauNaoExistente, _comportamento.Grau, _comportamento.Grau_Descricao, _comportamento.Grau_Positivo))
                _grauGravadoNaoExistente = True
            End If
        End If

        CmbGrauComportamento.DisplayMember = "DescricaoCombobox"
        CmbGrauComportamento.ValueMember = "ID"
        CmbGrauComportamento.DataSource = _graus
        CmbGrauComportamento.SelectedValue = 0
        pictGrau.BackColor = System.Drawing.Color.Empty

        CmbGrauComportamento.DropDownWidth = 430
    End Sub

    ''' <summary>
    ''' Choosing the separator restores the previous selection and changes nothing else. A grade
    ''' with a description shows it in the label and tooltip, and one without shows a colour swatch
    ''' for grades 1–6, with other numbers shown as transparent.
    ''' </summary>
    Private Sub CmbGrauComportamento_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGrauComportamento.SelectedValueChanged

        If CmbGrauComportamento.SkipSelectedValueChanged(Of Integer)(False) Then Exit Sub

        pictGrau.BackColor = System.Drawing.Color.Empty

        Dim grauSel As Grau = CType(CmbGrauComportamento.SelectedItem, Grau)

        If grauSel Is Nothing Then
            Exit Sub
        ElseIf grauSel.IsSeparador Then
            CmbGrauComportamento.SelectedValue = _selectedGrau
            Exit Sub
        Else
            _selectedGrau = grauSel.ID
        End If


        If grauSel.IsEmpty Then
            pictGrau.Visible = False
            lblDescricao.Visible = False
        ElseIf grauSel.Descricao <> "" Then
            pictGrau.Visible = False
            lblDescricao.Visible = True
            lblDescricao.Text = grauSel.Descricao
            ToolTip1.SetToolTip(lblDescricao, grauSel.Descricao)
        Else
            lblDescricao.Visible = False
            pictGrau.Visible = True
            Select Case grauSel.Grau
                Case 1 : pictGrau.BackColor = System.Drawing.Color.LightSteelBlue
                Case 2 : pictGrau.BackColor = System.Drawing.Color.CornflowerBlue
                Case 3 : pictGrau.BackColor = System.Drawing.Color.SteelBlue
                Case 4 : pictGrau.BackColor = System.Drawing.Color.RoyalBlue
                Case 5 : pictGrau.BackColor = System.Drawing.Color.MediumBlue
                Case 6 : pictGrau.BackColor = System.Drawing.Color.MidnightBlue
                Case Else : pictGrau.BackColor = System.Drawing.Color.Transparent
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns -2 when the saved grade was appended as the extra item. Otherwise it returns the
    ''' saved grade number, which equals the ID of the matching configured item.
    ''' </summary>
    Private Function GetEdicaoGrauInicialSelectedValue() As Integer
        If _grauGravadoNaoExistente Then
            Return _IDGrauNaoExistente
        Else
            Return _comportamento.Grau
        End If
    End Function
End Class
