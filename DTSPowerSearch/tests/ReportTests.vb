Public Class ReportTests

    ''' <summary>Runs a report from its menu item, which hands it to xdg-open, and returns SearchReport.htm.</summary>
    Private Shared Function Report(item As MenuItem) As String
        item.PerformClick()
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
                   Assert.True(main.Visible)
                   main.Close()
               End Sub)
    End Sub

    Private Shared Function CountOf(text As String, part As String) As Integer
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

End Class
