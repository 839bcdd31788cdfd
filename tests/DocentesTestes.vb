' The teacher search (JPesquisaDocentes with PesquisaDocentesControl).
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports InovarServices.DALDTOs

Public Class DocentesTestes
    Inherits Apoio

    ''' <summary>
    ''' Filled only by the callback that Pesquisa hands to PopulateForm; a test sets it back to
    ''' Nothing before a second search so that the later assertion proves that search made its own
    ''' choice.
    ''' </summary>
    Private Escolhido As DTOProfessores

    ''' <summary>Opened as the case dialog does: shown, then populated.</summary>
    Private Function Pesquisa(Optional total As Boolean = False) As JPesquisaDocentes
        ' The ShowDialog comes before PopulateForm, matching the summary; the total flag goes into
        ' PesquisaDocentes_ControloTotal through the App setup.
        Dim f As New JPesquisaDocentes
        f.ShowDialog()
        ' The second argument is the selection callback: whatever teacher the form picks lands in
        ' Escolhido.
        f.PopulateForm(App(Sub(c) c.PesquisaDocentes_ControloTotal = total), Sub(d) Escolhido = d)
        Return f
    End Function

    Private Shared Function Nomes(f As Form) As String()
        ' Reads column 0 of every grid row in display order, so the arrays compared against it
        ' also check the sort order.
        Return Ctl(Of DataGridView)(f, "dgPesquisa").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray
    End Function

    <Fact>
    Sub CoordenadorVeSoOsSeusDocentes()
        Dim f = Pesquisa()
        Assert.Equal(30, Ctl(Of Panel)(f, "Panel1").Height)   ' the button strip at the bottom
        Assert.Equal({"Ana Sofia Conceição Martins", "João Gonçalves Simões", "Mário Sérgio Antunes"}, Nomes(f))
        ' Including inactive teachers still gives three rows when total is False; with total True
        ' the same step gives four rows and the "4 registos" label.
        Ctl(Of CheckBox)(f, "chkActivos").Checked = False
        Assert.Equal(3, Nomes(f).Length) ' teacher 4 is inactive and not coordinated by teacher 1
        f = Pesquisa(True)
        Ctl(Of CheckBox)(f, "chkActivos").Checked = False
        Assert.Equal(4, Nomes(f).Length)
        Assert.Equal("4 registos", Ctl(Of Label)(f, "lblResultadoPesquisa").Text)
    End Sub

    <Fact>
    Sub PesquisaSemAcentosEConfirmacao()
        Dim f = Pesquisa()
        Dim txt = Ctl(Of TextBox)(f, "txtPesquisa")
        ' Upper case without accents still finds "Mário Sérgio Antunes". A single match is chosen
        ' directly and the window closes, so Janela finds none.
        txt.Text = "SERGIO"
        Clica(f, "btnPesquisa")
        Assert.Equal("Mário Sérgio Antunes", Escolhido.Nome)
        Assert.Null(Janela(Of JPesquisaDocentes)())

        f = Pesquisa()
        Escolhido = Nothing
        txt = Ctl(Of TextBox)(f, "txtPesquisa")
        ' Three rows match "91", so nothing is chosen and the form stays open for the narrower
        ' "234567890", which matches one teacher.
        txt.Text = "91"
        Clica(f, "btnPesquisa")
        Assert.Equal(3, Nomes(f).Length)
        txt.Text = "234567890"
        Clica(f, "btnPesquisa")
        Assert.Equal("João Gonçalves Simões", Escolhido.Nome)
    End Sub

    <Fact>
    Sub ConfirmarSemDocenteAvisa()
        Dim f = Pesquisa()
        Dim g = Ctl(Of DataGridView)(f, "dgPesquisa")
        ' With no row selected, confirming shows the warning and leaves Escolhido empty; a
        ' CellClick on row 1 then gives confirm a teacher.
        g.ClearSelection()
        Clica(f, "btConfirm")
        Assert.Equal("Não selecionou nenhum docente.", Aviso())
        Assert.Null(Escolhido)
        Celula(g, "CellClick", 0, 1)
        Clica(f, "btConfirm")
        Assert.Equal("João Gonçalves Simões", Escolhido.Nome)
        Assert.Null(Janela(Of JPesquisaDocentes)())
    End Sub
End Class
