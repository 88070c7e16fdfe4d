' Declares the managed entry points into the native library USB5801_64, along with a set of
' counter gate-mode constants. Callers first open a device with USB5801_CreateDevice, which
' returns an Integer handle. They pass that handle to the counter, digital I/O, version and reset
' calls, and finish with USB5801_ReleaseDevice. System events have their own create and release
' pair, independent of any device handle.
Namespace Sys
Module USB5801
    '/* GateMode of Counter*/
    Public Const USB5801_GATEMODE_POSITIVE_0 As Integer = &H0
    ''' <summary>
    ''' These values run consecutively from 0 to 5. Nothing in this module uses them, so callers
    ''' must pass them to the matching native parameter themselves.
    ''' </summary>
    Public Const USB5801_GATEMODE_RISING_1 As Integer = &H1
    Public Const USB5801_GATEMODE_POSITIVE_2 As Integer = &H2
    Public Const USB5801_GATEMODE_POSITIVE_3 As Integer = &H3
    Public Const USB5801_GATEMODE_POSITIVE_4 As Integer = &H4
    Public Const USB5801_GATEMODE_RISING_5 As Integer = &H5

    Public Declare Function USB5801_CreateDevice Lib "USB5801_64" (ByVal DeviceLgcID As Integer) As Integer
    Public Declare Function USB5801_GetDeviceCount Lib "USB5801_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' The native code fills both ByRef IDs, and the Boolean return reports whether it succeeded.
    ''' </summary>
    Public Declare Function USB5801_GetDeviceCurrentID Lib "USB5801_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function USB5801_ListDeviceDlg Lib "USB5801_64" () As Boolean
    Public Declare Function USB5801_ReleaseDevice Lib "USB5801_64" (ByVal hDevice As Integer) As Boolean
    Public Declare Function USB5801_ResetDevice Lib "USB5801_64" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' ulChannel selects the counter channel, and CNTVal holds the value to write to it.
    ''' </summary>
    Public Declare Function USB5801_SetDeviceCNT Lib "USB5801_64" (ByVal hDevice As Integer, ByVal ContrlMode As Integer, ByVal CNTVal As Integer, ByVal ulChannel As Integer) As Boolean
    Public Declare Function USB5801_GetDeviceCNT Lib "USB5801_64" (ByVal hDevice As Integer, ByRef pCNTVal As Integer, ByVal ulChannel As Integer) As Boolean
    Public Declare Function USB5801_EnableStsDIO Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDir As Boolean, ByVal ulPort As Integer) As Boolean
    ''' <summary>
    ''' The caller allocates each Byte array, which is marshaled to the native code as an array. The
    ''' array must be large enough for the port's states.
    ''' </summary>
    Public Declare Function USB5801_SetDeviceDO_PA Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PA Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean
    Public Declare Function USB5801_SetDeviceDO_PB Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PB Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean
    Public Declare Function USB5801_SetDeviceDO_PC Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PC Lib "USB5801_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean
    Public Declare Function USB5801_GetDevVersion Lib "USB5801_64" (ByVal hDevice As Integer, ByRef pulFmwVersion As Integer, ByRef pulDriverVersion As Integer) As Boolean
    ''' <summary>
    ''' Returns an Integer event handle, which must be passed to USB5801_ReleaseSystemEvent to free
    ''' it.
    ''' </summary>
    Public Declare Function USB5801_CreateSystemEvent Lib "USB5801_64" () As Integer
    Public Declare Function USB5801_ReleaseSystemEvent Lib "USB5801_64" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
