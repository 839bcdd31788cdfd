' The enrolment's behaviour records panel (ComportamentosAlunoMatricula) and the record
' dialog (JRegistoComportamentoAluno with RegistoComportamentoAluno), with their e-mails.
Imports System.Drawing
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms

Public Class ComportamentosTestes
    Inherits Apoio

    ''' <summary>A small SMTP server on the loopback that keeps each message it receives (headers and decoded body).</summary>
    Private Class Smtp
        Implements IDisposable
        ''' <summary>
        ''' Port 0 lets the system pick a free loopback port; Porta reads it back for the panel's
        ''' SMTP settings.
        ''' </summary>
        ReadOnly L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ''' <summary>
        ''' A concurrent queue, because the server thread adds messages while the test thread reads
        ''' them.
        ''' </summary>
        Public ReadOnly Mensagens As New Concurrent.ConcurrentQueue(Of String)

        Sub New()
            L.Start()
            ' A background thread, so a server left blocked in AcceptTcpClient does not keep the
            ' test process alive.
            Call New Threading.Thread(AddressOf Serve) With {.IsBackground = True}.Start()
        End Sub

        ReadOnly Property Porta As Integer
            Get
                ' Meaningful only after Start in the constructor has bound the listener.
                Return CType(L.LocalEndpoint, Net.IPEndPoint).Port
            End Get
        End Property

        Private Sub Serve()
            ' Any exception ends the server silently; when Dispose stops the listener, the blocked
            ' AcceptTcpClient throws and the thread ends here.
            Try
                Do
                    ' One client at a time; the outer Do accepts the next connection after this
                    ' one closes.
                    Using c = L.AcceptTcpClient(), s = c.GetStream(), r As New IO.StreamReader(s), w As New IO.StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                        w.WriteLine("220 ok")
                        Dim d As System.Text.StringBuilder = Nothing
                        Do
                            Dim l = r.ReadLine()
                            If l Is Nothing Then Exit Do
                            ' d is Nothing outside a DATA section; every command there gets 250
                            ' without being checked, except QUIT, which gets 221.
                            If d Is Nothing AndAlso l.StartsWith("DATA") Then
                                d = New System.Text.StringBuilder : w.WriteLine("354 go")
                            ElseIf d Is Nothing Then
                                w.WriteLine(If(l.StartsWith("QUIT"), "221 bye", "250 ok"))
                            ElseIf l <> "." Then
                                ' ReadLine drops the CRLF, so lines are rejoined with LF; this
                                ' makes the blank line between headers and body findable as two
                                ' LFs.
                                d.Append(l & vbLf)
                            Else
                                ' A lone "." ends the message; k is where the blank line
                                ' separating headers from body begins.
                                Dim t = d.ToString, k = t.IndexOf(vbLf & vbLf)
                                ' The body is read as base64: its lines are joined and decoded as
                                ' UTF-8, so the tests can search readable text after the raw
                                ' headers.
                                Mensagens.Enqueue(t.Substring(0, k) & vbLf & System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(t.Substring(k).Replace(vbLf, ""))))
                                d = Nothing : w.WriteLine("250 ok")
                            End If
                        Loop
                    End Using
                Loop
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the listener also ends the Serve thread through its Catch.
            L.Stop()
        End Sub
    End Class

    ''' <summary>The panel for enrolment 1 (class 1, discipline 1) as teacher 1; sends to the given SMTP port (1: nobody answers).</summary>
    Private Function Painel(Optional dt As Boolean = False, Optional total As Boolean = False, Optional porta As Integer = 1) As ComportamentosAlunoMatricula
        ' Full control for this panel follows total; dt goes last to PopulateForm, and the tests
        ' pass it where the user acts as class director.
        Dim a = App(Sub(c) c.ComportAlunoMatric_ControloTotal = total)
        ' Port 1 is the default because no server answers there, so every send fails; the e-mail
        ' tests pass an Smtp port instead.
        a.ConfigEmail.EmailPortaSMTP = porta
        Dim p = Coloca(New ComportamentosAlunoMatricula)
        p.PopulateForm(New InovarMais.Core.Shared.AppItem, 1, 1, 1, 1, 1, True, a, dt)
        Return p
    End Function

    Private Function Grelha(p As Control) As DataGridView
        Return Ctl(Of DataGridView)(p, "DGRegistoComportamento")
    End Function

    ''' <summary>The row of the record with that key.</summary>
    Private Function Linha(p As Control, pk As Integer) As Integer
        ' Finds the row through the DTO in its Tag, so the tests do not depend on the rows' date
        ' order; First throws if no row has that key.
        Return Grelha(p).Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.Tag, InovarServices.DALDTOs.DTOComportamentoAluno).Pk_MatriculaComportamentoAluno = pk).Index
    End Function

    ''' <summary>Selects the record's row and presses Delete.</summary>
    Private Sub Apaga(p As Control, pk As Integer)
        ' A click on column 0 selects the row that Delete then acts on.
        Celula(Grelha(p), "CellClick", 0, Linha(p, pk))
        Clica(p, "btApagarRegistoComportamental")
    End Sub

    Private Function Registo(pk As Integer) As XElement
        ' Reloads the data file on each call, so it shows what was written; it returns Nothing
        ' when no record has that id, which the tests use to check a deletion.
        Return XDocument.Load(Dados).Descendants("comportamento").FirstOrDefault(Function(x) CInt(x.@id) = pk)
    End Function

    Private Function Texto(Of T As Form)() As String
        ' The message text of the open dialog of type T.
        Return Ctl(Of TextBox)(Janela(Of T)(), "txtMsg").Text
    End Function

    <Fact>
    Sub PainelListaComCoresENovoRegistoPeloDialogoGravaERecarrega()
        Dim p = Painel()
        Dim g = Grelha(p)
        ' Enrolment 1 has four records, listed newest first.
        Assert.Equal(4, g.Rows.Count)
        Assert.Equal({"02-12-2026", "12-11-2026", "05-10-2026", "21-09-2026"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(2).Value)))
        ' The teacher's name and, in parentheses, the discipline, on two lines in one cell.
        Assert.Equal("Mário Antunes" & vbNewLine & "(Ciências Naturais)", g(3, 1).Value)
        Assert.Equal(Color.CornflowerBlue, g(1, 3).Style.ForeColor)
        ' Column 5, the send-to-guardian column used later, is hidden when dt is False.
        Assert.False(g.Columns(5).Visible)

        Clica(p, "btNovoRegistoComportamental")
        Dim f = Janela(Of JRegistoComportamentoAluno)()
        Assert.Equal("REGISTO DE COMPORTAMENTO (1101 - Tomás Rodrigues Araújo)", f.Text)
        Assert.Equal(35, Ctl(Of Panel)(f, "Panel1").Height)   ' the button strip at the bottom
        ' "09:10" is the start of a time slot from the schedule.
        Ctl(Of ComboBox)(f, "cmbTempoLectivo").SelectedValue = "09:10"
        Ctl(Of ComboBox)(f, "CmbGrauComportamento").SelectedValue = 3
        Ctl(Of TextBox)(f, "TxtComportamento").Text = "Atirou papéis ao colega."
        Clica(f, "btnSave")

        Assert.Null(Janela(Of JRegistoComportamentoAluno)())
        ' The panel reloads after the save, so it shows one row more.
        Assert.Equal(5, g.Rows.Count)
        Dim r = Registo(7)
        ' The new record gets id 7; the end 10:00 comes from the chosen slot, the grade's
        ' description is stored beside its number, and direcao is 0 because the direction was not
        ' notified.
        Assert.Equal({"1", "1", "1", "09:10", "10:00", "3", "Inadequado", "0"}, {r.@matricula, r.@professor, r.@disciplina, r.@hi, r.@hf, r.@grau, r.@grauDescricao, r.@direcao})
        Assert.Equal("Atirou papéis ao colega.", r.Value)
    End Sub

    <Fact>
    Sub EdicaoMostraGrauGravadoInexistenteEGravaOutraComHoraEscrita()
        Dim p = Painel()
        Celula(Grelha(p), "CellDoubleClick", 0, Linha(p, 4))
        Dim f = Janela(Of JRegistoComportamentoAluno)()
        Dim graus = Ctl(Of ComboBox)(f, "CmbGrauComportamento")
        ' The grade list shows the record's own grade below a separator, after the current grades;
        ' grade 1 has no description.
        Assert.Equal({"", "1", "2     » Pouco adequado", "3     » Inadequado", "4     » Grave", "-------------- Registo gravado --------------", "5     » Muito grave"},
                     graus.Items.Cast(Of Object).Select(Function(x) CStr(CallByName(x, "DescricaoCombobox", CallType.Get))))
        ' The selection starts at -2, and setting -1, which no item has, leaves it there.
        Assert.Equal(-2, graus.SelectedValue)
        graus.SelectedValue = -1
        Assert.Equal(-2, graus.SelectedValue)
        Dim tempo = Ctl(Of ComboBox)(f, "cmbTempoLectivo")
        ' Time slot "0" means a typed time: the stored start 14:00 shows in the hour panel.
        Assert.Equal("0", tempo.SelectedValue)
        Assert.Equal("14:00", Ctl(Of MaskedTextBox)(f, "txtInicio").Text)
        Assert.True(Ctl(Of Panel)(f, "pnlHora").Visible)

        Ctl(Of MaskedTextBox)(f, "txtInicio").Text = "15:30"
        Clica(f, "btnSave")
        Dim r = Registo(4)
        ' The typed start is saved with no end time, and grade 5, the one below the separator, is
        ' kept.
        Assert.Equal({"15:30", "", "5", "Muito grave"}, {r.@hi, r.@hf, r.@grau, r.@grauDescricao})
    End Sub

    <Fact>
    Sub GravarVerificaOsCamposETempoDoHorarioSemIntervalos()
        Dim p = Painel()
        Clica(p, "btNovoRegistoComportamental")
        Dim f = Janela(Of JRegistoComportamentoAluno)()
        Dim tempo = Ctl(Of ComboBox)(f, "cmbTempoLectivo")
        ' An empty entry, then "0" for a typed time, then the schedule's start times.
        Assert.Equal({"", "0", "08:20", "09:10", "10:20", "11:20", "13:30"}, tempo.Items.Cast(Of DataRowView).Select(Function(x) CStr(x("ID"))))
        Clica(f, "btnSave")
        ' All three checks run and are reported together.
        Assert.Equal("Tempo letivo inválido." & vbNewLine & "Grau inválido." & vbNewLine & "Não indicou o comportamento.", Aviso())
        tempo.SelectedValue = "0"
        Assert.True(Ctl(Of Panel)(f, "pnlHora").Visible)
        Clica(f, "btnSave")
        ' Choosing "0" shows the hour panel, but with no time typed the slot is still refused.
        Assert.StartsWith("Tempo letivo inválido.", Aviso())
        Assert.NotNull(Janela(Of JRegistoComportamentoAluno)())
        ' The dialog stays open and no record 7 was written.
        Assert.Null(Registo(7))
    End Sub

    <Fact>
    Sub ApagarRecusaOutroDocenteEnviadoAoEEELigadoACaso()
        Dim p = Painel()
        ' With the default panel, record 3 belongs to another teacher and is refused before any
        ' question.
        Apaga(p, 3)
        Assert.Equal("O comportamento corrente é de outro Docente.", Aviso())
        p = Painel(dt:=True)
        ' With dt the refusal changes: record 3 was made known to the guardian.
        Apaga(p, 3)
        Assert.Equal("Não é possível apagar este comportamento porque foi dado conhecimento do mesmo ao encarregado de educação.", Aviso())
        p = Painel(total:=True)
        ' With full control, record 2 is refused because a disciplinary action uses it, and no
        ' confirmation box opens.
        Apaga(p, 2)
        Assert.Equal("Não é possível apagar este comportamento porque já está associado a uma ação disciplinar.", Aviso())
        Assert.Null(Janela(Of MyYesOrNoMessageBox)())
        Assert.NotNull(Registo(2))

        ' With full control record 3 can be deleted: the question comes first, and a yes removes
        ' it from the file and the grid.
        Apaga(p, 3)
        Assert.Equal("Apagar o comportamento selecionado?", Texto(Of MyYesOrNoMessageBox)())
        Responde(True)
        Assert.Null(Registo(3))
        Assert.Equal(3, Grelha(p).Rows.Count)
    End Sub

    <Fact>
    Sub ApagarRegistoNotificadoAvisaADirecao()
        Using s As New Smtp
            Dim p = Painel(porta:=s.Porta)
            ' Record 1 was sent to the direction, so the question warns that a new notification
            ' will follow.
            Apaga(p, 1)
            Assert.Contains("será enviada uma nova notificação", Texto(Of MyYesOrNoMessageBox)())
            Responde(True)
            Assert.Null(Registo(1))
            ' Exactly one message goes out, to the direction's addresses, naming the user and the
            ' deleted behaviour.
            Dim m = s.Mensagens.Single()
            Assert.Contains("To: direcao@escola.example, subdirecao@escola.example", m)
            Assert.Contains("Registo de comportamento apagado por utilizador1.", m)
            Assert.Contains("Comportamento: Conversou repetidamente durante a aula.", m)
        End Using
        ' With no server the record is still deleted and the failure is shown.
        Dim x = XDocument.Load(Dados)
        ' Marks record 4 as sent to the direction, so deleting it attempts an e-mail on port 1,
        ' which fails.
        x.Descendants("comportamento").Single(Function(c) c.@id = "4").@direcao = "1"
        x.Save(Dados)
        Dim q = Painel()
        Apaga(q, 4)
        Responde(True)
        Assert.StartsWith("Não foi possível enviar o email.", Aviso())
        Assert.Null(Registo(4))
        ' Records 1 and 4 are gone from the four, which leaves two rows.
        Assert.Equal(2, Grelha(q).Rows.Count)
    End Sub

    <Fact>
    Sub ArrobaEnviaAoEEGuardaAMensagemEPerguntaAntesDeReenviar()
        Using s As New Smtp
            Dim p = Painel(dt:=True, porta:=s.Porta)
            Dim g = Grelha(p)
            ' Green marks a record not yet sent to the guardian.
            Assert.Equal(Color.Green, g(5, Linha(p, 4)).Style.ForeColor)
            ' A click on column 5 sends the e-mail at once, without asking.
            Celula(g, "CellClick", 5, Linha(p, 4))
            Assert.Equal("Email enviado com sucesso!", Aviso())
            Dim m = s.Mensagens.Single()
            Assert.Contains("From: escola@escola.example", m)
            Assert.Contains("To: paula.araujo@exemplo.pt", m)
            Assert.Contains("Comportamento: Saiu da sala sem autorização.", m)
            ' The record now points at stored message 2, which keeps the recipients; the cell then
            ' turns red.
            Assert.Equal("2", Registo(4).@mensagem)
            Assert.Equal("Paula Araújo <paula.araujo@exemplo.pt>", XDocument.Load(Dados).Descendants("mensagem").Single(Function(x) x.@id = "2").@destinatarios)
            Assert.Equal(Color.Red, g(5, Linha(p, 4)).Style.ForeColor)

            Celula(g, "CellClick", 5, Linha(p, 4))
            ' A record already sent asks first, naming the stored recipients.
            Assert.Equal("Este comportamento já foi enviado para Paula Araújo <paula.araujo@exemplo.pt>." & vbNewLine & "Deseja enviar novamente?", Texto(Of MyYesOrNoMessageBox)())
            Responde(True)
            Assert.Equal("Email enviado com sucesso!", Aviso())
            Assert.Equal(2, s.Mensagens.Count)
            ' A resend stores a new message, and the record points at it.
            Assert.Equal("3", Registo(4).@mensagem)
        End Using
        Dim q = Painel(dt:=True)
        ' With no server the send fails and the record keeps mensagem 0.
        Celula(Grelha(q), "CellClick", 5, Linha(q, 1))
        Assert.StartsWith("Não foi possível enviar o email." & vbNewLine & "Por favor tente novamente mais tarde.", Aviso())
        Assert.Equal("0", Registo(1).@mensagem)
    End Sub

    ''' <summary>A mouse click on the cell, as the hosted grid raises it.</summary>
    Private Shared Sub Clique(g As DataGridView, coluna As Integer, linha As Integer)
        ' Sets the current cell, then uses reflection to call the protected OnCellClick of
        ' Windows.Forms.DataGridView on g's first child control, with the click's column and row.
        g.CurrentCell = g(coluna, linha)
        GetType(Windows.Forms.DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            DirectCast(g, Windows.Forms.Control).Controls(0), {New Windows.Forms.DataGridViewCellEventArgs(coluna, linha)})
    End Sub

    <Fact>
    Sub CaixaEEGravaSoParaDiretorDeTurma()
        Dim p = Painel()
        Dim g = Grelha(p)
        Clique(g, 4, Linha(p, 4))
        ' Outside class-director mode the click changes nothing and nothing is written.
        Assert.False(CBool(g(4, Linha(p, 4)).Value))   ' not the class director: the box does not change
        Assert.Equal("0", Registo(4).@ee)
        p = Painel(dt:=True)
        g = Grelha(p)
        Clique(g, 4, Linha(p, 4))
        ' As class director the box toggles and ee is written as 1.
        Assert.True(CBool(g(4, Linha(p, 4)).Value))
        Assert.Equal("1", Registo(4).@ee)
        ' Now shown to guardians: no longer opens for edit.
        Celula(g, "CellDoubleClick", 0, Linha(p, 4))
        Assert.Null(Janela(Of JRegistoComportamentoAluno)())
    End Sub

    <Fact>
    Sub ConhecimentoADirecaoEnviaAoGravarEAvisaSeFalhar()
        Using s As New Smtp
            Dim p = Painel(porta:=s.Porta)
            Clica(p, "btNovoRegistoComportamental")
            Dim f = Janela(Of JRegistoComportamentoAluno)()
            ' The option to notify the direction is shown for a new record.
            Assert.True(Ctl(Of CheckBox)(f, "cbxDarConheciomentoDirecao").Visible)
            Ctl(Of ComboBox)(f, "cmbTempoLectivo").SelectedValue = "08:20"
            Ctl(Of ComboBox)(f, "CmbGrauComportamento").SelectedValue = 2
            Ctl(Of TextBox)(f, "TxtComportamento").Text = "Chegou atrasado."
            Ctl(Of CheckBox)(f, "cbxDarConheciomentoDirecao").Checked = True
            Clica(f, "btnSave")
            Dim m = s.Mensagens.Single()
            Assert.Contains("To: direcao@escola.example, subdirecao@escola.example", m)
            Assert.Contains("Registo de comportamento novo por Ana Martins.", m)
            ' Today's date, followed by the slot's start and end times.
            Assert.Contains("Data: " & Now.ToString("dd-MM-yyyy") & "  08:20 - 09:10", m)
            ' The record is marked as sent to the direction.
            Assert.Equal("1", Registo(7).@direcao)
        End Using
        ' Editing a notified record warns, and saving it with no server answering keeps the record and says why.
        Dim q = Painel()
        Celula(Grelha(q), "CellDoubleClick", 0, Linha(q, 1))
        ' Record 1 was already sent, so the warning comes before the editor opens, and its notify
        ' box is disabled.
        Assert.StartsWith("Este registo já foi encaminhado para a direção.", Aviso())
        Dim g = Janela(Of JRegistoComportamentoAluno)()
        Assert.False(Ctl(Of CheckBox)(g, "cbxDarConheciomentoDirecao").Enabled)
        Ctl(Of TextBox)(g, "TxtComportamento").Text = "Conversou durante a aula."
        Clica(g, "btnSave")
        ' With port 1 the save keeps the edit and reports the failed e-mail.
        Assert.StartsWith("O registo foi gravado, mas não foi possível enviar o email à direção:", Aviso())
        Assert.Equal("Conversou durante a aula.", Registo(1).Value)
    End Sub

    <Fact>
    Sub RegistoLigadoACasoAbreSoParaLeitura()
        Dim p = Painel(dt:=True)
        Celula(Grelha(p), "CellDoubleClick", 0, Linha(p, 2))
        ' Record 2 is linked to a case: the warning comes first, then the dialog opens with the
        ' text read-only and both combos disabled.
        Assert.Equal("Este registo está associado a uma ação disciplinar e não pode ser editado.", Aviso())
        Dim f = Janela(Of JRegistoComportamentoAluno)()
        Assert.True(Ctl(Of TextBox)(f, "TxtComportamento").ReadOnly)
        Assert.False(Ctl(Of ComboBox)(f, "CmbGrauComportamento").Enabled)
        Assert.False(Ctl(Of ComboBox)(f, "cmbTempoLectivo").Enabled)
    End Sub
End Class
