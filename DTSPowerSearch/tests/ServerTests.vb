Imports System.Drawing

''' <summary>
''' Searching, scanning for, exporting from and importing into the SQL Server stand-in that run.sh
''' starts as "localhost". Each test puts the packages it needs into the server's store and leaves
''' it empty.
''' </summary>
Public Class ServerTests
    Implements IDisposable

    ''' <summary>
    ''' Read from the environment. Store is the folder that holds the localhost server's packages.
    ''' </summary>
    Private ReadOnly Store As String = Path.Combine(Environment.GetEnvironmentVariable("DTS_SERVERS"), "localhost")
    Private ReadOnly Login As String = Environment.GetEnvironmentVariable("SQL_LOGIN")
    Private ReadOnly Password As String = Environment.GetEnvironmentVariable("SQL_PASSWORD")
    ''' <summary>
    ''' Under xUnit each test runs on a new instance, so each test gets its own Temp folder, which
    ''' Dispose deletes.
    ''' </summary>
    Private ReadOnly Temp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Fill with no samples empties the store for the next test.
        Fill()
        Directory.Delete(Temp, True)
        ' Clears the shared password list, which some tests change.
        modSettings.Passwords = ""
    End Sub

    ''' <summary>Empties the store, then copies these sample packages into it.</summary>
    Private Sub Fill(ParamArray samples As String())
        For Each f In Directory.GetFiles(Store) : File.Delete(f) : Next
        ' GetFileName drops any subfolder, so "archive/Archive Cleanup.dts" lands at the top of
        ' the store.
        For Each s In samples : File.Copy(Path.Combine(Session.Packages, s), Path.Combine(Store, Path.GetFileName(s))) : Next
    End Sub

    Private Shared Sub CopySamples(folder As String, samples As String())
        For Each s In samples
            Dim target = Path.Combine(folder, s)
            ' Unlike Fill, this keeps the relative path and creates subfolders, so import tests
            ' can tell top-level files from nested ones.
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(Path.Combine(Session.Packages, s), target)
        Next
    End Sub

    ''' <summary>Adds "localhost" with SQL Server authentication through the Add Server dialog, and
    ''' checks its row as a user does.</summary>
    Private Function AddServer(main As frmMain, pw As String) As ListViewItem
        Ui.Answer(Sub(f)
                      Dim d = CType(f, frmAddServer)
                      d.txtServer.Text = "localhost"
                      d.chkSqlServer.Checked = True
                      d.txtUserId.Text = Login
                      d.txtPassword.Text = pw
                      d.btnOk.PerformClick()
                  End Sub)
        main.mnuAddServer.PerformClick()
        ' The server just added is taken to be the last row of the list.
        Dim row = main.lvServers.Items(main.lvServers.Items.Count - 1)
        row.Checked = True
        Return row
    End Function

    Private Shared Function Results(main As frmMain) As List(Of ListViewItem)
        Return main.lvResults.Items.Cast(Of ListViewItem).ToList()
    End Function

    Private Shared Function PackagesFound(main As frmMain) As String()
        ' Distinct source: package pairs, sorted, so the comparison ignores how many rows each
        ' package gave and in what order.
        Return Results(main).Select(Function(i) i.Text & ": " & i.SubItems(1).Text).Distinct().OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>Runs Export DTS Packages with the target folder Temp; returns the closed dialog.</summary>
    Private Function Export(main As frmMain, Optional setUp As Action(Of frmExportDtsPackages) = Nothing) As frmExportDtsPackages
        Dim dialog As frmExportDtsPackages = Nothing
        Ui.Answer(Sub(f)
                      dialog = CType(f, frmExportDtsPackages)
                      dialog.txtPath.Text = Temp
                      ' setUp runs after the path is set and before Export is pressed, so it can
                      ' change filters or prepare answers for message boxes.
                      If setUp IsNot Nothing Then setUp(dialog)
                      dialog.btnExport.PerformClick()
                      ' The dialog is closed so the menu click returns. The instance is still read
                      ' afterwards for its rows.
                      dialog.btnClose.PerformClick()
                  End Sub)
        main.mnuExportDtsPackages.PerformClick()
        Return dialog
    End Function

    Private Function Exported() As String()
        Dim folder = Path.Combine(Temp, "localhost")
        ' No folder means nothing was exported, so an empty array is returned.
        If Not Directory.Exists(folder) Then Return {}
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(s) s).ToArray()
    End Function

    Private ImportStatus As String

    ''' <summary>Queues the answer to Import DTS Packages: from the folder into the first server, keeping the status
    ''' line it ends with in ImportStatus; further answers (for the dialog's message boxes) are
    ''' queued by the caller after this.</summary>
    Private Sub QueueImport(folder As String, subfolders As Boolean, Optional chooseServer As Boolean = True, Optional pw As String = Nothing)
        Ui.Answer(Sub(f)
                      Dim d = CType(f, frmImportDtsPackages)
                      d.txtPath.Text = folder
                      d.chkImportSubfolders.Checked = subfolders
                      ' With chooseServer False no server is picked, which is needed to reach the
                      ' No Server Chosen refusal.
                      If chooseServer Then d.cboServers.SelectedIndex = 0
                      If pw IsNot Nothing Then d.txtPassword.Text = pw
                      d.btnImport.PerformClick()
                      ' The status line is read before Close and kept for the test's asserts.
                      ImportStatus = d.lblStatus.Text
                      d.btnClose.PerformClick()
                  End Sub)
    End Sub

    Private Function StoreFiles() As String()
        Return Directory.GetFiles(Store).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(s) s).ToArray()
    End Function

    <Fact>
    Public Sub SearchOfAServerListsMatchesFromItsPackages()
        Ui.Run(Sub()
                   Fill("Nightly Sales Load.dts", "archive/Archive Cleanup.dts")
                   Dim main = Session.OpenMain()
                   Dim row = AddServer(main, Password)
                   Search(main, "SalesStaging")
                   ' Total 2 and matching 1: only Nightly Sales Load has "SalesStaging". The third
                   ' column shows the authentication used.
                   Assert.Equal({"2", "1", "SQL Server Authentication"}, {row.SubItems(1).Text, row.SubItems(2).Text, row.SubItems(3).Text})
                   Assert.Equal({"localhost: Nightly Sales Load"}, PackagesFound(main))
                   Assert.Equal(2, Results(main).Count)
                   ' The server's tree node is named after the server and counts its two results.
                   Assert.Equal("localhost (2)", main.tvResults.Nodes(0).Nodes(0).Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ScanAddsTheServerOnceWithWindowsAuthentication()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   main.mnuScanForNewServers.PerformClick()
                   Assert.Equal("1 SQL Servers Added to List", main.sbpStatus.Text)
                   main.mnuScanForNewServers.PerformClick()
                   ' The second scan adds nothing, because the server is already listed.
                   Assert.Equal("0 SQL Servers Added to List", main.sbpStatus.Text)
                   Dim row = main.lvServers.Items.Cast(Of ListViewItem).Single()
                   ' A single row with Windows Authentication and an empty second Tag element.
                   Assert.Equal({"localhost", "Windows Authentication", "11", ""}, {row.Text, row.SubItems(3).Text, CStr(row.ImageIndex), CType(row.Tag, String())(1)})
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordMarksTheServerAndTheSearchGoesOn()
        Ui.Run(Sub()
                   Fill("Nightly Sales Load.dts")
                   Dim main = Session.OpenMain()
                   Dim row = AddServer(main, "wrong")
                   ' A folder source is added next to the failing server to show the search goes
                   ' on after the failed login.
                   Session.AddSource(main, Session.Packages, "F")
                   Search(main, "SalesStaging")
                   Assert.Equal("Can't Connect", row.SubItems(1).Text)
                   ' The login error replaces the matching count in the third column.
                   Assert.StartsWith("Login failed for user '" & Login & "'.", row.SubItems(2).Text)
                   Assert.Equal(Color.Salmon, row.BackColor)
                   Assert.Equal({Session.Packages & ": Nightly Sales Load"}, PackagesFound(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ServerPackagesFollowNameFilterPasswordListAndEmptyServer()
        Ui.Run(Sub()
                   Fill("Nightly Sales Load.dts", "Payroll Export.dts", "archive/Archive Cleanup.dts")
                   modSettings.PasswordOption = "Skip package"
                   modSettings.Passwords = "payroll"
                   Dim main = Session.OpenMain()
                   Dim row = AddServer(main, Password)
                   ' "P*" lets only Payroll Export through. The total of 3 still counts every
                   ' package on the server.
                   main.txtNameFilter.Text = "P*"
                   Search(main, "DTSTask_DTSExecuteSQLTask_1")
                   ' Only the package the name filter lets through, opened with a password from the list.
                   Assert.Equal({"localhost: Payroll Export"}, PackagesFound(main))
                   Assert.Equal({"3", "1"}, {row.SubItems(1).Text, row.SubItems(2).Text})
                   ' Without the password it is skipped.
                   modMain.PackagePasswords = {}
                   Search(main, "DTSTask_DTSExecuteSQLTask_1")
                   Assert.Empty(Results(main))
                   Assert.Equal({"3", "0"}, {row.SubItems(1).Text, row.SubItems(2).Text})
                   ' An empty store gives 0 packages and 0 matches, with no error.
                   Fill()
                   Search(main, "DTSTask_DTSExecuteSQLTask_1")
                   Assert.Equal({"0", "0"}, {row.SubItems(1).Text, row.SubItems(2).Text})
                   ' No entry starting with "unexpected" was recorded during these searches.
                   Assert.Empty(Ui.Seen.Where(Function(s) s.StartsWith("unexpected")))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesOneFilePerPackageIntoTheServersFolder()
        Ui.Run(Sub()
                   Fill("Nightly Sales Load.dts", "archive/Archive Cleanup.dts")
                   Dim main = Session.OpenMain()
                   AddServer(main, Password)
                   Session.AddSource(main, Session.Packages, "F")
                   Dim dialog = Export(main)
                   ' Only server rows are offered.
                   Assert.Equal({"localhost", "2"}, {dialog.lvServers.Items.Cast(Of ListViewItem).Single().Text, dialog.lvServers.Items(0).SubItems(2).Text})
                   Assert.Equal({"Archive Cleanup.dts", "Nightly Sales Load.dts"}, Exported())
                   ' The second line of the exported file matches the stored package.
                   Assert.Equal(File.ReadAllLines(Path.Combine(Store, "Nightly Sales Load.dts"))(1), File.ReadAllLines(Path.Combine(Temp, "localhost", "Nightly Sales Load.dts"))(1))
                   ' Again, with a folder where one file goes: that package fails, is shown and is not counted.
                   File.Delete(Path.Combine(Temp, "localhost", "Archive Cleanup.dts"))
                   ' A folder with the file's own name blocks writing that one package.
                   Directory.CreateDirectory(Path.Combine(Temp, "localhost", "Archive Cleanup.dts"))
                   ' setUp answers the Error message with OK.
                   Dim again = Export(main, Sub(d) Ui.Answer("OK"))
                   Assert.Equal("1", again.lvServers.Items(0).SubItems(2).Text)
                   ' Past the earlier entries, the second export shows its dialog and one Error,
                   ' for the blocked file.
                   Assert.Equal({"Export DTS Packages", "Error"}, Ui.Seen.Skip(3))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportLeavesOutOlderAndPasswordPackages()
        Ui.Run(Sub()
                   ' Created 2004-03-15, 2005-01-31 (password) and 2003-11-02.
                   Fill("Nightly Sales Load.dts", "Payroll Export.dts", "archive/Archive Cleanup.dts")
                   modSettings.PasswordOption = "Skip package"
                   Dim main = Session.OpenMain()
                   AddServer(main, Password)
                   Dim dialog = Export(main, Sub(d)
                                                 ' With the date filter on, packages created before
                                                 ' the chosen date are left out.
                                                 d.chkDateFilter.Checked = True
                                                 d.DateTimePicker1.Value = #1/1/2004#
                                             End Sub)
                   Assert.Equal({"Nightly Sales Load.dts"}, Exported())
                   ' Only one package counts as exported: the older one is filtered out and the
                   ' protected one is skipped.
                   Assert.Equal("1", dialog.lvServers.Items(0).SubItems(2).Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExportMarksAServerItCannotReachAndSkipsUncheckedOnes()
        Ui.Run(Sub()
                   Fill("Nightly Sales Load.dts")
                   Dim main = Session.OpenMain()
                   AddServer(main, "wrong")
                   ' The second server connects but is unchecked, so it must not be exported.
                   AddServer(main, Password).Checked = False
                   Dim rows = Export(main).lvServers.Items
                   ' The unreachable server's row shows the login error and turns salmon.
                   Assert.StartsWith("Can't Connect - Login failed for user '" & Login & "'.", rows(0).SubItems(2).Text)
                   Assert.Equal(Color.Salmon, rows(0).BackColor)
                   Assert.Equal("*** Not Exported ***", rows(1).SubItems(1).Text)
                   ' Nothing is written: one server failed to connect and the other was not
                   ' checked.
                   Assert.Empty(Exported())
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportedPackagesAreFoundByANewSearch()
        Ui.Run(Sub()
                   Fill()
                   ' The packages are copied with their folders, so the subfolder import also
                   ' takes Archive Cleanup.
                   CopySamples(Temp, {"Nightly Sales Load.dts", "archive/Archive Cleanup.dts"})
                   Dim main = Session.OpenMain()
                   AddServer(main, Password)
                   QueueImport(Temp, True)
                   main.mnuImportDtsPackages.PerformClick()
                   Search(main, "DTSStep_DTSExecuteSQLTask_1")
                   ' A search run after the import finds both imported packages on the server.
                   Assert.Equal({"localhost: Archive Cleanup", "localhost: Nightly Sales Load"}, PackagesFound(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportTakesSubfoldersOnlyWhenAskedAndSkipsPasswordPackages()
        Ui.Run(Sub()
                   Fill()
                   CopySamples(Temp, {"Nightly Sales Load.dts", "Payroll Export.dts", "archive/Archive Cleanup.dts"})
                   modSettings.PasswordOption = "Skip package"
                   Dim main = Session.OpenMain()
                   AddServer(main, Password)
                   ' Subfolders are off and Payroll Export is skipped for its password, so only
                   ' Nightly Sales Load is imported.
                   QueueImport(Temp, False)
                   main.mnuImportDtsPackages.PerformClick()
                   Assert.Equal({"Nightly Sales Load.dts"}, StoreFiles())
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportPutsPackagesOnTheServerOnlyWithTheRightPassword()
        Ui.Run(Sub()
                   Fill()
                   CopySamples(Temp, {"Nightly Sales Load.dts"})
                   Dim main = Session.OpenMain()
                   AddServer(main, "wrong")
                   QueueImport(Temp, False)
                   ' OK answers the Error message for the refused login.
                   Ui.Answer("OK")
                   main.mnuImportDtsPackages.PerformClick()
                   Assert.Empty(StoreFiles())
                   Assert.Equal("Imported 0 DTS Packages", ImportStatus)
                   ' The password typed in the dialog replaces the wrong one of the server row.
                   QueueImport(Temp, False, pw:=Password)
                   main.mnuImportDtsPackages.PerformClick()
                   Assert.Equal({"Nightly Sales Load.dts"}, StoreFiles())
                   Assert.Equal("Imported 1 DTS Packages", ImportStatus)
                   ' The refused login is shown, once.
                   Assert.Equal({"Import DTS Packages", "Error", "Import DTS Packages"}, Ui.Seen.Skip(2))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportRefusesNoPathNoServerAndAFolderWithoutPackages()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   AddServer(main, Password)
                   ' Three imports, each refused for a different reason: no path, no server
                   ' picked, and a Temp folder with no packages. Each refusal is answered with OK.
                   QueueImport("", False)
                   Ui.Answer("OK")
                   QueueImport(Temp, False, chooseServer:=False)
                   Ui.Answer("OK")
                   QueueImport(Temp, False)
                   Ui.Answer("OK")
                   For i = 1 To 3 : main.mnuImportDtsPackages.PerformClick() : Next
                   Assert.Equal({"Import DTS Packages", "No File Path Entered", "Import DTS Packages", "No Server Chosen", "Import DTS Packages", "No Files Found"}, Ui.Seen.Skip(2))
                   ' None of the refused imports put anything into the store.
                   Assert.Empty(StoreFiles())
                   main.Close()
               End Sub)
    End Sub

End Class
