' Stand-in for the host's service layer (InovarServices.GLOBAL_): disciplinary cases, their files and catalogues, over the XML data file.
Imports InovarServices.DALDTOs
Imports InovarServices.Dados

Namespace InovarServices.GLOBAL_

    Public Class AccoesDisciplinaresService

#Region "Cases"
        ''' <summary>The student's cases of every year, newest first.</summary>
        Public Function GetRegistosDisciplinares_Aluno(pkAluno As Integer) As List(Of DTOAcaoDisciplinar)
            Dim r = Raiz()
            Dim mats = Todos(r, "matricula").Where(Function(m) I(m, "aluno") = pkAluno).Select(Function(m) I(m, "id")).ToList
            Return Lista(r, Function(a) mats.Contains(I(a, "matricula")))
        End Function

        ''' <summary>The cases of one enrolment, newest first.</summary>
        Public Function GetRegistosDisciplinares_Matriculas(pkMatricula As Integer) As List(Of DTOAcaoDisciplinar)
            Return Lista(Raiz(), Function(a) I(a, "matricula") = pkMatricula)
        End Function

        ''' <summary>Cases of the school year whose occurrence falls in [inicio, fim] (days) with this relator.</summary>
        Public Function GetRegistosDisciplinares(anoLetivo As Integer, inicio As Date, fim As Date, pkRelator As Integer) As List(Of DTOAcaoDisciplinar)
            Return Lista(Raiz(), Function(a) I(a, "relator") = pkRelator).
                Where(Function(x) x.AnoLetivo = anoLetivo AndAlso x.DataOcorrencia.Date >= inicio.Date AndAlso x.DataOcorrencia.Date <= fim.Date).ToList
        End Function

        Public Function GetRegistoDisciplinar(pk As Integer) As DTOAcaoDisciplinar
            Return Lista(Raiz(), Function(a) I(a, "id") = pk).FirstOrDefault
        End Function

        Private Function Lista(r As XElement, filtro As Func(Of XElement, Boolean)) As List(Of DTOAcaoDisciplinar)
            Return Todos(r, "acao").Where(filtro).Select(Function(a) ParaDto(r, a)).
                OrderByDescending(Function(x) x.AnoLetivo).ThenByDescending(Function(x) x.DataOcorrencia).ThenByDescending(Function(x) x.PK_RegistoDisciplinar).ToList
        End Function

        Private Function ParaDto(r As XElement, a As XElement) As DTOAcaoDisciplinar
            Dim m = Acha(r, "matricula", I(a, "matricula"))
            Dim t = Acha(r, "turma", I(m, "turma"))
            Dim al = Acha(r, "aluno", I(m, "aluno"))
            Dim ano = Acha(r, "ano", I(t, "ano"))
            Dim dp = D(a, "dataMedida")
            Return New DTOAcaoDisciplinar With {
                .PK_RegistoDisciplinar = I(a, "id"), .FK_Matricula = I(a, "matricula"), .FK_Aluno = I(m, "aluno"), .FK_Turma = I(t, "id"),
                .AnoLetivo = I(m, "anoLetivo"), .IDAno = I(t, "ano"), .TurmaAno = S(ano, "nome"), .Turma = S(t, "nome"),
                .AlunoNome = S(al, "nome"), .AlunoProcesso = I(al, "processo"), .NumProcessoDisciplinar = S(a, "numero"),
                .DataOcorrencia = D(a, "data"), .FK_MotivoDisciplinar = I(a, "motivo"), .DescricaoMotivo = S(Acha(r, "motivo", I(a, "motivo")), "descricao"),
                .ObservacoesOcorrencia = S(a, "obs"), .FK_PenaDisciplinar = I(a, "medida"), .DescricaoPena = S(Acha(r, "medida", I(a, "medida")), "descricao"),
                .DataPena = If(dp = Date.MinValue, "", dp.ToString("dd-MM-yyyy")), .ObservacoesPena = S(a, "obsMedida"),
                .FK_Relator = I(a, "relator"), .NomeRelator = S(Acha(r, "professor", I(a, "relator")), "nome")}
        End Function

        ''' <summary>Inserts (PK 0) or updates a case; returns its key.</summary>
        Public Function GravaRegistoDisciplinar(dto As DTOAcaoDisciplinar) As Integer
            Dim r = Raiz()
            Dim a = Acha(r, "acao", dto.PK_RegistoDisciplinar)
            If a Is Nothing Then
                a = New XElement("acao", New XAttribute("id", NovoId(r, "acao")))
                Sec(r, "acoes").Add(a)
            End If
            Dim dp = LeData(dto.DataPena)
            Poe(a, "matricula", dto.FK_Matricula, "numero", dto.NumProcessoDisciplinar, "data", Dt(dto.DataOcorrencia),
                "motivo", dto.FK_MotivoDisciplinar, "obs", dto.ObservacoesOcorrencia, "medida", dto.FK_PenaDisciplinar,
                "dataMedida", If(dp.HasValue, Dt(dp.Value), ""), "obsMedida", dto.ObservacoesPena, "relator", dto.FK_Relator)
            Grava(r)
            dto.PK_RegistoDisciplinar = I(a, "id")
            Return dto.PK_RegistoDisciplinar
        End Function

        ''' <summary>Deletes a case with its files and unlinks its behaviour records.</summary>
        Public Sub ApagaRegistoDisciplinar(pk As Integer, ip As String, user As String)
            Dim r = Raiz()
            Dim a = Acha(r, "acao", pk)
            If a Is Nothing Then Return
            For Each c In Todos(r, "comportamento").Where(Function(x) I(x, "acao") = pk)
                c.SetAttributeValue("acao", "0")
            Next
            Regista(r, user, ip, "Apagou a ação disciplinar " & pk & " (processo " & S(a, "numero") & ", matrícula " & S(a, "matricula") & ")")
            Tira(r, a)
            Grava(r)
        End Sub

        ''' <summary>Links exactly these behaviour records to the case (others linked to it are released).</summary>
        Public Sub UpdateComportamentosRegistoDisciplinar(ids As IEnumerable(Of Integer), pkRegisto As Integer)
            Dim lista = ids.ToList
            Dim r = Raiz()
            For Each c In Todos(r, "comportamento")
                If lista.Contains(I(c, "id")) Then
                    c.SetAttributeValue("acao", pkRegisto)
                ElseIf I(c, "acao") = pkRegisto Then
                    c.SetAttributeValue("acao", "0")
                End If
            Next
            Grava(r)
        End Sub

        ''' <summary>The filtered cases as a table (what the relator's grid shows), for the Excel export.</summary>
        Public Function RegistosToDataTable(registos As IEnumerable(Of DTOAcaoDisciplinar)) As DataTable
            Dim t As New DataTable("AcoesDisciplinares")
            For Each c In {"Ano", "Turma", "Nome", "Processo", "Proc. disciplinar", "Data ocorrência", "Motivo", "Relator", "Data medida", "Medida", "Estado"}
                t.Columns.Add(c, GetType(String))
            Next
            For Each x In registos
                t.Rows.Add(x.TurmaAno, x.Turma, x.AlunoNome, x.AlunoProcesso.ToString, x.NumProcessoDisciplinar,
                           If(x.DataOcorrencia = Date.MinValue, "", x.DataOcorrencia.ToString("dd-MM-yyyy")), x.DescricaoMotivo,
                           x.NomeRelator, x.DataPena, x.DescricaoPena, If(x.FK_PenaDisciplinar > 0, "Encerrado", "Aberto"))
            Next
            Return t
        End Function
#End Region

#Region "Files"
        Public Function Ficheiros_Get(pkRegisto As Integer) As List(Of DTOFicheiroAcaoDisciplinar)
            Return Todos(Raiz(), "ficheiro").Where(Function(f) I(f.Parent, "id") = pkRegisto).Select(
                Function(f) New DTOFicheiroAcaoDisciplinar With {.ID = I(f, "id"), .IDFile = S(f, "guid"), .IDLigacao = pkRegisto,
                    .FileNAme = S(f, "nome"), .Description = S(f, "descricao"), .File = Convert.FromBase64String(f.Value)}).ToList
        End Function

        ''' <summary>Stores a new file (ID Nothing) under its case, or updates a stored one; sets ID.</summary>
        Public Sub Ficheiros_Save(f As DTOFicheiroAcaoDisciplinar, user As String, ip As String)
            Dim r = Raiz()
            Dim a = Acha(r, "acao", f.IDLigacao)
            If a Is Nothing Then Throw New InvalidOperationException("A ação disciplinar " & f.IDLigacao & " não existe.")
            Dim e = If(f.ID.HasValue, Acha(r, "ficheiro", f.ID.Value), Nothing)
            If e Is Nothing Then
                e = New XElement("ficheiro", New XAttribute("id", NovoId(r, "ficheiro")))
                Regista(r, user, ip, "Anexou o ficheiro '" & f.FileNAme & "' à ação disciplinar " & f.IDLigacao)
            Else
                e.Remove()
                Regista(r, user, ip, "Alterou o ficheiro '" & f.FileNAme & "' da ação disciplinar " & f.IDLigacao)
            End If
            a.Add(e)
            Poe(e, "guid", f.IDFile, "nome", f.FileNAme, "descricao", f.Description)
            If f.File IsNot Nothing Then e.Value = Convert.ToBase64String(f.File)
            Grava(r)
            f.ID = I(e, "id")
        End Sub

        Public Sub Ficheiros_Delete(f As DTOFicheiroAcaoDisciplinar)
            If Not f.ID.HasValue Then Return
            Dim r = Raiz()
            Dim e = Acha(r, "ficheiro", f.ID.Value)
            If e Is Nothing Then Return
            Tira(r, e)
            Grava(r)
        End Sub
#End Region

#Region "Reasons and measures (per school)"
        Public Function GetMotivosDisciplinares(idEscola As Integer) As List(Of DTOMotivoDisciplinar)
            Return Catalogo(idEscola, "motivo").Select(Function(e) New DTOMotivoDisciplinar With {
                .PK_MotivoDisciplinar = I(e, "id"), .Codigo = S(e, "codigo"), .Descricao = S(e, "descricao")}).ToList
        End Function

        Public Function GetPenasDisciplinares(idEscola As Integer) As List(Of DTOPenaDisciplinar)
            Return Catalogo(idEscola, "medida").Select(Function(e) New DTOPenaDisciplinar With {
                .PK_PenaDisciplinar = I(e, "id"), .Codigo = S(e, "codigo"), .Descricao = S(e, "descricao")}).ToList
        End Function

        Private Function Catalogo(idEscola As Integer, nome As String) As List(Of XElement)
            Return Todos(Raiz(), nome).Where(Function(e) I(e, "escola") = idEscola).OrderBy(Function(e) S(e, "codigo")).ToList
        End Function

        ''' <summary>False while a case uses the reason.</summary>
        Public Function VerificaPodeApagarMotivoDisciplinar(pk As Integer) As Boolean
            Return Not Todos(Raiz(), "acao").Any(Function(a) I(a, "motivo") = pk)
        End Function

        Public Function VerificaPodeApagarMedidaDisciplinar(pk As Integer) As Boolean
            Return Not Todos(Raiz(), "acao").Any(Function(a) I(a, "medida") = pk)
        End Function

        ''' <summary>Deletes the reason; refused (False) while a case uses it.</summary>
        Public Function ApagaMotivoDisciplinar(pk As Integer) As Boolean
            Return Apaga("motivo", pk)
        End Function

        Public Function ApagaMedidaDisciplinar(pk As Integer) As Boolean
            Return Apaga("medida", pk)
        End Function

        Private Function Apaga(nome As String, pk As Integer) As Boolean
            Dim r = Raiz()
            If Todos(r, "acao").Any(Function(a) I(a, nome) = pk) Then Return False
            Dim e = Acha(r, nome, pk)
            If e Is Nothing Then Return False
            Tira(r, e)
            Grava(r)
            Return True
        End Function

        ''' <summary>Inserts (PK 0, the new key is set on the item) or updates each reason of the school.</summary>
        Public Sub GravaMotivoDisciplinar(lista As IEnumerable(Of DTOMotivoDisciplinar), idEscola As Integer)
            Dim r = Raiz()
            For Each m In lista
                m.PK_MotivoDisciplinar = GravaItem(r, "motivo", m.PK_MotivoDisciplinar, m.Codigo, m.Descricao, idEscola)
            Next
            Grava(r)
        End Sub

        Public Sub GravaPenaDisciplinar(lista As IEnumerable(Of DTOPenaDisciplinar), idEscola As Integer)
            Dim r = Raiz()
            For Each m In lista
                m.PK_PenaDisciplinar = GravaItem(r, "medida", m.PK_PenaDisciplinar, m.Codigo, m.Descricao, idEscola)
            Next
            Grava(r)
        End Sub

        Private Function GravaItem(r As XElement, nome As String, pk As Integer, codigo As String, descricao As String, idEscola As Integer) As Integer
            Dim e = Acha(r, nome, pk)
            If e Is Nothing Then
                e = New XElement(nome, New XAttribute("id", NovoId(r, nome)))
                Sec(r, If(nome = "motivo", "motivos", "medidas")).Add(e)
            End If
            Poe(e, "escola", idEscola, "codigo", Trim(codigo), "descricao", Trim(descricao))
            Return I(e, "id")
        End Function
#End Region

    End Class

End Namespace
