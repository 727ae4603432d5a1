Imports DTSPowerSearch.Tests.SourceListTests

''' <summary>Options, Passwords, About, the trial screen, Unlock and Export Search Results.</summary>
Public Class DialogTests

    <Fact>
    Public Sub OptionsTakeEffectOnTheNextSearchAndCancelLeavesThem()
        Ui.Run(Sub()
                   ' Known starting values, so the value captured after Cancel can be compared
                   ' with exactly these.
                   modSettings.CaseSensitive = False
                   modSettings.MaxSearchResults = 1000
                   Dim main = Session.OpenMain()
                   Session.AddSource(main, Session.Packages, "FS")
                   ' This first handler ticks Case Sensitive and enters 2, then presses Cancel;
                   ' the captured pair must still read False|1000.
                   Ui.Answer(Sub(f)
                                 CType(f, frmOptions).chkCaseSensitive.Checked = True
                                 Fill(f, "2", "Cancel")
                             End Sub)
                   main.mnuOptions.PerformClick()
                   Dim cancelled = modSettings.CaseSensitive & "|" & modSettings.MaxSearchResults
                   Ui.Answer(Sub(f)
                                 CType(f, frmOptions).chkCaseSensitive.Checked = True
                                 ' A limit of 0 is refused with the "Invalid Maximum Search
                                 ' Results" box, which the queued OK answers; the dialog stays
                                 ' open, so 2 is then entered and saved.
                                 Fill(f, "0")
                                 Fill(f, "2")
                             End Sub)
                   Ui.Answer("OK")
                   main.mnuOptions.PerformClick()
                   Dim counts As New List(Of Integer)
                   ' Answers the "Maximum Search Results Reached" box that a search hitting the
                   ' new limit of 2 raises.
                   Ui.Answer("OK")
                   ' With case sensitivity now on, the upper-case term is expected to find
                   ' nothing, and Orders is expected to stop at the limit, giving {0, 2}.
                   For Each term In {"NIGHTLY", "Orders"}
                       Session.Search(main, term)
                       counts.Add(main.lvResults.Items.Count)
                   Next
                   Dim saved = modSettings.CaseSensitive & "|" & modSettings.MaxSearchResults
                   ' Shared settings are restored before any assertion, so a failing check can't
                   ' leave them changed for other tests.
                   modSettings.CaseSensitive = False
                   modSettings.MaxSearchResults = 1000
                   main.Close()
                   Assert.Equal("False|1000", cancelled)
                   Assert.Equal("True|2", saved)
                   Assert.Equal({0, 2}, counts)
                   Assert.Equal({"Options", "Options", "Invalid Maximum Search Results", "Maximum Search Results Reached"}, Ui.Seen.Skip(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub PasswordsSavedAreTriedOnTheNextSearch()
        Ui.Run(Sub()
                   ' No passwords and the skip option, so password-protected packages are skipped
                   ' and the first search finds nothing.
                   modSettings.Passwords = ""
                   modSettings.PasswordOption = "Skip package"
                   Dim main = Session.OpenMain()
                   Session.AddSource(main, Session.Packages, "F")
                   Dim found As New List(Of Integer)
                   ' The same handler runs twice: Cancel first, so the search still finds nothing,
                   ' then Ok, which saves the two passwords and renews the list in use, so the
                   ' same search then finds results.
                   For Each button In {"Cancel", "Ok"}
                       Ui.Answer(Sub(f)
                                     CType(f, frmPasswords).optPromptForPassword.Checked = True
                                     Fill(f, "secret" & vbCrLf & "payroll", button)
                                 End Sub)
                       ' Raises the link label's click with its first link, as a user clicking the
                       ' passwords link would, which opens frmPasswords.
                       Raise(main.llPasswords, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(main.llPasswords.Links(0)))
                       Session.Search(main, "Salary")
                       found.Add(main.lvResults.Items.Count)
                   Next
                   Dim saved = {modSettings.Passwords, modSettings.PasswordOption}
                   ' The joined text split again at CR LF, one entry per line typed.
                   Dim inUse = modMain.PackagePasswords
                   modSettings.Passwords = ""
                   modSettings.PasswordOption = "Skip package"
                   main.Close()
                   Assert.Equal({"Package Passwords", "Package Passwords"}, Ui.Seen.Skip(1))
                   Assert.Equal({"secret" & vbCrLf & "payroll", "Prompt for password"}, saved)
                   Assert.Equal({"secret", "payroll"}, inUse)
                   Assert.Equal(0, found(0))
                   Assert.True(found(1) > 0)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTrialOrRegistration()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Dim shown As New List(Of String)
                   modSettings.Name = "Ann"
                   modSettings.OrganizationName = "Acme"
                   ' The About box is answered once as a trial and once as registered; the
                   ' registered text puts the name and organization on their own lines.
                   For Each trial In {True, False}
                       modMain.IsTrialVersion = trial
                       Ui.Answer(Sub(f)
                                     shown.Add(f.Text & "|" & CType(f, frmAbout).lblProgram.Text & "|" & CType(f, frmAbout).lblRegistration.Text)
                                     Ui.Click(f, "Ok")
                                 End Sub)
                       main.mnuAbout.PerformClick()
                   Next
                   ' Restores the trial state the other tests start from.
                   modMain.IsTrialVersion = True
                   main.Close()
                   Assert.Equal({"About DTS Power Search|DTS Power Search version 1.09|Trial version (15 day trial)",
                                 "About DTS Power Search|DTS Power Search version 1.09|Registered to:" & vbCrLf & "Ann" & vbCrLf & "Acme"}, shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialScreenCountsTheDaysLeftAndOnceOverOffersNoContinue()
        Ui.Run(Sub()
                   Dim shown As New List(Of String)
                   ' Installed 0, 5, 14 and 15 days ago against a 15-day trial gives 15, 10, 1 and
                   ' 0 days left; 15 − 14 = 1 still shows Continue, while 15 − 15 = 0 is over and
                   ' hides it.
                   For Each daysAgo In {0, 5, 14, 15}
                       modSettings.InstallationDate = Now.AddDays(-daysAgo)
                       ' Not shown modal: closing a screen whose trial is over ends the program.
                       Using nag As New frmNagScreen
                           ' Show runs Load, which fills the label and sets the Continue button's
                           ' visibility read on the next line.
                           nag.Show()
                           shown.Add(nag.lblDays.Text & "|" & nag.btnContinue.Visible)
                       End Using
                   Next
                   ' Puts the installation date back to today for the tests that follow.
                   modSettings.InstallationDate = Now
                   Assert.Equal({"You have 15 day(s) left in your 15 day trial.|True", "You have 10 day(s) left in your 15 day trial.|True",
                                 "You have 1 day(s) left in your 15 day trial.|True",
                                 "Your 15 day trial is over.  Please buy the program and unlock it to continue using it.|False"}, shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub UnlockRefusesEachMissingFieldAndCountsAWrongKey()
        Ui.Run(Sub()
                   ' Checked first, so the test rests on a key that CheckKey rejects.
                   Const wrongKey = "D2345-67890-ABCDE-FGHIJ-KLMNP"
                   Assert.False(modKeyGenerator.CheckKey(wrongKey))
                   Dim attempts = modSettings.NbrRegistrationAttempts
                   Dim main = Session.OpenMain()
                   Ui.Answer(Sub(f)
                                 Dim d = CType(f, frmUnlock)
                                 ' Each Ok press follows one more filled field, so each press
                                 ' raises the next refusal in order: a name of a single space,
                                 ' then the missing organization, email and code, and last the
                                 ' wrong key; txtName appears twice because its blank value is
                                 ' replaced by a real one.
                                 Dim boxes = {d.txtName, d.txtName, d.txtOrganizationName, d.txtEmail, d.txtCode}
                                 Dim values = {" ", "Ann", "Acme", "ann@example.com", wrongKey}
                                 For i = 0 To 4
                                     boxes(i).Text = values(i)
                                     Ui.Click(f, "Ok")
                                 Next
                                 Ui.Click(f, "Cancel")
                             End Sub)
                   ' One OK for each of the five message boxes the Ok presses raise.
                   For i = 1 To 5
                       Ui.Answer("OK")
                   Next
                   main.mnuUnlockProgram.PerformClick()
                   Assert.Equal({"Register Program", "Name Missing", "Organization Name Missing", "Email Address Missing", "Missing Code", "Invalid Key"}, Ui.Seen.Skip(1))
                   ' Only the wrong key counts as an attempt; the four refusals for missing fields
                   ' leave the count alone.
                   Assert.Equal(attempts + 1, modSettings.NbrRegistrationAttempts)
                   Assert.True(modMain.IsTrialVersion)
                   Assert.False(modSettings.Registered)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportSearchResultsWritesCsvAndXmlWithAllRows()
        Ui.Run(Sub()
                   Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                   Directory.CreateDirectory(folder)
                   ' The description holds doubled quotes, a comma and an escaped line break,
                   ' which the CSV check below expects as a quoted field with the quotes doubled
                   ' and a real CR LF inside.
                   File.WriteAllText(Path.Combine(folder, "Quoted.dts"), String.Join(vbLf, "Package: Quoted", "Description: say ""hi"", then%0D%0Ago",
                                                                                     "Task: T1", "  Description: hi", "GlobalVariable: gvHi", "  Value: 1"))
                   modSettings.MaxSearchResults = 1000
                   Dim main = Session.OpenMain()
                   Session.AddSource(main, folder, "F")
                   ' Each export queues the frmExport handler and one OK for its success box, so
                   ' three exports give three "Export Successful" titles.
                   Dim export = Sub(kind As String, name As String)
                                    Ui.Answer(Sub(f)
                                                  CType(f, frmExport).cboExportFormat.Text = kind
                                                  Fill(f, Path.Combine(folder, name), "Export")
                                                  Ui.Click(f, "Close")
                                              End Sub)
                                    Ui.Answer("OK")
                                    main.mnuExportSearchResults.PerformClick()
                                End Sub
                   ' Exporting before any search must still write the header line alone.
                   export("CSV", "none")
                   Session.Search(main, "hi")
                   export("CSV", "out")
                   export("XML", "out")
                   ' Read before Close, while the results are still held by the form.
                   Dim rows = main.SearchResults.Count
                   main.Close()
                   Dim header = "Server,DTSPackage,ObjectType,ObjectName,PropertyName,PropertyValue" & vbCrLf
                   Dim csv = File.ReadAllText(Path.Combine(folder, "out.csv"))
                   Dim xml As New System.Data.DataSet
                   xml.ReadXml(Path.Combine(folder, "out.xml"))
                   Assert.Equal(header, File.ReadAllText(Path.Combine(folder, "none.csv")))
                   ' Deleted once all three files are read into memory and before any assertion,
                   ' so a failing check leaves no folder behind.
                   Directory.Delete(folder, True)
                   Assert.Equal(3, Ui.Seen.Where(Function(s) s = "Export Successful").Count())
                   Assert.True(rows >= 3)
                   Assert.StartsWith(header, csv)
                   Assert.Contains(",""say """"hi"""", then" & vbCrLf & "go""" & vbCrLf, csv)
                   ' The server column holds the folder path for a file source, so each result row
                   ' starts exactly one line with it; the continuation line of the embedded line
                   ' break starts otherwise and isn't counted.
                   Assert.Equal(rows, csv.Split({vbCrLf}, StringSplitOptions.None).Count(Function(l) l.StartsWith(folder & ",")))
                   ' The XML is read back as a DataSet whose SearchResult table must hold one row
                   ' per result.
                   Assert.Equal(rows, xml.Tables("SearchResult").Rows.Count)
               End Sub)
    End Sub

End Class
