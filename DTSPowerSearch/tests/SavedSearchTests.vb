''' <summary>
''' Saved searches: Save, Save As, New, Open Search, the name in the title, the database kept
''' over a restart. The tests share the run's database, so each saves under names of its own.
''' </summary>
Public Class SavedSearchTests

    <Fact>
    Public Sub SaveThenOpenInANewWindowBringsBackTheWholeSearch()
        ' The state is read before closing and compared with the state read in a new main window,
        ' so the check covers a real round trip through the saved database and not the form still
        ' in memory.
        Ui.Run(Sub()
                   Dim name = Unique("Orders")
                   Dim main = Searched()
                   ' Unchecking the second source makes the checked flags part of what must come
                   ' back, since State records each source's Checked value on its line.
                   main.lvServers.Items(1).Checked = False
                   Ui.Answer("OK", name)
                   main.mnuSave.PerformClick()
                   ' The saved name sits in the title between " - " separators, so this passes
                   ' only once Save has given the search its name.
                   Assert.Contains(" - " & name & " - ", main.Text)
                   Dim saved = State(main)
                   main.Close()
                   Dim other = Session.OpenMain()
                   OpenSaved(other, name)
                   ' Across both windows only two prompts are expected: the name prompt of the
                   ' first Save and the Open Search list.
                   Assert.Equal({"Enter Search Name", "Open Search"}, Asked())
                   ' State covers text, type, sources, results, tree and kept-result count in one
                   ' string, so a single equality checks the whole search.
                   Assert.Equal(saved, State(other))
                   Assert.Contains(" - " & name & " - ", other.Text)
                   other.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewSearchAsksThenClearsTheSearchAndItsName()
        Ui.Run(Sub()
                   Dim main = Searched()
                   Ui.Answer("OK", Unique("New"))
                   main.mnuSave.PerformClick()
                   ' The title is added to the snapshot so that losing the search name counts as a
                   ' change, just as losing the results would.
                   Dim before = State(main) & main.Text
                   Ui.Answer("No")
                   ' Answering No to the confirmation of New must leave both the search and its
                   ' name exactly as they were.
                   main.mnuNew.PerformClick()
                   Assert.Equal(before, State(main) & main.Text)
                   ' Plain text picked, then its label edited: New puts back the whole one, which Search takes.
                   main.cboSearchType.SelectedIndex = 0
                   main.cboSearchType.Text = "Plain"
                   Ui.Answer("Yes")
                   main.mnuNew.PerformClick()
                   ' After a confirmed New the text is empty, the type is back to its full label,
                   ' and there are no results or tree nodes, but the two sources added by Searched
                   ' are still listed. New clears the search but keeps the source list.
                   Assert.Equal({"", "Plain text", "0", "0", "2"}, {main.cboSearchText.Text, main.cboSearchType.Text, CStr(main.lvResults.Items.Count), CStr(main.tvResults.Nodes.Count), CStr(main.lvServers.Items.Count)})
                   ' With no name, the title falls back to the plain product title with no " -
                   ' name - " part.
                   Assert.Equal("DTS Power Search - *** TRIAL VERSION ***", main.Text)
                   ' Without a name, the next Save asks for one.
                   Ui.Answer("Cancel")
                   main.mnuSave.PerformClick()
                   ' Both New clicks ask for confirmation, whichever answer follows. The last
                   ' entry is the cancelled Save's own name prompt, which shows that New also
                   ' dropped the name.
                   Assert.Equal({"Enter Search Name", "Are You Sure", "Are You Sure", "Enter Search Name"}, Asked())
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveOnANamedSearchWritesTheChange()
        Ui.Run(Sub()
                   Dim name = Unique("Change")
                   Dim main = Searched()
                   Ui.Answer("OK", name)
                   main.mnuSave.PerformClick()
                   ' Text, results and a source check all change after the first save. The second
                   ' Save must write them without asking for a name, which the single Enter Search
                   ' Name in Asked confirms.
                   main.cboSearchText.Text = "*sales*"
                   main.btnSearch.PerformClick()
                   main.lvServers.Items(0).Checked = False
                   Dim changed = State(main)
                   main.mnuSave.PerformClick()
                   main.Close()
                   Dim other = Session.OpenMain()
                   OpenSaved(other, name)
                   Assert.Equal({"Enter Search Name", "Open Search"}, Asked())
                   ' The reopened search matches the changed state, not the state of the first
                   ' save.
                   Assert.Equal(changed, State(other))
                   other.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsStoresACopyUnderAnotherNameAndGoesOnWithIt()
        Ui.Run(Sub()
                   Dim first = Unique("First"), copy = Unique("Copy"), proposed As String = Nothing
                   Dim main = Searched()
                   Ui.Answer("OK", first)
                   main.mnuSave.PerformClick()
                   ' The first text box of the Save As dialog holds the proposed name. It is
                   ' recorded, replaced by the copy's name and confirmed.
                   Ui.Answer(Sub(f)
                                 proposed = Ui.Find(Of TextBox)(f).First().Text
                                 Ui.Find(Of TextBox)(f).First().Text = copy
                                 Ui.Click(f, "OK")
                             End Sub)
                   main.mnuSaveAs.PerformClick()
                   ' The current name is taken, so the proposal appends 1 to it; for example
                   ' "First ab12cd34" becomes "First ab12cd341".
                   Assert.Equal(first & "1", proposed)
                   Assert.Contains(" - " & copy & " - ", main.Text)
                   ' Taken right after Save As, when the first search and the copy still hold the
                   ' same state.
                   Dim both = State(main)
                   ' Save now writes the copy only.
                   main.cboSearchText.Text = "changed"
                   main.mnuSave.PerformClick()
                   main.Close()
                   Dim other = Session.OpenMain()
                   ' The first name still holds the state from before the text edit, so the later
                   ' Save touched only the copy.
                   OpenSaved(other, first)
                   Assert.Equal(both, State(other))
                   OpenSaved(other, copy)
                   Assert.Equal("changed", other.cboSearchText.Text)
                   ' Everything after the first line of State (sources, results, tree and count)
                   ' still matches. Only the text|type line differs, because the text changed
                   ' without a new search being run.
                   Assert.Equal(both.Substring(both.IndexOf(vbLf)), State(other).Substring(State(other).IndexOf(vbLf)))
                   other.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OverwriteQuestionCancelsProposesTheNextFreeNameOrReplaces()
        Ui.Run(Sub()
                   Dim name = Unique("Taken"), proposed As String = Nothing
                   Dim main = Searched()
                   Ui.Answer("OK", name)
                   main.mnuSave.PerformClick()
                   ' Reopening gives a window with no current name, so the next Save asks for a
                   ' name and runs into the taken one.
                   main.Close()
                   main = Session.OpenMain()
                   main.cboSearchText.Text = "replacement"
                   ' Cancel saves nothing, and the next Save asks again instead of replacing it.
                   ' Names differ in case only: Jet compares text without regard to case.
                   Ui.Answer("OK", name.ToUpper())
                   Ui.Answer("Cancel")
                   main.mnuSave.PerformClick()
                   ' No proposes the next free name.
                   Ui.Answer("OK", name)
                   Ui.Answer("No")
                   Ui.Answer(Sub(f)
                                 proposed = Ui.Find(Of TextBox)(f).First().Text
                                 Ui.Click(f, "Cancel")
                             End Sub)
                   ' Here No opens a second name prompt filled with the proposed free name.
                   ' Cancelling that prompt saves nothing.
                   main.mnuSave.PerformClick()
                   ' The next free name is the taken name with 1 appended.
                   Assert.Equal(name & "1", proposed)
                   Ui.Answer("OK", name)
                   Ui.Answer("Yes")
                   main.mnuSave.PerformClick()
                   ' Trace: the first save asks for a name. Then each attempt asks again: the
                   ' upper-case name with Cancel on the overwrite question; the name with No
                   ' followed by the cancelled proposal prompt; and finally the name with Yes.
                   ' That gives eight prompts in all.
                   Assert.Equal({"Enter Search Name", "Enter Search Name", "Overwrite Search?", "Enter Search Name", "Overwrite Search?", "Enter Search Name", "Enter Search Name", "Overwrite Search?"}, Asked())
                   Assert.Contains(" - " & name & " - ", main.Text)
                   ' Only one saved name starts with the base name, ignoring case. Because name &
                   ' "1" would also match, this shows that the proposal was never saved and that
                   ' Yes replaced the row instead of adding one.
                   Assert.Equal(1, SavedNames(main).Where(Function(n) n.StartsWith(name, StringComparison.OrdinalIgnoreCase)).Count())
                   ' The text is cleared first so the value checked below can only come from the
                   ' saved search.
                   main.cboSearchText.Text = ""
                   OpenSaved(main, name)
                   Assert.Equal("replacement", main.cboSearchText.Text)
                   ' The replacing save came from a window that never searched, so the stored
                   ' search has no results and opening it empties the list.
                   Assert.Equal(0, main.lvResults.Items.Count)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveProposesTheSearchTextOrUntitledMadeFree()
        Ui.Run(Sub()
                   Dim text = Unique("Text"), proposed As New List(Of String)
                   Dim main = Session.OpenMain()
                   ' Each pass records the proposed name, presses the given button, confirms the
                   ' New that follows with Yes, and so starts the next pass with an empty search.
                   For Each button In {"OK", "OK", "Cancel"}
                       Ui.Answer(Sub(f)
                                     proposed.Add(Ui.Find(Of TextBox)(f).First().Text)
                                     Ui.Click(f, button)
                                 End Sub)
                       Ui.Answer("Yes")
                       ' The last pass uses a single space as its text, to see what is proposed
                       ' when the text has nothing in it.
                       main.cboSearchText.Text = If(button = "OK", text, " ")
                       main.mnuSave.PerformClick()
                       main.mnuNew.PerformClick()
                   Next
                   ' Trace: pass one proposes the text itself and saves it. Pass two uses the same
                   ' text, now taken, so it proposes text & "1" and saves that.
                   Assert.Equal({text, text & "1"}, proposed.Take(2))
                   Assert.StartsWith("Untitled", proposed(2))
                   ' The Untitled proposal is already a free name, and since that prompt was
                   ' cancelled it stays unsaved.
                   Assert.DoesNotContain(proposed(2), SavedNames(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenSearchCancelledOrWithoutAPickLeavesTheSearchAlone()
        Ui.Run(Sub()
                   Dim main = Searched()
                   Dim before = State(main) & main.Text
                   ' The first Open is cancelled outright. The second presses Open with nothing
                   ' picked, which raises No Search Selected, answered OK, and is then cancelled.
                   Ui.Answer("Cancel")
                   Ui.Answer(Sub(f)
                                 Ui.Click(f, "Open")
                                 Ui.Click(f, "Cancel")
                             End Sub)
                   Ui.Answer("OK")
                   main.mnuOpen.PerformClick()
                   main.mnuOpen.PerformClick()
                   Assert.Equal({"Open Search", "Open Search", "No Search Selected"}, Asked())
                   ' Neither path changes the search, its results or the title.
                   Assert.Equal(before, State(main) & main.Text)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingCompactsTheDatabaseAndKeepsTheSearches()
        Ui.Run(Sub()
                   ' The database file sits next to the application, so its size on disk can be
                   ' measured directly.
                   Dim name = Unique("Compact"), db = Path.Combine(Application.StartupPath, "searches.mdb")
                   Dim main = Searched()
                   ' A "*" search saves as many result rows as possible in the first save.
                   main.cboSearchText.Text = "*"
                   main.btnSearch.PerformClick()
                   Ui.Answer("OK", name)
                   main.mnuSave.PerformClick()
                   ' Saving fewer results leaves the rows of the first save as free space.
                   main.cboSearchText.Text = "*orders*"
                   main.btnSearch.PerformClick()
                   ' The search is already named, so Save writes again without a prompt and
                   ' replaces the larger set of rows.
                   main.mnuSave.PerformClick()
                   ' The size is taken while the window is still open, before closing can compact
                   ' the file.
                   Dim size = New FileInfo(db).Length
                   main.Close()
                   Assert.True(New FileInfo(db).Length < size, "not compacted")
                   ' Compacting leaves no Temp.mdb file behind in the startup folder.
                   Assert.False(File.Exists(Path.Combine(Application.StartupPath, "Temp.mdb")))
                   main = Session.OpenMain()
                   ' The search saved before compacting can still be found after a restart.
                   Assert.Contains(name, SavedNames(main))
                   main.Close()
               End Sub)
    End Sub

    ' ---- helpers ----

    Private Shared Function Unique(prefix As String) As String
        ' Eight hex digits of a new GUID keep names apart between tests that share the database
        ' and between runs. Format "N" has no hyphens.
        Return prefix & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ''' <summary>A main window after a Wildcard search for "*orders*" in two sources: the archive
    ''' folder and the file Nightly Sales Load.dts.</summary>
    Private Shared Function Searched() As frmMain
        ' These settings are shared statics, so they are set to known values before the window
        ' opens. A limit of 1000 keeps the search from being cut short.
        modSettings.MaxSearchResults = 1000
        modSettings.CaseSensitive = False
        Dim main = Session.OpenMain()
        Session.AddSource(main, Path.Combine(Session.Packages, "archive"), "F")
        Session.AddSource(main, Path.Combine(Session.Packages, "Nightly Sales Load.dts"), "D")
        main.cboSearchText.Text = "*orders*"
        main.cboSearchType.Text = "Wildcard"
        main.btnSearch.PerformClick()
        Return main
    End Function

    ''' <summary>The dialogs answered, less the trial screen of each start.</summary>
    Private Shared Function Asked() As String()
        ' Entries equal to the main window's title are dropped, so the expected lists do not
        ' depend on how many windows a test opened.
        Return Ui.Seen.Where(Function(c) c <> "DTS Power Search").ToArray()
    End Function

    Private Shared Sub OpenSaved(main As frmMain, name As String)
        Ui.Answer(Sub(f)
                      ' First throws if no listed item has exactly this name, so a missing saved
                      ' search fails the test at this point.
                      Ui.Find(Of ListView)(f).First().Items.Cast(Of ListViewItem).First(Function(i) i.Text = name).Selected = True
                      Ui.Click(f, "Open")
                  End Sub)
        main.mnuOpen.PerformClick()
    End Sub

    ''' <summary>The names listed by Open Search.</summary>
    Private Shared Function SavedNames(main As frmMain) As List(Of String)
        Dim names As List(Of String) = Nothing
        Ui.Answer(Sub(f)
                      ' The names are read before Cancel, so listing them leaves the current
                      ' search as it was.
                      names = Ui.Find(Of ListView)(f).First().Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
                      Ui.Click(f, "Cancel")
                  End Sub)
        main.mnuOpen.PerformClick()
        ' Filled inside the handler. If the Open Search dialog never appears, Nothing is returned.
        Return names
    End Function

    ''' <summary>What a search holds, one line each: text and type; every source with its check,
    ''' icon, columns and Tag; every result with its icon; the tree; the results kept for reports.</summary>
    Private Shared Function State(main As frmMain) As String
        ' The first line is text|type. The Save As test depends on this when it compares
        ' everything after the first line feed.
        Dim s As New Text.StringBuilder(main.cboSearchText.Text & "|" & main.cboSearchType.Text)
        For Each i As ListViewItem In main.lvServers.Items
            ' Tag must be a string array or CType throws. Its first element is left out of the
            ' snapshot.
            s.Append(vbLf & i.Checked & "|" & Row(i) & "|" & String.Join("|", CType(i.Tag, String()).Skip(1)))
        Next
        For Each i As ListViewItem In main.lvResults.Items
            s.Append(vbLf & Row(i))
        Next
        ' Depth-first walk with a stack. The Stack constructor pushes the roots in order, so the
        ' last root is popped first. The order is the same for the same tree, which is all a
        ' string comparison needs.
        Dim nodes As New Stack(Of TreeNode)(main.tvResults.Nodes.Cast(Of TreeNode))
        While nodes.Count > 0
            Dim n = nodes.Pop()
            ' FullPath joins the node's ancestors with the tree's separator, so equal node text
            ' under different parents still gives distinct lines.
            s.Append(vbLf & n.FullPath & "|" & n.ImageIndex & "|" & CStr(n.Tag))
            For Each c As TreeNode In n.Nodes
                nodes.Push(c)
            Next
        End While
        ' The count of kept results goes last, after the list and the tree.
        Return s.Append(vbLf & main.SearchResults.Count).ToString()
    End Function

    Private Shared Function Row(i As ListViewItem) As String
        ' In a WinForms ListView the first subitem is the item's own text, so this gives the icon
        ' index followed by every column.
        Return i.ImageIndex & "|" & String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))
    End Function

End Class
