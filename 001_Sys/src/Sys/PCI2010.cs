/*
 * Declares constants, sequential structs and P/Invoke entry points for the native PCI2010_32.DLL
 * so managed code can call it directly. PCI2010_CreateDevice turns an int into an opaque IntPtr
 * handle, and every other call except the two system-event functions takes that handle as its
 * first argument. Parameter blocks and status records cross the boundary as ref structs, and
 * sample buffers cross as UInt32 arrays whose lengths the caller passes separately. Nothing here
 * checks a handle, enforces an order of calls or validates a value before it reaches native code.
 */
using System;
using System.Runtime.InteropServices;
namespace Sys
{
    public class PCI2010
    {
        /// <summary>
        /// Gain codes 0x00 to 0x03 fit in two bits.
        /// </summary>
        public const int PCI2010_1MULT_GAINS = 0x00;
        public const int PCI2010_10MULT_GAINS = 0x01;
        public const int PCI2010_100MULT_GAINS = 0x02;
        public const int PCI2010_1000MULT_GAINS = 0x03;

        /// <summary>
        /// These codes reuse 0x01 to 0x03 from the set above, and 0x00 is shared with
        /// PCI2010_1MULT_GAINS, so a stored gain value alone does not say which of the two sets it
        /// was chosen from.
        /// </summary>
        public const int PCI2010_2MULT_GAINS = 0x01;
        public const int PCI2010_4MULT_GAINS = 0x02;
        public const int PCI2010_8MULT_GAINS = 0x03;

        /// <summary>
        /// Equals the number of per-segment fields in PCI2010_STATUS_DMA (bSegmentSts0 through
        /// bSegmentSts63), so a segment index here runs from 0 to 63.
        /// </summary>
        public const int PCI2010_MAX_SEGMENT_COUNT = 64;

        public const int PCI2010_ASYN_MODE = 0x00;
        public const int PCI2010_SYNC_MODE = 0x01;

        public const int PCI2010_IN_TRIGGER = 0x00;
        public const int PCI2010_OUT_TRIGGER = 0x01;

        public const int PCI2010_RISING_EDGE = 0x00;
        public const int PCI2010_FALLING_EDGE = 0x01;

        public const int PCI2010_ANALOG_TRIGGER = 0x00;
        public const int PCI2010_DIGIT_TRIGGER = 0x01;

        public const int PCI2010_IN_CLOCK = 0x00;
        public const int PCI2010_OUT_CLOCK = 0x01;

        /// <summary>
        /// The three low values 0 to 2 share no bits with 0x1000 or 0x4000, so the values can be
        /// told apart even when one of the low values is combined with either high flag.
        /// </summary>
        public const int PCI2010_modeRead = 0x0000;
        public const int PCI2010_modeWrite = 0x0001;
        public const int PCI2010_modeReadWrite = 0x0002;
        public const int PCI2010_modeCreate = 0x1000;
        public const int PCI2010_typeText = 0x4000;

        public const int PCI2010_RESET_MODE_NEGATIVE = 0x00;
        public const int PCI2010_RESET_MODE_ZERO = 0x01;

        /// <summary>
        /// Each extern binds by name to the export of the same name in PCI2010_32.DLL. The library
        /// is located and loaded on the first call, so a missing file or export surfaces as
        /// DllNotFoundException or EntryPointNotFoundException at that call, not when the class is
        /// loaded.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern IntPtr PCI2010_CreateDevice(int DeviceID);
        [DllImport("PCI2010_32.DLL")]
        public static extern int PCI2010_GetDeviceCount(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern int PCI2010_GetDeviceCurrentID(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ListDeviceDlg(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReleaseDevice(IntPtr hDevice);

        /// <summary>
        /// A bool result here uses the default marshaling as a 4-byte Win32 BOOL, so any nonzero
        /// native return reads as true and zero as false.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ClrADFIFO(IntPtr hDevice);
        /// <summary>
        /// Passing the struct by ref hands the native side the address of the caller's copy, so any
        /// change the native side makes is visible in that copy after the call.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_InitDeviceProAD(IntPtr hDevice, ref PCI2010_PARA_AD pADPara);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StartDeviceProAD(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_SetDevFreqencyAD(IntPtr hDevice, UInt32 nADFrequency);
        /// <summary>
        /// Only a pointer to the first array element reaches native code and the array length is
        /// not sent, so pADBuffer must hold at least nReadSizeWords elements. Because nRetSizeWords
        /// is ref, the native side can write a count back into the caller's variable.
        /// PCI2010_ReadDeviceProAD_Half uses the same signature.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReadDeviceProAD_Npt(IntPtr hDevice, UInt32[] pADBuffer, UInt32 nReadSizeWords, ref UInt32 nRetSizeWords);
        /// <summary>
        /// The three int fields of PCI2010_STATUS_AD make a 12-byte block that is passed by
        /// address.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_GetDevStatusProAD(IntPtr hDevice, ref PCI2010_STATUS_AD pADStatus);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReadDeviceProAD_Half(IntPtr hDevice, UInt32[] pADBuffer, UInt32 nReadSizeWords, ref UInt32 nRetSizeWords);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StopDeviceProAD(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReleaseDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// hEvent has the same IntPtr type as the result of PCI2010_CreateSystemEvent.
        /// nFifoHalfLength and the parameter struct are passed by value and by ref respectively.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_InitDeviceIntAD(IntPtr hDevice, IntPtr hEvent, UInt32 nFifoHalfLength, ref PCI2010_PARA_AD pPara);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StartDeviceIntAD(IntPtr hDevice);
        /// <summary>
        /// Unlike the bool-returning Pro reads, this read returns a UInt32, and its requested count
        /// is a signed int rather than a UInt32. The buffer rule is the same: the array must hold
        /// at least the requested number of elements.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern UInt32 PCI2010_ReadDeviceIntAD(IntPtr hDevice, UInt32[] pADBuffer, int nReadSizeWords, ref UInt32 nRetSizeWords);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StopDeviceIntAD(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReleaseDeviceIntAD(IntPtr hDevice);

        /// <summary>
        /// ADBuffer is the address of a two-dimensional UInt32 array, one row per segment; with
        /// nSegmentCount at most PCI2010_MAX_SEGMENT_COUNT, the row count should match nSegmentCount
        /// and the row length nSegmentSizeWords. The driver keeps writing into it after the call
        /// returns, so the caller pins the array (GCHandle, GCHandleType.Pinned) until the DMA is
        /// released.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, IntPtr ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCI2010_PARA_AD pADPara);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StartDeviceDmaAD(IntPtr hDevice);
        /// <summary>
        /// The status struct is 264 bytes and is passed by address, so the native side can fill all
        /// 64 segment fields in the caller's copy.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_GetDevStatusDmaAD(IntPtr hDevice, ref PCI2010_STATUS_DMA pDMAStatus);
        /// <summary>
        /// iClrBufferID is passed as-is and is not checked here against PCI2010_MAX_SEGMENT_COUNT.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StopDeviceDmaAD(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReleaseDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// PCI2010_SaveParaAD and PCI2010_LoadParaAD share the same ref PCI2010_PARA_AD parameter,
        /// so both pass the address of the caller's struct.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_SaveParaAD(IntPtr hDevice, ref PCI2010_PARA_AD pADPara);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_LoadParaAD(IntPtr hDevice, ref PCI2010_PARA_AD pADPara);

        /// <summary>
        /// ResetMode is a plain int, so any value gets through, not only
        /// PCI2010_RESET_MODE_NEGATIVE or PCI2010_RESET_MODE_ZERO.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_InitDevProDA(IntPtr hDevice, int ResetMode);
        /// <summary>
        /// DAData is a 16-bit unsigned value passed by value.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WriteDevProDA(IntPtr hDevice, ushort DAData);

        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_StartDevRPM(IntPtr hDevice);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_GetDevRPMState(IntPtr hDevice);
        /// <summary>
        /// The double result is returned directly. CountValue is ref, so the native side can store
        /// a count in the caller's int as well.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern double PCI2010_ReadDevRPMFreq(IntPtr hDevice, ref int CountValue);

        /// <summary>
        /// Each of these three digital I/O calls sends only a pointer to the byte array, so the
        /// array must be at least as long as the number of bytes the native side reads or writes.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_GetDeviceDI(IntPtr hDevice, byte[] bDISts);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        /// <summary>
        /// pulPCIBar is passed as a pointer to its first element, so the caller sizes the array for
        /// however many UInt32 values the native side writes.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_GetDeviceBar(IntPtr hDevice, UInt32[] pulPCIBar);

        /// <summary>
        /// The register read and write calls pair a LinearAddr with a byte offset. Byte, Word and
        /// ULong or UInt32 variants move 8-, 16- and 32-bit values, returning the read value
        /// directly instead of a bool.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WriteRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, byte Value);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WriteRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt16 Value);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WriteRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt32 Value);
        [DllImport("PCI2010_32.DLL")]
        public static extern byte PCI2010_ReadRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);
        [DllImport("PCI2010_32.DLL")]
        public static extern UInt16 PCI2010_ReadRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);
        [DllImport("PCI2010_32.DLL")]
        public static extern UInt32 PCI2010_ReadRegisterUInt32(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// The port calls take an int port and a uint offset named offserBytes. Their 8-, 16- and
        /// 32-bit variants mirror the register calls.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WritePortByte(IntPtr hDevice, int bPort, uint offserBytes, byte Value);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WritePortWord(IntPtr hDevice, int nPort, uint offserBytes, ushort Value);
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_WritePortUInt32(IntPtr hDevice, int nPort, uint offserBytes, uint Value);

        [DllImport("PCI2010_32.DLL")]
        public static extern byte PCI2010_ReadPortByte(IntPtr hDevice, int nPort, uint offserBytes);
        [DllImport("PCI2010_32.DLL")]
        public static extern ushort PCI2010_ReadPortWord(IntPtr hDevice, int nPort, uint offserBytes);
        [DllImport("PCI2010_32.DLL")]
        public static extern uint PCI2010_ReadPortUInt32(IntPtr hDevice, int nPort, uint offserBytes);

        /// <summary>
        /// Returns an IntPtr, the same type taken by PCI2010_ReleaseSystemEvent and by the event
        /// parameters of the interrupt and DMA init calls.
        /// </summary>
        [DllImport("PCI2010_32.DLL")]
        public static extern IntPtr PCI2010_CreateSystemEvent();
        [DllImport("PCI2010_32.DLL")]
        public static extern bool PCI2010_ReleaseSystemEvent(IntPtr hEvent);

        /// <summary>
        /// A C# struct defaults to sequential layout, so field order is the native memory layout,
        /// and inserting, removing or reordering fields shifts every later offset. All 103 fields
        /// are 4-byte uints, giving 412 bytes with no padding. Channel k's three fields sit at uint
        /// indices 2+3k through 4+3k; for example, channel 1 occupies bytes 20 to 31.
        /// </summary>
        public struct PCI2010_PARA_AD
        {
            public uint ADMode;
            public uint ChannelCount;
            public uint EnableChannel0;
            public uint ADChannel0;
            public uint ADGains0;
            public uint EnableChannel1;
            public uint ADChannel1;
            public uint ADGains1;
            public uint EnableChannel2;
            public uint ADChannel2;
            public uint ADGains2;
            public uint EnableChannel3;
            public uint ADChannel3;
            public uint ADGains3;
            public uint EnableChannel4;
            public uint ADChannel4;
            public uint ADGains4;
            public uint EnableChannel5;
            public uint ADChannel5;
            public uint ADGains5;
            public uint EnableChannel6;
            public uint ADChannel6;
            public uint ADGains6;
            public uint EnableChannel7;
            public uint ADChannel7;
            public uint ADGains7;
            public uint EnableChannel8;
            public uint ADChannel8;
            public uint ADGains8;
            public uint EnableChannel9;
            public uint ADChannel9;
            public uint ADGains9;
            public uint EnableChannel10;
            public uint ADChannel10;
            public uint ADGains10;
            public uint EnableChannel11;
            public uint ADChannel11;
            public uint ADGains11;
            public uint EnableChannel12;
            public uint ADChannel12;
            public uint ADGains12;
            public uint EnableChannel13;
            public uint ADChannel13;
            public uint ADGains13;
            public uint EnableChannel14;
            public uint ADChannel14;
            public uint ADGains14;
            public uint EnableChannel15;
            public uint ADChannel15;
            public uint ADGains15;
            public uint EnableChannel16;
            public uint ADChannel16;
            public uint ADGains16;
            public uint EnableChannel17;
            public uint ADChannel17;
            public uint ADGains17;
            public uint EnableChannel18;
            public uint ADChannel18;
            public uint ADGains18;
            public uint EnableChannel19;
            public uint ADChannel19;
            public uint ADGains19;
            public uint EnableChannel20;
            public uint ADChannel20;
            public uint ADGains20;
            public uint EnableChannel21;
            public uint ADChannel21;
            public uint ADGains21;
            public uint EnableChannel22;
            public uint ADChannel22;
            public uint ADGains22;
            public uint EnableChannel23;
            public uint ADChannel23;
            public uint ADGains23;
            public uint EnableChannel24;
            public uint ADChannel24;
            public uint ADGains24;
            public uint EnableChannel25;
            public uint ADChannel25;
            public uint ADGains25;
            public uint EnableChannel26;
            public uint ADChannel26;
            public uint ADGains26;
            public uint EnableChannel27;
            public uint ADChannel27;
            public uint ADGains27;
            public uint EnableChannel28;
            public uint ADChannel28;
            public uint ADGains28;
            public uint EnableChannel29;
            public uint ADChannel29;
            public uint ADGains29;
            public uint EnableChannel30;
            public uint ADChannel30;
            public uint ADGains30;
            public uint EnableChannel31;
            public uint ADChannel31;
            public uint ADGains31;
            /// <summary>
            /// Frequency sits at uint index 98 (byte 392), straight after the 32 channel triplets.
            /// The five trailing fields end at byte 412.
            /// </summary>
            public uint Frequency;
            public uint TriggerSource;
            public uint OutTriggerEdge;
            public uint OutDigitAnalog;
            public uint ClockSource;
        }

        /// <summary>
        /// Matches the layout of one channel triplet in PCI2010_PARA_AD: three uints, 12 bytes, in
        /// the order enable, channel, gains.
        /// </summary>
        public struct CHANNEL_ARRAY_AD
        {
            public uint EnableChannel;
            public uint ADChannel;
            public uint ADGains;
        }

        public struct PCI2010_STATUS_AD
        {
            public int bNotEmpty;
            public int bHalf;
            public int bOverflow;
        }

        /// <summary>
        /// Laid out sequentially as 66 ints, 264 bytes in all. iCurSegmentID is at byte 0, segment
        /// k's field is at byte 4+4k (segment 63 is at byte 256), and bBufferOverflow is at byte
        /// 260.
        /// </summary>
        public struct PCI2010_STATUS_DMA
        {
            public int iCurSegmentID;
            public int bSegmentSts0;
            public int bSegmentSts1;
            public int bSegmentSts2;
            public int bSegmentSts3;
            public int bSegmentSts4;
            public int bSegmentSts5;
            public int bSegmentSts6;
            public int bSegmentSts7;
            public int bSegmentSts8;
            public int bSegmentSts9;
            public int bSegmentSts10;
            public int bSegmentSts11;
            public int bSegmentSts12;
            public int bSegmentSts13;
            public int bSegmentSts14;
            public int bSegmentSts15;
            public int bSegmentSts16;
            public int bSegmentSts17;
            public int bSegmentSts18;
            public int bSegmentSts19;
            public int bSegmentSts20;
            public int bSegmentSts21;
            public int bSegmentSts22;
            public int bSegmentSts23;
            public int bSegmentSts24;
            public int bSegmentSts25;
            public int bSegmentSts26;
            public int bSegmentSts27;
            public int bSegmentSts28;
            public int bSegmentSts29;
            public int bSegmentSts30;
            public int bSegmentSts31;
            public int bSegmentSts32;
            public int bSegmentSts33;
            public int bSegmentSts34;
            public int bSegmentSts35;
            public int bSegmentSts36;
            public int bSegmentSts37;
            public int bSegmentSts38;
            public int bSegmentSts39;
            public int bSegmentSts40;
            public int bSegmentSts41;
            public int bSegmentSts42;
            public int bSegmentSts43;
            public int bSegmentSts44;
            public int bSegmentSts45;
            public int bSegmentSts46;
            public int bSegmentSts47;
            public int bSegmentSts48;
            public int bSegmentSts49;
            public int bSegmentSts50;
            public int bSegmentSts51;
            public int bSegmentSts52;
            public int bSegmentSts53;
            public int bSegmentSts54;
            public int bSegmentSts55;
            public int bSegmentSts56;
            public int bSegmentSts57;
            public int bSegmentSts58;
            public int bSegmentSts59;
            public int bSegmentSts60;
            public int bSegmentSts61;
            public int bSegmentSts62;
            public int bSegmentSts63;
            public int bBufferOverflow;
        }
    }
}
