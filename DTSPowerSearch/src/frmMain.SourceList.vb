' Keeps the main window's source list and its search result views. Each row in lvServers is a SQL
' Server, a file path or a .dts file, and its String(3) Tag says which: element 3 is "F" or "FS"
' for a path, "D" for a .dts file, and anything else (scanned servers use "") for a server. Menu,
' sidebar and toolbar handlers all call a small set of routines, and most of those open a modal
' dialog that receives this form as mainForm. On load the form opens the database and runs the
' license and trial checks. On its first activation it restores the list that SaveServers wrote at
' close, and it can also ask SQLDMO for available servers.
Imports ReportListView
Imports DTSPowerSearch.modMain
Imports DTSPowerSearch.modSettings

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Form's Code "

#End Region

#Region " Private Methods "

  ''' <summary>
  ''' Moves searchString to the front of the 1-based, ten-slot recent-search list and drops any
  ''' older copy of it. For example, with slots "a","b","c" and a search for "b", the result is
  ''' "b","a","c".
  ''' </summary>
  Private Sub UpdateSearchStringList(ByRef searchString As String)
    Dim i As Integer
    Dim tmpSearchStrings(10) As String
    Dim tmpPos As Integer

    tmpPos = 1
    tmpSearchStrings(tmpPos) = searchString
    ' Slot 1 already holds the new string, so only old entries that differ are copied after it.
    ' Entries that would land past slot 10 are dropped, which removes the oldest one when the list
    ' is full.
    For i = 1 To 10
      If searchStrings(i) <> searchString Then
        tmpPos = tmpPos + 1
        If tmpPos <= 10 Then
          tmpSearchStrings(tmpPos) = searchStrings(i)
        End If
      End If
    Next
    For i = 1 To 10
      searchStrings(i) = tmpSearchStrings(i)
    Next

    ' The dropdown is rebuilt from the array, and slots that hold Nothing are skipped so empty
    ' slots don't show up as blank entries.
    cboSearchText.Items.Clear()
    Dim value As Object
    For Each value In searchStrings
      If Not value Is Nothing Then
        cboSearchText.Items.Add(value)
      End If
    Next

    cboSearchText.Text = searchString

  End Sub

#Region " View Result "

  Private Sub mnuDtsPackageReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDtsPackageReport.Click
    DtsPackageReport()
  End Sub

  Private Sub mnuDetailedReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetailedReport.Click
    DetailedReport()
  End Sub

  Private Sub mnuCompleteDetailedReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCompleteDetailedReport.Click
    CompleteDetailedReport()
  End Sub

  Private Sub mnuCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckAll.Click
    CheckAllServers()
  End Sub

  Private Sub CheckAllServers()

    Dim item As ListViewItem
    For Each item In Me.lvServers.Items
      item.Checked = True
    Next

  End Sub

  Private Sub mnuUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUncheckAll.Click
    UncheckAllServers()
  End Sub

  Private Sub UncheckAllServers()

    Dim item As ListViewItem
    For Each item In Me.lvServers.Items
      item.Checked = False
    Next

  End Sub

  Private Sub mnuOpenSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSelected.Click
    OpenSelected()
  End Sub

  ''' <summary>
  ''' Opens the editor that matches the selected row's kind. With no selection nothing happens.
  ''' </summary>
  Private Sub OpenSelected()

    Dim item As ListViewItem = Me.lvServers.SelectedItem
    If item Is Nothing Then Exit Sub

    ' Tag layout shared by AddDtsFile, AddServerToList, SaveServers and LoadServers: index 0 is
    ' unused, and 1 and 2 hold row data. Index 3 is the kind code, and Select Case dispatches on
    ' it.
    Dim field() As String = CType(item.Tag, String())

    Select Case field(3)
      Case "F", "FS"
        Dim frmFilePath As New frmAddFilePath
        ' Giving the dialog this form, the row and isEdit = True lets it change the existing row
        ' rather than add a new one.
        frmFilePath.mainForm = Me
        frmFilePath.isEdit = True
        frmFilePath.listItem = item
        frmFilePath.ShowDialog()
        frmFilePath.Dispose()

      ' Rows for .dts files have no editor, so opening one does nothing.
      Case "D"

      Case Else
        Dim frmServer As New frmAddServer
        frmServer.mainForm = Me
        frmServer.isEdit = True
        frmServer.listItem = item
        frmServer.ShowDialog()
        frmServer.Dispose()

    End Select

  End Sub
#End Region

#Region " AddFile "
  Private Sub mnuAddServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddServer.Click
    AddServer()
  End Sub

  Private Sub AddServer()

    Dim frmServer As New frmAddServer
    frmServer.mainForm = Me
    frmServer.ShowDialog()
    frmServer.Dispose()

  End Sub

  Private Sub mnuAddListOfServers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddListOfServers.Click
    AddListOfServers()
  End Sub

  Private Sub AddListOfServers()

    Dim frmList As New frmAddListOfServers
    frmList.mainForm = Me
    frmList.ShowDialog()

  End Sub


  Private Sub mnuAddFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddFilePath.Click
    AddFilePath()
  End Sub

  Private Sub AddFilePath()

    Dim frmFilePath As New frmAddFilePath
    frmFilePath.mainForm = Me
    frmFilePath.ShowDialog()
    frmFilePath.Dispose()

  End Sub

  Private Sub mnuAddDtsFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddDtsFile.Click
    AddDtsFile()
  End Sub

  Private Sub AddDtsFile()

    ' Only index 3 is set. Indexes 1 and 2 stay Nothing, which SaveServers writes out as empty
    ' text and LoadServers reads back as "".
    Dim field(3) As String
    Dim item As ListViewItem

    With OpenFileDialog1
      ' A cancelled dialog keeps the name picked before: it is cleared, so nothing is added.
      If .ShowDialog() <> DialogResult.OK Then .FileName = ""
      If .FileName = "" Then
        Exit Sub
      Else
        ' FILE_ICON marks a .dts file, and three empty subitems are added so the row fills the
        ' same columns as server rows.
        item = Me.lvServers.Items.Add(.FileName, FILE_ICON)
        item.SubItems.Add("")
        item.SubItems.Add("")
        item.SubItems.Add("")

        ' "D" marks the row as a .dts file, so OpenSelected ignores it and RemoveServersFromList
        ' keeps it.
        field(3) = "D"

        item.Tag = field

      End If

    End With

    ' Rows are recolored after every change to the row set, here and in RemoveFromList and
    ' ScanForNewServers.
    Me.lvServers.SetColors()

  End Sub

  Private Sub mnuExportDtsPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportDtsPackages.Click
    ExportDtsPackages()
  End Sub

  Private Sub ExportDtsPackages()

    Dim frmDts As New frmExportDtsPackages()
    frmDts.mainForm = Me
    frmDts.ShowDialog()
    frmDts.Dispose()

  End Sub


  Private Sub mnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveFromList.Click
    RemoveFromList()
  End Sub

  ''' <summary>
  ''' Removes only the selected row, by its current index. With no selection the method returns
  ''' without changing anything.
  ''' </summary>
  Private Sub RemoveFromList()

    Dim item As ListViewItem = Me.lvServers.SelectedItem
    If item Is Nothing Then Exit Sub
    Me.lvServers.Items.RemoveAt(item.Index)
    Me.lvServers.SetColors()

  End Sub

#End Region

#Region " Servers List "
  Private Sub mnuRefreshServers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshServers.Click
    ScanForNewServers()
  End Sub

  ''' <summary>
  ''' Strips server rows and keeps path and .dts rows. Any error goes to HandleException, and rows
  ''' already removed stay removed.
  ''' </summary>
  Private Sub RemoveServersFromList()
    Try

      Dim listToRemove As New ArrayList
      Dim lvItem As ListViewItem
      Dim field() As String

      For Each lvItem In Me.lvServers.Items
        field = CType(lvItem.Tag, String())

        ' Like "F*" matches both "F" and "FS". A scanned server's "" matches neither test, so it
        ' is queued for removal.
        If Not field(3) Like "F*" AndAlso field(3) <> "D" Then
          listToRemove.Add(lvItem)
        End If

      Next

      ' Rows are removed in a second pass, because removing items from lvServers.Items while
      ' enumerating it would break the For Each.
      Dim item As ListViewItem
      For Each item In listToRemove
        Me.lvServers.Items.Remove(item)
      Next

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Adds every server that SQLDMO reports and that is not already listed, then shows how many were
  ''' added. A busy cursor and a status message cover the call, which can take a while.
  ''' </summary>
  Private Sub ScanForNewServers()
    modMain.MouseBusy()
    Status("Scanning for SQL Servers...")
    ' DoEvents lets the busy cursor and status text repaint before the blocking SQLDMO call.
    Application.DoEvents()

    ' From here on, errors from SQLDMO do not propagate out of this method.
    On Error Resume Next

    Dim svr As SQLDMO.Application = New SQLDMO.ApplicationClass
    Dim servers As SQLDMO.NameList = svr.ListAvailableSQLServers
    Dim i As Integer
    Dim addedServers As Integer = 0
    ' A SQLDMO NameList is indexed from 1, so the loop runs from 1 to Count.
    For i = 1 To servers.Count
      If Not ServerInList(servers.Item(i)) Then
        AddServerToList(servers.Item(i))
        addedServers += 1
      End If
    Next i
    ' Recoloring runs once after all additions instead of once per added row.
    Me.lvServers.SetColors()
    Status(CStr(addedServers) + " SQL Servers Added to List")
    modMain.MouseNormal()
  End Sub

  ''' <summary>
  ''' Adds a server row as the scan finds it; frmAddListOfServers adds its names the same way.
  ''' </summary>
  Friend Sub AddServerToList(ByVal serverName As String)
    ' Leaves Tag element 3 as "", which makes the row a server for OpenSelected and
    ' RemoveServersFromList. The row is not recolored here, so callers do that after adding.
    Dim field() As String = New String(3) {}
    Dim item As ListViewItem
    field(1) = ""
    field(2) = ""
    field(3) = ""

    item = Me.lvServers.Items.Add(serverName)
    item.SubItems.Add("")
    item.SubItems.Add("")
    ' The third subitem defaults to "Windows Authentication" for every server added this way.
    item.SubItems.Add("Windows Authentication")
    item.ImageIndex = SERVER_ICON
    item.Tag = field
  End Sub

  ''' <summary>
  ''' Compares names with case and surrounding spaces ignored, so " myserver " matches a row showing
  ''' "MYSERVER". Path and .dts rows are checked too.
  ''' </summary>
  Friend Function ServerInList(ByVal serverName As String) As Boolean
    Dim item As ListViewItem
    For Each item In Me.lvServers.Items
      If serverName.ToUpper.Trim = item.Text.ToUpper.Trim Then
        Return True
      End If
    Next
    Return False
  End Function
#End Region

#Region " Search Results "

  Private Sub mnuViewResultsDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewResultsDetail.Click
    ViewSearchResult()
  End Sub

  ''' <summary>
  ''' Shows the selected result row in a modal detail dialog. With no selection nothing happens.
  ''' </summary>
  Private Sub ViewSearchResult()

    Dim item As ListViewItem = Me.lvResults.SelectedItem
    If item Is Nothing Then Exit Sub

    Dim frmResult As New frmSearchResult
    frmResult.listItem = item
    frmResult.ShowDialog()

  End Sub

  Private Sub lvResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvResults.DoubleClick
    ViewSearchResult()
  End Sub
#End Region

#End Region

#Region " Form's Events "

  ''' <summary>
  ''' firstTime is set here so that the first Activated or Shown event loads the saved list and
  ''' scans. That work is deferred from Load to activation.
  ''' </summary>
  Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'Add progress bar to the status bar
    firstTime = True
    Me.sbStatus.Controls.Add(ProgressBar1)

    'Compute regex options
    modSettings.ComputeRegexOptions()

    modSettings.InstallationDate = modSettings.InstallationDate       ' Added this line to initialize the Installation Date, if it has not been initialized yet
    LatestUsage = Now
    Tracker.Track(TrackerMode.Usage)

    'Set default search type
    cboSearchType.Text = "Plain text"

    ' Copies the stored maximum into the form-level limit as an Integer.
    MaxSearchResults = CInt(modSettings.MaxSearchResults)

    OpenDatabase()

    modMain.DetermineIfTrialVersion()

    Dim frmLicense As New frmLicense
    ' The license dialog appears only while the agreement hasn't been accepted. The nag screen
    ' below appears for trial copies, except on the very first run.
    If LicenseAgreed = False Then
      frmLicense.ShowDialog()
    End If

    Dim frmNagScreen As New frmNagScreen
    If modMain.IsTrialVersion = True And veryFirstRun = False Then
      frmNagScreen.ShowDialog()
    End If

    ' Unlocking is offered only while the copy is a trial.
    If modMain.IsTrialVersion = False Then
      Me.mnuUnlockProgram.Enabled = False
    Else
      Me.mnuUnlockProgram.Enabled = True
    End If

    ' Stored passwords are kept as one CRLF-separated string, and the split gives one entry per
    ' line.
    modMain.PackagePasswords = Split(Passwords, vbCrLf)

    DisplayTitle()
  End Sub

  ''' <summary>
  ''' The server list is saved while the form still holds its rows, before the database is closed
  ''' and compacted.
  ''' </summary>
  Private Sub frmMain_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
    modMain.MouseBusy()
    SaveServers()
    CloseDatabase()
    CompactDB()
    modMain.MouseNormal()
  End Sub

  ''' <summary>
  ''' Writes one line per row, with lines joined by CRLF:
  ''' Checked|ImageIndex|Tag1|Tag2|Tag3|Text|subitems. For example, a checked path row could be
  ''' saved as "True|1|||F|C:\Pkgs|||". The format works only if no value contains "|" or a line
  ''' break.
  ''' </summary>
  Private Sub SaveServers()

    Dim servers As String
    Dim field() As String
    Dim item As ListViewItem

    Try
      servers = ""

      For Each item In Me.lvServers.Items
        field = CType(item.Tag, String())
        If servers <> "" Then
          servers = servers & vbCrLf
        End If

        servers = servers & item.Checked & _
          "|" & item.ImageIndex & _
          "|" & field(1) & _
          "|" & field(2) & _
          "|" & field(3) & _
          "|" & item.Text

        ' SubItems(0) is the row text, which was already written, so the loop starts at 1.
        For i As Integer = 1 To item.SubItems.Count - 1
          servers = servers & "|" & item.SubItems(i).Text
        Next
      Next

      'save the checked, icon, server name
      modSettings.Servers = servers

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try

  End Sub

  ''' <summary>
  ''' Rebuilds lvServers from the string that SaveServers wrote, reading the same field positions.
  ''' An empty setting leaves the list empty and shows "Ready".
  ''' </summary>
  Private Sub LoadServers()

    Dim servers As String
    Dim serversBlock() As String
    Dim field() As String
    Dim item As ListViewItem
    Dim serverData As String
    Dim serverFields() As String
    Dim i As Integer

    Try
      Status("Loading...")
      Me.lvServers.Items.Clear()
      servers = modSettings.Servers
      If servers = "" Then Status("Ready") : Exit Sub

      serversBlock = Split(servers, vbCrLf)
      'Add as many items as necessary for those servers that we currently know about
      For Each serverData In serversBlock
        ' Fields 0 to 5 are read by position, so each line must have at least six fields.
        serverFields = Split(serverData, "|")

        field = New String(3) {}
        field(1) = serverFields(2)
        field(2) = serverFields(3)
        field(3) = serverFields(4)

        'Create the list view item
        item = New ListViewItem(serverFields(5), CInt(serverFields(1)))
        item.Checked = CBool(serverFields(0))
        item.Tag = field

        'Add subitems
        For i = 6 To UBound(serverFields)
          item.SubItems.Add(serverFields(i))
        Next

        'Add the new item to the listview
        Me.lvServers.Items.Add(item)

      Next
      Status("Ready")

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try

  End Sub

  Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
    ' Activated fires every time the form regains focus (never under X without a window manager,
    ' hence Shown too); firstTime makes loading the saved list and scanning for servers happen once.
    If firstTime = True Then
      ' The busy cursor is set only on the first activation, but it is reset on every one.
      modMain.MouseBusy()
      firstTime = False
      LoadServers()
      If modSettings.ScanForServers = True Then
        ScanForNewServers()
      End If
      ' Column sorting is switched on only after the saved and scanned rows are in place.
      Me.lvServers.EnableColumnSorting()
    End If

    ' The title is refreshed on every activation, not only the first.
    DisplayTitle()
    modMain.MouseNormal()

  End Sub

#Region " Toolbar Events "

  ''' <summary>
  ''' Dispatches on the button caption, so renaming a toolbar button's text breaks its action.
  ''' "Print" runs the detailed report.
  ''' </summary>
  Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

    Select Case e.Button.Text
      Case "New"
        NewSearch()
      Case "Open"
        OpenSearch()
      Case "Save"
        Save()
      Case "Print"
        DetailedReport()
      Case "Options"
        Options()
      Case "Add Server"
        AddServer()
      Case "Add List of Servers"
        AddListOfServers()
      Case "Add File Path"
        AddFilePath()
      Case "Add .dts File"
        AddDtsFile()
      Case "Export Search Results"
        ExportSearchResults()
      Case Else
        ' An unrecognized caption is shown in a message box and does nothing else.
        MsgBox(e.Button.Text)
    End Select

  End Sub
#End Region

#Region " Servers List Events "

  Private Sub lvServers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvServers.DoubleClick
    OpenSelected()
  End Sub

  Private Sub lvServers_ColumnSorted() Handles lvServers.ColumnSorted
    Me.lvServers.SetColors()
  End Sub
#End Region

#Region " Search Results "

  Private Sub lvResults_ColumnSorted() Handles lvResults.ColumnSorted
    Me.lvResults.SetColors()
  End Sub

  ''' <summary>
  ''' Adds one row in column order: server, package, object type, object name, property name,
  ''' property value. The icon comes from the result.
  ''' </summary>
  Private Sub AddSearchResultToListView(ByRef sr As modMain.SearchResult)
    Dim item As ListViewItem
    item = Me.lvResults.Items.Add(sr.server)
    item.SubItems.Add(sr.DTSPackage)
    item.SubItems.Add(sr.ObjectType)
    item.SubItems.Add(sr.ObjectName)
    item.SubItems.Add(sr.PropertyName)
    item.SubItems.Add(sr.PropertyValue)
    item.ImageIndex = sr.SmallIcon
  End Sub

  ''' <summary>
  ''' Refills lvResults with the results that belong to the selected tree node. Errors are passed to
  ''' HandleException.
  ''' </summary>
  Private Sub tvResults_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvResults.AfterSelect

    Try
      Dim resultNumbers() As String
      Dim result As modMain.SearchResult

      Me.lvResults.Items.Clear()

      ' A node whose text starts with "All (" lists every result, then returns before the coloring
      ' and sorting steps below.
      If Me.tvResults.SelectedNode.Text Like "All (*" Then
        For Each result In Me.SearchResults
          AddSearchResultToListView(result)
        Next
        Exit Sub
      End If

      ' Any other node's Tag is a comma-separated list of result numbers. For example, "3,7" shows
      ' SearchResults(2) and SearchResults(6).
      resultNumbers = Split(CType(tvResults.SelectedNode.Tag, String), ",")

      Me.lvResults.Items.Clear()
      For Each resultNumber As String In resultNumbers
        result = SearchResults(CInt(resultNumber) - 1)     'Notice that the report index is one based and the SearchResults array is base zero
        AddSearchResultToListView(result)
      Next

      Me.lvResults.SetColors()

      Me.lvResults.EnableColumnSorting()

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try

  End Sub
#End Region

#End Region

#Region " Sidebar Events "

  Private Sub ImportDtsPackages()
    Dim frmImport As New frmImportDtsPackages
    frmImport.mainForm = Me
    frmImport.ShowDialog()
    frmImport.Dispose()
  End Sub

  Private Sub mnuImportDtsPackages2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportDtsPackages2.Click
    ImportDtsPackages()

  End Sub

  Private Sub mnuImportDtsPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportDtsPackages.Click
    ImportDtsPackages()
  End Sub

  Private Sub mnuExportDtsPackages2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportDtsPackages2.Click
    ExportDtsPackages()
  End Sub

  Private Sub mnuCheckAll2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckAll2.Click
    CheckAllServers()
  End Sub

  Private Sub mnuUncheckAll2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUncheckAll2.Click
    UncheckAllServers()
  End Sub

  Private Sub mnuOpenSelectedServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSelectedServer.Click
    OpenSelected()
  End Sub

  Private Sub mnuAddServer2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddServer2.Click
    AddServer()
  End Sub

  Private Sub mnuAddListOfServers2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddListOfServers2.Click
    AddListOfServers()
  End Sub

  Private Sub mnuAddFilePath2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddFilePath2.Click
    AddFilePath()
  End Sub

  Private Sub mnuAddDtsFile2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddDtsFile2.Click
    AddDtsFile()
  End Sub

  Private Sub mnuRemoveServerFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveServerFromList.Click
    RemoveFromList()
  End Sub

  Private Sub mnuScanForNewServers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanForNewServers.Click
    ScanForNewServers()
  End Sub

  Private Sub llPasswords_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llPasswords.LinkClicked
    Try
      Dim frmPass As New frmPasswords()
      frmPass.ShowDialog()

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try
  End Sub

#End Region

#Region " Export "

  Private Sub mnuExportSearchResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportSearchResults.Click
    ExportSearchResults()
  End Sub

  Private Sub ExportSearchResults()
    Try
      Dim frmExp As New frmExport()
      ' When no search has run and SearchResults is Nothing, the export dialog gets an empty list
      ' instead.
      frmExp.SearchResults = If(Me.SearchResults, New ArrayList)
      frmExp.ShowDialog()
      frmExp.Dispose()

    Catch ex As Exception
      modMain.HandleException(ex)
    End Try
  End Sub

  Private Sub mnuExportSearchResults1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportSearchResults1.Click
    ExportSearchResults()
  End Sub

#End Region

#Region " Enumerations "

  ''' <summary>
  ''' Values 0, 1 and 2 give the search modes an integer form: plain text, wildcard and regular
  ''' expression.
  ''' </summary>
  Public Enum SearchTypeEnum
    PlainText = 0
    Wildcard = 1
    RegularExpression = 2
  End Enum

#End Region

End Class
