' Exports DTS packages from the checked SQL Server entries of a list into one .dts file per
' package, under a folder per server. On load the list is filled from the main form's server list,
' and each item keeps that entry's Tag array of connection details. The path box and the check
' boxes keep each item's target-folder column in step. The export click walks the checked items
' and calls ExportServer for each one. ExportServer reads package names from msdb, filters them by
' creation date, loads each package and saves it to disk, then updates the item's count column and
' the progress bar. Closing the form adds this form's export count to the shared
' NbrPackagesExported total.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System
Imports DTS
Friend Class frmExportDtsPackages
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' While the DefInstance getter is building a form, m_InitializingDefInstance is True, so that
	''' new form becomes the default instance. Otherwise only the first instance of the start-up
	''' form type takes that role.
	''' </summary>
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmExportDtsPackages
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' Returns the shared default form, creating a new one when there is none or the old one is
	''' disposed; the flag is raised around New so the constructor registers it.
	''' </summary>
	Public Shared Property DefInstance() As frmExportDtsPackages
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmExportDtsPackages
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 

    'REFERENCE TO THE MAIN FORM
    Public mainForm As frmMain

    'NUMBER OF DTS PACKAGES EXPORTED DURING THIS EXPORT
    Private packagesExported As Integer

    'CLOSE FORM
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'USER WANTS TO START EXPORTING
    Private Sub btnExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExport.Click

        Try
            'ENSURE TARGET FOLDER EXISTS
            If Not DirExists(txtPath.Text) Then
                Me.CreateDir(txtPath.Text)
            End If

            'COUNT HOW MANY ITEMS ARE CHECKED
            Dim nbrChecked As Integer
            Dim i As Integer
            For i = 0 To lvServers.Items.Count - 1
                If lvServers.Items(i).Checked Then nbrChecked = nbrChecked + 1
            Next
            ' With nothing checked this returns before the buttons are disabled, so they stay
            ' usable.
            If nbrChecked = 0 Then Exit Sub
            ' No second export and no close while this one runs: Status lets their clicks through.
            btnExport.Enabled = False
            btnClose.Enabled = False

            'SET UP PROGRESSBAR
            Try
                With ProgressBar1
                    .Minimum = 0
                    ' Each checked server gets a 100-unit slot, which ExportServer fills package
                    ' by package.
                    .Maximum = nbrChecked * 100
                    .Value = 0
                End With
            Catch : End Try

            'PROCESS CHECKED ITEMS
            Dim li As ListViewItem
            For i = 0 To lvServers.Items.Count - 1
                li = lvServers.Items(i)
                If li.Checked Then ExportServer(li)
                Try
                    ' The value follows the item index, not the count of checked items. With three
                    ' items and only the third checked, Maximum starts at 100 and is raised to 200
                    ' and then 300 as i passes the unchecked items.
                    If ProgressBar1.Maximum < (i + 1) * 100 Then ProgressBar1.Maximum = (i + 1) * 100
                    ProgressBar1.Value = (i + 1) * 100
                Catch : End Try
            Next

            'DONE
            Status("Done Exporting")

        Catch ex As Exception
            HandleException(ex) 'TOP LEVEL PROC - DO NOT THROW ERROR
        End Try
        ' Runs after success or after a handled exception, so the buttons come back either way.
        btnExport.Enabled = True
        btnClose.Enabled = True

    End Sub

    'EXPORT DTS PACKAGES ASSOCIATED WITH 1 SERVER
    Private Sub ExportServer(ByRef l As System.Windows.Forms.ListViewItem)
        ' The item's Tag holds the user name at index 1 and the password at index 2; an empty user
        ' name selects integrated security. SubItems(1) holds the target folder and SubItems(2)
        ' the package count or error text.
        With l

            'SERVER THAT WE ARE EXPORTING FROM
            Dim server As String = .Text

            'PROGRESSBAR STATUS
            Status("Exporting DTS Packages from " & server)

            'SQL DETAILS
            Dim sqlDetails() As String = .Tag

            'SQL OBJECTS
            Dim cn As New SqlConnection("Data Source=" & server & ";Initial Catalog=msdb;" & IIf(sqlDetails(1) = "", "Integrated Security=SSPI;", "User Id=" & sqlDetails(1) & ";Password=" & sqlDetails(2) & ";"))
            Dim cmd As SqlCommand
            Dim dr As SqlDataReader
            Dim dtsName() As String
            Dim dtsCounter As Integer
            ' Starting progress value, so this server's packages add up to its 100-unit slot.
            Dim pro As Integer = Me.ProgressBar1.Value

            ' Names are stored from index 1, and index 0 is never used. When the counter reaches
            ' the upper bound the array grows by half: 100 to 150, then 225.
            ReDim dtsName(100)
            .SubItems(2).Text = "0"

            'OPEN CN
            Try
                cn.Open()
            Catch ex As Exception
                .SubItems(2).Text = "Can't Connect - " & Err.Description
                .BackColor = Color.Salmon
                Exit Sub
            End Try

            'GET A LIST OF THE PACKAGES
            Try
                cmd = New SqlCommand("EXEC sp_enum_dtspackages", cn)
                dr = cmd.ExecuteReader
            Catch ex As Exception
                .SubItems(2).Text = "Can't Execute sp_enum_dtspackages - " & Err.Description
                .BackColor = Color.Salmon
                cn.Close()
                Exit Sub
            End Try

            'EXPORT PACKAGES
            Try

                'READ PACKAGES FOUND IN MSDB
                dtsCounter = 0
                Dim packageCreateDate As Date
                Dim filterDate As Date
                ' Nothing as a Date is its minimum value, so every package passes the test when
                ' the filter is off.
                filterDate = Nothing
                If Me.chkDateFilter.Checked Then filterDate = Me.DateTimePicker1.Value
                Do While dr.Read
                    packageCreateDate = dr.GetDateTime(dr.GetOrdinal("createdate"))
                    If packageCreateDate >= filterDate Then
                        dtsCounter = dtsCounter + 1
                        dtsName(dtsCounter) = dr.GetString(dr.GetOrdinal("Name"))
                        If dtsCounter = UBound(dtsName) Then
                            ReDim Preserve dtsName(CInt(UBound(dtsName) * 1.5))
                        End If
                    End If
                Loop
                cn.Close()

                'ANY?
                If dtsCounter = 0 Then
                    .SubItems(2).Text = 0
                    Exit Sub
                End If

                If Not DirExists(.SubItems(1).Text) Then
                    If Not Me.CreateDir(.SubItems(1).Text) Then Exit Sub
                End If
                ' Trims the array so UBound equals the number of names kept; the loop below
                ' depends on this.
                ReDim Preserve dtsName(dtsCounter)
                For dtsCounter = 1 To UBound(dtsName)
                    Status("Exporting " & server & " - " & dtsName(dtsCounter))
                    Dim pkg As Package2 = New Package2Class
                    Try

                        ' The package is loaded with an empty user and password. Results Other and
                        ' Password_Needed skip the package.
                        Select Case LoadDtsPackage(pkg, server, "", "", dtsName(dtsCounter))
                            Case LoadPackageResult.Other
                                'GOT TO SKIP THIS ONE
                                Continue For
                            Case LoadPackageResult.Password_Needed
                                'GOT TO SKIP THIS ONE
                                Continue For
                            Case Else
                                ' An existing file is deleted before the save. A failed delete is
                                ' reported, but the save is still tried.
                                Dim targetName As String = .SubItems(1).Text & dtsName(dtsCounter)
                                'IF FILE ALREADY EXISTS, DELETE IT
                                Try
                                    If System.IO.File.Exists(targetName & ".dts") Then
                                        System.IO.File.Delete(targetName & ".dts")
                                    End If
                                Catch ex As Exception
                                    HandleException(ex) 'HANDLED HERE, DON'T THROW ERROR ON
                                End Try


                                'TRY TO SAVE LOCALLY
                                pkg.SaveToStorageFile(targetName & ".dts", "", "", "", True)
                        End Select
                    Catch ex As Exception
                        ' A failure on one package is shown and the loop goes on to the next
                        ' package.
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                        Continue For
                    End Try
                    ' A package skipped or failed above leaves out the count and the progress update.
                    packagesExported += 1
                    If Trim(.SubItems(2).Text) = "" Then
                        .SubItems(2).Text = "1"
                    Else
                        .SubItems(2).Text = CStr(CInt(.SubItems(2).Text) + 1)
                    End If
                    Try
                        ' Example: pro = 200 and four packages, so after the second package the
                        ' value is 200 + 100 * 2 / 4 = 250. Out-of-range values are ignored.
                        ProgressBar1.Value = pro + 100 * dtsCounter / UBound(dtsName)
                    Catch : End Try
                Next
            Catch ex As Exception
                ' Any other failure ends this server's export and closes the connection.
                MsgBox(Err.Source & " - " & Err.Description, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Error")
                cn.Close()
            End Try

            
        End With
    End Sub

    Private Sub Status(ByRef msg As String)
        lblStatus.Text = msg
        ' DoEvents repaints the label and processes pending input during the long export loop.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when the folder is made, or shows the error and returns False. The export click
    ''' ignores this result, but ExportServer stops the server on False.
    ''' </summary>
    Private Function CreateDir(ByRef path As String) As Boolean
        On Error GoTo ErrHandler
        Me.Status("Creating Folder " & path)
        MkDir(path)
        Return True

ErrHandler:     MsgBox("Error creating folder " & path & vbCrLf & Err.Description)
        Return False
    End Function

    'LOAD FORM
    Private Sub frmExportDtsPackages_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'CONFIGURE FORM
        Me.txtPath.Text = "C:\DTS\"
        ' mainForm must be set before the form loads, or this line fails.
        Me.lvServers.SmallImageList = mainForm.lvServers.SmallImageList

        'ADD SERVERS TO LISTVIEW, IF THE SERVERS ARE NOT REMOTE
        Dim i As Integer
        Dim l As System.Windows.Forms.ListViewItem
        Dim liTmp As System.Windows.Forms.ListViewItem
        Dim s() As String
        For i = 0 To mainForm.lvServers.Items.Count - 1
            liTmp = mainForm.lvServers.Items(i)
            s = liTmp.Tag
            ' Only entries whose fourth Tag element is empty are copied. The new item shares the
            ' same Tag array object.
            If s(3) = "" Then
                With Me.lvServers
                    l = .Items.Add(liTmp.Text, liTmp.ImageIndex)
                    l.SubItems.Add("")
                    l.SubItems.Add("")
                    l.Checked = liTmp.Checked
                    l.Tag = liTmp.Tag
                End With
            End If
        Next

        ' Sets the default filter date to this time yesterday.
        Me.DateTimePicker1.Value = DateAdd(DateInterval.Day, -1, Now)

        Me.lvServers.EnableColumnSorting()
        Me.lvServers.SetColors()

        PopulateTargetFolders()
    End Sub

    Private Sub PopulateTargetFolders()
        Dim targetPath As String = Me.txtPath.Text
        ' Example: "D:\Out" becomes "D:\Out\", and a checked server SRV1 then gets "D:\Out\SRV1\".
        If Not targetPath Like "*\" Then targetPath += "\"
        With Me.lvServers
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked Then
                    .Items(i).SubItems(1).Text = targetPath & .Items(i).Text & "\"
                Else
                    .Items(i).SubItems(1).Text = "*** Not Exported ***"
                End If
            Next
        End With
    End Sub

    Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click

        Dim i As Short
        Dim hlItem As Integer
        Dim folderPath As String
        Dim uBrowse As modBrowse.BrowseInfo
        With uBrowse
            ' The handle is cut to 32 bits to fit the BrowseInfo field. lpszTitle is only the
            ' dialog's title text.
            .hWndOwner = Me.Handle.ToInt32
            .lpszTitle = "C:\"
            .ulFlags = &H1
        End With

        hlItem = SHBrowseForFolder(uBrowse)

        ' Zero means the dialog was cancelled and the path is left unchanged.
        If hlItem Then

            folderPath = New String(Chr(0), 260)
            SHGetPathFromIDList(hlItem, folderPath)

            ' Free the block of memory.
            CoTaskMemFree(hlItem)

            i = InStr(folderPath, Chr(0))
            If i Then folderPath = Microsoft.VisualBasic.Left(folderPath, i - 1)
            ' Setting the text raises TextChanged, which rebuilds every target folder and adds the
            ' trailing backslash.
            Me.txtPath.Text = folderPath
        End If
    End Sub

    Private Sub txtPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPath.TextChanged
        PopulateTargetFolders()
    End Sub

    Private Sub lvServers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvServers.ItemCheck
        Try
            Dim targetPath As String = Me.txtPath.Text
            If Not targetPath Like "*\" Then targetPath += "\"
            With Me.lvServers
                Dim li As ListViewItem = .Items(e.Index)
                ' ItemCheck is raised before Checked changes, so this uses e.NewValue and not
                ' PopulateTargetFolders, which reads Checked.
                If e.NewValue = CheckState.Checked Then
                    li.SubItems(1).Text = targetPath & li.Text & "\"
                Else
                    li.SubItems(1).Text = "*** Not Exported ***"
                End If
            End With
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Private Sub frmExportDtsPackages_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' packagesExported builds up over every export run in this form instance, so it is
            ' added to the shared total once, on close.
            NbrPackagesExported += Me.packagesExported
        Catch ex As Exception
            ' DON'T POP UP ERROR BOX AT THIS POINT
        End Try
    End Sub

    Private Sub chkDateFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDateFilter.CheckedChanged
        ' The picker is enabled only while the filter is on; ExportServer reads the checkbox, not
        ' the picker's state.
        If Me.chkDateFilter.Checked Then
            Me.DateTimePicker1.Enabled = True
        Else
            Me.DateTimePicker1.Enabled = False
        End If
    End Sub
End Class
