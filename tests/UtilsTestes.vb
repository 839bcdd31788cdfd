' The Utils helpers that reach the services (names of months and weekdays, written-out dates,
' date and hour checks, the BI check digit, the class lesson-time combo, user@ip, education level),
' and the UiExtensions helpers for grids, combos and lists.
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports InovarServices.EnsinoBasico

Public Class UtilsTestes
    Inherits Apoio

    ''' <summary>
    ''' Returns the text of the "Descricao" column in row order, so the asserted arrays also check
    ''' the order.
    ''' </summary>
    Private Shared Function Itens(c As ComboBox) As String()
        Return CType(c.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descricao"))).ToArray()
    End Function

    <Fact>
    Sub HorarioDaTurmaNivelDoAnoEUtilizadorComIp()
        Dim c = Coloca(New ComboBox)
        ' With True, the list starts with a blank entry. Each row's ID is its start time, so row
        ' 3, "10:20 - 11:10", has ID "10:20".
        Utils.PreencheComboTemposLectivosTurmaNovo(c, 1, True)
        Assert.Equal({"", "08:20 - 09:10", "09:10 - 10:00", "10:20 - 11:10", "11:20 - 12:10", "13:30 - 14:20"}, Itens(c))
        Assert.Equal("10:20", CStr(CType(c.DataSource, DataTable).Rows(3)("ID")))
        ' Class 2 has its own times. With False and "Outra", the first entry is that text instead
        ' of a blank.
        Utils.PreencheComboTemposLectivosTurmaNovo(c, 2, False, 0, "Outra")
        Assert.Equal({"Outra", "08:30 - 09:20", "09:30 - 10:20", "10:40 - 11:30"}, Itens(c))
        Dim n = Utils.VerificaNivelEnsino(7)
        Assert.True(n(NivelEnsino.TerceiroCiclo))
        ' Exactly one level is marked True: TerceiroCiclo for year 7, SegundoCiclo for year 6.
        Assert.Single(n.Values.Where(Function(x) x))
        Assert.True(Utils.VerificaNivelEnsino(6)(NivelEnsino.SegundoCiclo))
        Assert.Equal("utilizador1@127.0.0.1", Utils.GetUserAndIp("utilizador1", "127.0.0.1"))
        ' A 60-character user name gives a result of exactly 50 characters.
        Assert.Equal(50, Utils.GetUserAndIp(New String("u"c, 60), "127.0.0.1").Length)
    End Sub

    <Fact>
    Sub NomesDosMesesEDiasEDataPorExtenso()
        Assert.Equal("setembro", Utils.DaNomeMes(9))
        Assert.Equal("Set", Utils.DaNomeMes(9, True))
        ' An out-of-range month (13) or weekday (7) gives an empty string; weekday 1 is Monday.
        Assert.Equal("", Utils.DaNomeMes(13))
        Assert.Equal("2ª-feira", Utils.DaDiaSemana(1, True))
        Assert.Equal("", Utils.DaDiaSemana(7))
        ' True puts the weekday name in front of the written-out date.
        Assert.Equal("segunda-feira, 5 de outubro de 2026", Utils.ConstroiDataExtenso(#10/5/2026#, True))
        Assert.Equal("1 de março de 2027", Utils.ConstroiDataExtenso(#3/1/2027#, False))
    End Sub

    <Fact>
    Sub DatasEHorasLidasVerificadasEEscritas()
        ' Both day-first and ISO text are read. An impossible date such as 31-02-2026 gives
        ' today's date.
        Assert.Equal(#10/5/2026#, Utils.CDateMinha("05-10-2026"))
        Assert.Equal(#10/5/2026#, Utils.CDateMinha("2026-10-05"))
        Assert.Equal(Today, Utils.CDateMinha("31-02-2026").Date)
        Assert.Equal("05-10-2026", Utils.CDateToStr("5/10/2026"))
        ' An empty mask becomes underscores, and an invalid date gives the fallback passed as the
        ' second argument.
        Assert.Equal("__-__-____", Utils.CDateToStr("  -  -"))
        Assert.Equal("", Utils.CDateToStr("31-02-2026", ""))
        ' 29 February is accepted only in a leap year, and a year before 1900 is rejected.
        Assert.True(Utils.EData("29-02-2028"))
        Assert.False(Utils.EData("29-02-2027"))
        Assert.False(Utils.EData("05-10-1899"))
        Assert.True(Utils.ValidaDatasCaixas("Data", "05-10-2026", False))
        Assert.False(Utils.ValidaDatasCaixas("Data", "32-10-2026", False))
        ' A MaskedTextBox can be passed in place of text; month 00 fails the check.
        Assert.False(Utils.ValidaDatasCaixas("Data", New MaskedTextBox With {.Text = "05-00-2026"}, False))
        Dim h = "9h5"
        Assert.True(Utils.EHora(h))
        ' EHora rewrites the variable it is given: "9h5" becomes "09:05".
        Assert.Equal("09:05", h)
        Assert.False(Utils.EHora("24:00"))
        Assert.False(Utils.EHora("12:60"))
        Assert.Equal("", Utils.GetClockError("08:00", "9h"))
        ' Start after end gives its own message; with two invalid times, both messages are joined
        ' by vbNewLine.
        Assert.Equal("Hora de início tem que ser menor ou igual à de termo.", Utils.GetClockError("10:00", "09:00"))
        Assert.Equal("Hora de início inválida." & vbNewLine & "Hora de termo inválida.", Utils.GetClockError("", "25:00"))
    End Sub

    <Fact>
    Sub InteirosVaziosEDadosErrados()
        Assert.Equal(42, Utils.CInteger(" 42 "))
        ' Blanks are trimmed. "4.5" and blank or DBNull input give the default: 0, or the supplied
        ' -1.
        Assert.Equal(0, Utils.CInteger("4.5"))
        Assert.Equal(-1, Utils.CInteger(DBNull.Value, -1))
        Assert.Equal(-1, Utils.CInteger("  ", -1))
        Assert.True(Utils.Empty(Nothing))
        Assert.False(Utils.Empty(0))
        Assert.False(Utils.BadDataOn(New Dictionary(Of String, Boolean) From {{"Data inválida.", False}}))
        ' No True entry means False and no warning. Otherwise the messages of the True entries are
        ' shown in insertion order, one per line.
        Assert.Null(Aviso())
        Assert.True(Utils.BadDataOn(New Dictionary(Of String, Boolean) From {{"Data inválida.", True}, {"Grau inválido.", False}, {"Tempo letivo inválido.", True}}))
        Assert.Equal("Data inválida." & vbNewLine & "Tempo letivo inválido.", Aviso())
        Assert.True(Utils.BadDataOn(Tuple.Create(True, "Hora inválida.")))
        Assert.Equal("Hora inválida.", Aviso())
    End Sub

    <Fact>
    Sub BIComDigitoDeControlo()
        ' 12345678: 8x2 + 7x3 + ... + 1x9 = 156, 156 mod 11 = 2, digit 11 - 2 = 9.
        Assert.True(Utils.BIValido("12345678", 9, True))
        Assert.False(Utils.BIValido("12345678", 8, True))
        ' Remainder 1 would give 10: the digit is 0.
        Assert.True(Utils.BIValido("10000007", 0, True))
        ' With False the check digit is not tested and surrounding spaces are ignored, but only
        ' eight digits pass.
        Assert.True(Utils.BIValido(" 12345678 ", 0, False))
        Assert.False(Utils.BIValido("1234567", 0, False))
        Assert.False(Utils.BIValido("1234567A", 0, False))
    End Sub

    <Fact>
    Sub AjudantesDasGrelhasCombosEListas()
        Dim g = Coloca(New DataGridView)
        For Each n In {"a", "b", "c"}
            g.Columns.Add(New DataGridViewTextBoxColumn With {.Name = n, .HeaderText = n.ToUpper})
        Next
        g.Columns(1).Visible = False
        g.Rows.Add(1, 2, 3)
        ' The hidden column b is left out of both tables, and the cell values come back as
        ' strings.
        Assert.Equal(New Object() {"1", "3"}, g.ToDataTable(False).Rows(0).ItemArray)
        Assert.Equal(New Object() {"1", "3"}, g.ToDataTableByHeaderText(False).Rows(0).ItemArray)
        ' Sorting: an empty cell is left to the grid's own comparison.
        Dim e As New DataGridViewSortCompareEventArgs(g.Columns(0), Nothing, 3, 0, 1)
        SortCompareInt(g, e)
        Assert.False(e.Handled)
        ' Paging: rows 0 to 9 are page 1; page 2 of 35 rows ends at row 19.
        For i = 2 To 35 : g.Rows.Add() : Next
        g.UseInternalPaging = True : g.ItemsPerPage = 10
        ' Page 5 of a grid with 35 rows and 10 per page leaves the current page at 1.
        g.SetPage(5)
        Assert.Equal(1, g.CurrentPage)
        g.CurrentPage = 2
        Assert.Equal(19, g.LastDisplayedRowIndex())
        ' The value of a combo cell with a quote, and an empty one.
        Dim t As New DataTable
        t.SetStructure(Of String, String)()
        t.Rows.Add("d'Ávila", "Ana d'Ávila")
        Dim col As New DataGridViewComboBoxColumn
        col.SetDataSource(t)
        g.Columns.Add(col)
        ' The value contains a quote, and the lookup still finds its display text; row 1 has no
        ' value, so the "?" fallback comes back.
        g(3, 0).Value = "d'Ávila"
        Assert.Equal("Ana d'Ávila", g.Rows(0).GetSelectedItem(col, "Value", "?"))
        Assert.Equal("?", g.Rows(1).GetSelectedItem(col, "Value", "?"))
        ' A number picked again is seen as the same value.
        Dim c = Coloca(New ComboBox), n1 As New DataTable
        n1.SetStructure()
        n1.Rows.Add(1, "um") : n1.Rows.Add(2, "dois")
        c.SetDataSource(n1)
        c.SelectedValue = 2
        ' Clearing Tag makes the first call see a new value (False); repeating it with the same
        ' value 2 returns True.
        c.Tag = Nothing
        Assert.False(c.SkipSelectedValueChanged(Of Integer)())
        Assert.True(c.SkipSelectedValueChanged(Of Integer)())
        ' A null first cell gives the fallback.
        n1.Columns.Add("n", GetType(Integer))
        ' The added column is null in row 0, so the fallback -1 is returned.
        Assert.Equal(-1, n1.Rows.Cast(Of DataRow).TryFirstCell("n", -1))
        ' Pieces end at a sentence mark, and together give the whole text.
        Assert.Equal({"Um.", " Dois tres", " quatro ci", "nco seis s", "ete"}, "Um. Dois tres quatro cinco seis sete".MidToList(10))
        ' Text to bytes leaves no temporary file behind.
        Dim antes = IO.Directory.GetFiles(IO.Path.GetTempPath())
        Assert.Equal(Text.Encoding.UTF8.GetBytes("ação"), "ação".ToByteArray())
        Assert.Empty(IO.Directory.GetFiles(IO.Path.GetTempPath()).Except(antes))
    End Sub

    Private Shared Sub Espera(ms As Integer)
        ' Pumps messages while waiting, so callbacks posted to this thread's context run during
        ' the wait.
        Dim fim = Now.AddMilliseconds(ms)
        Do While Now < fim
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Sub EsconderUmInstanteEAvisoMudamOControloNoFioDaJanela()
        ' Without this context, work posted back to the thread could not be checked against the
        ' test thread's id.
        Threading.SynchronizationContext.SetSynchronizationContext(New Windows.Forms.WindowsFormsSynchronizationContext())
        Dim b = Coloca(New Button), fios As New List(Of Integer)
        AddHandler b.VisibleChanged, Sub() fios.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        ' Hiding for 50 ms raises VisibleChanged twice, hide and show, both on the test thread,
        ' and the button ends visible.
        b.DisableItAWhile(50)
        Espera(500)
        Assert.True(b.Visible)
        Dim eu = Threading.Thread.CurrentThread.ManagedThreadId
        Assert.Equal({eu, eu}, fios)
        ' A second notice within 3 seconds keeps its own 3 seconds.
        Dim l = Coloca(New Label)
        l.ShowToast("Gravado.")
        Espera(1000)
        l.ShowToast("Apagado.")
        Espera(2500)
        ' At 3.5 s after the first notice the second text is still shown; about 3.5 s after the
        ' second, the text is cleared and the label hidden.
        Assert.Equal("Apagado.", l.Text)
        Espera(1000)
        Assert.Equal("", l.Text)
        Assert.False(l.Visible)
    End Sub
End Class
