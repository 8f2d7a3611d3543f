Imports System.Threading.Thread


Public Class Form1
    ''' <summary>
    ''' The kernel32 Sleep blocks the calling thread. Here that is the UI thread, so the window
    ''' stays frozen during each pause.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' The whole sequence runs inside Load, so the form closes before it is ever shown. The pauses
    ''' add up to 2 + 2 + 3 = 7 seconds.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim serialnumber As String
        Dim devicenumber As Integer
        Dim output As Boolean
        Dim ret As Integer
        Dim Freq As Integer
        Dim Pwr As Double

        serialnumber = "SG001E8481"
        ' The same device number is passed to every later call.
        devicenumber = GetDeviceNumber(serialnumber)
        
        ' The step comments pair 800000 with 800 MHz, so frequencies here are in kHz; 900000 means
        ' 900 MHz.
        Freq = 800000
        Pwr = -23
        '1/ write freq
        ret = write_freq(devicenumber, Freq)
        ' Each call is treated as successful only when it returns 0. Any other value shows a
        ' message and jumps past every later step, to RFOff once RF is on, else to CloseForm.
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo CloseForm
        End If
        '2/ write power
        ret = write_pwr(devicenumber, Pwr)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo CloseForm
        End If
        '3/ RF ON
        output = True
        ' Frequency and power are written before the output is switched on, so the output starts
        ' at those settings.
        ret = output_ONOFF(devicenumber, output)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo CloseForm
        End If

        '=============================================================================
        'at 800Mhz and power= -23dBm wait 2 second
        Sleep(2000)
        '=============================================================================

        'step A
        '4/ set freq=900Mhz
        Freq = 900000
        'step B
        '5/ set power=0.5dBm
        Pwr = 0.5
        'step C
        '6/ write freq and power
        ret = write_freq(devicenumber, Freq)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo RFOff
        End If
        ret = write_pwr(devicenumber, Pwr)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo RFOff
        End If

        '=============================================================================
        'at 900Mhz and power= 0.5dBm wait 2 second
        Sleep(2000)
        '=============================================================================

        'step D
        '7/ set freq=1000Mhz
        Freq = 1000000
        'step E
        '8/ set power=10.0dBm
        Pwr = 10
        'step F
        '9/ write freq and power
        ret = write_freq(devicenumber, Freq)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo RFOff
        End If
        ret = write_pwr(devicenumber, Pwr)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo RFOff
        End If

        '=============================================================================
        'at 1000Mhz and power= 10dBm wait 3 second
        Sleep(3000)
        '=============================================================================

        'step G
        '10/ switch off RF
RFOff:
        output = False
        ret = output_ONOFF(devicenumber, output)
        If ret <> 0 Then
            MsgBox(" Something Error!")
            GoTo CloseForm
        End If
CloseForm:
        ' Closing the main form ends the application.
        Me.Close()
    End Sub
End Class
