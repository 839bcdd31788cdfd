' Helpers for the tests: the pt-PT culture, a fresh copy of the seed data for each test, the open
' windows, controls found by name, and events raised as a click would.
Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports AcoesDisciplinares
Imports Gizmox.WebGUI.Forms
Imports WF = System.Windows.Forms

Public MustInherit Class Apoio
    Implements IDisposable

    Protected ReadOnly Dados As String = IO.Path.GetTempFileName()

    Sub New()
        Dim pt As New CultureInfo("pt-PT")
        CultureInfo.DefaultThreadCurrentCulture = pt
        Thread.CurrentThread.CurrentCulture = pt
        FechaJanelas()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dados-seed.xml"), Dados, True)
        InovarServices.Dados.Caminho = Dados
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FechaJanelas()
        IO.File.Delete(Dados)
    End Sub

    Shared Sub FechaJanelas()
        For Each w In WF.Application.OpenForms.Cast(Of WF.Form).ToList()
            w.Dispose()
        Next
    End Sub

    ''' <summary>The signed-in user of the seed (teacher 1, coordinator, school 1, year 2026) with the permissions given.</summary>
    Shared Function App(Optional extra As Action(Of ConfigExtra) = Nothing, Optional professor As Integer = 1) As MyApplicationHelper
        Dim ano As New AnoLetivo With {.Inteiro = 2026, .Inicio1P = #9/14/2026#, .Fim1P = #12/17/2026#, .Inicio2P = #1/4/2027#,
                                       .Fim2P = #3/26/2027#, .Inicio3P = #4/12/2027#, .Fim3P = #6/18/2027#}
        Dim ce As New ConfigExtra
        If extra IsNot Nothing Then extra(ce)
        Return New MyApplicationHelper(professor, "Professor", professor, "utilizador" & professor, True, 1, ano, ce,
                                       New ConfigEmail With {.EmailSMTP = "127.0.0.1", .EmailPortaSMTP = 1, .Escola_Email = "escola@escola.example"})
    End Function

    ''' <summary>Places a panel on a shown window, as the host page does before PopulateForm.</summary>
    Shared Function Coloca(Of T As Control)(painel As T) As T
        Dim f As New Form With {.Size = New Drawing.Size(1200, 800)}
        f.Controls.Add(painel)
        f.Show()
        Return painel
    End Function

    ''' <summary>The last opened window whose form is a T, or Nothing.</summary>
    Shared Function Janela(Of T As Form)() As T
        Return WF.Application.OpenForms.Cast(Of WF.Form).SelectMany(Function(w) w.Controls.OfType(Of T)).LastOrDefault()
    End Function

    ''' <summary>The control of that name inside c, at any depth.</summary>
    Shared Function Ctl(Of T As Control)(c As Control, nome As String) As T
        For Each k As Control In c.Controls
            If k.Name = nome AndAlso TypeOf k Is T Then Return k
            Dim r = Ctl(Of T)(k, nome)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    Shared Sub Clica(c As Control, nome As String)
        Ctl(Of Button)(c, nome).PerformClick()
    End Sub

    ''' <summary>Raises a grid event (CellClick, CellDoubleClick, CellEndEdit) as the grid would.</summary>
    Shared Sub Celula(grid As DataGridView, evento As String, coluna As Integer, linha As Integer)
        If linha >= 0 Then grid.CurrentCell = grid(coluna, linha)
        Levanta(grid, evento, grid, New DataGridViewCellEventArgs(coluna, linha))
    End Sub

    ''' <summary>Raises an event of the object through its backing field, as the control itself would.</summary>
    Shared Sub Levanta(alvo As Object, evento As String, ParamArray args() As Object)
        Dim t = alvo.GetType(), f As FieldInfo = Nothing
        While f Is Nothing AndAlso t IsNot Nothing
            f = t.GetField(evento & "Event", BindingFlags.NonPublic Or BindingFlags.Instance) : t = t.BaseType
        End While
        CType(f.GetValue(alvo), [Delegate])?.DynamicInvoke(args)
    End Sub

    ''' <summary>A mouse click on the control (a date label opens the date dialog on click).</summary>
    Shared Sub ClicaEm(c As Control)
        GetType(WF.Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks the date label, types the date into the date dialog that opens and confirms it.</summary>
    Shared Sub EscolheData(f As Control, etiqueta As String, data As String)
        ClicaEm(Ctl(Of Label)(f, etiqueta))
        Dim j = Janela(Of JInsereData)()
        Ctl(Of MaskedTextBox)(j, "txtData").Text = data
        Clica(j, "btnOK")
    End Sub

    ''' <summary>Answers the open Yes/No box.</summary>
    Shared Sub Responde(sim As Boolean)
        Dim m = Janela(Of MyYesOrNoMessageBox)()
        Assert.NotNull(m)
        Clica(m, If(sim, "BtSim", "BtNao"))
    End Sub

    ''' <summary>The text of the open warning box, which is then closed; Nothing when none is open.</summary>
    Shared Function Aviso() As String
        Dim m = Janela(Of MyOwnMessageBox)()
        If m Is Nothing Then Return Nothing
        Dim t = Ctl(Of TextBox)(m, "txtMsg").Text
        m.Close()
        Return t
    End Function
End Class
