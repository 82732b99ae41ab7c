Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test bodies on one thread with a message loop, as the program's forms run, and
''' answers the modal windows that a body opens: message boxes by their button, others by the
''' action queued for them.
''' </summary>
Public Module Harness
    Private Marshaller As Control
    Private WithEvents Watcher As System.Windows.Forms.Timer
    Private ReadOnly Handlers As New Queue(Of Action(Of Form))
    Private ReadOnly Handled As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)

    Private Sub StartLoop()
        If Marshaller IsNot Nothing Then Exit Sub
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Marshaller = New Control()
                                 Marshaller.CreateControl()
                                 Dim unused As IntPtr = Marshaller.Handle
                                 Watcher = New System.Windows.Forms.Timer() With {.Interval = 50, .Enabled = True}
                                 ready.Set()
                                 Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>
    ''' Runs body on the UI thread and rethrows what it threw.
    ''' </summary>
    Public Sub OnUi(ByVal body As Action)
        StartLoop()
        Dim failure As Exception = Nothing
        Marshaller.Invoke(New MethodInvoker(Sub()
                                                Try
                                                    body()
                                                Catch ex As Exception
                                                    failure = ex
                                                End Try
                                            End Sub))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The next message box is answered with that button.
    ''' </summary>
    Public Sub Answer(ByVal button As String)
        Handlers.Enqueue(Sub(box) ClickButton(box, button))
    End Sub

    ''' <summary>
    ''' The next modal window is handed to act.
    ''' </summary>
    Public Sub WhenShown(ByVal act As Action(Of Form))
        Handlers.Enqueue(act)
    End Sub

    Public Sub ClickButton(ByVal owner As Control, ByVal text As String)
        For Each c As Control In owner.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then CType(c, Button).PerformClick() : Exit Sub
            ClickButton(c, text)
        Next
    End Sub

    ''' <summary>
    ''' Raises a control's event through its protected On... method, so that the handlers the
    ''' program joins to it run as they would for the user.
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal args As EventArgs)
        target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Pumps the UI thread's messages until done() holds, at most ten seconds.
    ''' </summary>
    Public Sub WaitUntil(ByVal done As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        While Not done() AndAlso Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(done(), "timed out")
    End Sub

    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ''' <summary>
    ''' What the native stand-ins print to standard output while body runs.
    ''' </summary>
    Public Function CaptureOutput(ByVal body As Action) As String
        Dim capture As String = Path.GetTempFileName()
        Dim saved As Integer = dup(1)
        Using sink As New FileStream(capture, FileMode.Create)
            dup2(sink.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                body()
            Finally
                dup2(saved, 1)
                close(saved)
            End Try
        End Using
        Return File.ReadAllText(capture)
    End Function

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        Handled.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Handled.Contains(f) Then Continue For
            Handled.Add(f)
            Dim isMessage As Boolean = f.GetType().Name = "MessageBoxForm"
            If isMessage Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            End If
            If Handlers.Count > 0 Then
                ' A timer of its own, so that a window the handler opens is answered in turn.
                Dim handler As Action(Of Form) = Handlers.Dequeue()
                Dim later As New System.Windows.Forms.Timer() With {.Interval = 10}
                AddHandler later.Tick, Sub()
                                           later.Dispose()
                                           handler(f)
                                       End Sub
                later.Start()
            ElseIf isMessage Then
                ClickButton(f, "OK")
            Else
                f.Close()
            End If
        Next
    End Sub
End Module
