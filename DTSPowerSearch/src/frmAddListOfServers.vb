''' <summary>
''' Dialog for adding several SQL Servers at once, one name a line. The caller sets mainForm before
''' showing it.
''' </summary>
Friend Class frmAddListOfServers
    Inherits System.Windows.Forms.Form
    Public mainForm As frmMain

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' Each name is added as a scan adds a server; blank lines and names already listed, also
        ' those repeated in the text, are skipped.
        Dim serverName As String
        For Each serverName In txtServers.Lines
            serverName = serverName.Trim
            If serverName <> "" AndAlso Not mainForm.ServerInList(serverName) Then
                mainForm.AddServerToList(serverName)
            End If
        Next
        mainForm.lvServers.SetColors()
        Me.Close()
    End Sub
End Class
