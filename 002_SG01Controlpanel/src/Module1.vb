''' <summary>
''' Declares native entry points in SG01ALL.dll and kernel32, plus a shared error exit that warns
''' the user and closes the main form.
''' </summary>
Module Module1

    Public Declare Unicode Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    ''' <summary>
    ''' Each SG01ALL.dll function is bound by export ordinal through Alias, so each "#n" must match
    ''' the DLL's export table.
    ''' </summary>
    Public Declare Unicode Function ScanSG Lib "SG01ALL.dll" Alias "#102" () As Integer
    Public Declare Function READSN Lib "SG01ALL.dll" Alias "#100" (ByVal devicenumber As Integer) As Integer
    Public Declare Function outputONOFF Lib "SG01ALL.dll" Alias "#201" (ByVal devicenumber As Integer, ByVal onoff As Boolean) As Integer
    Public Declare Function INITSG Lib "SG01ALL.dll" Alias "#103" (ByVal devicenumber As Integer) As Integer
    Public Declare Function GetDeviceNumber Lib "SG01ALL.dll" Alias "#200" (ByVal sn As String) As Integer
    Public Declare Unicode Function writefreq Lib "SG01ALL.dll" Alias "#202" (ByVal devicenumber As Integer, ByVal freq As Integer) As Integer
    Public Declare Function writepwr Lib "SG01ALL.dll" Alias "#203" (ByVal devicenumber As Integer, ByVal pwr As Double) As Integer
    Public Declare Function Store_freq_pwr Lib "SG01ALL.dll" Alias "#204" (ByVal devicenumber As Integer) As Integer
    ''' <summary>
    ''' The modal message blocks first, so Form1's default instance closes only after dismissal.
    ''' </summary>
    Public Sub myclose()
        MsgBox("Found Error! SG01 Control Panel Will be Closed !")
        Form1.Close()
    End Sub

End Module
