''' <summary>
''' Modal notice form used by MyMsg.W: SetTitle and SetMessage fill caption and text, and OK closes
''' and disposes it.
''' </summary>
Class MyOwnMessageBox

    Public Sub SetTitle(title As String)
        Me.Text = title
    End Sub

    Public Sub SetMessage(message As String)
        Me.txtMsg.Text = message
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
