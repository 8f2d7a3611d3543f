''' <summary>
''' Imports native library functions by ordinal; a device number looked up from a serial number is
''' then passed to each call that sets output state, frequency or power.
''' </summary>
Module SG01VB32
    Public Declare Function GetDeviceNumber Lib "C:\Program Files\TelbeLix\SG01\SG01API\SG01ALL.dll" Alias "#200" (ByVal serialnumber As String) As Integer
    Public Declare Function output_ONOFF Lib "C:\Program Files\TelbeLix\SG01\SG01API\SG01ALL.dll" Alias "#201" (ByVal devicenumber As Integer, ByVal ONOFF As Boolean) As Integer
    ''' <summary>
    ''' The caller's 800000 is commented as 800 MHz, so freq is in kHz.
    ''' </summary>
    Public Declare Function write_freq Lib "C:\Program Files\TelbeLix\SG01\SG01API\SG01ALL.dll" Alias "#202" (ByVal devicenumber As Integer, ByVal freq As Long) As Integer

    Public Declare Function write_pwr Lib "C:\Program Files\TelbeLix\SG01\SG01API\SG01ALL.dll" Alias "#203" (ByVal devicenumber As Integer, ByVal pwr As Double) As Integer

End Module
