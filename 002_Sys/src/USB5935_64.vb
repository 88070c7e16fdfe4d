' Declares the native entry points of the USB5935_64 library, along with the integer codes and
' parameter structures those entry points exchange, so that code in Sys can drive the device.
' USB5935_CreateDevice or USB5935_CreateDeviceEx returns an IntPtr handle, and each device
' function takes that handle as hDevice. The AD and counter functions take their settings through
' USB5935_PARA_AD and USB5935_PARA_CNT, passed ByRef, and those structures hold the code constants
' below. The file functions use a separate handle from USB5935_CreateFileObject. The module holds
' no state: it has only constants and Declare statements that forward to the library.
Namespace Sys
Module USB5935_64


    ''' <summary>
    ''' Passed ByRef to the AD functions, so the library sees five 4-byte integers in this declared
    ''' order. Reordering a field or changing its type changes what the native side reads.
    ''' GroundingMode, InputRange and Gains hold the code constants below, not physical values.
    ''' </summary>
    Structure USB5935_PARA_AD
        Dim FirstChannel As Integer
        Dim LastChannel As Integer
        Dim GroundingMode As Integer
        Dim InputRange As Integer
        Dim Gains As Integer
    End Structure

    ''' <summary>
    ''' Same layout rule as the AD block: seven 4-byte integers in declaration order. The b-prefixed
    ''' fields are Integer rather than Boolean so that each stays 4 bytes wide.
    ''' </summary>
    Structure USB5935_PARA_CNT
        Dim FunctionMode As Integer
        Dim ClockSource As Integer
        Dim GateMode As Integer
        Dim bEnableBuffer As Integer
        Dim OutputDir As Integer
        Dim bCoutinue As Integer
        Dim OutputType As Integer
    End Structure

    Public Const USB5935_GNDMODE_SE As Integer = 0
    Public Const USB5935_GNDMODE_DI As Integer = 1

    ''' <summary>
    ''' These are range codes, not millivolt values: InputRange set to USB5935_INPUT_0_P10000mV
    ''' stores 3.
    ''' </summary>
    Public Const USB5935_INPUT_N10000_P10000mV As Integer = 0
    Public Const USB5935_INPUT_N5000_P5000mV As Integer = 1
    Public Const USB5935_INPUT_N2500_P2500mV As Integer = 2
    Public Const USB5935_INPUT_0_P10000mV As Integer = 3

    ''' <summary>
    ''' Gain codes are indexes, not factors: the 8-multiple entry is 3, and a field holding 8
    ''' matches none of these codes.
    ''' </summary>
    Public Const USB5935_1MULT_GAINS As Integer = 0
    Public Const USB5935_2MULT_GAINS As Integer = 1
    Public Const USB5935_4MULT_GAINS As Integer = 2
    Public Const USB5935_8MULT_GAINS As Integer = 3

    Public Const USB5935_FUNCMODE_COUNTER As Integer = 0
    Public Const USB5935_FUNCMODE_TIMER As Integer = 1

    Public Const USB5935_CLOCKSRC_LOCAL_CLK As Integer = 0
    Public Const USB5935_CLOCKSRC_CLOCK_IN As Integer = 1

    ''' <summary>
    ''' The number at the end of each gate-mode name equals its code, from 0 to 8.
    ''' </summary>
    Public Const USB5935_GATEMODE_UNUSE_0 As Integer = 0
    Public Const USB5935_GATEMODE_RISING_1 As Integer = 1
    Public Const USB5935_GATEMODE_FALLING_2 As Integer = 2
    Public Const USB5935_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const USB5935_GATEMODE_NEGATIVE_4 As Integer = 4
    Public Const USB5935_GATEMODE_RSTART_FSTOP_5 As Integer = 5
    Public Const USB5935_GATEMODE_FSTART_RSTOP_6 As Integer = 6
    Public Const USB5935_GATEMODE_PSTART_PSTOP_7 As Integer = 7
    Public Const USB5935_GATEMODE_NSTART_NSTOP_8 As Integer = 8

    Public Const USB5935_OUTPUTDIR_NEGATIVE As Integer = 0
    Public Const USB5935_OUTPUTDIR_POSITIVE As Integer = 1

    Public Const USB5935_OUTPUTTYPE_TOGGLE As Integer = 0
    Public Const USB5935_OUTPUTTYPE_PULSE As Integer = 1

    ''' <summary>
    ''' Values 0 to 2 name the access modes, while USB5935_modeCreate is the single bit &amp;H1000,
    ''' which overlaps none of them; Or-ing it with one of them leaves both parts readable.
    ''' </summary>
    Public Const USB5935_modeRead As Integer = 0
    Public Const USB5935_modeWrite As Integer = 1
    Public Const USB5935_modeReadWrite As Integer = 2
    Public Const USB5935_modeCreate As Integer = &H1000

    ''' <summary>
    ''' Both creators return the IntPtr handle that the other device calls take as hDevice. The
    ''' index argument defaults to 0 when omitted: it is a logical ID here and a physical ID in the
    ''' Ex form.
    ''' </summary>
    Declare Function USB5935_CreateDevice Lib "USB5935_64" Alias "USB5935_CreateDevice" (Optional ByVal DeviceLgcID As Integer = 0) As IntPtr
    Declare Function USB5935_CreateDeviceEx Lib "USB5935_64" Alias "USB5935_CreateDeviceEx" (Optional ByVal DevicePhysID As Integer = 0) As IntPtr
    Declare Function USB5935_GetDeviceCount Lib "USB5935_64" Alias "USB5935_GetDeviceCount" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are written back ByRef, so the caller passes Integer variables to receive them.
    ''' </summary>
    Declare Function USB5935_GetDeviceCurrentID Lib "USB5935_64" Alias "USB5935_GetDeviceCurrentID" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Declare Function USB5935_ListDeviceDlg Lib "USB5935_64" Alias "USB5935_ListDeviceDlg" (ByVal [void] As Object) As Integer

    Declare Function USB5935_ResetDevice Lib "USB5935_64" Alias "USB5935_ResetDevice" (ByVal hDevice As IntPtr) As Integer
    Declare Function USB5935_ReleaseDevice Lib "USB5935_64" Alias "USB5935_ReleaseDevice" (ByVal hDevice As IntPtr) As Integer

    ' Interface functions for analog input --------------------------------------
    Declare Function USB5935_InitDeviceAD Lib "USB5935_64" Alias "USB5935_InitDeviceAD" (ByVal hDevice As IntPtr, ByRef pADPara As USB5935_PARA_AD) As Integer
    ''' <summary>
    ''' ADBuffer is passed ByVal as an array, which gives the library the address of its first
    ''' element. Counts here are in 16-bit words, so a 4096-element buffer is a request of 4096, not
    ''' 8192. The number of words actually filled comes back through nRetSizeWords.
    ''' </summary>
    Declare Function USB5935_ReadDeviceAD Lib "USB5935_64" Alias "USB5935_ReadDeviceAD" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer

    Declare Function USB5935_ReleaseDeviceAD Lib "USB5935_64" Alias "USB5935_ReleaseDeviceAD" (ByVal hDevice As IntPtr) As Integer

    Declare Function USB5935_SaveParaAD Lib "USB5935_64" Alias "USB5935_SaveParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As USB5935_PARA_AD) As Integer
    Declare Function USB5935_LoadParaAD Lib "USB5935_64" Alias "USB5935_LoadParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As USB5935_PARA_AD) As Integer
    Declare Function USB5935_ResetParaAD Lib "USB5935_64" Alias "USB5935_ResetParaAD" (ByVal hDevice As IntPtr, ByRef pADPara As USB5935_PARA_AD) As Integer

    '----------------------- Interface functions for counter/timer  --------------------------------

    Declare Function USB5935_InitDeviceCNT Lib "USB5935_64" Alias "USB5935_InitDeviceCNT" (ByVal hDevice As IntPtr, ByRef pCNTPara As USB5935_PARA_CNT) As Integer
    ''' <summary>
    ''' Unlike the other counter calls, this one returns UInteger, and Frequency is passed as an
    ''' 8-byte Double.
    ''' </summary>
    Declare Function USB5935_SetLCLKFreqCNT Lib "USB5935_64" Alias "USB5935_SetLCLKFreqCNT" (ByVal hDevice As IntPtr, ByVal Frequency As Double) As UInteger
    Declare Function USB5935_SetDeviceCNT Lib "USB5935_64" Alias "USB5935_SetDeviceCNT" (ByVal hDevice As IntPtr, ByVal CNTVal As UInteger, ByVal WidthVal As UInteger) As Integer
    ''' <summary>
    ''' Counter and width values are unsigned 32-bit and are read back ByRef into UInteger
    ''' variables.
    ''' </summary>
    Declare Function USB5935_GetDeviceCNT Lib "USB5935_64" Alias "USB5935_GetDeviceCNT" (ByVal hDevice As IntPtr, ByRef pCNTVal As UInteger, ByRef pWidthVal As UInteger) As Integer
    ''' <summary>
    ''' Each status flag comes back as a 4-byte Integer through ByRef. The clear call takes one
    ''' Integer per flag in the same order: overflow, buffer refresh, buffer lost.
    ''' </summary>
    Declare Function USB5935_GetDevStatusCNT Lib "USB5935_64" Alias "USB5935_GetDevStatusCNT" (ByVal hDevice As IntPtr, ByRef bOverflow As Integer, ByRef bBufferRefresh As Integer, ByRef bBufferLost As Integer) As Integer
    Declare Function USB5935_ClrDevStatusCNT Lib "USB5935_64" Alias "USB5935_ClrDevStatusCNT" (ByVal hDevice As IntPtr, ByVal bClrOverflow As Integer, ByVal bClrBufferRefresh As Integer, ByVal bClrBufferLost As Integer) As Integer

    Declare Function USB5935_ReleaseDeviceCNT Lib "USB5935_64" Alias "USB5935_ReleaseDeviceCNT" (ByVal hDevice As IntPtr) As Integer

    ''' <summary>
    ''' Digital line states travel as Byte arrays handed over by address, with no length argument
    ''' beside them.
    ''' </summary>
    Declare Function USB5935_GetDeviceDI Lib "USB5935_64" Alias "USB5935_GetDeviceDI" (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Integer
    Declare Function USB5935_SetDeviceDO Lib "USB5935_64" Alias "USB5935_SetDeviceDO" (ByVal hDevice As IntPtr, ByVal bDOSts As Byte()) As Integer

    ''' <summary>
    ''' Boolean results from these Declare statements are marshaled as 4-byte Win32 BOOL values.
    ''' Both version numbers are written back ByRef as UInteger.
    ''' </summary>
    Declare Function USB5935_GetDevVersion Lib "USB5935_64" Alias "USB5935_GetDevVersion" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    ''' <summary>
    ''' Returns a file handle distinct from the device handle, and the calls below take it as
    ''' hFileObject. Mode takes the modeRead to modeCreate codes. strFileName is marshaled as an
    ''' ANSI string because the Declare names no character set.
    ''' </summary>
    Declare Function USB5935_CreateFileObject Lib "USB5935_64" Alias "USB5935_CreateFileObject" (ByVal hDevice As IntPtr, ByVal strFileName As String, ByVal Mode As Integer) As IntPtr
    ''' <summary>
    ''' pDataBuffer is ByRef to a single UInt16, so passing buffer(0) hands over the array's start
    ''' address. Sizes and offsets in these calls are in bytes, so 1024 words are 2048 bytes.
    ''' </summary>
    Declare Function USB5935_WriteFile Lib "USB5935_64" Alias "USB5935_WriteFile" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nWriteSizeBytes As Integer) As Boolean
    Declare Function USB5935_ReadFile Lib "USB5935_64" Alias "USB5935_ReadFile" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nOffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Declare Function USB5935_SetFileOffset Lib "USB5935_64" Alias "USB5935_SetFileOffset" (ByVal hFileObject As IntPtr, ByVal nOffsetBytes As Integer) As Boolean
    ''' <summary>
    ''' Length and free space come back as UInteger, whose ceiling is 4,294,967,295 bytes.
    ''' </summary>
    Declare Function USB5935_GetFileLength Lib "USB5935_64" Alias "USB5935_GetFileLength" (ByVal hFileObject As IntPtr) As UInteger
    Declare Function USB5935_ReleaseFile Lib "USB5935_64" Alias "USB5935_ReleaseFile" (ByVal hFileObject As IntPtr) As Boolean
    Declare Function USB5935_GetDiskFreeBytes Lib "USB5935_64" Alias "USB5935_GetDiskFreeBytes" (ByVal strDiskName As String) As UInteger

    Declare Function USB5935_CreateSystemEvent Lib "USB5935_64" Alias "USB5935_CreateSystemEvent" (ByVal [void] As Object) As IntPtr
    Declare Function USB5935_ReleaseSystemEvent Lib "USB5935_64" Alias "USB5935_ReleaseSystemEvent" (ByVal hEvent As IntPtr) As Boolean

    ''' <summary>
    ''' The new thread's handle is written back through hThread, and RoutineAddr is passed as a raw
    ''' address. TerminateVBThread takes that same handle.
    ''' </summary>
    Declare Function USB5935_CreateVBThread Lib "USB5935_64" Alias "USB5935_CreateVBThread" (ByRef hThread As IntPtr, ByVal RoutineAddr As IntPtr) As Boolean
    Declare Function USB5935_TerminateVBThread Lib "USB5935_64" Alias "USB5935_TerminateVBThread" (ByVal hThread As IntPtr) As Boolean

    ''' <summary>
    ''' The delay is given in microseconds, and the call also takes the device handle.
    ''' </summary>
    Declare Function USB5935_DelayTimeUs Lib "USB5935_64" Alias "USB5935_DelayTimeUs" (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean
    Declare Function USB5935_kbhit Lib "USB5935_64" Alias "USB5935_kbhit" (ByVal [void] As Object) As Boolean
    Declare Function USB5935_getch Lib "USB5935_64" Alias "USB5935_getch" (ByVal [void] As Object) As Byte

End Module
End Namespace
