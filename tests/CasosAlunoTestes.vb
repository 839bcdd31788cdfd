' The student's cases panel (AccoesDisciplinaresDoAluno).
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms

''' <summary>
''' Each test gets a fresh temp copy of dados-seed.xml and the pt-PT culture from the Apoio
''' constructor, and Dispose closes the windows and deletes that copy, so one test's deletes and
''' saves never reach another.
''' </summary>
Public Class CasosAlunoTestes
    Inherits Apoio

    ''' <summary>
    ''' The panel goes on a shown form before PopulateForm, as the host page does. Only the
    ''' ControloTotal option changes between tests. With 0 in the third argument instead of 1 (see
    ''' the second panel below), New is disabled.
    ''' </summary>
    Private Function Painel(Optional total As Boolean = True) As AccoesDisciplinaresDoAluno
        Dim p = Coloca(New AccoesDisciplinaresDoAluno)
        p.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, 1, 1, App(Sub(c) c.AcoesDiscAluno_ControloTotal = total))
        Return p
    End Function

    <Fact>
    Sub ListaOsCasosDeTodosOsAnosEApagaDepoisDePerguntar()
        Dim p = Painel()
        Dim dgv = Ctl(Of DataGridView)(p, "DGV")
        Assert.Equal(2, dgv.Rows.Count)
        ' Column 2 shows the occurrence date day-first with dashes, not in the pt-PT short-date
        ' form.
        Assert.Equal("05-10-2026", dgv(2, 0).Value)
        ' The key is read from the row's Tag before deleting, because the row is gone from the
        ' grid afterwards.
        Dim pk = CType(dgv.Rows(0).Tag, InovarServices.DALDTOs.DTOAcaoDisciplinar).PK_RegistoDisciplinar
        Celula(dgv, "CellClick", 1, 0)
        Assert.True(dgv.Rows(0).Selected)   ' the whole case, not a column
        ' Delete opens a Yes/No box, and only answering Yes through Responde lets the deletion go
        ' ahead.
        Clica(p, "btnDel")
        Responde(True)
        Assert.Equal(1, dgv.Rows.Count)
        Assert.Null(New InovarServices.GLOBAL_.AccoesDisciplinaresService().GetRegistoDisciplinar(pk))
        Assert.Contains("127.0.0.1", IO.File.ReadAllText(Dados))
    End Sub

    <Fact>
    Sub DuploCliqueAbreOCasoEGravarRecarregaALista()
        Dim p = Painel()
        Dim dgv = Ctl(Of DataGridView)(p, "DGV")
        Celula(dgv, "CellDoubleClick", 0, 1)
        Dim f = Janela(Of JRegistoAcaoDisciplinarComportamento)()
        Assert.Equal("PD-2025/014", Ctl(Of TextBox)(f, "txtNumeroProcessoDisciplinar").Text)
        Ctl(Of ComboBox)(f, "CmbMedida").SelectedValue = 3
        Clica(f, "btnSave")
        ' Column 5 of the same row now shows the description of measure 3 from the seed, which
        ' shows that saving reloaded the list.
        Assert.Equal("Suspensão até 3 dias úteis", dgv(5, 1).Value)
        ' No current enrolment disables New; SetConf hides what it does not allow.
        p = Coloca(New AccoesDisciplinaresDoAluno)
        ' SetConf is called before PopulateForm. With PApagar False the Delete button is hidden
        ' rather than disabled.
        p.SetConf(New InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso With {.PCriar = True, .PApagar = False})
        p.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, 0, 1, App(Sub(c) c.AcoesDiscAluno_ControloTotal = True))
        Assert.False(Ctl(Of Button)(p, "btnNew").Enabled)
        Assert.False(Ctl(Of Button)(p, "btnDel").Visible)
    End Sub

    <Fact>
    Sub SemControloTotalAvisaENaoAbreNada()
        Dim p = Painel(False)
        Clica(p, "btnNew")
        Assert.Equal("Não tem privilégios para efetuar a ação desejada", Aviso())
        Assert.Null(Janela(Of JRegistoAcaoDisciplinarComportamento)())
    End Sub
End Class
