''' <summary>
''' Drives a signal generator through two sweeps, one over frequency and one over output level, each
''' read from text boxes and then stepped point by point with a delay after every write. Each sweep
''' button checks its boxes in a fixed order. A rejected box is refilled from its matching field,
''' and accepted values are stored in those fields before anything is written to the device at
''' Form1.devicenumber(1). The fields hold levels in dBm while the boxes may show dBuV, so the unit
''' checkbox, the level scroll bars and the level sweep all add or remove the same 107 offset. Every
''' device call returns a code into proc, and a code of 100 calls myclose.
''' </summary>
Public Class Form31

    ''' <summary>
    ''' Last accepted settings, used to refill a rejected box; each one is overwritten as soon as
    ''' its own box passes, even if a later check then stops the sweep.
    ''' </summary>
    Private freqstart As Integer
    Private freqend As Integer
    Private freqstep As Integer
    Private delaytime As Integer
    ''' <summary>
    ''' Status code from the most recent device call; only the value 100 is acted on.
    ''' </summary>
    Private proc As Integer
    ''' <summary>
    ''' Kept in dBm whatever unit the boxes show, so a start of -23 dBm appears as 84 when dBuV is
    ''' selected.
    ''' </summary>
    Private levelstart As Double
    Private levelend As Double
    Private levelstep As Double
    ''' <summary>
    ''' Set while the level boxes show dBuV; the levels are written in dBm.
    ''' </summary>
    Private dbuv As Boolean

    ''' <summary>
    ''' Each box and its field start with matching values, so a first rejection restores the shown
    ''' default. TextBox5, the level sweep delay, has no field of its own and is restored from
    ''' delaytime, which the frequency sweep also sets.
    ''' </summary>
    Private Sub Form31_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

        ' The labels use index 1 of Form1's arrays, the same device that every sweep writes to.
        Label11.Text = "SG" & Form1.serialnumber(1)
        Label10.Text = "SG01"
        Label9.Text = Form1.devicenumber(1)

    End Sub

    ''' <summary>
    ''' The current unit is read from Label8's text, not from the checkbox state. A non-numeric
    ''' level box is first refilled in the unit still showing, so the arithmetic below always has a
    ''' number to work on.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If Not IsNumeric(TextBox8.Text) Then TextBox8.Text = levelstart + If(dbuv, 107, 0)
        If Not IsNumeric(TextBox7.Text) Then TextBox7.Text = levelend + If(dbuv, 107, 0)
        If Label8.Text = "Start point (dBm)" Then
            Label8.Text = "Start point (dBuV)"
            Label7.Text = "End point (dBuV)"
            ' 90 + 17 is the 107 dB step from dBm to dBuV, so -23 becomes 84; the Else branch
            ' takes the same 107 back off.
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

    ''' <summary>
    ''' The checks run in the order start, end, step, delay. The first failure shows a message,
    ''' restores that box and leaves the handler, so nothing reaches the device.
    ''' </summary>
    Private Sub frequencysweep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frequencysweep.Click
        If Not IsNumeric(TextBox1.Text) Then
            MsgBox("The frequency input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox1.Text = freqstart
            Exit Sub
        Else
            ' An out-of-range value is clamped, not rejected: 5000000 becomes 3200000 and 100
            ' becomes 40000. An in-range value loses any fraction through Int.
            If CInt(TextBox1.Text) >= 3200000 Then
                TextBox1.Text = 3200000
            ElseIf CInt(TextBox1.Text) < 40000 Then
                TextBox1.Text = 40000
            ElseIf CInt(TextBox1.Text) > 39999 And CInt(TextBox1.Text) < 3200001 Then
                TextBox1.Text = Int(TextBox1.Text)
            End If
            freqstart = TextBox1.Text
        End If
        If Not IsNumeric(TextBox2.Text) Then
            MsgBox("The frequency input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox2.Text = freqend
            Exit Sub
        Else
            If CInt(TextBox2.Text) >= 3200000 Then
                TextBox2.Text = 3200000
            ElseIf CInt(TextBox2.Text) < 40000 Then
                TextBox2.Text = 40000
            ElseIf CInt(TextBox2.Text) > 39999 And CInt(TextBox2.Text) < 3200001 Then
                TextBox2.Text = Int(TextBox2.Text)
            End If
            freqend = TextBox2.Text
        End If
        If Not IsNumeric(TextBox3.Text) Then
            MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        ElseIf Math.Abs(CInt(TextBox3.Text)) > Math.Abs(CInt(TextBox2.Text) - CInt(TextBox1.Text)) Then
            MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox3.Text = freqstep
            Exit Sub
        Else
            ' The step's sign must follow the direction of the sweep: positive going up, negative
            ' going down.
            If CInt(TextBox2.Text) >= CInt(TextBox1.Text) And CInt(TextBox3.Text) > 0 Then
                TextBox3.Text = Int(TextBox3.Text)
                freqstep = TextBox3.Text
            ElseIf CInt(TextBox2.Text) < CInt(TextBox1.Text) And CInt(TextBox3.Text) < 0 Then
                TextBox3.Text = Int(TextBox3.Text)
                freqstep = TextBox3.Text
            Else
                MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
                TextBox3.Text = freqstep
                Exit Sub
            End If
        End If
        ' The delay must be from 0 to 60000 inclusive, and that same value is slept after every
        ' point.
        If Not IsNumeric(TextBox4.Text) Then
            MsgBox("The sweep delay input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox4.Text) > 60000 Then
            MsgBox("The sweep delay should be equal to or less than 60 second!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox4.Text) < 0 Then
            MsgBox("The sweep delay should be more than 0 second!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox4.Text = delaytime
            Exit Sub
        Else
            TextBox4.Text = Int(TextBox4.Text)
            delaytime = TextBox4.Text
        End If
        Dim i As Integer
        ' Counts the points on the step grid. From 40000 to 41000 with step 300, 1000/300
        ' truncates to 3, giving 4 points: 40000, 40300, 40600 and 40900. A descending sweep
        ' counts the same way, because the span and the step are both negative.
        Dim pointcount As Integer = Math.Abs(Int((freqend - freqstart) / freqstep)) + 1
        ' The start is written before the output is switched on, and the delay follows every
        ' write.
        proc = writefreq(Form1.devicenumber(1), freqstart)
        If proc = 100 Then myclose()
        proc = outputONOFF(Form1.devicenumber(1), True)
        If proc = 100 Then myclose()
        Sleep(delaytime)
        For i = 1 To pointcount - 1
            proc = writefreq(Form1.devicenumber(1), freqstart + i * freqstep)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        Next
        ' If the span is not a whole number of steps, the end point is written last: in the
        ' example, 1000 Mod 300 is 100, so 41000 follows 40900.
        If (freqend - freqstart) Mod freqstep <> 0 Then
            proc = writefreq(Form1.devicenumber(1), freqend)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same order as the frequency sweep, but levels and step are Doubles, so
    ''' fractional steps such as 0.5 dB are kept.
    ''' </summary>
    Private Sub RFpowersweep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RFpowersweep.Click
        If Not IsNumeric(TextBox8.Text) Then
            MsgBox("The output level input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox8.Text = levelstart + If(dbuv, 107, 0)
            Exit Sub
        End If
        If Not IsNumeric(TextBox7.Text) Then
            MsgBox("The output level input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox7.Text = levelend + If(dbuv, 107, 0)
            Exit Sub
        End If
        If Not IsNumeric(TextBox6.Text) Then
            MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        ElseIf Math.Abs(CDbl(TextBox6.Text)) > Math.Abs(CDbl(TextBox7.Text) - CDbl(TextBox8.Text)) Then
            MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox6.Text = levelstep
            Exit Sub
        Else
            If CDbl(TextBox7.Text) > CDbl(TextBox8.Text) And CDbl(TextBox6.Text) > 0 Then
                TextBox6.Text = CDbl(TextBox6.Text)
                levelstep = TextBox6.Text
            ElseIf CDbl(TextBox7.Text) < CDbl(TextBox8.Text) And CDbl(TextBox6.Text) < 0 Then
                TextBox6.Text = CDbl(TextBox6.Text)
                levelstep = TextBox6.Text
            Else
                MsgBox("The step input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
                TextBox6.Text = levelstep
                Exit Sub
            End If
        End If
        If Not IsNumeric(TextBox5.Text) Then
            MsgBox("The sweep delay input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox5.Text) > 60000 Then
            MsgBox("The sweep delay should be less than 60 second!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        ElseIf CInt(TextBox5.Text) < 0 Then
            MsgBox("The sweep delay should be more than 0 second!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox5.Text = delaytime
            Exit Sub
        Else
            TextBox5.Text = Int(TextBox5.Text)
            delaytime = TextBox5.Text
            ' The boxes are turned back into dBm only here, after every check has passed.
            levelstart = TextBox8.Text - If(dbuv, 107, 0)
            levelend = TextBox7.Text - If(dbuv, 107, 0)
        End If
        Dim i As Integer
        ' From -23 to 10 dBm with step 2, 33/2 truncates to 16, giving 17 points that end at 9.
        Dim pointcount As Integer = Math.Abs(Int((levelend - levelstart) / levelstep)) + 1
        proc = writepwr(Form1.devicenumber(1), levelstart)
        If proc = 100 Then myclose()
        proc = outputONOFF(Form1.devicenumber(1), True)
        If proc = 100 Then myclose()
        Sleep(delaytime)
        For i = 1 To pointcount - 1
            proc = writepwr(Form1.devicenumber(1), levelstart + i * levelstep)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        Next
        ' Mod works on Doubles here. 33 Mod 2 is 1, so 10 is written after 9. With step 1 or 0.5
        ' the remainder is 0 and no extra point is written.
        If (levelend - levelstart) Mod levelstep <> 0 Then
            proc = writepwr(Form1.devicenumber(1), levelend)
            If proc = 100 Then myclose()
            Sleep(delaytime)
        End If
    End Sub

    ''' <summary>
    ''' Each scroll unit is half a dB, and a larger Value gives a lower level: Value 46 shows -23 in
    ''' dBm or 84 in dBuV, while the field always keeps the dBm figure.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        If dbuv = False Then
            TextBox8.Text = ((-1 * VScrollBar1.Value) / 2)
            levelstart = TextBox8.Text
        Else
            TextBox8.Text = ((-1 * VScrollBar1.Value) / 2) + 107
            levelstart = TextBox8.Text - 107
        End If
    End Sub

    ''' <summary>
    ''' Maps the end level the same way the start level is mapped above.
    ''' </summary>
    Private Sub VScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        If dbuv = False Then
            TextBox7.Text = ((-1 * VScrollBar2.Value) / 2)
            levelend = TextBox7.Text
        Else
            TextBox7.Text = ((-1 * VScrollBar2.Value) / 2) + 107
            levelend = TextBox7.Text - 107
        End If
    End Sub

    ''' <summary>
    ''' The step needs no unit offset. A positive Value gives a negative step, which fits a sweep
    ''' from a higher start down to a lower end.
    ''' </summary>
    Private Sub VScrollBar3_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        TextBox6.Text = ((-1 * VScrollBar3.Value) / 2)
        levelstep = TextBox6.Text
    End Sub
End Class
