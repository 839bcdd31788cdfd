' A date-entry dialog that seeds its calendar and text box from an optional date string, or from
' the current time, and keeps the text in step with the calendar. Confirming or deleting raises
' NovaData with the chosen date or an empty string, closes and disposes the form, then detaches
' every NovaData subscriber.
Imports InovarMais.Core.Extensions.Dates

Public Class JInsereData
    Public Event NovaData(ByVal data As String)

    Dim sUtil As New InovarServices.GLOBAL_.UtilService
    Dim _obrigatoria As Boolean

    Public Sub PopulateForm(ByVal obrigatoria As Boolean, Optional ByVal data As String = "")
        _obrigatoria = obrigatoria
        ' Delete is offered only when a date is optional, since it reports an empty date.
        btnDel.Visible = Not obrigatoria
        If sUtil.EData(data) Then
            calendar.Value = CDate(data)
        Else
            calendar.Value = Now
        End If
        txtData.Text = calendar.Value.To_ddmmyyyy_ZeroPadded
        txtData.Focus()
    End Sub

    Private Sub calendar_ValueChanged(sender As System.Object, e As System.EventArgs) Handles calendar.ValueChanged
        txtData.Text = calendar.Value.To_ddmmyyyy_ZeroPadded
    End Sub

    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        RemoveHandler Me.FormClosing, AddressOf JInsereData_FormClosing
        RaiseEvent NovaData("")
        Me.Close()
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim dataOK As Boolean = sUtil.EData(txtData.Text)
        ' An invalid date blocks closing only when it is required; otherwise it is passed on as an
        ' empty string.
        If _obrigatoria AndAlso Not dataOK Then
            MyMsg.W("Data inválida!" & vbNewLine & _
                    "Formato da data: dd-mm-aaaa.")
            Exit Sub
        End If
        If Not dataOK Then txtData.Text = ""

        ' Detaching first stops the close from running JInsereData_FormClosing, which would strip
        ' the NovaData subscribers before the event below is raised.
        RemoveHandler Me.FormClosing, AddressOf JInsereData_FormClosing
        Me.Close()
        Me.Dispose()
        RaiseEvent NovaData(txtData.Text)
        DisposeHandlers()
    End Sub

    Private Sub DisposeHandlers()
        ' NovaDataEvent is Nothing when there are no subscribers.
        If NovaDataEvent Is Nothing Then Exit Sub
        For Each prevHandler In NovaDataEvent.GetInvocationList()
            RemoveHandler NovaData, CType(prevHandler, NovaDataEventHandler)
        Next
    End Sub

    Private Sub txtData_EnterKeyDown(objSender As System.Object, _
                                        objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtData.EnterKeyDown
        btnOK.PerformClick()
    End Sub

    ''' <summary>
    ''' Closing any other way disposes the form and detaches subscribers without raising NovaData.
    ''' </summary>
    Private Sub JInsereData_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

End Class
