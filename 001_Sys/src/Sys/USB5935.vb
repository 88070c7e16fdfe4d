' Makes the native library USB5935_32 callable from VB through Declare statements, and adds the
' parameter structures and named codes those calls take. The flow the declarations set out is
' this: CreateDevice or CreateDeviceEx returns an Integer handle, the AD, counter and DIO calls
' take it as hDevice, and each subsystem and the device have their own Release call. The
' structures go across ByRef, so the native side works on the caller's copy in place. Every
' constant is a plain integer code meant for a structure field or a mode argument.
Namespace Sys
Module USB5935
    '/////////////////////////////////////////////////////////////////////////////////////
    '//   Structure definitios
    '/////////////////////////////////////////////////////////////////////////////////////
    Public Structure USB5935_PARA_AD
        Dim FirstChannel As Integer
        Dim LastChannel As Integer
        ''' <summary>
        ''' Set to one of the USB5935_GNDMODE codes below.
        ''' </summary>
        Dim GroundingMode As Integer
        ''' <summary>
        ''' Set to one of the USB5935_INPUT codes, 0 to 3.
        ''' </summary>
        Dim InputRange As Integer
        ''' <summary>
        ''' Set to one of the USB5935_nMULT_GAINS codes. By their names, code n pairs with a factor
        ''' of 2^n, so code 3 pairs with 8.
        ''' </summary>
        Dim Gains As Integer
    End Structure

    ''' <summary>
    ''' Shares the same layout rule as USB5935_PARA_AD: sequential Integer fields matched by
    ''' position on the native side.
    ''' </summary>
    Public Structure USB5935_PARA_CNT
        Dim FunctionMode As Integer
        Dim ClockSource As Integer
        Dim GateMode As Integer
        ''' <summary>
        ''' A 32-bit Integer rather than Boolean, so the library gets a 4-byte flag; nonzero and
        ''' zero are the two states.
        ''' </summary>
        Dim bEnableBuffer As Integer
        Dim OutputDir As Integer
        Dim bCoutinue As Integer
        Dim OutputType As Integer
    End Structure


    Public Const USB5935_GNDMODE_SE = 0 'Single-ended
    Public Const USB5935_GNDMODE_DI = 1 'Differential
    Public Const USB5935_INPUT_N10000_P10000mV = 0
    Public Const USB5935_INPUT_N5000_P5000mV = 1
    Public Const USB5935_INPUT_N2500_P2500mV = 2
    Public Const USB5935_INPUT_0_P10000mV = 3
    ''' <summary>
    ''' Gain codes count up from 0, while the multipliers in the names double: 1, 2, 4, 8.
    ''' </summary>
    Public Const USB5935_1MULT_GAINS = 0
    Public Const USB5935_2MULT_GAINS = 1
    Public Const USB5935_4MULT_GAINS = 2
    Public Const USB5935_8MULT_GAINS = 3
    'Counter mode of CNT subsystem
    Public Const USB5935_FUNCMODE_COUNTER = 0
    Public Const USB5935_FUNCMODE_TIMER = 1
    'Clock source of CNT subsystem
    Public Const USB5935_CLOCKSRC_LOCAL_CLK = 0
    Public Const USB5935_CLOCKSRC_CLOCK_IN = 1
    'Gate control modes of CNT subsystem
    Public Const USB5935_GATEMODE_UNUSE_0 = 0
    Public Const USB5935_GATEMODE_RISING_1 = 1
    Public Const USB5935_GATEMODE_FALLING_2 = 2
    Public Const USB5935_GATEMODE_POSITIVE_3 = 3
    Public Const USB5935_GATEMODE_NEGATIVE_4 = 4
    Public Const USB5935_GATEMODE_RSTART_FSTOP_5 = 5
    Public Const USB5935_GATEMODE_FSTART_RSTOP_6 = 6
    Public Const USB5935_GATEMODE_PSTART_PSTOP_7 = 7
    Public Const USB5935_GATEMODE_NSTART_NSTOP_8 = 8
    'Output direction of CNT subsystem
    Public Const USB5935_OUTPUTDIR_NEGATIVE = 0
    Public Const USB5935_OUTPUTDIR_POSITIVE = 1
    'Output type of CNT subsystem
    Public Const USB5935_OUTPUTTYPE_TOGGLE = 0 'Toggle mode
    Public Const USB5935_OUTPUTTYPE_PULSE = 1 'Pulse mode
    'File access attibutes
    Public Const USB5935_modeRead = &H0
    Public Const USB5935_modeWrite = &H1
    Public Const USB5935_modeReadWrite = &H2
    ''' <summary>
    ''' Create sits in bit 12, apart from the access codes 0 to 2, so Or-ing it with one of them
    ''' keeps both values distinct.
    ''' </summary>
    Public Const USB5935_modeCreate = &H1000

    '/////////////////////////////////////////////////////////////////////////////////////
    '//  Device Declarations.
    '/////////////////////////////////////////////////////////////////////////////////////
    Declare Function USB5935_CreateDevice Lib "USB5935_32" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    Declare Function USB5935_CreateDeviceEx Lib "USB5935_32" (Optional ByVal DevicePhysID As Integer = 0) As Integer
    Declare Function USB5935_GetDeviceCount Lib "USB5935_32" (ByVal hDevice As Integer) As Integer
    Declare Function USB5935_GetDeviceCurrentID Lib "USB5935_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Declare Function USB5935_ListDeviceDlg Lib "USB5935_32" (ByVal [void] As Object) As Integer
    Declare Function USB5935_ResetDevice Lib "USB5935_32" (ByVal hDevice As Integer) As Integer
    Declare Function USB5935_ReleaseDevice Lib "USB5935_32" (ByVal hDevice As Integer) As Integer
    '/////////////////////////////////////////////////////////////////////////////////////
    '//  AD function Declarations
    '/////////////////////////////////////////////////////////////////////////////////////  
    Declare Function USB5935_InitDeviceAD Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pADPara As USB5935_PARA_AD) As Integer
    ''' <summary>
    ''' The UShort array goes to the native side as a pointer to its first element. nReadSizeWords
    ''' counts 16-bit elements, not bytes, and nRetSizeWords receives a count back through ByRef.
    ''' </summary>
    Declare Function USB5935_ReadDeviceAD Lib "USB5935_32" (ByVal hDevice As Integer, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Integer
    Declare Function USB5935_ReleaseDeviceAD Lib "USB5935_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Save, Load and Reset share the InitDeviceAD signature. ByRef lets each of them read or fill
    ''' the caller's structure.
    ''' </summary>
    Declare Function USB5935_SaveParaAD Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pADPara As USB5935_PARA_AD) As Integer
    Declare Function USB5935_LoadParaAD Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pADPara As USB5935_PARA_AD) As Integer
    Declare Function USB5935_ResetParaAD Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pADPara As USB5935_PARA_AD) As Integer
    '/////////////////////////////////////////////////////////////////////////////////////
    '//  Counter/Timer function Declarations
    '///////////////////////////////////////////////////////////////////////////////////// 
    Declare Function USB5935_InitDeviceCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pCNTPara As USB5935_PARA_CNT) As Integer
    ''' <summary>
    ''' Unlike most calls here, this one returns UInt32 rather than an Integer status.
    ''' </summary>
    Declare Function USB5935_SetLCLKFreqCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByVal Frequency As Double) As UInt32
    Declare Function USB5935_SetDeviceCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByVal CNTVal As UInt32, ByVal WidthVal As UInt32) As Integer
    ''' <summary>
    ''' Both values come back through ByRef UInt32 arguments; the return value is separate from
    ''' them.
    ''' </summary>
    Declare Function USB5935_GetDeviceCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByRef pCNTVal As UInt32, ByRef pWidthVal As UInt32) As Integer
    ''' <summary>
    ''' The three flags are returned as Integers through ByRef. ClrDevStatusCNT takes a matching set
    ''' of three Integer flags.
    ''' </summary>
    Declare Function USB5935_GetDevStatusCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByRef bOverflow As Integer, ByRef bBufferRefresh As Integer, ByRef bBufferLost As Integer) As Integer
    Declare Function USB5935_ClrDevStatusCNT Lib "USB5935_32" (ByVal hDevice As Integer, ByVal bClrOverflow As Integer, ByVal bClrBufferRefresh As Integer, ByVal bClrBufferLost As Integer) As Integer
    Declare Function USB5935_ReleaseDeviceCNT Lib "USB5935_32" (ByVal hDevice As Integer) As Integer
    '/////////////////////////////////////////////////////////////////////////////////////
    '//  DIO function Declarations
    '///////////////////////////////////////////////////////////////////////////////////// 
    Declare Function USB5935_GetDeviceDI Lib "USB5935_32" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Integer
    Declare Function USB5935_SetDeviceDO Lib "USB5935_32" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Integer

    '/////////////////////////////////////////////////////////////////////////////////////
    '//  Other function Declarations
    '/////////////////////////////////////////////////////////////////////////////////////  
    Declare Function USB5935_GetDevVersion Lib "USB5935_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean
    'File operations
    Declare Function USB5935_CreateFileObject Lib "USB5935_32" (ByVal hDevice As IntPtr, ByVal strFileName As String, ByVal Mode As Integer) As Integer
    ''' <summary>
    ''' Passing an array's first element ByRef gives the library the start address. Sizes are in
    ''' bytes, so 100 UInt16 elements make nWriteSizeBytes 200.
    ''' </summary>
    Declare Function USB5935_WriteFile Lib "USB5935_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nWriteSizeBytes As Integer) As Boolean
    ''' <summary>
    ''' Like WriteFile, this takes the start element ByRef with byte counts. nOffsetBytes is also in
    ''' bytes, so skipping 10 UInt16 values means an offset of 20.
    ''' </summary>
    Declare Function USB5935_ReadFile Lib "USB5935_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UInt16, ByVal nOffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Declare Function USB5935_SetFileOffset Lib "USB5935_32" (ByVal hFileObject As IntPtr, ByVal nOffsetBytes As Integer) As Boolean
    ''' <summary>
    ''' The length comes back as UInt32, in bytes by analogy with the other file calls' units.
    ''' </summary>
    Declare Function USB5935_GetFileLength Lib "USB5935_32" (ByVal hFileObject As IntPtr) As UInt32
    Declare Function USB5935_ReleaseFile Lib "USB5935_32" (ByVal hFileObject As IntPtr) As Boolean
    Declare Function USB5935_GetDiskFreeBytes Lib "USB5935_32" (ByVal strDiskName As String) As UInt32
    'Event operations
    Declare Function USB5935_CreateSystemEvent Lib "USB5935_32" (ByVal [void] As Object) As Integer
    Declare Function USB5935_ReleaseSystemEvent Lib "USB5935_32" (ByVal hEvent As IntPtr) As Boolean
    'Thread operations
    Declare Function USB5935_CreateVBThread Lib "USB5935_32" (ByRef hThread As IntPtr, ByVal RoutineAddr As Integer) As Boolean
    Declare Function USB5935_TerminateVBThread Lib "USB5935_32" (ByVal hThread As IntPtr) As Boolean
    'Utility operations
    Declare Function USB5935_DelayTimeUs Lib "USB5935_32" (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean
    Declare Function USB5935_kbhit Lib "USB5935_32" (ByVal [void] As Object) As Boolean
    Declare Function USB5935_getch Lib "USB5935_32" (ByVal [void] As Object) As Byte
End Module
End Namespace
