''' <summary>
''' Runs stepped frequency and output-level sweeps on a signal generator from the values typed into
''' the form. Each sweep button validates its text boxes and stops on the first bad one, putting the
''' last accepted value back into that box. It then writes the start point, turns the output on and
''' steps toward the end point, waiting delaytime after each write. A final write hits the exact end
''' if the step does not divide the span. The fields keep the last accepted values and are shared by
''' all handlers; levels are held in dBm, and 107 is added for display while dbuv is True.
''' </summary>
Public Class Form21
    Dim freqstart As Integer
    Dim freqend As Integer
    Dim freqstep As Integer
    Dim delaytime As Integer
    Dim proc As Integer
    Dim levelstart As Double
    Dim levelend As Double
    Dim levelstep As Double
    Dim dbuv As Boolean

    Private Sub Form21_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        Label11.Text = "SG" & Form1.serialnumber(0)
        Label10.Text = "SG01"
        Label9.Text = Form1.devicenumber(0)

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Restores an unreadable box from the stored dBm level in the current unit before
        ' converting, so the arithmetic below always gets a number.
        If Not IsNumeric(TextBox8.Text) Then TextBox8.Text = levelstart + If(dbuv, 107, 0)
        If Not IsNumeric(TextBox7.Text) Then TextBox7.Text = levelend + If(dbuv, 107, 0)
        ' The direction of the conversion follows Label8's text, not CheckBox2's checked state, so
        ' the label and dbuv must stay in step. Example: -23 dBm becomes -23 + 90 + 17 = 84 dBuV.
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
        If Not IsNumeric(TextBox1.Text) Then
            MsgBox("The frequency input is invalid!", MsgBoxStyle.OkOnly, "QUAVOVO ELECTRONICS CORP - SG01")
            TextBox1.Text = freqstart
            Exit Sub
        Else
            ' Start is clamped to 40000..3200000; CInt rounds fractional text before each
            ' comparison.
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
            ' The step's sign must match the sweep direction. When start equals end, any nonzero
            ' step exceeds the zero span above and a zero step fails both branches here, so an
            ' accepted freqstep is never zero.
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
        Dim pointcount As Integer
        ' Int floors the quotient, dropping a partial last step. Example: 40000 to 41050 in steps
        ' of 100 gives Int(10.5) = 10, so pointcount is 11, the loop ends at 41000, and the
        ' remainder check below adds 41050.
        pointcount = Math.Abs(Int((freqend - freqstart) / freqstep)) + 1

        ' The first frequency is written before the output is switched on. A return of 100 from
        ' any device call is passed to myclose.
        proc = writefreq(Form1.devicenumber(0), freqstart)
        If proc = 100 Then
            myclose()
        End If
        proc = outputONOFF(Form1.devicenumber(0), True)
        If proc = 100 Then
            myclose()
        End If
        Sleep(delaytime)

        ' This sweep runs on the UI thread, so the form does not repaint or respond until every
        ' step and its Sleep have finished. Example: 40000 to 41000 kHz in 100 kHz steps gives
        ' pointcount 11; the start is written above and this loop writes the other 10.
        For i = 1 To pointcount - 1
            proc = writefreq(Form1.devicenumber(0), freqstart + i * freqstep)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        Next i

        ' A nonzero remainder means the last loop point fell short of freqend, so the end point
        ' gets its own write and delay.
        If (freqend - freqstart) Mod freqstep <> 0 Then
            proc = writefreq(Form1.devicenumber(0), freqend)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        End If

    End Sub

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
            ' Strict comparisons reject equal start and end points, which keeps levelstep nonzero
            ' for the division below.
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
        End If

        ' Converts displayed values back to dBm, the unit writepwr is given. Example: 84 dBuV
        ' becomes -23 dBm.
        levelstart = TextBox8.Text - If(dbuv, 107, 0)
        levelend = TextBox7.Text - If(dbuv, 107, 0)

        Dim i As Integer
        Dim pointcount As Integer
        ' Example: -23 to 10 with step 2 gives Int(16.5) = 16, so 17 points are written, ending at
        ' 9. Then 33 Mod 2 = 1 triggers a final write of 10. With step 1.5 the quotient is exactly
        ' 22, the loop ends at 10 and the remainder write is skipped.
        pointcount = Math.Abs(Int((levelend - levelstart) / levelstep)) + 1

        proc = writepwr(Form1.devicenumber(0), levelstart)
        If proc = 100 Then
            myclose()
        End If
        proc = outputONOFF(Form1.devicenumber(0), True)
        If proc = 100 Then
            myclose()
        End If
        Sleep(delaytime)

        For i = 1 To pointcount - 1
            proc = writepwr(Form1.devicenumber(0), levelstart + i * levelstep)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        Next i

        If (levelend - levelstart) Mod levelstep <> 0 Then
            proc = writepwr(Form1.devicenumber(0), levelend)
            If proc = 100 Then
                myclose()
            End If
            Sleep(delaytime)
        End If
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        If dbuv = False Then
            ' Each scroll unit is 0.5 dB, negated. Example: Value 46 gives -23 dBm, or 84 in dBuV
            ' mode, while levelstart always receives the dBm value.
            TextBox8.Text = -1 * VScrollBar1.Value / 2
            levelstart = TextBox8.Text
        Else
            TextBox8.Text = -1 * VScrollBar1.Value / 2 + 107
            levelstart = TextBox8.Text - 107
        End If
    End Sub

    Private Sub VScrollBar2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        If dbuv = False Then
            TextBox7.Text = -1 * VScrollBar2.Value / 2
            levelend = TextBox7.Text
        Else
            TextBox7.Text = -1 * VScrollBar2.Value / 2 + 107
            levelend = TextBox7.Text - 107
        End If
    End Sub

    Private Sub VScrollBar3_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar3.Scroll
        ' The step gets no 107 offset because it is a difference between levels. Since it is the
        ' negated Value / 2, the scroll bar only produces steps of zero or below. The sweep
        ' rejects those unless the end level is below the start.
        TextBox6.Text = -1 * VScrollBar3.Value / 2
        levelstep = TextBox6.Text
    End Sub
End Class
