' Manages named searches stored in a database, builds HTML reports from the last results, and runs
' searches over the checked servers and file paths. Save and SaveAs prompt for a name, using
' SearchNameExists and GetUniqueSearchName to avoid or confirm overwrites, then call SaveSearch,
' which writes the search row and replaces its server and result rows from the two list views. The
' form-level searchName links these steps and feeds the title through DisplayTitle. Search checks
' its inputs, resets counters and the progress bar, and sends each checked entry to a path, file
' or server search. The same button stops a running search by setting stopPressed, which the loops
' test between items.
Imports DTS

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name part appears only when searchName is not blank after trimming; for example,
    ''' searchName "Nightly" in a registered copy gives "DTS Power Search - Nightly - *** Full
    ''' Registered Version ***".
    ''' </summary>
    Private Sub DisplayTitle()
        Me.Text = "DTS Power Search" & IIf(Trim(searchName) <> "", " - " & searchName, "") & IIf(IsTrialVersion, " - *** TRIAL VERSION ***", " - *** Full Registered Version ***")
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        NewSearch()
    End Sub

    ''' <summary>
    ''' The server list and its check marks are left as they are. Clearing searchName makes the next
    ''' Save ask for a name instead of overwriting the previous search.
    ''' </summary>
    Private Sub NewSearch()
        If MsgBox("Are you sure you want to create a new search? Any unsaved changes will be lost.", MsgBoxStyle.YesNo, "Are You Sure") = MsgBoxResult.No Then
            Exit Sub
        End If
        searchName = ""
        DisplayTitle()
        lvResults.Items.Clear()
        cboSearchText.Text = ""
        cboSearchType.Text = "Plain text"
        tvResults.Nodes.Clear()
        Status("Ready")
        cboSearchText.Focus()
    End Sub

    ''' <summary>
    ''' DoEvents repaints the status bar during long loops and also handles pending clicks, which is
    ''' how a Stop click reaches Search while a search is still running.
    ''' </summary>
    Private Sub Status(ByVal msg As String)
        sbpStatus.Text = msg
        Application.DoEvents()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        OpenSearch()
    End Sub

    ''' <summary>
    ''' frmSearches gets a reference to this form so it can load the chosen search into it; the
    ''' title is refreshed once the dialog closes.
    ''' </summary>
    Private Sub OpenSearch()
        MouseBusy()
        Dim fs As New frmSearches
        fs.mainForm = Me
        fs.ShowDialog()
        fs.Dispose()
        ' Activated, which would show the opened name, does not fire under Mono without a window manager.
        DisplayTitle()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' A search that already has a name is overwritten without a prompt. Otherwise the default name
    ''' comes from the search text, or "Untitled" if that is empty, and is made unique before the
    ''' user sees it.
    ''' </summary>
    Private Sub Save()
        If searchName = "" Then
            searchName = Trim(cboSearchText.Text)
            If searchName = "" Then
                searchName = "Untitled"
            End If
            searchName = GetUniqueSearchName(searchName)
            Do While True
                ' InputBox returns an empty string on Cancel or when the field is cleared;
                ' searchName then stays empty, nothing is saved, and the next Save asks again.
                searchName = InputBox("Enter Name to Save Search As", "Enter Search Name", searchName)
                If searchName = "" Then
                    Exit Sub
                End If
                If SearchNameExists(searchName) Then
                    Select Case MsgBox(searchName & " already exists.  Do you want to replace it?", MsgBoxStyle.YesNoCancel, "Overwrite Search?")
                        Case MsgBoxResult.Cancel
                            ' Dropping the refused name keeps a later Save from replacing it unasked.
                            searchName = ""
                            Exit Sub
                        ' No falls through to the renaming step below, which offers the next free
                        ' variant (for example "Foo1" when "Foo" exists) and asks again.
                        Case MsgBoxResult.No
                        Case MsgBoxResult.Yes
                            SaveSearch()
                            Exit Do
                        Case Else
                            Exit Do
                    End Select
                    searchName = GetUniqueSearchName(searchName)
                Else
                    SaveSearch()
                    Exit Do
                End If
            Loop
        Else
            SaveSearch()
        End If
        DisplayTitle()
    End Sub

    ''' <summary>
    ''' Appends a counter directly to the name, starting at 1, and returns the first name not in the
    ''' database; with "Daily" and "Daily1" taken, the result is "Daily2". A free name is returned
    ''' unchanged. Each attempt runs one database query.
    ''' </summary>
    Private Function GetUniqueSearchName(ByVal Name As String) As String
        If SearchNameExists(Name) = False Then
            Return (Name)
        End If
        Dim i As Integer = 1
        Dim newName As String

        Do While True
            newName = Name & i
            If SearchNameExists(newName) = False Then
                Return (newName)
            End If
            i = i + 1
        Loop


    End Function

    ''' <summary>
    ''' ExecuteSelect returns a list of row hashtables keyed by column name; a count query always
    ''' yields one row, so only column "c" of row 0 is read.
    ''' </summary>
    Private Function SearchNameExists(ByVal Name As String) As Boolean
        Dim sql = "select count(*) as c from search where searchname=" & SqlString(Name)
        Dim l As ArrayList
        l = ExecuteSelect(sql)
        Dim h As Hashtable
        h = CType(l.Item(0), Hashtable)
        If CInt(h.Item("c")) = 0 Then
            Return (False)
        End If
        Return (True)
    End Function

    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        SaveAs()

    End Sub

    ''' <summary>
    ''' Unlike Save, this always prompts, and the default comes from the current name instead of the
    ''' search text. savedName restores the current name on cancel, so the title and later Saves
    ''' keep pointing at the search that was loaded or saved before.
    ''' </summary>
    Private Sub SaveAs()
        Dim savedName As String = searchName
        If searchName = "" Then
            searchName = "Untitled"
        End If
        searchName = GetUniqueSearchName(searchName)
        Do While True
            searchName = InputBox("Enter Name to Save Search As", "Enter Search Name", searchName)
            If searchName = "" Then
                searchName = savedName
                Exit Sub
            End If
            If SearchNameExists(searchName) Then
                Select Case MsgBox(searchName & " already exists.  Do you want to replace it?", MsgBoxStyle.YesNoCancel, "Overwrite Search?")
                    Case MsgBoxResult.Cancel
                        searchName = savedName
                        Exit Sub
                    Case MsgBoxResult.No
                    Case MsgBoxResult.Yes
                        SaveSearch()
                        Exit Do
                    Case Else
                        Exit Do
                End Select
                searchName = GetUniqueSearchName(searchName)
            Else
                SaveSearch()
                Exit Do
            End If
        Loop

        DisplayTitle()
    End Sub

    ''' <summary>
    ''' Requires a search row named searchName to exist, because row 0 is read without a check;
    ''' SaveSearch calls this only after an existence check or right after its insert.
    ''' </summary>
    Private Function GetSearchID() As Integer
        Dim l As ArrayList
        Dim sql = "select SearchID from search where searchname=" & SqlString(searchName)
        l = ExecuteSelect(sql)
        Dim h As Hashtable
        h = CType(l.Item(0), Hashtable)
        Return (CInt(h.Item("SearchID")))

    End Function

    ''' <summary>
    ''' Updates the search row if the name exists and inserts it otherwise. The insert supplies no
    ''' SearchID, so the ID is read back by name. Server and result rows are then deleted and
    ''' rewritten in list order, with sortorder storing each row's position. On any error, control
    ''' jumps to myerror, which shows the error with the last SQL statement in the caption.
    ''' </summary>
    Private Sub SaveSearch()
        On Error GoTo myerror
        Dim searchID As Integer
        Dim sql As String
        If SearchNameExists(searchName) Then
            searchID = GetSearchID()
            sql = "update search set SearchName=" & SqlString(searchName) & _
             ",SearchText=" & SqlString(cboSearchText.Text) & _
             ",SearchType=" & SqlString(cboSearchType.Text) & _
             ",DateModified=""" & Now() & """ where SearchID=" & searchID
            ExecuteSql(sql)
        Else
            sql = "insert into search (SearchName, SearchText, SearchType, DateCreated, DateModified) values (" & _
                    SqlString(searchName) & "," & SqlString(cboSearchText.Text) & "," & SqlString(cboSearchType.Text) & ", """ & Now() & """,""" & Now() & """)"
            ExecuteSql(sql)
            searchID = GetSearchID()
        End If
        'save servers
        ExecuteSql("delete from server where searchid=" & searchID)
        Dim lvItem As System.Windows.Forms.ListViewItem
        Dim tags() As String
        Dim i As Integer
        For i = 0 To lvServers.Items.Count - 1
            lvItem = lvServers.Items(i)
            ' Each server item's Tag is a string array; indexes 1 to 3 are stored as tag1 to tag3,
            ' and index 3 is the type code that Search uses to choose the search routine.
            tags = CType(lvItem.Tag, String())
            sql = "insert into server (searchid,checked,servername,totalpackages,matchingpackages,[option],tag1,tag2,tag3,sortorder,icon) values (" & _
                searchID & "," & lvItem.Checked & "," & SqlString(lvItem.Text) & "," & _
                SqlString(lvItem.SubItems(1).Text) & "," & SqlString(lvItem.SubItems(2).Text) & "," & SqlString(lvItem.SubItems(3).Text) & "," & _
                SqlString(tags(1)) & "," & SqlString(tags(2)) & "," & SqlString(tags(3)) & "," & i & "," & lvItem.ImageIndex & ")"
            ExecuteSql(sql)
        Next
        'save search results
        ExecuteSql("delete from searchresult where searchid=" & searchID)
        For i = 0 To lvResults.Items.Count - 1
            lvItem = lvResults.Items(i)
            ' The sub-item indexes must match the result columns: 0 server, 1 package, 2 object
            ' type, 3 object name, 4 property name, 5 property value.
            sql = "insert into searchresult (searchid,servername,dtspackage,objecttype,objectname,propertyname,propertyvalue,sortorder,icon) values (" & _
                searchID & "," & SqlString(lvItem.Text) & "," & SqlString(lvItem.SubItems(1).Text) & "," & SqlString(lvItem.SubItems(2).Text) & "," & SqlString(lvItem.SubItems(3).Text) & "," & _
                SqlString(lvItem.SubItems(4).Text) & "," & SqlString(lvItem.SubItems(5).Text) & "," & i & "," & lvItem.ImageIndex & ")"
            ExecuteSql(sql)
        Next
        Exit Sub
myerror:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Error During Save: " & sql)
    End Sub



    Private Sub mnuDtsPackageReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDtsPackageReport2.Click
        DtsPackageReport()
    End Sub
    ''' <summary>
    ''' The four flags choose which of object type, object name, property name and property value
    ''' appear; this report shows only server and package.
    ''' </summary>
    Private Sub DtsPackageReport()
        PrintReport("DTS Package Report", False, False, False, False)
    End Sub

    ''' <summary>
    ''' Loads report.htm from the program folder, blanks the headings of omitted columns (every
    ''' occurrence of that text in the template), and fills placeholders with escaped text. Rows
    ''' come from SearchResults, not from the list view. Omitted columns still produce empty cells.
    ''' The result overwrites SearchReport.htm and is opened with ShowUrl.
    ''' </summary>
    Private Sub PrintReport(ByRef reportName As String, ByRef printObjectType As Boolean, ByRef printObjectName As Boolean, ByRef printPropertyName As Boolean, ByRef printPropertyValue As Boolean)
        MouseBusy()
        Dim htm As String
        htm = ReadFile(Application.StartupPath & "\report.htm")
        If printObjectType = False Then
            htm = Replace(htm, "Object Type", "")
        End If
        If printObjectName = False Then
            htm = Replace(htm, "Object Name", "")
        End If
        If printPropertyName = False Then
            htm = Replace(htm, "Property Name", "")
        End If
        If printPropertyValue = False Then
            htm = Replace(htm, "Property Value", "")
        End If
        htm = Replace(htm, "#REPORTNAME#", reportName)
        htm = Replace(htm, "#SEARCHTERM#", HtmlText(cboSearchText.Text))
        htm = Replace(htm, "#SEARCHTYPE#", HtmlText(cboSearchType.Text))
        htm = Replace(htm, "#TITLE#", HtmlText("Search report for: " & cboSearchText.Text))
        Dim detail As String
        Dim server As String
        Dim DTSPackage As String
        Dim objectType As String
        Dim objectName As String
        Dim propertyName As String
        Dim propertyValue As String
        Dim lastServer As String
        Dim lastDTSPackage As String
        Dim lastObjectType As String
        Dim lastObjectName As String
        Dim lastPropertyName As String
        Dim lastPropertyValue As String

        Dim sr As SearchResult
        For Each sr In SearchResults
            ' Results with an empty server are left out of the report.
            If sr.server = "" Then
                'ignore line
            Else
                server = sr.server
                DTSPackage = sr.DTSPackage
                objectType = IIf(printObjectType, sr.ObjectType, "")
                objectName = IIf(printObjectName, sr.ObjectName, "")
                propertyName = IIf(printPropertyName, sr.PropertyName, "")
                propertyValue = IIf(printPropertyValue, sr.PropertyValue, "")
                ' Only back-to-back repeats are merged, compared after hidden columns are blanked.
                ' In the package report, several matches in one package on one server that are
                ' listed together become a single row.
                If lastServer = server And lastDTSPackage = DTSPackage And lastObjectType = objectType And lastObjectName = objectName And lastPropertyName = propertyName And lastPropertyValue = propertyValue Then
                    'ignore duplicate line

                Else
                    lastServer = server
                    lastDTSPackage = DTSPackage
                    lastObjectType = objectType
                    lastObjectName = objectName
                    lastPropertyName = propertyName
                    lastPropertyValue = propertyValue
                    detail = detail & "<tr>"
                    detail = detail & "<td>" & HtmlText(server) & "</td>"
                    detail = detail & "<td>" & HtmlText(DTSPackage) & "</td>"
                    detail = detail & "<td>" & HtmlText(objectType) & "</td>"
                    detail = detail & "<td>" & HtmlText(objectName) & "</td>"
                    detail = detail & "<td>" & HtmlText(propertyName) & "</td>"
                    detail = detail & "<td>" & HtmlText(propertyValue) & "</td>"
                    detail = detail & "</tr>" & vbCrLf
                End If

            End If
        Next
        htm = Replace(htm, "#DETAIL#", detail)
        NbrReports += 1
        WriteFile(Application.StartupPath & "\SearchReport.htm", htm)
        ShowUrl(Application.StartupPath & "\SearchReport.htm")
        MouseNormal()
    End Sub

    ''' <summary>
    ''' The ampersand must be replaced first. Otherwise "&lt;" would become "&amp;lt;" and then
    ''' "&amp;amp;lt;". Nothing gives an empty string, and "a&lt;b" gives "a&amp;lt;b".
    ''' </summary>
    Private Function HtmlText(ByVal s As String) As String
        If s Is Nothing Then
            Return ""
        End If
        s = Replace(s, "&", "&amp;")
        s = Replace(s, "<", "&lt;")
        s = Replace(s, ">", "&gt;")
        s = Replace(s, """", "&quot;")
        s = Replace(s, "'", "&#39;")
        Return s
    End Function

    Private Sub mnuDetailedReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetailedReport2.Click
        DetailedReport()
    End Sub

    ''' <summary>
    ''' Shows every column except property value; CompleteDetailedReport below shows all of them.
    ''' </summary>
    Private Sub DetailedReport()
        PrintReport("Detailed Report", True, True, True, False)
    End Sub

    Private Sub mnuCompleteDetailedReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompleteDetailedReport2.Click
        CompleteDetailedReport()
    End Sub

    Private Sub CompleteDetailedReport()
        PrintReport("Complete Detailed Report", True, True, True, True)
    End Sub


    ''' <summary>
    ''' End stops the process right after Close, without waiting for other forms or the message
    ''' loop.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
        End
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        Options()
    End Sub

    ''' <summary>
    ''' MaxSearchResults is reloaded after the dialog, so a changed limit applies from the next
    ''' search.
    ''' </summary>
    Private Sub Options()
        Dim frmOptions As New frmOptions
        frmOptions.ShowDialog()
        frmOptions.Dispose()
        MaxSearchResults = CInt(modSettings.MaxSearchResults)
    End Sub

    Private Sub mnuBuyProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBuyProgram.Click
        BuyProgram()
    End Sub

    Private Sub mnuUnlockProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnlockProgram.Click
        Dim f As New frmUnlock
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim a As New frmAbout
        a.ShowDialog()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    ''' <summary>
    ''' Starts a search or, while one is running, stops it. Inputs are checked in order (text,
    ''' search type, name match type, regular expressions, at least one checked server), and any
    ''' failure shows a message and returns before the results are cleared.
    ''' </summary>
    Private Sub Search()
        Try
            Dim i As Integer
            ' The button caption is the running-state flag. A click during a search arrives
            ' through DoEvents inside the running loop, so this branch only sets stopPressed and
            ' restores the button, and the outer loop then exits.
            If btnSearch.Text = "Stop" Then
                stopPressed = True
                Timer1.Enabled = False
                btnSearch.Text = "Search"
                btnSearch.ImageIndex = 6
                MouseNormal()
                Exit Sub
            End If
            SearchResults = New ArrayList()
            Dim searchString As String
            searchString = Trim(cboSearchText.Text)
            Dim searchType As SearchTypeEnum
            If Len(searchString) = 0 Then
                MsgBox("Please enter search text", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Search Text Not Entered")
                Exit Sub
            Else
                UpdateSearchStringList(searchString)
            End If
            ' The trimmed combo text must be one of the three captions exactly; anything else is
            ' rejected.
            Select Case cboSearchType.Text.Trim
                Case "Plain text"
                    searchType = SearchTypeEnum.PlainText
                Case "Wildcard"
                    searchType = SearchTypeEnum.Wildcard
                Case "Regular expression"
                    searchType = SearchTypeEnum.RegularExpression

                Case Else
                    MsgBox("Invalid selection: " & cboSearchType.Text, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Search Type")
                    Exit Sub
            End Select

            ' nameSearchType is stored on the form because DTSPackageNameMatch reads it later
            ' while packages are being searched.
            Select Case cboNameMatch.Text.Trim
                Case "Plain text"
                    nameSearchType = SearchTypeEnum.PlainText
                Case "Wildcard"
                    nameSearchType = SearchTypeEnum.Wildcard
                Case "Regular expression"
                    nameSearchType = SearchTypeEnum.RegularExpression

                Case Else
                    MsgBox("Invalid selection: " & cboNameMatch.Text, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Name Match Type")
                    Exit Sub
            End Select
            Dim l As System.Windows.Forms.ListViewItem


            If searchType = SearchTypeEnum.RegularExpression And Not TestRegularExpression(searchString) Then
                MsgBox("Invalid regular expression entered for search term", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Regular Expression")
                Exit Sub
            End If
            If nameSearchType = SearchTypeEnum.RegularExpression And Not TestRegularExpression(txtNameFilter.Text) Then
                MsgBox("Invalid regular expression entered for DTS package name match", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Invalid Regular Expression")
                Exit Sub
            End If
            Dim checked As Boolean = False
            For i = 0 To lvServers.Items.Count - 1
                l = lvServers.Items(i)
                If l.Checked Then
                    checked = True
                End If
            Next

            If checked = False Then
                MsgBox("No servers checked.  Please check all servers you want searched.  You can right click to manually add servers or file paths to the list.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "No Servers Checked")
                Exit Sub
            End If
            btnSearch.Text = "Stop"
            btnSearch.ImageIndex = 7
            Application.DoEvents()

            lvResults.Items.Clear()
            startTime = Now()
            sbpTime.Text = "00:00:00"
            Timer1.Enabled = True
            totalMatches = 0
            maxSearchResultsReached = False
            MouseBusy()
            ' The maximum equals the number of checked entries, so each finished entry moves the
            ' bar one step; SearchFilePath adds fractional steps within an entry.
            With ProgressBar1
                Dim totalCheckedServers As Integer
                For i = 0 To lvServers.Items.Count - 1
                    l = lvServers.Items(i)
                    If l.Checked Then
                        totalCheckedServers = totalCheckedServers + 1
                    End If
                Next
                .Maximum = totalCheckedServers
                .Minimum = 0
                .Value = 0
            End With
            ' currentServerNbr is shared with SearchFilePath, which uses it as the base for its
            ' progress updates.
            currentServerNbr = 0
            Dim nbrServersProcessed As Integer
            For i = 0 To lvServers.Items.Count - 1
                ' Tested before each entry, so a stop or a reached result limit skips all
                ' remaining entries.
                If stopPressed Or maxSearchResultsReached Then
                    Exit For
                End If
                l = lvServers.Items(i)
                If l.Checked Then
                    Dim tag() As String
                    tag = CType(l.Tag, String())

                    ' The type code in tag(3) chooses the routine: a code beginning with "F" means
                    ' a folder path, exactly "D" means a single file, and any other value means a
                    ' server.
                    If tag(3) Like "F*" Then
                        SearchFilePath(l.Text, searchString, searchType, l)
                    ElseIf tag(3) = "D" Then
                        SearchFile(l.Text, searchString, searchType, l)
                    Else
                        SearchServer(l.Text, searchString, searchType, l)
                    End If
                    ' A stopped entry does not advance the progress bar.
                    If stopPressed Then
                        Exit For
                    Else
                        currentServerNbr = currentServerNbr + 1
                        ProgressBar1.Value = currentServerNbr
                    End If
                End If
                ' Only the checked items are searched, and counted.
                If l.Checked Then nbrServersProcessed = nbrServersProcessed + 1


            Next
            ' These running totals grow across searches, adding the counters that the search
            ' routines updated during this run.
            NbrServers += nbrServersProcessed
            NbrDtsPackages += dtsPackagesSearched
            NbrObjects += objectsSearched
            NbrProperties += propertiesSearched
            NbrMatches += matchesFound
            Timer1.Enabled = False
            lvResults.SetColors()
            lvResults.EnableColumnSorting()
            PopulateNodes()

            Status("Done")
            MouseNormal()
            stopPressed = False
            btnSearch.Text = "Search"
            btnSearch.ImageIndex = 6
        Catch ex As Exception
            HandleException(ex)
            ' A failed search ends as a finished one does, so the next Search starts afresh.
            Timer1.Enabled = False
            stopPressed = False
            btnSearch.Text = "Search"
            btnSearch.ImageIndex = 6
        End Try

    End Sub

    ''' <summary>
    ''' Lists the package files under the path and records their total in sub-item 1. Sub-item 2
    ''' counts packages with at least one match, not the matches themselves. Files whose name fails
    ''' the name filter are neither loaded nor counted, and packages that fail to load are skipped
    ''' without a message. Returns the total match count.
    ''' </summary>
    Private Function SearchFilePath(ByRef FilePath As String, ByRef searchString As String, ByRef searchType As SearchTypeEnum, ByRef l As System.Windows.Forms.ListViewItem) As Integer
        Status("Searching " & FilePath)

        Dim tag() As String
        tag = CType(l.Tag, String())
        l.SubItems(2).Text = "0"
        Dim dtsFiles As ArrayList
        ' The second argument is true only when the type code is exactly "FS".
        dtsFiles = FindDTSPackages(FilePath, tag(3) = "FS")
        Dim filePathArray() As String
        Dim nbrFilesProcessed As Integer
        Dim packageFilePath As String
        Dim matchCount As Integer
        Dim nbrMatches As Integer
        l.SubItems(1).Text = dtsFiles.Count

        For Each packageFilePath In dtsFiles
            filePathArray = Split(packageFilePath, IO.Path.DirectorySeparatorChar)
            Dim dtsShortPackageFileName As String
            dtsShortPackageFileName = filePathArray(UBound(filePathArray))
            ' The comparison is done on the upper-cased name, so "Load.dts" is matched as
            ' "LOAD.DTS" and trimmed to "Load" before the name filter sees it.
            If (dtsShortPackageFileName.ToUpper Like "*.DTS") Then
                dtsShortPackageFileName = Microsoft.VisualBasic.Left(dtsShortPackageFileName, dtsShortPackageFileName.Length - 4)
            End If


            If DTSPackageNameMatch(dtsShortPackageFileName) Then

                ' The stop and limit checks run only for files that pass the name filter.
                If stopPressed Or maxSearchResultsReached Then

                    Exit For
                End If

                nbrFilesProcessed = nbrFilesProcessed + 1
                Dim DTSPackage As Package2
                DTSPackage = New Package2Class
                Dim loadResult As LoadPackageResult
                loadResult = LoadDtsPackage(DTSPackage, packageFilePath, "", "", "")
                Select Case loadResult
                    Case LoadPackageResult.Success
                        Application.DoEvents()
                        filePathArray = Split(packageFilePath, IO.Path.DirectorySeparatorChar)
                        ' Dropping the last path element leaves the folder, which is passed as the
                        ' server label; "C:\pkgs\Load.dts" becomes "C:\pkgs".
                        ReDim Preserve filePathArray(UBound(filePathArray) - 1)

                        Dim serverAndFolder As String
                        serverAndFolder = Join(filePathArray, IO.Path.DirectorySeparatorChar)
                        matchCount = SearchDTSPackage(serverAndFolder, searchString, searchType, DTSPackage)
                        nbrMatches = nbrMatches + matchCount
                        If matchCount > 0 Then
                            If Trim(l.SubItems(2).Text) = "" Then
                                l.SubItems(2).Text = "1"
                            Else
                                l.SubItems(2).Text = CInt(l.SubItems(2).Text) + 1
                            End If
                        End If


                    Case Else


                End Select
            End If

            ' Only files that passed the filter count toward the fraction, and it runs only inside
            ' the loop, so an empty list never divides. With currentServerNbr 2 and 3 of 4 files
            ' processed, 2.75 is assigned and converted to the integer 3.
            ProgressBar1.Value = currentServerNbr + nbrFilesProcessed / dtsFiles.Count


        Next
        Return nbrMatches
    End Function

    ''' <summary>
    ''' The filter text is trimmed, and the match mode is the one Search chose from the name match
    ''' combo.
    ''' </summary>
    Private Function DTSPackageNameMatch(ByVal packageName As String) As Boolean
        Return (SearchMatch(packageName, Trim(txtNameFilter.Text), nameSearchType))
    End Function

End Class
