' Declares the managed side of the native CPCI8622_32 library: structures copied to native memory,
' Integer constants for their fields and for register selection, and Declare functions that the
' runtime binds by name when each is first called. Every device call takes the IntPtr from
' CPCI8622_CreateDevice as its first argument, so that handle is the state they all share.
' Acquisition has three sets of entry points: one with a status call and two read calls, one that
' takes an event handle at Init, and one that takes a raw buffer address and segment sizes. Each
' set has Init, Start, Stop and Release calls, and each Init takes a CPCI8622_PARA_AD by
' reference.
Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' Members of a VB Module are shared, so code that imports Sys can call them without qualifying the
''' module name.
''' </summary>
Module CPCI8622

    ' ·â×°º¯Êý£ºÇëºöÂÔ
    <StructLayout(LayoutKind.Sequential)> Public Structure CPCI8622_PARA_AD
        ''' <summary>
        ''' Fifteen Integer fields in declared order make a 60-byte block, so Gains sits at byte 24
        ''' after six Integers. Because the block goes ByRef, the native side works on its address
        ''' and its changes come back in the caller's variable. Adding, removing or reordering a
        ''' field shifts every later offset.
        ''' </summary>
        Public ADMode As Integer                 ' ²ÉÑùÄ£Ê½£º0-sequence, 1-group
        Public FirstChannel As Integer           ' ÆðÊ¼Í¨µÀºÅ
        Public LastChannel As Integer            ' ³¤Ê¼Í¨µÀºÅ
        Public Frequency As Integer              ' ²ÉÑùÆµÂÊ£ºÊ¹ÓÃÊ±Ç°×Ä²é¿´²ÉÑùÆµÂÊ²ÎÊý
        Public GroupInterval As Integer          ' Í¨µÀ×éÖ®¼äÊ±¼ä¼ä¸ô¶¨ÒåÆµÂÊ
        Public LoopsOfGroup As Integer           ' ²ÉÑù×éÊý  £º0  Ò»Ö±ÔËÐÐ
        Public Gains As Integer                  ' Ó²¼þ·Å´ó±¶ÊýÉèÖÃÖµ
        Public InputRange As Integer             ' ÊäÈë·¶Î§
        Public TriggerMode As Integer            ' ´¥·¢·½Ê½£º0---SoftTrigger,  1---HrdTrigger
        Public TriggerType As Integer            ' 0--edge  1--pulse
        Public TriggerDir As Integer             ' 0--Negative  1--Positive  2--Positive&negative
        Public TrigWindow As Integer             ' 0-65535 Pulse width
        Public ClockSource As Integer            ' 0--Internal   1--External
        Public bClockOutput As Integer           ' Èç¹ûÄÚ´¥·¢£¬ÊÇ·ñÊä³öÊ±ÖÓ£º0·ñ 1ÊÇ
        Public GroundingMode As Integer          ' ½ÓµØ·½Ê½£º0µ¥¶Ë  1²îÂë
    End Structure
    ''' <summary>
    ''' A Const with no As clause takes the type of its literal, so every constant here is Integer
    ''' and can be stored straight into the Integer fields of the structures.
    ''' </summary>
    Public Const CPCI8622_ADMODE_SEQUENCE = 0   ' ²ÉÑùÄ£Ê½£ºË³Ðò
    Public Const CPCI8622_ADMODE_GROUP = 1      ' ²ÉÑùÄ£Ê½£º³éÑù
    ''' <summary>
    ''' The range values run 0 to 4 and the gain values below run 0 to 3. They are selector codes,
    ''' not millivolts or multipliers, so CPCI8622_GAINS_10MULT passes 3, not 10.
    ''' </summary>
    Public Const CPCI8622_INPUT_N10000_P10000mV = 0             ' Ê¹ÓÃ¼´MAX197:²ÉÑù·¶Î§Îª-10000mV ¡« 10000mV
    Public Const CPCI8622_INPUT_N5000_P5000mV = 1               ' Ê¹ÓÃ¼´MAX197:²ÉÑù·¶Î§Îª-5000mV ¡« 5000mV
    Public Const CPCI8622_INPUT_N2500_P2500mV = 2               ' Ê¹ÓÃ¼´MAX197:²ÉÑù·¶Î§Îª-2500mV ¡« 2500mV
    Public Const CPCI8622_INPUT_0_P10000mV = 3                  ' Ê¹ÓÃ¼´MAX197:²ÉÑù·¶Î§Îª0mV ¡« 10000mV
    Public Const CPCI8622_INPUT_0_P5000mV = 4                   ' Ê¹ÓÃ¼´MAX197:²ÉÑù·¶Î§Îª0mV ¡« 5000mV
    Public Const CPCI8622_GAINS_1MULT = 0                       ' 1±¶
    Public Const CPCI8622_GAINS_2MULT = 1                       ' 2±¶
    Public Const CPCI8622_GAINS_5MULT = 2                       ' 5±¶
    Public Const CPCI8622_GAINS_10MULT = 3                      ' 10±¶
    Public Const CPCI8622_TRIGMODE_SOFT = 0         ' Èí´¥·¢
    Public Const CPCI8622_TRIGMODE_POST = 1         ' Ó²´¥·¢
    Public Const CPCI8622_TRIGTYPE_EDGE = 0         ' ±ßÑØ´¥·¢
    Public Const CPCI8622_TRIGTYPE_PULSE = 1        ' Âö³å´¥·¢
    Public Const CPCI8622_TRIGDIR_NEGATIVE = 0      ' ¸º×ª×Ý
    Public Const CPCI8622_TRIGDIR_POSITIVE = 1      ' Õý×ª×Ý
    Public Const CPCI8622_TRIGDIR_POSIT_NEGAT = 2   ' ÕýÜŒ¸º¶¼¿ÉÒÔ
    Public Const CPCI8622_CLOCKSRC_IN = 0           ' ÄÚ²¿Ê±ÖÓÔŽ
    Public Const CPCI8622_CLOCKSRC_OUT = 1          ' ÍâÌ¿Ê±ÖÓÔŽ
    Public Const CPCI8622_GNDMODE_SE = 0            ' µ¥¶Ë
    Public Const CPCI8622_GNDMODE_DI = 1            ' Ëù¶Ë
    ''' <summary>
    ''' 64 equals the number of bSegmentSts fields, 0 through 63, in CPCI8622_STATUS_DMA, so no
    ''' status field exists for a segment beyond that count.
    ''' </summary>
    Public Const CPCI8622_MAX_SEGMENT_COUNT = 64    ' DMAÃ¿ÕÅ°å×î¶àÄÜ·ÖÅä64°ëÇø¶Î——ÇëºöÂÔ
    ''' <summary>
    ''' Each length doubles the one before it: 1024 for FIFO_IDT7202_LENGTH up to 32768 = 1024 × 2^5
    ''' for FIFO_IDT7207_LENGTH, which still fits an Integer.
    ''' </summary>
    Public Const FIFO_IDT7202_LENGTH = 1024
    Public Const FIFO_IDT7203_LENGTH = 2048
    Public Const FIFO_IDT7204_LENGTH = 4096
    Public Const FIFO_IDT7205_LENGTH = 8192
    Public Const FIFO_IDT7206_LENGTH = 16384
    Public Const FIFO_IDT7207_LENGTH = 32768

    ''' <summary>
    ''' These values go to the Short RegisterID of CPCI8622_GetDeviceAddr. VB narrows a constant
    ''' implicitly when the value fits, so 0 to 3 need no CShort.
    ''' </summary>
    Public Const CPCI8622_REG_MEM_PLXCHIP = 0       ' ¼Ä“æÆ÷ÀàÐÍ£ºCPCI8622ÄÚÖÃµÄPLX¿ØÖÆÆ÷£¬ÄÚŽæ·ÃÎÊ·œÊœ
    Public Const CPCI8622_REG_IO_PLXCHIP = 1        ' ¼Ä“æÆ÷ÀàÐÍ£ºCPCI8622ÄÚÖÃµÄPLX¿ØÖÆÆ÷£¬IO¿Õ¶Ë¿Ú·ÃÎÊ·œÊœ
    Public Const CPCI8622_REG_IO_CPLD = 2           ' ¼Ä“æÆ÷ÀàÐÍ£ºCPCI8622ÄÚÖÃµÄCPLDÐŸÆ¬¡¢Êý×ÖI/O¿ØÖÆÆ÷
    Public Const CPCI8622_REG_IO_ADFIFO = 3         ' ¼Ä“æÆ÷ÀàÐÍ£ºCPCI8622ÄÚÖÃµÄÄÚÖÃÄ£ÄâÊäÈëFIFO

    ''' <summary>
    ''' A missing CPCI8622_32 library or a missing export surfaces as an exception at the first call
    ''' of that function, not when the program loads.
    ''' </summary>
    Public Declare Function CPCI8622_CreateDevice Lib "CPCI8622_32" (ByVal DeviceLgcID As Integer) As IntPtr
    ''' <summary>
    ''' The count comes back as a Short, so it tops out at 32767.
    ''' </summary>
    Public Declare Function CPCI8622_GetDeviceCount Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Short
    ''' <summary>
    ''' Both IDs return through the ByRef Integers. The Boolean result of every function here is
    ''' marshaled as a 4-byte Win32 BOOL, and any nonzero value reads as True.
    ''' </summary>
    Public Declare Function CPCI8622_GetDeviceCurrentID Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function CPCI8622_ListDeviceDlg Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function CPCI8622_ReleaseDevice Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' nTriggerPos is a UInteger, so positions up to 4294967295 come back without sign trouble. The
    ''' Integer-returning register reads below lack this.
    ''' </summary>
    Public Declare Function CPCI8622_GetDevTriggerPos Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef nTriggerPos As UInteger) As Boolean

    ' ¿ìËÙÄ£Êœ
    Public Declare Function CPCI8622_InitDeviceProAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Public Declare Function CPCI8622_StartDeviceProAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Only the address of ADBuffer's first element reaches the native side, with no length. The
    ''' array must therefore hold at least nReadSizeWords elements: New UShort(1023) has 1024
    ''' elements and fits a 1024-word read. UShort is blittable, so the native code writes directly
    ''' into the array.
    ''' </summary>
    Public Declare Function CPCI8622_ReadDeviceProAD_Npt Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    <StructLayout(LayoutKind.Sequential)> Public Structure CPCI8622_STATUS_AD
        ''' <summary>
        ''' These flags are Integers, not Booleans, so test them with &lt;&gt; 0. In VB True
        ''' converts to -1, so a flag holding 1 compared with = True gives False.
        ''' </summary>
        Public bNotEmpty As Integer              ' ÓÐÊý¾Ý¿ã»º£¿
        Public bHalf As Integer                  ' ÒÑŸ­°ëÂú£¿
        Public bDynamic_Overflow As Integer      ' ³öÏÖ¶¯Ì¬Òç³ö£¿
        Public bStatic_Overflow As Integer       ' ÇŽç¿¿ÕŸ­Òç³ö£¿
        Public bConverting As Integer            ' ÊÇ·ñŸÉÖÃ»ú
        Public bTriggerFlag As Integer           ' ÊÇ·ñŽ¥·¢£¿
        Public nRemainWords As Integer           ' »º³åÇøŽæÓàÁ¿
    End Structure
    Public Declare Function CPCI8622_GetDevStatusProAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADStatus As CPCI8622_STATUS_AD) As Boolean
    ''' <summary>
    ''' The buffer must meet the same size rule as CPCI8622_ReadDeviceProAD_Npt.
    ''' </summary>
    Public Declare Function CPCI8622_ReadDeviceProAD_Half Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function CPCI8622_StopDeviceProAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function CPCI8622_ReleaseDeviceProAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean

    ' ÖÐ¶ÏÄ£Êœ
    Public Declare Function CPCI8622_InitDeviceIntAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal hEvent As Integer, ByVal nFifoHalfLength As UInteger, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Public Declare Function CPCI8622_StartDeviceIntAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' pADBuffer is the address of one UShort. A lone variable therefore gives room for only one
    ''' word, and a read of more words needs an array element such as buffer(0) passed here.
    ''' </summary>
    Public Declare Function CPCI8622_ReadDeviceIntAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADBuffer As UShort, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
    Public Declare Function CPCI8622_StopDeviceIntAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function CPCI8622_ReleaseDeviceIntAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean

    ' DMAÄ£Êœ
    Public Structure CPCI8622_STATUS_DMA
        ''' <summary>
        ''' A VB Structure is laid out sequentially even without a StructLayout attribute, so the 66
        ''' Integers keep their declared order. iCurSegmentID sits at byte 0, bSegmentStsN at 4 + 4
        ''' × N (bSegmentSts5 at 24), and bBufferOverflow at 260, 264 bytes in all.
        ''' </summary>
        Public iCurSegmentID As Integer          ' µ±Ç°°ëÇø¶ÎÐòºÅ
        Public bSegmentSts0 As Integer           ' ÊÇ·ñÊµŸùÊÕÂúµÚ0µÄ°ëÇø¶Î? Èç¹ûÊÇ»º³åÇøÒç³ö´æŽ¢ÉÏ´ÎÉŸ­Œì²âÇøÒç³öÇé¿ö
        '£¬1ÊÇ0·ñ
        Public bSegmentSts1 As Integer           ' ÊÇ·ñÊµŸùÊÕÂúµÚ1µÄ°ëÇø¶Î? Èç¹ûÊÇ»º³åÇøÒç³ö´æŽ¢ÉÏ´ÎÉŸ­Œì²âÇøÒç³öÇé¿ö
        '£¬1ÊÇ0·ñ
        Public bSegmentSts2 As Integer
        Public bSegmentSts3 As Integer
        Public bSegmentSts4 As Integer
        Public bSegmentSts5 As Integer
        Public bSegmentSts6 As Integer
        Public bSegmentSts7 As Integer
        Public bSegmentSts8 As Integer
        Public bSegmentSts9 As Integer
        Public bSegmentSts10 As Integer
        Public bSegmentSts11 As Integer
        Public bSegmentSts12 As Integer
        Public bSegmentSts13 As Integer
        Public bSegmentSts14 As Integer
        Public bSegmentSts15 As Integer
        Public bSegmentSts16 As Integer
        Public bSegmentSts17 As Integer
        Public bSegmentSts18 As Integer
        Public bSegmentSts19 As Integer
        Public bSegmentSts20 As Integer
        Public bSegmentSts21 As Integer
        Public bSegmentSts22 As Integer
        Public bSegmentSts23 As Integer
        Public bSegmentSts24 As Integer
        Public bSegmentSts25 As Integer
        Public bSegmentSts26 As Integer
        Public bSegmentSts27 As Integer
        Public bSegmentSts28 As Integer
        Public bSegmentSts29 As Integer
        Public bSegmentSts30 As Integer
        Public bSegmentSts31 As Integer
        Public bSegmentSts32 As Integer
        Public bSegmentSts33 As Integer
        Public bSegmentSts34 As Integer
        Public bSegmentSts35 As Integer
        Public bSegmentSts36 As Integer
        Public bSegmentSts37 As Integer
        Public bSegmentSts38 As Integer
        Public bSegmentSts39 As Integer
        Public bSegmentSts40 As Integer
        Public bSegmentSts41 As Integer
        Public bSegmentSts42 As Integer
        Public bSegmentSts43 As Integer
        Public bSegmentSts44 As Integer
        Public bSegmentSts45 As Integer
        Public bSegmentSts46 As Integer
        Public bSegmentSts47 As Integer
        Public bSegmentSts48 As Integer
        Public bSegmentSts49 As Integer
        Public bSegmentSts50 As Integer
        Public bSegmentSts51 As Integer
        Public bSegmentSts52 As Integer
        Public bSegmentSts53 As Integer
        Public bSegmentSts54 As Integer
        Public bSegmentSts55 As Integer
        Public bSegmentSts56 As Integer
        Public bSegmentSts57 As Integer
        Public bSegmentSts58 As Integer
        Public bSegmentSts59 As Integer
        Public bSegmentSts60 As Integer
        Public bSegmentSts61 As Integer
        Public bSegmentSts62 As Integer
        Public bSegmentSts63 As Integer
        ''' <summary>
        ''' This offset depends on exactly 64 segment fields before it. Adding or dropping one moves
        ''' it away from byte 260.
        ''' </summary>
        Public bBufferOverflow As Integer        ' ŒÇ¶îÄÚ»º³åÇøÒç³ö£¿
    End Structure
    ''' <summary>
    ''' ADBuffer is the address of a UShort(,) array, one contiguous block with the last index
    ''' varying fastest, which the caller keeps pinned until the DMA is released.
    ''' Declared as (7, 1023), element (2, 5) sits at word 2 * 1024 + 5 = 2053. CPCI8622_STATUS_DMA
    ''' reports only 64 segments.
    ''' </summary>
    Public Declare Function CPCI8622_InitDeviceDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal hDmaEvent As IntPtr, ByVal ADBuffer As IntPtr, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Public Declare Function CPCI8622_StartDeviceDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    ''' <summary>
    ''' Each status call fills the whole 264-byte structure. A segment's flag is chosen by field
    ''' name, so code that picks a segment by number, for example from iCurSegmentID, needs its own
    ''' mapping from 0..63 to bSegmentSts0..bSegmentSts63.
    ''' </summary>
    Public Declare Function CPCI8622_GetDevStatusDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pDMAStatus As CPCI8622_STATUS_DMA) As Boolean
    Public Declare Function CPCI8622_SetDevStatusDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal iClrBufferID As Integer) As Boolean
    Public Declare Function CPCI8622_StopDeviceDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean
    Public Declare Function CPCI8622_ReleaseDeviceDmaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr) As Boolean

    ' ²ÎÊý¿ØÖÆ
    Public Declare Function CPCI8622_SaveParaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    ''' <summary>
    ''' The structure passes ByRef, so whatever these two calls write into it ends up in the
    ''' caller's variable.
    ''' </summary>
    Public Declare Function CPCI8622_LoadParaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean
    Public Declare Function CPCI8622_ResetParaAD Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef pADPara As CPCI8622_PARA_AD) As Boolean

    ' Êý×ÖÊäÈëºÍÊä³ö¹ÜœÅ
    Public Declare Function CPCI8622_GetDeviceDI Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef bDISts As Byte) As Boolean
    ''' <summary>
    ''' bDOSts passes by address. A literal argument is first copied into a temporary, so only a
    ''' variable shows any value written back.
    ''' </summary>
    Public Declare Function CPCI8622_SetDeviceDO Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef bDOSts As Byte) As Boolean
    Public Declare Function CPCI8622_RetDeviceDO Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef DISts As Byte) As Boolean

    ' ¶ÁÐŽœÓ¿Ú
    Public Declare Function CPCI8622_GetDeviceAddr Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As Integer, ByRef PhysAddr As Integer, ByVal RegisterID As Short) As Boolean
    ''' <summary>
    ''' LinearAddr comes from CPCI8622_GetDeviceAddr for the chosen RegisterID, and OffsetBytes
    ''' counts bytes from it. The 32-bit registers at offsets 0, 4 and 8 are therefore the first
    ''' three.
    ''' </summary>
    Public Declare Function CPCI8622_WriteRegisterByte Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' Value is a signed Short, so the pattern 0xFFFF is passed as &amp;HFFFFS, which is -1. The
    ''' plain literal &amp;HFFFF is Integer 65535 and does not narrow.
    ''' </summary>
    Public Declare Function CPCI8622_WriteRegisterWord Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Short) As Boolean
    Public Declare Function CPCI8622_WriteRegisterUinteger Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    Public Declare Function CPCI8622_ReadRegisterByte Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    ''' <summary>
    ''' A raw word of 0xFFFF comes back as -1. CInt(result) And &amp;HFFFF recovers 65535.
    ''' </summary>
    Public Declare Function CPCI8622_ReadRegisterWord Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Short
    ''' <summary>
    ''' A raw 0x80000000 comes back as -2147483648. CUInt on a negative value throws, while
    ''' CLng(result) And &amp;HFFFFFFFFL yields 2147483648.
    ''' </summary>
    Public Declare Function CPCI8622_ReadRegisterUinteger Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    ''' <summary>
    ''' nPort is a signed Short, so a port number above 32767 must be given as its Short bit
    ''' pattern; for example, &amp;H8000S is -32768.
    ''' </summary>
    Public Declare Function CPCI8622_WritePortByte Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Byte) As Boolean
    Public Declare Function CPCI8622_WritePortWord Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Short) As Boolean
    Public Declare Function CPCI8622_WritePortUinteger Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short, ByVal Value As Integer) As Boolean
    ''' <summary>
    ''' The Byte result is unsigned, but the Word and Uinteger port reads below return signed values
    ''' and need the same masking as the register reads.
    ''' </summary>
    Public Declare Function CPCI8622_ReadPortByte Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Byte
    Public Declare Function CPCI8622_ReadPortWord Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Short
    Public Declare Function CPCI8622_ReadPortUinteger Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nPort As Short) As Integer

    ' ÆäËû¹«¹²º¯Êý
    Public Declare Function CPCI8622_GetDiskFreeBytes Lib "CPCI8622_32" (ByVal strDiskName As String) As Long
    ''' <summary>
    ''' The returned IntPtr matches the hDmaEvent parameter of CPCI8622_InitDeviceDmaAD and the
    ''' parameter of CPCI8622_ReleaseSystemEvent.
    ''' </summary>
    Public Declare Function CPCI8622_CreateSystemEvent Lib "CPCI8622_32" () As IntPtr
    Public Declare Function CPCI8622_ReleaseSystemEvent Lib "CPCI8622_32" (ByVal hEvent As IntPtr) As Boolean
    ''' <summary>
    ''' The thread handle comes back through the ByRef hThread, and that same Integer is what
    ''' CPCI8622_TerminateVBThread takes.
    ''' </summary>
    Public Declare Function CPCI8622_CreateVBThread Lib "CPCI8622_32" (ByRef hThread As Integer, ByVal StartThread As Integer) As Boolean
    Public Declare Function CPCI8622_TerminateVBThread Lib "CPCI8622_32" (ByVal hThreadHandle As Integer) As Boolean
    ''' <summary>
    ''' nTimeUs is an Integer, so the longest delay it can express is 2147483647 µs, about 2147
    ''' seconds or 35.8 minutes.
    ''' </summary>
    Public Declare Function CPCI8622_DelayTimeUs Lib "CPCI8622_32" (ByVal hDevice As IntPtr, ByVal nTimeUs As Integer) As Boolean

End Module
End Namespace
