' Declares the managed side of a native data-acquisition library: integer option codes, parameter
' and status structures, and `Declare` entry points into the library named "PCI8603_64". The
' module keeps no state of its own. `PCI8603_CreateDevice` or `PCI8603_CreateDeviceEx` returns an
' `IntPtr` handle, and most other declarations take that handle as their first argument, so the
' caller carries both the handle and the order of the init, start, read, stop and release calls.
' The structures travel by reference as pointers, so their field layout must match the native
' definitions exactly. `Option Strict Off` lets callers pass mismatched numeric types, which are
' converted silently.
Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' As a `Module`, every constant, structure and declaration here is shared and can be used
''' unqualified anywhere in namespace `Sys`.
''' </summary>
Module PCI8603_64
	'---------------------------------------------------------------
	' File    : PCI8603.DEF
	' Purpose : Microsoft Visual Basic Declares for PCI8603.DLL
	'---------------------------------------------------------------
	
	'Constants For AD&DA
	Public Const PCI8603_ADMODE_SEQUENCE As Integer = 0
	Public Const PCI8603_ADMODE_GROUP As Integer = 1
	
	''' <summary>
	''' Input range codes zero through three. Their names give the span in millivolts, with N for
	''' negative and P for positive.
	''' </summary>
	Public Const PCI8603_INPUT_N10000_P10000mV As Integer = 0
	Public Const PCI8603_INPUT_N5000_P5000mV As Integer = 1
	Public Const PCI8603_INPUT_N2500_P2500mV As Integer = 2
	Public Const PCI8603_INPUT_0_P10000mV As Integer = 3
	
	''' <summary>
	''' Gain codes are indices zero through three, not the multipliers themselves. For example,
	''' `PCI8603_GAINS_8MULT` is the integer 3, not 8.
	''' </summary>
	Public Const PCI8603_GAINS_1MULT As Integer = 0
	Public Const PCI8603_GAINS_2MULT As Integer = 1
	Public Const PCI8603_GAINS_4MULT As Integer = 2
	Public Const PCI8603_GAINS_8MULT As Integer = 3
	
	''' <summary>
	''' These values overlap `PCI8603_TRIGMODE_SINGLE` and `PCI8603_TRIGMODE_CONTINUOUS` further
	''' down (0 and 1), so the compiler cannot catch one group used in place of the other.
	''' </summary>
	Public Const PCI8603_TRIGMODE_SOFT As Integer = 0
	Public Const PCI8603_TRIGMODE_POST As Integer = 1
	
	Public Const PCI8603_TRIGSRC_DTR_AD As Integer = 0
	Public Const PCI8603_TRIGSRC_ATR_AD As Integer = 1
	
	Public Const PCI8603_TRIGTYPE_EDGE As Integer = 0
	Public Const PCI8603_TRIGTYPE_PULSE As Integer = 1
	
	Public Const PCI8603_CLOCKOUT_DISABLE As Integer = 0
	Public Const PCI8603_CLOCKOUT_ENABLE As Integer = 1
	
	Public Const PCI8603_GNDMODE_SE As Integer = 0
	Public Const PCI8603_GNDMODE_DI As Integer = 1
	''' <summary>
	''' Equals the number of per-segment flags in `PCI8603_STATUS_DMA` (`bSegmentSts0` through
	''' `bSegmentSts63`).
	''' </summary>
	Public Const PCI8603_MAX_SEGMENT_COUNT As Integer = 64
	
	Public Const PCI8603_OUTPUT_0_P5000mV As Integer = 0
	Public Const PCI8603_OUTPUT_0_P10000mV As Integer = 1
	Public Const PCI8603_OUTPUT_N10000_P10000mV As Integer = 2
	Public Const PCI8603_OUTPUT_N5000_P5000mV As Integer = 3
	
	''' <summary>
	''' Four trigger-mode codes, zero through three. Like every group here they are plain `Integer`
	''' values with no enumeration type to restrict them.
	''' </summary>
	Public Const PCI8603_TRIGMODE_SINGLE As Integer = 0
	Public Const PCI8603_TRIGMODE_CONTINUOUS As Integer = 1
	Public Const PCI8603_TRIGMODE_STEPED As Integer = 2
	Public Const PCI8603_TRIGMODE_BURST As Integer = 3
	
	Public Const PCI8603_TRIGSRC_SOFT_DA As Integer = 0
	Public Const PCI8603_TRIGSRC_ATR_DA As Integer = 1
	Public Const PCI8603_TRIGSRC_DTR_DA As Integer = 2
	
	''' <summary>
	''' `PCI8603_TRIGDIR_POSIT_NEGAT` is a separate code 2, not the `Or` of the negative and
	''' positive values: `0 Or 1` is 1.
	''' </summary>
	Public Const PCI8603_TRIGDIR_NEGATIVE As Integer = 0
	Public Const PCI8603_TRIGDIR_POSITIVE As Integer = 1
	Public Const PCI8603_TRIGDIR_POSIT_NEGAT As Integer = 2
	
	Public Const PCI8603_CLOCKSRC_IN As Integer = 0
	Public Const PCI8603_CLOCKSRC_OUT As Integer = 1
	
	Public Const PCI8603_SEGMENT_HEADER_SIZE As Integer = 12
	
	''' <summary>
	''' `PCI8603_modeCreate` and `PCI8603_typeText` are single high bits, so they can be combined
	''' with the low mode values. For example, `PCI8603_modeWrite Or PCI8603_modeCreate` is
	''' `&amp;H1001`.
	''' </summary>
	Public Const PCI8603_modeRead As Integer = &H0
	Public Const PCI8603_modeWrite As Integer = &H1
	Public Const PCI8603_modeReadWrite As Integer = &H2
	Public Const PCI8603_modeCreate As Integer = &H1000
	Public Const PCI8603_typeText As Integer = &H4000
	
	''' <summary>
	''' Four identifiers, zero through three, of the same `Integer` type as the `RegisterID`
	''' parameter of `PCI8603_GetDeviceAddr`.
	''' </summary>
	Public Const PCI8603_REG_RAM_CPLD As Integer = &H0
	Public Const PCI8603_REG_RAM_ADBUFFER As Integer = &H1
	Public Const PCI8603_REG_RAM_DA0BUFFER As Integer = &H2
	Public Const PCI8603_REG_RAM_DA1BUFFER As Integer = &H3
	
	' TypeS
	Public Structure PCI8603_PARA_AD
		''' <summary>
		''' VB structures default to sequential layout, so this order of sixteen 4-byte `Integer`
		''' fields (64 bytes) is the layout handed to the native side. Reordering, retyping or
		''' inserting a field shifts every later offset.
		''' </summary>
		Dim ADMode As Integer
		Dim FirstChannel As Integer
		Dim LastChannel As Integer
		Dim Frequency As Integer
		Dim GroupInterval As Integer
		Dim LoopsOfGroup As Integer
		Dim Gains As Integer
		Dim InputRange As Integer
		Dim TriggerMode As Integer
		Dim TriggerSource As Integer
		Dim TriggerType As Integer
		Dim TriggerDir As Integer
		''' <summary>
		''' Held as an `Integer`, so this structure cannot carry a fractional level, while
		''' `PCI8603_SetDevTrigLevelDA` takes a `Double`.
		''' </summary>
		Dim TrigLevelVolt As Integer
		Dim TrigWindow As Integer
		Dim ClockSource As Integer
		Dim GroundingMode As Integer
	End Structure
	
	Public Structure PCI8603_PARA_DA
		''' <summary>
		''' Eight `Integer` fields, 32 bytes in sequential order, passed by reference to
		''' `PCI8603_InitDeviceDA` and the DA save, load and reset calls.
		''' </summary>
		Dim OutputRange As Integer
		Dim Frequency As Integer
		Dim LoopCount As Integer
		Dim TriggerMode As Integer
		Dim TriggerSource As Integer
		Dim TriggerDir As Integer
		''' <summary>
		''' Declared as `Integer` to keep a 4-byte slot. Under `Option Strict Off`, assigning VB
		''' `True` stores -1, not 1.
		''' </summary>
		Dim bSingleOut As Integer
		Dim ClockSource As Integer
	End Structure
	
	Public Structure PCI8603_SEGMENT_INFO
		''' <summary>
		''' One 8-byte record. The declarations that use it pass only the address of a single
		''' instance next to a separate `SegmentCount`.
		''' </summary>
		Dim SegLoopCount As Integer
		Dim SegmentSize As Integer
	End Structure
	
	Public Structure PCI8603_STATUS_AD
		''' <summary>
		''' Flags are 4-byte integers rather than VB `Boolean`, so the native side fills raw values
		''' and callers should test them against zero.
		''' </summary>
		Dim bNotEmpty As Integer
		Dim bHalf As Integer
		Dim bDynamic_Overflow As Integer
		Dim bStatic_Overflow As Integer
		Dim bConverting As Integer
		Dim bTriggerFlag As Integer
	End Structure
	
	Public Structure PCI8603_STATUS_DA
		Dim bEnable As Integer
		Dim bTrigFlag As Integer
		Dim bConverting As Integer
		''' <summary>
		''' Unlike the flags above, these three are counters and positions, read as plain integers
		''' after `PCI8603_GetDevStatusDA`.
		''' </summary>
		Dim nCurSegNum As Integer
		Dim nCurSegAddr As Integer
		Dim nCurLoopCount As Integer
		Dim nCurSegLoopCount As Integer
	End Structure
	
	Public Structure PCI8603_STATUS_DMA
		
		''' <summary>
		''' One segment identifier, 64 segment flags and one overflow flag give 66 `Integer` fields,
		''' 264 bytes. A native structure of any other size would misplace `bBufferOverflow`.
		''' </summary>
		Dim iCurSegmentID As Integer
		Dim bSegmentSts0 As Integer
		Dim bSegmentSts1 As Integer
		Dim bSegmentSts2 As Integer
		Dim bSegmentSts3 As Integer
		Dim bSegmentSts4 As Integer
		Dim bSegmentSts5 As Integer
		Dim bSegmentSts6 As Integer
		Dim bSegmentSts7 As Integer
		Dim bSegmentSts8 As Integer
		Dim bSegmentSts9 As Integer
		Dim bSegmentSts10 As Integer
		Dim bSegmentSts11 As Integer
		Dim bSegmentSts12 As Integer
		Dim bSegmentSts13 As Integer
		Dim bSegmentSts14 As Integer
		Dim bSegmentSts15 As Integer
		Dim bSegmentSts16 As Integer
		Dim bSegmentSts17 As Integer
		Dim bSegmentSts18 As Integer
		Dim bSegmentSts19 As Integer
		Dim bSegmentSts20 As Integer
		Dim bSegmentSts21 As Integer
		Dim bSegmentSts22 As Integer
		Dim bSegmentSts23 As Integer
		Dim bSegmentSts24 As Integer
		Dim bSegmentSts25 As Integer
		Dim bSegmentSts26 As Integer
		Dim bSegmentSts27 As Integer
		Dim bSegmentSts28 As Integer
		Dim bSegmentSts29 As Integer
		Dim bSegmentSts30 As Integer
		Dim bSegmentSts31 As Integer
		Dim bSegmentSts32 As Integer
		Dim bSegmentSts33 As Integer
		Dim bSegmentSts34 As Integer
		Dim bSegmentSts35 As Integer
		Dim bSegmentSts36 As Integer
		Dim bSegmentSts37 As Integer
		Dim bSegmentSts38 As Integer
		Dim bSegmentSts39 As Integer
		Dim bSegmentSts40 As Integer
		Dim bSegmentSts41 As Integer
		Dim bSegmentSts42 As Integer
		Dim bSegmentSts43 As Integer
		Dim bSegmentSts44 As Integer
		Dim bSegmentSts45 As Integer
		Dim bSegmentSts46 As Integer
		Dim bSegmentSts47 As Integer
		Dim bSegmentSts48 As Integer
		Dim bSegmentSts49 As Integer
		Dim bSegmentSts50 As Integer
		Dim bSegmentSts51 As Integer
		Dim bSegmentSts52 As Integer
		Dim bSegmentSts53 As Integer
		Dim bSegmentSts54 As Integer
		Dim bSegmentSts55 As Integer
		Dim bSegmentSts56 As Integer
		Dim bSegmentSts57 As Integer
		Dim bSegmentSts58 As Integer
		Dim bSegmentSts59 As Integer
		Dim bSegmentSts60 As Integer
		Dim bSegmentSts61 As Integer
		Dim bSegmentSts62 As Integer
		Dim bSegmentSts63 As Integer
		''' <summary>
		''' Sits after all 64 segment flags, at byte offset 65 × 4 = 260.
		''' </summary>
		Dim bBufferOverflow As Integer
	End Structure
	
	''' <summary>
	''' A `Declare` library is loaded on the first call, not at program start, so a missing
	''' "PCI8603_64" library surfaces as an exception at the first call made. Both creators return
	''' the handle later calls need; one takes a logical ID, the other a physical one.
	''' </summary>
	Public Declare Function PCI8603_CreateDevice Lib "PCI8603_64"  (ByVal DeviceLgcID As Integer) As IntPtr
	Public Declare Function PCI8603_CreateDeviceEx Lib "PCI8603_64"  (ByVal DevicePhysID As Integer) As IntPtr
	
	''' <summary>
	''' Takes a device handle, so a device must already be created before the count can be asked
	''' for.
	''' </summary>
	Public Declare Function PCI8603_GetDeviceCount Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Integer
	''' <summary>
	''' Both IDs come back through `ByRef` integers. A VB `Boolean` return from a `Declare` is
	''' marshalled as a 4-byte Win32 BOOL.
	''' </summary>
	Public Declare Function PCI8603_GetDeviceCurrentID Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
	
	Public Declare Function PCI8603_ListDeviceDlg Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Boolean
	''' <summary>
	''' Releases the handle from the create calls. The handle must not be passed to any other
	''' declaration afterwards.
	''' </summary>
	Public Declare Function PCI8603_ReleaseDevice Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Boolean
	
	Public Declare Function PCI8603_GetDevTriggerPos Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef nTriggerPos As Integer) As Boolean
	''' <summary>
	''' `ByRef` passes a pointer to the caller's structure, so the native side reads the 64-byte
	''' layout in place.
	''' </summary>
	Public Declare Function PCI8603_InitDeviceAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8603_PARA_AD) As Boolean
	Public Declare Function PCI8603_StartDeviceAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Boolean
	''' <summary>
	''' A `UInteger` array is blittable and is pinned during the call, so only a pointer to its
	''' first element crosses over, not its length. `nReadSizeWords` is the only bound the native
	''' side receives, so the array must hold at least that many elements. `nRetSizeWords` reports
	''' how many were actually returned.
	''' </summary>
	Public Declare Function PCI8603_ReadDeviceProAD_Npt Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	''' <summary>
	''' Fills the caller's status structure in place, so one instance can be reused across polls.
	''' </summary>
	Public Declare Function PCI8603_GetDevStatusAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8603_STATUS_AD) As Boolean
	Public Declare Function PCI8603_ReadDeviceProAD_Half Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Public Declare Function PCI8603_ReadDeviceDmaAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInteger, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Public Declare Function PCI8603_StopDeviceAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Boolean
	Public Declare Function PCI8603_ReleaseDeviceAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr) As Boolean
	
	''' <summary>
	''' Save, load and reset share the same by-reference structure. Load and reset can write values
	''' back into the caller's variable.
	''' </summary>
	Public Declare Function PCI8603_SaveParaAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8603_PARA_AD) As Boolean
	Public Declare Function PCI8603_LoadParaAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8603_PARA_AD) As Boolean
	Public Declare Function PCI8603_ResetParaAD Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8603_PARA_AD) As Boolean
	
	''' <summary>
	''' The only declaration taking a `Double`, passed by value as an 8-byte floating value.
	''' </summary>
	Public Declare Function PCI8603_SetDevTrigLevelDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal fTrigLevelVolt As Double) As Boolean
	Public Declare Function PCI8603_SetDevFrequencyDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nFrequency As Integer, ByVal nDAChannel As Integer) As Boolean
	
	''' <summary>
	''' `SegmentCount` travels separately from the single by-reference `PCI8603_SEGMENT_INFO`, and
	''' `nDAChannel` selects which output the call concerns.
	''' </summary>
	Public Declare Function PCI8603_ReadSegmentInfo Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal SegmentCount As Integer, ByRef SegmentInfo As PCI8603_SEGMENT_INFO, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_InitDeviceDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal SegmentCount As Integer, ByRef SegmentInfo As PCI8603_SEGMENT_INFO, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
	''' <summary>
	''' `Short` buffers are pinned like the AD buffers. With an offset, the array must cover offset
	''' plus size words. For example, offset 100 and size 400 need at least 500 elements.
	''' </summary>
	Public Declare Function PCI8603_WriteDeviceBulkDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal DABuffer() As Short, ByVal nWriteOffsetWords As Integer, ByVal nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_ReadDeviceBulkDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal DABuffer() As Short, ByVal nReadOffsetWords As Integer, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_EnableDeviceDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nDAChannel As Integer) As Boolean
	''' <summary>
	''' A VB `Boolean` parameter in a `Declare` is marshalled as a 4-byte BOOL, with nonzero for
	''' `True`.
	''' </summary>
	Public Declare Function PCI8603_SetDeviceTrigDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal bSetSyncTrig As Boolean, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_GetDevStatusDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pDAStatus As PCI8603_STATUS_DA, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_DisableDeviceDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_ReleaseDeviceDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nDAChannel As Integer) As Boolean
	
	''' <summary>
	''' The output code is passed as a raw `Integer` and is not range-checked here.
	''' </summary>
	Public Declare Function PCI8603_WriteDeviceOneDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal ulDataCode As Integer, ByVal nDAChannel As Integer) As Boolean
	
	Public Declare Function PCI8603_SaveParaDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_LoadParaDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
	Public Declare Function PCI8603_ResetParaDA Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pDAPara As PCI8603_PARA_DA, ByVal nDAChannel As Integer) As Boolean
	
	''' <summary>
	''' Byte arrays are passed as pointers without a length, so the array must be as long as the
	''' native side expects.
	''' </summary>
	Public Declare Function PCI8603_SetDeviceDO Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
	Public Declare Function PCI8603_GetDeviceDI Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Boolean
	Public Declare Function PCI8603_RetDeviceDO Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
	
	''' <summary>
	''' VB `Long` is 64-bit, so both addresses come back at full pointer width.
	''' </summary>
	Public Declare Function PCI8603_GetDeviceAddr Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pbLinearAddr As Long, ByRef pbPhysAddr As Long, ByVal RegisterID As Integer) As Boolean
	Public Declare Function PCI8603_GetDeviceBar Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal pulPCIBar() As Integer) As Boolean
	Public Declare Function PCI8603_GetDevVersion Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
	
	''' <summary>
	''' The linear address is the 64-bit value obtained from `PCI8603_GetDeviceAddr`, and
	''' `OffsetBytes` is added to it. The word and long writes both take an `Integer` value.
	''' </summary>
	Public Declare Function PCI8603_WriteRegisterByte Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
	Public Declare Function PCI8603_WriteRegisterWord Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
	Public Declare Function PCI8603_WriteRegisterULong Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
	''' <summary>
	''' Unlike the writes, the register reads return the value itself rather than a success flag, so
	''' a failure cannot be told apart from a value.
	''' </summary>
	Public Declare Function PCI8603_ReadRegisterByte Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer) As Byte
	Public Declare Function PCI8603_ReadRegisterWord Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer) As Integer
	Public Declare Function PCI8603_ReadRegisterULong Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal LinearAddr As Long, ByVal OffsetBytes As Integer) As Integer
	
	''' <summary>
	''' The port offset is unsigned, so an `Integer` passed under `Option Strict Off` must not be
	''' negative or the conversion throws an overflow exception.
	''' </summary>
	Public Declare Function PCI8603_WritePortByte Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
	Public Declare Function PCI8603_WritePortWord Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
	Public Declare Function PCI8603_WritePortULong Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Integer) As Boolean
	Public Declare Function PCI8603_ReadPortByte Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Byte
	Public Declare Function PCI8603_ReadPortWord Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Integer
	Public Declare Function PCI8603_ReadPortULong Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nPort As Integer, ByVal OffsetBytes As UInteger) As Integer
	
	''' <summary>
	''' Returns a native event handle as `IntPtr`, which is later passed to
	''' `PCI8603_ReleaseSystemEvent`.
	''' </summary>
	Public Declare Function PCI8603_CreateSystemEvent Lib "PCI8603_64"  ( ) As IntPtr
	Public Declare Function PCI8603_ReleaseSystemEvent Lib "PCI8603_64"  (ByVal hEvent As IntPtr) As Boolean
	''' <summary>
	''' Takes no device handle, so it can be called without creating a device.
	''' </summary>
	Public Declare Function PCI8603_kbhit Lib "PCI8603_64"  ( ) As Boolean
	Public Declare Function PCI8603_getch Lib "PCI8603_64"  ( ) As Integer
	
	''' <summary>
	''' The delay is a signed 32-bit count of microseconds, so the largest request is 2,147,483,647
	''' µs, about 2147 seconds.
	''' </summary>
	Public Declare Function PCI8603_DelayTimeUs Lib "PCI8603_64"  (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean
End Module
End Namespace
