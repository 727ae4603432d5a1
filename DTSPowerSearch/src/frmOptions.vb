''' <summary>
''' The search options kept by modSettings. Ok saves them all (the regular expression options
''' recompute modSettings.RegexOptions as they are saved); Cancel leaves them as they were.
''' </summary>
Friend Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load copies each setting from modSettings into its control, so the dialog always opens on
    ''' the current values; the limit goes into its text box as text through CStr.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtMaxSearchResults.Text = CStr(modSettings.MaxSearchResults)
        chkCaseSensitive.Checked = modSettings.CaseSensitive
        chkScanForServers.Checked = modSettings.ScanForServers
        chkCompiled.Checked = modSettings.Compiled
        chkCultureInvariant.Checked = modSettings.CultureInvariant
        chkEcmaScript.Checked = modSettings.EcmaScript
        chkExplicitCapture.Checked = modSettings.ExplicitCapture
        chkIgnorePatternWhitespace.Checked = modSettings.IgnorePatternWhitespace
        chkMultiline.Checked = modSettings.Multiline
        chkRightToLeft.Checked = modSettings.RightToLeft
        chkSingleLine.Checked = modSettings.SingleLine
    End Sub

    ''' <summary>
    ''' Cancel writes nothing back, so any boxes ticked or text typed since Load are dropped with
    ''' the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' frmMain reads the limit back with CInt, so it must be a whole number within Integer.
        Dim maxResults As Integer
        ' Blank text, text that isn't a whole number, a number beyond Integer and any value of
        ' zero or less all fail here; for example "0" parses to 0 and fails the greater-than-zero
        ' test. Exit Sub keeps the dialog open and comes before every assignment below, so either
        ' all the options are saved or none are.
        If Not Integer.TryParse(Trim(txtMaxSearchResults.Text), maxResults) OrElse maxResults <= 0 Then
            MsgBox("Please enter a whole number greater than zero", MsgBoxStyle.Critical, "Invalid Maximum Search Results")
            txtMaxSearchResults.Focus()
            Exit Sub
        End If
        ' Reached only with a valid limit; every option is written together before the form
        ' closes, and the next search reads the new values.
        modSettings.MaxSearchResults = maxResults
        modSettings.CaseSensitive = chkCaseSensitive.Checked
        modSettings.ScanForServers = chkScanForServers.Checked
        modSettings.Compiled = chkCompiled.Checked
        modSettings.CultureInvariant = chkCultureInvariant.Checked
        modSettings.EcmaScript = chkEcmaScript.Checked
        modSettings.ExplicitCapture = chkExplicitCapture.Checked
        modSettings.IgnorePatternWhitespace = chkIgnorePatternWhitespace.Checked
        modSettings.Multiline = chkMultiline.Checked
        modSettings.RightToLeft = chkRightToLeft.Checked
        modSettings.SingleLine = chkSingleLine.Checked
        Me.Close()
    End Sub
End Class
