' The shared dialogs (MyMsg: W, YN, YN with parameters, Date with JInsereData, PrintYN with
' MyPopUp), the unsaved-changes warning (WarningOnDirty) and the stylers.
Imports System.Reflection
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports WF = System.Windows.Forms

Public Class DialogosTestes
    Inherits Apoio

    ''' <summary>A key typed in the control, as the browser posts it.</summary>
    Private Shared Sub Tecla(c As Control)
        ' Uses reflection to call the protected OnKeyPress of Windows.Forms.Control on c, with the
        ' key "x".
        GetType(WF.Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New WF.KeyPressEventArgs("x"c)})
    End Sub

    ''' <summary>Opens the date dialog, types the text and confirms; what the action received (Nothing if it did not run).</summary>
    Private Shared Function Data(obrigatoria As Boolean, escrita As String) As String
        ' Stays Nothing unless the dialog runs the action.
        Dim r As String = Nothing
        MyMsg.Date(obrigatoria, "", Sub(d) r = d)
        Dim j = Janela(Of JInsereData)()
        ' An empty initial text makes the dialog start on today's date.
        Assert.Equal(Now.ToString("dd-MM-yyyy"), Ctl(Of MaskedTextBox)(j, "txtData").Text)
        Ctl(Of MaskedTextBox)(j, "txtData").Text = escrita
        Clica(j, "btnOK")
        Return r
    End Function

    <Fact>
    Sub CasoDoAlunoMudaDataPeloCalendarioAvisaPorGravarEGrava()
        Dim p = Coloca(New AccoesDisciplinaresDoAluno)
        p.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, 1, 1, App(Sub(c)
                                                                           c.AcoesDiscAluno_ControloTotal = True
                                                                           c.AcoesDiscAddEdit_ControloTotal = True
                                                                       End Sub))
        ' Double-clicking row 0 opens the case in its dialog.
        Celula(Ctl(Of DataGridView)(p, "DGV"), "CellDoubleClick", 1, 0)
        Dim f = Janela(Of JRegistoAcaoDisciplinarComportamento)()
        Dim gravar = Ctl(Of Button)(f, "btnSave")
        ' The save button's style when nothing is unsaved.
        Assert.Equal("BtGravar_Style", gravar.CustomTemplate)
        Dim data = Ctl(Of Label)(f, "msktxtDataOcorrencia")
        ' The occurrence date is a label, and clicking it opens the date dialog.
        ClicaEm(data)
        Dim j = Janela(Of JInsereData)()
        ' No clear button, because this date is required.
        Assert.False(Ctl(Of Button)(j, "btnDel").Visible)
        ' The dialog starts on the case's current date.
        Assert.Equal("05-10-2026", Ctl(Of MaskedTextBox)(j, "txtData").Text)
        Ctl(Of MonthCalendar)(j, "calendar").Value = #10/7/2026#
        ' Picking a day in the calendar rewrites the text box.
        Assert.Equal("07-10-2026", Ctl(Of MaskedTextBox)(j, "txtData").Text)
        Clica(j, "btnOK")
        Assert.Null(Janela(Of JInsereData)())
        Assert.Equal("07-10-2026", data.Text)
        ' The changed date adds AlertGravar, which marks unsaved changes.
        Assert.Equal("BtGravar_Style AlertGravar", gravar.CustomTemplate)
        Tecla(Ctl(Of TextBox)(f, "TxtObservacoesProcessoDisciplinar"))
        ' A key typed afterwards leaves the style as it is; the class is not added twice.
        Assert.Equal("BtGravar_Style AlertGravar", gravar.CustomTemplate)
        Dim s As New InovarServices.GLOBAL_.AccoesDisciplinaresService
        ' The case's key is read from the DTO in the grid row's Tag before saving.
        Dim pk = CType(Ctl(Of DataGridView)(p, "DGV").Rows(0).Tag, InovarServices.DALDTOs.DTOAcaoDisciplinar).PK_RegistoDisciplinar
        Clica(f, "btnSave")
        ' Saving clears the warning, writes the date and updates the grid.
        Assert.Equal("BtGravar_Style", gravar.CustomTemplate)
        Assert.Equal(#10/7/2026#, s.GetRegistoDisciplinar(pk).DataOcorrencia.Date)
        Assert.Equal("07-10-2026", Ctl(Of DataGridView)(p, "DGV")(2, 0).Value)
    End Sub

    <Fact>
    Sub CaixaSimNaoSoFechaComResposta()
        Dim sim = 0, nao = 0
        MyMsg.YN("Apagar?", Sub() sim += 1, Sub() nao += 1)
        Dim m = Janela(Of MyYesOrNoMessageBox)()
        ' Closing without an answer is refused, and the same box stays open.
        m.Close()
        Assert.Same(m, Janela(Of MyYesOrNoMessageBox)())
        ' Answering no runs only the no action.
        Responde(False)
        Assert.Null(Janela(Of MyYesOrNoMessageBox)())
        Assert.Equal({0, 1}, {sim, nao})
        ' With the close box allowed, closing answers nothing.
        MyMsg.YN("Apagar?", "AVISO", True, Sub() sim += 1, Sub() nao += 1)
        Janela(Of MyYesOrNoMessageBox)().Close()
        Assert.Null(Janela(Of MyYesOrNoMessageBox)())
        Assert.Equal({0, 1}, {sim, nao})
        ' The parameterised box hands each answer its own value.
        Dim dado As String = Nothing
        ' The first close does nothing; the yes answer then passes "ficheiro" to its action.
        MyMsg(Of String, Integer).YN("Remover?", Sub(x) dado = x, "ficheiro", Sub(n) dado = "n" & n, 7)
        Janela(Of MyYesOrNoMessageBox)().Close()
        Responde(True)
        Assert.Equal("ficheiro", dado)
        ' Answering no passes 7 to its action, which gives "n7".
        MyMsg(Of String, Integer).YN("Remover?", Sub(x) dado = x, "ficheiro", Sub(n) dado = "n" & n, 7)
        Responde(False)
        Assert.Equal("n7", dado)
    End Sub

    <Fact>
    Sub DataObrigatoriaRecusaInvalidaEOpcionalDevolveVazio()
        ' A required date that does not exist is refused: the action does not run and the dialog
        ' stays open.
        Assert.Null(Data(True, "31-02-2026"))
        Assert.StartsWith("Data inválida!", Aviso())
        Assert.NotNull(Janela(Of JInsereData)())
        FechaJanelas()
        ' The emptied masked box reads "  -  -": no date.
        Assert.Equal("", Data(False, "31-02-2026").Replace("-", "").Trim())
        Assert.Null(Janela(Of JInsereData)())
        ' 29 February is accepted in 2028, a leap year.
        Assert.Equal("29-02-2028", Data(False, "29-02-2028"))
        ' The optional date has a clear button.
        Dim r As String = Nothing
        MyMsg.Date(False, "05-10-2026", Sub(d) r = d)
        ' The clear button hands the action an empty string and closes the dialog.
        Clica(Janela(Of JInsereData)(), "btnDel")
        Assert.Equal("", r)
        Assert.Null(Janela(Of JInsereData)())
    End Sub

    <Fact>
    Sub AvisoCorreAoFecharEImprimirPerguntaNumPopUp()
        Dim fechou = 0
        ' W runs its action when the notice is closed.
        MyMsg.W("Dados gravados com sucesso.", Sub() fechou += 1)
        Assert.Equal("Dados gravados com sucesso.", Aviso())
        Assert.Equal(1, fechou)
        Dim sim = 0, nao = 0
        ' With empty text no popup opens and neither action runs.
        MyMsg.PrintYN("", Sub() sim += 1, Sub() nao += 1)
        Assert.Null(Janela(Of MyPopUp)())
        MyMsg.PrintYN("Imprimir a lista?", Sub() sim += 1, Sub() nao += 1)
        Dim pp = Janela(Of MyPopUp)()
        ' The popup's title is AVISO, and the question is in txtW.
        Assert.Equal("AVISO", pp.Text)
        Assert.Equal("Imprimir a lista?", Ctl(Of TextBox)(pp, "txtW").Text)
        ' Yes closes the popup and runs only the yes action.
        Clica(pp, "btnY")
        Assert.Null(Janela(Of MyPopUp)())
        Assert.Equal({1, 0}, {sim, nao})
        ' Closing the popup answers no, once.
        MyMsg.PrintYN("Imprimir a lista?", Sub() sim += 1, Sub() nao += 1)
        Janela(Of MyPopUp)().Close()
        Assert.Null(Janela(Of MyPopUp)())
        Assert.Equal({1, 1}, {sim, nao})
    End Sub

    <Fact>
    Sub EstilosPorOmissaoEPorNomeAoCarregar()
        MyMsg.YN("Apagar?", Sub()
                            End Sub)
        Dim m = Janela(Of MyYesOrNoMessageBox)()
        Dim b = Ctl(Of Button)(m, "BtSim")
        ' The yes button shows an image and has no text.
        Assert.Equal("", b.Text)
        Assert.NotNull(b.BackgroundImage)
        Assert.Equal(Drawing.Color.White, m.BackColor)
        ' The panel's grid: the grid styler's defaults, then its named style "TemporarioNovoStyle".
        Dim g = Ctl(Of DataGridView)(Coloca(New AccoesDisciplinaresDoAluno), "DGV")
        Assert.False(g.AllowUserToAddRows)
        Assert.Equal(Drawing.Color.Silver, g.GridColor)
        Assert.Equal(Drawing.ColorTranslator.FromHtml("#28517A"), g.RowsDefaultCellStyle.ForeColor)
    End Sub
End Class
