''' <summary>
''' Dialog for adding a file-path entry to the main form's server list view, or for editing one,
''' with a folder browser and a "search subfolders" check box. The caller sets mainForm, isEdit and,
''' when editing, listItem before showing it. Load copies the edited item's text and tag into the
''' controls. OK writes the path, blank count columns and the subfolder option back to the item,
''' then refreshes the list's colours.
''' </summary>
Friend Class frmAddFilePath
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must be set before OK is clicked, because both modes use its lvServers list.
    ''' </summary>
    Public mainForm As frmMain
    Public isEdit As Boolean
    ''' <summary>
    ''' Required when isEdit is True, since both Load and OK read and change this item.
    ''' </summary>
    Public listItem As ListViewItem

    Public Sub New()
        MyBase.New()
        ' Registers this instance as the shared default when DefInstance is creating it, or when
        ' this form is the program's start-up type.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If the entry point or its declaring type cannot be read, the exception is
                ' swallowed and no default instance is set.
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
    Private Shared m_vb6FormDefInstance As frmAddFilePath
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmAddFilePath
        Get
            ' A closed and disposed default is replaced, so its fields start again at their
            ' defaults.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAddFilePath()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAddFilePath)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

#Region "Browse folder"
    Private Const BIF_RETURNONLYFSDIRS As Short = 1
    Private Const MAX_PATH As Short = 260

    Private Sub btnBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBrowse.Click
        Dim lpIDList As Integer
        Dim sBuffer As String
        Dim iNull As Short
        Dim udtBI As BrowseInfo

        With udtBI
            .hWndOwner = Me.Handle.ToInt32()
            .lpszTitle = "C:\"
            .ulFlags = BIF_RETURNONLYFSDIRS
        End With

        ' A zero result means the user cancelled, which leaves txtPath unchanged.
        lpIDList = SHBrowseForFolder(udtBI)

        If lpIDList Then
            ' The buffer is preallocated to MAX_PATH null characters for the API to write into,
            ' and the shell-allocated ID list is then released with CoTaskMemFree.
            sBuffer = New String(vbNullChar, MAX_PATH)
            SHGetPathFromIDList(lpIDList, sBuffer)
            CoTaskMemFree(lpIDList)

            ' Cuts the path at the first null; for "C:\Data" followed by nulls, InStr returns 8
            ' and Left keeps 7 characters.
            iNull = CShort(InStr(sBuffer, vbNullChar))

            If iNull Then
                sBuffer = Microsoft.VisualBasic.Left(sBuffer, iNull - 1)
            End If
            Me.txtPath.Text = sBuffer
        End If
    End Sub
#End Region

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' A blank or whitespace-only path is rejected and the dialog stays open.
        If Trim(txtPath.Text) = "" Then
            MsgBox("Please enter file path", MsgBoxStyle.Critical, "No File Path Entered")
            Exit Sub
        End If
        Dim listViewItem As ListViewItem
        If isEdit Then
            listViewItem = listItem
            listViewItem.Text = Trim(txtPath.Text)
        Else
            listViewItem = mainForm.lvServers.Items.Add(Trim(txtPath.Text), FILE_PATH_ICON)
        End If
        ' Tag: element 3 is "F" for the folder only or "FS" to search its subfolders too.
        Dim sarray(3) As String
        ' Editing assumes the item already has subitems 1 to 3. Adding builds them in the order
        ' total packages, matching packages, then the options column.
        If isEdit Then
            ' Clears both count columns, so results from an earlier search don't stay beside the
            ' changed path.
            listViewItem.SubItems(1).Text = ""
            listViewItem.SubItems(2).Text = ""
        Else
            listViewItem.SubItems.Add("") 'total DTS packages
            listViewItem.SubItems.Add("") 'matching DTS packages
        End If
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            If isEdit Then
                listViewItem.SubItems(3).Text = "Search Subfolders"
            Else
                listViewItem.SubItems.Add("Search Subfolders")
            End If
            sarray(3) = "FS"
        Else
            If isEdit Then
                listViewItem.SubItems(3).Text = ""
            Else
                listViewItem.SubItems.Add("")
            End If
            sarray(3) = "F"
        End If
        ' Only element 3 of the four-element array is set. Elements 0 to 2 stay Nothing, and in
        ' edit mode any earlier tag is replaced.
        listViewItem.Tag = sarray
        mainForm.lvServers.SetColors()
        Me.Close()
    End Sub

    Private Sub frmAddFilePath_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If isEdit Then
            Me.Text = "Edit File Path"
            txtPath.Text = listItem.Text
            ' Assumes the tag is a string array with at least four elements, as OK stores it.
            Dim strarray() As String = listItem.Tag
            If strarray(3) = "FS" Then
                Check1.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If
    End Sub
End Class
