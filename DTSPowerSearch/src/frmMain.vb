' Declares the application's main window and its entry point. The shared Main starts the Windows
' Forms message loop with a new instance of this form, and the constructor builds the controls.
' Dispose releases the component container before the base form cleans up. The remaining fields
' are counters, flags, a fixed string array and a result list, all private except two public
' fields. They are followed by Friend WithEvents references to the menus, toolbar buttons, list
' views and other controls.
Option Strict On
Option Explicit On 

#Region " Imports "

Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.runtime.InteropServices
Imports System.Web.UI
Imports System.Data.DataTable
Imports System.Threading

Imports DTS
Imports DTSHelper

Imports DTSPowerSearch.PackageVersion
Imports DTSPowerSearch.Common
Imports DTSPowerSearch.DtsUtility

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The single-threaded apartment is needed by Windows Forms features built on COM, such as
    ''' OpenFileDialog1 and the clipboard, so it is set on the entry point before any form exists.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run makes the new form the main form and blocks until it closes, so the
        ' process exits when this window is closed.
        Application.Run(New frmMain())
    End Sub

    Public Sub New()
        ' The base Form must be constructed first, because InitializeComponent sets properties and
        ' adds controls on it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer, where other managed objects
        ' may already be finalized, so the container is only touched on an explicit Dispose.
        If disposing Then
            ' components stays Nothing when no designer component that needs disposal was created,
            ' so the check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs last so the Form base releases its window handle and child controls after the
        ' container is cleaned up.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Member Variables "

    ''' <summary>
    ''' Class-level Dim fields are Private and start at their type defaults: False for Boolean, 0
    ''' for Integer, Nothing for reference types.
    ''' </summary>
    Dim firstTime As Boolean
    ''' <summary>
    ''' A VB array bound of 10 gives eleven slots, indices 0 through 10, all Nothing until assigned.
    ''' </summary>
    Dim searchStrings(10) As String
    ''' <summary>
    ''' Starts at 0, so any limit check against it needs a value assigned before a search runs.
    ''' </summary>
    Dim MaxSearchResults As Integer
    ''' <summary>
    ''' One of only two public fields in this group, so code outside the form can read or replace
    ''' it. It is Nothing until an ArrayList is assigned.
    ''' </summary>
    Public SearchResults As ArrayList
    ''' <summary>
    ''' Defaults to DateTime.MinValue until set, so an elapsed time computed from it before
    ''' assignment would be huge.
    ''' </summary>
    Dim startTime As DateTime
    Dim currentServerNbr As Integer
    ''' <summary>
    ''' A plain Boolean field. If it is written from one thread and polled from another, nothing
    ''' here makes that visible across threads.
    ''' </summary>
    Dim stopPressed As Boolean
    Dim totalMatches As Integer
    Dim maxSearchResultsReached As Boolean
    Dim veryFirstRun As Boolean

    ''' <summary>
    ''' Public like SearchResults, and Nothing until assigned.
    ''' </summary>
    Public searchName As String
    Dim dtsPackagesSearched As Integer
    Dim objectsSearched As Integer
    Dim propertiesSearched As Integer
    Dim matchesFound As Integer
    ''' <summary>
    ''' Starts at the SearchTypeEnum member whose value is zero, if one exists, until it is
    ''' assigned.
    ''' </summary>
    Dim nameSearchType As SearchTypeEnum

    'Menus, context menus, and toolbars
    ''' <summary>
    ''' Handles clauses attach to whatever control these WithEvents fields hold, so assigning a
    ''' new instance to one of them moves its event handlers to that instance.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' A MainMenu attaches only when assigned to the form's Menu property.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents sbStatus As System.Windows.Forms.StatusBar
    Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpConverting As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpTime As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Declared as ReportListView.ReportListView rather than the standard ListView. Its handlers
    ''' bind to that type's events.
    ''' </summary>
    Friend WithEvents lvServers As ReportListView.ReportListView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmPrintReports As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDtsPackageReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDetailedReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCompleteDetailedReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDtsPackages2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportDtsPackages As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportDtsPackages2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cboNameMatch As System.Windows.Forms.ComboBox
    Friend WithEvents txtNameFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A Windows.Forms.Timer raises Tick on the UI thread, so its handler can update controls
    ''' directly. It fires only while Enabled is True and the message loop is running.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDtsPackageReport2 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuDetailedReport2 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuCompleteDetailedReport2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBuyProgram As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUnlockProgram As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Value must stay between Minimum and Maximum; assigning outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmServers As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuExportSearchResults1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportSearchResults As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolBarButton14 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuViewResultsDetail As System.Windows.Forms.MenuItem
    Friend WithEvents cmResults As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The second ReportListView. Like lvServers, its events come from the custom type.
    ''' </summary>
    Friend WithEvents lvResults As ReportListView.ReportListView
    ''' <summary>
    ''' Tree view field declared alongside lvResults. Nothing here links the two, so any link comes
    ''' from code that fills them.
    ''' </summary>
    Friend WithEvents tvResults As System.Windows.Forms.TreeView
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents cboSearchType As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearchText As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefreshServers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportDtsPackages As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddDtsFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFilePath As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheckAll2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A LinkLabel raises LinkClicked, not only Click, so a handler for the link text must handle
    ''' that event.
    ''' </summary>
    Friend WithEvents llPasswords As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuUncheckAll2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenSelectedServer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddServer2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddListOfServers2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddFilePath2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddDtsFile2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveServerFromList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanForNewServers As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAddListOfServers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddServer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenSelected As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuUncheckAll As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuCheckAll As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Like the other WithEvents toolbar buttons, it has no Click of its own to handle. The ToolBar
    ''' raises ButtonClick with the pressed button in the event arguments.
    ''' </summary>
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
#End Region

End Class
