' The reasons (JMotivoBasico) and measures (JMedidaDisciplinarBasico) catalogues.
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms

Public Class CatalogosTestes
    Inherits Apoio

    ''' <summary>
    ''' Reads the catalogues straight from the service, so the assertions check what was stored and
    ''' not what the grid shows.
    ''' </summary>
    Private ReadOnly Servico As New InovarServices.GLOBAL_.AccoesDisciplinaresService

    ''' <summary>The case dialog (full control) with the catalogue opened from its button.</summary>
    Private Function Abre(Of T As Form)(botao As String, ByRef caso As JRegistoAcaoDisciplinarComportamento) As T
        ' A fresh case dialog on each call; caso is ByRef so the test keeps it and can read its
        ' combos after the catalogue window has closed.
        caso = New JRegistoAcaoDisciplinarComportamento
        ' The App callback turns on AcoesDiscAddEdit_ControloTotal, so the catalogue button is
        ' pressed on a dialog opened with full control.
        caso.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, 1, 1, 1, 1, App(Sub(c) c.AcoesDiscAddEdit_ControloTotal = True), False)
        caso.ShowDialog()
        Clica(caso, botao)
        Return Janela(Of T)()
    End Function

    Private Shared Sub Linha(f As Form, grid As String, codigo As String, descricao As String)
        ' btnAdd appends the new row at the end, so the last row index is the one filled; column 0
        ' takes the code and column 1 the description.
        Clica(f, "btnAdd")
        Dim g = Ctl(Of DataGridView)(f, grid)
        g(0, g.Rows.Count - 1).Value = codigo
        g(1, g.Rows.Count - 1).Value = descricao
    End Sub

    Private Shared Function Itens(caso As JRegistoAcaoDisciplinarComportamento, combo As String) As Integer
        ' Counts the rows of the combo's bound DataView, which is what a reload after a save
        ' changes.
        Return CType(Ctl(Of ComboBox)(caso, combo).DataSource, DataView).Count
    End Function

    <Fact>
    Sub MotivoNovoGravadoApareceNoCaso()
        Dim caso As JRegistoAcaoDisciplinarComportamento = Nothing
        Dim f = Abre(Of JMotivoBasico)("BtNovoMotivo", caso)
        ' Four entries before saving and five after: the saved reason reaches the case's combo
        ' through a reload.
        Assert.Equal(4, Itens(caso, "cmbTipo"))
        Ctl(Of ComboBox)(caso, "cmbTipo").SelectedValue = 2
        Linha(f, "DGMotivo", " M04 ", "Uso do telemóvel")
        Clica(f, "BtGravar")
        Assert.Null(Janela(Of JMotivoBasico)())
        Assert.Equal(5, Itens(caso, "cmbTipo"))
        Assert.Equal(2, Ctl(Of ComboBox)(caso, "cmbTipo").SelectedValue)   ' the reason chosen stays
        Assert.Contains(Servico.GetMotivosDisciplinares(1), Function(m) m.Codigo = "M04" AndAlso m.Descricao = "Uso do telemóvel")
    End Sub

    <Fact>
    Sub VerificacoesDoMotivoAntesDeGravar()
        Dim f As New JMotivoBasico
        f.PopulateForm(1)
        f.ShowDialog()
        ' One empty row gives both messages at once, joined by a new line.
        Linha(f, "DGMotivo", "", "")
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos sem código preenchido." & Environment.NewLine & "Existem registos sem descrição preenchida.", Aviso())
        Dim g = Ctl(Of DataGridView)(f, "DGMotivo")
        g(0, 3).Value = "M01" : g(1, 3).Value = "Outro"
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos com códigos iguais.", Aviso())
        ' The code is now unique, but the description repeats another row's, and that is checked
        ' separately.
        g(0, 3).Value = "M09" : g(1, 3).Value = "Linguagem ofensiva"
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos com descrições iguais.", Aviso())
        ' None of the refused saves wrote anything.
        Assert.Equal(3, Servico.GetMotivosDisciplinares(1).Count)
        ' A row refused once is checked again on the next save.
        g(1, 3).Value = "Outro" : g(0, 0).Value = "M02"
        ' Row 0 now carries the code M02, like another row, so the code check fails again.
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos com códigos iguais.", Aviso())
        ' Saving again with nothing changed gives the same refusal.
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos com códigos iguais.", Aviso())
        Assert.Equal({"M01", "M02", "M03"}, Servico.GetMotivosDisciplinares(1).Select(Function(m) m.Codigo))
    End Sub

    <Fact>
    Sub MotivoUsadoNaoSeApaga()
        Dim f As New JMotivoBasico
        f.PopulateForm(1)
        f.ShowDialog()
        Dim g = Ctl(Of DataGridView)(f, "DGMotivo")
        ' Row 0 is linked to disciplinary records, so Delete is refused without asking.
        Celula(g, "CellClick", 0, 0)
        Clica(f, "btnDel")
        Assert.Equal("Não é possível eliminar o motivo selecionado pois está associado a registos disciplinares.", Aviso())
        ' Row 2 is not linked: Delete asks first, and a yes removes it from the store and from the
        ' grid.
        Celula(g, "CellClick", 0, 2)
        Clica(f, "btnDel")
        Responde(True)
        Assert.Equal({"M01", "M02"}, Servico.GetMotivosDisciplinares(1).Select(Function(m) m.Codigo))
        Assert.Equal(2, g.Rows.Count)
    End Sub

    <Fact>
    Sub MedidaUsadaNaoSeApagaENovaApareceNoCaso()
        Dim caso As JRegistoAcaoDisciplinarComportamento = Nothing
        Dim f = Abre(Of JMedidaDisciplinarBasico)("BtNovaMedida", caso)
        ' A measure is chosen in the case first, so the checks below can show that the reload
        ' keeps it.
        Ctl(Of ComboBox)(caso, "CmbMedida").SelectedValue = 2
        Dim g = Ctl(Of DataGridView)(f, "DGMedidaDisciplinar")
        Celula(g, "CellClick", 0, 0)
        Clica(f, "btnDel")
        Assert.Equal("Não é possível eliminar a medida selecionada pois está associada a registos disciplinares.", Aviso())
        Celula(g, "CellClick", 0, 2)
        Clica(f, "btnDel")
        Responde(True)
        ' After the deletion the grid has rows 0 and 1; the new row 2 repeats the code MD1.
        Linha(f, "DGMedidaDisciplinar", "MD1", "Repreensão")
        g(1, 0).Value = "Advertência oral"
        Clica(f, "BtGravar")
        Assert.Equal("Existem registos com códigos iguais.", Aviso())
        ' Once the code is changed to MD4, the save goes through.
        g(0, 2).Value = "MD4"
        Clica(f, "BtGravar")
        Assert.Equal({"MD1", "MD2", "MD4"}, Servico.GetPenasDisciplinares(1).Select(Function(m) m.Codigo))
        Assert.Equal("Advertência oral", Servico.GetPenasDisciplinares(1)(0).Descricao)   ' edited before the failed save
        ' The case's measure combo is reloaded after the save.
        Assert.Equal(4, Itens(caso, "CmbMedida"))
        Assert.Equal(2, Ctl(Of ComboBox)(caso, "CmbMedida").SelectedValue)   ' the measure chosen stays
    End Sub
End Class
