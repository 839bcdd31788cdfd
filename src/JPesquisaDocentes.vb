' A teacher search dialog that routes both its confirm button and the search control's own
' confirmation through ConfirmAdicionar. That method passes the selected teacher to the caller's
' callback and then closes the dialog.
Imports InovarMais.Core.Web
Imports InovarServices.DALDTOs

Public Class JPesquisaDocentes

    Public Property OnConfirmAction As Action(Of DTOProfessores)
    Public Property CloseOnConfirm As Boolean = True

    Public Sub PopulateForm(ByVal appConfig As MyApplicationHelper, onConfirm As Action(Of DTOProfessores))
        OnConfirmAction = onConfirm
        Me.Text = "Pesquisa de docentes"
        pesquisaDocente.PopulateForm(appConfig, AddressOf ConfirmAdicionar)
    End Sub

    Private Sub btConfirm_Click(sender As System.Object, e As System.EventArgs) Handles btConfirm.Click
        Me.ConfirmAdicionar(pesquisaDocente.GetSelected())
    End Sub

    Private Sub ConfirmAdicionar(docente As DTOProfessores)
        ' Without a callback, confirming does nothing, not even the warning.
        If OnConfirmAction Is Nothing Then Exit Sub
        If docente Is Nothing Then
            MyMsg.W("Não selecionou nenhum docente.")
            Exit Sub
        End If
        OnConfirmAction.Invoke(docente)
        ' Setting CloseOnConfirm to False leaves the dialog open after the callback.
        If CloseOnConfirm Then Me.Close()
    End Sub

End Class
