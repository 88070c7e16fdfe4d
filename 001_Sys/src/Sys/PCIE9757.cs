/*
 * Declares, through P/Invoke, the native entry points of a PCIE9757 acquisition board and of a
 * companion buffer library, for managed callers. The PCIE9757 class holds integer code constants,
 * three sequential-layout structs exchanged with the native side, and static extern methods. It
 * keeps no state of its own, so the IntPtr returned by PCIE9757_CreateDevice must be carried by
 * the caller into every later call as hDevice. Acquisition is exposed in three parallel families
 * whose names end in ProAD, IntAD and DmaAD, each with its own Init, Start, Stop and Release
 * entry. BufferCtrl adds one more entry that takes a two-dimensional buffer and the same parameter
 * struct.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    public class PCIE9757
    {
        /// <summary>
        /// Every code group below starts at 0 and counts up by one, so a default-constructed
        /// PCIE9757_PARA_AD, whose fields are all 0, equals the first constant of every group.
        /// </summary>
        public const int PCIE9757_INPUT_N10000_P10000mV = (0);
        public const int PCIE9757_INPUT_N5000_P5000mV = (1);
        public const int PCIE9757_INPUT_N2500_P2500mV = (2);
        public const int PCIE9757_INPUT_0_P10000mV = (3);
        public const int PCIE9757_INPUT_0_P5000mV = (4);

        public const int PCIE9757_GAINS_1MULT = (0);
        public const int PCIE9757_GAINS_2MULT = (1);
        public const int PCIE9757_GAINS_4MULT = (2);
        public const int PCIE9757_GAINS_8MULT = (3);

        public const int PCIE9757_TRIGMODE_SOFT = (0);
        public const int PCIE9757_TRIGMODE_POST = (1);

        public const int PCIE9757_TRIGSRC_ATR = (0);
        public const int PCIE9757_TRIGSRC_DTR = (1);
        public const int PCIE9757_TRIGSRC_PCI_TRIG0 = (2);

        public const int PCIE9757_TRIGTYPE_EDGE = (0);
        public const int PCIE9757_TRIGTYPE_PULSE = (1);

        public const int PCIE9757_TRIGDIR_NEGATIVE = (0);
        public const int PCIE9757_TRIGDIR_POSITIVE = (1);
        public const int PCIE9757_TRIGDIR_POSIT_NEGAT = (2);

        public const int PCIE9757_CLOCKSRC_IN = (0);
        public const int PCIE9757_CLOCKSRC_OUT = (1);

        /// <summary>
        /// Matches the 64 bSegmentSts fields of PCIE9757_STATUS_DMA, numbered 0 to 63.
        /// </summary>
        public const int MAX_SEGMENT_COUNT=( 64);
        ///* FIFO Lenght */
        public const int FIFO_IDT7202_LENGTH = (1024);
        /// <summary>
        /// With the 1024 entry above, each length doubles the one before, from 1024 up to 32768.
        /// </summary>
        public const int FIFO_IDT7203_LENGTH = (2048);
        public const int FIFO_IDT7204_LENGTH = (4096);
        public const int FIFO_IDT7205_LENGTH = (8192);
        public const int FIFO_IDT7206_LENGTH = (16384);
        public const int FIFO_IDT7207_LENGTH = (32768);

        public const int PCIE9757_REG_MEM_PLXCHIP = 0;
        /// <summary>
        /// Sequential layout with only int fields makes the struct blittable: 20 fields of 4 bytes
        /// give 80 bytes. The field order sets each native offset, so adding, removing or
        /// reordering a field shifts every later one.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9757_PARA_AD
        {
            /// <summary>
            /// Four numbered fields per setting keep the layout flat; a managed array field would
            /// need MarshalAs ByValArray and would stop the struct from being blittable.
            /// </summary>
            public int bChannelArray0;
            public int bChannelArray1;
            public int bChannelArray2;
            public int bChannelArray3;
            public int InputRange0;
            public int InputRange1;
            public int InputRange2;
            public int InputRange3;
            public int Gains0;
            public int Gains1;
            public int Gains2;
            public int Gains3;
            /// <summary>
            /// Frequency follows the twelve numbered fields above, so it sits at byte offset 48,
            /// and each later field adds 4.
            /// </summary>
            public int Frequency;
            public int TriggerMode;
            public int TriggerSource;
            public int TriggerType;
            public int TriggerDir;
            public int TrigLevelVolt;
            public int TrigWindow;
            public int ClockSource;
        }
        /// <summary>
        /// Five int fields, 20 bytes, filled in place by PCIE9757_GetDevStatusProAD through its ref
        /// parameter.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9757_STATUS_AD
        {
            public int bNotEmpty;
            public int bHalf;
            public int bDynamic_Overflow;
            public int bStatic_Overflow;
            public int bTriggerFlag;
        }

        /// <summary>
        /// 66 ints, 264 bytes: iCurSegmentID at offset 0, bSegmentSts0 to bSegmentSts63 at offsets
        /// 4 to 256, and bBufferOverflow at 260.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9757_STATUS_DMA
        {
            public int iCurSegmentID;
            /// <summary>
            /// There is no indexer, so code that looks up a segment status by a number such as
            /// iCurSegmentID must map it to the named field itself, e.g. 5 to bSegmentSts5.
            /// </summary>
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

        /// <summary>
        /// No CallingConvention is given, so every import here uses the platform default, which is
        /// stdcall on 32-bit Windows.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern IntPtr PCIE9757_CreateDevice(int DeviceLgcID);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_GetDeviceCount(IntPtr hDevice);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ListDeviceDlg(IntPtr hDevice);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReleaseDevice(IntPtr hDevice);

        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// Blittable structs passed by ref are pinned and handed over as a pointer, so the native
        /// side reads and may overwrite the caller's struct in place.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_InitDeviceProAD(IntPtr hDevice, ref PCIE9757_PARA_AD pADPara);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StartDeviceProAD(IntPtr hDevice);
        /// <summary>
        /// The int[] is pinned only during the call and passed as a pointer to its first element;
        /// nRetSizeWords is written back through ref when the call returns.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReadDeviceProAD_Npt(IntPtr hDevice, int[] ADBuffer, int nReadSizeWords, ref int nRetSizeWords);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_GetDevStatusProAD(IntPtr hDevice, ref PCIE9757_STATUS_AD pADStatus);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReadDeviceProAD_Half(IntPtr hDevice, int[] ADBuffer, int nReadSizeWords, ref int nRetSizeWords);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StopDeviceProAD(IntPtr hDevice);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReleaseDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// hEvent is an IntPtr, the same type PCIE9757_CreateSystemEvent returns; nFifoHalfLength
        /// is unsigned, unlike the int size parameters elsewhere.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_InitDeviceIntAD(IntPtr hDevice, IntPtr hEvent, uint nFifoHalfLength, ref PCIE9757_PARA_AD pPara);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StartDeviceIntAD(IntPtr hDevice);
        /// <summary>
        /// Unlike the ProAD reads, the buffer is a single ref int, so an array is passed as ref
        /// arr[0], which hands over the address of its start for the length of the call only. The
        /// return type is uint rather than int.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern uint PCIE9757_ReadDeviceIntAD(IntPtr hDevice, ref int pADBuffer, int nReadSizeWords, ref int nRetSizeWords);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StopDeviceIntAD(IntPtr hDevice);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReleaseDeviceIntAD(IntPtr hDevice);

        /// <summary>
        /// Same buffer passing as PCIE9757_ReadDeviceIntAD: ref int gives the address of one int,
        /// so an array goes in as ref arr[0], pinned only for this call.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, ref int ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCIE9757_PARA_AD pADPara);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StartDeviceDmaAD(IntPtr hDevice);
        /// <summary>
        /// Fills the 264-byte PCIE9757_STATUS_DMA in place through ref.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_GetDevStatusDmaAD(IntPtr hDevice, ref PCIE9757_STATUS_DMA pDMAStatus);

        /// <summary>
        /// iClrBufferID is a plain int segment number; the status struct has fields for numbers 0
        /// to 63.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_StopDeviceDmaAD(IntPtr hDevice);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReleaseDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// All three take the parameter struct by ref, so the same 80-byte PCIE9757_PARA_AD is
        /// passed out and may be read back in place.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_SaveParaAD(IntPtr hDevice, ref PCIE9757_PARA_AD pADPara);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_LoadParaAD(IntPtr hDevice, ref PCIE9757_PARA_AD pADPara);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ResetParaAD(IntPtr hDevice, ref PCIE9757_PARA_AD pADPara);


        /// <summary>
        /// C# long is always 64 bits, so each array element is 8 bytes wide whatever the process
        /// bitness; the array is pinned during the call.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_GetDeviceBar(IntPtr hDevice, long[] pbPCIBar);

        /// <summary>
        /// Register writes are addressed by a 64-bit linear address plus an unsigned byte offset;
        /// the write width follows the value type, byte, UInt16 or UInt32.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WriteRegisterByte(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes, byte Value);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WriteRegisterWord(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes, UInt16 Value);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WriteRegisterULong(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes, UInt32 Value);

        /// <summary>
        /// The read variants return the register value directly instead of an int status.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern byte PCIE9757_ReadRegisterByte(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes);
        [DllImport("PCIE9757_32.DLL")]
        public static extern UInt16 PCIE9757_ReadRegisterWord(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes);
        [DllImport("PCIE9757_32.DLL")]
        public static extern UInt32 PCIE9757_ReadRegisterULong(IntPtr hDevice, long pbLinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// Port calls take only a 64-bit port value, with no separate offset.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WritePortByte(IntPtr hDevice, long pPort, byte Value);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WritePortWord(IntPtr hDevice, long pPort, UInt16 Value);
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_WritePortULong(IntPtr hDevice, long pPort, UInt32 Value);

        [DllImport("PCIE9757_32.DLL")]
        public static extern byte PCIE9757_ReadPortByte(IntPtr hDevice, long pPort);
        [DllImport("PCIE9757_32.DLL")]
        public static extern UInt16 PCIE9757_ReadPortWord(IntPtr hDevice, long pPort);
        [DllImport("PCIE9757_32.DLL")]
        public static extern UInt32 PCIE9757_ReadPortULong(IntPtr hDevice, long pPort);

        /// <summary>
        /// Returns an IntPtr of the kind taken by hEvent and hDmaEvent in the IntAD and DmaAD Init
        /// calls.
        /// </summary>
        [DllImport("PCIE9757_32.DLL")]
        public static extern IntPtr PCIE9757_CreateSystemEvent();
        [DllImport("PCIE9757_32.DLL")]
        public static extern int PCIE9757_ReleaseSystemEvent(IntPtr hEvent);
    }

    /// <summary>
    /// A separate native library from PCIE9757_32.DLL, sharing the PCIE9757_PARA_AD struct declared
    /// above.
    /// </summary>
    public class BufferCtrl
    {
        /// <summary>
        /// An Int32[,] is stored row-major as one contiguous block, so it is passed as a single
        /// pointer. The other parameters repeat those of PCIE9757_InitDeviceDmaAD in the same
        /// order.
        /// </summary>
        [DllImport("BufferCtrl_32.DLL")]
        public static extern int BufferCtrl_SetBufferAddr(IntPtr hDevice, IntPtr hDmaEvent, Int32[,] InBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref Sys.PCIE9757.PCIE9757_PARA_AD pADPara);
    }
}
