' Runs the search over DTS packages, which come either from .dts files or from the packages listed
' in a server's msdb, and shows the matches as a result list and a tree. SearchFile and
' SearchServer load each package through LoadDtsPackage and pass it to SearchDTSPackage.
' SearchDTSPackage walks the connections, properties, tasks, global variables and steps, and hands
' each object's property collection to SearchProperties. SearchProperties tests every property
' value with SearchMatch, adds a lvResults row and a SearchResult entry for each hit, and recurses
' into nested property collections. The flags stopPressed and maxSearchResultsReached and the
' stats counters are shared across these methods, and PopulateNodes later groups the rows into a
' tree with the Count*Matches helpers.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Module Variables"

    'These variables used for stats display

#End Region

#Region "Search Subroutines"

    '******************************************************************************
    'SearchFile
    '******************************************************************************
    Private Function SearchFile(ByVal fileName As String, _
                                ByVal searchString As String, _
                                ByVal searchType As SearchTypeEnum, _
                                ByVal l As ListViewItem) As Long

        ' Returns the match count for one package file. When the name is excluded or the package
        ' can't be loaded, the function exits before its Long result is assigned, so Visual Basic
        ' returns 0.
        Dim NewPackage As DTS.Package2
        Dim tempPackageName As String
        Dim numMatches As Integer
        Dim fileMatches As Long

        Status("Searching " & fileName)

        fileMatches = 0

        ' A ".dts" file is checked by its name alone, as in a folder search, e.g.
        ' "C:\pkgs\Load.dts" is checked as "Load". Any other name is checked whole.
        If fileName.ToUpper Like "*.DTS" Then
            tempPackageName = Path.GetFileNameWithoutExtension(fileName)
        Else
            tempPackageName = fileName
        End If

        'skip package if it isn't in the include list
        If Not DTSPackageNameMatch(tempPackageName) Then
            ' An excluded package returns here before either sub-item of the row is touched.
            Exit Function
        End If

        ' Sub-item 2 is cleared before the load, so a file that fails to load shows blank rather
        ' than an earlier value. Sub-item 1 shows one package, because a file holds one.
        l.SubItems(2).Text = ""

        l.SubItems(1).Text = "1"

        'Load the package
        NewPackage = New DTS.Package2
        ' The file path goes where SearchServer passes the server name, and the three slots that
        ' SearchServer fills with ids and a name are left empty. Both failure results return 0
        ' from here.
        Select Case LoadDtsPackage(NewPackage, _
                                   fileName, _
                                   "", _
                                   "", _
                                   "")
            Case LoadPackageResult.Other
                Exit Function
            Case LoadPackageResult.Password_Needed
                Exit Function
        End Select


        ' DoEvents lets the form repaint and handle a Stop click before the package is walked.
        Application.DoEvents()

        'Search the package
        numMatches = CInt(SearchDTSPackage(fileName, searchString, searchType, NewPackage))
        fileMatches = fileMatches + numMatches

        ' Sub-item 2 only flags whether the file matched at all, as "1" or "0". It is not the
        ' match count.
        If numMatches > 0 Then
            l.SubItems(2).Text = "1"
        Else
            l.SubItems(2).Text = "0"
        End If

        Return fileMatches

    End Function

    '******************************************************************************
    'SearchDTSPackage
    '******************************************************************************
    Private Function SearchDTSPackage(ByVal server As String, _
                                      ByVal searchString As String, _
                                      ByVal searchType As SearchTypeEnum, _
                                      ByVal pkg As DTS.Package2) As Long
        'updates global variables for stats at bottom of this function

        Dim ctn As DTS.Connection2
        ' Searches the five object collections of one loaded package in a fixed order and returns
        ' the summed matches. Each object adds one to objectsSearched whether or not it matched.
        Dim tsk As DTS.Task
        Dim stp As DTS.Step
        Dim gbv As DTS.GlobalVariable
        Dim prp As DTS.Property
        ' The package name is read once and labels every row this package produces.
        Dim DtsPackageName As String = pkg.Name
        Dim numMatches As Long

        Status("Searching " & server & " - " & DtsPackageName)

        '*** Connections ***************************
        For Each ctn In pkg.Connections
            ' The stop flag and the result cap are checked before each object, not inside it. Once
            ' either is set, all remaining collections are skipped by jumping straight to the
            ' stats update.
            If stopPressed Or maxSearchResultsReached Then
                GoTo ExitWithoutDoEvents
            End If
            numMatches = numMatches + SearchProperties(server, _
                                                       searchString, _
                                                       searchType, _
                                                       DtsPackageName, _
                                                       "Connection", _
                                                       ctn.Name, _
                                                       ctn.Properties, _
                                                       CONNECTION_ICON)
            objectsSearched = objectsSearched + 1
        Next

        '*** Property **************************
        For Each prp In pkg.Properties
            If stopPressed Or maxSearchResultsReached Then
                GoTo ExitWithoutDoEvents
            End If
            ' Each package-level property is passed with its own Properties collection, so its
            ' sub-properties are what gets searched.
            numMatches = numMatches + SearchProperties(server, _
                                                       searchString, _
                                                       searchType, _
                                                       DtsPackageName, _
                                                       "Property", _
                                                       prp.Name, _
                                                       prp.Properties, _
                                                       PROPERTY_ICON)
            objectsSearched = objectsSearched + 1
        Next

        '*** Tasks ******************************
        For Each tsk In pkg.Tasks
            If stopPressed Or maxSearchResultsReached Then
                GoTo ExitWithoutDoEvents
            End If
            numMatches = numMatches + SearchProperties(server, _
                                                       searchString, _
                                                       searchType, _
                                                       DtsPackageName, _
                                                       "Task", _
                                                       tsk.Name, _
                                                       tsk.Properties, _
                                                       TASK_ICON)
            objectsSearched = objectsSearched + 1
        Next

        '*** Global Variables ******************************
        For Each gbv In pkg.GlobalVariables
            If stopPressed Or maxSearchResultsReached Then
                GoTo ExitWithoutDoEvents
            End If
            numMatches = numMatches + SearchProperties(server, _
                                                       searchString, _
                                                       searchType, _
                                                       DtsPackageName, _
                                                       "Global Variable", _
                                                       gbv.Name, _
                                                       gbv.Properties, _
                                                       GLOBAL_VARIABLE_ICON)
            objectsSearched = objectsSearched + 1
        Next

        '*** Steps ******************************
        For Each stp In pkg.Steps
            If stopPressed Or maxSearchResultsReached Then
                GoTo ExitWithoutDoEvents
            End If
            numMatches = numMatches + SearchProperties(server, _
                                                       searchString, _
                                                       searchType, _
                                                       DtsPackageName, _
                                                       "Step", _
                                                       stp.Name, _
                                                       stp.Properties, _
                                                       STEP_ICON)
            objectsSearched = objectsSearched + 1
        Next

        'Occurs if user presses Stop button or max search results is reached
ExitWithoutDoEvents:

        ' The normal path and the early jumps both arrive here, so a stopped package still counts
        ' as searched and its partial matches are still added to matchesFound.
        dtsPackagesSearched = dtsPackagesSearched + 1
        matchesFound = matchesFound + CInt(numMatches)

        Return numMatches

    End Function

    '******************************************************************************
    'SearchProperties
    '******************************************************************************
    Private Function SearchProperties(ByVal server As String, _
                                      ByVal searchString As String, _
                                      ByVal searchType As SearchTypeEnum, _
                                      ByVal dtsPackageName As String, _
                                      ByVal ObjectType As String, _
                                      ByVal ObjectName As String, _
                                      ByVal properties As DTS.Properties, _
                                      ByVal SmallIcon As Integer) As Long

        ' Returns the matches found in this collection and in every nested collection it recurses
        ' into. Each hit also adds a result row as soon as it is found.
        Dim numMatches As Long
        Dim l As ListViewItem
        Dim prp As DTS.Property

        For Each prp In properties
            ' Only the stop flag is checked for each property. The result cap is checked after a
            ' nested call returns and once more at the end.
            If stopPressed Then GoTo ExitWithoutDoEvents

            ' This is counted before the value checks, so properties skipped for a Nothing or
            ' unconvertible value still count as searched.
            propertiesSearched = propertiesSearched + 1

            Dim PropertyContents As String

            Try
                ' Reading Value can throw for some properties. A Nothing value and an exception
                ' both jump to NextProperty, which also skips the nested search for that property.
                If prp.Value Is Nothing Then
                    GoTo NextProperty  'Skip to next iteration of loop
                End If
            Catch e As Exception
                'Because property is a nothing item, so skip to next iteration of loop
                GoTo NextProperty
            End Try


            PropertyContents = ""
            Try
                ' CStr throws for values with no string form. Those properties are skipped along
                ' with any nested properties they have.
                PropertyContents = CStr(prp.Value)
            Catch e As Exception
                GoTo NextProperty
            End Try

            If SearchMatch(PropertyContents, searchString, searchType) Then

                ' numMatches feeds the sum returned to the caller, while totalMatches is the
                ' running total for the whole search that is checked against MaxSearchResults.
                numMatches = numMatches + 1
                totalMatches = totalMatches + 1

                ' The column order here is server, package, object type, object name, property
                ' name and value. AddToSearchResults and PopulateNodes read these back by sub-item
                ' index 1 to 5.
                l = lvResults.Items.Add(server)
                l.SubItems.Add(dtsPackageName)
                l.SubItems.Add(ObjectType)
                l.SubItems.Add(ObjectName)
                l.SubItems.Add(prp.Name)
                l.SubItems.Add(CStr(prp.Value))
                ' The image index carries the icon for the object kind, and PopulateNodes reuses
                ' it for the object type node.
                l.ImageIndex = SmallIcon
                AddToSearchResults(l)

            End If


            'Added in V. 3.3 to search through property trees.
            If Not prp.Properties Is Nothing Then
                If prp.Properties.Count > 0 Then
                    ' Any exception from reading the nested items or from the recursive search is
                    ' swallowed, and the loop goes on to the next property. Matches recorded
                    ' inside a call that throws are not added to numMatches here, but their rows
                    ' and their totalMatches increments remain.
                    Try
                        'the catching of an exception is probably due to the Property Values 
                        'property of a Task, which searching should be skipped for now ver 3.3
                        Dim skipNested As Integer

                        skipNested = 0

                        ' A nested collection of exactly five entries named Value, Name, Type, Get
                        ' and Set, in positions 1 to 5, is left unsearched. Every other nested
                        ' collection is recursed into. For example, a collection with 4 items, or
                        ' with 5 items whose first is not named Value, is searched.
                        If Not (prp.Properties.Count <> 5 OrElse prp.Properties.Item(1).Name <> "Value" _
                           OrElse prp.Properties.Item(2).Name <> "Name" OrElse prp.Properties.Item(3).Name <> "Type" _
                           OrElse prp.Properties.Item(4).Name <> "Get" OrElse prp.Properties.Item(5).Name <> "Set") Then
                            skipNested = 1
                        End If

                        If skipNested = 0 Then
                            ' The object name grows at each level. For example, property Foo under
                            ' task T is reported as "T -> Property: Foo", which keeps nested hits
                            ' apart in the rows and in the tree.
                            numMatches = numMatches + SearchProperties(server, _
                                                                       searchString, _
                                                                       searchType, _
                                                                       dtsPackageName, _
                                                                       ObjectType, _
                                                                       ObjectName & " -> Property: " & prp.Name, _
                                                                       prp.Properties, _
                                                                       SmallIcon)

                            ' If the nested call set the cap flag, the rest of this collection is
                            ' skipped. Each caller up the recursion makes the same check and stops
                            ' as well.
                            If maxSearchResultsReached Then
                                GoTo ExitWithoutDoEvents
                            End If
                        End If
                    Catch
                    End Try
                End If
            End If

NextProperty:
        Next

' This is reached at the end of the loop or on an early stop.
ExitWithoutDoEvents:

        ' Each row was counted into totalMatches as it was added, so a nested match counts once.

        If totalMatches >= MaxSearchResults And Not maxSearchResultsReached Then
            ' The flag is set before the modal box is shown. Every enclosing SearchProperties and
            ' SearchDTSPackage loop then stops at its next check, and the message appears once per
            ' search.
            maxSearchResultsReached = True
            MsgBox("Maximum search results of " & CStr(MaxSearchResults) & " reached.", MsgBoxStyle.Information, "Maximum Search Results Reached")
        End If

        Return numMatches

    End Function

    '******************************************************************************
    'AddToSearchResults
    '******************************************************************************
    Sub AddToSearchResults(ByVal l As ListViewItem)
        ' One SearchResult is appended for each added row, in the same order. The 1-based
        ' positions that the Count*Matches helpers report therefore follow the order in which rows
        ' were added.
        Dim sr As SearchResult

        sr.server = l.Text
        sr.DTSPackage = l.SubItems(1).Text
        sr.ObjectType = l.SubItems(2).Text
        sr.ObjectName = l.SubItems(3).Text
        sr.PropertyName = l.SubItems(4).Text
        sr.PropertyValue = l.SubItems(5).Text
        sr.SmallIcon = CShort(l.ImageIndex)
        SearchResults.Add(sr)
    End Sub


    '******************************************************************************
    'SearchMatch
    '******************************************************************************
    Private Function SearchMatch(ByVal str As String, _
                                 ByVal searchString As String, _
                                 ByVal searchType As SearchTypeEnum) As Boolean

        ' Returns True when str matches searchString under the chosen search type. A type not
        ' listed falls through to False.
        Dim objMatches As MatchCollection
        Dim str2 As String = str
        Dim searchString2 As String = searchString

        Select Case searchType

            Case SearchTypeEnum.PlainText
                ' Plain text is a substring test. When case is ignored, both sides are uppercased,
                ' so "LoadSales" contains "sales".
                If Not CaseSensitive Then
                    str2 = UCase(str)
                    searchString2 = UCase(searchString)
                End If

                If InStr(str2, searchString2) > 0 Then Return True


            Case SearchTypeEnum.RegularExpression
                ' Case handling for regular expressions comes only from modSettings.RegexOptions.
                ' CaseSensitive isn't read here, and str2 and the pattern are used as given.
                objMatches = Regex.Matches(str2, searchString, modSettings.RegexOptions)
                If objMatches.Count > 0 Then Return True

            Case SearchTypeEnum.Wildcard
                If Not CaseSensitive Then
                    str2 = UCase(str)
                    searchString2 = UCase(searchString)
                End If

                ' Like must match the whole value, so "*Sales*" finds Sales anywhere but "Sales"
                ' matches only that exact value. Like's own rules apply, such as ? for one
                ' character and # for one digit.
                If str2 Like searchString2 Then Return True

        End Select

        Return False

    End Function

    '******************************************************************************
    'SearchServer
    '******************************************************************************
    Private Function SearchServer(ByVal server As String, _
                                  ByVal searchString As String, _
                                  ByVal searchType As SearchTypeEnum, _
                                  ByVal l As ListViewItem) As Long
        'updates global variables for stats at bottom of this function

        Dim strConnect As String
        Dim dbConnection As SqlClient.SqlConnection
        Dim dbCommand As SqlClient.SqlCommand
        Dim dbDataReader As SqlClient.SqlDataReader

        Dim dtsPackages() As String
        Dim dtsPackageIds() As Guid
        Dim dtsVersionIds() As Guid

        Dim NewPackage As DTS.Package2
        Dim errorDescription As String = ""

        Status("Searching " & server)

        'Establish database connection string
        Dim dbInfo() As String = CType(l.Tag, String())

        ' dbInfo is the string array kept in the server row's Tag. An empty element 1 selects
        ' Windows authentication; otherwise elements 1 and 2 supply the user id and password. IIf
        ' evaluates both branches before choosing, so dbInfo(2) is read in either case and the
        ' array needs at least three elements.
        strConnect = "Data Source=" & server & _
                        ";Initial Catalog=msdb;" & _
                         CStr(IIf(dbInfo(1) = "", "Integrated Security=SSPI;", "User Id=" & dbInfo(1) & ";Password=" & dbInfo(2) & ";"))

        'create commands and connections
        dbConnection = New SqlClient.SqlConnection(strConnect)

        ' The arrays start with an upper bound of 100 and are filled from index 1. Index 0 is
        ' never used.
        ReDim dtsPackages(100)    'change to large size to start
        ReDim dtsPackageIds(100)
        ReDim dtsVersionIds(100)

        ' Sub-item 2 counts the packages that had at least one match. It starts at "0" and goes up
        ' by one for each matching package.
        l.SubItems(2).Text = "0"

        Try
            ' A failed open records the message and jumps to ConnectionError, which marks the row
            ' instead of raising the error.
            dbConnection.Open()
        Catch ex As Exception
            errorDescription = ex.Message
            GoTo ConnectionError
        End Try

        ' The rows returned by sp_enum_dtspackages in msdb supply the name, id and versionid
        ' columns read below.
        dbCommand = New SqlClient.SqlCommand("EXEC sp_enum_dtspackages", dbConnection)

        'Get dtspackage names Using DataReader
        dbDataReader = Nothing
        Try
            dbDataReader = dbCommand.ExecuteReader
        Catch ex As Exception
            errorDescription = ex.Message
            GoTo DtsEnumError
        End Try

        Try
            Dim n As Integer = 0
            Do While dbDataReader.Read
                n = n + 1

                dtsPackages(n) = dbDataReader.GetString(dbDataReader.GetOrdinal("name"))
                dtsPackageIds(n) = CType(dbDataReader.GetValue(dbDataReader.GetOrdinal("id")), Guid)
                dtsVersionIds(n) = CType(dbDataReader.GetValue(dbDataReader.GetOrdinal("versionid")), Guid)

                ' When the last slot is filled, all three arrays grow by half, so bound 100
                ' becomes 150 and then 225. This keeps their sizes equal while reading.
                If n = UBound(dtsPackages) Then
                    ReDim Preserve dtsPackages(CInt(UBound(dtsPackages) * 1.5)), _
                                   dtsPackageIds(CInt(UBound(dtsPackageIds) * 1.5)), _
                                   dtsVersionIds(CInt(UBound(dtsVersionIds) * 1.5))
                End If
            Loop

            dbConnection.Close()

            ' A server with no packages shows 0 for both counts and returns before any search.
            If n = 0 Then
                l.SubItems(1).Text = "0"
                l.SubItems(2).Text = "0"
                SearchServer = 0
                Exit Function
            End If

            ' Only the names array is trimmed to n. UBound(dtsPackages) then equals the package
            ' count that drives the loop below, while the id arrays keep their larger bound.
            ReDim Preserve dtsPackages(n)

            l.SubItems(1).Text = CStr(UBound(dtsPackages))
        Catch ex As Exception
            errorDescription = ex.Message
            GoTo EnumeratePackagesError
        End Try

        Dim numMatches As Integer
        Dim serverMatches As Long

        'Search through each package found
        For i As Integer = 1 To UBound(dtsPackages)

            Status("Searching " & server & " - " & dtsPackages(i))

            ' Stop is checked for each package before it loads. A package already being searched
            ' stops through the checks inside SearchDTSPackage.
            If stopPressed Then Exit For

            'Load the package
            NewPackage = New DTS.Package2

            'only search the package if it is in the include list
            If DTSPackageNameMatch(dtsPackages(i)) Then

                ' Guid.ToString leaves out braces, so they are added around both the package id
                ' and the version id.
                Dim result As LoadPackageResult = LoadDtsPackage(NewPackage, _
                                                                 server, _
                                                                 "{" & dtsPackageIds(i).ToString & "}", _
                                                                 "{" & dtsVersionIds(i).ToString & "}", _
                                                                 dtsPackages(i))

                ' Packages that need a password or fail to load for another reason are skipped
                ' without marking the row. Continue For also skips the progress bar update for
                ' that package.
                Select Case result
                    Case LoadPackageResult.Password_Needed
                        Continue For    'the package is skipped
                    Case LoadPackageResult.Other
                        Continue For    'the package is skipped
                End Select

                'Search the package
                numMatches = CInt(SearchDTSPackage(server, _
                                                   searchString, _
                                                   searchType, _
                                                   NewPackage))
                serverMatches = serverMatches + numMatches

                If numMatches > 0 Then
                    If Trim(l.SubItems(2).Text) = "" Then
                        l.SubItems(2).Text = "1"
                    Else
                        l.SubItems(2).Text = CStr(CInt(l.SubItems(2).Text) + 1)
                    End If
                End If

            End If

            ' The bar value is the current server's number plus the fraction of packages done,
            ' rounded by CInt. For example, server 2 with 3 of 10 packages done gives 2.3, and the
            ' bar shows 2.
            ProgressBar1.Value = CInt(currentServerNbr + (i / UBound(dtsPackages)))

        Next

        SearchServer = serverMatches

        Exit Function

' This is reached when the procedure call fails. The connection had opened, so it is closed here.
DtsEnumError:
        l.SubItems(1).Text = "Can't Execute sp_enum_dtspackages"
        l.SubItems(2).Text = errorDescription
        l.BackColor = Color.Salmon
        dbConnection.Close()
        Exit Function

' The open failed, so there is no connection to close here. The row shows the error text on a
' salmon background.
ConnectionError:
        l.SubItems(1).Text = "Can't Connect"
        l.SubItems(2).Text = errorDescription
        l.BackColor = Color.Salmon
        Exit Function

' Errors while reading the package list show a message box instead of marking the server row.
EnumeratePackagesError:
        MsgBox(errorDescription, MsgBoxStyle.Critical, "Error")
        dbConnection.Close()
        Exit Function

    End Function


#End Region

#Region "Populate Treeview"

    '******************************************************************************
    'PopulateNodes
    '******************************************************************************
    Public Sub PopulateNodes()

        ' Rebuilds the tree from lvResults in row order. A new node starts whenever the server,
        ' package, object type or object name differs from the previous row's. Rows of one group
        ' must be adjacent; otherwise the group appears as more than one node.
        tvResults.Nodes.Clear()

        'Create Parent Node
        Dim ParentNode As TreeNode
        ParentNode = New TreeNode("All (" & CStr(lvResults.Items.Count) & ")", WORLD_ICON, WORLD_ICON)
        tvResults.Nodes.Add(ParentNode)

        Dim l As ListViewItem
        Dim ActiveServer As String = ""
        Dim ActivePackage As String = ""
        Dim ActiveObjectType As String = ""
        Dim ActiveObjectName As String = ""
        Dim SmallIcon As Integer
        Dim i As Integer, matchstring As String
        Dim serverNode As TreeNode
        Dim packageNode As TreeNode
        Dim objectTypeNode As TreeNode
        Dim objectNameNode As TreeNode

        For Each l In lvResults.Items
            'If Server Node incomplete
            If ActiveServer <> l.Text Then

                ' The server icon is used when the row's server isn't listed in lvServers.
                SmallIcon = SERVER_ICON  'default computer icon used if index can't be found
                For i = 0 To lvServers.Items.Count - 1
                    If lvServers.Items(i).Text = l.Text Then
                        SmallIcon = lvServers.Items(i).ImageIndex
                        Exit For
                    End If
                Next

                ActiveServer = l.Text

                serverNode = New TreeNode(l.Text & " (" & CountServerMatches(l.Text, matchstring) & ")", SmallIcon, SmallIcon)
                ParentNode.Nodes.Add(serverNode)
                serverNode.Tag = matchstring

                ' Clearing the package means the next check always starts a package node, even
                ' when the same package name appeared under the previous server.
                ActivePackage = ""
            End If

            'If Package Node incomplete
            If ActivePackage <> l.SubItems(1).Text Then
                ActivePackage = l.SubItems(1).Text
                packageNode = New TreeNode(l.SubItems(1).Text & " (" & CountPackageMatches(l.Text, l.SubItems(1).Text, matchstring) & ")", DTS_PACKAGE_ICON, DTS_PACKAGE_ICON)
                serverNode.Nodes.Add(packageNode)
                packageNode.Tag = matchstring
                ' A new package clears both lower levels, so a repeated type or object name under
                ' it still gets fresh nodes.
                ActiveObjectType = ""
                ActiveObjectName = ""
            End If

            'If Object Type incomplete
            If ActiveObjectType <> l.SubItems(2).Text Then
                ActiveObjectType = l.SubItems(2).Text
                ' The object type node takes the row's own icon, which SearchProperties set from
                ' the kind of object.
                objectTypeNode = New TreeNode(l.SubItems(2).Text & " (" & CountObjectTypeMatches(l.Text, l.SubItems(1).Text, l.SubItems(2).Text, matchstring) & ")", l.ImageIndex, l.ImageIndex)
                If Not packageNode Is Nothing Then
                    If Not packageNode.Nodes Is Nothing Then packageNode.Nodes.Add(objectTypeNode)
                End If
                objectTypeNode.Tag = matchstring
                ActiveObjectName = ""
            End If

            'If Object Name incomplete
            If ActiveObjectName <> l.SubItems(3).Text Then
                ' Object name nodes all use the property icon, whatever kind of object the row
                ' came from.
                ActiveObjectName = l.SubItems(3).Text
                objectNameNode = New TreeNode(l.SubItems(3).Text & " (" & CountObjectNameMatches(l.Text, l.SubItems(1).Text, l.SubItems(2).Text, l.SubItems(3).Text, matchstring) & ")", PROPERTY_ICON, PROPERTY_ICON)
                objectTypeNode.Nodes.Add(objectNameNode)
                objectNameNode.Tag = matchstring
            End If

        Next

    End Sub

#End Region

    '******************************************************************************
    'FindDTSPackages
    '******************************************************************************
    Private Function FindDTSPackages(ByVal path As String, ByVal searchSubdirectories As Boolean) As ArrayList

        Dim thisDir As String, subFile As String
        Dim dtsFile As String, dtsFiles() As String

        ' Returns the full paths of the .dts files in path. When asked, it then adds those of
        ' every subfolder by recursion, depth first, in the order Directory returns them.
        Dim alFiles As New ArrayList

        ' With a three-letter extension, GetFiles also returns names such as "x.dtsx". SearchFile
        ' checks such a name whole, because it doesn't end in ".dts".
        dtsFiles = Directory.GetFiles(path, "*.dts")

        For Each dtsFile In dtsFiles
            alFiles.Add(dtsFile)
        Next

        If Not searchSubdirectories Then
            Return alFiles
        End If

        'loop through each sub-folder
        For Each thisDir In Directory.GetDirectories(path)
            ' Each recursive call searches its own subfolders, so all nested levels are included.
            For Each subFile In FindDTSPackages(thisDir, searchSubdirectories)
                alFiles.Add(subFile)
            Next
        Next

        Return alFiles

    End Function


    '******************************************************************************
    'Timer1_Tick
    '******************************************************************************
    Private Sub Timer1_Tick(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles Timer1.Tick
        'used to display the elapsed time when searching

        Dim ElapsedHours As Integer
        ' Hours and minutes are whole ones of the seconds since startTime (DateDiff of hours or
        ' minutes would count boundaries crossed). Seconds are what remains, e.g. 3725 seconds
        ' shows "01:02:05".
        Dim ElapsedMinutes As Integer
        Dim ElapsedSeconds As Integer
        Dim ElapsedTime As String

        ' Integer division by 3600 already gives whole hours, so RoundDown returns the value
        ' unchanged.
        ElapsedHours = CInt(RoundDown(DateDiff(DateInterval.Second, startTime, Now) \ 3600))
        ' Whole minutes minus those already counted as hours. For example, 7384 seconds gives 7384
        ' \ 60 = 123, minus 120 = 3, and 4 seconds remain, showing "02:03:04".
        ElapsedMinutes = CInt(RoundDown(DateDiff(DateInterval.Second, startTime, Now) \ 60 - (60 * ElapsedHours)))
        ElapsedSeconds = CInt(DateDiff(DateInterval.Second, startTime, Now) - ElapsedHours * 3600 - ElapsedMinutes * 60)

        ' Right with a "0" prefix pads each part to two digits, so 5 shows as "05". A value above
        ' 99 keeps only its last two digits.
        ElapsedTime = Microsoft.VisualBasic.Right("0" & CStr(ElapsedHours), 2) & ":" & Microsoft.VisualBasic.Right("0" & CStr(ElapsedMinutes), 2) & ":" & Microsoft.VisualBasic.Right("0" & CStr(ElapsedSeconds), 2)

        sbpTime.Text = ElapsedTime

    End Sub
    '******************************************************************************
    'RoundDown
    '******************************************************************************
    Public Function RoundDown(ByRef dblValue As Double) As Double

        On Error GoTo ErrorHandler

        Dim intLoc As Integer
        Dim strVal As String

        ' Truncates by cutting the number's text just after the decimal point. For example, 2.75
        ' becomes "2." and then 2, and -2.5 becomes -2. A value whose text has no period, such as
        ' 7, is returned as it is.
        intLoc = InStr(1, CStr(dblValue), ".")

        If intLoc > 0 Then
            strVal = Microsoft.VisualBasic.Left(CStr(dblValue), intLoc)
            RoundDown = CDbl(strVal)
        Else
            RoundDown = dblValue
        End If

        Exit Function

ErrorHandler:
        ' After a conversion error the message is shown and the function returns its default of 0.
        MsgBox(Err.Description, MsgBoxStyle.Information, "Round Down")

    End Function

#Region "Populate Treeview"

    '******************************************************************************
    'CountServerMatches
    '******************************************************************************
    Private Function CountServerMatches(ByVal server As String, _
                                        ByRef matchstring As String) As Integer

        ' resultNumber is the 1-based position in SearchResults. NbrInstances is the count
        ' returned, and matchstring lists the matching positions, e.g. "1,4,5".
        Dim resultNumber As Integer = 0
        Dim NbrInstances As Integer = 0
        Dim sr As SearchResult

        ' matchstring is reset first, so a server with no results leaves it empty and returns 0.
        matchstring = ""

        For Each sr In SearchResults
            resultNumber = resultNumber + 1
            If sr.server = server Then
                NbrInstances = NbrInstances + 1
                If matchstring = "" Then
                    matchstring = CStr(resultNumber)
                Else
                    matchstring = matchstring & "," & CStr(resultNumber)
                End If
            End If
        Next

        Return NbrInstances

    End Function

    '******************************************************************************
    'CountPackageMatches
    '******************************************************************************
    Private Function CountPackageMatches(ByVal server As String, _
                                         ByVal package As String, _
                                         ByRef matchstring As String) As Integer

        ' Works the same way as CountServerMatches, narrowed to results whose package also equals
        ' package.
        Dim resultNumber As Integer = 0
        Dim NbrInstances As Integer = 0
        Dim sr As SearchResult

        matchstring = ""

        For Each sr In SearchResults
            resultNumber = resultNumber + 1
            If sr.server = server And sr.DTSPackage = package Then
                NbrInstances = NbrInstances + 1
                If matchstring = "" Then
                    matchstring = CStr(resultNumber)
                Else
                    matchstring = matchstring & "," & CStr(resultNumber)
                End If
            End If
        Next

        Return NbrInstances

    End Function

    '******************************************************************************
    'CountObjectTypeMatches
    '******************************************************************************
    Private Function CountObjectTypeMatches(ByVal server As String, _
                                            ByVal package As String, _
                                            ByVal ObjectType As String, _
                                            ByRef matchstring As String) As Integer

        ' Same scan, which also requires the object type to match. The positions it returns are
        ' what the object type node stores in its Tag.
        Dim resultNumber As Integer = 0
        Dim NbrInstances As Integer = 0
        Dim sr As SearchResult

        matchstring = ""

        For Each sr In SearchResults
            resultNumber = resultNumber + 1
            If sr.server = server And sr.DTSPackage = package And sr.ObjectType = ObjectType Then
                NbrInstances = NbrInstances + 1
                If matchstring = "" Then
                    matchstring = CStr(resultNumber)
                Else
                    matchstring = matchstring & "," & CStr(resultNumber)
                End If
            End If
        Next

        Return NbrInstances

    End Function

    '******************************************************************************
    'CountObjectNameMatches
    '******************************************************************************
    Private Function CountObjectNameMatches(ByVal server As String, _
                                            ByVal package As String, _
                                            ByVal ObjectType As String, _
                                            ByVal ObjectName As String, _
                                            ByRef matchstring As String) As Integer

        ' This is the narrowest scan: server, package, object type and object name must all match
        ' for a result to count.
        Dim resultNumber As Integer = 0
        Dim NbrInstances As Integer = 0
        Dim sr As SearchResult

        matchstring = ""

        For Each sr In SearchResults
            resultNumber = resultNumber + 1
            If sr.server = server And sr.DTSPackage = package And _
               sr.ObjectType = ObjectType And sr.ObjectName = ObjectName Then
                NbrInstances = NbrInstances + 1
                If matchstring = "" Then
                    matchstring = CStr(resultNumber)
                Else
                    matchstring = matchstring & "," & CStr(resultNumber)
                End If
            End If
        Next

        Return NbrInstances

    End Function

#End Region

    Private Sub sbStatus_DrawItem(ByVal sender As Object, _
                                  ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) _
                                  Handles sbStatus.DrawItem
        'Used to position progress bar in status bar instead of using the hardcoded default
        'in the status bar panel
        Try
            ' DrawItem runs only for owner-drawn panels. The bar is moved over the bounds of the
            ' panel being drawn, and any exception while placing it is ignored.
            ProgressBar1.Location = New Point(sbdevent.Bounds.X, _
                                              sbdevent.Bounds.Y)
            ProgressBar1.Size = New Size(sbdevent.Bounds.Width, _
                                         sbdevent.Bounds.Height)
            ProgressBar1.Show()
        Catch ex As Exception

        End Try

    End Sub


End Class
