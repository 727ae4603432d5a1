''' <summary>
''' Opens the main form as a user finds it on a later start: the licence agreed on the first run,
''' the trial screen answered with Continue. No scan for servers, so tests see only their sources.
''' </summary>
Public Module Session

    Public Function OpenMain() As frmMain
        modSettings.LicenseAgreed = True
        modSettings.ScanForServers = False
        modSettings.Servers = ""
        Ui.Answer("Continue")
        Dim main As New frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>A source row as Add File Path or Add .dts File leaves it.</summary>
    Public Function AddSource(main As frmMain, path As String, kind As String) As ListViewItem
        Dim item = main.lvServers.Items.Add(path, If(kind = "D", modMain.FILE_ICON, modMain.FILE_PATH_ICON))
        item.SubItems.Add("")
        item.SubItems.Add("")
        item.SubItems.Add("")
        item.Tag = New String() {Nothing, Nothing, Nothing, kind}
        item.Checked = True
        Return item
    End Function

    ''' <summary>Types the text, picks the search type and clicks Search.</summary>
    Public Sub Search(main As frmMain, text As String, Optional type As String = "Plain text")
        main.cboSearchText.Text = text
        main.cboSearchType.Text = type
        main.btnSearch.PerformClick()
    End Sub

    ''' <summary>The folder of sample packages copied beside the tests.</summary>
    Public ReadOnly Property Packages As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "packages")
        End Get
    End Property

End Module
