' Drives one signal generator, the first entry of Form1.devicenumber, from a panel that keeps its
' frequency in kHz and its output level in dBm. Trackbars, text boxes and unit selectors all feed
' the shared fields freq and pwr. The set buttons clamp and snap those values before handing them
' to writefreq or writepwr. Load switches the output on, CheckBox1 toggles it, and the store
' button calls Store_freq_pwr. Each device call returns a code, and a code of 100 makes the form
' call myclose.
Imports System.Math
Public Class Form2
    ''' <summary>
    ''' Frequency in kHz, kept between 40000 and 3200000 by setfreq_Click; TrackBar1 holds the
    ''' thousands and TrackBar2 the remainder.
    ''' </summary>
    Dim freq As Integer
    ''' <summary>
    ''' Output level in dBm, in 0.5 dB steps from -23 to 10; TrackBar3 holds twice this value, and
    ''' the dBuV display is this value plus 107.
    ''' </summary>
    Dim pwr As Double
    ''' <summary>
    ''' Toggle state for CheckBox1: 0 means the next change switches the output on, 1 means it
    ''' switches it off.
    ''' </summary>
    Dim myred As Integer = 0
    ''' <summary>
    ''' Last code returned by a device call; each caller checks it for 100.
    ''' </summary>
    Dim proc As Integer = 0
    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        freq = 40000
        pwr = 0
        TextBox1.Text = freq
        TextBox2.Text = pwr
        Label7.Text = "SG" & Form1.serialnumber(0)
        Label6.Text = "SG01"
        Label5.Text = Form1.devicenumber(0)
        ' The output is switched on as soon as the panel opens, before any frequency or level has
        ' been sent from this form.
        proc = outputONOFF(Form1.devicenumber(0), True)
        If proc = 100 Then
            myclose()
        End If
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' Recombines the two sliders into kHz, e.g. TrackBar1 at 2400 and TrackBar2 at 500 give
        ' 2400500 kHz, shown as 2400.5 when MHz is selected.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value
        If ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If
    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        ' Same recombination as TrackBar1_Scroll, so either slider keeps freq and the text box in
        ' step.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value
        If ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If
    End Sub

    Private Sub TrackBar3_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll
        If pwrunit.Text = "dBm" Then
            ' Slider steps are half decibels, e.g. value -7 gives -3.5 dBm.
            pwr = TrackBar3.Value / 2
            TextBox2.Text = pwr
        Else
            pwr = TrackBar3.Value / 2
            ' The same level is shown in dBuV by adding 107, e.g. slider 20 gives 10 dBm,
            ' displayed as 117.
            TextBox2.Text = pwr + 90 + 17
        End If

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub setfreq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setfreq.Click

        ' Bad text is replaced by the last accepted freq, which is in kHz, and nothing is sent to
        ' the device.
        If IsNumeric(TextBox1.Text) = False Then
            MsgBox("The frequency input is invalid!", , "NORTHWIND DEVICES INC - SG01")
            TextBox1.Text = freq
        Else

            If ComboBox1.Text = "KHz" Then
                ' The entry is capped at the upper limit first, so the first branch catches every
                ' value at or above it.
                freq = Math.Min(CDbl(TextBox1.Text), 3200000)

                If freq >= 3200000 Then
                    TextBox1.Text = 3200000
                    ' 3199 thousands plus 1000 on the fine slider makes exactly 3200000.
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf freq < 40000 Then
                    TextBox1.Text = 40000
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    ' Splits the clamped value across the sliders: 40000 gives 40 on TrackBar1 and
                    ' 0 on TrackBar2.
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - (TrackBar1.Value * 1000))
                    freq = 40000
                ElseIf freq > 39999 And CInt(TextBox1.Text) < 3200001 Then
                    TextBox1.Text = freq
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - (TrackBar1.Value * 1000))
                End If
            ElseIf ComboBox1.Text = "MHz" Then
                ' The entry is converted to kHz, e.g. 1575.42 MHz becomes 1575420; freq is an
                ' Integer, so any fraction of a kHz is rounded on assignment.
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
                    TrackBar2.Value = Int(freq - (TrackBar1.Value * 1000))
                ElseIf freq > 39999 And freq < 3200001 Then
                    TextBox1.Text = freq / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - (TrackBar1.Value * 1000))
                End If
            ElseIf ComboBox1.Text = "GHz" Then
                ' A GHz entry is multiplied by 1000000 to get kHz, e.g. 2.4 GHz gives 2400000 kHz,
                ' with TrackBar1 at 2400 and TrackBar2 at 0.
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
                    TrackBar2.Value = Int(freq - (TrackBar1.Value * 1000))
                ElseIf freq > 39999 And freq < 3200001 Then
                    TextBox1.Text = freq / 1000 / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - (TrackBar1.Value * 1000))

                End If
            End If
            ' The clamped kHz value is sent whichever unit the entry used.
            proc = writefreq(Form1.devicenumber(0), freq)
            If proc = 100 Then
                myclose()
            End If
        End If

    End Sub


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Swaps the indicator image and sends the matching on or off state; proc is checked once
        ' after either branch.
        If myred = 0 Then
            PictureBox1.Image = My.Resources.untitled3
            myred = 1
            proc = outputONOFF(Form1.devicenumber(0), True)
        Else
            PictureBox1.Image = My.Resources.untitled2
            myred = 0
            proc = outputONOFF(Form1.devicenumber(0), False)
        End If
        If proc = 100 Then
            myclose()
        End If
    End Sub

    Private Sub setpwr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setpwr.Click
        If IsNumeric(TextBox2.Text) = False Then
            MsgBox("The output level input is invalid!", , "NORTHWIND DEVICES INC - SG01")
            TextBox2.Text = pwr
        Else

            If pwrunit.Text = "dBm" Then

                ' Comparing the text with numbers converts it to Double. Out-of-range entries snap
                ' to the nearest limit and are still sent.
                If TextBox2.Text >= 10 Then
                    pwr = 10
                    TextBox2.Text = 10
                    TrackBar3.Value = 20

                ElseIf TextBox2.Text <= -23 Then
                    pwr = -23
                    TextBox2.Text = -23
                    TrackBar3.Value = -46

                ElseIf TextBox2.Text > -23 And TextBox2.Text < 10 Then
                    ' Accepts only half-dB multiples: 3.5 gives 35 Mod 5 = 0 and is sent. 3.2
                    ' gives 32 Mod 5 = 2, so the previous level is restored and the sub exits
                    ' without writing.
                    If TextBox2.Text * 10 Mod 5 = 0 Then
                        TextBox2.Text = TextBox2.Text
                        TrackBar3.Value = Int(TextBox2.Text * 2)
                        pwr = TextBox2.Text
                    Else
                        TextBox2.Text = pwr
                        MsgBox("Output Level Step is 0.5dB!")
                        Exit Sub
                    End If

                End If


            ElseIf pwrunit.Text = "dBuV" Then
                ' The dBuV limits 84 and 117 are the dBm limits -23 and 10 plus 107; pwr is still
                ' stored in dBm in this branch.
                If TextBox2.Text >= 117 Then
                    pwr = 10
                    TextBox2.Text = 117
                    TrackBar3.Value = 20

                ElseIf TextBox2.Text < 84 Then
                    pwr = -23
                    TextBox2.Text = 84
                    TrackBar3.Value = -46

                ElseIf TextBox2.Text >= 84 And TextBox2.Text < 117 Then
                    If TextBox2.Text * 10 Mod 5 = 0 Then
                        TextBox2.Text = TextBox2.Text
                        ' Converts back to dBm before setting the slider, e.g. 110.5 dBuV gives
                        ' 3.5 dBm and slider value 7.
                        TrackBar3.Value = Int((TextBox2.Text - 107) * 2)
                        pwr = TextBox2.Text - 107
                    Else
                        TextBox2.Text = pwr + 107
                        MsgBox("Output Level Step is 0.5dB!")
                        Exit Sub
                    End If

                End If

            End If
            proc = writepwr(Form1.devicenumber(0), pwr)
            If proc = 100 Then
                myclose()
            End If
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Puts back a readable number in the current unit first, so the arithmetic below works on
        ' valid text.
        If IsNumeric(TextBox2.Text) = False Then TextBox2.Text = If(pwrunit.Text = "dBm", pwr, pwr + 107)
        If pwrunit.Text = "dBm" Then
            pwrunit.Text = "dBuV"
            Label4.Text = "dBuV"
            ' Only the displayed text and unit labels change; pwr stays in dBm, e.g. -3.5 dBm
            ' shows as 103.5 dBuV.
            TextBox2.Text = TextBox2.Text + 90 + 17
        Else
            pwrunit.Text = "dBm"
            Label4.Text = "dBm"
            TextBox2.Text = TextBox2.Text - 90 - 17
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form21.Show()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Text that is not a number is first put back to freq, which is in kHz.
        If IsNumeric(TextBox1.Text) = False Then
            TextBox1.Text = freq
            Frequnit.Text = "KHz"
        End If
        ' Frequnit records which unit the text box currently holds, and the selected unit is the
        ' target, e.g. 2400 in MHz switched to GHz shows 2.4 and Frequnit becomes GHz; freq is not
        ' changed here.
        If ComboBox1.Text = "KHz" Then
            If Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text
                Frequnit.Text = "KHz"
            ElseIf Frequnit.Text = "MHz" Then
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
        ' A return of 100 calls myclose and skips the success message; otherwise the message
        ' follows a Sleep(100) call.
        proc = Store_freq_pwr(Form1.devicenumber(0))
        If proc = 100 Then
            myclose()
            Exit Sub
        End If
        Sleep(100)
        MsgBox("Data of Frequency and Power Level" & vbCrLf & "have been stored in USB Signal Generator!", , "SG01 USB Signal Generator")
    End Sub
End Class
