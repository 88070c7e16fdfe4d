/*
 * Declares the managed entry points into the native PCI8532_32.DLL library and the structures it
 * exchanges with it. PCI8532_CreateDevice yields an IntPtr handle, and every other call here
 * except the two system-event functions takes that handle as its first argument. Settings travel
 * to the DLL by reference in PCI8532_PARA_AD. Status comes back the same way, in PCI8532_STATUS_AD
 * from PCI8532_GetDevStatusAD or in PCI8532_STATUS_DMA from PCI8532_GetDevStatusDmaAD. The class
 * keeps no state: handles, buffers and structs all live with the caller.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys {
    /// <summary>
    /// Every member is static, and the class is internal, so these bindings and the nested structs
    /// are reachable only inside this assembly. The DLL is located by the normal native search on
    /// the first call, not at startup. A missing file surfaces then as DllNotFoundException, and a
    /// misspelled EntryPoint surfaces as EntryPointNotFoundException.
    /// </summary>
    internal class PCI8532 {
        /// <summary>
        /// Returns the handle that the rest of the API needs; the caller owns it until passing it
        /// to PCI8532_ReleaseDevice.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_CreateDevice")]
        public static extern IntPtr PCI8532_CreateDevice(int DeviceID);

        /// <summary>
        /// Unlike most calls here, this returns a plain int count rather than a Boolean success
        /// flag.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDeviceCount")]
        public static extern int PCI8532_GetDeviceCount(IntPtr hDevice);

        /// <summary>
        /// Both ref ints are passed as pointers, so the DLL writes the logical and physical IDs
        /// straight into the caller's variables.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDeviceCurrentID")]
        public static extern Boolean PCI8532_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ListDeviceDlg")]
        public static extern Boolean PCI8532_ListDeviceDlg(IntPtr hDevice);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReleaseDevice")]
        public static extern Boolean PCI8532_ReleaseDevice(IntPtr hDevice);

        /// <summary>
        /// Boolean results use the default Win32 BOOL marshaling, so any nonzero 4-byte return from
        /// the DLL reads as true.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ADCalibration")]
        public static extern Boolean PCI8532_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// The struct goes by reference as a pointer to its fields, so the DLL reads the settings
        /// in declaration order.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_InitDeviceAD")]
        public static extern Boolean PCI8532_InitDeviceAD(IntPtr hDevice, ref PCI8532_PARA_AD pADPara);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_StartDeviceAD")]
        public static extern Boolean PCI8532_StartDeviceAD(IntPtr hDevice);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_SetDeviceTrigAD")]
        public static extern Boolean PCI8532_SetDeviceTrigAD(IntPtr hDevice);

        /// <summary>
        /// The DLL fills the caller's PCI8532_STATUS_AD in place; a fresh default struct reads all
        /// zeros until the call returns true.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDevStatusAD")]
        public static extern Boolean PCI8532_GetDevStatusAD(IntPtr hDevice, ref PCI8532_STATUS_AD pADStatus);

        /// <summary>
        /// Only a pointer to the first element reaches the DLL, never the array length, so
        /// pADBuffer must hold at least nReadSizeWords UInt16 values. nRetSizeWords receives how
        /// many values the call reports back.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadDeviceProAD")]
        public static extern Boolean PCI8532_ReadDeviceProAD(IntPtr hDevice, UInt16[] pADBuffer, UInt32 nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_StopDeviceAD")]
        public static extern Boolean PCI8532_StopDeviceAD(IntPtr hDevice);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReleaseDeviceAD")]
        public static extern Boolean PCI8532_ReleaseDeviceAD(IntPtr hDevice);


        //AD高速数据读取函数
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_InitDeviceDmaAD")]
        public static extern Boolean PCI8532_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, UInt16[,] ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCI8532_PARA_AD pADPara);

        /// <summary>
        /// The UInt16[,] buffer given to PCI8532_InitDeviceDmaAD above is one row-major block, so
        /// element [i, j] lies i * columns + j words past the pointer the DLL gets. For example,
        /// with 4 columns, [1, 2] is word 6.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_StartDeviceDmaAD")]
        public static extern Boolean PCI8532_StartDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// The DLL writes a 131-int (524-byte) PCI8532_STATUS_DMA, so the struct layout here must
        /// stay exactly that size.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDevStatusDmaAD")]
        public static extern Boolean PCI8532_GetDevStatusDmaAD(IntPtr hDevice, ref PCI8532_STATUS_DMA pDMAStatus);

        /// <summary>
        /// Takes a plain int index; nothing on the managed side checks it against
        /// MAX_SEGMENT_COUNT.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_SetDevStatusDmaAD")]
        public static extern Boolean PCI8532_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_StopDeviceDmaAD")]
        public static extern Boolean PCI8532_StopDeviceDmaAD(IntPtr hDevice);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReleaseDeviceDmaAD")]
        public static extern Boolean PCI8532_ReleaseDeviceDmaAD(IntPtr hDevice);



        /// <summary>
        /// Save, load and reset all take the same PCI8532_PARA_AD by reference, so load and reset
        /// can overwrite the caller's copy in place.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_SaveParaAD")]
        public static extern Boolean PCI8532_SaveParaAD(IntPtr hDevice, ref PCI8532_PARA_AD pADPara);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_LoadParaAD")]
        public static extern Boolean PCI8532_LoadParaAD(IntPtr hDevice, ref PCI8532_PARA_AD pADPara);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ResetParaAD")]
        public static extern Boolean PCI8532_ResetParaAD(IntPtr hDevice, ref PCI8532_PARA_AD pADPara);

        /// <summary>
        /// Under the default ANSI marshaling each Char element crosses as one byte, not as a
        /// two-byte .NET char.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDeviceBar")]
        public static extern Boolean PCI8532_GetDeviceBar(IntPtr hDevice, Char[] pbPCIBar);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_GetDevVersion")]
        public static extern Boolean PCI8532_GetDevVersion(IntPtr hDevice, ref UInt32 pulFmwVersion, ref UInt32 pulDriverVersion);

        /// <summary>
        /// The three writes differ only in value width: Byte is 8 bits, Word is 16 bits and ULong
        /// is 32 bits (UInt32). OffsetBytes counts bytes from pbLinearAddr.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WriteRegisterByte")]
        public static extern Boolean PCI8532_WriteRegisterByte(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes, Byte Value);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WriteRegisterWord")]
        public static extern Boolean PCI8532_WriteRegisterWord(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes, UInt16 Value);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WriteRegisterULong")]
        public static extern Boolean PCI8532_WriteRegisterULong(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes, UInt32 Value);

        /// <summary>
        /// The reads return the register value directly, so no success flag exists to tell a failed
        /// read from a zero value.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadRegisterByte")]
        public static extern Byte PCI8532_ReadRegisterByte(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadRegisterWord")]
        public static extern UInt16 PCI8532_ReadRegisterWord(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadRegisterULong")]
        public static extern UInt32 PCI8532_ReadRegisterULong(IntPtr hDevice, ref Char pbLinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// These mirror the register calls, but address through pbPort with a byte offset; the
        /// parameter is named offserBytes.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WritePortByte")]
        public static extern Boolean PCI8532_WritePortByte(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes, Byte Value);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WritePortWord")]
        public static extern Boolean PCI8532_WritePortWord(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes, UInt16 Value);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_WritePortULong")]
        public static extern Boolean PCI8532_WritePortULong(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes, UInt32 Value);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadPortByte")]
        public static extern Byte PCI8532_ReadPortByte(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadPortWord")]
        public static extern UInt16 PCI8532_ReadPortWord(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes);

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReadPortULong")]
        public static extern UInt32 PCI8532_ReadPortULong(IntPtr hDevice, ref Char pbPort, UInt32 offserBytes);

        /// <summary>
        /// The IntPtr returned here matches the hDmaEvent parameter of PCI8532_InitDeviceDmaAD. It
        /// is freed through PCI8532_ReleaseSystemEvent, which returns an int.
        /// </summary>
        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_CreateSystemEvent")]
        public static extern IntPtr PCI8532_CreateSystemEvent();

        [DllImport("PCI8532_32.DLL", EntryPoint = "PCI8532_ReleaseSystemEvent")]
        public static extern int PCI8532_ReleaseSystemEvent(IntPtr hEvent);


        /// <summary>
        /// Nineteen int fields (76 bytes) in default sequential order form the block that the DLL
        /// reads by reference. Reordering, inserting or retyping a field shifts every later offset,
        /// so the DLL would misread the settings. Because every field is int, any value compiles:
        /// TriggerMode = 4 passes through unchecked even though the TRIGMODE constants run only
        /// from 0 to 3.
        /// </summary>
        public struct PCI8532_PARA_AD {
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
        /// The constants are named after the PARA_AD fields they suit; several groups reuse the
        /// same small numbers, so 0 is both an input range and a coupling code.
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
        /// This run of values, 0 to 3, goes with TriggerSource; its value 0 carries the name
        /// PCI8532_TRIGMODE_SOFT rather than a TRIGSRC name.
        /// </summary>
        public const int PCI8532_TRIGMODE_SOFT = 0;
        public const int PCI8532_TRIGSRC_DTR = 1;
        public const int PCI8532_TRIGSRC_ATR = 2;
        public const int PCI8532_TRIGSRC_TRIGGER = 3;
        public const int PCI8532_TRIGDIR_NEGATIVE = 0;
        public const int PCI8532_TRIGDIR_POSITIVE = 1;
        public const int PCI8532_TRIGDIR_NEGAT_POSIT = 2;
        /// <summary>
        /// ClockSource takes 0 or 1 here, while OutClockSource takes one of seven values from 0 to
        /// 6.
        /// </summary>
        public const int PCI8532_CLOCKSRC_IN = 0;
        public const int PCI8532_CLOCKSRC_OUT = 1;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER0 = 0;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER1 = 1;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER2 = 2;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER3 = 3;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER4 = 4;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER5 = 5;
        public const int PCI8532_OUTCLOCKSRC_TRIGGER6 = 6;

        /// <summary>
        /// Four ints (16 bytes), filled in by PCI8532_GetDevStatusAD.
        /// </summary>
        public struct PCI8532_STATUS_AD {
            public int bADEanble;
            public int bTrigger;
            public int bComplete;
            public int lADDataCount;
        }

        /// <summary>
        /// One int for iCurSegmentID, 128 per-segment ints, then two trailing ints. Spelling each
        /// slot out as a field keeps the struct blittable with a fixed 524-byte size, which an
        /// inline array would not give by default.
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
            /// Offsets follow from the fields above: iCurSegmentID is at byte 0, the segments span
            /// bytes 4 to 515, bBufferOverflow is at 516 and bComplete is at 520.
            /// </summary>
            public int bBufferOverflow;
            public int bComplete;
        }
        /// <summary>
        /// Equals the number of bSegmentSts fields, 0 through 127, so it must change together with
        /// PCI8532_STATUS_DMA.
        /// </summary>
        private const int MAX_SEGMENT_COUNT = 128;
    }
}
