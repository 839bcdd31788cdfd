' Stand-in for the host's service layer (InovarServices/InovarDal): the data objects the module reads and writes.

Namespace InovarServices.DALDTOs

    ''' <summary>A disciplinary case (one enrolment), with the names the lists show. AppItem (host context) is only carried.</summary>
    Public Class DTOAcaoDisciplinar
        Public Property PK_RegistoDisciplinar As Integer
        Public Property FK_Matricula As Integer
        Public Property FK_Aluno As Integer
        Public Property FK_Turma As Integer
        Public Property AnoLetivo As Integer
        Public Property IDAno As Integer
        Public Property TurmaAno As String
        Public Property Turma As String
        Public Property AlunoNome As String
        Public Property AlunoProcesso As Integer
        Public Property NumProcessoDisciplinar As String
        Public Property DataOcorrencia As Date
        Public Property FK_MotivoDisciplinar As Integer
        Public Property DescricaoMotivo As String
        Public Property ObservacoesOcorrencia As String
        Public Property FK_PenaDisciplinar As Integer
        Public Property DescricaoPena As String
        ''' <summary>dd-mm-yyyy, or "" when there is no measure date.</summary>
        Public Property DataPena As String
        Public Property ObservacoesPena As String
        Public Property FK_Relator As Integer
        Public Property NomeRelator As String
        Public Property AppItem As Object
    End Class

    Public Class DTOMotivoDisciplinar
        Public Property PK_MotivoDisciplinar As Integer
        Public Property Codigo As String = ""
        Public Property Descricao As String = ""
    End Class

    Public Class DTOPenaDisciplinar
        Public Property PK_PenaDisciplinar As Integer
        Public Property Codigo As String = ""
        Public Property Descricao As String = ""
    End Class

    ''' <summary>A behaviour record of an enrolment.</summary>
    Public Class DTOComportamentoAluno
        Public Sub New(pkMatricula As Integer, pkProfessor As Integer, pkDisciplina As Integer, pkAluno As Integer, appItem As Object)
            Fk_Matricula = pkMatricula : Fk_Professor = pkProfessor : FK_Disciplina = pkDisciplina : FK_Aluno = pkAluno : Me.AppItem = appItem
        End Sub
        Public Property Pk_MatriculaComportamentoAluno As Integer
        Public Property Fk_Matricula As Integer
        Public Property Fk_Professor As Integer
        Public Property FK_Disciplina As Integer
        Public Property FK_Aluno As Integer
        Public Property FK_Turma As Integer
        Public Property AnoLetivo As Integer
        Public Property AppItem As Object
        Public Property Data As Date
        Public Property HoraInicio As String = ""
        Public Property HoraTermo As String = ""
        Public Property Comportamento As String = ""
        Public Property Grau As Integer
        Public Property Grau_Descricao As String = ""
        Public Property Grau_Positivo As Boolean
        ''' <summary>Guardians may see it.</summary>
        Public Property DisponivelEE As Boolean
        ''' <summary>Key of the message that sent it to the guardians; 0 = never sent.</summary>
        Public Property Fk_RegistoDT As Integer
        ''' <summary>The direction was notified.</summary>
        Public Property ConhecimentoDirecao As Boolean
        ''' <summary>Linked disciplinary case; 0 = none.</summary>
        Public Property FK_RegistoDisciplinar As Integer
        Public Property ProfessorNomeReduzido As String = ""
        Public Property Nome_Disciplina As String = ""
    End Class

    Public Class DTOProfessores
        Public Property PK_Professor As Integer
        Public Property Nome As String
        Public Property NomeReduzido As String
        Public Property NumeroContribuinte As String
        Public Property Telefone As String
    End Class

    Public Class DTOTempoLectivoTurma
        Public Property HoraInicio As String
        Public Property HoraTermo As String
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    ''' <summary>A file attached to a case. ID is Nothing until stored.</summary>
    Public Class DTOFicheiroAcaoDisciplinar
        Public Property ID As Integer?
        Public Property IDFile As String
        Public Property IDLigacao As Integer
        Public Property FileNAme As String
        Public Property Description As String
        Public Property File As Byte()
    End Class

    ''' <summary>What the notice to the direction says about a behaviour record.</summary>
    Public Class DTOComportamentoEmailDirecao
        Public Property CComportamento As InovarDal.DataStructRegular.ConfigTurmaComportamento
        Public Property Comportamento As String
        Public Property DataOcorrencia As Date
        Public Property HoraInicio As String
        Public Property HoraFim As String
        Public Property Grau As Integer
        Public Property IsNew As Boolean
        Public Property IsDeleted As Boolean
        Public Property NomeUser As String
        Public Property PkDisciplina As Integer
        Public Property NomeDisciplina As String
        Public Property PkMatricula As Integer
        Public Property PkTurma As Integer
        Public Property AppItem As Object
        Public Property EmailSMTP As String
        Public Property EmailPortaSMTP As Integer
        Public Property EmailEnableSSL As Boolean
        Public Property EmailLoginSMTP As String
        Public Property EmailPasswSMTP As String
    End Class

    Public Enum SituacaoMatricula
        MATRICULADO = 1
        ANULADO = 2
    End Enum

    Public Enum SituacaoDisciplina
        ACTIVO = 1
    End Enum

End Namespace

Namespace InovarServices.AcessoMenusAlunos
    ''' <summary>What the user may do on the student menus.</summary>
    Public Class ConfiguracaoDeAcesso
        Public Property PCriar As Boolean
        Public Property PEditar As Boolean
        Public Property PApagar As Boolean
    End Class
End Namespace

Namespace InovarServices.EnsinoBasico
    Public Enum NivelEnsino
        PreEscolar
        PrimeiroCiclo
        SegundoCiclo
        TerceiroCiclo
        Secundario
    End Enum
End Namespace

Namespace InovarDal.DALIDENT
    Public Class IdentAluno
        Public Property Nome As String
        Public Property NumeroProcesso As Integer
    End Class
End Namespace

Namespace InovarDal.DataStructRegular
    ''' <summary>A class's behaviour configuration: grades and the direction's addresses.</summary>
    Public Class ConfigTurmaComportamento
        Public Class GrauComportamento
            Public Property Grau As Integer
            Public Property Descricao As String = ""
            Public Property Positiva As Boolean
            Public Property Ativo As Boolean
        End Class

        Friend Graus As New List(Of GrauComportamento)
        Friend Enderecos As New List(Of String)

        Public Function GetGraus() As List(Of GrauComportamento)
            Return Graus
        End Function

        ''' <summary>True when the direction has addresses to be notified at.</summary>
        Public ReadOnly Property DisponiblizaEnderecos As Boolean
            Get
                Return Enderecos.Any
            End Get
        End Property
    End Class
End Namespace
