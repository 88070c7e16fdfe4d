/*
 * Declares the managed entry points and memory layouts for two native libraries that drive a
 * PCIE9757 acquisition device. BufferCtrl exposes one buffer-setup call, and PCIE9757 holds the
 * structs, the integer code constants and the remaining native functions. Every method is a static
 * extern whose body lives in a DLL, so nothing on the managed side checks arguments, validates
 * codes or keeps state between calls. PCIE9757_CreateDevice and PCIE9757_CreateSystemEvent are the
 * only calls that return an IntPtr, and that is the type the hDevice, hEvent and hDmaEvent
 * parameters take. One PCIE9757_PARA_AD struct type is shared by the init, save, load, reset and
 * BufferCtrl calls.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Holds only the buffer-setup import, which lives in a separate native library from PCIE9757
    /// but uses PCIE9757.PCIE9757_PARA_AD, so a change to that struct's layout alters what both
    /// libraries receive.
    /// </summary>
    public class BufferCtrl
    {
        /// <summary>
        /// InBuffer is a rectangular int array, which marshals as one contiguous row-major block:
        /// for int[4, 1024], row 1 begins at element 1024 and the native side sees 4096 consecutive
        /// ints. Because int is blittable, the array is pinned and passed by address for the
        /// duration of the call, and [In, Out] makes native writes visible in the caller's array.
        /// </summary>
        [DllImport("BufferCtrl_64.DLL", ExactSpelling = false, EntryPoint = "BufferCtrl_SetBufferAddr")]
        public static extern int BufferCtrl_SetBufferAddr(IntPtr hDevice, IntPtr hDmaEvent, [In, Out] int[,] InBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, [In, Out] ref PCIE9757.PCIE9757_PARA_AD pADPara);
    }

    /// <summary>
    /// Every member is a constant, a nested struct or a static extern, so callers use it as
    /// PCIE9757.Name without creating an instance.
    /// </summary>
    public class PCIE9757
    {
        /// <summary>
        /// Sequential layout keeps declaration order in memory: twenty 4-byte ints, 80 bytes in
        /// all. The native side sees each field only by its byte offset, so reordering, inserting
        /// or retyping a field moves every field after it.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9757_PARA_AD
        {
            /// <summary>
            /// Numbered fields in place of an array keep the struct blittable with no MarshalAs
            /// sizing; the four channel fields sit at offsets 0, 4, 8 and 12.
            /// </summary>
            public int bChannelArray0;
            public int bChannelArray1;
            public int bChannelArray2;
            public int bChannelArray3;
            /// <summary>
            /// InputRange0..3 occupy offsets 16 to 28. The PCIE9757_INPUT_* constants are plain
            /// ints, so the compiler accepts any int here.
            /// </summary>
            public int InputRange0;
            public int InputRange1;
            public int InputRange2;
            public int InputRange3;
            /// <summary>
            /// Gains0..3 sit at offsets 32 to 44, for example Gains2 at 32 + 2 × 4 = 40.
            /// </summary>
            public int Gains0;
            public int Gains1;
            public int Gains2;
            public int Gains3;
            /// <summary>
            /// Twelve per-channel ints come before this field, so Frequency sits at 12 × 4 = 48,
            /// and each following field is 4 bytes further on.
            /// </summary>
            public int Frequency;
            public int TriggerMode;
            public int TriggerSource;
            public int TriggerType;
            public int TriggerDir;
            public int TrigLevelVolt;
            public int TrigWindow;
            /// <summary>
            /// Last field, at offset 19 × 4 = 76; a field added after it grows the struct past 80
            /// bytes.
            /// </summary>
            public int ClockSource;
        }

        /// <summary>
        /// Five ints, 20 bytes, filled through the ref parameter of PCIE9757_GetDevStatusProAD. The
        /// b-prefixed fields are plain ints, so the caller gets whatever 32-bit value the native
        /// code writes, with no conversion to bool.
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
        /// One leading int, sixty-four per-segment ints and one trailing int give 66 × 4 = 264
        /// bytes. The number of segment fields equals MAX_SEGMENT_COUNT, so the two must change
        /// together.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9757_STATUS_DMA
        {
            public int iCurSegmentID;
            /// <summary>
            /// Segment n's status lives at offset 4 + 4n, which puts bSegmentSts0 at 4 and
            /// bSegmentSts63 at 256. These numbered fields cannot be indexed, so reading segment n
            /// from a variable needs a switch or a pointer offset.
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
            /// <summary>
            /// Follows the last segment slot at offset 260, so it shifts if the segment count
            /// changes.
            /// </summary>
            public int bBufferOverflow;
        }

        /// <summary>
        /// Input-range codes run from 0 to 4 with no gaps.
        /// </summary>
        public const int PCIE9757_INPUT_N10000_P10000mV = 0;
        public const int PCIE9757_INPUT_N5000_P5000mV = 1;
        public const int PCIE9757_INPUT_N2500_P2500mV = 2;
        public const int PCIE9757_INPUT_0_P10000mV = 3;
        public const int PCIE9757_INPUT_0_P5000mV = 4;

        /// <summary>
        /// Each gain code is the power of two in its name: 1 = 2^0 gives 0, and 8 = 2^3 gives 3.
        /// </summary>
        public const int PCIE9757_GAINS_1MULT = 0;
        public const int PCIE9757_GAINS_2MULT = 1;
        public const int PCIE9757_GAINS_4MULT = 2;
        public const int PCIE9757_GAINS_8MULT = 3;

        /// <summary>
        /// The trigger mode, source, type and direction groups each restart at 0, so a value of 1
        /// has a different meaning in each field; only the field that holds the value tells which
        /// group applies.
        /// </summary>
        public const int PCIE9757_TRIGMODE_SOFT = 0;
        public const int PCIE9757_TRIGMODE_POST = 1;

        public const int PCIE9757_TRIGSRC_ATR = 0;
        public const int PCIE9757_TRIGSRC_DTR = 1;
        public const int PCIE9757_TRIGSRC_PCI_TRIG0 = 2;

        public const int PCIE9757_TRIGTYPE_EDGE = 0;
        public const int PCIE9757_TRIGTYPE_PULSE = 1;

        public const int PCIE9757_TRIGDIR_NEGATIVE = 0;
        public const int PCIE9757_TRIGDIR_POSITIVE = 1;
        public const int PCIE9757_TRIGDIR_POSIT_NEGAT = 2;

        public const int PCIE9757_CLOCKSRC_IN = 0;
        public const int PCIE9757_CLOCKSRC_OUT = 1;

        /// <summary>
        /// Equals the sixty-four bSegmentSts fields of PCIE9757_STATUS_DMA, numbered 0 through 63.
        /// </summary>
        public const int MAX_SEGMENT_COUNT = 64;

        /// <summary>
        /// The FIFO lengths double at each step, from 1024 = 2^10 up to 32768 = 2^15, so halving
        /// one gives the next smaller constant, for example 4096 / 2 = 2048.
        /// </summary>
        public const int FIFO_IDT7202_LENGTH = 1024;
        public const int FIFO_IDT7203_LENGTH = 2048;
        public const int FIFO_IDT7204_LENGTH = 4096;
        public const int FIFO_IDT7205_LENGTH = 8192;
        public const int FIFO_IDT7206_LENGTH = 16384;
        public const int FIFO_IDT7207_LENGTH = 32768;

        public const int PCIE9757_REG_MEM_PLXCHIP = 0;

        /// <summary>
        /// Every import here uses ExactSpelling = false with the default Ansi character set, so if
        /// the plain entry name is missing the runtime also tries that name with an A suffix. Each
        /// DLL is loaded on its first call, so a missing library or entry point raises
        /// DllNotFoundException or EntryPointNotFoundException at that moment rather than at
        /// startup.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_CreateDevice")]
        public static extern IntPtr PCIE9757_CreateDevice(int DeviceLgcID);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_GetDeviceCount")]
        public static extern int PCIE9757_GetDeviceCount(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ListDeviceDlg")]
        public static extern int PCIE9757_ListDeviceDlg(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReleaseDevice")]
        public static extern int PCIE9757_ReleaseDevice(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ADCalibration")]
        public static extern int PCIE9757_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// The struct is blittable and passed by reference, so the native code works on the
        /// caller's variable directly and its fields may hold different values after the call.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_InitDeviceProAD")]
        public static extern int PCIE9757_InitDeviceProAD(IntPtr hDevice, [In, Out] ref PCIE9757_PARA_AD pADPara);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StartDeviceProAD")]
        public static extern int PCIE9757_StartDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// ADBuffer is pinned for the call, so native writes go straight into the caller's array.
        /// nReadSizeWords is passed by value, while nRetSizeWords is passed by reference so the
        /// native code can write a count back into the caller's variable.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadDeviceProAD_Npt")]
        public static extern int PCIE9757_ReadDeviceProAD_Npt(IntPtr hDevice, [In, Out] int[] ADBuffer, int nReadSizeWords, [In, Out] ref int nRetSizeWords);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_GetDevStatusProAD")]
        public static extern int PCIE9757_GetDevStatusProAD(IntPtr hDevice, [In, Out] ref PCIE9757_STATUS_AD pADStatus);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadDeviceProAD_Half")]
        public static extern int PCIE9757_ReadDeviceProAD_Half(IntPtr hDevice, [In, Out] int[] ADBuffer, int nReadSizeWords, [In, Out] ref int nRetSizeWords);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StopDeviceProAD")]
        public static extern int PCIE9757_StopDeviceProAD(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReleaseDeviceProAD")]
        public static extern int PCIE9757_ReleaseDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// hEvent is an IntPtr, the type PCIE9757_CreateSystemEvent returns, and the FIFO half
        /// length goes as an unsigned uint.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_InitDeviceIntAD")]
        public static extern int PCIE9757_InitDeviceIntAD(IntPtr hDevice, IntPtr hEvent, uint nFifoHalfLength, [In, Out] ref PCIE9757_PARA_AD pPara);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StartDeviceIntAD")]
        public static extern int PCIE9757_StartDeviceIntAD(IntPtr hDevice);

        /// <summary>
        /// Passing ref int sends the address of one int, so passing ref arr[0] of an int array
        /// gives the native code a pointer to the array's pinned storage. Unlike the other reads,
        /// this call returns uint rather than int.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadDeviceIntAD")]
        public static extern uint PCIE9757_ReadDeviceIntAD(IntPtr hDevice, [In, Out] ref int pADBuffer, int nReadSizeWords, [In, Out] ref int nRetSizeWords);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StopDeviceIntAD")]
        public static extern int PCIE9757_StopDeviceIntAD(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReleaseDeviceIntAD")]
        public static extern int PCIE9757_ReleaseDeviceIntAD(IntPtr hDevice);

        /// <summary>
        /// The parameters match BufferCtrl_SetBufferAddr one for one, except that the buffer here
        /// goes as ref int (a single address) instead of int[,].
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_InitDeviceDmaAD")]
        public static extern int PCIE9757_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, ref int ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, [In, Out] ref PCIE9757_PARA_AD pADPara);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StartDeviceDmaAD")]
        public static extern int PCIE9757_StartDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// The 264-byte status struct is passed by reference, so native writes land in the caller's
        /// variable.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_GetDevStatusDmaAD")]
        public static extern int PCIE9757_GetDevStatusDmaAD(IntPtr hDevice, [In, Out] ref PCIE9757_STATUS_DMA pDMAStatus);

        /// <summary>
        /// Takes a plain int segment ID; the DMA status struct has slots for IDs 0 through 63.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_SetDevStatusDmaAD")]
        public static extern int PCIE9757_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_StopDeviceDmaAD")]
        public static extern int PCIE9757_StopDeviceDmaAD(IntPtr hDevice);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReleaseDeviceDmaAD")]
        public static extern int PCIE9757_ReleaseDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// Save, load and reset each take the parameter struct by reference with [In, Out], so each
        /// call can read the caller's fields and write back into them.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_SaveParaAD")]
        public static extern int PCIE9757_SaveParaAD(IntPtr hDevice, [In, Out] ref PCIE9757_PARA_AD pADPara);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_LoadParaAD")]
        public static extern int PCIE9757_LoadParaAD(IntPtr hDevice, [In, Out] ref PCIE9757_PARA_AD pADPara);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ResetParaAD")]
        public static extern int PCIE9757_ResetParaAD(IntPtr hDevice, [In, Out] ref PCIE9757_PARA_AD pADPara);

        /// <summary>
        /// pbPCIBar holds 64-bit long entries, the same type as pbLinearAddr in the register calls,
        /// so an entry can be passed along without conversion.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_GetDeviceBar")]
        public static extern int PCIE9757_GetDeviceBar(IntPtr hDevice, [In, Out] long[] pbPCIBar);

        /// <summary>
        /// The value type sets the register write width: byte for 8 bits, ushort for 16 and uint
        /// for 32. The ULong variant therefore carries 32 bits, and OffsetBytes is an unsigned byte
        /// offset added to pbLinearAddr.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WriteRegisterByte")]
        public static extern int PCIE9757_WriteRegisterByte(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, byte Value);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WriteRegisterWord")]
        public static extern int PCIE9757_WriteRegisterWord(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, ushort Value);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WriteRegisterULong")]
        public static extern int PCIE9757_WriteRegisterULong(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, uint Value);

        /// <summary>
        /// Register reads mirror the writes, with the return type setting the width.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadRegisterByte")]
        public static extern byte PCIE9757_ReadRegisterByte(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadRegisterWord")]
        public static extern ushort PCIE9757_ReadRegisterWord(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadRegisterULong")]
        public static extern uint PCIE9757_ReadRegisterULong(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        /// <summary>
        /// Port calls take a single 64-bit port address and no separate offset, unlike the
        /// base-plus-offset pair used by the register calls.
        /// </summary>
        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WritePortByte")]
        public static extern int PCIE9757_WritePortByte(IntPtr hDevice, long pPort, byte Value);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WritePortWord")]
        public static extern int PCIE9757_WritePortWord(IntPtr hDevice, long pPort, ushort Value);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_WritePortULong")]
        public static extern int PCIE9757_WritePortULong(IntPtr hDevice, long pPort, uint Value);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadPortByte")]
        public static extern byte PCIE9757_ReadPortByte(IntPtr hDevice, long pPort);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadPortWord")]
        public static extern ushort PCIE9757_ReadPortWord(IntPtr hDevice, long pPort);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReadPortULong")]
        public static extern uint PCIE9757_ReadPortULong(IntPtr hDevice, long pPort);

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_CreateSystemEvent")]
        public static extern IntPtr PCIE9757_CreateSystemEvent();

        [DllImport("PCIE9757_64.DLL", ExactSpelling = false, EntryPoint = "PCIE9757_ReleaseSystemEvent")]
        public static extern int PCIE9757_ReleaseSystemEvent(IntPtr hEvent);
    }
}
