''' <summary>
''' Form1_Load picks the devices.dev path from the PROGRAMFILES(x86) variable, calls ScanSG, and
''' then calls readdevicefile to fill the parallel serialnumber and devicenumber arrays. For each
''' listed device it calls writefreq with 40000 and writepwr with 0 using the file's device number,
''' and names the matching label. Clicking label one to four shows Form2 to Form5.
''' </summary>
Public Class Form1
    Public NULL As System.DBNull

    Public serialnumber(3) As String
    Public devicenumber(3) As Integer
    Private isx64 As Boolean
    Dim proc As Integer = 0

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click
        Form2.Show()
    End Sub

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click
        Form3.Show()
    End Sub

    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) Handles Label3.Click
        Form4.Show()
    End Sub
    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Form5.Show()
    End Sub
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim testx64 As String = System.Environment.GetEnvironmentVariable("PROGRAMFILES(x86)")

        ' Only an exact match selects the x86 folder; any other value, or a missing variable,
        ' selects plain Program Files.
        If (testx64 = "C:\Program Files (x86)") Then
            isx64 = True
        Else
            isx64 = False
        End If

        proc = ScanSG()
        If (proc <> 0) Then myclose()

        readdevicefile()

        Dim sgname(3) As String
        Dim idx As Integer
        For idx = 0 To 3
            ' In VB this test is also true for an empty string; if the first slot is empty the
            ' form closes, but the loop still finishes.
            If serialnumber(idx) = Nothing Then
                sgname(idx) = Nothing
                If idx = 0 Then Me.Close()
            Else
                sgname(idx) = "SG01 - SG" & serialnumber(idx)
                proc = GetDeviceNumber("SG" & serialnumber(idx))
                Call writefreq(devicenumber(idx), 40000)
                Call writepwr(devicenumber(idx), 0)
            End If

        Next
        Label1.Text = sgname(0)
        Label2.Text = sgname(1)
        Label3.Text = sgname(2)
        Label4.Text = sgname(3)

    End Sub
    Private Sub readdevicefile()
        Dim nline As Integer
        Dim lin(3) As String
        Dim dev As String

        If isx64 = True Then
            dev = "C:\Program Files (x86)\TelbeLix\SG01\SG01GUI\devices.dev"
        Else
            dev = "C:\Program Files\TelbeLix\SG01\SG01GUI\devices.dev"
        End If
        Dim myStreamReader As IO.StreamReader

        myStreamReader = New IO.StreamReader(dev)
        For nline = 0 To 3
            lin(nline) = myStreamReader.ReadLine()

            If lin(nline) <> Nothing Then
                Dim split() As String = lin(nline).Split(Convert.ToChar(vbTab))
                ' Each line holds a device number, a tab, then a serial; "3<tab>1234" gives
                ' devicenumber 3 and label "SG01 - SG1234".
                devicenumber(nline) = CInt(split(0))
                serialnumber(nline) = split(1)

            Else
                ' Pushing nline past 3 makes Next end the loop, so reading stops at the first
                ' empty or missing line.
                nline = 4
            End If

        Next
        myStreamReader.Close()
    End Sub
End Class
