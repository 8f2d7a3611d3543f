''' <summary>
''' Controls one signal generator, the unit at index 3 of Form1's device and serial number arrays,
''' letting the user choose an output frequency and level with track bars or typed values. The
''' frequency is held in freq in kHz and the level in pwr in dBm. The text boxes show these in the
''' unit picked by ComboBox1 or pwrunit, and each handler converts between the shown unit and the
''' stored one. Frequency and level reach the device only when setfreq or setpwr is clicked; those
''' handlers clamp and snap the input, resync the track bars and call writefreq or writepwr. Every
''' device call stores its result in proc, and a result of 100 makes the form call myclose.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' Frequency in kHz. After setfreq runs, it lies between 40000 and 3200000. Because it is an
    ''' Integer, fractional kHz values are rounded when assigned.
    ''' </summary>
    Dim freq As Integer

    ''' <summary>
    ''' Output level in dBm, kept in 0.5 dB steps from -23 to 10. The dBuV display is this value
    ''' plus 107.
    ''' </summary>
    Dim pwr As Double

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        freq = 40000
        pwr = 0

        ' Only the text boxes get the starting values here; the track bars keep their designer
        ' settings until a set button is clicked.
        TextBox1.Text = freq
        TextBox2.Text = pwr


        Label7.Text = "SG" & Form1.serialnumber(3)

        Label6.Text = "SG01"
        Label5.Text = Form1.devicenumber(3)

        ' The output is switched on as soon as the form opens. A result of 100 closes the form
        ' before the user can act.
        proc = outputONOFF(Form1.devicenumber(3), True)
        If proc = 100 Then
            myclose()
        End If

    End Sub

    ''' <summary>
    ''' Holds 0 or 1 and flips on each CheckBox1 change, so the first change sends True to the
    ''' output switch and the next sends False.
    ''' </summary>
    Dim myred As Integer = 0
    Dim proc As Integer = 0


    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll


        ' Coarse bar in whole thousands of kHz plus fine bar in kHz. For example, 1500 and 250
        ' give 1500250 kHz, shown as 1500.25 in MHz.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value

        If Me.ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf Me.ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf Me.ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If




    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll

        ' Uses the same formula as TrackBar1_Scroll, so either bar rebuilds freq from both.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value

        If Me.ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf Me.ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf Me.ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If

    End Sub

    Private Sub TrackBar3_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll

        If pwrunit.Text = "dBm" Then
            ' The bar counts half-dB steps, so a value of -7 gives -3.5 dBm. In dBuV that is shown
            ' as 103.5.
            pwr = TrackBar3.Value / 2
            TextBox2.Text = pwr
        Else
            pwr = TrackBar3.Value / 2
            TextBox2.Text = pwr + 90 + 17
        End If

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged


    End Sub


    Private Sub setfreq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setfreq.Click

        If Not (IsNumeric(TextBox1.Text)) Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")

            TextBox1.Text = freq


        
        Else

            If Me.ComboBox1.Text = "KHz" Then

                ' Values above 3200000 are capped here. The branches below then catch the low end
                ' and set both bars so that coarse*1000+fine equals freq.
                freq = Math.Min(CDbl(TextBox1.Text), 3200000)

                If freq >= 3200000 Then
                    TextBox1.Text = 3200000
                    ' 3199*1000+1000 gives exactly 3200000, so the fine bar's top value of 1000 is
                    ' used only for the maximum.
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf freq < 40000 Then
                    TextBox1.Text = 40000
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    ' For 1234567 kHz, the coarse bar gets Int(1234.567)=1234 and the fine bar
                    ' gets 567.
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                    freq = 40000
                ElseIf freq > 39999 And CInt(TextBox1.Text) < 3200001 Then
                    TextBox1.Text = freq
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                End If
            ElseIf Me.ComboBox1.Text = "MHz" Then

                ' MHz input is scaled to kHz before clamping. For example, 12.5 MHz becomes 12500
                ' kHz, which is then raised to the 40000 minimum.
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

            ElseIf Me.ComboBox1.Text = "GHz" Then

                ' GHz input is scaled by a million to kHz, so 3.2 GHz maps to the 3200000 upper
                ' bound.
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

            ' Runs for every numeric input, including clamped input, so the device always gets the
            ' value now shown.
            proc = writefreq(Form1.devicenumber(3), freq)
            If proc = 100 Then
                myclose()
            End If
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If myred = 0 Then
            Me.PictureBox1.Image = My.Resources.untitled3
            myred = 1
            proc = outputONOFF(Form1.devicenumber(3), True)

        Else
            Me.PictureBox1.Image = My.Resources.untitled2
            myred = 0
            proc = outputONOFF(Form1.devicenumber(3), False)
        End If
        If proc = 100 Then
            myclose()
        End If

    End Sub

    Private Sub setpwr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setpwr.Click


        If Not (IsNumeric(TextBox2.Text)) Then
            MsgBox("The output level input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")

            TextBox2.Text = pwr


        Else

            If pwrunit.Text = "dBm" Then

                ' TextBox2.Text is compared as a number here. The limits 10 and -23 dBm match
                ' track bar values 20 and -46.
                If TextBox2.Text >= 10 Then
                    pwr = 10
                    TextBox2.Text = 10
                    TrackBar3.Value = 20
                ElseIf TextBox2.Text < -23 Then
                    pwr = -23
                    TextBox2.Text = -23
                    TrackBar3.Value = -46

                ElseIf TextBox2.Text >= -23 And TextBox2.Text < 10 Then


                    ' Accepts only multiples of 0.5. For example, 2.5 gives 25 Mod 5 = 0 and
                    ' passes, while 2.3 gives 23 Mod 5 = 3 and is rejected.
                    If ((TextBox2.Text * 10) Mod 5) = 0 Then
                        TextBox2.Text = TextBox2.Text
                        TrackBar3.Value = Int(TextBox2.Text * 2)
                        pwr = TextBox2.Text
                    Else
                        TextBox2.Text = pwr
                        MsgBox("Output Level Step is 0.5dB!")
                        ' On a rejected step, the handler leaves without writing, and the box
                        ' reverts to the last accepted pwr.
                        Exit Sub

                    End If
                End If

            ElseIf pwrunit.Text = "dBuV" Then

                ' The dBuV limits 117 and 84 are the dBm limits 10 and -23 shifted by 107.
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
                        ' For example, 95.5 dBuV is stored as -11.5 dBm, with the track bar at
                        ' -23.
                        pwr = TextBox2.Text - 107
                    Else
                        TextBox2.Text = pwr + 107
                        MsgBox("Output Level Step is 0.5dB!")
                        Exit Sub

                    End If

                End If

            End If

            proc = writepwr(Form1.devicenumber(3), pwr)
            If proc = 100 Then
                myclose()
            End If


        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Restores a non-numeric entry from pwr in the current unit first, so the arithmetic below
        ' always works on a number.
        If Not (IsNumeric(TextBox2.Text)) Then TextBox2.Text = If(pwrunit.Text = "dBm", pwr, pwr + 107)
        If pwrunit.Text = "dBm" Then
            pwrunit.Text = "dBuV"
            Label4.Text = "dBuV"
            ' Converts the shown value rather than pwr, so an edited but unsent value keeps its
            ' number across the unit change. Only pwrunit and the label change; pwr does not.
            TextBox2.Text = TextBox2.Text + 90 + 17
        Else
            pwrunit.Text = "dBm"
            Label4.Text = "dBm"
            TextBox2.Text = TextBox2.Text - 90 - 17

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Form51.Show()

    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Text that is not a number is first put back to freq, which is in kHz.
        If Not (IsNumeric(TextBox1.Text)) Then
            TextBox1.Text = freq
            Me.Frequnit.Text = "KHz"
        End If

        If Me.ComboBox1.Text = "KHz" Then

            ' Frequnit records the unit the text box currently holds. Each branch scales from that
            ' unit to the newly selected one and then updates Frequnit to match.
            If Me.Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text
                Me.Frequnit.Text = "KHz"
            ElseIf Me.Frequnit.Text = "MHz" Then

                TextBox1.Text = TextBox1.Text * 1000
                Me.Frequnit.Text = "KHz"
            ElseIf Me.Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text * 1000 * 1000
                Me.Frequnit.Text = "KHz"
            End If

        ElseIf Me.ComboBox1.Text = "MHz" Then


            If Me.Frequnit.Text = "KHz" Then
                ' For example, 40000 kHz shown in MHz becomes 40.
                TextBox1.Text = TextBox1.Text / 1000
                Me.Frequnit.Text = "MHz"
            ElseIf Me.Frequnit.Text = "MHz" Then

                TextBox1.Text = TextBox1.Text
                Me.Frequnit.Text = "MHz"
            ElseIf Me.Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text * 1000
                Me.Frequnit.Text = "MHz"

            End If

        ElseIf Me.ComboBox1.Text = "GHz" Then
            If Me.Frequnit.Text = "KHz" Then
                TextBox1.Text = TextBox1.Text / 1000 / 1000
                Me.Frequnit.Text = "GHz"
            ElseIf Me.Frequnit.Text = "MHz" Then

                TextBox1.Text = TextBox1.Text / 1000
                Me.Frequnit.Text = "GHz"
            ElseIf Me.Frequnit.Text = "GHz" Then
                TextBox1.Text = TextBox1.Text
                Me.Frequnit.Text = "GHz"

            End If

        End If

    End Sub

    Private Sub STORE_BUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STORE_BUTTON.Click

        proc = Store_freq_pwr(Form1.devicenumber(3))
        If proc = 100 Then
            myclose()
            Exit Sub
        End If
        ' Pauses after a successful store, before the confirmation box is shown. A result of 100
        ' skips both the pause and the message.
        Sleep(100)
        MsgBox("Data of Frequency and Power Level" & vbNewLine & "have been stored in USB Signal Generator!", , "SG01 USB Signal Generator")

    End Sub
End Class
