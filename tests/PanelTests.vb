Imports System.Windows.Forms
Imports SG01_Controlpanel
Imports Xunit

''' <summary>
''' The control panel, driven through its default Form1 as the program starts it: labels 1 to 4
''' open the control windows Form2 to Form5, whose Sweep button opens Form21 to Form51.
''' </summary>
Public Class PanelTests
    ''' <summary>
    ''' Slot n (from 0) is reported as device n+1 with Serials(n), which is how Lines builds its
    ''' expected lines and how ForEachSlot pairs Label1 to Label4 with each generator.
    ''' </summary>
    Private Shared ReadOnly Serials As String() = {"SG001E8481", "SG001E8482", "SG001E8483", "SG001E8484"}
    ''' <summary>
    ''' What the generator received while ForEachSlot opened the control window.
    ''' </summary>
    Private Shared openedWith As String()

    ''' <summary>
    ''' Attach disposes every open form first, so the Form1 read next is a new instance in its start
    ''' state, which sets each attached generator to 40000 kHz and 0 dBm.
    ''' </summary>
    Private Shared Function StartPanel(ParamArray serials() As String) As Form1
        Attach(serials)
        Dim panel As Form1 = Nothing
        Run(Sub()
                panel = SG01_Controlpanel.My.Forms.Form1
                panel.Show()
            End Sub)
        ' The panel may already be disposed when it is returned, as when no serial is given.
        Return panel
    End Function

    ''' <summary>
    ''' For each slot: starts the panel with four generators, opens the slot's control window from
    ''' its label, and runs test on it.
    ''' </summary>
    Private Shared Sub ForEachSlot(test As Action(Of Integer, Form))
        ' Each slot starts a new panel instead of reusing one, so settings left by the test on one
        ' slot cannot affect the next.
        For Each slot In Enumerable.Range(0, 4)
            Dim panel = StartPanel(Serials)
            Dim control As Form = Nothing
            ' Discards the start-up writes, so openedWith holds only what the label click sent.
            Received()
            Run(Sub()
                    ' Picks the slot's label; for example, slot 2 clicks Label3, which should open
                    ' Form4.
                    Raise({panel.Label1, panel.Label2, panel.Label3, panel.Label4}(slot), "OnClick")
                    ' Gives Nothing if no form of that name opened, and the test then fails when
                    ' it uses control.
                    control = Application.OpenForms("Form" & (slot + 2))
                End Sub)
            ' Kept in a shared field for the test to read; this holds because the assembly setting
            ' runs tests one at a time.
            openedWith = Received()
            test(slot, control)
        Next
    End Sub

    ''' <summary>
    ''' The slot's sweep window, opened from the control window's Sweep button.
    ''' </summary>
    Private Shared Function OpenSweep(slot As Integer, control As Form) As Form
        Dim sweep As Form = Nothing
        Run(Sub()
                Find(Of Button)(control, "Button1").PerformClick()
                ' For example, slot 1 gives "Form3" & "1", which is "Form31".
                sweep = Application.OpenForms("Form" & (slot + 2) & "1")
            End Sub)
        Return sweep
    End Function

    ''' <summary>
    ''' Types text into the form's box, clicks the button, and returns the messages shown.
    ''' </summary>
    Private Shared Function Enter(form As Form, box As String, text As String, button As String) As List(Of String)
        ' Typing and clicking share one Run, so the boxes raised by the click are returned; the
        ' text is not checked until the click.
        Return Run(Sub()
                       Find(Of TextBox)(form, box).Text = text
                       Find(Of Button)(form, button).PerformClick()
                   End Sub)
    End Function

    ''' <summary>
    ''' Moves the form's scroll bar to value, as the user's drag does.
    ''' </summary>
    Private Shared Sub Scroll(form As Form, bar As String, value As Integer)
        Dim scrollBar = Find(Of VScrollBar)(form, bar)
        ' Setting Value alone raises no Scroll event, so OnScroll is raised next with
        ' ThumbPosition, as at the end of a drag, for the form's handler to react.
        scrollBar.Value = value
        Raise(scrollBar, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, value))
    End Sub

    Private Shared Function Lines(slot As Integer, ParamArray calls() As String) As String()
        ' For example, Lines(1, "write_pwr 0 dBm") gives "device 2 SG001E8482 write_pwr 0 dBm ok".
        Return calls.Select(Function(c) $"device {slot + 1} {Serials(slot)} {c} ok").ToArray()
    End Function

    <Fact>
    Public Sub StartListsTheGeneratorsAndSetsEachTo40MHzAnd0dBm()
        Dim panel = StartPanel("SG001E8481", "SG001E8482")
        ' Only two generators are attached, so Label3 and Label4 stay empty.
        Run(Sub() Assert.Equal({"SG01 - SG001E8481", "SG01 - SG001E8482", "", ""}, {panel.Label1.Text, panel.Label2.Text, panel.Label3.Text, panel.Label4.Text}))
        ' The generators are set one after the other, each getting its frequency and then its
        ' level, with no interleaving.
        Assert.Equal(Lines(0, "write_freq 40000 kHz", "write_pwr 0 dBm").Concat(Lines(1, "write_freq 40000 kHz", "write_pwr 0 dBm")), Received())
    End Sub

    <Fact>
    Public Sub StartWithNoGeneratorClosesThePanel()
        ' With no serials the panel disposes itself during start and sends nothing.
        Dim panel = StartPanel()
        Assert.True(panel.IsDisposed)
        Assert.Empty(Received())
    End Sub

    <Fact>
    Public Sub ControlWindowShowsItsGeneratorAndSwitchesRfOn()
        ForEachSlot(
            Sub(slot, control)
                ' Label7, Label6 and Label5 show the serial, "SG01" and the 1-based slot number.
                Run(Sub() Assert.Equal({Serials(slot), "SG01", CStr(slot + 1)}, {"Label7", "Label6", "Label5"}.Select(Function(n) Find(Of Label)(control, n).Text)))
                ' Distinct folds repeated lines together, so the on switch may be sent more than
                ' once, but nothing else may be sent.
                Assert.Equal(Lines(slot, "output_ONOFF on"), openedWith.Distinct())
            End Sub)
    End Sub

    <Fact>
    Public Sub SetFrequencyInEachUnitIsClampedAndWritten()
        ForEachSlot(
            Sub(slot, control)
                Run(Sub()
                        Dim text = Find(Of TextBox)(control, "TextBox1"), unit = Find(Of ComboBox)(control, "ComboBox1")
                        Dim setfreq = Find(Of Button)(control, "setfreq")
                        ' The two trackbars split the frequency: 100000 kHz gives {100, 0} and
                        ' 2400.5 MHz gives {2400, 500}, a coarse MHz part and a kHz remainder.
                        Dim sliders = Function() {Find(Of TrackBar)(control, "TrackBar1").Value, Find(Of TrackBar)(control, "TrackBar2").Value}
                        text.Text = "100000"
                        setfreq.PerformClick()
                        Assert.Equal({100, 0}, sliders())
                        unit.SelectedIndex = 1
                        text.Text = "2400.5"
                        setfreq.PerformClick()
                        Assert.Equal({2400, 500}, sliders())
                        ' 2400000 MHz is above the top, so the box is clamped to 3200 MHz and
                        ' 3200000 kHz is written.
                        text.Text = "2400000"
                        setfreq.PerformClick()
                        Assert.Equal("3200", text.Text)
                        unit.SelectedIndex = 2
                        text.Text = "5000"
                        setfreq.PerformClick()
                        Assert.Equal("3.2", text.Text)
                        ' At 3.2 GHz the trackbars read {3199, 1000}, not {3200, 0}.
                        Assert.Equal({3199, 1000}, sliders())
                        unit.SelectedIndex = 0
                        ' 1000 kHz is below the bottom, so it is raised to 40000 kHz and the
                        ' trackbars become {40, 0}.
                        text.Text = "1000"
                        setfreq.PerformClick()
                        Assert.Equal("40000", text.Text)
                        Assert.Equal({40, 0}, sliders())
                        text.Text = "9999999999"
                        setfreq.PerformClick()
                        Assert.Equal("3200000", text.Text)
                    End Sub)
                ' One write per click, always in kHz and always the clamped value; the oversized
                ' 9999999999 is clamped rather than refused.
                Assert.Equal(Lines(slot, "write_freq 100000 kHz", "write_freq 2400500 kHz", "write_freq 3200000 kHz", "write_freq 3200000 kHz", "write_freq 40000 kHz", "write_freq 3200000 kHz"), Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub InvalidFrequencyIsRefusedWithAMessageOrRestoredOnAUnitChange()
        ForEachSlot(
            Sub(slot, control)
                ' "4O" uses the letter O, so it is not a number; the message is shown and the box
                ' goes back to the last valid 40000 kHz.
                Assert.Equal({"The frequency input is invalid!"}, Enter(control, "TextBox1", "4O MHz", "setfreq"))
                Run(Sub() Assert.Equal("40000", Find(Of TextBox)(control, "TextBox1").Text))
                ' Changing the unit with the same bad text shows no message and converts the kept
                ' frequency instead: 40000 kHz in MHz is 40.
                Assert.Empty(Run(Sub()
                                     Find(Of TextBox)(control, "TextBox1").Text = "4O MHz"
                                     Find(Of ComboBox)(control, "ComboBox1").SelectedIndex = 1
                                     Assert.Equal("40", Find(Of TextBox)(control, "TextBox1").Text)
                                 End Sub))
                Assert.Empty(Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub FrequencySlidersAndUnitBoxChangeTheShownFrequency()
        ForEachSlot(
            Sub(slot, control)
                Run(Sub()
                        Dim text = Find(Of TextBox)(control, "TextBox1"), unit = Find(Of ComboBox)(control, "ComboBox1")
                        Dim coarse = Find(Of TrackBar)(control, "TrackBar1"), fine = Find(Of TrackBar)(control, "TrackBar2")
                        ' Only the fine trackbar's OnScroll is raised, yet the text combines both
                        ' trackbars: 2400 × 1000 + 500 = 2400500 kHz.
                        coarse.Value = 2400
                        fine.Value = 500
                        Raise(fine, "OnScroll")
                        Assert.Equal("2400500", text.Text)
                        unit.SelectedIndex = 1
                        Assert.Equal("2400.5", text.Text)
                        ' With the fine part still at 500, a coarse value of 100 gives 100.5 MHz,
                        ' 0.1005 GHz and 100500 kHz.
                        coarse.Value = 100
                        Raise(coarse, "OnScroll")
                        Assert.Equal("100.5", text.Text)
                        unit.SelectedIndex = 2
                        Assert.Equal("0.1005", text.Text)
                        unit.SelectedIndex = 0
                        Assert.Equal("100500", text.Text)
                    End Sub)
                ' Trackbars and the unit box change only the text; nothing is written until
                ' setfreq is clicked.
                Assert.Empty(Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub SetLevelInDbmOrDbuvIsClampedAndWrittenInDbm()
        ForEachSlot(
            Sub(slot, control)
                Run(Sub()
                        Dim text = Find(Of TextBox)(control, "TextBox2"), setpwr = Find(Of Button)(control, "setpwr")
                        Dim slider = Find(Of TrackBar)(control, "TrackBar3")
                        ' The level trackbar counts half-dB steps, so -5.5 dBm becomes -11.
                        text.Text = "-5.5"
                        setpwr.PerformClick()
                        Assert.Equal(-11, slider.Value)
                        ' 20 dBm is above the top, so it is clamped to 10 dBm and the trackbar
                        ' reads 20.
                        text.Text = "20"
                        setpwr.PerformClick()
                        Assert.Equal({"10", "20"}, {text.Text, CStr(slider.Value)})
                        ' Switching to dBuV adds 107 to the dBm value: 10 + 107 = 117.
                        Find(Of CheckBox)(control, "CheckBox2").Checked = True
                        Assert.Equal("117", text.Text)
                        ' 100 dBuV is -7 dBm, which is trackbar value -14.
                        text.Text = "100"
                        setpwr.PerformClick()
                        Assert.Equal(-14, slider.Value)
                        ' 50 dBuV is -57 dBm, below the bottom, so it is clamped to -23 dBm, shown
                        ' as 84 dBuV, with the trackbar at -46.
                        text.Text = "50"
                        setpwr.PerformClick()
                        Assert.Equal({"84", "-46"}, {text.Text, CStr(slider.Value)})
                    End Sub)
                ' Every write is in dBm and uses the clamped value, whichever unit was typed.
                Assert.Equal(Lines(slot, "write_pwr -5.5 dBm", "write_pwr 10 dBm", "write_pwr -7 dBm", "write_pwr -23 dBm"), Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub LevelOffTheHalfDbGridIsRefusedWithAMessage()
        ForEachSlot(
            Sub(slot, control)
                ' 3.2 is not a multiple of 0.5, so the box goes back to its start value of 0 and
                ' nothing is written.
                Assert.Equal({"Output Level Step is 0.5dB!"}, Enter(control, "TextBox2", "3.2", "setpwr"))
                Run(Sub() Assert.Equal("0", Find(Of TextBox)(control, "TextBox2").Text))
                Assert.Empty(Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub LevelSliderAndUnitSwitchChangeTheShownLevel()
        ForEachSlot(
            Sub(slot, control)
                Run(Sub()
                        Dim text = Find(Of TextBox)(control, "TextBox2"), slider = Find(Of TrackBar)(control, "TrackBar3")
                        Dim units = Function() {Find(Of Label)(control, "pwrunit").Text, Find(Of Label)(control, "Label4").Text}
                        ' A trackbar value of -11 shows -5.5 dBm, which becomes -5.5 + 107 = 101.5
                        ' once dBuV is selected.
                        slider.Value = -11
                        Raise(slider, "OnScroll")
                        Assert.Equal("-5.5", text.Text)
                        Find(Of CheckBox)(control, "CheckBox2").Checked = True
                        Assert.Equal({"dBuV", "dBuV"}, units())
                        Assert.Equal("101.5", text.Text)
                        slider.Value = 20
                        Raise(slider, "OnScroll")
                        Assert.Equal("117", text.Text)
                        Find(Of CheckBox)(control, "CheckBox2").Checked = False
                        Assert.Equal({"dBm", "dBm"}, units())
                        Assert.Equal("10", text.Text)
                        ' The unit switch ignores the unreadable text and converts from the
                        ' trackbar: 20 is 10 dBm, which is 117 dBuV.
                        text.Text = "ten"
                        Find(Of CheckBox)(control, "CheckBox2").Checked = True
                        Assert.Equal("117", text.Text)
                    End Sub)
                Assert.Empty(Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub RfCheckBoxSwitchesTheOutputAndItsImage()
        ForEachSlot(
            Sub(slot, control)
                Run(Sub()
                        Dim rf = Find(Of CheckBox)(control, "CheckBox1"), image = Find(Of PictureBox)(control, "PictureBox1")
                        ' Only checks that a different Image object is shown after each switch,
                        ' not which picture it is.
                        Dim shown = image.Image
                        rf.Checked = False
                        Assert.NotSame(shown, image.Image)
                        shown = image.Image
                        rf.Checked = True
                        Assert.NotSame(shown, image.Image)
                    End Sub)
                Assert.Equal(Lines(slot, "output_ONOFF off", "output_ONOFF on"), Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub StoreKeepsFrequencyAndLevelAndConfirmsOnlyWhatTheGeneratorKept()
        ForEachSlot(
            Sub(slot, control)
                ' Sets 100000 kHz and -5 dBm, then discards those writes so that only the store
                ' call is left to check.
                Enter(control, "TextBox1", "100000", "setfreq")
                Enter(control, "TextBox2", "-5", "setpwr")
                Received()
                Assert.Equal({"Data of Frequency and Power Level" & vbCrLf & "have been stored in USB Signal Generator!"},
                             Run(Sub() Find(Of Button)(control, "STORE_BUTTON").PerformClick()))
                Assert.Equal(Lines(slot, "Store_freq_pwr 100000 kHz -5 dBm"), Received())
                ' With no serial listed, no generator is attached for the next store.
                Environment.SetEnvironmentVariable("SG01_DEVICES", "")
                Assert.Equal({"Found Error! SG01 Control Panel Will be Closed !"},
                             Run(Sub() Find(Of Button)(control, "STORE_BUTTON").PerformClick()))
                ' The failed store closes the panel's Form1, not only the control window.
                Run(Sub() Assert.Null(Application.OpenForms("Form1")))
            End Sub)
    End Sub

    <Fact>
    Public Sub FrequencySweepWritesEachPointBetweenTheClampedEnds()
        ForEachSlot(
            Sub(slot, control)
                Dim sweep = OpenSweep(slot, control)
                Dim boxes As TextBox() = Nothing
                ' Fills start, end, step and a delay of 1 (the box the delay message refers to),
                ' then starts the frequency sweep.
                Dim sweepFrom = Sub(start As String, [end] As String, [step] As String)
                                    Run(Sub()
                                            boxes = {"TextBox1", "TextBox2", "TextBox3", "TextBox4"}.Select(Function(n) Find(Of TextBox)(sweep, n)).ToArray()
                                            boxes(0).Text = start
                                            boxes(1).Text = [end]
                                            boxes(2).Text = [step]
                                            boxes(3).Text = "1"
                                            Find(Of Button)(sweep, "frequencysweep").PerformClick()
                                        End Sub)
                                End Sub
                ' From 40000 in steps of 100: 40100 and 40200 are written, and then the end 40250
                ' is written even though it is off the step; RF is switched on after the first
                ' point.
                sweepFrom("40000", "40250", "100")
                Assert.Equal(Lines(slot, "write_freq 40000 kHz", "output_ONOFF on", "write_freq 40100 kHz", "write_freq 40200 kHz", "write_freq 40250 kHz"), Received())
                ' 5000000 is above the top, so the start box is clamped to 3200000 and the
                ' negative step sweeps down to 3199800.
                sweepFrom("5000000", "3199800", "-100")
                Run(Sub() Assert.Equal("3200000", boxes(0).Text))
                Assert.Equal(Lines(slot, "write_freq 3200000 kHz", "output_ONOFF on", "write_freq 3199900 kHz", "write_freq 3199800 kHz"), Received())
                ' An end of 10 is raised to 40000, so the downward sweep stops there.
                sweepFrom("40200", "10", "-100")
                Run(Sub() Assert.Equal("40000", boxes(1).Text))
                Assert.Equal(Lines(slot, "write_freq 40200 kHz", "output_ONOFF on", "write_freq 40100 kHz", "write_freq 40000 kHz"), Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub SweepInputThatIsInvalidOrOutOfRangeIsRefusedWithAMessage()
        ForEachSlot(
            Sub(slot, control)
                Dim sweep = OpenSweep(slot, control)
                Dim invalid = {"The step input is invalid!"}
                ' Only the step box changes between these three tries; here -100 is refused, while
                ' the frequency sweep test accepts it when its end is below its start.
                Assert.Equal(invalid, Enter(sweep, "TextBox3", "5000", "frequencysweep"))
                Assert.Equal(invalid, Enter(sweep, "TextBox3", "-100", "frequencysweep"))
                Assert.Equal(invalid, Enter(sweep, "TextBox3", "0", "frequencysweep"))
                ' The step box still holds the refused 0, yet the delay message is the one shown,
                ' so the delay is checked before the step.
                Assert.Equal({"The sweep delay should be more than 0 second!"}, Enter(sweep, "TextBox4", "-1", "frequencysweep"))
                Dim level = {"The output level input is invalid!"}
                Assert.Equal(level, Enter(sweep, "TextBox8", "-5 dBm", "RFpowersweep"))
                Assert.Equal(level, Enter(sweep, "TextBox7", "-2 dBm", "RFpowersweep"))
                ' The refused level boxes go back to -23 and 10, the clamping limits seen in the
                ' level test.
                Run(Sub() Assert.Equal({"-23", "10"}, {"TextBox8", "TextBox7"}.Select(Function(n) Find(Of TextBox)(sweep, n).Text)))
                ' With VScrollBar3 at 2 the level sweep is refused with the step message, while -2
                ' in the next test gives a step of 1.
                Assert.Equal(invalid, Run(Sub()
                                              Scroll(sweep, "VScrollBar3", 2)
                                              Find(Of Button)(sweep, "RFpowersweep").PerformClick()
                                          End Sub))
                ' None of the refused inputs writes anything.
                Assert.Empty(Received())
            End Sub)
    End Sub

    <Fact>
    Public Sub LevelSweepWritesEachLevelInDbmInEitherUnit()
        ForEachSlot(
            Sub(slot, control)
                Dim sweep = OpenSweep(slot, control)
                Dim expected = Lines(slot, "write_pwr -5 dBm", "output_ONOFF on", "write_pwr -4 dBm", "write_pwr -3 dBm", "write_pwr -2 dBm")
                Run(Sub()
                        Scroll(sweep, "VScrollBar1", 10)
                        Scroll(sweep, "VScrollBar2", 4)
                        Scroll(sweep, "VScrollBar3", -2)
                        Find(Of TextBox)(sweep, "TextBox5").Text = "1"
                        ' Scroll values 10, 4 and -2 show a start of -5, an end of -2 and a step
                        ' of 1.
                        Assert.Equal({"-5", "-2", "1"}, {"TextBox8", "TextBox7", "TextBox6"}.Select(Function(n) Find(Of TextBox)(sweep, n).Text))
                        Find(Of Button)(sweep, "RFpowersweep").PerformClick()
                    End Sub)
                ' As in the frequency sweep, RF is switched on after the first point.
                Assert.Equal(expected, Received())
                Run(Sub()
                        ' Bad text in the start box is replaced when dBuV is selected: -5 and -2
                        ' dBm show as 102 and 105 dBuV.
                        Find(Of TextBox)(sweep, "TextBox8").Text = "-5 dBm"
                        Find(Of CheckBox)(sweep, "CheckBox2").Checked = True
                        Assert.Equal({"102", "105"}, {"TextBox8", "TextBox7"}.Select(Function(n) Find(Of TextBox)(sweep, n).Text))
                        Find(Of Button)(sweep, "RFpowersweep").PerformClick()
                    End Sub)
                ' The dBuV sweep writes exactly the same dBm lines as the dBm sweep.
                Assert.Equal(expected, Received())
            End Sub)
    End Sub
End Class
