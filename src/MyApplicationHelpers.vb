''' <summary>
''' Session-wide values for the signed-in user and school, filled once through the constructor. All
''' properties stay writable, so any holder can change them afterwards.
''' </summary>
Public Class MyApplicationHelper

    Sub New(ByVal user_IdUtilizador As Integer, ByVal user_TipoUtilizador As String, ByVal user_IdProfessor As Integer, ByVal user_Nome As String, user_E_CoordenadorEscola As Boolean, ByVal escola_ID As Integer, ByVal anoLectivo As AnoLetivo, ByVal configExtra As ConfigExtra, ByVal configEmail As ConfigEmail)
        Me.User_IdUtilizador = user_IdUtilizador
        Me.User_TipoUtilizador = user_TipoUtilizador
        Me.User_IdProfessor = user_IdProfessor
        Me.User_Nome = user_Nome
        Me.User_E_CoordenadorEscola = user_E_CoordenadorEscola
        Me.Escola_ID = escola_ID
        ' The year and config objects are kept by reference, so a change made through any holder
        ' is seen by every other holder.
        Me.AnoLectivo = anoLectivo
        Me.ConfigExtra = configExtra
        Me.ConfigEmail = configEmail
    End Sub

    Public Property User_IdUtilizador As Integer
    Public Property User_TipoUtilizador As String
    Public Property User_IdProfessor As Integer
    Public Property User_Nome As String
    Public Property User_E_CoordenadorEscola As Boolean
    Public Property Escola_ID As Integer
    Public Property AnoLectivo As AnoLetivo
    Public Property ConfigExtra As ConfigExtra
    Public Property ConfigEmail As ConfigEmail

End Class

''' <summary>
''' EmailPortaSMTP is 0 and the strings are Nothing until they are set.
''' </summary>
Public Class ConfigEmail
    Public Property EmailEnableSSL As Boolean
    Public Property EmailLoginSMTP As String
    Public Property EmailPasswSMTP As String
    Public Property EmailPortaSMTP As Integer
    Public Property EmailSMTP As String
    Public Property Escola_Email As String
End Class

Public Class AnoLetivo

    ''' <summary>
    ''' Every term date starts at 1 January 1900 rather than DateTime.MinValue, so code that reads
    ''' an unset term gets that 1900 date.
    ''' </summary>
    Sub New()
        Inicio1P = New DateTime(1900, 1, 1)
        Fim1P = New DateTime(1900, 1, 1)
        Inicio2P = New DateTime(1900, 1, 1)
        Fim2P = New DateTime(1900, 1, 1)
        Inicio3P = New DateTime(1900, 1, 1)
        Fim3P = New DateTime(1900, 1, 1)
    End Sub

    Public Property Inteiro As Integer
    Public Property Inicio1P As DateTime
    Public Property Fim1P As DateTime
    Public Property Inicio2P As DateTime
    Public Property Fim2P As DateTime
    Public Property Inicio3P As DateTime
    Public Property Fim3P As DateTime
End Class

Public Class ConfigExtra


    ''' <summary>
    ''' Only these three flags start True. Every ControloTotal and Consulta flag starts False, so a
    ''' new instance grants no permissions until they are set.
    ''' </summary>
    Sub New()
        AcoesDiscAddEdit_UsaRelator = True
        AcoesDiscAddEdit_UsaComportamentos = True
        AcoesDiscAddEdit_EdicaoAvancada = True
    End Sub

    Public Property AcoesDiscAluno_ControloTotal As Boolean
    Public Property AcoesDiscAddEdit_ControloTotal As Boolean
    Public Property AcoesDiscAlunoTurma_ControloTotal As Boolean
    Public Property AcoesDiscAlunoTurma_ApenasConsulta As Boolean
    Public Property AcoesDiscRelator_Consulta As Boolean
    Public Property AcoesDiscRelator_ControloTotal As Boolean
    Public Property ComportAlunoMatric_ControloTotal As Boolean
    Public Property ComportAlunoAddEdit_ControloTotal As Boolean
    Public Property PesquisaDocentes_ControloTotal As Boolean
    'A variável AcoesDiscAddEdit_UsaRelator serve esencialmente para permitir ou não
    'a gravação de alterações assim que o relator selecionado é trocado, ou seja,
    'nas novas escolas, que têm a gestão de ações disciplinares fora dos Corretores,
    'continua a permitir que os coordenadores alterem o relator selecionado sem ter que
    'alterar os separadores seguintes e tendo ação imediata.
    Public Property AcoesDiscAddEdit_UsaRelator As Boolean
    'A variável AcoesDiscAddEdit_UsaComportamentos serve essencialmente para permitir ou não
    'a edição direta dos riscos e comportamentos a partir do 2º separador, ou seja,
    'nas novas escolas que têm a gestão de ações disciplinares fora dos Corretores
    'não permite que os percentuais de prevenção/repressão, ou as regras possam ser editadas.
    Public Property AcoesDiscAddEdit_UsaComportamentos As Boolean

    Public Property AcoesDiscAddEdit_EdicaoAvancada As Boolean
End Class
