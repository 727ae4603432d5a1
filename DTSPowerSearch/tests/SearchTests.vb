''' <summary>Searching .dts files and folders: result rows, source row counts, tree, detail, passwords.</summary>
Public Class SearchTests

    ''' <summary>
    ''' Shared sample paths. Packages holds two .dts files at its top level and an archive
    ''' subfolder.
    ''' </summary>
    Private Shared ReadOnly Nightly As String = Path.Combine(Session.Packages, "Nightly Sales Load.dts")
    Private Shared ReadOnly Payroll As String = Path.Combine(Session.Packages, "Payroll Export.dts")
    Private Shared ReadOnly Archive As String = Path.Combine(Session.Packages, "archive")

    ''' <summary>The main form, with the trial screen of its start already out of Ui.Seen.</summary>
    Private Shared Function Open() As frmMain
        Dim main = Session.OpenMain()
        ' Clearing right after the start means every later check on Seen counts only what the test
        ' itself caused.
        Ui.Seen.Clear()
        Return main
    End Function

    ''' <summary>The result rows as "server|package|object type|object name|property|value".</summary>
    Private Shared Function Rows(main As frmMain) As String()
        ' Columns are joined with "|" in display order, so one string stands for one whole row.
        Return main.lvResults.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>Total and matching package counts of a source row.</summary>
    Private Shared Function Counts(row As ListViewItem) As String()
        ' Compared as displayed text, so an empty matching cell stays "" and is not read as 0.
        Return {row.SubItems(1).Text, row.SubItems(2).Text}
    End Function

    <Fact>
    Public Sub FolderSearchListsMatchesAndCountsAndSkipsProtectedPackage()
        Ui.Run(Sub()
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Session.Packages, "F")
                   Search(main, "localhost")
                   ' With a folder source, the first column holds the folder path and the second
                   ' the package name without .dts.
                   Dim p = Session.Packages & "|Nightly Sales Load|"
                   ' Payroll Export also has "localhost" but is skipped without a prompt; archive is a subfolder.
                   Assert.Equal({p & "Connection|Orders Source|DataSource|localhost",
                                 p & "Connection|Sales Warehouse|DataSource|localhost",
                                 p & "Property|Logging|LogServerName|localhost"}, Rows(main))
                   ' Both top-level packages count toward the total of 2. Only Nightly Sales Load
                   ' counts as matching, because the protected package was skipped.
                   Assert.Equal({"2", "1"}, Counts(row))
                   ' Skipping the protected package raised no dialog of any kind.
                   Assert.Empty(Ui.Seen)
                   ' When the search ends, the button label is back to Search.
                   Assert.Equal("Search", main.btnSearch.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub FolderWithSubfoldersSearchesThemToo()
        Ui.Run(Sub()
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Session.Packages, "FS")
                   Search(main, "DELETE")
                   ' The source column shows the subfolder the package came from, not the folder
                   ' that was added.
                   Dim p = Archive & "|Archive Cleanup|"
                   ' "DELETE" also matches "Deletes" and "Delete", so plain text matching ignores
                   ' case here.
                   Assert.Equal({p & "Property|Description|Value|Deletes archived orders older than a year",
                                 p & "Task|DTSTask_DTSExecuteSQLTask_1|Description|Delete old archive rows",
                                 p & "Task|DTSTask_DTSExecuteSQLTask_1|SQLStatement|DELETE FROM OrdersArchive WHERE OrderDate < DATEADD(year, -1, GETDATE())"}, Rows(main))
                   ' The total of 3 is the two top-level packages plus Archive Cleanup from the
                   ' subfolder. Only one of them matches.
                   Assert.Equal({"3", "1"}, Counts(row))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DtsFileSearchShowsFileAsSource()
        Ui.Run(Sub()
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Nightly, "D")
                   Search(main, "North East")
                   ' With a single-file source, the first column holds the file's full path.
                   Assert.Equal({Nightly & "|Nightly Sales Load|Global Variable|gvRegion|Value|North East"}, Rows(main))
                   Assert.Equal({"1", "1"}, Counts(row))
                   main.Close()
               End Sub)
    End Sub

    <Theory>
    <InlineData("Wildcard", "select*", "Task|DTSTask_DTSDataPumpTask_1|SourceSQLStatement|SELECT OrderID, Amount, OrderDate FROM dbo.Orders WHERE OrderDate >= ?")>
    <InlineData("Regular expression", "^\d{4}-\d{2}-\d{2}$", "Global Variable|gvLoadDate|Value|2004-03-15")>
    Public Sub WildcardAndRegularExpressionMatchWholeValueOrPattern(type As String, text As String, expected As String)
        Ui.Run(Sub()
                   Dim main = Open()
                   Session.AddSource(main, Nightly, "D")
                   ' "select*" must match the whole value, so only the statement that begins with
                   ' SELECT is found. The regular expression is anchored with ^ and $, so it finds
                   ' only a value that is a date and nothing else.
                   Search(main, text, type)
                   Assert.Equal({Nightly & "|Nightly Sales Load|" & expected}, Rows(main))
                   main.Close()
               End Sub)
    End Sub

    <Theory>
    <InlineData("Plain text", "cleanup")>
    <InlineData("Wildcard", "Arch*")>
    <InlineData("Regular expression", "^a.*p$")>
    Public Sub PackageNameFilterLimitsSearchedPackages(match As String, filter As String)
        Ui.Run(Sub()
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Session.Packages, "FS")
                   ' A single file is filtered by its own name, not by its folder's.
                   Dim file = Session.AddSource(main, Path.Combine(Archive, "Archive Cleanup.dts"), "D")
                   main.txtNameFilter.Text = filter
                   main.cboNameMatch.Text = match
                   Search(main, "DTSTask_DTSExecuteSQLTask_1")
                   ' Archive Cleanup gives two rows (Task and Step) per source, so 2 + 2 = 4. No
                   ' other package passes any of the three filters.
                   Assert.Equal({"Archive Cleanup", "Archive Cleanup", "Archive Cleanup", "Archive Cleanup"},
                                main.lvResults.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                   ' The folder still counts all three packages, but only Archive Cleanup matches.
                   ' The file source counts its single package, which matches.
                   Assert.Equal({"3", "1", "1", "1"}, Counts(row).Concat(Counts(file)))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub NestedMatchIsNamedByItsPathAndCountsOnceTowardTheLimit()
        Ui.Run(Sub()
                   ' The limit of 2 is in force while the window opens and is restored to 1000 at
                   ' once, so later tests see the usual value.
                   modSettings.MaxSearchResults = 2
                   Dim main = Open()
                   modSettings.MaxSearchResults = 1000
                   Session.AddSource(main, Nightly, "D")
                   Search(main, "DataPumpTransformCopy")
                   ' The match lies inside a transformation of the data pump task. Its object name
                   ' is the path from the task down, joined with " -> ".
                   Assert.Equal({Nightly & "|Nightly Sales Load|Task|DTSTask_DTSDataPumpTask_1 -> Property: Transformations -> Property: DTSTransformation__1|TransformServerID|DTSPump.DataPumpTransformCopy"}, Rows(main))
                   ' No dialog is shown, so the single nested hit did not run into the limit of 2.
                   Assert.Empty(Ui.Seen)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StopEndsSearchAndKeepsResultsSoFar()
        Ui.Run(Sub()
                   ' 300 copies of one package in a fresh temporary folder make the search long
                   ' enough to be stopped partway.
                   Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
                   Directory.CreateDirectory(folder)
                   For i = 1 To 300
                       File.Copy(Nightly, Path.Combine(folder, "p" & i & ".dts"))
                   Next
                   Dim main = Open()
                   Dim row = Session.AddSource(main, folder, "F")
                   ' The timer ticks every millisecond. Once the first result is listed, it stops
                   ' itself and presses the button again, which stops the running search.
                   Dim timer As New Timer With {.Interval = 1}
                   AddHandler timer.Tick, Sub()
                                              If main.lvResults.Items.Count = 0 Then Return
                                              timer.Stop()
                                              main.btnSearch.PerformClick()
                                          End Sub
                   timer.Start()
                   Search(main, "North East")
                   ' Stopped again in case the search ended before any tick found a result.
                   timer.Stop()
                   Directory.Delete(folder, True)
                   Dim found = main.lvResults.Items.Count
                   ' At least one result caused the stop, and fewer than all 300 copies were
                   ' searched.
                   Assert.InRange(found, 1, 299)
                   ' The total still shows all 300 files. Each copy gives exactly one "North East"
                   ' row, so the matching count equals the rows kept.
                   Assert.Equal({"300", CStr(found)}, Counts(row))
                   Assert.Equal("Search", main.btnSearch.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingTextBadExpressionOrNoCheckedSourceIsRefused()
        Ui.Run(Sub()
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Nightly, "D")
                   ' One OK for each of the four refusal messages below.
                   For i = 1 To 4 : Ui.Answer("OK") : Next
                   ' Text made only of spaces counts as not entered.
                   Search(main, "  ")
                   ' The open bracket is never closed, so the expression is refused before any
                   ' package is opened.
                   Search(main, "(Sales", "Regular expression")
                   ' "*x" is not a valid regular expression, so a bad name filter is refused with
                   ' the same message as bad search text.
                   main.txtNameFilter.Text = "*x"
                   main.cboNameMatch.Text = "Regular expression"
                   Search(main, "Sales")
                   ' Wildcard makes the name filter acceptable again, so the only fault left is
                   ' the unchecked source.
                   main.cboNameMatch.Text = "Wildcard"
                   row.Checked = False
                   Search(main, "Sales")
                   Assert.Equal({"Search Text Not Entered", "Invalid Regular Expression", "Invalid Regular Expression", "No Servers Checked"}, Ui.Seen)
                   Assert.Equal(0, main.lvResults.Items.Count)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TreeGroupsResultsAndPickingANodeShowsItsRows()
        Ui.Run(Sub()
                   Dim main = Open()
                   Session.AddSource(main, Session.Packages, "FS")
                   Search(main, "DTSTask_DTSExecuteSQLTask_1")
                   Dim lines As New List(Of String)
                   ' walk calls itself. This works because the lambda reads the variable only when
                   ' it runs, after the assignment.
                   Dim walk As Action(Of TreeNodeCollection, String) = Sub(nodes, indent)
                                                                             For Each n As TreeNode In nodes
                                                                                 lines.Add(indent & n.Text)
                                                                                 walk(n.Nodes, indent & "  ")
                                                                             Next
                                                                         End Sub
                   walk(main.tvResults.Nodes, "")
                   ' Levels: All, source, package, object type, object name. Each node shows its
                   ' result count, and All has 2 + 2 = 4.
                   Assert.Equal({"All (4)",
                                 "  " & Session.Packages & " (2)", "    Nightly Sales Load (2)",
                                 "      Task (1)", "        DTSTask_DTSExecuteSQLTask_1 (1)",
                                 "      Step (1)", "        DTSStep_DTSExecuteSQLTask_1 (1)",
                                 "  " & Archive & " (2)", "    Archive Cleanup (2)",
                                 "      Task (1)", "        DTSTask_DTSExecuteSQLTask_1 (1)",
                                 "      Step (1)", "        DTSStep_DTSExecuteSQLTask_1 (1)"}, lines)
                   Dim all = main.tvResults.Nodes(0)
                   ' Picking the archive source node limits the list to that source's rows.
                   main.tvResults.SelectedNode = all.Nodes(1)
                   Assert.Equal({"Archive Cleanup", "Archive Cleanup"}, main.lvResults.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                   ' First source, first package, second type node: the Step under Nightly Sales
                   ' Load.
                   main.tvResults.SelectedNode = all.Nodes(0).Nodes(0).Nodes(1)
                   Assert.Equal({Session.Packages & "|Nightly Sales Load|Step|DTSStep_DTSExecuteSQLTask_1|TaskName|DTSTask_DTSExecuteSQLTask_1"}, Rows(main))
                   main.tvResults.SelectedNode = all
                   ' Picking All brings back all four rows.
                   Assert.Equal(4, main.lvResults.Items.Count)
                   Assert.Empty(Ui.Seen)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ViewDetailShowsTheSelectedRow()
        Ui.Run(Sub()
                   Dim main = Open()
                   Session.AddSource(main, Nightly, "D")
                   Search(main, "staging")
                   ' The second row is picked, so the detail must show that row and not the first.
                   main.lvResults.Items(1).Selected = True
                   Dim shown As String() = Nothing
                   Ui.Answer(Sub(f)
                                 Dim r = CType(f, frmSearchResult)
                                 shown = {r.lblServerName.Text, r.lblDtsPackage.Text, r.lblObjectType.Text, r.lblObjectName.Text, r.lblPropertyName.Text, r.txtPropertyValue.Text}
                                 Ui.Click(f, "Close")
                             End Sub)
                   main.mnuViewResultsDetail.PerformClick()
                   Assert.Equal({"Search Result"}, Ui.Seen)
                   ' The six fields joined in column order must equal the picked row.
                   Assert.Equal(Rows(main)(1), String.Join("|", shown))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PromptSkipsOrAsksUntilRightAndAddsThePasswordToTheList()
        Ui.Run(Sub()
                   modSettings.PasswordOption = "Prompt for password"
                   ' The password list starts empty, so only the prompt can open Payroll Export.
                   modSettings.Passwords = ""
                   Dim main = Open()
                   Dim row = Session.AddSource(main, Payroll, "D")
                   Dim prompt As String = Nothing
                   ' The first prompt is answered with Skip Package, after its text is recorded.
                   Ui.Answer(Sub(f)
                                 prompt = CType(f, frmEnterPassword).lblPrompt.Text
                                 Ui.Click(f, "Skip Package")
                             End Sub)
                   Search(main, "salaries")
                   Assert.Contains("Package " & Payroll & " is password protected", prompt)
                   ' The skipped package still counts toward the total, but its matching cell
                   ' stays empty.
                   Assert.Equal({"1", ""}, Counts(row))
                   ' Second search: a wrong password asks again, the right one opens the package,
                   ' and Yes adds it to the list.
                   Ui.Answer("Try Password", "nope")
                   Ui.Answer("Try Password", "payroll")
                   Ui.Answer("Yes")
                   Search(main, "salaries")
                   Assert.Equal(2, main.lvResults.Items.Count)
                   ' The third search shows no prompt, because the password is now in the list;
                   ' Seen gains no entries.
                   Search(main, "salaries")
                   ' Read first so the shared settings are reset before any assert can fail and
                   ' leave them for later tests.
                   Dim added = modSettings.Passwords
                   modSettings.PasswordOption = "Skip package"
                   modSettings.Passwords = ""
                   Assert.Equal({"Enter Password", "Enter Password", "Enter Password", "Add to Password List?"}, Ui.Seen)
                   Assert.Equal("payroll", added)
                   Assert.Equal(2, main.lvResults.Items.Count)
                   main.Close()
               End Sub)
    End Sub

    <Theory>
    <InlineData("Plain text", "staging")>
    <InlineData("Wildcard", "*staging*")>
    <InlineData("Regular expression", "st.ging")>
    Public Sub CaseSensitiveSearchMatchesOnlyTheSameCase(type As String, text As String)
        Ui.Run(Sub()
                   modSettings.CaseSensitive = True
                   Dim main = Open()
                   Session.AddSource(main, Nightly, "D")
                   Search(main, text, type)
                   ' Reset before asserting, so a failure does not leave case-sensitive matching
                   ' on for later tests.
                   modSettings.CaseSensitive = False
                   ' "SalesStaging" (in two values) is left out.
                   Assert.Equal({"Description|Empty the staging table", "Description|Copy orders to staging",
                                 "Description|Empty the staging table", "Description|Copy orders to staging"},
                                main.lvResults.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(4).Text & "|" & i.SubItems(5).Text))
                   main.Close()
               End Sub)
    End Sub

End Class
