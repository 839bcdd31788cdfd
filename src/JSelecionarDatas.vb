Imports InovarMais.Core.Extensions

Public Class JSelecionarDatas

#Region "Events"

    ''' <summary>
    ''' A date is Nothing when the selection is cleared or its label holds no date.
    ''' </summary>
    Public Event EscolheuDatas(ByVal inicio As Date?, fim As Date?)

#End Region

#Region "Private member"

    Private dirtyWarning As New WarningOnDirty
    Private _anoLectivo As AnoLetivo

#End Region

#Region "Populate"

    ''' <summary>
    ''' Call this before any period button is used, because they read _anoLectivo.
    ''' </summary>
    Public Sub PopulateForm(inicio As String, fim As String, anoLectivo As AnoLetivo)

        ' The labels are filled while warnings are disabled; keep any new field setup inside this
        ' span.
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()

        _anoLectivo = anoLectivo

        Me.lblDataInicio.Text = inicio
        Me.lblDataFim.Text = fim


        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

#End Region

#Region "Eventos dos botões"

    Private Sub lblDataInicio_Click(sender As Object, e As EventArgs) Handles lblDataInicio.Click
        MyMsg.Date(AddressOf DataInicioValueChanged)
    End Sub

    Private Sub lblDataFim_Click(sender As Object, e As EventArgs) Handles lblDataFim.Click
        MyMsg.Date(AddressOf DataFimValueChanged)
    End Sub

    Private Sub DataInicioValueChanged(ByVal d As String)
        Me.lblDataInicio.Text = d
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub DataFimValueChanged(ByVal d As String)
        Me.lblDataFim.Text = d
        dirtyWarning.IsInEditMode = True
    End Sub

    ''' <summary>
    ''' Verifica se a data a que é tentada inserir/modificar, dentro do intervalo válido para este ano letivo
    ''' </summary>
    ''' <param name="data"> Data a inserir</param>
    ''' <returns>Data serializada, vazio caso contrário</returns>
    Private Function ValidaAoMudarData(ByVal data As Date) As String

        ' The range runs from the start of term 1 to the end of term 3 and includes both ends.
        ' Times are ignored, so 30-06 at 14:00 passes when Fim3P is 30-06.
        Dim datas As New List(Of Date)(New Date() {_anoLectivo.Inicio1P, _anoLectivo.Fim3P})

        If data.Date >= datas.First.Date AndAlso data.Date <= datas.Last.Date Then
            Return data.ToShortDateString
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Preenche os campos do form com as datas do período respectivo do ano letivo
    ''' </summary>
    ''' <param name="p">1 para primeiro, 2 para segundo, 3 para terceiro</param>
    Private Sub UpdateDatasPeriodo(ByVal p As Integer)
        ' Any other value leaves both labels unchanged but still marks the form as edited.
        If p = 1 Then
            ' The zero-padded format matches the label mask "__-__-____".
            Me.lblDataInicio.Text = _anoLectivo.Inicio1P.To_ddmmyyyy_ZeroPadded
            Me.lblDataFim.Text = _anoLectivo.Fim1P.To_ddmmyyyy_ZeroPadded
        ElseIf p = 2 Then
            Me.lblDataInicio.Text = _anoLectivo.Inicio2P.To_ddmmyyyy_ZeroPadded
            Me.lblDataFim.Text = _anoLectivo.Fim2P.To_ddmmyyyy_ZeroPadded
        ElseIf p = 3 Then
            Me.lblDataInicio.Text = _anoLectivo.Inicio3P.To_ddmmyyyy_ZeroPadded
            Me.lblDataFim.Text = _anoLectivo.Fim3P.To_ddmmyyyy_ZeroPadded
        End If
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub btnPrimeiroPeriodo_Click(sender As Object, e As EventArgs) Handles btnPrimeiroPeriodo.Click
        UpdateDatasPeriodo(1)
    End Sub

    Private Sub btnSegundoPeriodo_Click(sender As Object, e As EventArgs) Handles btnSegundoPeriodo.Click
        UpdateDatasPeriodo(2)
    End Sub

    Private Sub btnTreceiroPeriodo_Click(sender As Object, e As EventArgs) Handles btnTreceiroPeriodo.Click
        UpdateDatasPeriodo(3)
    End Sub

    Private Sub JSelecionarDatas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnGravar)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        ' A label with no date (the blank mask) passes Nothing, which the listener reads as no range.
        RaiseEvent EscolheuDatas(If(IsDate(Me.lblDataInicio.Text), CDate(Me.lblDataInicio.Text), New Date?),
                                 If(IsDate(Me.lblDataFim.Text), CDate(Me.lblDataFim.Text), New Date?))
        Me.Close()
        Me.Dispose()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        RaiseEvent EscolheuDatas(Nothing, Nothing)
        Me.Close()
        Me.Dispose()
    End Sub

#End Region

End Class
