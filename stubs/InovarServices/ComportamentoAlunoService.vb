' Stand-in for the host's service layer (InovarServices.GLOBAL_): behaviour records, e-mail to guardians and to the direction, over the XML data file.
Imports InovarServices.DALDTOs
Imports InovarServices.Dados
Imports InovarDal.DataStructRegular

Namespace InovarServices.GLOBAL_

    Public Class ComportamentoAlunoService

        ''' <summary>
        ''' The enrolment's behaviour records, newest first. Optional filters: discipline, teacher, only
        ''' records not linked to any case, keys to leave out.
        ''' </summary>
        Public Function GetComportamentosAluno(appItem As Object, pkMatricula As Integer, pkDisciplina As Integer?, pkProfessor As Integer?,
                                               soSemAcaoDisciplinar As Boolean, idsExcluir As IEnumerable(Of Integer)) As List(Of DTOComportamentoAluno)
            Dim fora = If(idsExcluir, Enumerable.Empty(Of Integer)()).ToList
            Return Lista(Raiz(), Function(c) I(c, "matricula") = pkMatricula AndAlso
                             (Not pkDisciplina.HasValue OrElse I(c, "disciplina") = pkDisciplina.Value) AndAlso
                             (Not pkProfessor.HasValue OrElse I(c, "professor") = pkProfessor.Value) AndAlso
                             (Not soSemAcaoDisciplinar OrElse I(c, "acao") = 0) AndAlso Not fora.Contains(I(c, "id")))
        End Function

        ''' <summary>The behaviour records linked to a case.</summary>
        Public Function GetComportamentosAcaoDisciplinar(pkRegistoDisciplinar As Integer) As List(Of DTOComportamentoAluno)
            If pkRegistoDisciplinar <= 0 Then Return New List(Of DTOComportamentoAluno)
            Return Lista(Raiz(), Function(c) I(c, "acao") = pkRegistoDisciplinar)
        End Function

        Private Function Lista(r As XElement, filtro As Func(Of XElement, Boolean)) As List(Of DTOComportamentoAluno)
            Return Todos(r, "comportamento").Where(filtro).Select(Function(c) ParaDto(r, c)).
                OrderByDescending(Function(x) x.Data).ThenByDescending(Function(x) x.HoraInicio).ThenByDescending(Function(x) x.Pk_MatriculaComportamentoAluno).ToList
        End Function

        Private Function ParaDto(r As XElement, c As XElement) As DTOComportamentoAluno
            Dim m = Acha(r, "matricula", I(c, "matricula"))
            Return New DTOComportamentoAluno(I(c, "matricula"), I(c, "professor"), I(c, "disciplina"), I(m, "aluno"), Nothing) With {
                .Pk_MatriculaComportamentoAluno = I(c, "id"), .FK_Turma = I(m, "turma"), .AnoLetivo = I(m, "anoLetivo"),
                .Data = D(c, "data"), .HoraInicio = S(c, "hi"), .HoraTermo = S(c, "hf"), .Comportamento = c.Value,
                .Grau = I(c, "grau"), .Grau_Descricao = S(c, "grauDescricao"), .Grau_Positivo = B(c, "grauPositivo"),
                .DisponivelEE = B(c, "ee"), .Fk_RegistoDT = I(c, "mensagem"), .ConhecimentoDirecao = B(c, "direcao"),
                .FK_RegistoDisciplinar = I(c, "acao"), .ProfessorNomeReduzido = S(Acha(r, "professor", I(c, "professor")), "nomeReduzido"),
                .Nome_Disciplina = S(Acha(r, "disciplina", I(c, "disciplina")), "nome")}
        End Function

        ''' <summary>The class's behaviour configuration (grades, direction addresses).</summary>
        Public Function GetConfigDadosExtraTurmaComportamento(appItem As Object, pkTurma As Integer) As ConfigTurmaComportamento
            Return Config(Raiz(), pkTurma)
        End Function

        Friend Shared Function Config(r As XElement, pkTurma As Integer) As ConfigTurmaComportamento
            Dim res As New ConfigTurmaComportamento
            Dim e = Acha(r, "configComportamento", I(Acha(r, "turma", pkTurma), "config"))
            If e Is Nothing Then Return res
            For Each g In e.Elements("grau")
                res.Graus.Add(New ConfigTurmaComportamento.GrauComportamento With {.Grau = I(g, "grau"), .Descricao = S(g, "descricao"),
                              .Positiva = B(g, "positiva"), .Ativo = B(g, "ativo")})
            Next
            res.Enderecos.AddRange(e.Elements("direcao").Select(Function(x) S(x, "email")).Where(Function(x) x <> ""))
            Return res
        End Function

        ''' <summary>The class's lesson times in the given school year (empty when the class is of another year).</summary>
        Public Function GetTemposLetivos(appItem As Object, pkTurma As Integer, anoLetivo As Integer) As List(Of DTOTempoLectivoTurma)
            Dim r = Raiz()
            If I(Acha(r, "turma", pkTurma), "anoLetivo") <> anoLetivo Then Return New List(Of DTOTempoLectivoTurma)
            Return EnsinoBasico.TurmaServiceNovoLayout.Tempos(r, pkTurma, False)
        End Function

        ''' <summary>
        ''' Inserts (key 0; the new key is set on the record) or updates a record. When asked, notifies the
        ''' direction; returns "" or the reason the notice failed (the record is saved either way).
        ''' </summary>
        Public Function GravaMatriculaComportamentoAluno(comp As DTOComportamentoAluno, enviaEmailDirecao As Boolean, email As DTOComportamentoEmailDirecao,
                                                         user As String, ip As String) As String
            Dim r = Raiz()
            Dim c = Acha(r, "comportamento", comp.Pk_MatriculaComportamentoAluno)
            Dim novo = c Is Nothing
            Dim jaNotificada = Not novo AndAlso B(c, "direcao")
            If novo Then
                c = New XElement("comportamento", New XAttribute("id", NovoId(r, "comportamento")))
                Sec(r, "comportamentos").Add(c)
            End If
            Poe(c, "matricula", comp.Fk_Matricula, "professor", comp.Fk_Professor, "disciplina", comp.FK_Disciplina, "data", Dt(comp.Data),
                "hi", comp.HoraInicio, "hf", comp.HoraTermo, "grau", comp.Grau, "grauDescricao", comp.Grau_Descricao,
                "grauPositivo", comp.Grau_Positivo)
            c.Value = If(comp.Comportamento, "")
            Dim erro = ""
            If enviaEmailDirecao Then
                If email.PkMatricula = 0 Then email.PkMatricula = comp.Fk_Matricula
                erro = EmailDirecao(r, email)
            End If
            comp.ConhecimentoDirecao = jaNotificada OrElse (enviaEmailDirecao AndAlso erro = "")
            Poe(c, "direcao", comp.ConhecimentoDirecao)
            Regista(r, user, ip, If(novo, "Criou", "Alterou") & " o registo de comportamento " & S(c, "id") & " (matrícula " & comp.Fk_Matricula & ")")
            Grava(r)
            comp.Pk_MatriculaComportamentoAluno = I(c, "id")
            If erro <> "" Then Return "O registo foi gravado, mas não foi possível enviar o email à direção:" & vbNewLine & erro
            Return ""
        End Function

        ''' <summary>Deletes a record; refused (False) while it is linked to a case.</summary>
        Public Function ApagaComportamentoAluno(pk As Integer, user As String, ip As String) As Boolean
            Dim r = Raiz()
            Dim c = Acha(r, "comportamento", pk)
            If c Is Nothing OrElse I(c, "acao") > 0 Then Return False
            Regista(r, user, ip, "Apagou o registo de comportamento " & pk & " (matrícula " & S(c, "matricula") & ", " & S(c, "data") & ")")
            Tira(r, c)
            Grava(r)
            Return True
        End Function

        Public Sub GravaDisponibilidadeDoComportamentoParaEncarregadoEducacao(pk As Integer, disponivel As Boolean, user As String, ip As String)
            Dim r = Raiz()
            Dim c = Acha(r, "comportamento", pk)
            If c Is Nothing Then Return
            Poe(c, "ee", disponivel)
            Regista(r, user, ip, If(disponivel, "Disponibilizou", "Retirou") & " ao EE o registo de comportamento " & pk)
            Grava(r)
        End Sub

        ''' <summary>
        ''' E-mails the record to the student's guardians through the given SMTP server, records the
        ''' message and links it to the record (Fk_RegistoDT). Returns "" when sent, otherwise the reason.
        ''' </summary>
        Public Function EnviaEmailParaEE(comp As DTOComportamentoAluno, pkProfessor As Integer, emailEscola As String, smtp As String,
                                         login As String, passw As String, porta As Integer, ssl As Boolean,
                                         idUtilizador As Integer, tipoUtilizador As String, user As String, ip As String) As String
            Dim r = Raiz()
            Dim c = Acha(r, "comportamento", comp.Pk_MatriculaComportamentoAluno)
            If c Is Nothing Then Return "O registo de comportamento já não existe."
            Dim m = Acha(r, "matricula", I(c, "matricula"))
            Dim al = Acha(r, "aluno", I(m, "aluno"))
            Dim ees = al.Elements("ee").Where(Function(x) S(x, "email") <> "").ToList
            If Not ees.Any Then Return "O aluno não tem encarregado de educação com email."
            Dim corpo = String.Join(vbNewLine, "Exmo(a). Encarregado(a) de Educação,", "",
                "Informamos do seguinte registo de comportamento do(a) aluno(a) " & S(al, "nome") & " (turma " & S(Acha(r, "turma", I(m, "turma")), "nome") & "):", "",
                Descreve(r, c), "", "Com os melhores cumprimentos,", S(Acha(r, "professor", pkProfessor), "nome"))
            Dim erro = Envia(emailEscola, ees.Select(Function(x) S(x, "email")), "Registo de comportamento - " & S(al, "nome"), corpo, smtp, porta, ssl, login, passw)
            If erro <> "" Then Return erro
            Dim msg As New XElement("mensagem")
            Poe(msg, "id", NovoId(r, "mensagem"), "data", Now.ToString("s"), "professor", pkProfessor, "utilizador", idUtilizador, "tipo", tipoUtilizador,
                "destinatarios", String.Join(", ", ees.Select(Function(x) S(x, "nome") & " <" & S(x, "email") & ">")), "assunto", "Registo de comportamento - " & S(al, "nome"))
            Sec(r, "mensagens").Add(msg)
            Poe(c, "mensagem", I(msg, "id"))
            Regista(r, user, ip, "Enviou ao EE o registo de comportamento " & S(c, "id"))
            Grava(r)
            comp.Fk_RegistoDT = I(msg, "id")
            Return ""
        End Function

        ''' <summary>Notifies the direction (class configuration's addresses) of a new, changed or deleted record. Returns "" or the reason.</summary>
        Public Function SendEmailToDirecao(dto As DTOComportamentoEmailDirecao) As String
            Return EmailDirecao(Raiz(), dto)
        End Function

        Private Function EmailDirecao(r As XElement, dto As DTOComportamentoEmailDirecao) As String
            Dim m = Acha(r, "matricula", dto.PkMatricula)
            Dim t = If(Acha(r, "turma", dto.PkTurma), Acha(r, "turma", I(m, "turma")))
            Dim cfg = If(dto.CComportamento, Config(r, I(t, "id")))
            If Not cfg.Enderecos.Any Then Return "A direção não tem endereços de email configurados."
            Dim al = Acha(r, "aluno", I(m, "aluno"))
            Dim disc = If(String.IsNullOrEmpty(dto.NomeDisciplina), S(Acha(r, "disciplina", dto.PkDisciplina), "nome"), dto.NomeDisciplina)
            Dim oque = If(dto.IsDeleted, "apagado", If(dto.IsNew, "novo", "alterado"))
            Dim corpo = String.Join(vbNewLine, "Registo de comportamento " & oque & " por " & dto.NomeUser & ".", "",
                "Aluno: " & S(al, "nome") & " (processo " & S(al, "processo") & ")", "Turma: " & S(t, "nome"), "Disciplina: " & disc,
                "Data: " & dto.DataOcorrencia.ToString("dd-MM-yyyy") & "  " & dto.HoraInicio & If(String.IsNullOrEmpty(dto.HoraFim), "", " - " & dto.HoraFim),
                "Grau: " & dto.Grau, "Comportamento: " & dto.Comportamento)
            Dim de = S(Acha(r, "escola", I(t, "escola")), "email")
            Return Envia(de, cfg.Enderecos, "Registo de comportamento (" & oque & ") - " & S(al, "nome"), corpo,
                         dto.EmailSMTP, dto.EmailPortaSMTP, dto.EmailEnableSSL, dto.EmailLoginSMTP, dto.EmailPasswSMTP)
        End Function

        Private Function Descreve(r As XElement, c As XElement) As String
            Return String.Join(vbNewLine, "Data: " & D(c, "data").ToString("dd-MM-yyyy") & "  " & S(c, "hi") & If(S(c, "hf") = "", "", " - " & S(c, "hf")),
                "Disciplina: " & S(Acha(r, "disciplina", I(c, "disciplina")), "nome"), "Professor: " & S(Acha(r, "professor", I(c, "professor")), "nome"),
                "Grau: " & S(c, "grau") & If(S(c, "grauDescricao") = "", "", " - " & S(c, "grauDescricao")), "Comportamento: " & c.Value)
        End Function

    End Class

End Namespace
