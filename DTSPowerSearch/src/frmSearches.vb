Imports Jet.OleDb

''' <summary>
''' Lists the saved searches and opens one: the search, its source list and its results are
''' read back from the database into mainForm, which the caller sets before showing the dialog.
''' </summary>
Public Class frmSearches
    Inherits System.Windows.Forms.Form
    Public mainForm As frmMain

    Private Sub frmSearches_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ExecuteSelect has already shown its error and returns Nothing when the select fails.
        Dim rows As ArrayList = ExecuteSelect("select SearchID, SearchName, SearchText, SearchType, DateModified from search order by SearchName")
        Dim h As Hashtable
        Dim l As ListViewItem
        If Not rows Is Nothing Then
            For Each h In rows
                l = lvSearches.Items.Add(CStr(h.Item("SearchName")))
                l.SubItems.Add(CStr(h.Item("SearchText")))
                l.SubItems.Add(CStr(h.Item("SearchType")))
                l.SubItems.Add(CStr(h.Item("DateModified")))
                l.Tag = h
            Next
        End If
        ' The caller set the busy cursor before opening the dialog.
        MouseNormal()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOpen.Click
        OpenSearch()
    End Sub

    Private Sub lvSearches_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvSearches.DoubleClick
        OpenSearch()
    End Sub

    ''' <summary>
    ''' Restores what SaveSearch stored: the name, search text and type, the source rows and the
    ''' result rows in their saved order, SearchResults and the tree rebuilt from the result rows.
    ''' </summary>
    Private Sub OpenSearch()
        If lvSearches.SelectedItems.Count = 0 Then
            MsgBox("Please select a search to open", MsgBoxStyle.Information, "No Search Selected")
            Exit Sub
        End If
        Try
            MouseBusy()
            Dim h As Hashtable = CType(lvSearches.SelectedItems(0).Tag, Hashtable)
            Dim dr As OleDbDataReader
            Dim l As ListViewItem
            Dim i As Integer
            With mainForm
                .searchName = CStr(h.Item("SearchName"))
                .cboSearchText.Text = CStr(h.Item("SearchText"))
                .cboSearchType.Text = CStr(h.Item("SearchType"))

                .lvServers.Items.Clear()
                dr = SelectRows("select checked, servername, totalpackages, matchingpackages, [option], tag1, tag2, tag3, icon from server where searchid=? order by sortorder", h.Item("SearchID"))
                While dr.Read()
                    l = .lvServers.Items.Add(CStr(dr.GetValue(1)), CInt(dr.GetValue(8)))
                    l.Checked = CBool(dr.GetValue(0))
                    For i = 2 To 4
                        l.SubItems.Add(CStr(dr.GetValue(i)))
                    Next
                    ' The Tag is a String(3) with the saved tags in elements 1 to 3.
                    l.Tag = New String() {Nothing, CStr(dr.GetValue(5)), CStr(dr.GetValue(6)), CStr(dr.GetValue(7))}
                End While
                dr.Close()

                .lvResults.Items.Clear()
                .SearchResults = New ArrayList
                dr = SelectRows("select servername, dtspackage, objecttype, objectname, propertyname, propertyvalue, icon from searchresult where searchid=? order by sortorder", h.Item("SearchID"))
                While dr.Read()
                    l = .lvResults.Items.Add(CStr(dr.GetValue(0)), CInt(dr.GetValue(6)))
                    For i = 1 To 5
                        l.SubItems.Add(CStr(dr.GetValue(i)))
                    Next
                    .AddToSearchResults(l)
                End While
                dr.Close()

                .PopulateNodes()
                .lvServers.SetColors()
                .lvResults.SetColors()
            End With
            MouseNormal()
            Me.Close()
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Private Function SelectRows(ByVal sql As String, ByVal searchID As Object) As OleDbDataReader
        Dim cmd As New OleDbCommand(sql, con)
        cmd.Parameters.AddWithValue("searchid", searchID)
        Return cmd.ExecuteReader()
    End Function
End Class
