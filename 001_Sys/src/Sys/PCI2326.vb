Namespace sys
''' <summary>
''' Groups the constants, the interrupt status structure and the Declare entry points of the
''' PCI2326_32 library. It holds no state, so callers keep the handle from PCI2326_CreateDevice and
''' pass it to every later call.
''' </summary>
Module PCI2326
    '======================================================================================
    ' Constants
    '======================================================================================
    'Interrupt Source
    Public Const PCI2326_INTSRC_CNT11 As Integer = 0 'INT0
    Public Const PCI2326_INTSRC_EXT As Integer = 1
    ''' <summary>
    ''' These are plain values, not bits: ALL is 2, not CNT11 Or EXT (which would be 1).
    ''' </summary>
    Public Const PCI2326_INTSRC_ALL As Integer = 2

    'Counter Mode
    Public Const PCI2326_CountMode_0 As Integer = 0
    ''' <summary>
    ''' Modes 0 to 5 are meant for the ContrlMode argument of PCI2326_SetDeviceCNT.
    ''' </summary>
    Public Const PCI2326_CountMode_1 As Integer = 1
    Public Const PCI2326_CountMode_2 As Integer = 2
    Public Const PCI2326_CountMode_3 As Integer = 3
    Public Const PCI2326_CountMode_4 As Integer = 4
    Public Const PCI2326_CountMode_5 As Integer = 5

    ' Clock Source
    Public Const PCI2326CNT0_CLKSrc_ECK0 As Integer = 0
    ''' <summary>
    ''' Counter 0 defines no constant for value 1. On counters 1 to 8, value 1 names the output of
    ''' the counter before it, so counters can be chained.
    ''' </summary>
    Public Const PCI2326CNT0_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT0_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT1_CLKSrc_ECK1 As Integer = 0
    Public Const PCI2326CNT1_CLKSrc_COUT0 As Integer = 1
    Public Const PCI2326CNT1_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT1_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT2_CLKSrc_ECK2 As Integer = 0
    Public Const PCI2326CNT2_CLKSrc_COUT1 As Integer = 1
    Public Const PCI2326CNT2_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT2_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT3_CLKSrc_ECK3 As Integer = 0
    Public Const PCI2326CNT3_CLKSrc_COUT2 As Integer = 1
    Public Const PCI2326CNT3_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT3_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT4_CLKSrc_ECK4 As Integer = 0
    Public Const PCI2326CNT4_CLKSrc_COUT3 As Integer = 1
    Public Const PCI2326CNT4_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT4_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT5_CLKSrc_ECK5 As Integer = 0
    Public Const PCI2326CNT5_CLKSrc_COUT4 As Integer = 1
    Public Const PCI2326CNT5_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT5_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT6_CLKSrc_ECK6 As Integer = 0
    Public Const PCI2326CNT6_CLKSrc_COUT5 As Integer = 1
    Public Const PCI2326CNT6_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT6_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT7_CLKSrc_ECK7 As Integer = 0
    Public Const PCI2326CNT7_CLKSrc_COUT6 As Integer = 1
    Public Const PCI2326CNT7_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT7_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT8_CLKSrc_ECK8 As Integer = 0
    Public Const PCI2326CNT8_CLKSrc_COUT7 As Integer = 1
    Public Const PCI2326CNT8_CLKSrc_CK1 As Integer = 2
    ''' <summary>
    ''' This has the same value, 3, as PCI2326CNT9_CLKSrc_CNT9CLK8M below.
    ''' </summary>
    Public Const PCI2326CNT9_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT9_CLKSrc_ECK9 As Integer = 0
    Public Const PCI2326CNT9_CLKSrc_COUT8 As Integer = 1
    Public Const PCI2326CNT9_CLKSrc_CK1 As Integer = 2
    ''' <summary>
    ''' On counter 9, value 3 selects CNT9CLK8M rather than COUT9 as on the other counters.
    ''' </summary>
    Public Const PCI2326CNT9_CLKSrc_CNT9CLK8M As Integer = 3
    ''' <summary>
    ''' Counters 10 and 11 have only sources 0 and 1. Value 1 means CLK8M on counter 10 but COUT10
    ''' on counter 11.
    ''' </summary>
    Public Const PCI2326CNT10_CLKSrc_ECK10 As Integer = 0
    Public Const PCI2326CNT10_CLKSrc_CLK8M As Integer = 1
    Public Const PCI2326CNT11_CLKSrc_ECK11 As Integer = 0
    ''' <summary>
    ''' Counter 11 is also the counter named by PCI2326_INTSRC_CNT11.
    ''' </summary>
    Public Const PCI2326CNT11_CLKSrc_COUT10 As Integer = 1
    ''' <summary>
    ''' The CK1 and DBCLK source values go to PCI2326_SetDeviceCNTClkSrc, not to
    ''' PCI2326_SetDeviceCNT.
    ''' </summary>
    Public Const PCI2326_CK1_CLKSrc_CLK8M As Integer = 0
    ''' <summary>
    ''' When CK1 runs from COUT10, every counter set to its CK1 source depends on counter 10.
    ''' </summary>
    Public Const PCI2326_CK1_CLKSrc_COUT10 As Integer = 1
    Public Const PCI2326_DBCLK_CLKSrc_CLK2M As Integer = 0
    Public Const PCI2326_DBCLK_CLKSrc_COUT10 As Integer = 1
    Public Const PCI2326_modeRead As Integer = 0
    Public Const PCI2326_modeWrite As Integer = 1
    ''' <summary>
    ''' These are plain values, not bits: ReadWrite is 2, not Read Or Write.
    ''' </summary>
    Public Const PCI2326_modeReadWrite As Integer = 2
    ''' <summary>
    ''' 4096 (&amp;H1000) and 16384 (&amp;H4000) are single bits and can be combined with a mode
    ''' using Or.
    ''' </summary>
    Public Const PCI2326_modeCreate As Integer = 4096
    Public Const PCI2326_typeText As Integer = 16384

    '=====================================================================================
    Public Declare Function PCI2326_CreateDevice Lib "PCI2326_32" (Optional ByVal DeviceID As Integer = 0) As Integer
    Public Declare Function PCI2326_GetDeviceCount Lib "PCI2326_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs come back through the ByRef arguments, and the Integer result is separate from
    ''' them.
    ''' </summary>
    Public Declare Function PCI2326_GetDeviceCurrentID Lib "PCI2326_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer
    Public Declare Function PCI2326_ListDeviceDlg Lib "PCI2326_32" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2326_ReleaseDevice Lib "PCI2326_32" (ByVal hDevice As Integer) As Integer

    'Core Functions
    'Counter
    Public Declare Function PCI2326_SetDeviceCNT Lib "PCI2326_32" (ByVal hDevice As Integer, ByVal ContrlMode As UInt32, ByVal ClkSrc As UInt32, ByVal CNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean
    ''' <summary>
    ''' CK1Src takes a PCI2326_CK1_CLKSrc value and DBCLKSrc takes a PCI2326_DBCLK_CLKSrc value,
    ''' each 0 or 1.
    ''' </summary>
    Public Declare Function PCI2326_SetDeviceCNTClkSrc Lib "PCI2326_32" (ByVal hDevice As Integer, ByVal CK1Src As UInt32, ByVal DBCLKSrc As UInt32) As Boolean
    ''' <summary>
    ''' Declare marshals Boolean as a 4-byte Win32 BOOL, both as argument and as result.
    ''' </summary>
    Public Declare Function PCI2326_EnableCNT Lib "PCI2326_32" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean
    ''' <summary>
    ''' The count is written into the UInt32 passed as pCNTVal. The Boolean only reports whether the
    ''' call succeeded.
    ''' </summary>
    Public Declare Function PCI2326_GetDeviceCNT Lib "PCI2326_32" (ByVal hDevice As Integer, ByRef pCNTVal As UInt32, ByVal ulChannel As UInt32) As Boolean

    'Digital I/O
    Public Declare Function PCI2326_SetDeviceDO Lib "PCI2326_32" (ByVal hDevice As Integer, ByRef bDOSts As Byte) As Boolean
    Public Declare Function PCI2326_GetDeviceDI Lib "PCI2326_32" (ByVal hDevice As Integer, ByRef bDISts As Byte) As Boolean

    'Interrupt
    Public Declare Function PCI2326_InitDeviceInt Lib "PCI2326_32" (ByVal hDevice As Integer, ByVal hEventInt As Integer, ByVal INTSrc As Integer) As Boolean
    Public Declare Function PCI2326_GetDeviceIntCount Lib "PCI2326_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' This is passed ByRef to the driver with sequential layout, so field order and the 4-byte
    ''' Integer size must stay as they are.
    ''' </summary>
    Structure PCI2326_STATUS_INT
        'UCNT
        Public bCNT11INT As Integer
        'DIO
        Public bEXTINT As Integer  '0:No INT;1:INT Occur
    End Structure

    ''' <summary>
    ''' After an interrupt with INTSRC_ALL, check both fields of pINTSts to see whether counter 11,
    ''' the external line or both raised it.
    ''' </summary>
    Public Declare Function PCI2326_GetDeviceIntSrc Lib "PCI2326_32" (ByVal hDevice As Integer, ByRef pINTSts As PCI2326_STATUS_INT) As Boolean
    Public Declare Function PCI2326_ReleaseDeviceInt Lib "PCI2326_32" (ByVal hDevice As Integer) As Boolean

    'Auxiliary Functions
    'System
    Public Declare Function PCI2326_GetDeviceAddr Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Integer) As Integer
    Public Declare Function PCI2326_GetDeviceBar Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer
    Public Declare Function PCI2326_GetDevVersion Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Integer

    'Direct Access Register
    Public Declare Function PCI2326_WriteRegisterByte Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    ''' <summary>
    ''' CUInt throws OverflowException on a negative Integer. So an address from
    ''' PCI2326_GetDeviceAddr that reads as -1 must be reinterpreted, for example as CUInt(addr And
    ''' &amp;HFFFFFFFFL), to pass &amp;HFFFFFFFF.
    ''' </summary>
    Public Declare Function PCI2326_WriteRegisterWord Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Integer
    Public Declare Function PCI2326_WriteRegisterUInt32 Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As UInt32) As Integer
    Public Declare Function PCI2326_ReadRegisterByte Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Byte
    Public Declare Function PCI2326_ReadRegisterWord Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    ''' <summary>
    ''' The result is an Integer, so a value of &amp;H80000000 or more reads negative; for example,
    ''' &amp;HFFFFFFFF reads as -1.
    ''' </summary>
    Public Declare Function PCI2326_ReadRegisterUInt32 Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As Integer

    'Initial Access Port
    Public Declare Function PCI2326_WritePortByte Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Public Declare Function PCI2326_WritePortWord Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As UInt16) As Integer
    ''' <summary>
    ''' Value is an Integer, so to write &amp;HFFFFFFFF pass -1.
    ''' </summary>
    Public Declare Function PCI2326_WritePortUInt32 Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer
    Public Declare Function PCI2326_ReadPortByte Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Byte
    Public Declare Function PCI2326_ReadPortWord Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As UInt16
    ''' <summary>
    ''' As with PCI2326_ReadRegisterUInt32, results of &amp;H80000000 and above read negative.
    ''' </summary>
    Public Declare Function PCI2326_ReadPortUInt32 Lib "PCI2326_32" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer

    'Interrupt
    Public Declare Function PCI2326_CreateSystemEvent Lib "PCI2326_32" () As IntPtr
    ''' <summary>
    ''' hEvent takes the same converted handle that was given to PCI2326_InitDeviceInt.
    ''' </summary>
    Public Declare Function PCI2326_ReleaseSystemEvent Lib "PCI2326_32" (ByVal hEvent As Integer) As Integer

End Module
End Namespace
