''' <summary>
''' Dialog for adding or editing a SQL Server source. The caller sets mainForm, and for editing also
''' isEdit and listItem, before showing it.
''' </summary>
Friend Class frmAddServer
    Inherits System.Windows.Forms.Form
    Public mainForm As frmMain
    ''' <summary>
    ''' When True, Load fills the fields from listItem, and OK rewrites that item instead of adding
    ''' a new one to mainForm.lvServers.
    ''' </summary>
    Public isEdit As Boolean
    ''' <summary>
    ''' Read only when isEdit is True, and its Tag must then be a String array with at least three
    ''' elements.
    ''' </summary>
    Public listItem As ListViewItem

    Private Sub chkWindows_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWindows.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so acting only when Checked
        ' keeps the handlers of the two radio buttons from undoing each other.
        If CType(eventSender, RadioButton).Checked Then
            lblPassword.Enabled = False
            lblUserId.Enabled = False
            txtUserId.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub

    Private Sub chkSqlServer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSqlServer.CheckedChanged
        If CType(eventSender, RadioButton).Checked Then
            lblPassword.Enabled = True
            lblUserId.Enabled = True
            txtUserId.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' Trimming makes a name of only spaces count as empty.
        If Trim(txtServer.Text) = "" Then
            MsgBox("Please enter server name", MsgBoxStyle.Critical, "No Server Name Entered")
            Exit Sub
        End If
        ' Tag: 1 the user, 2 the password, 3 "" for a server. An empty user means Windows
        ' authentication wherever the Tag is read.
        Dim sarray(3) As String
        ' With Windows authentication any typed user and password are dropped and stored as empty.
        sarray(1) = CStr(IIf(chkSqlServer.Checked, txtUserId.Text, ""))
        sarray(2) = CStr(IIf(chkSqlServer.Checked, txtPassword.Text, ""))
        ' Search treats any tag(3) that neither starts with F nor equals D as a server, so the
        ' empty value routes this entry to SearchServer.
        sarray(3) = ""
        Dim authentication As String = CStr(IIf(chkSqlServer.Checked, "SQL Server Authentication", "Windows Authentication"))
        Dim listViewItem As ListViewItem
        If isEdit Then
            listViewItem = listItem
            listViewItem.Text = Trim(txtServer.Text)
            ' Editing clears the total and matching counts, so the entry shows no results from an
            ' earlier search.
            listViewItem.SubItems(1).Text = ""
            listViewItem.SubItems(2).Text = ""
            listViewItem.SubItems(3).Text = authentication
        Else
            listViewItem = mainForm.lvServers.Items.Add(Trim(txtServer.Text), SERVER_ICON)
            ' Three subitems are added so that SubItems(1) to (3) exist when SaveSearch reads
            ' them.
            listViewItem.SubItems.Add("")
            listViewItem.SubItems.Add("")
            listViewItem.SubItems.Add(authentication)
        End If
        listViewItem.Tag = sarray
        mainForm.lvServers.SetColors()
        Me.Close()
    End Sub

    Private Sub frmAddServer_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If isEdit Then
            Me.Text = "Edit Server"
            txtServer.Text = listItem.Text
            Dim strarray() As String = CType(listItem.Tag, String())
            If strarray(1) = "" Then
                chkWindows.Checked = True
            Else
                txtUserId.Text = strarray(1)
                txtPassword.Text = strarray(2)
                chkSqlServer.Checked = True
            End If
        End If
    End Sub
End Class
