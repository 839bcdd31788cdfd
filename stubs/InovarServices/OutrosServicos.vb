' Stand-in for the host's service layer (InovarServices.GLOBAL_ / EnsinoBasico): students, teachers, classes and small utilities, over the XML data file.
Imports InovarServices.DALDTOs
Imports InovarServices.Dados

Namespace InovarServices.GLOBAL_

    Public Class AlunoService
        ''' <summary>The student's identification; Nothing when there is no such student.</summary>
        Public Function DaDadosAlunoPeloPK(pkAluno As Integer) As InovarDal.DALIDENT.IdentAluno
            Dim a = Acha(Raiz(), "aluno", pkAluno)
            If a Is Nothing Then Return Nothing
            Return New InovarDal.DALIDENT.IdentAluno With {.Nome = S(a, "nome"), .NumeroProcesso = I(a, "processo")}
        End Function
    End Class

    Public Class UtilService
        Private Shared ReadOnly Meses() As String = {"janeiro", "fevereiro", "março", "abril", "maio", "junho", "julho", "agosto", "setembro", "outubro", "novembro", "dezembro"}

        ''' <summary>Portuguese month name (1-12), e.g. "setembro", or "Set" abbreviated; "" outside 1-12.</summary>
        Public Function DaNomeMes(mes As Integer, Optional abreviatura As Boolean = False) As String
            If mes < 1 OrElse mes > 12 Then Return ""
            Dim n = Meses(mes - 1)
            Return If(abreviatura, Char.ToUpper(n(0)) & n.Substring(1, 2), n)
        End Function

        ''' <summary>True for a day-first date (dd-mm-yyyy or d/m/yyyy) of year 1900 or later.</summary>
        Public Function EData(data As String) As Boolean
            Dim d = LeData(data)
            Return d.HasValue AndAlso d.Value.Year >= 1900
        End Function

        ''' <summary>True for an hour hh:mm (also h:m, hhmm, hh.mm, hhhmm); a valid hour is rewritten as "hh:mm".</summary>
        Public Function EHora(ByRef hora As String) As Boolean
            Dim t = Trim(If(hora, "")).ToLower.Replace("h", ":").Replace(".", ":")
            If Not t.Contains(":") AndAlso t.Length = 4 Then t = t.Insert(2, ":")
            Dim p = t.Split(":"c)
            Dim h, m As Integer
            If p.Length <> 2 OrElse Not Integer.TryParse(p(0), h) OrElse Not Integer.TryParse(If(p(1) = "", "0", p(1)), m) Then Return False
            If h < 0 OrElse h > 23 OrElse m < 0 OrElse m > 59 Then Return False
            hora = h.ToString("00") & ":" & m.ToString("00")
            Return True
        End Function

        ''' <summary>True for Nothing, DBNull, blank text and an unset date.</summary>
        Public Function Empty(value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return True
            If TypeOf value Is String Then Return Trim(value) = ""
            If TypeOf value Is Date Then Return CDate(value) = Date.MinValue
            Return False
        End Function

        ''' <summary>Check digit of a BI number: weights 2,3,... from the rightmost digit, 11 - sum mod 11 (10 and 11 give 0).</summary>
        Public Function DaDigitoBI(bi As String) As Integer
            Dim digs = Trim(bi).Where(Function(c) Char.IsDigit(c)).Reverse.ToList
            Dim soma = 0
            For k = 0 To digs.Count - 1
                soma += (k + 2) * (AscW(digs(k)) - 48)
            Next
            Dim r = 11 - soma Mod 11
            Return If(r >= 10, 0, r)
        End Function
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Public Class ProfessorService
        ''' <summary>The school's teachers by name; only the active ones when asked.</summary>
        Public Function DaListaProfessores(idEscola As Integer, apenasActivos As Boolean) As List(Of DTOProfessores)
            Return Todos(Raiz(), "professor").Where(Function(p) I(p, "escola") = idEscola AndAlso (Not apenasActivos OrElse B(p, "activo"))).
                Select(Function(p) New DTOProfessores With {.PK_Professor = I(p, "id"), .Nome = S(p, "nome"), .NomeReduzido = S(p, "nomeReduzido"),
                       .NumeroContribuinte = If(S(p, "nif") = "", Nothing, S(p, "nif")), .Telefone = If(S(p, "telefone") = "", Nothing, S(p, "telefone"))}).
                OrderBy(Function(p) p.Nome).ToList
        End Function

        ''' <summary>Keys of the teachers a coordinator coordinates in the school year, the coordinator included.</summary>
        Public Function DaListaPKProfessoresParaCoordenador(pkProfessor As Integer, anoLetivo As Integer) As List(Of Integer)
            Dim l = Todos(Raiz(), "coordenacao").Where(Function(c) I(c, "coordenador") = pkProfessor AndAlso I(c, "anoLetivo") = anoLetivo).
                Select(Function(c) I(c, "professor")).ToList
            l.Insert(0, pkProfessor)
            Return l.Distinct.ToList
        End Function

        Public Function DaNomeReduzidoProfessor(pkProfessor As Integer) As String
            Return S(Acha(Raiz(), "professor", pkProfessor), "nomeReduzido")
        End Function

        ''' <summary>Who a message to guardians went to ("" when unknown).</summary>
        Public Function ListarDestinatariosDoRegistoDT(pkRegistoDT As Integer) As String
            Return S(Acha(Raiz(), "mensagem", pkRegistoDT), "destinatarios")
        End Function
    End Class

    Public Class TurmaServiceNovoLayout
        ''' <summary>The class's timetable (lesson times by start), breaks only when asked.</summary>
        Public Function DaTemposLectivosTurma(pkTurma As Integer, incluirIntervalos As Boolean) As List(Of DTOTempoLectivoTurma)
            Return Tempos(Raiz(), pkTurma, incluirIntervalos)
        End Function

        Friend Shared Function Tempos(r As XElement, pkTurma As Integer, incluirIntervalos As Boolean) As List(Of DTOTempoLectivoTurma)
            Dim t = Acha(r, "turma", pkTurma)
            If t Is Nothing Then Return New List(Of DTOTempoLectivoTurma)
            Return t.Elements("tempo").Where(Function(x) incluirIntervalos OrElse Not B(x, "intervalo")).
                Select(Function(x) New DTOTempoLectivoTurma With {.HoraInicio = S(x, "hi"), .HoraTermo = S(x, "hf")}).OrderBy(Function(x) x.HoraInicio).ToList
        End Function

        ''' <summary>For each education level, whether the school grade (ano) belongs to it.</summary>
        Public Function VerificaNivelPeloAno(pkAno As Integer) As Dictionary(Of NivelEnsino, Boolean)
            Dim nivel = S(Acha(Raiz(), "ano", pkAno), "nivel")
            Return [Enum].GetValues(GetType(NivelEnsino)).Cast(Of NivelEnsino).ToDictionary(Function(n) n, Function(n) n.ToString = nivel)
        End Function
    End Class

    Public Class UtilService
        ''' <summary>"user@ip" for audit columns, at most max characters (the user part is cut first).</summary>
        Public Shared Function BuildBySubSonic(user As String, ip As String, max As Integer) As String
            Dim u = If(user, ""), a = "@" & If(ip, "")
            If u.Length + a.Length > max Then u = Left(u, Math.Max(0, max - a.Length))
            Return Left(u & a, max)
        End Function
    End Class

End Namespace
