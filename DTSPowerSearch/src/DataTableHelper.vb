''' <summary>
''' Writes a DataTable as comma-separated values, as frmExport's CSV export uses it.
''' </summary>
Public Class DataTableHelper

    ''' <summary>
    ''' One line per row, each ending in CRLF, the column names first when header is True. A
    ''' value holding a comma, a quote or a line break is quoted, its quotes doubled: a"b becomes
    ''' "a""b". DBNull is written as an empty value.
    ''' </summary>
    Public Shared Sub ProduceCSV(ByVal table As DataTable, ByVal writer As IO.TextWriter, ByVal header As Boolean)
        Dim values As New List(Of String)
        If header Then
            For Each column As DataColumn In table.Columns
                values.Add(column.ColumnName)
            Next
            WriteLine(writer, values)
        End If
        For Each row As DataRow In table.Rows
            values.Clear()
            For Each value As Object In row.ItemArray
                values.Add(Convert.ToString(value))
            Next
            WriteLine(writer, values)
        Next
    End Sub

    Private Shared Sub WriteLine(ByVal writer As IO.TextWriter, ByVal values As List(Of String))
        For i As Integer = 0 To values.Count - 1
            Dim value As String = values(i)
            If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                value = """" & value.Replace("""", """""") & """"
            End If
            If i > 0 Then writer.Write(",")
            writer.Write(value)
        Next
        writer.Write(vbCrLf)
    End Sub

End Class
