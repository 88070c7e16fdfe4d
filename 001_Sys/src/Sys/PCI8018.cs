/*
 * Declares the managed signatures for the functions exported by PCI8018_32.DLL, along with the
 * constant codes and structures those functions exchange, so the rest of the program drives the
 * A/D board through static calls on this class. A handle returned by PCI8018_CreateDevice or
 * PCI8018_CreateDeviceEx is passed as hDevice to every device call. The A/D calls come in three
 * groups named ProAD, IntAD and DmaAD, and each group has its own Init, Start, read or status,
 * Stop and Release entry points. The structures are copied across the boundary field by field, in
 * declaration order. File objects, system events and threads each have their own handles and
 * release calls.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;

namespace Sys
{
    public class PCI8018
    {
        //  Channel gains of programmable-gain amplifier
        public const int PCI8018_GAINS_1MULT = 0;
        /// <summary>
        /// The gain codes run from 0 to 3. A Gains field holds the code, not the multiplier, so the
        /// amplifier step named 8MULT is written as 3.
        /// </summary>
        public const int PCI8018_GAINS_2MULT = 1;
        public const int PCI8018_GAINS_4MULT = 2;
        public const int PCI8018_GAINS_8MULT = 3;

        //  Trigger modes
        public const int PCI8018_TRIGMODE_SOFT = 0;
        /// <summary>
        /// These values go in PCI8018_PARA_AD.TriggerMode. SOFT is 0, so a zero-initialized
        /// parameter struct selects it.
        /// </summary>
        public const int PCI8018_TRIGMODE_POST = 1;

        // Trigger sources
        public const int PCI8018_TRIGSRC_ATR = 0;
        /// <summary>
        /// These values go in TriggerSource. A default PCI8018_PARA_AD holds 0 here and so selects
        /// ATR.
        /// </summary>
        public const int PCI8018_TRIGSRC_DTR = 1;


        /// <summary>
        /// These values go in the TriggerType field.
        /// </summary>
        public const int PCI8018_TRIGTYPE_EDGE = 0;
        public const int PCI8018_TRIGTYPE_PULSE = 1;

        /// <summary>
        /// These values go in TriggerDir. POSIT_NEGAT takes the third code, 2, and a
        /// zero-initialized struct selects NEGATIVE.
        /// </summary>
        public const int PCI8018_TRIGDIR_NEGATIVE = 0;
        public const int PCI8018_TRIGDIR_POSITIVE = 1;
        public const int PCI8018_TRIGDIR_POSIT_NEGAT = 2;

        //  A/D clock sources
        public const int PCI8018_CLOCKSRC_IN = 0;
        /// <summary>
        /// These values go in ClockSource. IN is 0, which is the value a default struct holds.
        /// </summary>
        public const int PCI8018_CLOCKSRC_OUT = 1;


        //  Structures Definition
        public struct PCI8018_PARA_AD
        {
            // Analogy input channel array
            public int bChannelArray0;
            /// <summary>
            /// A C# struct is laid out sequentially by default, so the field order here is the
            /// native layout: 16 channel ints, 16 gain ints, then 9 settings, for 41 ints or 164
            /// bytes. Moving, inserting or retyping a field shifts every later field, and the
            /// native side would then read the wrong values.
            /// </summary>
            public int bChannelArray1;
            /// <summary>
            /// Separate numbered fields keep the struct blittable. An int[] field would be a
            /// reference and would not be laid out inline.
            /// </summary>
            public int bChannelArray2;
            public int bChannelArray3;
            public int bChannelArray4;
            public int bChannelArray5;
            public int bChannelArray6;
            public int bChannelArray7;
            public int bChannelArray8;
            public int bChannelArray9;
            public int bChannelArray10;
            public int bChannelArray11;
            public int bChannelArray12;
            public int bChannelArray13;
            public int bChannelArray14;
            public int bChannelArray15;

            // Channel gains of programmable-gain amplifier
            public int Gains0;
            /// <summary>
            /// Gains0 to Gains15 hold the 0 to 3 codes of the PCI8018_GAINS_ constants.
            /// </summary>
            public int Gains1;
            public int Gains2;
            public int Gains3;
            public int Gains4;
            public int Gains5;
            public int Gains6;
            public int Gains7;
            public int Gains8;
            public int Gains9;
            public int Gains10;
            public int Gains11;
            public int Gains12;
            public int Gains13;
            public int Gains14;
            public int Gains15;

            // A/D frequency
            public int Frequency;
            /// <summary>
            /// TriggerMode, TriggerSource, TriggerType, TriggerDir and ClockSource each take the
            /// codes of the matching constant group above.
            /// </summary>
            public int TriggerMode;
            public int TriggerSource;
            public int TriggerType;
            public int TriggerDir;
            public int TrigLevelVolt;
            public int TrigWindow;
            public int ClockSource;
            public int bClockOutput;
        };

        /// <summary>
        /// PCI8018_GetDevStatusProAD fills these three ints, 12 bytes in all. Using int rather than
        /// bool keeps the struct blittable, because a bool field would have to be marshaled to a
        /// 4-byte value.
        /// </summary>
        public struct PCI8018_STATUS_AD
        {
            public int bNotEmpty;
            public int bHalf;
            public int bOverflow;
        };

        /// <summary>
        /// PCI8018_GetDevStatusDmaAD fills this struct: one current-segment int, then 64 segment
        /// ints, then bBufferOverflow, for 66 ints or 264 bytes. bBufferOverflow follows
        /// bSegmentSts63, so the segment fields must stay exactly 64 for it to line up.
        /// </summary>
        public struct PCI8018_STATUS_DMA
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
        };

        /// <summary>
        /// This equals the number of bSegmentSts fields in PCI8018_STATUS_DMA, so the status struct
        /// has a slot for at most this many segments.
        /// </summary>
        public const int MAX_SEGMENT_COUNT = 64;

        // Constants used for file creating and opening
        public const int PCI8018_modeRead = 0x0000;
        /// <summary>
        /// The access modes use values 0 to 2, while Create and Text each sit in a separate bit, so
        /// either can be OR-ed with an access mode. For example, modeCreate | modeWrite is 0x1001.
        /// </summary>
        public const int PCI8018_modeWrite = 0x0001;
        public const int PCI8018_modeReadWrite = 0x0002;
        public const int PCI8018_modeCreate = 0x1000;
        public const int PCI8018_typeText = 0x4000; // file type flags

        /// <summary>
        /// These lengths double at each step, from 1024 up to 32768.
        /// </summary>
        private const Int64 FIFO_IDT7202_LENGTH = 1024;
        private const Int64 FIFO_IDT7203_LENGTH = 2048;
        private const Int64 FIFO_IDT7204_LENGTH = 4096;
        private const Int64 FIFO_IDT7205_LENGTH = 8192;
        private const Int64 FIFO_IDT7206_LENGTH = 16384;
        private const Int64 FIFO_IDT7207_LENGTH = 32768;
        private const Int64 PCI8018_REG_MEM_PLXCHIP = 0;

        [DllImport("PCI8018_32.DLL", EntryPoint = "PCI8018_CreateDevice")]
        public static extern IntPtr PCI8018_CreateDevice(int DeviceLgcID);

        [DllImport("PCI8018_32.DLL")]
        public static extern IntPtr PCI8018_CreateDeviceEx(int DevicePhysID);

        [DllImport("PCI8018_32.DLL")]
        public static extern int PCI8018_GetDeviceCount(IntPtr hDevice);

        /// <summary>
        /// The two ref ints pass addresses, so the native side can write both IDs into the caller's
        /// variables. The bool return is marshaled from a 4-byte Win32 BOOL, which is the DllImport
        /// default for bool.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ListDeviceDlg(IntPtr hDevice);

        /// <summary>
        /// This takes the same handle that CreateDevice returned. The IntPtr is not wrapped in a
        /// SafeHandle, so releasing it is left to the caller.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseDevice(IntPtr hDevice);

        // A/D	 interface functions
        [DllImport("PCI8018_32.DLL", EntryPoint = "PCI8018_InitDeviceProAD")]
        public static extern bool PCI8018_InitDeviceProAD(IntPtr hDevice, ref PCI8018_PARA_AD pADPara);

        /// <summary>
        /// InitDeviceProAD receives the PARA_AD struct by ref, that is, as a pointer to the
        /// caller's copy. Any value the native side writes there is visible after the call.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_StartDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// ADBuffer is a ref int, so pass a reference to the first element of an int array, such as
        /// ref buffer[0]. The native side gets only that address, so the array must hold at least
        /// nReadSizeWords entries. The number of words actually read comes back in nRetSizeWords.
        /// </summary>
        [DllImport("PCI8018_32.DLL",EntryPoint = "PCI8018_ReadDeviceProAD_Npt")]
        public static extern bool PCI8018_ReadDeviceProAD_Npt(IntPtr hDevice, ref int ADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        /// <summary>
        /// This fills the three PCI8018_STATUS_AD ints in place through the ref parameter.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDevStatusProAD(IntPtr hDevice, ref PCI8018_STATUS_AD pADStatus);

        /// <summary>
        /// This uses the same first-element buffer convention and word counts as
        /// PCI8018_ReadDeviceProAD_Npt.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReadDeviceProAD_Half(IntPtr hDevice, ref int ADBuffer,int nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_StopDeviceProAD(IntPtr hDevice);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseDeviceProAD(IntPtr hDevice);

        // A/D	 Interrupt functions
        [DllImport("PCI8018_32.DLL", EntryPoint = "PCI8018_InitDeviceIntAD")]
        public static extern bool PCI8018_InitDeviceIntAD(IntPtr hDevice, IntPtr hEvent, uint nFifoHalfLength, ref PCI8018_PARA_AD pPara);

        /// <summary>
        /// InitDeviceIntAD takes an event handle, such as one returned by
        /// PCI8018_CreateSystemEvent. That handle has its own release call,
        /// PCI8018_ReleaseSystemEvent.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_StartDeviceIntAD(IntPtr hDevice);

        /// <summary>
        /// pADBuffer follows the same first-element convention as the other read calls, with the
        /// count read returned in nRetSizeWords.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReadDeviceIntAD(IntPtr hDevice, ref int	pADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_StopDeviceIntAD(IntPtr hDevice);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseDeviceIntAD(IntPtr hDevice);

        // A/D	 DMA functions
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent,
        ref int	ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCI8018_PARA_AD pADPara);
        
        /// <summary>
        /// InitDeviceDmaAD takes a buffer address plus nReadSizeWords, nSegmentCount and
        /// nSegmentSizeWords. For example, 4 segments of 1024 words span 4 × 1024 = 4096 words.
        /// PCI8018_STATUS_DMA has status slots for up to 64 segments.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]        
        public static extern bool PCI8018_StartDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// This writes the current segment, the 64 segment ints and the overflow flag into the
        /// caller's PCI8018_STATUS_DMA.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDevStatusDmaAD(IntPtr hDevice, ref PCI8018_STATUS_DMA pDMAStatus);

        /// <summary>
        /// This takes a single segment ID per call, so clearing several segments needs one call
        /// each.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_StopDeviceDmaAD(IntPtr hDevice);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseDeviceDmaAD(IntPtr hDevice);
        
        // Get/Set A/D parameters functions

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_SaveParaAD(IntPtr hDevice, ref PCI8018_PARA_AD pADPara);

        /// <summary>
        /// Save, Load and Reset all take the parameter struct by ref, passing the caller's address
        /// so that values the native side writes land in that same variable.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_LoadParaAD(IntPtr hDevice, ref PCI8018_PARA_AD pADPara);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ResetParaAD(IntPtr hDevice, ref PCI8018_PARA_AD pADPara);

        // low-level driver functions
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDeviceAddr(IntPtr hDevice, ref uint LinearAddr, ref uint PhysAddr, int RegisterID);

        /// <summary>
        /// A uint[] is marshaled as a pointer to its first element. The signature carries no
        /// length, so only the caller sets the array size.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDeviceBar(IntPtr hDevice, uint[] pulPCIBar);

        /// <summary>
        /// Both version numbers come back through ref uint variables that the caller supplies.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

        /// <summary>
        /// The register calls address memory as LinearAddr plus OffsetBytes, and LinearAddr can
        /// come from PCI8018_GetDeviceAddr. The Byte, Word and ULong widths map to byte, ushort and
        /// uint.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]        
        public static extern bool PCI8018_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);

        /// <summary>
        /// The register read functions return the value itself rather than a bool, so their return
        /// carries no success flag.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern byte PCI8018_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCI8018_32.DLL")]
        public static extern ushort PCI8018_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCI8018_32.DLL")]
        public static extern uint PCI8018_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        /// <summary>
        /// The port calls take a port number instead of an address and offset, with the same 8, 16
        /// and 32-bit widths as the register calls.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WritePortByte(IntPtr hDevice, uint nPort, byte Value);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WritePortWord(IntPtr hDevice, uint nPort, ushort Value);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WritePortULong(IntPtr hDevice, uint nPort, uint Value);

        [DllImport("PCI8018_32.DLL")]
        public static extern byte PCI8018_ReadPortByte(IntPtr hDevice, uint nPort);

        [DllImport("PCI8018_32.DLL")]
        public static extern ushort PCI8018_ReadPortWord(IntPtr hDevice, uint nPort);

        [DllImport("PCI8018_32.DLL")]
        public static extern uint PCI8018_ReadPortULong(IntPtr hDevice, uint nPort);

        /// <summary>
        /// strFileName is marshaled as an ANSI string, the C# DllImport default. Mode takes the
        /// PCI8018_mode and PCI8018_type constants, combined with OR.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern IntPtr PCI8018_CreateFileObject(IntPtr hDevice, string strFileName, int Mode);

        /// <summary>
        /// File sizes are counted in bytes, while the A/D reads count words. An int buffer of n
        /// elements is 4 × n bytes, so 1024 ints are 4096 bytes.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_WriteFile(IntPtr hFileObject, ref int pDataBuffer, int nWriteSizeBytes);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReadFile(IntPtr hFileObject, ref int pDataBuffer, int nOffsetBytes, int nReadSizeBytes);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_SetFileOffset(IntPtr hFileObject, int nOffsetBytes);

        /// <summary>
        /// The length is returned as a uint, so no value above 4,294,967,295 bytes can be
        /// represented.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern uint PCI8018_GetFileLength(IntPtr hFileObject);

        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseFile(IntPtr hFileObject);

        /// <summary>
        /// strDiskName is passed as ANSI, and the byte count comes back as a 64-bit ulong.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern ulong PCI8018_GetDiskFreeBytes(string strDiskName);

        // Win32 system event functions
        [DllImport("PCI8018_32.DLL")]
        public static extern IntPtr PCI8018_CreateSystemEvent();

        /// <summary>
        /// This takes the handle returned by PCI8018_CreateSystemEvent.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_ReleaseSystemEvent(IntPtr hEvent);

        // thread functions
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_CreateVBThread(ref IntPtr hThread, IntPtr StartThread);

        /// <summary>
        /// CreateVBThread takes StartThread as a raw function pointer, such as one from
        /// Marshal.GetFunctionPointerForDelegate, and returns the thread handle through a ref
        /// IntPtr. The delegate behind the pointer must stay referenced while the thread runs, or
        /// the garbage collector can collect it.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_TerminateVBThread(IntPtr hThreadIntPtr);

        /// <summary>
        /// strParaName is marshaled as an ANSI string, and LoadParaInt takes a default value
        /// alongside the same kind of name.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_SaveParaInt(IntPtr hDevice, string strParaName, Int32 nValue);

        [DllImport("PCI8018_32.DLL")]
        public static extern uint PCI8018_LoadParaInt(IntPtr hDevice, string strParaName, Int32 nDefaultVal);

        /// <summary>
        /// Both strings go to the native side as ANSI. Unlike in LoadParaString, nothing is written
        /// back, so plain string parameters are enough here.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_SaveParaString(IntPtr hDevice, string strParaName, string strParaVal);

        /// <summary>
        /// strParaVal is a caller-allocated buffer that receives the loaded text; its capacity must
        /// be large enough for the stored value.
        /// </summary>
        [DllImport("PCI8018_32.DLL")]
        public static extern bool PCI8018_LoadParaString(IntPtr hDevice, string strParaName, StringBuilder strParaVal, string strDefaultVal);
    }
}
