''' <summary>
''' Lets the user set the frequency and output level of the device at Form1.devicenumber(2), switch
''' its output on and off, and store those settings. The frequency is kept in freq in kHz. It comes
''' either from two trackbars (thousands and remainder) or from text typed in the unit chosen in
''' ComboBox1. The level is kept in pwr in dBm, with TrackBar3 counting half-dB steps and the text
''' optionally shown in dBuV, which is 107 higher. Each device call leaves its return code in proc,
''' and 100 makes the form call myclose.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' Frequency in kHz, the value passed to writefreq; setfreq keeps it between 40000 and 3200000.
    ''' </summary>
    Dim freq As Integer
    ''' <summary>
    ''' Output level in dBm whichever unit is shown; setpwr keeps it between -23 and 10.
    ''' </summary>
    Dim pwr As Double
    ''' <summary>
    ''' Flips between 0 and 1 on each CheckBox1 change and picks both the image and whether output
    ''' is switched on or off; CheckBox1.Checked itself is not read.
    ''' </summary>
    Dim myred As Integer = 0
    ''' <summary>
    ''' Return code of the latest device call; 100 makes the form call myclose.
    ''' </summary>
    Dim proc As Integer = 0

    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting values match TextBox1 shown in KHz and TextBox2 shown in dBm.
        freq = 40000
        pwr = 0
        TextBox1.Text = freq
        TextBox2.Text = pwr
        Label7.Text = "SG" + Form1.serialnumber(2)
        Label6.Text = "SG01"
        Label5.Text = Form1.devicenumber(2)

        ' Output is switched on as soon as the form loads; code 100 closes the form again.
        proc = outputONOFF(Form1.devicenumber(2), True)
        If proc = 100 Then
            myclose()
        End If

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' TrackBar1 gives thousands of kHz and TrackBar2 the remainder, so 40 and 500 give 40500
        ' kHz, shown as 40.5 in MHz or 0.0405 in GHz. Any other unit text leaves TextBox1
        ' unchanged.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value

        ' picture show of the units of the frequency
        If ComboBox1.Text = "KHz" Then
            TextBox1.Text = freq
        ElseIf ComboBox1.Text = "MHz" Then
            TextBox1.Text = freq / 1000
        ElseIf ComboBox1.Text = "GHz" Then
            TextBox1.Text = freq / 1000 / 1000
        End If
    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        ' Same formula as TrackBar1_Scroll, so moving either slider refreshes freq and the text.
        freq = TrackBar1.Value * 1000 + TrackBar2.Value

        ' picture show of the units of the frequency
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
            ' Value 7 gives 3.5 dBm; in dBuV only the text adds 107, giving 110.5, while pwr stays
            ' in dBm.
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
        ' Invalid text is put back to freq, which is in kHz even when ComboBox1 shows MHz or GHz.
        If Not (IsNumeric(TextBox1.Text)) Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox1.Text = freq

        Else

            If ComboBox1.Text = "KHz" Then
                ' Math.Min caps the value before the range checks; assigning the Double to the
                ' Integer freq rounds away fractions of a kHz.
                freq = Math.Min(CDbl(TextBox1.Text), 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3200000
                    TrackBar1.Value = 3199
                    ' 3199 * 1000 + 1000 = 3200000, so the two sliders together still encode the
                    ' maximum.
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf (freq < 40000) Then
                    TextBox1.Text = 40000
                    ' Splits kHz across the sliders: 40000 gives TrackBar1 40 and TrackBar2 0.
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                    freq = 40000
                ElseIf (freq > 39999 And CInt(TextBox1.Text) < 3200001) Then
                    TextBox1.Text = freq
                    TrackBar1.Value = Int(CInt(TextBox1.Text) / 1000)
                    TrackBar2.Value = Int(CInt(TextBox1.Text) - TrackBar1.Value * 1000)
                End If

            ElseIf ComboBox1.Text = "MHz" Then
                ' Typed MHz are scaled to kHz, so 100.25 becomes 100250.
                freq = Math.Min(TextBox1.Text * 1000, 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3200
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf (freq < 40000) Then
                    TextBox1.Text = 40
                    freq = 40000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                ElseIf (freq > 39999 And freq < 3200001) Then
                    TextBox1.Text = freq / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                End If

            ElseIf ComboBox1.Text = "GHz" Then
                ' Typed GHz are scaled to kHz, so 1.5 becomes 1500000.
                freq = Math.Min(TextBox1.Text * 1000000, 3200000)
                If freq >= 3200000 Then
                    TextBox1.Text = 3.2
                    TrackBar1.Value = 3199
                    TrackBar2.Value = 1000
                    freq = 3200000
                ElseIf (freq < 40000) Then
                    TextBox1.Text = 0.04
                    freq = 40000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                ElseIf (freq > 39999 And freq < 3200001) Then
                    TextBox1.Text = freq / 1000 / 1000
                    TrackBar1.Value = Int(freq / 1000)
                    TrackBar2.Value = Int(freq - TrackBar1.Value * 1000)
                End If

            End If

            ' The device receives kHz after clamping, whatever unit was typed.
            proc = writefreq(Form1.devicenumber(2), freq)
            If proc = 100 Then
                myclose()
            End If

        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If myred = 0 Then
            PictureBox1.Image = My.Resources.untitled3
            myred = 1
            proc = outputONOFF(Form1.devicenumber(2), True)
        Else
            PictureBox1.Image = My.Resources.untitled2
            myred = 0
            proc = outputONOFF(Form1.devicenumber(2), False)
        End If

        ' One check covers both branches, because proc holds whichever call just ran.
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

                ' Comparing TextBox2.Text with numbers converts the text to a number. Levels of 10
                ' or more clamp to 10 dBm, which is TrackBar3 value 20.
                If TextBox2.Text >= 10 Then
                    pwr = 10
                    TextBox2.Text = 10
                    TrackBar3.Value = 20
                ElseIf TextBox2.Text < -23 Then
                    pwr = -23
                    TextBox2.Text = -23
                    TrackBar3.Value = -46
                ElseIf (TextBox2.Text >= -23 And TextBox2.Text < 10) Then
                    ' Only multiples of 0.5 dB pass: 3.5 gives 35 Mod 5 = 0, while 3.2 gives 32
                    ' Mod 5 = 2 and is rejected. A rejection restores the previous pwr and sends
                    ' nothing.
                    If (TextBox2.Text * 10 Mod 5) = 0 Then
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

                ' The dBuV range 84 to 117 is the dBm range -23 to 10 plus 107; pwr is still
                ' stored in dBm.
                If TextBox2.Text >= 117 Then
                    pwr = 10
                    TextBox2.Text = 117
                    TrackBar3.Value = 20
                ElseIf TextBox2.Text < 84 Then
                    pwr = -23
                    TextBox2.Text = 84
                    TrackBar3.Value = -46
                ElseIf (TextBox2.Text >= 84 And TextBox2.Text < 117) Then
                    If (TextBox2.Text * 10 Mod 5) = 0 Then
                        TextBox2.Text = TextBox2.Text
                        ' For example, 110.5 dBuV gives pwr 3.5 dBm and TrackBar3 value 7.
                        TrackBar3.Value = Int((TextBox2.Text - 107) * 2)
                        pwr = TextBox2.Text - 107
                    Else
                        TextBox2.Text = pwr + 107
                        MsgBox("Output Level Step is 0.5dB!")
                        Exit Sub
                    End If
                End If

            End If

            ' pwr is in dBm here in both units.
            proc = writepwr(Form1.devicenumber(2), pwr)
            If proc = 100 Then
                myclose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only the shown text is converted by 107; pwr stays in dBm. A non-numeric TextBox2 is first
    ''' put back to pwr in the shown unit.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If Not (IsNumeric(TextBox2.Text)) Then TextBox2.Text = If(pwrunit.Text = "dBm", pwr, pwr + 107)
        If pwrunit.Text = "dBm" Then
            pwrunit.Text = "dBuV"
            Label4.Text = "dBuV"
            ' For example, the text 3.5 in dBm becomes 110.5 in dBuV, and switching back subtracts
            ' the same 107.
            TextBox2.Text = TextBox2.Text + 90 + 17
        Else
            pwrunit.Text = "dBm"
            Label4.Text = "dBm"
            TextBox2.Text = TextBox2.Text - 90 - 17
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens Form41 while this form stays open.
        Form41.Show()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Text that is not a number is first put back to freq, which is in kHz.
        If Not (IsNumeric(TextBox1.Text)) Then
            TextBox1.Text = freq
            Frequnit.Text = "KHz"
        End If

        ' Frequnit.Text records the unit TextBox1 currently holds, and ComboBox1 the wanted unit.
        ' Each branch converts from the first to the second and then updates Frequnit, so 40500 in
        ' KHz switched to MHz becomes 40.5.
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
        ' Asks the device to store the current frequency and level; on code 100 the form closes
        ' and no confirmation is shown.
        proc = Store_freq_pwr(Form1.devicenumber(2))
        If proc = 100 Then
            myclose()
            Exit Sub
        End If
        ' Short pause before the confirmation message.
        Sleep(100)
        MsgBox("Data of Frequency and Power Level" & vbNewLine & "have been stored in USB Signal Generator!", MsgBoxStyle.OkOnly, "SG01 USB Signal Generator")
    End Sub
End Class
