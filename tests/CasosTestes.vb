' The enrolment's cases panel (AccoesDisciplinaresDoAlunoTurma) and the case dialog
' (JRegistoAcaoDisciplinarComportamento with JInsereData, JPesquisaDocentes, JEscolheComportamentos).
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports InovarServices.AcessoMenusAlunos

Public Class CasosTestes
    Inherits Apoio

    ''' <summary>
    ''' This service reads the same temp data file the panels write, so the tests check what was
    ''' really stored, not what the grid shows.
    ''' </summary>
    Private ReadOnly Servico As New InovarServices.GLOBAL_.AccoesDisciplinaresService

    Private Function Turma(app As MyApplicationHelper, Optional completo As Boolean = True, Optional criar As Boolean = False,
                           Optional conf As ConfiguracaoDeAcesso = Nothing) As AccoesDisciplinaresDoAlunoTurma
        ' The panel's own 600x300 size does not drive the column widths. SetWidths works from the
        ' parent form's width (1200, set by Coloca).
        Dim p = Coloca(New AccoesDisciplinaresDoAlunoTurma With {.Size = New Drawing.Size(600, 300)})
        ' SetConf runs before PopulateForm even when conf is Nothing. PopulateForm gets the
        ' teacher key from app and the completo and criar flags as given.
        p.SetConf(conf)
        p.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, app.User_IdProfessor, 1, 1, app, completo, criar)
        Return p
    End Function

    ''' <summary>The case dialog as the panels open it (not read-only).</summary>
    Private Function Dialogo(pk As Integer, app As MyApplicationHelper, Optional soLeitura As Boolean = False) As JRegistoAcaoDisciplinarComportamento
        Dim f As New JRegistoAcaoDisciplinarComportamento
        f.PopulateForm(New InovarMais.Core.Shared.AppItem, app.User_IdProfessor, pk, 1, 1, 1, app, soLeitura)
        ' The test goes on using the form right after ShowDialog, so here the call returns without
        ' waiting for the dialog to close.
        f.ShowDialog()
        Return f
    End Function

    ''' <summary>
    ''' This turns on all four AddEdit options and returns the same object, so it can be passed
    ''' straight to App as a Sub lambda.
    ''' </summary>
    Private Shared Function Todos(c As ConfigExtra) As ConfigExtra
        c.AcoesDiscAddEdit_ControloTotal = True : c.AcoesDiscAddEdit_EdicaoAvancada = True
        c.AcoesDiscAddEdit_UsaComportamentos = True : c.AcoesDiscAddEdit_UsaRelator = True
        Return c
    End Function

    <Fact>
    Sub PainelDaMatriculaCriaUmCasoEListaDeNovo()
        Dim app = Apoio.App(Sub(c)
                                  c.AcoesDiscAlunoTurma_ControloTotal = True
                                  c.AcoesDiscAddEdit_ControloTotal = True
                              End Sub)
        Dim p = Turma(app)
        p.SetWidths()
        Dim dgv = Ctl(Of DataGridView)(p, "DGV")
        Assert.Equal(1, dgv.Rows.Count)
        ' Column 0 is 15.5% of the parent width: 15.5 × 1200 / 100 = 186.
        Assert.Equal(CInt(15.5 * p.Parent.Width / 100), dgv.Columns(0).Width)
        Celula(dgv, "CellClick", 1, 0)
        Assert.True(dgv.Rows(0).Selected)   ' the whole case, not a column
        Clica(p, "btnNew")
        Dim f = Janela(Of JRegistoAcaoDisciplinarComportamento)()
        Ctl(Of TextBox)(f, "txtNumeroProcessoDisciplinar").Text = "PD-2026/050"
        Clica(f, "btnSave")
        ' Saving in the dialog reloads the panel, so the grid goes from 1 to 2 rows without being
        ' refreshed by hand.
        Assert.Equal(2, dgv.Rows.Count)
        Assert.Contains(Servico.GetRegistosDisciplinares_Matriculas(1), Function(x) x.NumProcessoDisciplinar = "PD-2026/050")
    End Sub

    <Fact>
    Sub PermissoesDoPainelDaMatricula()
        ' ApenasConsulta hides the buttons even with ControloTotal; podeCriarEditar alone lets New act.
        Dim p = Turma(Apoio.App(Sub(c)
                                    c.AcoesDiscAlunoTurma_ControloTotal = True
                                    c.AcoesDiscAlunoTurma_ApenasConsulta = True
                                End Sub))
        Assert.False(Ctl(Of Button)(p, "btnNew").Visible)
        ' The default App sets no AlunoTurma option, yet criar alone makes New visible and lets it
        ' open the dialog.
        p = Turma(Apoio.App(), criar:=True)
        Assert.True(Ctl(Of Button)(p, "btnNew").Visible)
        Clica(p, "btnNew")
        Assert.NotNull(Janela(Of JRegistoAcaoDisciplinarComportamento)())
        ' Windows are closed here so that the Janela checks in the loop below start with no dialog
        ' open.
        FechaJanelas()
        ' Without the full record, or with SetConf refusing edits, a double-click opens nothing.
        For Each p In {Turma(Apoio.App(), completo:=False), Turma(Apoio.App(), conf:=New ConfiguracaoDeAcesso With {.PCriar = True, .PEditar = False})}
            Celula(Ctl(Of DataGridView)(p, "DGV"), "CellDoubleClick", 0, 0)
            Assert.Null(Janela(Of JRegistoAcaoDisciplinarComportamento)())
        Next
        p = Turma(Apoio.App(), conf:=New ConfiguracaoDeAcesso With {.PCriar = True, .PEditar = True})
        Celula(Ctl(Of DataGridView)(p, "DGV"), "CellDoubleClick", 0, 0)
        Assert.NotNull(Janela(Of JRegistoAcaoDisciplinarComportamento)())
    End Sub

    <Fact>
    Sub DialogoGravaUmCasoNovoEReabreComTudo()
        Dim app = Apoio.App(Sub(c) Todos(c))
        Dim f = Dialogo(0, app)
        Dim gravou = False
        AddHandler f.GravouDados, Sub() gravou = True
        ' A new case (key 0) ends its title with the student's process number and name.
        Assert.EndsWith("(1101 - Tomás Rodrigues Araújo)", f.Text)
        ' The first row of the motive list is the "--" placeholder.
        Assert.Equal("--", CType(Ctl(Of ComboBox)(f, "cmbTipo").DataSource, DataView)(0)("Motivo"))
        Clica(f, "btnSave")
        ' Saving is refused while the process number is empty, and Aviso closes the warning box so
        ' the test can continue.
        Assert.Equal("O nº de processo disciplinar é obrigatório.", Aviso())

        Ctl(Of TextBox)(f, "txtNumeroProcessoDisciplinar").Text = "PD-2026/060"
        EscolheData(f, "msktxtDataOcorrencia", "03-12-2026")
        EscolheData(f, "msktxtDataMedida", "07-12-2026")
        Ctl(Of ComboBox)(f, "cmbTipo").SelectedValue = 3
        Ctl(Of ComboBox)(f, "CmbMedida").SelectedValue = 2
        Clica(f, "btnPesquisaRelator")
        Dim pd = Janela(Of JPesquisaDocentes)()
        Ctl(Of TextBox)(pd, "txtPesquisa").Text = "mario"
        Clica(pd, "btnPesquisa")
        ' Typing "mario" without the accent finds "Mário Sérgio Antunes" and fills the relator
        ' box, with no pick from a list.
        Assert.Equal("Mário Sérgio Antunes", Ctl(Of TextBox)(f, "txtRelator").Text)
        Clica(f, "btnAddComportamentos")
        Dim ec = Janela(Of JEscolheComportamentos)()
        Dim dg = Ctl(Of DataGridView)(ec, "dg")
        ' The picker lists 4 behaviour records, and double-clicking row 3 adds that one to the
        ' case.
        Assert.Equal(4, dg.Rows.Count)
        Celula(dg, "CellDoubleClick", 0, 3)
        Dim ficheiro = IO.Path.GetTempFileName()
        IO.File.WriteAllText(ficheiro, "auto de ocorrência")
        ' Both uploads point to the same temp file. The stored name keeps only the file name, so
        ' "C:\docs\auto.txt" becomes "auto.txt" (see the check at the end).
        f.OpenFileDialog1.Files.Add(New Gizmox.WebGUI.Common.Resources.HttpPostedFileHandle(ficheiro, "C:\docs\auto.txt"))
        f.OpenFileDialog1.Files.Add(New Gizmox.WebGUI.Common.Resources.HttpPostedFileHandle(ficheiro, "copia.txt"))
        Levanta(f.OpenFileDialog1, "FileOk", f.OpenFileDialog1, New ComponentModel.CancelEventArgs)
        Dim dgv = Ctl(Of DataGridView)(f, "DGV")
        dgv(1, 0).Value = "Auto"
        ' The new description reaches the attachment only through CellEndEdit, which is raised
        ' here as the grid would raise it.
        Celula(dgv, "CellEndEdit", 1, 0)
        Clica(f, "btnSave")
        Assert.True(gravou)

        Dim caso = Servico.GetRegistosDisciplinares_Matriculas(1).Single(Function(x) x.NumProcessoDisciplinar = "PD-2026/060")
        ' Saved values: occurrence 3 Dec 2026, motive 3, measure 2, relator 3 (the teacher found
        ' by the search).
        Assert.Equal(New Object() {#12/3/2026#, 3, 2, 3}, New Object() {caso.DataOcorrencia, caso.FK_MotivoDisciplinar, caso.FK_PenaDisciplinar, caso.FK_Relator})
        ' DataPena comes back as day-first text, not as a Date.
        Assert.Equal("07-12-2026", caso.DataPena)
        f = Dialogo(caso.PK_RegistoDisciplinar, app)
        Assert.Equal("07-12-2026", Ctl(Of Label)(f, "msktxtDataMedida").Text)
        Assert.Equal(2, Ctl(Of ComboBox)(f, "CmbMedida").SelectedValue)
        ' Column 2 of the linked behaviours shows 21-09-2026, the date of the record picked from
        ' row 3 of the picker.
        Assert.Equal("21-09-2026", Ctl(Of DataGridView)(f, "dgComportamentos")(2, 0).Value)
        Assert.Equal(2, Servico.Ficheiros_Get(caso.PK_RegistoDisciplinar).Count)
        Dim anexo = Servico.Ficheiros_Get(caso.PK_RegistoDisciplinar)(0)
        ' The first attachment comes back with its file name, its edited description and its
        ' bytes, which are decoded as UTF-8 to compare with the text written.
        Assert.Equal({"auto.txt", "Auto", "auto de ocorrência"}, {anexo.FileNAme, anexo.Description, Text.Encoding.UTF8.GetString(anexo.File)})
        IO.File.Delete(ficheiro)
    End Sub

    <Fact>
    Sub GravarSubstituiOsRegistosLigadosEApagarFicheiroGuardadoEImediato()
        Dim f = Dialogo(1, Apoio.App(Sub(c) Todos(c)))
        Dim dgc = Ctl(Of DataGridView)(f, "dgComportamentos")
        Celula(dgc, "CellClick", f.dgComportamentosColDelete.Index, 0)
        Responde(True)
        Clica(f, "btnAddComportamentos")
        Dim ec = Janela(Of JEscolheComportamentos)()
        ec.dg(ec.colSelect.Index, 0).Value = True
        ec.dg(ec.colSelect.Index, 1).Value = True
        Clica(ec, "btnGravar")
        ' After one linked record is removed and two are ticked and confirmed, the grid holds two
        ' rows.
        Assert.Equal(2, dgc.Rows.Count)
        Celula(Ctl(Of DataGridView)(f, "DGV"), "CellClick", f.dgFiles_colApagar.Index, 0)
        Responde(True)
        ' Deleting an attachment that is already stored takes effect at once, before Save is
        ' pressed.
        Assert.Empty(Servico.Ficheiros_Get(1))
        Clica(f, "btnSave")
        Dim ligados = New InovarServices.GLOBAL_.ComportamentoAlunoService().GetComportamentosAcaoDisciplinar(1)
        ' Save replaces the case's links with exactly the grid's records. The picker's first two
        ' rows were records 3 and 4, and the removed one is no longer linked.
        Assert.Equal({3, 4}, ligados.Select(Function(x) x.Pk_MatriculaComportamentoAluno).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Sub ModosSoRelatorESoLeitura()
        ' Without ControloTotal the relator (teacher 1 on case 1) edits all but the relator, the number and the catalogues.
        Dim f = Dialogo(1, Apoio.App(Sub(c) c.AcoesDiscAddEdit_UsaRelator = True))
        ' Teacher 1 is case 1's relator. Without ControloTotal the relator search and the
        ' new-motive button are hidden, and the number is read-only.
        Assert.False(Ctl(Of Button)(f, "btnPesquisaRelator").Visible)
        Assert.False(Ctl(Of Button)(f, "BtNovoMotivo").Visible)
        Assert.True(Ctl(Of TextBox)(f, "txtNumeroProcessoDisciplinar").ReadOnly)
        Assert.True(Ctl(Of Button)(f, "btnSave").Visible)
        Assert.True(Ctl(Of ComboBox)(f, "cmbTipo").Enabled)
        ' Another teacher, a new case without ControloTotal, and the read-only flag get a read-only form.
        For Each f In {Dialogo(1, Apoio.App(professor:=2)), Dialogo(0, Apoio.App()), Dialogo(1, Apoio.App(Sub(c) Todos(c)), True)}
            Assert.False(Ctl(Of Button)(f, "btnSave").Visible)
            Assert.False(Ctl(Of ComboBox)(f, "CmbMedida").Enabled)
            Assert.True(Ctl(Of TextBox)(f, "TxtObservacoesProcessoDisciplinar").ReadOnly)
            ' The file delete column is hidden too, so stored attachments cannot be removed from a
            ' read-only form.
            Assert.False(f.dgFiles_colApagar.Visible)
        Next
    End Sub
End Class
