/*
 * Declares a managed binding to a native data-acquisition library: plain int option constants,
 * three sequential-layout structs that mirror native records, and static extern entry points that
 * all load from one DLL. PCI8532_CreateDevice returns a raw IntPtr handle, and every other
 * function except the two system-event calls takes that handle first, so callers get it before
 * anything else and pass it through. Acquisition settings cross only in the parameter struct
 * passed by reference, and status comes back by filling the status structs in place. Samples
 * arrive either in a caller-owned ushort array or in a two-dimensional buffer described by a
 * segment count and size.
 */
using System.Runtime.InteropServices;
namespace Sys {
    /// <summary>
    /// Holds no state: every member is a constant, a struct or a static extern. Any code in this
    /// assembly can call it, and whatever device state exists lives on the native side behind the
    /// handle.
    /// </summary>
    internal class PCI8532 {
        /// <summary>
        /// These are plain ints with no enum type, so nothing in the types ties a group to a struct
        /// field. A value from the wrong group, or outside a group's range, reaches the native side
        /// unchanged.
        /// </summary>
        public const int PCI8532_INPUT_N1000_P1000mV = 0;
        public const int PCI8532_INPUT_N5000_P5000mV = 1;
        public const int PCI8532_COUPLING_AC = 0;
        public const int PCI8532_COUPLING_DC = 1;
        public const int PCI8532_TRIGMODE_MIDL = 0;
        public const int PCI8532_TRIGMODE_POST = 1;
        public const int PCI8532_TRIGMODE_PRE = 2;
        public const int PCI8532_TRIGMODE_DELAY = 3;
        public const int PCI8532_ATRTRIG_CH0 = 0;
        public const int PCI8532_ATRTRIG_CH1 = 1;
        public const int PCI8532_ATRTRIG_CH2 = 2;
        public const int PCI8532_ATRTRIG_CH3 = 3;
        /// <summary>
        /// This value 0 and the three below form a run from 0 to 3. It also shares the value 0 with
        /// PCI8532_TRIGMODE_MIDL, so once it is stored in an int the two cannot be told apart.
        /// </summary>
        public const int PCI8532_TRIGMODE_SOFT = 0;
        public const int PCI8532_TRIGSRC_DTR = 1;
        public const int PCI8532_TRIGSRC_ATR = 2;
        public const int PCI8532_TRIGSRC_TRIGGER = 3;
        public const int PCI8532_TRIGDIR_NEGATIVE = 0;
        public const int PCI8532_TRIGDIR_POSITIVE = 1;
        public const int PCI8532_TRIGDIR_NEGAT_POSIT = 2;
        public const int PCI8532_CLOCKSRC_IN = 0;
        public const int PCI8532_CLOCKSRC_OUT = 1;
        /// <summary>
        /// Seven values, 0 to 6, the widest range of any group here.
        /// </summary>
        public const int PCI8532_OUTCLOCKSRC_TRIGGER0 = 0;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER1 = 1;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER2 = 2;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER3 = 3;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER4 = 4;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER5 = 5;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER6 = 6;
        /// <summary>
        /// Equals the number of bSegmentSts fields in PCI8532_STATUS_DMA, which are numbered 0 to
        /// 127. Being private, it is visible only inside this class.
        /// </summary>
        private const int MAX_SEGMENT_COUNT = 128;
        /// <summary>
        /// Nineteen int fields, 76 bytes, in sequential layout, the default for C# structs. The
        /// native side reads each field at a fixed offset, so reordering, inserting or widening a
        /// field shifts every later one. For example, Frequency is the ninth field and sits at
        /// offset 8 * 4 = 32.
        /// </summary>
        public struct PCI8532_PARA_AD {
            /// <summary>
            /// The channel and range values are four separate fields rather than arrays, which
            /// keeps the struct blittable and flat in memory.
            /// </summary>
            public int bChannelArray0;
            public int bChannelArray1;
            public int bChannelArray2;
            public int bChannelArray3;
            public int InputRange0;
            public int InputRange1;
            public int InputRange2;
            public int InputRange3;
            public int Frequency;
            public int CouplingType;
            public int PreTrigCNT;
            public int TriggerMode;
            public int ATRTriggerChannel;
            public int TriggerSource;
            public int TriggerDir;
            public int TrigLevelVolt;
            public int ClockSource;
            public int OutClockSource;
            public int bClockSourceDir;
        }
        /// <summary>
        /// Four ints, 16 bytes, filled in place by PCI8532_GetDevStatusAD. Because lADDataCount is
        /// an int, no count above 2,147,483,647 can be represented.
        /// </summary>
        public struct PCI8532_STATUS_AD {
            public int bADEanble;
            public int bTrigger;
            public int bComplete;
            public int lADDataCount;
        }
        /// <summary>
        /// 131 ints, 524 bytes in all: iCurSegmentID at offset 0, then bSegmentStsN at 4 + 4N
        /// (bSegmentSts5 at 24), bBufferOverflow at 4 + 128 * 4 = 516 and bComplete at 520. Since
        /// the segment fields are not an array, reading one by index takes a switch or reflection.
        /// </summary>
        public struct PCI8532_STATUS_DMA {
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
            public int bSegmentSts64;
            public int bSegmentSts65;
            public int bSegmentSts66;
            public int bSegmentSts67;
            public int bSegmentSts68;
            public int bSegmentSts69;
            public int bSegmentSts70;
            public int bSegmentSts71;
            public int bSegmentSts72;
            public int bSegmentSts73;
            public int bSegmentSts74;
            public int bSegmentSts75;
            public int bSegmentSts76;
            public int bSegmentSts77;
            public int bSegmentSts78;
            public int bSegmentSts79;
            public int bSegmentSts80;
            public int bSegmentSts81;
            public int bSegmentSts82;
            public int bSegmentSts83;
            public int bSegmentSts84;
            public int bSegmentSts85;
            public int bSegmentSts86;
            public int bSegmentSts87;
            public int bSegmentSts88;
            public int bSegmentSts89;
            public int bSegmentSts90;
            public int bSegmentSts91;
            public int bSegmentSts92;
            public int bSegmentSts93;
            public int bSegmentSts94;
            public int bSegmentSts95;
            public int bSegmentSts96;
            public int bSegmentSts97;
            public int bSegmentSts98;
            public int bSegmentSts99;
            public int bSegmentSts100;
            public int bSegmentSts101;
            public int bSegmentSts102;
            public int bSegmentSts103;
            public int bSegmentSts104;
            public int bSegmentSts105;
            public int bSegmentSts106;
            public int bSegmentSts107;
            public int bSegmentSts108;
            public int bSegmentSts109;
            public int bSegmentSts110;
            public int bSegmentSts111;
            public int bSegmentSts112;
            public int bSegmentSts113;
            public int bSegmentSts114;
            public int bSegmentSts115;
            public int bSegmentSts116;
            public int bSegmentSts117;
            public int bSegmentSts118;
            public int bSegmentSts119;
            public int bSegmentSts120;
            public int bSegmentSts121;
            public int bSegmentSts122;
            public int bSegmentSts123;
            public int bSegmentSts124;
            public int bSegmentSts125;
            public int bSegmentSts126;
            public int bSegmentSts127;
            /// <summary>
            /// Its offset holds only while exactly 128 segment fields and iCurSegmentID come before
            /// it.
            /// </summary>
            public int bBufferOverflow;
            public int bComplete;
        }
        // Device Setup
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern System.IntPtr PCI8532_CreateDevice(int DeviceID);
        /// <summary>
        /// The handle from PCI8532_CreateDevice is a bare IntPtr with no SafeHandle wrapper, so
        /// nothing frees it on collection. The caller must pair it with PCI8532_ReleaseDevice.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern int PCI8532_GetDeviceCount(System.IntPtr hDevice);
        /// <summary>
        /// DeviceLgcID and DevicePhysID cross as pointers to the caller's ints, which the native
        /// call can overwrite. C# requires both to be assigned before they are passed by ref.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_GetDeviceCurrentID(System.IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);
        /// <summary>
        /// The library is found and loaded on the first call to any of these externs. If the DLL or
        /// a named entry point is missing, that call throws DllNotFoundException or
        /// EntryPointNotFoundException rather than returning false.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ListDeviceDlg(System.IntPtr hDevice);
        /// <summary>
        /// The caller's IntPtr keeps its value after this call, so clearing or discarding it is up
        /// to the caller.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ReleaseDevice(System.IntPtr hDevice);
        // AD Section
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ADCalibration(System.IntPtr hDevice);
        /// <summary>
        /// The struct goes by reference, so the native code receives its address and can both read
        /// it and write into it. A struct filled by PCI8532_LoadParaAD or PCI8532_ResetParaAD has
        /// the same layout and can be passed straight in.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_InitDeviceAD(System.IntPtr hDevice, ref PCI8532_PARA_AD pADPara);
        /// <summary>
        /// Takes only the handle, so any settings it acts on must already have been given through a
        /// call that accepts PCI8532_PARA_AD.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_StartDeviceAD(System.IntPtr hDevice);
        /// <summary>
        /// A bool return is marshaled by default as a 4-byte Win32 BOOL, where any nonzero value
        /// becomes true.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_SetDeviceTrigAD(System.IntPtr hDevice);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_GetDevStatusAD(System.IntPtr hDevice, ref PCI8532_STATUS_AD pADStatus);
        /// <summary>
        /// A ushort[] is blittable, so the marshaler pins it for the call and passes the address of
        /// element 0 without a length. nReadSizeWords alone bounds what the native side may write,
        /// so keep it no larger than the array's Length. The number of words actually returned
        /// comes back in nRetSizeWords.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ReadDeviceProAD(System.IntPtr hDevice, ushort[] pADBuffer, uint nReadSizeWords, ref int nRetSizeWords);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_StopDeviceAD(System.IntPtr hDevice);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ReleaseDeviceAD(System.IntPtr hDevice);
        /// <summary>
        /// A ushort[,] crosses as one pinned block in row-major order, so row r starts r *
        /// GetLength(1) words in. The block holds nSegmentCount * nSegmentSizeWords words only when
        /// GetLength(0) and GetLength(1) match those arguments; for example, ushort[64, 8192] holds
        /// 524,288. hDmaEvent has the same IntPtr type that PCI8532_CreateSystemEvent returns.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_InitDeviceDmaAD(System.IntPtr hDevice, System.IntPtr hDmaEvent, ushort[,] ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCI8532_PARA_AD pADPara);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_StartDeviceDmaAD(System.IntPtr hDevice);
        /// <summary>
        /// Fills all 131 ints of the struct in place each time it is called.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_GetDevStatusDmaAD(System.IntPtr hDevice, ref PCI8532_STATUS_DMA pDMAStatus);
        /// <summary>
        /// iClrBufferID is a plain int with no range check on the managed side, while the status
        /// struct's segment fields are numbered 0 to 127.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_SetDevStatusDmaAD(System.IntPtr hDevice, int iClrBufferID);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_StopDeviceDmaAD(System.IntPtr hDevice);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ReleaseDeviceDmaAD(System.IntPtr hDevice);
        /// <summary>
        /// Save, Load and Reset share one signature, so the marshaling alone does not show which
        /// way data flows. As with any ref argument, the variable must be assigned before the call.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_SaveParaAD(System.IntPtr hDevice, ref PCI8532_PARA_AD pADPara);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_LoadParaAD(System.IntPtr hDevice, ref PCI8532_PARA_AD pADPara);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_ResetParaAD(System.IntPtr hDevice, ref PCI8532_PARA_AD pADPara);
        // Device Read/Write Section...
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_GetDeviceBar(System.IntPtr hDevice, char[] pbPCIBar);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_GetDevVersion(System.IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);
        /// <summary>
        /// Under CharSet.Ansi a char crosses as a single byte, so ref char passes the address of
        /// one byte, not a two-byte UTF-16 unit. The char[] of PCI8532_GetDeviceBar is likewise
        /// converted element by element.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WriteRegisterByte(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes, byte Value);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WriteRegisterWord(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes, ushort Value);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WriteRegisterULong(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes, uint Value);
        /// <summary>
        /// The register reads return the value directly, as a byte, ushort or uint matching the
        /// width. The byte offset is a uint, so it cannot be negative.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern byte PCI8532_ReadRegisterByte(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern ushort PCI8532_ReadRegisterWord(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern uint PCI8532_ReadRegisterULong(System.IntPtr hDevice, ref char pbLinearAddr, uint OffsetBytes);
        /// <summary>
        /// The port calls mirror the register calls in width and argument order, taking a ref char
        /// port base and a uint byte offset.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WritePortByte(System.IntPtr hDevice, ref char pbPort, uint offserBytes, byte Value);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WritePortWord(System.IntPtr hDevice, ref char pbPort, uint offserBytes, ushort Value);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern bool PCI8532_WritePortULong(System.IntPtr hDevice, ref char pbPort, uint offserBytes, uint Value);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern byte PCI8532_ReadPortByte(System.IntPtr hDevice, ref char pbPort, uint offserBytes);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern ushort PCI8532_ReadPortWord(System.IntPtr hDevice, ref char pbPort, uint offserBytes);
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern uint PCI8532_ReadPortULong(System.IntPtr hDevice, ref char pbPort, uint offserBytes);

        // System-level event management...

        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern System.IntPtr PCI8532_CreateSystemEvent();
        /// <summary>
        /// Returns int, unlike the bool results elsewhere, so the raw native integer comes back
        /// with no BOOL conversion.
        /// </summary>
        [DllImport("PCI8532_64.DLL", CharSet = CharSet.Ansi)]
        public static extern int PCI8532_ReleaseSystemEvent(System.IntPtr hEvent);
    }
}
