Imports System.Drawing
Imports System.Reflection

''' <summary>The source list: adding, editing, removing and checking its rows, and keeping it.</summary>
Public Class SourceListTests

    <Fact>
    Public Sub AddServerWithWindowsOrSqlServerAuthentication()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Dim dialog As Form = Nothing
                   ' The handler clicks Ok on the still empty Add Server dialog, so the program's
                   ' "No Server Name Entered" box opens inside it. The timer answers that box with
                   ' the next queued "OK", and only then does the handler go on to type " alpha ".
                   ' The queue therefore follows the order in which dialogs open, not the order in
                   ' which the code reads.
                   Ui.Answer(Sub(f)
                                 dialog = f
                                 Ui.Click(f, "Ok")
                                 Fill(f, " alpha ")
                             End Sub)
                   Ui.Answer("OK")
                   main.mnuAddServer.PerformClick()
                   Ui.Answer(SqlServer("beta", "sa", "pw"))
                   main.mnuAddServer2.PerformClick()
                   ' Seen's first entry is the trial screen that Session.OpenMain answers, hence
                   ' the Skip(1) here and in the other tests.
                   Assert.Equal({"Add Server", "No Server Name Entered", "Add Server"}, Ui.Seen.Skip(1))
                   ' Left to the finalizer, a dialog that owned a message box ends the program under Mono.
                   Assert.True(dialog.IsDisposed)
                   ' The name is stored trimmed, and new servers come in unchecked with image 11.
                   ' A Windows row carries an empty user and password in its Tag, while a SQL
                   ' Server row carries both.
                   Assert.Equal({"False|11||||alpha|||Windows Authentication", "False|11|sa|pw||beta|||SQL Server Authentication"}, Rows(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddListOfServersSkipsBlankLinesAndServersAlreadyListed()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   main.AddServerToList("Alpha")
                   ' The text is taken line by line: the blank line is skipped, and "alpha " and "
                   ' BETA" are dropped. Names are matched after trimming and regardless of case,
                   ' both against rows already listed and against earlier lines of the same text.
                   Ui.Answer("Ok", String.Join(vbCrLf, "alpha ", "beta", "", " BETA", "gamma"))
                   main.mnuAddListOfServers.PerformClick()
                   Assert.Equal({"False|11||||Alpha|||Windows Authentication", "False|11||||beta|||Windows Authentication",
                                 "False|11||||gamma|||Windows Authentication"}, Rows(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddFilePathRefusesAnEmptyPath()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Ui.Answer(Sub(f)
                                 Ui.Click(f, "Ok")
                                 ' Search Subfolders is ticked only after the empty Ok has been
                                 ' refused and its warning answered. The row shows it as kind FS,
                                 ' with image 8 and "Search Subfolders" as the last subitem.
                                 CType(f, frmAddFilePath).Check1.Checked = True
                                 Fill(f, Session.Packages)
                             End Sub)
                   Ui.Answer("OK")
                   main.mnuAddFilePath.PerformClick()
                   Assert.Equal({"Add File Path", "No File Path Entered"}, Ui.Seen.Skip(1))
                   Assert.Equal({"False|8|||FS|" & Session.Packages & "|||Search Subfolders"}, Rows(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AddDtsFileAddsThePickedFileAndNothingWhenCancelled()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Dim file = Path.Combine(Session.Packages, "Payroll Export.dts")
                   Ui.Answer(Sub(f)
                                 ' The file dialog is answered by typing the full path into its
                                 ' first combo box and clicking Open. The row gets kind D, image 2
                                 ' and no subitem text.
                                 Ui.Find(Of ComboBox)(f)(0).Text = file
                                 Ui.Click(f, "Open")
                             End Sub)
                   main.mnuAddDtsFile.PerformClick()
                   Assert.Equal({"False|2|||D|" & file & "|||"}, Rows(main))
                   ' The harness answers a dialog form once: a new one holding the name the first left.
                   main.OpenFileDialog1 = New OpenFileDialog With {.FileName = main.OpenFileDialog1.FileName}
                   Ui.Answer("Cancel")
                   ' Cancel on the fresh dialog must leave the single row already there and add
                   ' nothing.
                   main.mnuAddDtsFile2.PerformClick()
                   Assert.Equal(1, main.lvServers.Items.Count)
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenSelectedEditsServersAndFolders()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Ui.Answer(SqlServer("beta", "sa", "pw"))
                   main.mnuAddServer.PerformClick()
                   Session.AddSource(main, Session.Packages, "FS")
                   ' The .dts row is selected when mnuOpenSelected is clicked, and the last
                   ' assertion shows that row unchanged.
                   Session.AddSource(main, "one.dts", "D").Selected = True
                   main.mnuOpenSelected.PerformClick()
                   Dim shown = ""
                   ' Each pass leaves exactly one row selected, so mnuOpenSelectedServer acts on
                   ' that row. Row 0 opens as Edit Server and row 1 as Edit File Path, each filled
                   ' from the row's values.
                   For Each row In {0, 1}
                       main.lvServers.SelectedItems.Clear()
                       main.lvServers.Items(row).Selected = True
                       Ui.Answer(Sub(f)
                                     ' Text boxes come in tab order, so the server dialog shows
                                     ' the name, user and password in that order.
                                     shown &= f.Text & "|" & String.Join("|", Ui.Find(Of TextBox)(f).Select(Function(t) t.Text)) & "|" &
                                         If(row = 0, CType(f, frmAddServer).chkSqlServer.Checked, CType(f, frmAddFilePath).Check1.Checked) & ";"
                                     If row = 0 Then CType(f, frmAddServer).chkWindows.Checked = True Else CType(f, frmAddFilePath).Check1.Checked = False
                                     Fill(f, If(row = 0, "gamma", "/tmp"))
                                 End Sub)
                       main.mnuOpenSelectedServer.PerformClick()
                   Next
                   Assert.Equal("Edit Server|beta|sa|pw|True;Edit File Path|" & Session.Packages & "|True;", shown)
                   ' Edits replace each row in place. Switching to Windows Authentication empties
                   ' the user and password in the Tag, and unticking Search Subfolders turns kind
                   ' FS into F with no subitem text. Each row keeps its checked state.
                   Assert.Equal({"False|11||||gamma|||Windows Authentication", "True|8|||F|/tmp|||", "True|2|||D|one.dts|||"}, Rows(main))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RemoveFromListAndCheckOrUncheckAll()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   For Each server In {"a", "b", "c"}
                       main.AddServerToList(server)
                   Next
                   ' Nothing is selected yet, so this removal leaves all three rows.
                   main.mnuRemoveFromList.PerformClick()
                   main.lvServers.Items(1).Selected = True
                   main.mnuRemoveServerFromList.PerformClick()
                   Assert.Equal({"a", "c"}, main.lvServers.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                   ' After the removal the stripes follow position: row 0 AliceBlue, row 1 White.
                   Assert.Equal({Color.AliceBlue, Color.White}, main.lvServers.Items.Cast(Of ListViewItem).Select(Function(i) i.BackColor))
                   main.mnuUncheckAll.PerformClick()
                   Assert.All(main.lvServers.Items.Cast(Of ListViewItem), Sub(i) Assert.False(i.Checked))
                   main.mnuCheckAll2.PerformClick()
                   Assert.All(main.lvServers.Items.Cast(Of ListViewItem), Sub(i) Assert.True(i.Checked))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TheListComesBackInTheSameOrderAfterARestart()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Ui.Answer(SqlServer("zeta", "sa", "DtsTest1"))
                   main.mnuAddServer.PerformClick()
                   ' An unchecked row is included, so the restart must bring back checked states
                   ' as well as order and Tag fields.
                   Session.AddSource(main, Session.Packages, "FS").Checked = False
                   Session.AddSource(main, "a.dts", "D")
                   main.AddServerToList("alpha")
                   Dim before = Rows(main)
                   main.Close()
                   ' LicenseAgreed is still set by OpenMain, so only the trial screen is answered
                   ' for the new form.
                   Ui.Answer("Continue")
                   Dim again As New frmMain
                   again.Show()
                   Assert.Equal(before, Rows(again))
                   again.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAColumnHeaderSortsAndAgainReversesWithTheColoursFollowing()
        Ui.Run(Sub()
                   modSettings.MaxSearchResults = 1000
                   Dim main = Session.OpenMain()
                   For Each server In {"beta", "Alpha", "gamma"}
                       main.AddServerToList(server)
                   Next
                   Dim order = Function() String.Join(",", main.lvServers.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "/" & i.BackColor.Name))
                   ' The first click sorts ascending ignoring case, putting Alpha before beta, and
                   ' the second reverses the order. In both orders the colours go by the new
                   ' position, so gamma, first after the reverse, is AliceBlue.
                   ClickHeader(main.lvServers, 0)
                   Assert.Equal("Alpha/AliceBlue,beta/White,gamma/AliceBlue", order())
                   ClickHeader(main.lvServers, 0)
                   Assert.Equal("gamma/AliceBlue,beta/White,Alpha/AliceBlue", order())
                   Session.AddSource(main, Session.Packages, "FS")
                   Session.Search(main, "Orders")
                   ClickHeader(main.lvResults, 4)
                   Dim names = main.lvResults.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(4).Text).ToList()
                   ' More than two results are needed so that the order and the alternating
                   ' colours are checked across several rows.
                   Assert.True(names.Count > 2)
                   ' Sorting by the results column must give current-culture, case-insensitive
                   ' order.
                   Assert.Equal(names.OrderBy(Function(n) n, StringComparer.CurrentCultureIgnoreCase), names)
                   Assert.All(main.lvResults.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal(If(i.Index Mod 2 = 0, Color.AliceBlue, Color.White), i.BackColor))
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarButtonsReachTheirJobs()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Dim answers As New Dictionary(Of String, String) From {
                       {"New", "No"}, {"Open", "Cancel"}, {"Save", "Cancel"}, {"Options", "Cancel"}, {"Add Server", "Cancel"},
                       {"Add List of Servers", "Cancel"}, {"Add File Path", "Cancel"}, {"Add .dts File", "Cancel"}, {"Export Search Results", "Close"}}
                   ' Only buttons whose text has an answer are raised. The expected captions
                   ' therefore follow the order of the buttons in the toolbar, not the order of
                   ' the dictionary.
                   For Each button As ToolBarButton In main.ToolBar1.Buttons
                       If Not answers.ContainsKey(button.Text) Then Continue For
                       Ui.Answer(answers(button.Text))
                       ' The click goes through ToolBar's protected OnButtonClick, with event args
                       ' naming the button.
                       Raise(main.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
                   Next
                   ' Save opens Enter Search Name, and Add .dts File's dialog carries the caption
                   ' Pick DTS Package File.
                   Assert.Equal({"Are You Sure", "Open Search", "Enter Search Name", "Options", "Add Server", "Add List of Servers",
                                 "Add File Path", "Pick DTS Package File", "Export Search Results"}, Ui.Seen.Skip(1))
                   main.Close()
               End Sub)
    End Sub

    ''' <summary>Each row as checked|image|user|password|kind|text|subitems.</summary>
    Friend Shared Function Rows(main As frmMain) As List(Of String)
        ' Tag element 0 is left out. The Tag must be a String array, as Session.AddSource sets it,
        ' or the cast throws. SubItems(0) is the row text itself, so it comes right after the
        ' three Tag fields, and Checked prints as True or False.
        Return main.lvServers.Items.Cast(Of ListViewItem).Select(Function(i) i.Checked & "|" & i.ImageIndex & "|" &
            String.Join("|", CType(i.Tag, String()).Skip(1)) & "|" &
            String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>Answers Add Server with a server that uses SQL Server authentication.</summary>
    Private Shared Function SqlServer(name As String, user As String, password As String) As Action(Of Form)
        Return Sub(f)
                   Dim d = CType(f, frmAddServer)
                   ' SQL Server authentication is ticked before the user and password are typed.
                   ' Fill then puts the name into the first text box in tab order, the server
                   ' name, and clicks Ok.
                   d.chkSqlServer.Checked = True
                   d.txtUserId.Text = user
                   d.txtPassword.Text = password
                   Fill(f, name)
               End Sub
    End Function

    Private Shared Sub ClickHeader(list As ListView, column As Integer)
        ' Sorting is driven through the protected OnColumnClick with the column index, as a header
        ' click would raise it.
        Raise(list, "OnColumnClick", New ColumnClickEventArgs(column))
    End Sub

    ''' <summary>Calls a control's protected On... method, as a click on it would.</summary>
    Friend Shared Sub Raise(target As Control, method As String, args As EventArgs)
        ' GetMethod looks the name up on the control's runtime type with non-public instance
        ' binding. If no method is found it returns Nothing, and Invoke then throws.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

End Class
