''' <summary>
''' Runs stepped frequency sweeps and output-level sweeps on the generator whose handle is
''' Form1.devicenumber(2), from values typed into text boxes or set by scroll bars. Each sweep
''' button checks its boxes in turn. It stops at the first bad entry, showing a message and putting
''' back the last accepted value. If all pass, it writes the first point, switches the output on,
''' then writes each later point with a Sleep between points. Level fields always hold the dBm-scale
''' value. CheckBox2 only changes how the boxes show it, by shifting the text by 107.
''' </summary>
Public Class Form41
    ''' <summary>
    ''' Last accepted settings. Failed checks copy these back into their boxes, so each is assigned
    ''' only after its value passes.
    ''' </summary>
    Dim freqstart As Integer
    Dim freqend As Integer
    Dim freqstep As Integer
    ''' <summary>
    ''' Shared by both sweeps, so a bad entry in either delay box is reset to whichever delay was
    ''' last accepted by either sweep.
    ''' </summary>
    Dim delaytime As Integer
    ''' <summary>
    ''' Last return code from a device call; a value of 100 triggers myclose.
    ''' </summary>
    Dim proc As Integer
    Dim levelstart As Double
    Dim levelend As Double
    Dim levelstep As Double
    ''' <summary>
    ''' True while the level boxes display dBuV, meaning the stored value plus 107.
    ''' </summary>
    Dim dbuv As Boolean
    Private Sub Form41_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initial the value
        freqstart = 40000
        TextBox1.Text = 40000
        freqend = 41000
        TextBox2.Text = 41000
        freqstep = 100
        TextBox3.Text = 100
        delaytime = 10
        TextBox4.Text = 10
        TextBox5.Text = 10
        levelstep = 1
        TextBox6.Text = 1
        levelend = 10
        TextBox7.Text = 10
        levelstart = -23
        TextBox8.Text = -23
        Label11.Text = "SG" & Form1.serialnumber(2)
        Label10.Text = "SG01"
        Label9.Text = Form1.devicenumber(2)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Non-numeric boxes are refilled from the stored levels in the current unit first, so the
        ' arithmetic below always gets numbers.
        If IsNumeric(TextBox8.Text) = False Then TextBox8.Text = levelstart + If(dbuv, 107, 0)
        If IsNumeric(TextBox7.Text) = False Then TextBox7.Text = levelend + If(dbuv, 107, 0)
        'Control the RF Level unit
        If Label8.Text = "Start point (dBm)" Then
            Label8.Text = "Start point (dBuV)"
            Label7.Text = "End point (dBuV)"
            ' String plus number is numeric addition here; for example -23 dBm becomes 84 dBuV.
            TextBox8.Text = TextBox8.Text + 90 + 17
            TextBox7.Text = TextBox7.Text + 90 + 17
            dbuv = True
        Else
            Label8.Text = "Start point (dBm)"
            Label7.Text = "End point (dBm)"
            TextBox8.Text = TextBox8.Text - 90 - 17
            TextBox7.Text = TextBox7.Text - 90 - 17
            dbuv = False
        End If
    End Sub

    Private Sub frequencysweep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frequencysweep.Click

        'Frequency Sweep Limitation
        If IsNumeric(TextBox1.Text) = False Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox1.Text = freqstart
            Exit Sub
        ElseIf CInt(TextBox1.Text) >= 3200000 Then
            TextBox1.Text = 3200000
        ElseIf CInt(TextBox1.Text) < 40000 Then
            TextBox1.Text = 40000
        ElseIf CInt(TextBox1.Text) > 39999 And CInt(TextBox1.Text) < 3200001 Then
            TextBox1.Text = TextBox1.Text
        End If
        freqstart = TextBox1.Text

        If IsNumeric(TextBox2.Text) = False Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox2.Text = freqend
            Exit Sub
        ElseIf CInt(TextBox2.Text) >= 3200000 Then
            TextBox2.Text = 3200000
        ElseIf CInt(TextBox2.Text) < 40000 Then
            TextBox2.Text = 40000
        ElseIf CInt(TextBox2.Text) > 39999 And CInt(TextBox2.Text) < 3200001 Then
            TextBox2.Text = TextBox2.Text
        End If
        freqend = TextBox2.Text

        If IsNumeric(TextBox3.Text) = False Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        ElseIf Math.Abs(CInt(TextBox3.Text)) > Math.Abs(CInt(TextBox2.Text) - CInt(TextBox1.Text)) Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        ElseIf CInt(TextBox2.Text) >= CInt(TextBox1.Text) And CInt(TextBox3.Text) > 0 Then
            TextBox3.Text = Int(TextBox3.Text)
            freqstep = TextBox3.Text
        ElseIf CInt(TextBox2.Text) < CInt(TextBox1.Text) And CInt(TextBox3.Text) < 0 Then
            TextBox3.Text = Int(TextBox3.Text)
            freqstep = TextBox3.Text
        Else
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        End If

        If IsNumeric(TextBox4.Text) = False Then
            MsgBox("The sweep delay input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox4.Text) > 60000 Then
            MsgBox("The sweep delay should be equal to or less than 60 second!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox4.Text) < 0 Then
            MsgBox("The sweep delay should be more than 0 second!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        Else
            TextBox4.Text = Int(TextBox4.Text)
            delaytime = TextBox4.Text
        End If

        Dim i As Integer
        Dim pointcount As Integer
        ' For example, from 40000 to 41000 in steps of 300, Int(1000/300) = 3 gives 4 points:
        ' 40000, 40300, 40600 and 40900.
        pointcount = Math.Abs(Int((freqend - freqstart) / freqstep)) + 1

        ' The start frequency is written before the output is switched on, so the output starts at
        ' freqstart.
        proc = writefreq(Form1.devicenumber(2), freqstart)
        If proc = 100 Then myclose()
        proc = outputONOFF(Form1.devicenumber(2), True)
        If proc = 100 Then myclose()
        Sleep(delaytime)
        For i = 1 To pointcount - 1

            proc = writefreq(Form1.devicenumber(2), freqstart + i * freqstep)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        Next
        ' For the 300 step example, 1000 Mod 300 = 100 is not zero, so 41000 is written as an
        ' extra point; with a step of 100 the loop already ends on 41000.
        If (freqend - freqstart) Mod freqstep <> 0 Then
            proc = writefreq(Form1.devicenumber(2), freqend)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        End If

    End Sub

    Private Sub RFpowersweep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RFpowersweep.Click

        'RF Level Sweep Limitation
        If IsNumeric(TextBox8.Text) = False Then
            MsgBox("The output level input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox8.Text = levelstart + If(dbuv, 107, 0)
            Exit Sub
        End If
        If IsNumeric(TextBox7.Text) = False Then
            MsgBox("The output level input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox7.Text = levelend + If(dbuv, 107, 0)
            Exit Sub
        End If
        If IsNumeric(TextBox6.Text) = False Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        ElseIf Math.Abs(CDbl(TextBox6.Text)) > Math.Abs(CDbl(TextBox7.Text) - CDbl(TextBox8.Text)) Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        ElseIf CDbl(TextBox7.Text) > CDbl(TextBox8.Text) And CDbl(TextBox6.Text) > 0 Then
            TextBox6.Text = CDbl(TextBox6.Text)
            levelstep = TextBox6.Text
        ElseIf CDbl(TextBox7.Text) < CDbl(TextBox8.Text) And CDbl(TextBox6.Text) < 0 Then
            TextBox6.Text = CDbl(TextBox6.Text)
            levelstep = TextBox6.Text
        Else
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        End If

        If IsNumeric(TextBox5.Text) = False Then
            MsgBox("The sweep delay input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox5.Text) > 60000 Then
            MsgBox("The sweep delay should be less than 60 second!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox5.Text) < 0 Then
            MsgBox("The sweep delay should be more than 0 second!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        Else
            TextBox5.Text = Int(TextBox5.Text)
            delaytime = TextBox5.Text
        End If

        Dim i As Integer
        Dim pointcount As Integer

        ' Boxes may show dBuV, so 107 is subtracted to give writepwr dBm-scale values.
        levelstart = TextBox8.Text - If(dbuv, 107, 0)
        levelend = TextBox7.Text - If(dbuv, 107, 0)
        ' For example, from -23 to 10 in steps of 2.5, Int(33/2.5) = 13 gives 14 points, with the
        ' last stepped point at 9.5.
        pointcount = Math.Abs(Int((levelend - levelstart) / levelstep)) + 1

        proc = writepwr(Form1.devicenumber(2), levelstart)
        If proc = 100 Then myclose()
        proc = outputONOFF(Form1.devicenumber(2), True)
        If proc = 100 Then myclose()
        Sleep(delaytime)
        For i = 1 To pointcount - 1
            proc = writepwr(Form1.devicenumber(2), levelstart + i * levelstep)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        Next
        ' 33 Mod 2.5 = 0.5, so 10 is written as the final point.
        If (levelend - levelstart) Mod levelstep <> 0 Then
            proc = writepwr(Form1.devicenumber(2), levelend)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        End If

    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        If dbuv = False Then
            ' The bar value is negated and halved, giving half-unit steps; a value of 46 shows
            ' -23, or 84 in dBuV mode, and stores -23 either way.
            TextBox8.Text = (-1 * VScrollBar1.Value) / 2
            levelstart = TextBox8.Text
        Else
            TextBox8.Text = (-1 * VScrollBar1.Value) / 2 + 107
            levelstart = TextBox8.Text - 107
        End If
    End Sub

    Private Sub VScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        If dbuv = False Then
            TextBox7.Text = (-1 * VScrollBar2.Value) / 2
            levelend = TextBox7.Text
        Else
            TextBox7.Text = (-1 * VScrollBar2.Value) / 2 + 107
            levelend = TextBox7.Text - 107
        End If
    End Sub


    Private Sub VScrollBar3_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        ' The step gets no 107 offset because it is a difference between two levels, and the same
        ' step applies in both units.
        TextBox6.Text = (-1 * VScrollBar3.Value) / 2
        levelstep = TextBox6.Text
    End Sub


End Class
