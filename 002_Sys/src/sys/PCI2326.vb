' Declares the native entry points of the "PCI2326_64" library and the numeric settings passed to
' them, so the rest of the program can drive the board through plain module-level calls. The
' library is loaded only when one of these functions is first called, so a missing DLL surfaces as
' an exception at that call, not at startup. Handles, event handles, addresses and output values
' all travel through these functions' parameters and results; the module keeps no state of its
' own.
Imports System.Runtime.InteropServices


Namespace sys

Module PCI2326

    ''' <summary>
    ''' Filled by PCI2326_GetDeviceIntSrc through its ByRef parameter, so the two 4-byte Integer
    ''' fields must stay in this order for the native code to write them where it expects.
    ''' </summary>
    Public Structure PCI2326_STATUS_INT
        Dim bCNT11INT As Integer
        Dim bEXTINT As Integer

    End Structure

    ''' <summary>
    ''' When DeviceID is omitted the caller passes 0. The Integer result has the same type as the
    ''' hDevice parameter taken by the calls up to PCI2326_ReleaseDeviceInt.
    ''' </summary>
    Public Declare Function PCI2326_CreateDevice Lib "PCI2326_64" (Optional ByVal DeviceID As Integer = 0) As Integer
    Public Declare Function PCI2326_GetDeviceCount Lib "PCI2326_64" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2326_GetDeviceCurrentID Lib "PCI2326_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Integer

    Public Declare Function PCI2326_ListDeviceDlg Lib "PCI2326_64" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2326_ReleaseDevice Lib "PCI2326_64" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' ContrlMode, ClkSrc and ulChannel take the count-mode and per-counter clock-source constants
    ''' below. A Boolean result in a Declare is marshalled as a 4-byte Win32 BOOL.
    ''' </summary>
    Public Declare Function PCI2326_SetDeviceCNT Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal ContrlMode As UInteger, ByVal ClkSrc As UInteger, ByVal CNTVal As UInteger, ByVal ulChannel As UInteger) As Boolean
    Public Declare Function PCI2326_SetDeviceCNTClkSrc Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal CK1Src As UInteger, ByVal DBCLKSrc As UInteger) As Boolean


    Public Declare Function PCI2326_EnableCNT Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal bEnable As Boolean) As Boolean

    ''' <summary>
    ''' The counter value comes back through the ByRef pCNTVal, and the Boolean result reports
    ''' success.
    ''' </summary>
    Public Declare Function PCI2326_GetDeviceCNT Lib "PCI2326_64" (ByVal hDevice As Integer, ByRef pCNTVal As UInteger, ByVal ulChannel As UInteger) As Boolean
    ''' <summary>
    ''' Each Byte array is passed as a pointer to its first element with no length, so the caller
    ''' must size it for the board's lines before the call. Because Byte is blittable, bytes the
    ''' library writes into bDISts are visible to the caller afterwards.
    ''' </summary>
    Public Declare Function PCI2326_SetDeviceDO Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    Public Declare Function PCI2326_GetDeviceDI Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean
    ''' <summary>
    ''' INTSrc takes one of the PCI2326_INTSRC_ constants. hEventInt is an Integer, while
    ''' PCI2326_CreateSystemEvent returns an IntPtr, so that handle must be converted before it is
    ''' passed here or to PCI2326_ReleaseSystemEvent.
    ''' </summary>
    Public Declare Function PCI2326_InitDeviceInt Lib "PCI2326_64" (ByVal hDevice As Integer, ByVal hEventInt As Integer, ByVal INTSrc As Integer) As Boolean
    Public Declare Function PCI2326_GetDeviceIntCount Lib "PCI2326_64" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2326_GetDeviceIntSrc Lib "PCI2326_64" (ByVal hDevice As Integer, ByRef pINTSts As PCI2326_STATUS_INT) As Boolean
    Public Declare Function PCI2326_ReleaseDeviceInt Lib "PCI2326_64" (ByVal hDevice As Integer) As Boolean

    ''' <summary>
    ''' LinearAddr and PhysAddr are outputs for the register selected by RegisterID. The LinearAddr
    ''' returned here is what the register read and write calls below take as their base.
    ''' </summary>
    Public Declare Function PCI2326_GetDeviceAddr Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Integer) As Integer

    Public Declare Function PCI2326_GetDeviceBar Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByRef pulPCIBar As Integer) As Integer

    Public Declare Function PCI2326_GetDevVersion Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Integer

    Public Declare Function PCI2326_WriteRegisterByte Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Integer
    Public Declare Function PCI2326_WriteRegisterWord Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Integer
    Public Declare Function PCI2326_WriteRegisterUInt32 Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As UInteger) As Integer

    Public Declare Function PCI2326_ReadRegisterByte Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Byte
    Public Declare Function PCI2326_ReadRegisterWord Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UShort
    ''' <summary>
    ''' The 32-bit value is returned as a signed Integer, so a register holding &amp;HFFFFFFFF reads
    ''' as -1. Mask or convert the result before treating it as unsigned.
    ''' </summary>
    Public Declare Function PCI2326_ReadRegisterUInt32 Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal LinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Integer

    Public Declare Function PCI2326_WritePortByte Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Byte) As Integer
    Public Declare Function PCI2326_WritePortWord Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As UShort) As Integer
    Public Declare Function PCI2326_WritePortUInt32 Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal Value As Integer) As Integer

    Public Declare Function PCI2326_ReadPortByte Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Byte
    Public Declare Function PCI2326_ReadPortWord Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As UShort
    ''' <summary>
    ''' As with PCI2326_ReadRegisterUInt32, values above Int32.MaxValue arrive negative.
    ''' </summary>
    Public Declare Function PCI2326_ReadPortUInt32 Lib "PCI2326_64" (ByVal hDevice As IntPtr, ByVal nPort As Integer) As Integer

    Public Declare Function PCI2326_CreateSystemEvent Lib "PCI2326_64" () As IntPtr
    Public Declare Function PCI2326_ReleaseSystemEvent Lib "PCI2326_64" (ByVal hEvent As Integer) As Integer

    ''' <summary>
    ''' Values for the INTSrc parameter of PCI2326_InitDeviceInt.
    ''' </summary>
    Public Const PCI2326_INTSRC_CNT11 As Integer = 0
    Public Const PCI2326_INTSRC_EXT As Integer = 1
    Public Const PCI2326_INTSRC_ALL As Integer = 2

    Public Const PCI2326_CountMode_0 As Integer = 0
    Public Const PCI2326_CountMode_1 As Integer = 1
    Public Const PCI2326_CountMode_2 As Integer = 2
    Public Const PCI2326_CountMode_3 As Integer = 3
    Public Const PCI2326_CountMode_4 As Integer = 4
    Public Const PCI2326_CountMode_5 As Integer = 5

    ''' <summary>
    ''' Clock-source codes for the ClkSrc parameter of PCI2326_SetDeviceCNT. Each counter has its
    ''' own group, and the same number selects different sources in different groups. For example, 1
    ''' means COUT0 for CNT1 but COUT1 for CNT2, and CNT0 has no code 1.
    ''' </summary>
    Public Const PCI2326CNT0_CLKSrc_ECK0 As Integer = 0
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
    ''' Two CNT9 names share the value 3, so either one passes the same number to the library.
    ''' </summary>
    Public Const PCI2326CNT9_CLKSrc_COUT9 As Integer = 3
    Public Const PCI2326CNT9_CLKSrc_ECK9 As Integer = 0
    Public Const PCI2326CNT9_CLKSrc_COUT8 As Integer = 1
    Public Const PCI2326CNT9_CLKSrc_CK1 As Integer = 2
    Public Const PCI2326CNT9_CLKSrc_CNT9CLK8M As Integer = 3

    ''' <summary>
    ''' CNT10 and CNT11 accept only the codes 0 and 1.
    ''' </summary>
    Public Const PCI2326CNT10_CLKSrc_ECK10 As Integer = 0
    Public Const PCI2326CNT10_CLKSrc_CLK8M As Integer = 1

    Public Const PCI2326CNT11_CLKSrc_ECK11 As Integer = 0
    Public Const PCI2326CNT11_CLKSrc_COUT10 As Integer = 1

    ''' <summary>
    ''' Codes for the CK1Src and DBCLKSrc parameters of PCI2326_SetDeviceCNTClkSrc.
    ''' </summary>
    Public Const PCI2326_CK1_CLKSrc_CLK8M As Integer = 0
    Public Const PCI2326_CK1_CLKSrc_COUT10 As Integer = 1

    Public Const PCI2326_DBCLK_CLKSrc_CLK2M As Integer = 0
    Public Const PCI2326_DBCLK_CLKSrc_COUT10 As Integer = 1

    ''' <summary>
    ''' The first three values are 0 to 2, while modeCreate (&amp;H1000) and typeText (&amp;H4000)
    ''' are single distinct bits, so these can be combined with Or. For example, modeReadWrite Or
    ''' modeCreate gives 4098.
    ''' </summary>
    Public Const PCI2326_modeRead As Integer = 0
    Public Const PCI2326_modeWrite As Integer = 1
    Public Const PCI2326_modeReadWrite As Integer = 2
    Public Const PCI2326_modeCreate As Integer = 4096
    Public Const PCI2326_typeText As Integer = 16384

End Module

End Namespace
