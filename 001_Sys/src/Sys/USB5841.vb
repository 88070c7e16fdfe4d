' Declares the entry points of the native USB5841_32 library and the constants for counter gate
' modes and file-object open modes, so the rest of the program can call that library through the
' Sys module. The calls follow a handle life cycle. A device handle from one of the create
' functions feeds the counter, digital I/O, version and file-object calls, and is then handed back
' to the release function. File-object and event handles are created and released in the same
' paired way. Results come back as Boolean or handle return values, or through ByRef parameters
' that the library writes into.
Namespace Sys
Module USB5841

    ''' <summary>
    ''' The six gate-mode values run from 0 to 5 with no gaps.
    ''' </summary>
    Public Const USB5841_GATEMODE_POSITIVE_0 As Integer = &H0I
    Public Const USB5841_GATEMODE_RISING_1 As Integer = &H1I
    Public Const USB5841_GATEMODE_POSITIVE_2 As Integer = &H2I
    Public Const USB5841_GATEMODE_POSITIVE_3 As Integer = &H3I
    Public Const USB5841_GATEMODE_POSITIVE_4 As Integer = &H4I
    Public Const USB5841_GATEMODE_RISING_5 As Integer = &H5I

    ''' <summary>
    ''' The open modes run from 0 to 2, while the create value &amp;H1000 shares no bit with them,
    ''' so Or-ing it with one of them keeps both values distinct.
    ''' </summary>
    Public Const USB5841_modeRead As Integer = &H0I
    Public Const USB5841_modeWrite As Integer = &H1I
    Public Const USB5841_modeReadWrite As Integer = &H2I
    Public Const USB5841_modeCreate As Integer = &H1000I

#Region "USB Device"
    ''' <summary>
    ''' Returns an Integer handle that every hDevice parameter below expects; give each handle
    ''' obtained here back to USB5841_ReleaseDevice.
    ''' </summary>
    Declare Function USB5841_CreateDevice Lib "USB5841_32" (ByVal DeviceLgcID As Integer) As Integer
    Declare Function USB5841_CreateDeviceEx Lib "USB5841_32" (ByVal DevicePhyID As Integer) As Integer
    Declare Function USB5841_GetDeviceCount Lib "USB5841_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs are ByRef, so the library writes the logical and physical IDs into the caller's
    ''' variables.
    ''' </summary>
    Declare Function USB5841_GetDeviceCurrentID Lib "USB5841_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function USB5841_ListDeviceDlg Lib "USB5841_32" () As Boolean
    Declare Function USB5841_ReleaseDevice Lib "USB5841_32" (ByVal hDevice As Integer) As Boolean
    Declare Function USB5841_ResetDevice Lib "USB5841_32" (ByVal hDevice As Integer) As Boolean
#End Region

#Region "Counter Functions"
    Declare Function USB5841_SetDeviceCNT Lib "USB5841_32" (ByVal hDevice As Integer, ByVal ContrlMode As Integer, ByVal CNTVal As Integer, ByVal ulChannel As Integer) As Boolean
    ''' <summary>
    ''' Because pCNTVal is ByRef, the counter value for ulChannel lands in the caller's Integer.
    ''' </summary>
    Declare Function USB5841_GetDeviceCNT Lib "USB5841_32" (ByVal hDevice As Integer, ByRef pCNTVal As Integer, ByVal ulChannel As Integer) As Boolean
#End Region

#Region "DIO Function"
    Declare Function USB5841_EnableStsDIO Lib "USB5841_32" (ByVal hDevice As Integer, ByVal bDir As Boolean, ByVal ulPort As Integer) As Boolean
    ''' <summary>
    ''' Ports A to F each have a Set and Get pair that exchanges one Byte by reference; the Get
    ''' variants fill the caller's Byte.
    ''' </summary>
    Declare Function USB5841_SetDeviceDO_PA Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PA Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    Declare Function USB5841_SetDeviceDO_PB Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PB Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    Declare Function USB5841_SetDeviceDO_PC Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PC Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    Declare Function USB5841_SetDeviceDO_PD Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PD Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    Declare Function USB5841_SetDeviceDO_PE Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PE Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
    Declare Function USB5841_SetDeviceDO_PF Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Declare Function USB5841_GetDeviceDI_PF Lib "USB5841_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean
#End Region

#Region "Device Information"
    ''' <summary>
    ''' Firmware and driver versions are written into the two ByRef Integers.
    ''' </summary>
    Declare Function USB5841_GetDevVersion Lib "USB5841_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As Integer, ByRef pulDriverVersion As Integer) As Boolean
#End Region

#Region "USB File Object"
    ''' <summary>
    ''' The file name goes by value as an ANSI character string, so characters outside the system ANSI code
    ''' page do not survive the conversion.
    ''' </summary>
    Declare Function USB5841_CreateFileObject Lib "USB5841_32" (ByVal hDevice As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> ByVal strFileName As String, ByVal Mode As Integer) As IntPtr
    ''' <summary>
    ''' Since pDataBuffer is ByRef As Integer, the library receives the address of the Integer
    ''' passed; the size is counted in bytes.
    ''' </summary>
    Declare Function USB5841_WriteFile Lib "USB5841_32" (ByVal hFileObject As Integer, ByRef pDataBuffer As Integer, ByVal nWriteSizeBytes As Integer) As Boolean
    ''' <summary>
    ''' nOffsetBytes and nReadSizeBytes are both byte counts, and the data is written through the
    ''' address of the ByRef Integer.
    ''' </summary>
    Declare Function USB5841_ReadFile Lib "USB5841_32" (ByVal hFileObject As Integer, ByRef pDataBuffer As Integer, ByVal nOffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Declare Function USB5841_SetFileOffset Lib "USB5841_32" (ByVal hFileObject As Integer, ByVal nOffsetBytes As Integer) As Boolean
    ''' <summary>
    ''' Returns the length as an unsigned 64-bit value.
    ''' </summary>
    Declare Function USB5841_GetFileLength Lib "USB5841_32" (ByVal hFileObject As Integer) As ULong
    Declare Function USB5841_ReleaseFile Lib "USB5841_32" (ByVal hFileObject As Integer) As Boolean
#End Region

#Region "EVENT"
    ''' <summary>
    ''' The returned Integer event handle is the one USB5841_ReleaseSystemEvent takes back.
    ''' </summary>
    Declare Function USB5841_CreateSystemEvent Lib "USB5841_32" () As Integer
    Declare Function USB5841_ReleaseSystemEvent Lib "USB5841_32" (ByVal hEvent As Integer) As Boolean
#End Region

#Region "Keyboard"
    ''' <summary>
    ''' Keyboard polling through the library: check with kbhit, then read a character with getch.
    ''' </summary>
    Declare Function USB5841_kbhit Lib "USB5841_32" () As Boolean
    Declare Function USB5841_getch Lib "USB5841_32" () As Char
#End Region

End Module
End Namespace
