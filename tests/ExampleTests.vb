Imports Xunit

''' <summary>
''' The example program drives generator SG001E8481 through a fixed sequence, then ends.
''' </summary>
Public Class ExampleTests
    ''' <summary>
    ''' Resolves the example program's build folder by climbing four levels from the test's own
    ''' output folder; it becomes the working directory, so the bare executable name on the next
    ''' line resolves there.
    ''' </summary>
    Private Shared ReadOnly folder As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../001_SG01example2dllVB/src/bin/Debug/net48"))

    <Fact>
    Public Sub RunsTheSequenceOnTheGeneratorAndEndsByItself()
        Dim log = IO.Path.GetTempFileName()
        ' The variables below are set on the child's start info only, so unlike Attach they leave
        ' the test process's own environment untouched.
        Dim start As New ProcessStartInfo("mono", "SG01example2dllVB.exe") With {.WorkingDirectory = folder, .UseShellExecute = False}
        start.EnvironmentVariables("SG01_DEVICES") = "SG001E8481"
        start.EnvironmentVariables("SG01_LOG") = log
        Using example = Process.Start(start)
            ' Bounded to sixty seconds, so a program that never ends fails this assertion instead
            ' of hanging the run.
            Assert.True(example.WaitForExit(60000), "the example did not end by itself")
        End Using
        ' Order matters: each frequency is written before its level, and RF is switched on after
        ' the first pair and off only at the end.
        Assert.Equal({
            "device 1 SG001E8481 write_freq 800000 kHz ok",
            "device 1 SG001E8481 write_pwr -23 dBm ok",
            "device 1 SG001E8481 output_ONOFF on ok",
            "device 1 SG001E8481 write_freq 900000 kHz ok",
            "device 1 SG001E8481 write_pwr 0.5 dBm ok",
            "device 1 SG001E8481 write_freq 1000000 kHz ok",
            "device 1 SG001E8481 write_pwr 10 dBm ok",
            "device 1 SG001E8481 output_ONOFF off ok"}, IO.File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub StopsAtTheFirstRefusedCallWhenNoGeneratorIsAttached()
        ' Called with no serials, so no generator is attached and a fresh log is started.
        Attach()
        Dim example As SG01example_2_dll_VB.Form1 = Nothing
        ' Form1 is created and shown on the forms' thread inside Run, so the box it raises on
        ' failure is captured; exactly one message and one refused call show that it gives up
        ' after the first call.
        Assert.Equal({" Something Error!"}, Run(Sub()
                                                     example = New SG01example_2_dll_VB.Form1()
                                                     example.Show()
                                                 End Sub))
        Assert.Equal({"device -1 - write_freq 800000 kHz refused"}, Received())
        ' Checked after Run returns: the failed start disposes the form without any help from the
        ' test.
        Assert.True(example.IsDisposed)
    End Sub
End Class
