' Declares the managed side of a native data-acquisition driver library: parameter and status
' structures, integer option codes, and Declare entry points into the PCI8996_32 library. The
' device calls take as their first argument an IntPtr handle of the kind PCI8996_CreateDevice
' returns. The settings structure is passed ByRef, which hands native code a pointer so it can
' both read and fill the block. Status calls fill the STATUS structures in place, and read calls
' copy samples into arrays the caller owns. The structures hold only Integer fields, so their
' layout is a fixed run of 32-bit values in declaration order.
Namespace Sys
Module PCI8996
    ''' <summary>
    ''' Settings handed to the Init and configuration calls. The eight channel flags are separate
    ''' Integer fields rather than an array, so the structure stays one fixed block with no
    ''' marshalled array reference. Adding, removing or reordering fields shifts every later offset
    ''' the native side reads.
    ''' </summary>
    Structure PCI8996_PARA_AD
        Dim bChannelArray0 As Integer
        Dim bChannelArray1 As Integer
        Dim bChannelArray2 As Integer
        Dim bChannelArray3 As Integer
        Dim bChannelArray4 As Integer
        Dim bChannelArray5 As Integer
        Dim bChannelArray6 As Integer
        Dim bChannelArray7 As Integer
        ''' <summary>
        ''' InputRange, MultiFrequency, TriggerMode, TriggerSource, TriggerType, TriggerDir and
        ''' ClockSource each have option constants below whose names share a matching prefix; for
        ''' example, PCI8996_TRIGSRC_PXI_STAR is 4 for TriggerSource.
        ''' </summary>
        Dim InputRange As Integer
        Dim MultiFrequency As Integer
        Dim Frequency As Integer
        Dim TriggerMode As Integer
        Dim TriggerSource As Integer
        Dim TriggerType As Integer
        Dim TriggerDir As Integer
        Dim ClockSource As Integer
        Dim bTrigOutput As Integer
    End Structure
    ''' <summary>
    ''' Filled in place through the ByRef parameter of PCI8996_GetDevStatusProAD, so its six Integer
    ''' fields must keep the order the native side writes them in.
    ''' </summary>
    Structure PCI8996_STATUS_AD
        Dim bNotEmpty As Integer
        Dim bHalf As Integer
        Dim bDynamic_Overflow As Integer
        Dim bStatic_Overflow As Integer
        Dim bConverting As Integer
        Dim bTriggerFlag As Integer

    End Structure
    ''' <summary>
    ''' Filled by PCI8996_GetDevStatusDmaAD. It holds one current-segment index, then exactly 64
    ''' per-segment fields numbered 0 to 63 to match MAX_SEGMENT_COUNT, then bBufferOverflow last.
    ''' That makes 66 Integers, or 264 bytes. A segment count above 64 passed to
    ''' PCI8996_InitDeviceDmaAD would have no status slot here.
    ''' </summary>
    Structure PCI8996_STATUS_DMA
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
        Dim bBufferOverflow As Integer

    End Structure

    ''' <summary>
    ''' Each group of option codes starts at 0 and counts up by one. Because the groups overlap, an
    ''' Integer field accepts a value from any group, and nothing here checks that the right group
    ''' was used.
    ''' </summary>
    Public Const PCI8996_MULTIFRE_256 As Integer = (0)
    Public Const PCI8996_MULTIFRE_128 As Integer = (1)
    Public Const PCI8996_MULTIFRE_64 As Integer = (2)

    Public Const PCI8996_INPUT_N1000_P1000mV As Integer = (0)
    Public Const PCI8996_INPUT_N10000_P10000mV As Integer = (1)

    Public Const PCI8996_TRIGMODE_SOFT As Integer = (0)
    Public Const PCI8996_TRIGMODE_POST As Integer = (1)

    Public Const PCI8996_TRIGSRC_DTR As Integer = (0)
    Public Const PCI8996_TRIGSRC_PXI_TRIG0 As Integer = (1)
    Public Const PCI8996_TRIGSRC_PXI_TRIG1 As Integer = (2)
    Public Const PCI8996_TRIGSRC_PXI_TRIG7 As Integer = (3)
    Public Const PCI8996_TRIGSRC_PXI_STAR As Integer = (4)


    Public Const PCI8996_TRIGTYPE_EDGE As Integer = (0)
    Public Const PCI8996_TRIGTYPE_PULSE As Integer = (1)

    Public Const PCI8996_TRIGDIR_NEGATIVE As Integer = (0)
    Public Const PCI8996_TRIGDIR_POSITIVE As Integer = (1)
    Public Const PCI8996_TRIGDIR_POSIT_NEGAT As Integer = (2)

    Public Const PCI8996_CLOCKSRC_IN As Integer = (0)
    Public Const PCI8996_CLOCKSRC_OUT As Integer = (1)

    ''' <summary>
    ''' Equals the number of bSegmentSts fields in PCI8996_STATUS_DMA, so the two must change
    ''' together.
    ''' </summary>
    Public Const MAX_SEGMENT_COUNT As Integer = (64)


    ' Prototype for device operations
    Declare Function PCI8996_CreateDevice Lib "PCI8996_32" (Optional ByVal DeviceID As Integer = 0) As IntPtr
    ''' <summary>
    ''' Because DeviceID in PCI8996_CreateDevice is Optional, callers may omit it and 0 is passed.
    ''' Boolean results come back as 4-byte Win32 BOOL values, which is the default marshalling for
    ''' Declare.
    ''' </summary>
    Declare Function PCI8996_GetDeviceCount Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Integer
    ''' <summary>
    ''' Both IDs are written back through ByRef Integers, so callers must pass variables rather than
    ''' literal values.
    ''' </summary>
    Declare Function PCI8996_GetDeviceCurrentID Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8996_ListDeviceDlg Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8996_ReleaseDevice Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean

    ' Prototype for Program-Interrupt-AD
    Declare Function PCI8996_InitDeviceProAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean
    ''' <summary>
    ''' The program-mode calls share the handle with PCI8996_InitDeviceProAD, which receives the
    ''' settings block by reference.
    ''' </summary>
    Declare Function PCI8996_StartDeviceProAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' The array reaches native code only as a pointer to its first element, so it must hold at
    ''' least nReadSizeWords UInt16 values because the driver cannot see its length. nRetSizeWords
    ''' reports how many were actually returned.
    ''' </summary>
    Declare Function PCI8996_ReadDeviceProAD_Npt Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal nReadSizeWords As UInteger, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8996_GetDevStatusProAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8996_STATUS_AD) As Boolean
    ''' <summary>
    ''' The same buffer contract as the _Npt read applies here: the array must hold at least
    ''' nReadSizeWords UInt16 values, and nRetSizeWords reports how many were filled.
    ''' </summary>
    Declare Function PCI8996_ReadDeviceProAD_Half Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UInt16, ByVal nReadSizeWords As UInteger, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8996_StopDeviceProAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8996_ReleaseDeviceProAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean

    ' Prototype for Dma-AD
    Declare Function PCI8996_InitDeviceDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal hDmaEvent As Integer, ByVal ADBuffer(,) As Integer, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCI8996_PARA_AD) As Boolean
    ''' <summary>
    ''' The DMA setup above receives its two-dimensional Integer buffer as a pointer to the first
    ''' element. .NET stores such an array row after row in one block, so 4 rows of 1024 reach
    ''' native code as 4096 contiguous Integers. hDmaEvent has the same Integer type that
    ''' PCI8996_CreateSystemEvent returns.
    ''' </summary>
    Declare Function PCI8996_StartDeviceDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8996_GetDevStatusDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pDMAStatus As PCI8996_STATUS_DMA) As Boolean
    ''' <summary>
    ''' iClrBufferID is a plain Integer index, while the status structure reports segments 0 to 63
    ''' only.
    ''' </summary>
    Declare Function PCI8996_SetDevStatusDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean
    Declare Function PCI8996_StopDeviceDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8996_ReleaseDeviceDmaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr) As Boolean

    ' Prototype for configuration operations
    Declare Function PCI8996_SaveParaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean
    ''' <summary>
    ''' Load and Reset take the same ByRef structure as Save, so native code can fill the caller's
    ''' variable in place.
    ''' </summary>
    Declare Function PCI8996_LoadParaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean
    Declare Function PCI8996_ResetParaAD Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8996_PARA_AD) As Boolean

    ' Prototype for register and port operations
    Declare Function PCI8996_GetDeviceBar Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pulPCIBar As UInteger) As Boolean
    ''' <summary>
    ''' Register calls take a UInteger address, the same type PCI8996_GetDeviceBar writes back, plus
    ''' a byte offset. The Byte, Word and ULong variants move 8, 16 and 32 bits, matching Byte,
    ''' UShort and UInteger.
    ''' </summary>
    Declare Function PCI8996_WriteRegisterByte Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8996_WriteRegisterWord Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8996_WriteRegisterULong Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8996_ReadRegisterByte Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8996_ReadRegisterWord Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UShort
    Declare Function PCI8996_ReadRegisterULong Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UInteger
    ''' <summary>
    ''' Port calls pass pbPort ByRef, so native code receives the address of a UShort variable
    ''' rather than its value.
    ''' </summary>
    Declare Function PCI8996_WritePortByte Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8996_WritePortWord Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean
    Declare Function PCI8996_WritePortULong Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8996_ReadPortByte Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger) As Byte
    Declare Function PCI8996_ReadPortWord Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger) As UShort
    Declare Function PCI8996_ReadPortULong Lib "PCI8996_32" (ByVal hDevice As IntPtr, ByRef pbPort As UShort, ByVal offserBytes As UInteger) As UInteger

    ' Prototype for system operations
    Declare Function PCI8996_CreateSystemEvent Lib "PCI8996_32" () As Integer
    ''' <summary>
    ''' Takes the same Integer event value that PCI8996_CreateSystemEvent returns.
    ''' </summary>
    Declare Function PCI8996_ReleaseSystemEvent Lib "PCI8996_32" (ByVal hEvent As Integer) As Boolean

End Module
End Namespace
