Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.cmPrintReports = New System.Windows.Forms.ContextMenu
        Me.mnuDtsPackageReport = New System.Windows.Forms.MenuItem
        Me.mnuDetailedReport = New System.Windows.Forms.MenuItem
        Me.mnuCompleteDetailedReport = New System.Windows.Forms.MenuItem
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuDtsPackageReport2 = New System.Windows.Forms.MenuItem
        Me.mnuDetailedReport2 = New System.Windows.Forms.MenuItem
        Me.mnuCompleteDetailedReport2 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuImportDtsPackages = New System.Windows.Forms.MenuItem
        Me.mnuExportDtsPackages2 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuCheckAll2 = New System.Windows.Forms.MenuItem
        Me.mnuUncheckAll2 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuOpenSelectedServer = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuAddServer2 = New System.Windows.Forms.MenuItem
        Me.mnuAddListOfServers2 = New System.Windows.Forms.MenuItem
        Me.mnuAddFilePath2 = New System.Windows.Forms.MenuItem
        Me.mnuAddDtsFile2 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.mnuRemoveServerFromList = New System.Windows.Forms.MenuItem
        Me.mnuScanForNewServers = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuBuyProgram = New System.Windows.Forms.MenuItem
        Me.mnuUnlockProgram = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.sbStatus = New System.Windows.Forms.StatusBar
        Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
        Me.sbpConverting = New System.Windows.Forms.StatusBarPanel
        Me.sbpTime = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboSearchText = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSearchType = New System.Windows.Forms.ComboBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lvResults = New ReportListView.ReportListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.cmResults = New System.Windows.Forms.ContextMenu
        Me.mnuViewResultsDetail = New System.Windows.Forms.MenuItem
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.tvResults = New System.Windows.Forms.TreeView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lvServers = New ReportListView.ReportListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.cmServers = New System.Windows.Forms.ContextMenu
        Me.mnuCheckAll = New System.Windows.Forms.MenuItem
        Me.mnuUncheckAll = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.mnuOpenSelected = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.mnuAddServer = New System.Windows.Forms.MenuItem
        Me.mnuAddListOfServers = New System.Windows.Forms.MenuItem
        Me.mnuAddFilePath = New System.Windows.Forms.MenuItem
        Me.mnuAddDtsFile = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuImportDtsPackages2 = New System.Windows.Forms.MenuItem
        Me.mnuExportDtsPackages = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuRemoveFromList = New System.Windows.Forms.MenuItem
        Me.mnuRefreshServers = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNameFilter = New System.Windows.Forms.TextBox
        Me.cboNameMatch = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.llPasswords = New System.Windows.Forms.LinkLabel
        Me.mnuExportSearchResults = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuExportSearchResults1 = New System.Windows.Forms.MenuItem
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpConverting, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton11, Me.ToolBarButton4, Me.ToolBarButton12, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton13, Me.ToolBarButton14})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(704, 42)
        Me.ToolBar1.TabIndex = 0
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Text = "New"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Text = "Open"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Text = "Save"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.DropDownMenu = Me.cmPrintReports
        Me.ToolBarButton4.ImageIndex = 4
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton4.Text = "Print"
        '
        'cmPrintReports
        '
        Me.cmPrintReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDtsPackageReport, Me.mnuDetailedReport, Me.mnuCompleteDetailedReport})
        '
        'mnuDtsPackageReport
        '
        Me.mnuDtsPackageReport.Index = 0
        Me.mnuDtsPackageReport.Text = "DTS Package Report..."
        '
        'mnuDetailedReport
        '
        Me.mnuDetailedReport.Index = 1
        Me.mnuDetailedReport.Text = "Detailed Report..."
        '
        'mnuCompleteDetailedReport
        '
        Me.mnuCompleteDetailedReport.Index = 2
        Me.mnuCompleteDetailedReport.Text = "Complete Detailed Report..."
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 5
        Me.ToolBarButton5.Text = "Options"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 11
        Me.ToolBarButton7.Text = "Add Server"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 12
        Me.ToolBarButton8.Text = "Add List of Servers"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Text = "Add File Path"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 0
        Me.ToolBarButton10.Text = "Add .dts File"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.ImageIndex = 9
        Me.ToolBarButton14.Text = "Export Search Results"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuTools, Me.MenuItem2, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem4, Me.mnuExportSearchResults, Me.MenuItem8, Me.mnuPrint, Me.MenuItem9, Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "New Search"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Text = "Open Search..."
        '
        'mnuSave
        '
        Me.mnuSave.Index = 2
        Me.mnuSave.Text = "Save Search"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.Text = "Save Search As..."
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 6
        Me.MenuItem8.Text = "-"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 7
        Me.mnuPrint.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDtsPackageReport2, Me.mnuDetailedReport2, Me.mnuCompleteDetailedReport2})
        Me.mnuPrint.Text = "Print"
        '
        'mnuDtsPackageReport2
        '
        Me.mnuDtsPackageReport2.Index = 0
        Me.mnuDtsPackageReport2.Text = "DTS Package Report"
        '
        'mnuDetailedReport2
        '
        Me.mnuDetailedReport2.Index = 1
        Me.mnuDetailedReport2.Text = "Detailed Report"
        '
        'mnuCompleteDetailedReport2
        '
        Me.mnuCompleteDetailedReport2.Index = 2
        Me.mnuCompleteDetailedReport2.Text = "Complete Detailed Report"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 9
        Me.mnuExit.Text = "Exit"
        '
        'mnuTools
        '
        Me.mnuTools.Index = 1
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOptions, Me.MenuItem1, Me.mnuImportDtsPackages, Me.mnuExportDtsPackages2})
        Me.mnuTools.Text = "Tools"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 0
        Me.mnuOptions.Text = "Options..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuImportDtsPackages
        '
        Me.mnuImportDtsPackages.Index = 2
        Me.mnuImportDtsPackages.Text = "Import DTS Packages from Files..."
        '
        'mnuExportDtsPackages2
        '
        Me.mnuExportDtsPackages2.Index = 3
        Me.mnuExportDtsPackages2.Text = "Export DTS Packages from Servers..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheckAll2, Me.mnuUncheckAll2, Me.MenuItem5, Me.mnuOpenSelectedServer, Me.MenuItem7, Me.mnuAddServer2, Me.mnuAddListOfServers2, Me.mnuAddFilePath2, Me.mnuAddDtsFile2, Me.MenuItem15, Me.mnuRemoveServerFromList, Me.mnuScanForNewServers})
        Me.MenuItem2.Text = "Servers"
        '
        'mnuCheckAll2
        '
        Me.mnuCheckAll2.Index = 0
        Me.mnuCheckAll2.Text = "Check All"
        '
        'mnuUncheckAll2
        '
        Me.mnuUncheckAll2.Index = 1
        Me.mnuUncheckAll2.Text = "Uncheck All"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "-"
        '
        'mnuOpenSelectedServer
        '
        Me.mnuOpenSelectedServer.Index = 3
        Me.mnuOpenSelectedServer.Text = "Open Selected..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuAddServer2
        '
        Me.mnuAddServer2.Index = 5
        Me.mnuAddServer2.Text = "Add Server..."
        '
        'mnuAddListOfServers2
        '
        Me.mnuAddListOfServers2.Index = 6
        Me.mnuAddListOfServers2.Text = "Add List of Servers..."
        '
        'mnuAddFilePath2
        '
        Me.mnuAddFilePath2.Index = 7
        Me.mnuAddFilePath2.Text = "Add File Path (containing .dts files)..."
        '
        'mnuAddDtsFile2
        '
        Me.mnuAddDtsFile2.Index = 8
        Me.mnuAddDtsFile2.Text = "Add .dts file..."
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 9
        Me.MenuItem15.Text = "-"
        '
        'mnuRemoveServerFromList
        '
        Me.mnuRemoveServerFromList.Index = 10
        Me.mnuRemoveServerFromList.Text = "Remove from List"
        '
        'mnuScanForNewServers
        '
        Me.mnuScanForNewServers.Index = 11
        Me.mnuScanForNewServers.Text = "Scan for new Servers"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBuyProgram, Me.mnuUnlockProgram, Me.MenuItem10, Me.mnuAbout})
        Me.mnuHelp.Text = "Help"
        '
        'mnuBuyProgram
        '
        Me.mnuBuyProgram.Index = 0
        Me.mnuBuyProgram.Text = "Buy DTS Power Search..."
        '
        'mnuUnlockProgram
        '
        Me.mnuUnlockProgram.Index = 1
        Me.mnuUnlockProgram.Text = "Unlock DTS Power Search..."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 2
        Me.MenuItem10.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 3
        Me.mnuAbout.Text = "About..."
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 361)
        Me.sbStatus.Name = "sbStatus"
        Me.sbStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpStatus, Me.sbpConverting, Me.sbpTime})
        Me.sbStatus.ShowPanels = True
        Me.sbStatus.Size = New System.Drawing.Size(704, 22)
        Me.sbStatus.TabIndex = 44
        Me.sbStatus.Text = "Ready"
        '
        'sbpStatus
        '
        Me.sbpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpStatus.Icon = CType(resources.GetObject("sbpStatus.Icon"), System.Drawing.Icon)
        Me.sbpStatus.Width = 318
        '
        'sbpConverting
        '
        Me.sbpConverting.Icon = CType(resources.GetObject("sbpConverting.Icon"), System.Drawing.Icon)
        Me.sbpConverting.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.sbpConverting.Width = 300
        '
        'sbpTime
        '
        Me.sbpTime.Icon = CType(resources.GetObject("sbpTime.Icon"), System.Drawing.Icon)
        Me.sbpTime.Text = "00:00"
        Me.sbpTime.Width = 70
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Search for:"
        '
        'cboSearchText
        '
        Me.cboSearchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSearchText.Location = New System.Drawing.Point(72, 49)
        Me.cboSearchText.Name = "cboSearchText"
        Me.cboSearchText.Size = New System.Drawing.Size(312, 21)
        Me.cboSearchText.TabIndex = 46
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(397, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Search type:"
        '
        'cboSearchType
        '
        Me.cboSearchType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSearchType.Items.AddRange(New Object() {"Plain text", "Wildcard", "Regular expression"})
        Me.cboSearchType.Location = New System.Drawing.Point(477, 49)
        Me.cboSearchType.Name = "cboSearchType"
        Me.cboSearchType.Size = New System.Drawing.Size(128, 21)
        Me.cboSearchType.TabIndex = 48
        Me.cboSearchType.Text = "Plain text"
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.ImageIndex = 6
        Me.btnSearch.ImageList = Me.ImageList1
        Me.btnSearch.Location = New System.Drawing.Point(616, 47)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(72, 24)
        Me.btnSearch.TabIndex = 49
        Me.btnSearch.Text = "Search"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lvResults)
        Me.Panel1.Controls.Add(Me.Splitter2)
        Me.Panel1.Controls.Add(Me.tvResults)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.lvServers)
        Me.Panel1.Location = New System.Drawing.Point(0, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(696, 248)
        Me.Panel1.TabIndex = 50
        '
        'lvResults
        '
        Me.lvResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvResults.ContextMenu = Me.cmResults
        Me.lvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvResults.EvenColor = System.Drawing.Color.AliceBlue
        Me.lvResults.FullRowSelect = True
        Me.lvResults.GridLines = True
        Me.lvResults.HideSelection = False
        Me.lvResults.Location = New System.Drawing.Point(189, 117)
        Me.lvResults.Name = "lvResults"
        Me.lvResults.OddColor = System.Drawing.Color.White
        Me.lvResults.Size = New System.Drawing.Size(507, 131)
        Me.lvResults.SmallImageList = Me.ImageList1
        Me.lvResults.TabIndex = 4
        Me.lvResults.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Server / Path"
        Me.ColumnHeader5.Width = 120
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "DTS Package"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Object Type"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Object Name"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Property Name"
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Property Value"
        Me.ColumnHeader10.Width = 120
        '
        'cmResults
        '
        Me.cmResults.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewResultsDetail, Me.mnuExportSearchResults1})
        '
        'mnuViewResultsDetail
        '
        Me.mnuViewResultsDetail.Index = 0
        Me.mnuViewResultsDetail.Text = "View Detail..."
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(184, 117)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(5, 131)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'tvResults
        '
        Me.tvResults.Dock = System.Windows.Forms.DockStyle.Left
        Me.tvResults.ImageList = Me.ImageList1
        Me.tvResults.Location = New System.Drawing.Point(0, 117)
        Me.tvResults.Name = "tvResults"
        Me.tvResults.Size = New System.Drawing.Size(184, 131)
        Me.tvResults.TabIndex = 2
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 112)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(696, 5)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'lvServers
        '
        Me.lvServers.CheckBoxes = True
        Me.lvServers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvServers.ContextMenu = Me.cmServers
        Me.lvServers.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvServers.EvenColor = System.Drawing.Color.AliceBlue
        Me.lvServers.FullRowSelect = True
        Me.lvServers.GridLines = True
        Me.lvServers.HideSelection = False
        Me.lvServers.Location = New System.Drawing.Point(0, 0)
        Me.lvServers.Name = "lvServers"
        Me.lvServers.OddColor = System.Drawing.Color.White
        Me.lvServers.Size = New System.Drawing.Size(696, 112)
        Me.lvServers.SmallImageList = Me.ImageList1
        Me.lvServers.TabIndex = 0
        Me.lvServers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Servers / File Paths to Search"
        Me.ColumnHeader1.Width = 263
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Total DTS Packages"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Matching DTS Packages"
        Me.ColumnHeader3.Width = 140
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Options"
        Me.ColumnHeader4.Width = 147
        '
        'cmServers
        '
        Me.cmServers.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheckAll, Me.mnuUncheckAll, Me.MenuItem21, Me.mnuOpenSelected, Me.MenuItem20, Me.mnuAddServer, Me.mnuAddListOfServers, Me.mnuAddFilePath, Me.mnuAddDtsFile, Me.MenuItem19, Me.mnuImportDtsPackages2, Me.mnuExportDtsPackages, Me.MenuItem18, Me.mnuRemoveFromList, Me.mnuRefreshServers})
        '
        'mnuCheckAll
        '
        Me.mnuCheckAll.Index = 0
        Me.mnuCheckAll.Text = "Check All"
        '
        'mnuUncheckAll
        '
        Me.mnuUncheckAll.Index = 1
        Me.mnuUncheckAll.Text = "Uncheck All"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 2
        Me.MenuItem21.Text = "-"
        '
        'mnuOpenSelected
        '
        Me.mnuOpenSelected.Index = 3
        Me.mnuOpenSelected.Text = "Open Selected..."
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 4
        Me.MenuItem20.Text = "-"
        '
        'mnuAddServer
        '
        Me.mnuAddServer.Index = 5
        Me.mnuAddServer.Text = "Add Server..."
        '
        'mnuAddListOfServers
        '
        Me.mnuAddListOfServers.Index = 6
        Me.mnuAddListOfServers.Text = "Add List of Servers..."
        '
        'mnuAddFilePath
        '
        Me.mnuAddFilePath.Index = 7
        Me.mnuAddFilePath.Text = "Add File Path (containing .dts files)..."
        '
        'mnuAddDtsFile
        '
        Me.mnuAddDtsFile.Index = 8
        Me.mnuAddDtsFile.Text = "Add .dts file..."
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 9
        Me.MenuItem19.Text = "-"
        '
        'mnuImportDtsPackages2
        '
        Me.mnuImportDtsPackages2.Index = 10
        Me.mnuImportDtsPackages2.Text = "Import DTS Packages from Files..."
        '
        'mnuExportDtsPackages
        '
        Me.mnuExportDtsPackages.Index = 11
        Me.mnuExportDtsPackages.Text = "Export DTS Packages from Servers..."
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 12
        Me.MenuItem18.Text = "-"
        '
        'mnuRemoveFromList
        '
        Me.mnuRemoveFromList.Index = 13
        Me.mnuRemoveFromList.Text = "Remove from List"
        '
        'mnuRefreshServers
        '
        Me.mnuRefreshServers.Index = 14
        Me.mnuRefreshServers.Text = "Scan for new Servers"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(384, 35)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(40, 8)
        Me.ProgressBar1.TabIndex = 51
        Me.ProgressBar1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "dts"
        Me.OpenFileDialog1.Filter = "DTS Packages|*.dts"
        Me.OpenFileDialog1.Title = "Pick DTS Package File"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(240, 16)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Search packages whose name matches:"
        '
        'txtNameFilter
        '
        Me.txtNameFilter.Location = New System.Drawing.Point(216, 79)
        Me.txtNameFilter.Name = "txtNameFilter"
        Me.txtNameFilter.Size = New System.Drawing.Size(168, 20)
        Me.txtNameFilter.TabIndex = 54
        Me.txtNameFilter.Text = "*"
        '
        'cboNameMatch
        '
        Me.cboNameMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNameMatch.Items.AddRange(New Object() {"Plain text", "Wildcard", "Regular expression"})
        Me.cboNameMatch.Location = New System.Drawing.Point(477, 79)
        Me.cboNameMatch.Name = "cboNameMatch"
        Me.cboNameMatch.Size = New System.Drawing.Size(128, 21)
        Me.cboNameMatch.TabIndex = 56
        Me.cboNameMatch.Text = "Wildcard"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(397, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "Name match:"
        '
        'llPasswords
        '
        Me.llPasswords.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llPasswords.Location = New System.Drawing.Point(616, 82)
        Me.llPasswords.Name = "llPasswords"
        Me.llPasswords.Size = New System.Drawing.Size(72, 14)
        Me.llPasswords.TabIndex = 57
        Me.llPasswords.TabStop = True
        Me.llPasswords.Text = "Passwords..."
        '
        'mnuExportSearchResults
        '
        Me.mnuExportSearchResults.Index = 5
        Me.mnuExportSearchResults.Text = "Export Search Results..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'mnuExportSearchResults1
        '
        Me.mnuExportSearchResults1.Index = 1
        Me.mnuExportSearchResults1.Text = "Export Search Results..."
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 383)
        Me.Controls.Add(Me.llPasswords)
        Me.Controls.Add(Me.cboNameMatch)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtNameFilter)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.cboSearchType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSearchText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.sbStatus)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DTS Power Search"
        CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpConverting, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
