Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a user would: every test body runs on the one thread that owns the
''' forms, and each modal dialog that opens gets the next reply queued by the test (a DialogResult for
''' a message box, or an action on the program's own dialog).
''' </summary>
Friend Module Ui

    Private ReadOnly mWork As New BlockingCollection(Of Action)
    Private mThread As Thread
    Private mTimer As System.Windows.Forms.Timer
    Private ReadOnly mAnswered As New HashSet(Of Form)

    ''' <summary>Replies, in order, to the dialogs that open.</summary>
    Public ReadOnly Replies As New Queue(Of Object)

    ''' <summary>The texts of the message boxes that were answered.</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>Runs a test body on the forms' thread and rethrows its failure.</summary>
    Public Sub Run(body As Action)
        If mThread Is Nothing Then
            mThread = New Thread(Sub()
                                     For Each work In mWork.GetConsumingEnumerable()
                                         work()
                                     Next
                                 End Sub)
            mThread.IsBackground = True
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        mWork.Add(Sub()
                      Try
                          Replies.Clear()
                          Messages.Clear()
                          If mTimer Is Nothing Then
                              mTimer = New System.Windows.Forms.Timer With {.Interval = 50}
                              AddHandler mTimer.Tick, AddressOf Answer
                              mTimer.Start()
                          End If
                          body()
                      Catch ex As Exception
                          err = ex
                      Finally
                          For Each frm In Application.OpenForms.Cast(Of Form).ToList()
                              frm.Dispose()
                          Next
                          done.Set()
                      End Try
                  End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the test body did not end")
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each frm In Application.OpenForms.Cast(Of Form).ToList()
            If Not frm.Modal OrElse Not frm.Visible OrElse mAnswered.Contains(frm) Then Continue For
            mAnswered.Add(frm)
            Dim reply As Object = If(Replies.Count = 0, DialogResult.Yes, Replies.Dequeue())
            If frm.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                ' Mono's message box buttons are told apart by their text, not their DialogResult.
                Dim buttons = frm.Controls.OfType(Of Button)().ToList()
                Dim button = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = reply.ToString())
                If button Is Nothing Then button = buttons.First()
                button.PerformClick()
            Else
                ' Run from the dialog's own message loop, so dialogs it opens are answered too.
                frm.BeginInvoke(reply, frm)
            End If
        Next
    End Sub

    Private mError As ExceptionDispatchInfo

    ''' <summary>
    ''' A reply for a modal dialog that runs once the dialog is idle (its Shown done, when it has one),
    ''' on its own timer so the dialogs it opens are answered; a failure is kept for Rethrow and closes
    ''' the dialog.
    ''' </summary>
    Public Function WhenIdle(body As Action(Of Form)) As Action(Of Form)
        Return Sub(f)
                   Dim wait As New System.Windows.Forms.Timer With {.Interval = 50}
                   AddHandler wait.Tick, Sub()
                                             Dim shown = f.GetType().GetField("mbolShown", BindingFlags.NonPublic Or BindingFlags.Instance)
                                             If shown IsNot Nothing AndAlso (Not CBool(shown.GetValue(f)) OrElse CBool(Field(f, "mbolEvents"))) Then Return
                                             wait.Stop()
                                             Try
                                                 body(f)
                                             Catch ex As Exception
                                                 mError = ExceptionDispatchInfo.Capture(ex)
                                                 f.Close()
                                             End Try
                                         End Sub
                   wait.Start()
               End Sub
    End Function

    ''' <summary>WhenIdle for a body that takes the dialog as its own form type.</summary>
    Public Function WhenIdle(Of T As Form)(body As Action(Of T)) As Action(Of Form)
        Return WhenIdle(Sub(f As Form) body(CType(f, T)))
    End Function

    ''' <summary>Rethrows the failure of a WhenIdle body.</summary>
    Public Sub Rethrow()
        Dim err = mError
        mError = Nothing
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>Opens a modal form, runs the body on it once it is idle, closes it, and rethrows the body's failure.</summary>
    Public Sub OnDialog(Of T As Form)(open As Action, body As Action(Of T))
        Replies.Enqueue(WhenIdle(Of T)(Sub(f)
                                           body(f)
                                           f.Close()
                                       End Sub))
        open()
        Rethrow()
    End Sub

    ''' <summary>Lets the form's queued events (Shown, timers) run.</summary>
    Public Sub Pump(Optional milliseconds As Integer = 300)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Calls a form's event handler as the control would.</summary>
    Public Sub Fire(target As Object, handler As String, Optional args As EventArgs = Nothing)
        Dim m = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Try
            m.Invoke(target, New Object() {target, If(args, EventArgs.Empty)})
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ''' <summary>Reads a private field or control of a form.</summary>
    Public Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase).GetValue(target)
    End Function

End Module
