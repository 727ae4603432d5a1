''' <summary>
''' The package passwords LoadDtsPackage tries in turn, one a line, and what it does when none of
''' them opens a package: skip it, or ask for its password (frmEnterPassword).
''' </summary>
Friend Class frmPasswords
    Inherits System.Windows.Forms.Form

    Private Sub frmPasswords_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtPasswords.Text = modSettings.Passwords
        ' LoadDtsPackage skips for any option starting with "Skip", and prompts otherwise.
        If modSettings.PasswordOption.ToUpper Like "SKIP*" Then
            optSkipPackage.Checked = True
        Else
            optPromptForPassword.Checked = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        modSettings.Passwords = String.Join(vbCrLf, txtPasswords.Lines)
        modSettings.PasswordOption = CStr(IIf(optSkipPackage.Checked, "Skip package", "Prompt for password"))
        ' The list in use is renewed as frmMain_Load builds it: one password per line.
        modMain.PackagePasswords = Split(modSettings.Passwords, vbCrLf)
        Me.Close()
    End Sub
End Class
