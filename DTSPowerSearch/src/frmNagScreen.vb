''' <summary>
''' Shown at start while the program is a trial: the days left, Buy, Unlock and Continue. Once the
''' trial days are over there is no Continue, and closing without unlocking ends the program.
''' </summary>
Friend Class frmNagScreen
    Inherits System.Windows.Forms.Form

    Private trialOver As Boolean

    Private Sub frmNagScreen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Calendar days since installation: on the day of installation all TrialDays are left.
        Dim daysLeft As Long = TrialDays - DateDiff(DateInterval.Day, modSettings.InstallationDate, Now)
        trialOver = daysLeft <= 0
        If trialOver Then
            lblDays.Text = "Your " & TrialDays & " day trial is over.  Please buy the program and unlock it to continue using it."
            btnContinue.Visible = False
        Else
            lblDays.Text = "You have " & daysLeft & " day(s) left in your " & TrialDays & " day trial."
        End If
    End Sub

    Private Sub btnBuy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBuy.Click
        BuyProgram()
    End Sub

    Private Sub btnUnlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnlock.Click
        Dim f As New frmUnlock
        f.ShowDialog()
        f.Dispose()
        ' frmUnlock clears IsTrialVersion only when a valid code was entered.
        If Not IsTrialVersion Then Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnContinue.Click
        Me.Close()
    End Sub

    Private Sub frmNagScreen_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If trialOver And IsTrialVersion Then
            End
        End If
    End Sub
End Class
