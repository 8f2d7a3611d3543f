''' <summary>
''' Lets the user set the frequency, output level and output on/off state of the signal generator
''' that Form1 lists at index 1, and store those settings in the device. Frequency is kept in freq
''' in kHz, between 40000 and 3200000. It is split across two sliders: TrackBar1 holds whole
''' thousands and TrackBar2 holds the remainder. Level is kept in pwr in dBm, in 0.5 dB steps from
''' -23 to 10, and shown either in dBm or in dBuV (dBm + 107). Sliders and text boxes only change
''' the local values; the device is written when a Set button, the output checkbox or the store
''' button is used. A return of 100 from any device call leads to myclose.
''' </summary>
Public Class Form3
    Dim freq As Integer
    Dim pwr As Double
    Dim myred As Integer = 0
    Dim proc As Integer = 0
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        freq = 40000
        pwr = 0
        TextBox1.Text = freq
        TextBox2.Text = pwr
        Label7.Text = "SG" + Form1.serialnumber(1)
        Label6.Text = "SG01"
        Label5.Text = Form1.devicenumber(1)
        ' The output is switched on as soon as the form opens, before the user touches any
        ' control.
        proc = outputONOFF(Form1.devicenumber(1), True)
        If proc = 100 Then
            myclose()
        End If
    End Sub
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' For example, TrackBar1 = 1234 and TrackBar2 = 567 give 1234567 kHz, shown as 1234.567 in
        ' MHz. Nothing is sent to the device until setfreq is clicked.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value
        If ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If
    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        freq = TrackBar1.Value * 1000 + TrackBar2.Value
        If ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If
    End Sub

    Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll
        If pwrunit.Text = "dBm" Then
            ' TrackBar3 counts half-dB steps, so a slider value of -46 is -23 dBm and 20 is 10
            ' dBm.
            pwr = TrackBar3.Value / 2
            TextBox2.Text = pwr
        Else
            pwr = TrackBar3.Value / 2
            ' 90 + 17 is the 107 dB offset from dBm to dBuV, so 0 dBm shows as 107.
            TextBox2.Text = pwr + 90 + 17
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub setfreq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setfreq.Click
        ' Invalid text is replaced with the last accepted freq, which is in kHz whatever unit the
        ' combo box shows.
        If IsNumeric(TextBox1.Text) = False Then
            MsgBox("The frequency input is invalid!", , "Northwind Instruments - SG01")
            TextBox1.Text = freq
        Else
            If ComboBox1.Text = "KHz" Then
                ' Text is first converted to kHz and capped at 3200000. It is then clamped to the
                ' 40000 to 3200000 range, and both sliders are set to match.
                freq = Math.Min(CDbl(TextBox1.Text), 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3200000
                    ' 3199 * 1000 + 1000 equals 3200000, so TrackBar2 must allow 1000 for the top
                    ' of the range to be reached.
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf freq < 40000 Then
                    TextBox1.Text = 40000
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                    freq = 40000
                ElseIf freq > 39999 And CInt(TextBox1.Text) < 3200001 Then
                    TextBox1.Text = freq
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                End If
            ElseIf ComboBox1.Text = "MHz" Then
                ' 1.5 MHz becomes 1500 kHz, which is below 40000 and so is raised to 40000 (shown
                ' as 40).
                freq = Math.Min(TextBox1.Text * 1000, 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3200
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf freq < 40000 Then
                    TextBox1.Text = 40
                    freq = 40000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                ElseIf freq > 39999 And freq < 3200001 Then
                    TextBox1.Text = freq / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                End If
            ElseIf ComboBox1.Text = "GHz" Then
                freq = Math.Min(TextBox1.Text * 1000000, 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3.2
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf freq < 40000 Then
                    TextBox1.Text = 0.04
                    freq = 40000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                ElseIf freq > 39999 And freq < 3200001 Then
                    TextBox1.Text = freq / 1000 / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                End If
            End If
            ' Every branch above leaves freq in kHz, and that kHz value is what is sent to the
            ' device.
            proc = writefreq(Form1.devicenumber(1), freq)
            If proc = 100 Then
                myclose()
            End If
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' myred tracks the output state and flips on every change event, whatever the checkbox's
        ' Checked value is. The picture and the on/off command follow myred.
        If myred = 0 Then
            PictureBox1.Image = My.Resources.untitled3
            myred = 1
            proc = outputONOFF(Form1.devicenumber(1), True)
        Else
            PictureBox1.Image = My.Resources.untitled2
            myred = 0
            proc = outputONOFF(Form1.devicenumber(1), False)
        End If
        If proc = 100 Then myclose()
    End Sub

    Private Sub setpwr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setpwr.Click

        If IsNumeric(TextBox2.Text) = False Then
            MsgBox("The output level input is invalid!", , "Northwind Instruments - SG01")
            TextBox2.Text = pwr
        Else
            If pwrunit.Text = "dBm" Then
                ' The comparisons convert the text to a number implicitly. Values at or above 10
                ' dBm or below -23 dBm are clamped to those limits.
                If TextBox2.Text >= 10 Then
                    pwr = 10
                    TextBox2.Text = 10
                    TrackBar3.Value = 20
                ElseIf TextBox2.Text < -23 Then
                    pwr = -23
                    TextBox2.Text = -23
                    TrackBar3.Value = -46
                ElseIf TextBox2.Text >= -23 And TextBox2.Text < 10 Then
                    ' This accepts only multiples of 0.5. For example, 2.5 gives 25 Mod 5 = 0 and
                    ' is accepted, while 2.3 gives 23 Mod 5 = 3 and is rejected.
                    If ((TextBox2.Text * 10) Mod 5) = 0 Then
                        TextBox2.Text = TextBox2.Text
                        TrackBar3.Value = Int(TextBox2.Text * 2)
                        pwr = TextBox2.Text
                    Else : TextBox2.Text = pwr
                        MsgBox("Output Level Step is 0.5dB!")
                        ' A rejected step puts back the last accepted level and jumps past the
                        ' device write, so the device keeps its previous level.
                        GoTo SkipWrite
                    End If
                End If
            ElseIf pwrunit.Text = "dBuV" Then
                ' The dBuV limits 117 and 84 are the dBm limits 10 and -23 plus 107. pwr itself
                ' stays in dBm.
                If TextBox2.Text >= 117 Then
                    pwr = 10
                    TextBox2.Text = 117
                    TrackBar3.Value = 20
                ElseIf TextBox2.Text < 84 Then
                    pwr = -23
                    TextBox2.Text = 84
                    TrackBar3.Value = -46
                ElseIf TextBox2.Text >= 84 And TextBox2.Text < 117 Then

                    If ((TextBox2.Text * 10) Mod 5) = 0 Then
                        TextBox2.Text = TextBox2.Text
                        TrackBar3.Value = Int((TextBox2.Text - 107) * 2)
                        ' For example, 100.5 dBuV gives pwr = -6.5 dBm and slider value -13.
                        pwr = TextBox2.Text - 107
                    Else : TextBox2.Text = pwr + 107
                        MsgBox("Output Level Step is 0.5dB!")
                        GoTo SkipWrite
                    End If


                End If
            End If
            proc = writepwr(Form1.devicenumber(1), pwr)
            If proc = 100 Then
                myclose()
            End If
        End If
SkipWrite:
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Non-numeric text is first reset to the last level in the current unit, so the ±107
        ' conversion below always has a number to work on.
        If IsNumeric(TextBox2.Text) = False Then TextBox2.Text = If(pwrunit.Text = "dBm", pwr, pwr + 107)
        If pwrunit.Text = "dBm" Then
            pwrunit.Text = "dBuV"
            Label4.Text = "dBuV"
            TextBox2.Text = TextBox2.Text + 90 + 17
        Else : pwrunit.Text = "dBm"
            Label4.Text = "dBm"
            TextBox2.Text = TextBox2.Text - 90 - 17
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form31.Show()
    End Sub

    ''' <summary>
    ''' Frequnit records which unit TextBox1 currently shows. Each branch converts the text from
    ''' that unit to the newly chosen one and then updates Frequnit.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Text that is not a number is first put back to freq, which is in kHz.
        If IsNumeric(TextBox1.Text) = False Then
            TextBox1.Text = freq
            Frequnit.Text = "KHz"
        End If
        If ComboBox1.Text = "KHz" Then
            If Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text
                Frequnit.Text = "KHz"
            ElseIf Frequnit.Text = "MHz" Then
                ' For example, switching from MHz to KHz turns 1500 into 1500000. Only the display
                ' changes; freq is not touched.
                TextBox1.Text = TextBox1.Text * 1000
                Frequnit.Text = "KHz"
            ElseIf Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text * 1000 * 1000
                Frequnit.Text = "KHz"
            End If
        ElseIf ComboBox1.Text = "MHz" Then

            If Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text / 1000
                Frequnit.Text = "MHz"
            ElseIf Frequnit.Text = "MHz" Then
                TextBox1.Text = TextBox1.Text
                Frequnit.Text = "MHz"
            ElseIf Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text * 1000
                Frequnit.Text = "MHz"
            End If
        ElseIf ComboBox1.Text = "GHz" Then

            If Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text / 1000 / 1000
                Frequnit.Text = "GHz"
            ElseIf Frequnit.Text = "MHz" Then
                TextBox1.Text = TextBox1.Text / 1000
                Frequnit.Text = "GHz"
            ElseIf Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text
                Frequnit.Text = "GHz"
            End If
        End If
    End Sub

    Private Sub STORE_BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STORE_BUTTON.Click
        ' The store command saves the device's current frequency and level, which may differ from
        ' the text boxes if they have not been applied with the Set buttons.
        proc = Store_freq_pwr(Form1.devicenumber(1))
        If proc = 100 Then
            myclose()
            Exit Sub
        End If
        ' Waits 100 ms after the store command before telling the user that the store is done.
        Sleep(100)
        MsgBox("Data of Frequency and Power Level" & vbNewLine & "have been stored in USB Signal Generator!", , "SG01 USB Signal Generator")
    End Sub
End Class
