' Declares the managed bindings to the native PCI9018_32 library: integer code constants, two
' parameter structures and Declare functions, which the runtime resolves only on first call, so a
' missing DLL fails then and not at load. CreateDevice returns an IntPtr handle. Every other
' function except the two event functions takes that handle as hDevice. The structures are passed
' by reference, so native code reads and fills the caller's own copy. The module keeps no state;
' callers own the handles and structures.
Namespace Sys
Module PCI9018
    ''' <summary>
    ''' Gain codes are consecutive integers 0 to 3.
    ''' </summary>
    Public Const PCI9018_GAINS_1MULT As Integer = (0)
    Public Const PCI9018_GAINS_2MULT As Integer = (1)
    Public Const PCI9018_GAINS_4MULT As Integer = (2)
    Public Const PCI9018_GAINS_8MULT As Integer = (3)

    Public Const PCI9018_TRIGMODE_MIDL As Integer = (0)
    Public Const PCI9018_TRIGMODE_POST As Integer = (1)
    Public Const PCI9018_TRIGMODE_PRE As Integer = (2)
    Public Const PCI9018_TRIGMODE_DELAY As Integer = (3)
    ''' <summary>
    ''' SOFT shares the value 0 with MIDL, so a TriggerMode of 0 cannot show by value which of the
    ''' two was meant.
    ''' </summary>
    Public Const PCI9018_TRIGMODE_SOFT As Integer = (0)

    ''' <summary>
    ''' Trigger source codes start at 1, so 0 is not one of them.
    ''' </summary>
    Public Const PCI9018_TRIGSRC_DTR As Integer = (1)
    Public Const PCI9018_TRIGSRC_ATR As Integer = (2)

    Public Const PCI9018_TRIGDIR_NEGATIVE As Integer = (0)
    Public Const PCI9018_TRIGDIR_POSITIVE As Integer = (1)
    ''' <summary>
    ''' Value 2 stands for the combined negative-and-positive case, after the two single directions
    ''' 0 and 1.
    ''' </summary>
    Public Const PCI9018_TRIGDIR_NEGAT_POSIT As Integer = (2)

    Public Const PCI9018_CLOCKSRC_IN As Integer = (0)
    Public Const PCI9018_CLOCKSRC_OUT As Integer = (1)

    ''' <summary>
    ''' A VB Structure has sequential layout by default, so native code sees 26 consecutive 32-bit
    ''' integers in declaration order. Adding, removing or reordering a field shifts every later
    ''' offset the library expects.
    ''' </summary>
    Public Structure PCI9018_PARA_AD
        Public Frequency As Integer
        Public Gains0 As Integer
        Public Gains1 As Integer
        Public Gains2 As Integer
        Public Gains3 As Integer
        Public Gains4 As Integer
        Public Gains5 As Integer
        Public Gains6 As Integer
        Public Gains7 As Integer
        Public Gains8 As Integer
        Public Gains9 As Integer
        Public Gains10 As Integer
        Public Gains11 As Integer
        Public Gains12 As Integer
        Public Gains13 As Integer
        Public Gains14 As Integer
        Public Gains15 As Integer
        Public M_Length As Integer
        Public N_Length As Integer
        Public TriggerMode As Integer
        Public TriggerSource As Integer
        Public TriggerDir As Integer
        Public bAvailableTrig As Integer
        Public TrigLevelVolt As Integer
        Public ClockSource As Integer
        Public bClockOutput As Integer
    End Structure

    ''' <summary>
    ''' The five 32-bit fields are filled in place when the structure is passed by reference to
    ''' GetDevStatusAD.
    ''' </summary>
    Public Structure PCI9018_STATUS_AD
        Public bADEanble As Integer
        Public bTrigger As Integer
        Public bComplete As Integer
        Public bAheadTrig As Integer
        Public lEndAddr As Integer
    End Structure

    ''' <summary>
    ''' The returned IntPtr is the hDevice that the other device functions take and that
    ''' ReleaseDevice gives back.
    ''' </summary>
    Public Declare Function PCI9018_CreateDevice Lib "PCI9018_32" (ByVal DeviceID As Integer) As IntPtr
    Public Declare Function PCI9018_GetDeviceCount Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Integer
    Public Declare Function PCI9018_ListDeviceDlg Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Boolean results of Declare functions marshal as a 4-byte Win32 BOOL, so any nonzero native
    ''' result reads as True.
    ''' </summary>
    Public Declare Function PCI9018_ReleaseDevice Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI9018_GetSDRAMSize Lib "PCI9018_32" (ByVal hDevice As IntPtr) As UInt32
    Public Declare Function PCI9018_ADCalibration Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' Because the structure is blittable and passed ByRef, any values the native side writes into
    ''' it are visible to the caller afterwards.
    ''' </summary>
    Public Declare Function PCI9018_InitDeviceAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean
    Public Declare Function PCI9018_StartDeviceAD Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI9018_SetDeviceTrigAD Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI9018_GetDevStatusAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI9018_STATUS_AD) As Boolean
    ''' <summary>
    ''' The UInt16 array is blittable, so it is pinned and passed as a pointer to element 0, and
    ''' native writes land directly in it. No length travels with the array, so it must hold at
    ''' least nReadSizeWords elements. nRetSizeWords receives a count back by reference.
    ''' </summary>
    Public Declare Function PCI9018_ReadDeviceAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pADBuffer() As UInt16, ByVal nReadSizeWords As UInt32, ByVal ulStartAddr As UInt32, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function PCI9018_StopDeviceAD Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI9018_ReleaseDeviceAD Lib "PCI9018_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function PCI9018_SaveParaAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean
    Public Declare Function PCI9018_LoadParaAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean
    Public Declare Function PCI9018_ResetParaAD Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI9018_PARA_AD) As Boolean

    ''' <summary>
    ''' The IntPtr array is passed as a bare pointer with no length, so the caller must size it for
    ''' whatever the native side fills in.
    ''' </summary>
    Public Declare Function PCI9018_GetDeviceBar Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As IntPtr) As Boolean
    Public Declare Function PCI9018_GetDevVersion Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean
    ''' <summary>
    ''' Each register and port accessor takes an IntPtr base plus a byte offset. The Byte, Word and
    ''' ULong variants differ only in access width: 8, 16 or 32 bits.
    ''' </summary>
    Public Declare Function PCI9018_WriteRegisterByte Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Public Declare Function PCI9018_WriteRegisterWord Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI9018_WriteRegisterULong Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    Public Declare Function PCI9018_ReadRegisterByte Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As Byte
    Public Declare Function PCI9018_ReadRegisterWord Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt16
    Public Declare Function PCI9018_ReadRegisterULong Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInt32) As UInt32
    Public Declare Function PCI9018_WritePortByte Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As Byte) As Boolean
    Public Declare Function PCI9018_WritePortWord Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As UInt16) As Boolean
    Public Declare Function PCI9018_WritePortULong Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32, ByVal Value As UInt32) As Boolean
    Public Declare Function PCI9018_ReadPortByte Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32) As Byte
    Public Declare Function PCI9018_ReadPortWord Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32) As UInt16
    Public Declare Function PCI9018_ReadPortULong Lib "PCI9018_32" (ByVal hDevice As IntPtr, ByVal pbPort As IntPtr, ByVal offserBytes As UInt32) As UInt32
    ''' <summary>
    ''' The IntPtr returned here is the hEvent that ReleaseSystemEvent takes.
    ''' </summary>
    Public Declare Function PCI9018_CreateSystemEvent Lib "PCI9018_32" () As IntPtr
    Public Declare Function PCI9018_ReleaseSystemEvent Lib "PCI9018_32" (ByVal hEvent As IntPtr) As Boolean
End Module
End Namespace
