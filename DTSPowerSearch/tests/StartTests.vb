''' <summary>
''' Runs the program's real start-up, frmMain.Main, as on a first run with the licence not yet
''' agreed and no server scan, answering the licence dialog and then the trial screen in that order.
''' A Windows Forms timer, ticking on the same thread while Main runs, waits until the main window
''' has finished loading and its first showing. It then records the window's title and control
''' counts and closes it so Main can return and the assertions run.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartShowsLicenceThenTrialThenMainWindow()
        Ui.Run(Sub()
                   modSettings.LicenseAgreed = False
                   modSettings.ScanForServers = False
                   Ui.Answer("I Have Read the License Agreement and Agree With It")
                   Ui.Answer("Continue")
                   Dim title As String = Nothing, counts As Integer() = Nothing
                   Dim timer As New Timer With {.Interval = 100}
                   AddHandler timer.Tick, Sub()
                                              ' Looked at once its Load, with the two dialogs in it, is over (the title is set
                                              ' last) and the work on its first showing too (the busy cursor is back to normal).
                                              Dim opened = Application.OpenForms.OfType(Of frmMain)().FirstOrDefault()
                                              If opened Is Nothing OrElse Not opened.Text.EndsWith("***") OrElse Cursor.Current IsNot Cursors.Default Then Return
                                              timer.Stop()
                                              title = opened.Text
                                              counts = {opened.lvServers.Columns.Count, opened.lvResults.Columns.Count, opened.MainMenu1.MenuItems.Count, opened.ImageList1.Images.Count}
                                              opened.Close()
                                          End Sub
                   timer.Start()
                   frmMain.Main()
                   ' Seen holds exactly these two captions, so no other dialog appeared before the
                   ' main window.
                   Assert.Equal({"License Agreement", "DTS Power Search"}, Ui.Seen)
                   Assert.True(modSettings.LicenseAgreed)
                   Assert.EndsWith("*** TRIAL VERSION ***", title)
                   Assert.Equal({4, 6, 4, 19}, counts)
               End Sub)
    End Sub

End Class
