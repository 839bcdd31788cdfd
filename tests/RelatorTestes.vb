' The relator's panel (AccoesDisciplinaresDoRelator), its date range (JSelecionarDatas) and the Excel export.
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports InovarServices.DALDTOs
Imports NPOI.HSSF.UserModel

Public Class RelatorTestes
    Inherits Apoio

    ''' <summary>
    ''' The professor number goes both to PopulateForm and to App, while total and consulta set the
    ''' two relator permissions; the defaults give relator 1 read access without full control.
    ''' </summary>
    Private Function Painel(Optional total As Boolean = False, Optional consulta As Boolean = True, Optional professor As Integer = 1) As AccoesDisciplinaresDoRelator
        Dim p = Coloca(New AccoesDisciplinaresDoRelator)
        p.PopulateForm(professor, App(Sub(c)
                                          c.AcoesDiscRelator_ControloTotal = total
                                          c.AcoesDiscRelator_Consulta = consulta
                                      End Sub, professor))
        Return p
    End Function

    ''' <summary>A case entered through the service, for relator 1 unless said otherwise.</summary>
    Private Sub NovoCaso(matricula As Integer, data As Date, motivo As Integer, Optional medida As Integer = 0, Optional dataMedida As String = "")
        ' The process number "PD-T" plus the enrolment keeps each added case recognisable.
        ' FK_Relator is always 1, and with the default medida 0 and empty date the case has no
        ' measure.
        Call New InovarServices.GLOBAL_.AccoesDisciplinaresService().GravaRegistoDisciplinar(New DTOAcaoDisciplinar With {
            .FK_Matricula = matricula, .NumProcessoDisciplinar = "PD-T" & matricula, .DataOcorrencia = data, .FK_MotivoDisciplinar = motivo,
            .FK_PenaDisciplinar = medida, .DataPena = dataMedida, .FK_Relator = 1})
    End Sub

    Private Shared Function Casos(p As Control) As Integer()
        ' The case id comes from each row's Tag, in grid order, so {2, 1} also asserts that case 2
        ' is listed before case 1.
        Return Ctl(Of DataGridView)(p, "DGV").Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.Tag, DTOAcaoDisciplinar).PK_RegistoDisciplinar).ToArray()
    End Function

    Private Shared Function Valores(p As Control, combo As String) As String()
        ' Skip(1) drops the combo's first entry, so only the filter values themselves are
        ' returned.
        Return CType(Ctl(Of ComboBox)(p, combo).DataSource, List(Of KeyValuePair(Of String, String))).Skip(1).Select(Function(k) k.Value).ToArray()
    End Function

    Private Shared Sub Escolhe(p As Control, combo As String, valor As String)
        ' Setting SelectedValue is the only thing the tests do to apply a filter, so the panel
        ' must filter on that change alone.
        Ctl(Of ComboBox)(p, combo).SelectedValue = valor
    End Sub

    Private Shared Function Contagem(p As Control) As String
        Return Ctl(Of Label)(p, "lblTotalRegistos").Text
    End Function

    Private Shared Function Datas(p As Control) As JSelecionarDatas
        ' The dialog is the one that btnDatas opened, so the panel receives the dates saved in it.
        Clica(p, "btnDatas")
        Return Janela(Of JSelecionarDatas)()
    End Function

    <Fact>
    Sub CarregaOsCasosDoRelatorEFiltraOsAbertos()
        Dim p = Painel()
        Assert.Equal({2, 1}, Casos(p))
        Assert.Equal("Contagem de registos: 2", Contagem(p))
        Escolhe(p, "cmbEstado", "1")
        Assert.Equal({1}, Casos(p))
        ' Column 2 of the grid holds the student name.
        Assert.Equal("Tomás Rodrigues Araújo", Ctl(Of DataGridView)(p, "DGV")(2, 0).Value)
        Assert.Equal("Contagem de registos: 1", Contagem(p))
    End Sub

    <Fact>
    Sub IntervaloAnoLetivoERelatorDecidemOsCasos()
        NovoCaso(2, #1/10/2027#, 1)    ' 2nd term: outside the default range
        NovoCaso(6, #10/10/2026#, 1)   ' in range, but an enrolment of 2025
        Dim p = Painel()
        ' Neither new case is listed: the default range and the enrolment both leave them out.
        Assert.Equal({2, 1}, Casos(p))
        Assert.Equal("14-09-2026", Ctl(Of Label)(p, "lblFiltroInicio").Text)
        ' The range starts at 14-09-2026 and ends today, shown as dd-MM-yyyy.
        Assert.Equal(Today.ToString("dd-MM-yyyy"), Ctl(Of Label)(p, "lblFiltroFim").Text)

        ' Both ends count: a one-day range picked through the date dialog.
        Dim f = Datas(p)
        Assert.Equal("14-09-2026", Ctl(Of Label)(f, "lblDataInicio").Text)
        EscolheData(f, "lblDataInicio", "20-10-2026")
        EscolheData(f, "lblDataFim", "20-10-2026")
        Clica(f, "btnGravar")
        ' Choosing 20-10-2026 as both start and end keeps case 2, so a case dated on a limit is
        ' inside the range.
        Assert.Equal({2}, Casos(p))
        Assert.Equal("20-10-2026", Ctl(Of Label)(p, "lblFiltroFim").Text)

        f = Datas(p)
        ' The second-term button fills 04-01-2027 to 26-03-2027, and after saving the panel shows
        ' that start and keeps one case.
        Clica(f, "btnSegundoPeriodo")
        Assert.Equal("26-03-2027", Ctl(Of Label)(f, "lblDataFim").Text)
        Clica(f, "btnGravar")
        Assert.Equal("04-01-2027", Ctl(Of Label)(p, "lblFiltroInicio").Text)
        Assert.Equal(1, Casos(p).Length)

        ' Clear goes back to term 1's start .. today.
        Clica(Datas(p), "Button1")
        Assert.Equal({2, 1}, Casos(p))
        Assert.Equal("14-09-2026", Ctl(Of Label)(p, "lblFiltroInicio").Text)

        ' A dialog given no dates saves no range.
        Dim semDatas As New JSelecionarDatas, recebeu As Date?() = Nothing
        AddHandler semDatas.EscolheuDatas, Sub(i, fim) recebeu = {i, fim}
        semDatas.ShowDialog()
        Clica(semDatas, "btnGravar")
        Assert.Equal(New Date?() {Nothing, Nothing}, recebeu)

        ' Relator 2 sees only case 3. Without consulta permission the grid is empty and the count
        ' reads 0.
        Assert.Equal({3}, Casos(Painel(professor:=2)))
        Dim semPermissao = Painel(consulta:=False)
        Assert.Empty(Casos(semPermissao))
        Assert.Equal("Contagem de registos: 0", Contagem(semPermissao))
    End Sub

    <Fact>
    Sub FiltrosEmCascataMantemAEscolhaELimpam()
        NovoCaso(4, #11/20/2026#, 1, 1, "25-11-2026")   ' Leonor, 8.º B, closed
        Dim p = Painel()
        ' The new case brings relator 1 to three cases.
        Assert.Equal(3, Casos(p).Length)

        Escolhe(p, "cmbEstado", "2")   ' Encerrados: a measure is set
        ' After choosing Encerrados, the name and year combos are rebuilt from the filtered cases
        ' only, so only students with closed cases remain.
        Assert.Equal({"Beatriz Lourenço Sá", "Leonor Brás Matos"}, Valores(p, "cmbNome"))
        Assert.Equal({"7.º ano", "8.º ano"}, Valores(p, "cmbAno"))

        Escolhe(p, "cmbAno", "7")
        Assert.Equal({2}, Casos(p))
        Assert.Equal({"Beatriz Lourenço Sá"}, Valores(p, "cmbNome"))
        Assert.Equal({"Advertência"}, Valores(p, "cmbMedida"))
        ' Rebuilding the other combos keeps the state already chosen.
        Assert.Equal("2", Ctl(Of ComboBox)(p, "cmbEstado").SelectedValue)

        ' Each change filters the whole list again: the open case hidden by "Encerrados" comes back.
        Escolhe(p, "cmbEstado", "1")
        Assert.Equal({1}, Casos(p))
        ' The year choice "7" survives the change of state.
        Assert.Equal("7", Ctl(Of ComboBox)(p, "cmbAno").SelectedValue)

        Escolhe(p, "cmbMotivo", "1")
        Assert.Equal({1}, Casos(p))
        ' Clearing the filters brings back all three cases and sets every combo to index 0. The
        ' date combo is rebuilt with three dates, one for each case.
        Clica(p, "btnLimparFiltros")
        Assert.Equal(3, Casos(p).Length)
        Assert.Equal("Contagem de registos: 3", Contagem(p))
        For Each c In {"cmbEstado", "cmbAno", "cmbMotivo", "cmbNome"}
            Assert.Equal(0, Ctl(Of ComboBox)(p, c).SelectedIndex)
        Next
        Assert.Equal(3, Valores(p, "cmbDataOcorrencia").Length)
    End Sub

    <Fact>
    Sub EditarRecarregaComOsFiltrosEApagarPergunta()
        ' With full control, a double-click on a row opens the edit form for that case.
        Dim p = Painel(total:=True)
        Escolhe(p, "cmbEstado", "2")
        Celula(Ctl(Of DataGridView)(p, "DGV"), "CellDoubleClick", 0, 0)
        Dim f = Janela(Of JRegistoAcaoDisciplinarComportamento)()
        Assert.NotNull(f)
        ' Setting the measure to 0 reopens the case. On save the panel reloads with its filters,
        ' so the Encerrados filter now hides it.
        Ctl(Of ComboBox)(f, "CmbMedida").SelectedValue = 0
        Clica(f, "btnSave")
        Assert.Empty(Casos(p))   ' case 2 is open now and "Encerrados" is still chosen
        Assert.Equal("2", Ctl(Of ComboBox)(p, "cmbEstado").SelectedValue)

        Clica(p, "btnLimparFiltros")
        ' The filters are cleared first so that row 1 is case 1; after the confirmation only case
        ' 2 is left, and the service no longer returns case 1.
        Celula(Ctl(Of DataGridView)(p, "DGV"), "CellClick", 0, 1)
        Clica(p, "btnDelete")
        Responde(True)
        Assert.Equal({2}, Casos(p))
        Assert.Equal("Contagem de registos: 1", Contagem(p))
        Assert.Null(New InovarServices.GLOBAL_.AccoesDisciplinaresService().GetRegistoDisciplinar(1))
        ' Without full control the delete button is hidden.
        Assert.False(Ctl(Of Button)(Painel(), "btnDelete").Visible)
    End Sub

    <Fact>
    Sub ExportaAsLinhasFiltradasParaUmLivroExcel()
        ' Each run gets its own temporary folder. The current directory points there so that the
        ' relative downloads path lands inside it, and Finally restores the directory and deletes
        ' the folder.
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "relator-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        Dim antes = Environment.CurrentDirectory
        Try
            ' SendFile writes into the folder the "DownloadsFolder" setting names, ./downloads without one.
            Environment.CurrentDirectory = pasta
            Dim ficheiro = IO.Path.Combine(IO.Path.GetFullPath(If(Configuration.ConfigurationManager.AppSettings("DownloadsFolder"), "downloads")), "AcoesDisciplinares.xls")
            ' Deleting the file first means the file read below can only come from this export.
            IO.File.Delete(ficheiro)
            Dim p = Painel()
            Escolhe(p, "cmbEstado", "1")
            Clica(p, "btnExportExcel")
            Using s = IO.File.OpenRead(ficheiro)
                Dim folha = New HSSFWorkbook(s).GetSheetAt(0)
                ' Only the visible rows are exported: the header plus the one open case, with the
                ' name in column 2, the process number in 4 and the date in 5.
                Assert.Equal(2, folha.PhysicalNumberOfRows)
                Dim cab = folha.GetRow(0), linha = folha.GetRow(1)
                Assert.Equal("Nome", cab.GetCell(2).StringCellValue)
                Assert.Equal("Tomás Rodrigues Araújo", linha.GetCell(2).StringCellValue)
                Assert.Equal("PD-2026/001", linha.GetCell(4).StringCellValue)
                Assert.Equal("05-10-2026", linha.GetCell(5).StringCellValue)
            End Using

            ' With no rows left nothing is written.
            IO.File.Delete(ficheiro)
            ' This name together with Encerrados leaves the grid empty.
            Escolhe(p, "cmbNome", "Tomás Rodrigues Araújo")
            Escolhe(p, "cmbEstado", "2")
            Assert.Empty(Casos(p))
            Clica(p, "btnExportExcel")
            Assert.False(IO.File.Exists(ficheiro))
        Finally
            Environment.CurrentDirectory = antes
            IO.Directory.Delete(pasta, True)
        End Try
    End Sub
End Class
