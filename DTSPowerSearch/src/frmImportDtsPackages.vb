''' <summary>
''' Imports DTS package files from a folder into a SQL Server picked from the main form's server
''' list. On load, servers are copied from mainForm.lvServers into the combo box, and their tag
''' arrays go into tags, which the selection handler reads to preset the authentication options. An
''' import collects .dts paths into fileNames, optionally recursing into subfolders. It then loads
''' and saves each package in turn while updating the status label and progress bar.
''' packagesImported counts successes across every run and is added to NbrPackagesImported when the
''' form closes.
''' </summary>
Public Class frmImportDtsPackages
    Inherits System.Windows.Forms.Form

    'acts as form reference
    Public mainForm As frmMain

    ''' <summary>
    ''' Counts packages saved since the form opened; it is never reset, so each run reports the
    ''' difference from its starting value.
    ''' </summary>
    Private packagesImported As Integer

    ''' <summary>
    ''' Maps a server name to the String() tag of its list item; when two items share a name only
    ''' the first tag is kept, though the combo box lists both.
    ''' </summary>
    Private tags As New Hashtable

    ''' <summary>
    ''' Filled by GetFileList, so it must be created before that call; ImportDtsPackages replaces it
    ''' for each run.
    ''' </summary>
    Private fileNames As ArrayList

    Private Sub frmImportDtsPackages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadServers()
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Private Sub LoadServers()
        Dim li As ListViewItem
        Dim field As String()
        For i As Integer = 0 To mainForm.lvServers.Items.Count - 1
            li = mainForm.lvServers.Items(i)
            field = CType(li.Tag, String())
            ' Only items whose fourth tag entry is empty are offered; a tag with fewer than four
            ' strings throws here and ends the load through HandleException.
            If field(3) = "" Then
                cboServers.Items.Add(li.Text)
                If Not tags.ContainsKey(li.Text) Then tags.Add(li.Text, li.Tag)
            End If
        Next
    End Sub

    Private Sub cboServers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboServers.SelectedIndexChanged
        Try
            ' A typed name that matches no entry leaves the authentication controls unchanged.
            If tags.ContainsKey(cboServers.Text) Then
                Dim field As String() = CType(tags.Item(cboServers.Text), String())
                ' An empty user id selects Windows authentication; setting Checked raises the
                ' radio button's CheckedChanged handler, which toggles the credential fields.
                If field(1) = "" Then
                    chkWindows.Checked = True
                Else
                    txtUserId.Text = field(1)
                    txtPassword.Text = field(2)
                    chkSqlServer.Checked = True
                End If
            End If

        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub
    Private Sub chkWindows_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWindows.CheckedChanged
        If CType(eventSender, RadioButton).Checked Then
            lblPassword.Enabled = False
            lblUserId.Enabled = False
            txtUserId.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub

    Private Sub chkSqlServer_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSqlServer.CheckedChanged
        If CType(eventSender, RadioButton).Checked Then
            lblPassword.Enabled = True
            lblUserId.Enabled = True
            txtUserId.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim fpos As Short
            Dim idlist As Integer
            Dim path As String
            Dim bi As BrowseInfo

            With bi
                .hWndOwner = Me.Handle.ToInt32
                .lpszTitle = "C:\"
                .ulFlags = 1
            End With

            idlist = SHBrowseForFolder(bi)
            ' SHBrowseForFolder returns zero when the dialog is cancelled, and the path typed stays.
            If idlist Then
                ' A null-filled buffer of 260 characters that SHGetPathFromIDList writes the path
                ' and a terminating null into.
                path = New String(Chr(0), 260)
                SHGetPathFromIDList(idlist, path)
                ' Frees the item list returned by the dialog once the path has been read from it.
                CoTaskMemFree(idlist)
                ' InStr is 1-based, so for "D:\Pkgs" followed by nulls fpos is 8 and Left keeps 7
                ' characters.
                fpos = InStr(path, Chr(0))
                If fpos Then
                    path = Microsoft.VisualBasic.Left(path, fpos - 1)
                End If
                txtPath.Text = path
            End If

        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ImportDtsPackages(ByVal filePath As String)
        fileNames = New ArrayList
        ' A folder that does not exist makes Directory.GetFiles throw, and the exception reaches
        ' HandleException in btnImport_Click.
        GetFileList(filePath)
        If fileNames.Count = 0 Then
            MsgBox("No .dts files found to import", MsgBoxStyle.Information, "No Files Found")
            Status("No .dts files found")
            Return
        End If
        ' Example: with 2 earlier successes and 3 files of which 1 fails, packagesImported ends at
        ' 4 and the status reads Imported 2.
        Dim importedBefore As Integer = packagesImported
        MouseBusy()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = fileNames.Count
        For n As Integer = 0 To fileNames.Count - 1
            Status("Importing " & (n + 1) & " of " & fileNames.Count)
            Dim fileName As String = CStr(fileNames(n))
            ' Value runs from 1 to Count, so the bar is full once the last file starts.
            ProgressBar1.Value = n + 1
            ImportDtsPackage(fileName)
        Next
        Status("Imported " & (packagesImported - importedBefore) & " DTS Packages")
        MouseNormal()
    End Sub

    Private Sub GetFileList(ByVal filePath As String)
        Dim f, sf As String
        Status("Reading " & filePath & "...")
        ' A folder's own files are added before its subfolders are searched, which gives a
        ' depth-first order.
        For Each f In IO.Directory.GetFiles(filePath, "*.dts")
            fileNames.Add(f)
        Next
        If chkImportSubfolders.Checked Then
            For Each sf In IO.Directory.GetDirectories(filePath)
                GetFileList(sf)
            Next
        End If
    End Sub

    Private Sub ImportDtsPackage(ByVal fileName As String)

        Dim p2 As DTS.Package2 = New DTS.Package2Class()
        Try
            ' Password_Needed and Other leave the method before the counter, so those files are
            ' skipped without a message.
            Select Case LoadDtsPackage(p2, fileName, "", "", "")
                Case LoadPackageResult.Password_Needed, LoadPackageResult.Other
                    Return
                Case LoadPackageResult.Success
                    ' With Windows checked, empty credentials and the trusted-connection flag are
                    ' passed; otherwise the typed user id and password are passed with the default
                    ' flag.
                    p2.SaveToSQLServer( _
                    cboServers.Text, _
                    IIf(chkWindows.Checked, "", txtUserId.Text), _
                    IIf(chkWindows.Checked, "", txtPassword.Text), _
                    IIf(chkWindows.Checked, DTS.DTSSQLServerStorageFlags.DTSSQLStgFlag_UseTrustedConnection, DTS.DTSSQLServerStorageFlags.DTSSQLStgFlag_Default), _
                    "", "", "", "", True)
            End Select
        Catch ex As Exception
            ' A failed save shows its message and is not counted, and the loop in
            ' ImportDtsPackages goes on with the next file.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Return
        End Try
        packagesImported += 1
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            If Trim(txtPath.Text) = "" Then
                MsgBox("Please enter file path which contains .dts files", MsgBoxStyle.Information, "No File Path Entered")
                txtPath.Focus()
                Return
            End If
            If Trim(cboServers.Text) = "" Then
                MsgBox("Please enter choose server to import the .dts files into", MsgBoxStyle.Information, "No Server Chosen")
                cboServers.Focus()
                Return
            End If
            ImportDtsPackages(txtPath.Text)
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Private Sub Status(ByRef msg As String)
        Me.lblStatus.Text = msg
        ' DoEvents repaints the label during the import loop; it also lets other clicks on the
        ' form be handled before the loop resumes.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub frmImportDtsPackages_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            ' Adds this form's total to NbrPackagesImported; any exception here is discarded.
            NbrPackagesImported = NbrPackagesImported + packagesImported
        Catch ex As Exception
        End Try
    End Sub

End Class
