Option Explicit On 
Imports Jet.OleDb
Module modDatabase

    Public con As New OleDbConnection
    Public Sub OpenDatabase()
        On Error GoTo err_open

        ' Opens searches.mdb from the application's startup folder through the Jet 4.0 OLE DB
        ' provider as user Admin. A failure only shows a message box, so callers get no error and
        ' the connection stays closed.
        con.ConnectionString = "Data Source=" & """" & Application.StartupPath & "\searches.mdb" & """" & ";" & _
                      "Provider=" & """" & "Microsoft.Jet.OLEDB.4.0" & """" & ";" & _
                      "User ID=Admin"
        con.Open()
        Exit Sub
err_open:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error Opening Database")

    End Sub
    Public Sub CloseDatabase()

        ' Closes the shared connection that OpenDatabase opened and that ExecuteSql and
        ' ExecuteSelect use.
        con.Close()
    End Sub
    Public Sub ExecuteSql(ByVal sql As String)
        ' Errors show the message and the SQL text in a message box instead of being raised, so
        ' callers cannot tell whether the statement ran.
        On Error GoTo err_execute
        Dim cmd As New OleDbCommand(sql, con)
        cmd.ExecuteNonQuery()
        Exit Sub
err_execute:
        MsgBox(Err.Description & vbCrLf & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error Executing SQL")

    End Sub


    ''' <summary>
    ''' Returns one Hashtable per row, keyed by column name, in reader order. On any error it shows
    ''' a message box and returns Nothing, since no Return runs after the handler. A query with two
    ''' columns of the same name makes Hashtable.Add throw and lands in the same handler.
    ''' </summary>
    Public Function ExecuteSelect(ByVal sql As String) As ArrayList
        Dim a As Integer
        Dim al As New ArrayList
        Dim h As New Hashtable
        On Error GoTo err_select
        Dim cmd As New OleDbCommand(sql, con)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()

        While dr.Read()
            ' A fresh table per row is needed because ArrayList stores references, so reusing one
            ' table would make every entry the same row.
            h = New Hashtable
            For a = 0 To dr.FieldCount - 1
                h.Add(dr.GetName(a), dr.GetValue(a))
            Next a
            al.Add(h)
        End While
        dr.Close()
        Return al
err_select:
        MsgBox(Err.Description & vbCrLf & sql, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error Executing Select")
        ' The reader is still Nothing here if ExecuteReader itself failed.
        If Not dr Is Nothing Then dr.Close()
    End Function
    ''' <summary>
    ''' Trims the text, doubles any embedded double quote and wraps the result in double quotes,
    ''' e.g. `say "hi" ` becomes `"say ""hi"""`.
    ''' </summary>
    Public Function SqlString(ByVal s As String) As String

        Dim t As String
        t = Replace(Trim(s), """", """" & """")
        SqlString = """" & t & """"
    End Function

    ''' <summary>
    ''' Compacts searches.mdb with JRO into Temp.mdb, deletes the original, copies Temp.mdb back
    ''' under the original name and removes the temp file. It returns True on success, or False
    ''' after any error because the handler returns nothing.
    ''' </summary>
    Public Function CompactDB() As Boolean

        On Error GoTo cdberr

        Dim jeng As JRO.JetEngine
        jeng = New JRO.JetEngine
        Dim dbLoc As String = Application.StartupPath & "\searches.mdb"

        'Clear the file attributes
        SetAttr(dbLoc, 0)

        'Connection string for original file
        Dim strConnect As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                       "Data Source=" & dbLoc & ";" & _
                                       "User ID=;" & _
                                       "Password=;"

        'Connection string for the temp file
        Dim strTempConnect As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                        "Data Source=" & Application.StartupPath & "\Temp.mdb;" & _
                                        "Jet OLEDB:Engine Type=5;"

        'Compact the database.  This will create a compressed file called Temp.mdb
        Cursor.Current = Cursors.WaitCursor
        ' Temp.mdb is written with Jet engine type 5. If it already exists, the compaction errors
        ' and jumps to the handler.
        jeng.CompactDatabase(strConnect, strTempConnect)
        Cursor.Current = Cursors.Default

        'Delete the original file
        Kill(dbLoc)

        'Copy the temp file to the original file name
        FileCopy(Application.StartupPath & "\Temp.mdb", dbLoc)

        'Delete the temp file
        Kill(Application.StartupPath & "\Temp.mdb")

        'Clear the variable
        jeng = Nothing

        Return True
cdberr:
        ' Only the cursor is restored here, so a failure after Kill can leave searches.mdb
        ' missing.
        Cursor.Current = Cursors.Default
    End Function
End Module
