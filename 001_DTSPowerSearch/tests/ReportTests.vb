Public Class ReportTests

    ''' <summary>Runs a report from its menu item and returns SearchReport.htm. No web browser is to
    ''' be had here, so showing the written report may fail; the file is what is checked.</summary>
    Private Shared Function Report(item As MenuItem) As String
        Try
            item.PerformClick()
        Catch ex As ComponentModel.Win32Exception
        End Try
        Return File.ReadAllText(Path.Combine(Application.StartupPath, "SearchReport.htm"))
    End Function

    <Fact>
    Public Sub ReportsListTheResultsWithTheirColumns()
        Ui.Run(Sub()
                   Dim main = Session.OpenMain()
                   Session.AddSource(main, Session.Packages, "F")
                   Session.Search(main, "Sales")
                   Dim rows = main.lvResults.Items.Count
                   Assert.True(rows > 2)

                   ' The package report blanks the object and property columns, so the rows of one
                   ' package collapse into one.
                   Dim htm = Report(main.mnuDtsPackageReport2)
                   Assert.Contains("<h2>DTS Package Report</h2>", htm)
                   Assert.Contains("Search for: <b>Sales</b>", htm)
                   Assert.DoesNotContain("Object Type", htm)
                   Assert.Equal(1, CountOf(htm, "<td>Nightly Sales Load</td>"))

                   htm = Report(main.mnuDetailedReport2)
                   Assert.Contains("<th>Property Name</th>", htm)
                   Assert.DoesNotContain("Property Value", htm)

                   ' Every result row, with its value, and markup in values escaped.
                   htm = Report(main.mnuCompleteDetailedReport2)
                   Assert.Equal(rows, CountOf(htm, "<tr><td>"))
                   Assert.Contains("<td>[SalesDW].[dbo].[SalesStaging]</td>", htm)
                   Assert.Contains("LIKE &#39;Sales%&#39;", htm)
                   main.Close()
               End Sub)
    End Sub

    Private Shared Function CountOf(text As String, part As String) As Integer
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

End Class
