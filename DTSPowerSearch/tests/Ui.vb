Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' Mono's Windows Forms wants one UI thread: every test runs its form work here, one after
''' another. The program's modal dialogs (message boxes, input boxes, its own forms) are answered
''' by the handlers a test queues with Answer, in the order they appear.
''' </summary>
Public Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private idleTicks As Integer

    ''' <summary>Captions of the dialogs answered so far, and "unexpected: ..." for the others.</summary>
    Public ReadOnly Seen As New List(Of String)

    Public Sub Run(action As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(AddressOf [Loop])
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Seen.Clear()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             answers.Clear()
                             ' The program leaves its dialogs undisposed: they go here, on this thread, and not
                             ' to Mono's finalizers at exit, which may find GDI+ gone and end with an error.
                             For Each f In handled.Concat(Application.OpenForms.Cast(Of Form)).ToList()
                                 f.Dispose()
                             Next
                             handled.Clear()
                             Application.DoEvents()
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("UI work did not finish")
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub [Loop]()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
        For Each item In work.GetConsumingEnumerable()
            item()
        Next
    End Sub

    ''' <summary>Queues the handler for the next modal dialog.</summary>
    Public Sub Answer(handler As Action(Of Form))
        answers.Enqueue(handler)
    End Sub

    ''' <summary>Queues an answer that types text into the dialog's first text box (if given) and
    ''' clicks the button with that caption.</summary>
    Public Sub Answer(button As String, Optional text As String = Nothing)
        Answer(Sub(f)
                   If text Is Nothing Then Click(f, button) Else Fill(f, text, button)
               End Sub)
    End Sub

    ''' <summary>Types the text into the dialog's first text box and clicks the button.</summary>
    Public Sub Fill(f As Form, text As String, Optional button As String = "Ok")
        Find(Of TextBox)(f).First().Text = text
        Click(f, button)
    End Sub

    Public Sub Click(f As Control, caption As String)
        Dim b = Find(Of ButtonBase)(f).First(Function(c) c.Text.Replace("&", "") = caption AndAlso c.Visible)
        If TypeOf b Is Button Then CType(b, Button).PerformClick() Else CType(b, Object).Checked = True
    End Sub

    ''' <summary>Every control of the type on the form, nested ones included, in tab order.</summary>
    Public Function Find(Of T As Control)(parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls.Cast(Of Control).OrderBy(Function(x) x.TabIndex)
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
        If dialog Is Nothing Then idleTicks = 0 : Return
        If answers.Count = 0 Then
            ' An unexpected dialog is closed after a few seconds so that the test fails instead of hanging.
            idleTicks += 1
            If idleTicks < 100 Then Return
            Seen.Add("unexpected: " & dialog.Text)
            dialog.DialogResult = DialogResult.Cancel
        Else
            Seen.Add(dialog.Text)
            ' Posted, not run here: Mono runs no timer tick inside a tick, so a dialog the answer opens
            ' would wait for its own answer for ever.
            Dim answer = answers.Dequeue()
            dialog.BeginInvoke(New Action(Sub() answer(dialog)))
        End If
        idleTicks = 0
        handled.Add(dialog)
    End Sub

End Module
