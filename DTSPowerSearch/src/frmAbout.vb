''' <summary>
''' The program's name and version, and whom it is registered to or that it is a trial.
''' </summary>
Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & modMain.Program
        lblProgram.Text = modMain.Program & " version " & ProgramVersion
        If IsTrialVersion Then
            lblRegistration.Text = "Trial version (" & TrialDays & " day trial)"
        Else
            lblRegistration.Text = "Registered to:" & vbCrLf & modSettings.Name & vbCrLf & modSettings.OrganizationName
        End If
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
