' The start: does the host page's part. It builds the signed-in user's configuration from
' App.config and opens one window with the four panels, each populated as the host would.
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports AcoesDisciplinares
Imports InovarMais.Core.Shared
Imports InovarServices.AcessoMenusAlunos

Public Module Programa

    Private Function Config(chave As String) As String
        Return ConfigurationManager.AppSettings(chave)
    End Function

    ''' <summary>Sets each property of the object that has a setting named prefix + property.</summary>
    Private Function Preenche(Of T)(obj As T, prefixo As String) As T
        For Each p In GetType(T).GetProperties()
            Dim valor = Config(prefixo & p.Name)
            If valor IsNot Nothing Then p.SetValue(obj, CTypeDynamic(valor, p.PropertyType))
        Next
        Return obj
    End Function

    <STAThread>
    Public Sub Main()
        Dim pt As New CultureInfo("pt-PT")
        CultureInfo.DefaultThreadCurrentCulture = pt
        CultureInfo.DefaultThreadCurrentUICulture = pt
        Thread.CurrentThread.CurrentCulture = pt
        Thread.CurrentThread.CurrentUICulture = pt

        Dim app As New MyApplicationHelper(CInt(Config("User_IdUtilizador")), Config("User_TipoUtilizador"), CInt(Config("User_IdProfessor")),
                                           Config("User_Nome"), CBool(Config("User_E_CoordenadorEscola")), CInt(Config("Escola_ID")),
                                           Preenche(New AnoLetivo, "AnoLectivo."), Preenche(New ConfigExtra, "ConfigExtra."),
                                           Preenche(New ConfigEmail, "ConfigEmail."))
        Dim conf As ConfiguracaoDeAcesso = Nothing
        If Not String.IsNullOrEmpty(Config("ConfiguracaoDeAcesso.PCriar")) Then conf = Preenche(New ConfiguracaoDeAcesso, "ConfiguracaoDeAcesso.")
        Dim aluno = CInt(Config("Aluno")), matricula = CInt(Config("Matricula")), turma = CInt(Config("Turma"))
        Dim appItem As New AppItem

        Dim janela As New Gizmox.WebGUI.Forms.Form With {.Text = "Ações disciplinares", .Size = New Drawing.Size(1272, 960)}
        ' The student's panel at its designed width (its columns fill it), the relator's below it.
        Dim doAluno As New AccoesDisciplinaresDoAluno With {.Location = New Drawing.Point(0, 0), .Size = New Drawing.Size(998, 230)}
        Dim doRelator As New AccoesDisciplinaresDoRelator With {.Location = New Drawing.Point(0, 230), .Size = New Drawing.Size(1272, 330)}
        ' SetWidths sizes the columns from the parent's width: the host gives this panel a box of its own.
        Dim caixa As New Gizmox.WebGUI.Forms.Panel With {.Location = New Drawing.Point(0, 560), .Size = New Drawing.Size(611, 400)}
        Dim doAlunoTurma As New AccoesDisciplinaresDoAlunoTurma With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill}
        caixa.Controls.Add(doAlunoTurma)
        Dim comportamentos As New ComportamentosAlunoMatricula With {.Location = New Drawing.Point(611, 560), .Size = New Drawing.Size(661, 400)}
        janela.Controls.AddRange({doAluno, caixa, doRelator, comportamentos})
        AddHandler janela.FormClosed, Sub() System.Windows.Forms.Application.Exit()
        janela.Show()

        doAluno.SetConf(conf)
        doAluno.PopulateForm(appItem, aluno, matricula, turma, app)
        doAlunoTurma.SetConf(conf)
        doAlunoTurma.PopulateForm(appItem, turma, app.User_IdProfessor, matricula, aluno, app, True, True)
        doAlunoTurma.SetWidths()
        doRelator.PopulateForm(app.User_IdProfessor, app)
        comportamentos.SetConf(conf)
        comportamentos.PopulateForm(appItem, turma, app.User_IdProfessor, matricula, aluno, CInt(Config("Disciplina")), True, app, CBool(Config("DiretorDeTurma")))
        System.Windows.Forms.Application.Run()
    End Sub

End Module
