''' <summary>
''' The shell folder picker behind the Browse buttons of the Add File Path, import and export
''' dialogs. The title goes to the shell as an ANSI string that lives for the call. These are
''' Windows DLLs: where they are missing the Browse buttons fail, and a path typed into the text
''' box works as usual.
''' </summary>
Module modBrowse

    Public Structure BrowseInfo
        Public hWndOwner As Integer
        Public pIDLRoot As Integer
        Public pszDisplayName As Integer
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> Public lpszTitle As String
        Public ulFlags As Integer
        Public lpfnCallback As Integer
        Public lParam As Integer
        Public iImage As Integer
    End Structure
    Public Declare Function SHBrowseForFolder Lib "shell32" (ByRef lpbi As BrowseInfo) As Int32
    Public Declare Function SHGetPathFromIDList Lib "shell32" (ByVal pidList As Int32, ByVal lpBuffer As String) As Int32
    Public Declare Sub CoTaskMemFree Lib "ole32.dll" (ByVal hMem As Int32)

End Module
