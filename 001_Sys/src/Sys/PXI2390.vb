' Declares the entry points of the native library PXI2390_32 so .NET code can call them directly,
' along with six gate-mode constants. Every function except CreateDevice, CreateSystemEvent and
' ReleaseSystemEvent takes an Integer hDevice as its first argument. The Integer that CreateDevice
' returns is the value passed as hDevice to the other calls, and ReleaseDevice ends that use. The
' functions cover counters, frequency measurement, digital I/O, register and port access, and
' system events.
Namespace Sys
Module PXI2390
    ''' <summary>
    ''' The six gate-mode values run 0 through 5 and keep their names as written. They are Integer,
    ''' while the counter ControlMode parameters are UInt32, so passing one there needs a conversion
    ''' under Option Strict.
    ''' </summary>
    Public Const PXI2390_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const PXI2390_GATEMODE_RISING_1 As Integer = 1
    Public Const PXI2390_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const PXI2390_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const PXI2390_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const PXI2390_GATEMODE_RISING_5 As Integer = 5
    ''' <summary>
    ''' Because DeviceLgcID is Optional with a default of 0, calling with no argument asks for
    ''' logical device 0.
    ''' </summary>
    Public Declare Function PXI2390_CreateDevice Lib "PXI2390_32" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    Public Declare Function PXI2390_GetDeviceCount Lib "PXI2390_32" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' The ByRef arguments pass pointers, and the native call writes the logical and physical IDs
    ''' into the caller's variables. A Declare Boolean result is marshalled as a four-byte Win32
    ''' BOOL.
    ''' </summary>
    Public Declare Function PXI2390_GetDeviceCurrentID Lib "PXI2390_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PXI2390_ListDeviceDlg Lib "PXI2390_32" (ByVal hDevice As Integer) As Boolean
    Public Declare Function PXI2390_ReleaseDevice Lib "PXI2390_32" (ByVal hDevice As Integer) As Boolean
    ''' <summary>
    ''' The counter calls take their channel as UInt32. The frequency-measurement calls further down
    ''' take it as Integer.
    ''' </summary>
    Public Declare Function PXI2390_SelectFunction Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal lFunction As Integer, ByVal nChannel As UInt32) As Boolean
    Public Declare Function PXI2390_SetPulseOutputFre Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal lFrequency As Integer, ByVal nChannel As UInt32) As Boolean
    Public Declare Function PXI2390_StartDeviceCNT Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal nChannel As UInt32) As Boolean
    Public Declare Function PXI2390_SetDeviceCNT Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal CNTVal As UInt32, ByVal ControlMode As UInt32, ByVal nChannel As UInt32) As Boolean
    ''' <summary>
    ''' This call fills both the count and the control mode through ByRef. Both are UInt32, matching
    ''' the arguments of SetDeviceCNT.
    ''' </summary>
    Public Declare Function PXI2390_GetDeviceCNT Lib "PXI2390_32" (ByVal hDevice As Integer, ByRef pCNTVal As UInt32, ByRef pControlMode As UInt32, ByVal nChannel As UInt32) As Boolean
    Public Declare Function PXI2390_StopDeviceCNT Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal nChannel As UInt32) As Boolean
    ''' <summary>
    ''' SetMeasureFre takes a delay in ulDelayTime. GetMeasureFreSts writes a status word through
    ''' pCNTStatus.
    ''' </summary>
    Public Declare Function PXI2390_SetMeasureFre Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal ulDelayTime As UInt32, ByVal lChannel As Integer) As Boolean
    Public Declare Function PXI2390_GetMeasureFreSts Lib "PXI2390_32" (ByVal hDevice As Integer, ByRef pCNTStatus As UInt32, ByVal lChannel As Integer) As Boolean
    ''' <summary>
    ''' VB Integer is 32-bit, so this result and every address or port argument below cross as
    ''' four-byte values.
    ''' </summary>
    Public Declare Function PXI2390_GetMeasureFre Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Integer
    ''' <summary>
    ''' A ByVal Byte() in a Declare is passed as a pointer to the array's first element, and no
    ''' length is sent. The caller must therefore size the array for the device, and the native side
    ''' reads it or, for GetDeviceDI and RetDeviceDO, fills it in place.
    ''' </summary>
    Public Declare Function PXI2390_SetDeviceDO Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    Public Declare Function PXI2390_GetDeviceDI Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal bDISts As Byte()) As Boolean
    Public Declare Function PXI2390_RetDeviceDO Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    ''' <summary>
    ''' Each element of pulPCIBar is four bytes wide, and the array must be allocated before the
    ''' call.
    ''' </summary>
    Public Declare Function PXI2390_GetDeviceBar Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pulPCIBar As UInt32()) As Boolean
    Public Declare Function PXI2390_GetDevVersion Lib "PXI2390_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInt32, ByRef pulDriverVersion As UInt32) As Boolean
    ''' <summary>
    ''' Register access addresses pbLinearAddr plus OffsetBytes. The width comes from the name
    ''' suffix: Byte maps to Byte, Word to UInt16, and ULong to UInt32.
    ''' </summary>
    Public Declare Function PXI2390_WriteRegisterByte Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Public Declare Function PXI2390_WriteRegisterWord Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Public Declare Function PXI2390_WriteRegisterULong Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    Public Declare Function PXI2390_ReadRegisterByte Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32) As Byte
    Public Declare Function PXI2390_ReadRegisterWord Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32) As UInt16
    Public Declare Function PXI2390_ReadRegisterULong Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pbLinearAddr As Integer, ByVal OffsetBytes As UInt32) As UInt32
    ''' <summary>
    ''' Port access takes a single port number with no offset, and uses the same width suffixes as
    ''' the register calls.
    ''' </summary>
    Public Declare Function PXI2390_WritePortByte Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer, ByVal Value As Byte) As Boolean
    Public Declare Function PXI2390_WritePortWord Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer, ByVal Value As UInt16) As Boolean
    Public Declare Function PXI2390_WritePortULong Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer, ByVal Value As UInt32) As Boolean
    Public Declare Function PXI2390_ReadPortByte Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer) As Byte
    Public Declare Function PXI2390_ReadPortWord Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer) As UInt16
    Public Declare Function PXI2390_ReadPortULong Lib "PXI2390_32" (ByVal hDevice As Integer, ByVal pPort As Integer) As UInt32
    ''' <summary>
    ''' CreateSystemEvent returns an Integer event handle, which is then passed as hEvent to
    ''' ReleaseSystemEvent.
    ''' </summary>
    Public Declare Function PXI2390_CreateSystemEvent Lib "PXI2390_32" () As Integer
    Public Declare Function PXI2390_ReleaseSystemEvent Lib "PXI2390_32" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
