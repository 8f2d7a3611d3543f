Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the programs' forms from the tests. The forms run on one thread of their own, as in
''' the program: My.Forms keeps its default instances per thread. Each message box that they show
''' is closed and its text kept. The generator stand-in reads SG01_DEVICES and SG01_LOG at each
''' call, so a test attaches generators and reads what they received by setting them.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly messages As New List(Of String)
    Private ReadOnly formsThread As Thread = StartFormsThread()
    Private log As String

    Private Function StartFormsThread() As Thread
        Dim thread As New Thread(
            Sub()
                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf CloseMessageBoxes
                timer.Start()
                For Each item In work.GetConsumingEnumerable()
                    item()
                Next
            End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    ''' <summary>
    ''' Mono's message box is a form that keeps its text in msgbox_text.
    ''' </summary>
    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
            box.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs action on the forms' thread and returns the texts of the message boxes it showed.
    ''' </summary>
    Friend Function Run(action As Action) As List(Of String)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(
            Sub()
                messages.Clear()
                Try
                    action()
                    Application.DoEvents()
                Catch ex As Exception
                    failure = ExceptionDispatchInfo.Capture(ex)
                End Try
                done.Set()
            End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("the forms' thread did not finish")
        If failure IsNot Nothing Then failure.Throw()
        Return New List(Of String)(messages)
    End Function

    ''' <summary>
    ''' Closes every form, attaches generators with these serials, and starts a new log.
    ''' </summary>
    Friend Sub Attach(ParamArray serials() As String)
        Run(Sub()
                For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                    form.Dispose()
                Next
            End Sub)
        Environment.SetEnvironmentVariable("SG01_DEVICES", String.Join(",", serials))
        log = IO.Path.GetTempFileName()
        Environment.SetEnvironmentVariable("SG01_LOG", log)
    End Sub

    ''' <summary>
    ''' What the generators received since the last call, a line each: "device N SERIAL call value ok".
    ''' </summary>
    Friend Function Received() As String()
        Dim lines = IO.File.ReadAllLines(log)
        IO.File.WriteAllText(log, "")
        Return lines
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected On... method.
    ''' </summary>
    Friend Sub Raise(control As Control, method As String, Optional args As EventArgs = Nothing)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' The control of that name on the form.
    ''' </summary>
    Friend Function Find(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function
End Module
