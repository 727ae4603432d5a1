Option Explicit On 
Option Strict On
Imports System.IO
Imports System.Windows.Forms.Cursor
Imports System.Windows.Forms.Cursors
Imports System.Text.RegularExpressions


''' <summary>
''' Shared helpers for the rest of the program: file reading and writing, cursor state, error
''' dialogs, opening addresses, pattern checking, a reversible character transform and the
''' password-aware package loader.
''' </summary>
Module modMain

    Public Program As String = "DTS Power Search"

    ''' <summary>
    ''' One search hit: the server, package and object where a matching property was found, the
    ''' property's name and value, and the index of the icon shown beside it.
    ''' </summary>
    Public Structure SearchResult
        Dim server As String
        Dim DTSPackage As String
        Dim ObjectType As String
        Dim ObjectName As String
        Dim PropertyName As String
        Dim PropertyValue As String
        Dim SmallIcon As Short
    End Structure

    ''' <summary>
    ''' Cached result of DetermineIfTrialVersion; it holds the Boolean default False until that sub
    ''' runs.
    ''' </summary>
    Public IsTrialVersion As Boolean

    ''' <summary>
    ''' Icon indexes, one per kind of searched item.
    ''' </summary>
    Public Const WORLD_ICON As Integer = 10
    Public Const SERVER_ICON As Integer = 11
    Public Const DTS_PACKAGE_ICON As Integer = 16
    Public Const CONNECTION_ICON As Integer = 15
    Public Const PROPERTY_ICON As Integer = 13
    Public Const TASK_ICON As Integer = 9
    Public Const GLOBAL_VARIABLE_ICON As Integer = 18
    Public Const STEP_ICON As Integer = 17
    Public Const FILE_ICON As Integer = 2
    Public Const FILE_PATH_ICON As Integer = 8

    Public Const TrialDays As Integer = 15

    Public Const ProgramVersion As String = "1.09"

    ''' <summary>
    ''' Passwords that LoadDtsPackage tries in turn before prompting. It is rebuilt from the
    ''' Passwords setting by splitting on CR-LF, and it must be assigned before LoadDtsPackage
    ''' reaches its For Each, which throws on a Nothing array.
    ''' </summary>
    Public PackagePasswords() As String

    Public Function DirExists(ByRef DirName As String) As Boolean
        On Error GoTo ErrHandler

        ' GetAttr raises an error for a path that does not exist, and the On Error handler turns
        ' that into False. For an existing file the Directory bit (16) is clear, so the result is
        ' also False.
        Return (CInt(GetAttr(DirName)) And FileAttribute.Directory) <> 0

ErrHandler:
        DirExists = False
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the whole file as one string. On any failure it shows the exception dialog and
    ''' returns an empty string, so a caller cannot tell a failed read from an empty file.
    ''' </summary>
    Public Function ReadFile(ByRef fileName As String) As String
        Try
            Dim fileReader As StreamReader
            fileReader = New StreamReader(fileName)
            Dim s As String = fileReader.ReadToEnd()
            fileReader.Close()
            Return s
        Catch ex As Exception
            HandleException(ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Replaces the file's contents, creating the file if needed. WriteLine adds a trailing line
    ''' break, so writing 'abc' leaves 'abc' plus CR-LF on disk. Failures are reported through
    ''' HandleException, not rethrown.
    ''' </summary>
    Public Sub WriteFile(ByRef fileName As String, ByRef contents As String)
        Try
            Dim fileWriter As StreamWriter
            fileWriter = New StreamWriter(fileName)
            fileWriter.WriteLine(contents)
            fileWriter.Close()
        Catch ex As Exception
            HandleException(ex)
        End Try
    End Sub

    Public Sub MouseBusy()
        Current = WaitCursor
        ' DoEvents lets the cursor change appear before the caller starts work that blocks the
        ' message loop.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub MouseNormal()
        Current = [Default]
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the purchase page in the default handler through ShowUrl.
    ''' </summary>
    Public Sub BuyProgram()
        ShowUrl("http://www.regnow.com/softsell/nph-softsell.cgi?item=11360-4")
    End Sub

    ''' <summary>
    ''' Copies the registry-backed Registered setting into IsTrialVersion, so later checks read the
    ''' cached flag instead of the registry. Call it again after Registered changes.
    ''' </summary>
    Public Sub DetermineIfTrialVersion()
        If Registered Then
            IsTrialVersion = False
        Else
            IsTrialVersion = True
        End If
    End Sub

    Public Sub ShowUrl(ByVal url As String)
        ' Mono hands no document or address to the desktop itself: xdg-open does, given a native path.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The argument is quoted so that a path with spaces reaches xdg-open as one argument.
            ' Backslashes become the platform separator, so 'docs\help.htm' becomes
            ' 'docs/help.htm'.
            System.Diagnostics.Process.Start("xdg-open", """" & url.Replace("\", IO.Path.DirectorySeparatorChar) & """")
        Else
            System.Diagnostics.Process.Start(url)
        End If
    End Sub

    Public Function TestRegularExpression(ByRef searchString As String) As Boolean
        Try
            ' Checks a pattern by matching it once against a dummy input with the current
            ' RegexOptions. An invalid pattern, or a flag combination Regex rejects (such as
            ' ECMAScript with Singleline), throws and gives False. The pattern is trimmed first,
            ' so leading and trailing spaces are not tested.
            Regex.IsMatch("a", Trim(searchString), RegexOptions)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub HandleException(ByVal ex As Exception)
        ' Restores the normal cursor first, so the dialog does not appear under a wait cursor left
        ' by MouseBusy. ex.ToString includes the stack trace.
        MouseNormal()
        MsgBox(ex.ToString, MsgBoxStyle.OkOnly, "Exception")
    End Sub

    Public Function SimpleCrypt(ByVal Text As String) As String
        Dim i As Integer
        Dim c As String
        For i = 1 To Len(Text)
            ' Moves each character's code between the lower and upper halves of 0-255: 'A' (65)
            ' becomes 193 and 193 becomes 65. A second pass therefore restores such characters,
            ' which is how the Servers and Passwords settings read back what they stored.
            If Asc(Mid(Text, i, 1)) < 128 Then
                c = CStr(CInt(CInt(Asc(Mid(Text, i, 1))) + 128))
            ElseIf Asc(Mid(Text, i, 1)) > 128 Then
                c = CStr(CInt(CInt(Asc(Mid(Text, i, 1))) - 128))
            End If
            ' Mid used as a statement replaces the character at position i inside the local copy
            ' of Text.
            Mid(Text, i, 1) = Chr(CInt(CInt(c)))
        Next i
        Return Text
    End Function

#Region "Loading DTS Packages"

    ''' <summary>
    ''' Password_Needed means another password may still work. Other means the failure is unrelated
    ''' to passwords, and LoadDtsPackage stops as soon as it sees it.
    ''' </summary>
    Public Enum LoadPackageResult
        Success = 0
        Password_Needed = (Success + 1)
        Other = (Password_Needed + 1)
    End Enum

    Private Function LoadPackageFromSqlServer(ByVal pkg As DTS.Package2, ByVal server As String, _
                             ByVal packageGuid As String, ByVal packageVersionGuid As String, ByVal packageName As String, Optional ByVal packagePassword As String = "") As LoadPackageResult
        Try

            ' Connects with Windows authentication, so the login and password arguments stay
            ' empty. packagePassword is the package's own password and is empty on the first
            ' attempt.
            pkg.LoadFromSQLServer _
            (server, "", "", DTS.DTSSQLServerStorageFlags.DTSSQLStgFlag_UseTrustedConnection, packagePassword, packageGuid, packageVersionGuid, packageName, "")

            Dim probedName As String
            Try
                ' A package protected by an owner password can load yet refuse property access.
                ' Reading Name probes for that and maps the failure to Password_Needed.
                probedName = pkg.Name
            Catch ex As Exception
                Return LoadPackageResult.Password_Needed
            End Try

            Return LoadPackageResult.Success

        Catch ex As Exception

            ' The password cases are recognised only by this exact English message text. Any other
            ' wording, including a translated message, falls through to Other.
            If ex.Message = "Cannot load encrypted package without a password." Then
                Return LoadPackageResult.Password_Needed
            End If

            If ex.Message = "Access to package properties requires entry of package owner password." Then
                Return LoadPackageResult.Password_Needed
            End If

            Return LoadPackageResult.Other
        End Try
    End Function

    ''' <summary>
    ''' Same contract as LoadPackageFromSqlServer, for a storage file. Only the encrypted-package
    ''' message is matched here, and the owner-password case is left to the Name probe.
    ''' </summary>
    Private Function LoadPackageFromFile(ByVal pkg As DTS.Package2, ByVal fileName As String, Optional ByVal packagePassword As String = "") As LoadPackageResult
        Try
            pkg.LoadFromStorageFile(fileName, packagePassword, "", "", "", "")

            Dim probedName As String
            Try
                probedName = pkg.Name
            Catch ex As Exception
                Return LoadPackageResult.Password_Needed
            End Try

            Return LoadPackageResult.Success

        Catch ex As Exception

            If ex.Message = "Cannot load encrypted package without a password." Then
                Return LoadPackageResult.Password_Needed
            End If

            Return LoadPackageResult.Other
        End Try
    End Function

    Private Function LoadPackage(ByVal pkg As DTS.Package2, ByVal serverFileName As String, Optional ByVal packageGuid As String = "", Optional ByVal packageVersionGuid As String = "", Optional ByVal packageName As String = "", Optional ByVal packagePassword As String = "") As LoadPackageResult
        ' An empty packageName selects a file load, where serverFileName is a file path. Otherwise
        ' serverFileName is a server name, and the two GUIDs pick the package and its version.
        If packageName = "" Then
            Return LoadPackageFromFile(pkg, serverFileName, packagePassword)
        Else
            Return LoadPackageFromSqlServer(pkg, serverFileName, packageGuid, packageVersionGuid, packageName, packagePassword)
        End If
    End Function

    ''' <summary>
    ''' Loads pkg with passwords in escalating order: none, then each saved password, then passwords
    ''' typed by the user. It returns Success once any attempt works, and Other as soon as an
    ''' attempt fails for a non-password reason. It returns Password_Needed when the saved list is
    ''' exhausted and prompting is skipped or cancelled.
    ''' </summary>
    Public Function LoadDtsPackage(ByVal pkg As DTS.Package2, ByVal serverFileName As String, Optional ByVal packageGuid As String = "", Optional ByVal packageVersionGuid As String = "", Optional ByVal packageName As String = "") As LoadPackageResult
        Select Case LoadPackage(pkg, serverFileName, packageGuid, packageVersionGuid, packageName)
            Case LoadPackageResult.Success
                Return LoadPackageResult.Success

            Case LoadPackageResult.Password_Needed
                Dim password As String
                For Each password In PackagePasswords
                    ' A Password_Needed result matches no case, so the loop moves on to the next
                    ' saved password.
                    Select Case LoadPackage(pkg, serverFileName, packageGuid, packageVersionGuid, packageName, password)
                        Case LoadPackageResult.Success
                            Return LoadPackageResult.Success
                        Case LoadPackageResult.Other
                            Return LoadPackageResult.Other
                    End Select
                Next password

                ' The test ignores case. With the default PasswordOption ('Skip package') it
                ' matches, so the user is never prompted until that setting changes.
                If PasswordOption.ToUpper Like "SKIP*" Then
                    Return LoadPackageResult.Password_Needed
                End If

                ' Keeps prompting until a password works, a load fails for another reason, or the
                ' dialog reports that no password should be tried.
                Do
                    Dim frm As New frmEnterPassword
                    ' The dialog names the package, or the file path when loading from a file.
                    frm.PackageName = CStr(IIf(packageName = "", serverFileName, packageName))
                    frm.ShowDialog()
                    If frmEnterPassword.TryPassword = False Then
                        Return LoadPackageResult.Password_Needed
                    End If

                    Select Case LoadPackage(pkg, serverFileName, packageGuid, packageVersionGuid, packageName, frmEnterPassword.Password)
                        Case LoadPackageResult.Success
                            Exit Do

                        Case LoadPackageResult.Other
                            Return LoadPackageResult.Other
                    End Select
                Loop

                'If we got this far, we must have succeeded!

                If MsgBox("Password worked!  Would you like to add this password to your list of passwords to try when opening packages?", _
                                            MsgBoxStyle.YesNo, "Add to Password List?") = MsgBoxResult.Yes Then
                    ' Appends the new password on its own CR-LF line, so 'a' plus 'b' stores 'a'
                    ' CR-LF 'b'; an empty list stores only the new password. It then re-splits the
                    ' list so the next load tries it.
                    Passwords = CStr(IIf(Passwords = "", "", Passwords & vbCrLf)) & frmEnterPassword.Password
                    PackagePasswords = Split(Passwords, vbCrLf)
                End If

                Return LoadPackageResult.Success

            Case LoadPackageResult.Other
                Return LoadPackageResult.Other

        End Select

    End Function

#End Region

End Module
