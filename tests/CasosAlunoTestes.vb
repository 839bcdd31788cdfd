' Job 1: the student's cases panel (AccoesDisciplinaresDoAluno).
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms

Public Class CasosAlunoTestes
    Inherits Apoio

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
        Assert.Equal("05-10-2026", dgv(2, 0).Value)
        Dim pk = CType(dgv.Rows(0).Tag, InovarServices.DALDTOs.DTOAcaoDisciplinar).PK_RegistoDisciplinar
        Celula(dgv, "CellClick", 1, 0)
        Clica(p, "btnDel")
        Responde(True)
        Assert.Equal(1, dgv.Rows.Count)
        Assert.Null(New InovarServices.GLOBAL_.AccoesDisciplinaresService().GetRegistoDisciplinar(pk))
        Assert.Contains("127.0.0.1", IO.File.ReadAllText(Dados))
    End Sub

    <Fact>
    Sub SemControloTotalAvisaENaoAbreNada()
        Dim p = Painel(False)
        Clica(p, "btnNew")
        Assert.Equal("Não tem privilégios para efetuar a ação desejada", Aviso())
        Assert.Null(Janela(Of JRegistoAcaoDisciplinarComportamento)())
    End Sub
End Class
