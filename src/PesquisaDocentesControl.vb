' Lets the user search teachers and pick one, and reports the choice through a callback.
' PopulateForm must run first: it stores the application settings and the callback, then calls
' PreencheLista, which loads teachers into _allDocentes. Filter narrows that list by the search
' text, and FillDataGrid shows the result. A choice reaches the callback when a row is
' double-clicked, or on its own when a list holds exactly one teacher.
Imports Gizmox.WebGUI.Forms
Imports System.Globalization
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Extensions

Public Class PesquisaDocentesControl
    Inherits InovarMais.Core.Web.UserControlBase


    Private _onSelectedChangedAction As Action(Of DTOProfessores)

    Private _allDocentes As New List(Of DTOProfessores)
    Private _isFormLoaded As Boolean = False

    Private _appConfig As MyApplicationHelper

    Public Overloads Sub PopulateForm(
                            appConfig As MyApplicationHelper,
                            Optional onSelectedChangedAction As Action(Of DTOProfessores) = Nothing)

        ' The flag is cleared before chkActivos is set so that its CheckedChanged handler does not
        ' run PreencheLista a second time during setup.
        _isFormLoaded = False

        _appConfig = appConfig

        _onSelectedChangedAction = onSelectedChangedAction

        chkActivos.Checked = True
        PreencheLista()
        _isFormLoaded = True

    End Sub

    Private Sub PreencheLista()
        Me.Cursor = Cursors.WaitCursor

        Dim docentes = New ProfessorService().DaListaProfessores(_appConfig.Escola_ID, chkActivos.Checked)

        ' Coordinators without full-control configuration see only teachers whose PK_Professor the
        ' service returns for their own professor id and school year.
        If Not _appConfig.ConfigExtra.PesquisaDocentes_ControloTotal AndAlso _
           _appConfig.User_E_CoordenadorEscola Then
            ' devo filtrar so docentes que sao membros das minhas disciplinas
            Dim daListaPKProfessoresParaCoordenador = _
                New ProfessorService().DaListaPKProfessoresParaCoordenador(_appConfig.User_IdProfessor, _appConfig.AnoLectivo.Inteiro)

            docentes.RemoveAll(Function(x) Not daListaPKProfessoresParaCoordenador.Contains(x.PK_Professor))
        End If
        _allDocentes = docentes

        FillDataGrid(_allDocentes)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FillDataGrid(docentes As List(Of DTOProfessores))

        dgPesquisa.Clear()
        Dim result = 0

        If docentes IsNot Nothing AndAlso docentes.Count > 0 Then
            result = docentes.Count
            ' A single match is handed straight to the callback without filling the grid. Because
            ' of the early exit, the count label keeps its previous text.
            If result = 1 Then
                InvokeSelectedChangedAction(docentes.FirstOrDefault)
                Exit Sub
            Else
                For Each docente In docentes
                    dgPesquisa.Rows.Add(docente.Nome)
                    ' The DTO is stored in Tag so that GetSelected can return it directly.
                    dgPesquisa.LastRow.Tag = docente
                Next
            End If
        End If

        lblResultadoPesquisa.Text = result & " registos"

    End Sub

    Private Sub Filter()

        Dim textoProcura = txtPesquisa.Text.Trim()

        If String.IsNullOrEmpty(textoProcura) Then

            ' se vazio devo mostrar todas 
            FillDataGrid(_allDocentes)

        Else

            ' A teacher matches when the text occurs in the name or short name, or when LikeAny
            ' accepts it for a non-null tax number or telephone.
            Dim filtered = _
                (From d In _allDocentes
                 Where (
                            ContainsTexto(d.Nome, textoProcura) OrElse
                            ContainsTexto(d.NomeReduzido, textoProcura) OrElse
                            (d.NumeroContribuinte IsNot Nothing AndAlso d.NumeroContribuinte.LikeAny(textoProcura)) OrElse
                            (d.Telefone IsNot Nothing AndAlso d.Telefone.LikeAny(textoProcura))
                    )
                 Select d).ToList

            FillDataGrid(filtered)
        End If


    End Sub

    ''' <summary>
    ''' IgnoreNonSpace treats accented letters as equal to plain ones, so a search for "joao" finds
    ''' "João". IgnoreCase also ignores letter case.
    ''' </summary>
    Private Function ContainsTexto(value As String, toCompare As String) As Boolean
        Dim ci As CompareInfo = CultureInfo.InvariantCulture.CompareInfo
        Return ci.IndexOf(value, toCompare, CompareOptions.IgnoreNonSpace Or CompareOptions.IgnoreCase) >= 0
    End Function

    Private Sub chkActivos_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivos.CheckedChanged

        If Not _isFormLoaded Then
            Exit Sub
        End If

        PreencheLista()

    End Sub

    Private Sub InvokeSelectedChangedAction(docente As DTOProfessores)
        If _onSelectedChangedAction IsNot Nothing Then
            _onSelectedChangedAction.Invoke(docente)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no row is selected, so a double-click on an empty grid never sends Nothing
    ''' to the callback.
    ''' </summary>
    Private Sub InvokeSelectedChangedAction()
        Dim docente = GetSelected()
        If docente IsNot Nothing Then
            InvokeSelectedChangedAction(docente)
        End If
    End Sub

    Private Sub dgPesquisa_CellDoubleClick(sender As System.Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles dgPesquisa.CellDoubleClick
        InvokeSelectedChangedAction()
    End Sub

    Public Function GetSelected() As DTOProfessores

        If dgPesquisa.SelectedRows.Count = 0 Then Return Nothing

        Dim row = dgPesquisa.SelectedRows.Item(0)
        Return DirectCast(row.Tag, DTOProfessores)

    End Function

    Private Sub txtPesquisa_EnterKeyDown(objSender As System.Object, objArgs As KeyEventArgs) Handles txtPesquisa.EnterKeyDown

        Filter()

    End Sub

    Private Sub btnPesquisa_Click(sender As System.Object, e As EventArgs) Handles btnPesquisa.Click

        Filter()

    End Sub

    Private Sub btnApagar_Click(sender As System.Object, e As EventArgs) Handles btnApagar.Click
        txtPesquisa.Text = ""
        Filter()
    End Sub

End Class
