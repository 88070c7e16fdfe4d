/*
 * Declares P/Invoke bindings to a native acquisition-card library: integer option codes, stdcall
 * entry points and two structs passed by reference. A caller gets an IntPtr handle from one of the
 * create functions and passes it as the first argument to the device calls, ending with
 * PCI8504B_ReleaseDevice. AD settings go into PCI8504B_PARA_AD, and status comes back in
 * PCI8504B_STATUS_AD. The class keeps no state of its own, so handle lifetime and call order are
 * left to the caller.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Only constants, static externs and nested structs live here, so callers use it through the
    /// type name and never need an instance.
    /// </summary>
    public class PCI8504B
    {
        /// <summary>
        /// Option codes are plain int constants rather than enums, and the groups reuse the same
        /// small values, so the compiler cannot stop a code from one group being stored in a field
        /// meant for another; for example 1 here also equals PCI8504B_COUPLING_DC and
        /// PCI8504B_TRIGMODE_POST.
        /// </summary>
        public const int PCI8504B_INPUT_N1000_P1000mV = 0;
        public const int PCI8504B_INPUT_N5000_P5000mV = 1;

        public const int PCI8504B_COUPLING_AC = 0;
        public const int PCI8504B_COUPLING_DC = 1;

        public const int PCI8504B_TRIGMODE_MIDL = 0;
        public const int PCI8504B_TRIGMODE_POST = 1;
        public const int PCI8504B_TRIGMODE_PRE = 2;
        public const int PCI8504B_TRIGMODE_DELAY = 3;

        public const int PCI8504B_ATRTRIG_CH0 = 0;
        public const int PCI8504B_ATRTRIG_CH1 = 1;
        public const int PCI8504B_ATRTRIG_CH2 = 2;
        public const int PCI8504B_ATRTRIG_CH3 = 3;

        public const int PCI8504B_TRIGMODE_SOFT = 0;
        public const int PCI8504B_TRIGSRC_DTR = 1;
        public const int PCI8504B_TRIGSRC_ATR = 2;
        public const int PCI8504B_TRIGSRC_TRIGGER = 3;

        public const int PCI8504B_TRIGDIR_NEGATIVE = 0;
        public const int PCI8504B_TRIGDIR_POSITIVE = 1;
        public const int PCI8504B_TRIGDIR_NEGAT_POSIT = 2;

        public const int PCI8504B_CLOCKSRC_IN = 0;
        public const int PCI8504B_CLOKCSRC_10M = 1;
        public const int PCI8504B_CLOCKSRC_OUT = 2;

        /// <summary>
        /// Eight codes in sequence, 0 through 7, one per numbered name.
        /// </summary>
        public const int PCI8504B_STS_TRIGGER0 = 0;
        public const int PCI8504B_STS_TRIGGER1 = 1;
        public const int PCI8504B_STS_TRIGGER2 = 2;
        public const int PCI8504B_STS_TRIGGER3 = 3;
        public const int PCI8504B_STS_TRIGGER4 = 4;
        public const int PCI8504B_STS_TRIGGER5 = 5;
        public const int PCI8504B_STS_TRIGGER6 = 6;
        public const int PCI8504B_STS_TRIGGER7 = 7;

        /// <summary>
        /// Every import names the same DLL and uses StdCall. A bool return is marshalled by default
        /// as a 4-byte Win32 BOOL, so any nonzero native result reads as true.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern IntPtr PCI8504B_CreateDevice(int DeviceID);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern IntPtr PCI8504B_CreateDeviceEx(int DevicePhysID);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern int PCI8504B_GetDeviceCount(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_SetDevicePhysID(IntPtr hDevice, int DevicePhysID);
        /// <summary>
        /// Both ids are passed by ref for the native side to write, and C# requires them to be
        /// assigned before the call.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ListDeviceDlg(IntPtr hDevice);

        /// <summary>
        /// The handle is a bare IntPtr with no SafeHandle or finalizer around it, so nothing frees
        /// it automatically; callers must make this call themselves.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ReleaseDevice(IntPtr hDevice);

        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_GetDDR2Length(IntPtr hDevice, ref uint ulDDR2Length);

        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ADCalibration(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_InitDeviceAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_StartDeviceAD(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_SetDeviceTrigAD(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_GetDevStatusAD(IntPtr hDevice, ref PCI8504B_STATUS_AD pADStatus);
        /// <summary>
        /// Sizes are counted in words, one per ushort element. Use nRetSizeWords, not the array
        /// length, to know how many entries the call filled.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ReadDeviceAD(IntPtr hDevice, ushort [] pADBuffer, uint nReadSizeWords, ref int nRetSizeWords);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_StopDeviceAD(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ReleaseDeviceAD(IntPtr hDevice);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_SaveParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);
        /// <summary>
        /// Passing by ref lets the native side write loaded values back into the caller's struct;
        /// PCI8504B_SaveParaAD and PCI8504B_ResetParaAD use the same signature.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_LoadParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ResetParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);


        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_GetDeviceBar(IntPtr hDevice, ref uint pulPCIBar);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

        /// <summary>
        /// Register writes return a success flag, but the ReadRegister functions return the value
        /// directly, so a read gives no separate indication of failure.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern byte PCI8504B_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern ushort PCI8504B_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern uint PCI8504B_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        /// <summary>
        /// Port access mirrors the register functions in shape: byte, word and ulong widths, with
        /// the offset parameter named offserBytes.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WritePortByte(IntPtr hDevice, uint nPort, uint offserBytes, byte Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WritePortWord(IntPtr hDevice, uint nPort, uint offserBytes, ushort Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_WritePortULong(IntPtr hDevice, uint nPort, uint offserBytes, uint Value);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern byte PCI8504B_ReadPortByte(IntPtr hDevice, uint nPort, uint offserBytes);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern ushort PCI8504B_ReadPortWord(IntPtr hDevice, uint nPort, uint offserBytes);
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern uint PCI8504B_ReadPortULong(IntPtr hDevice, uint nPort, uint offserBytes);

        /// <summary>
        /// The event handle is a separate IntPtr, freed through PCI8504B_ReleaseSystemEvent rather
        /// than PCI8504B_ReleaseDevice.
        /// </summary>
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern IntPtr PCI8504B_CreateSystemEvent();
        [DllImport("PCI8504B_64.DLL", CallingConvention = CallingConvention.StdCall)]
        public static extern bool PCI8504B_ReleaseSystemEvent(IntPtr hEvent);

        //Some user defined type.
        public struct PCI8504B_PARA_AD
        {
            /// <summary>
            /// No StructLayout attribute is given, and a C# struct then defaults to sequential
            /// layout; every field is an int, so the struct is blittable and matches a native block
            /// of consecutive 32-bit values.
            /// </summary>
            public int Frequency;
            /// <summary>
            /// One enable field per channel, 0 to 3, held as int rather than bool. Separate fields
            /// keep the layout flat without needing a MarshalAs fixed array.
            /// </summary>
            public int bChannelArray0;
            public int bChannelArray1;
            public int bChannelArray2;
            public int bChannelArray3;
                   
            /// <summary>
            /// Named to pair with the PCI8504B_INPUT_ constants; as ints, any value can be stored,
            /// including ones outside those codes.
            /// </summary>
            public int InputRange0;
            public int InputRange1;
            public int InputRange2;
            public int InputRange3;
                   
            public int CouplingType0;
            public int CouplingType1;
            public int CouplingType2;
            public int CouplingType3;
                     
            public int M_Length;
            public int N_Length;

            public int TriggerMode;
            public int ATRTriggerChannel;
            public int TriggerSource;
            public int TriggerDir;
            /// <summary>
            /// Held as an int, so only whole-number levels can be set through this field.
            /// </summary>
            public int TrigLevelVolt;
            public int TrigCount;
            public int ClockSource;
            public int bMasterEn;
            public int SyncTrigSignal;
        }
        /// <summary>
        /// Five int fields, 20 bytes in declared order, filled by PCI8504B_GetDevStatusAD through
        /// its ref parameter.
        /// </summary>
        public struct PCI8504B_STATUS_AD
        {
            /// <summary>
            /// The flags are ints, not bools, so testing them against zero covers any nonzero value
            /// the native side writes.
            /// </summary>
            public int bADEanble;
            public int bTrigger;
            public int bComplete;
            public int bAheadTrig;
            public int lCanReadPoint;
        }
    }
       
}
