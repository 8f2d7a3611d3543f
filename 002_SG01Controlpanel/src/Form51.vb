''' <summary>
''' Runs frequency and output-level sweeps on a signal generator, pausing a set delay between
''' points. Each sweep handler first checks its text boxes. On bad input it restores the last
''' accepted value from the form's fields and stops. Otherwise it stores the new values in those
''' fields and then steps the device. Level fields are kept in dBm, while the level boxes may show
''' dBuV, 107 higher, as the checkbox and scroll handlers switch them. Every device call targets
''' index 3 of Form1's device numbers, and a return of 100 leads to myclose.
''' </summary>
Public Class Form51

    Dim freqstart As Integer
    Dim freqend As Integer
    Dim freqstep As Integer
    Dim delaytime As Integer
    ''' <summary>
    ''' Holds the return code of the latest device call; the value 100 is the one that triggers
    ''' myclose.
    ''' </summary>
    Dim proc As Integer
    Dim levelstart As Double
    ''' <summary>
    ''' levelstart and levelend are stored in dBm in every assignment, whatever unit the boxes show.
    ''' </summary>
    Dim levelend As Double
    Dim levelstep As Double
    ''' <summary>
    ''' True while the level boxes show dBuV. Every conversion between box text and the level fields
    ''' adds or removes 107 according to this flag.
    ''' </summary>
    Dim dbuv As Boolean

    ''' <summary>
    ''' Defaults: a 40000 to 41000 frequency sweep in steps of 100 with a 10 ms delay, and a -23 to
    ''' 10 dBm level sweep in steps of 1.
    ''' </summary>
    Private Sub Form51_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        Label11.Text = "SG" & Form1.serialnumber(3)
        Label10.Text = "SG01"
        Label9.Text = Form1.devicenumber(3)
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Non-numeric level boxes are refilled first, in the unit currently shown, so the
        ' arithmetic below has numbers to convert. For example, -23 dBm becomes 84 if dBuV is
        ' active.
        If IsNumeric(TextBox8.Text) = False Then TextBox8.Text = levelstart + If(dbuv, 107, 0)
        If IsNumeric(TextBox7.Text) = False Then TextBox7.Text = levelend + If(dbuv, 107, 0)
        ' The label text, not the checkbox state, decides the direction, so the label and dbuv
        ' must stay in step.
        If Label8.Text = "Start point (dBm)" Then
            Label8.Text = "Start point (dBuV)"
            Label7.Text = "End point (dBuV)"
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

        Dim pointcount As Integer
        Dim i As Integer

        ' Accepted start frequencies are 40000 to 3200000 kHz. Values outside that range are
        ' clamped.
        If IsNumeric(TextBox1.Text) = False Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox1.Text = freqstart
            Exit Sub
        End If

        ' Values at or above the top are set to 3200000, and values below 40000 are set to 40000.
        ' In-range values lose any fraction through Int.
        If CInt(TextBox1.Text) >= 3200000 Then
            TextBox1.Text = 3200000
        ElseIf CInt(TextBox1.Text) < 40000 Then
            TextBox1.Text = 40000
        ElseIf CInt(TextBox1.Text) > 39999 And CInt(TextBox1.Text) < 3200001 Then
            TextBox1.Text = Int(TextBox1.Text)
        End If
        freqstart = TextBox1.Text

        If IsNumeric(TextBox2.Text) = False Then
            MsgBox("The frequency input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox2.Text = freqend
            Exit Sub
        End If

        If CInt(TextBox2.Text) >= 3200000 Then
            TextBox2.Text = 3200000
        ElseIf CInt(TextBox2.Text) < 40000 Then
            TextBox2.Text = 40000
        ElseIf CInt(TextBox2.Text) > 39999 And CInt(TextBox2.Text) < 3200001 Then
            TextBox2.Text = Int(TextBox2.Text)
        End If
        freqend = TextBox2.Text

        If IsNumeric(TextBox3.Text) = False Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        End If

        ' The step may not be larger than the span. For example, a step of 2000 on 40000 to 41000
        ' is rejected. When start equals end, any nonzero step fails here.
        If Math.Abs(CInt(TextBox3.Text)) > Math.Abs(CInt(TextBox2.Text) - CInt(TextBox1.Text)) Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        End If

        ' The sign of the step must match the sweep direction: positive going up, negative going
        ' down.
        If CInt(TextBox2.Text) >= CInt(TextBox1.Text) And CInt(TextBox3.Text) > 0 Then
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
        End If

        ' The delay is passed to Sleep, and the 60 second message implies milliseconds, so the
        ' range is 0 to 60000.
        If CInt(TextBox4.Text) > 60000 Then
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

        ' pointcount is the number of points on the step grid. For 40000 to 41000 with a step of
        ' 100, that is 1000 / 100 + 1 = 11.
        pointcount = Math.Abs(Int((freqend - freqstart) / freqstep)) + 1

        ' The first point is written before the output is switched on, so the output starts at
        ' freqstart.
        proc = writefreq(Form1.devicenumber(3), freqstart)
        If proc = 100 Then
            myclose()
        End If
        proc = outputONOFF(Form1.devicenumber(3), True)
        If proc = 100 Then
            myclose()
        End If
        Sleep(delaytime)

        ' The loop covers the remaining grid points from index 1. Index 0 was already written
        ' above.
        For i = 1 To pointcount - 1
            proc = writefreq(Form1.devicenumber(3), freqstart + i * freqstep)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        Next

        ' A nonzero remainder means the grid stopped short of freqend, so freqend is written last.
        ' For 40000 to 41050 with a step of 100: Int(10.5) = 10, the loop ends at 41000, and 1050
        ' Mod 100 = 50 adds 41050.
        If (freqend - freqstart) Mod freqstep Then
            proc = writefreq(Form1.devicenumber(3), freqend)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        End If

    End Sub

    Private Sub RFpowersweep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RFpowersweep.Click

        Dim pointcount As Integer
        Dim i As Integer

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
        End If

        ' The level step is checked the same way as the frequency step, but in the unit shown in
        ' the boxes. The sign and span tests give the same result in dBm or dBuV, because both
        ' levels carry the same offset.
        If Math.Abs(CDbl(TextBox6.Text)) > Math.Abs(CDbl(TextBox7.Text) - CDbl(TextBox8.Text)) Then
            MsgBox("The step input is invalid!", , "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        End If

        ' The comparisons are strict, so equal start and end levels are always rejected.
        If CDbl(TextBox7.Text) > CDbl(TextBox8.Text) And CDbl(TextBox6.Text) > 0 Then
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
            ' TextBox5 shares delaytime with TextBox4. An invalid delay here falls back to the
            ' last delay accepted by either sweep.
            TextBox5.Text = delaytime
            Exit Sub
        End If

        If CInt(TextBox5.Text) > 60000 Then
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

        ' The sweep reads the levels from the boxes, back in dBm when they show dBuV.
        levelstart = TextBox8.Text - If(dbuv, 107, 0)
        levelend = TextBox7.Text - If(dbuv, 107, 0)

        ' From -23 to 10 dBm with a step of 1, this gives 33 + 1 = 34 points. With dBuV shown, the
        ' boxes read 84 and 117 and convert back to the same values.
        pointcount = Math.Abs(Int((levelend - levelstart) / levelstep)) + 1

        proc = writepwr(Form1.devicenumber(3), levelstart)
        If proc = 100 Then
            myclose()
        End If
        proc = outputONOFF(Form1.devicenumber(3), True)
        If proc = 100 Then
            myclose()
        End If
        Sleep(delaytime)

        For i = 1 To pointcount - 1
            proc = writepwr(Form1.devicenumber(3), levelstart + i * levelstep)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        Next

        ' The remainder is taken on doubles. Any nonzero value sends levelend as a final point, so
        ' the sweep ends exactly on levelend.
        If (levelend - levelstart) Mod levelstep Then
            proc = writepwr(Form1.devicenumber(3), levelend)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        End If

    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        If dbuv = False Then
            ' Scroll values map to half-unit levels with the sign flipped. A value of 46 gives -23
            ' dBm, or 84 when dBuV is shown. levelstart is still stored in dBm.
            TextBox8.Text = (-1 * VScrollBar1.Value) / 2
            levelstart = TextBox8.Text
        Else
            TextBox8.Text = (-1 * VScrollBar1.Value) / 2 + 107
            levelstart = TextBox8.Text - 107
        End If
    End Sub

    Private Sub VScrollBar2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        If dbuv = False Then
            ' Same mapping as the start bar, applied to the end level.
            TextBox7.Text = (-1 * VScrollBar2.Value) / 2
            levelend = TextBox7.Text
        Else
            TextBox7.Text = (-1 * VScrollBar2.Value) / 2 + 107
            levelend = TextBox7.Text - 107
        End If
    End Sub

    Private Sub VScrollBar3_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        ' The step has no unit offset, so it is the same in dBm and dBuV. A value of 4 gives -2.
        TextBox6.Text = (-1 * VScrollBar3.Value) / 2
        levelstep = TextBox6.Text
    End Sub
End Class
