/*
 * Declares managed entry points into the native PCI8504B_32.DLL, along with integer option codes
 * and the two fixed-layout records it exchanges. A create call yields an IntPtr device handle, and
 * every later device call except the system-event pair takes that handle as its first argument.
 * Settings reach the native side in a PCI8504B_PARA_AD passed by reference, and status comes back
 * in a PCI8504B_STATUS_AD. Sample data is copied into a UInt16 array owned by the caller. The
 * class holds no state of its own; all device state lives behind the handle.
 */
namespace Sys {
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Only constants, nested structs and static extern methods live here, so nothing needs an
    /// instance. Each DllImport EntryPoint repeats the method name, so a C# method can be renamed
    /// only if its EntryPoint string stays unchanged.
    /// </summary>
    public class PCI8504B {
        
        /// <summary>
        /// Range codes are plain int, as are the struct fields that carry them, so the compiler
        /// cannot keep an unlisted code out of InputRange0 through InputRange3.
        /// </summary>
        public const int PCI8504B_INPUT_N1000_P1000mV = 0;
        
        public const int PCI8504B_INPUT_N5000_P5000mV = 1;

        public const int PCI8504B_COUPLING_AC = 0;

        public const int PCI8504B_COUPLING_DC = 1;

        /// <summary>
        /// The trigger-mode codes 0 to 3 and the codes 0 to 3 further down overlap numerically, so
        /// a value placed in the wrong field still compiles and is passed on unchanged.
        /// </summary>
        public const int PCI8504B_TRIGMODE_MIDL = 0;

        public const int PCI8504B_TRIGMODE_POST = 1;

        public const int PCI8504B_TRIGMODE_PRE = 2;

        public const int PCI8504B_TRIGMODE_DELAY = 3;

        /// <summary>
        /// The four channel codes 0 to 3 line up with the suffixes 0 to 3 on the per-channel fields
        /// of PCI8504B_PARA_AD.
        /// </summary>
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
        /// These are eight consecutive codes from 0 to 7, and no method in this class takes or
        /// returns one of them directly.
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
        /// Without a StructLayout attribute a C# struct still defaults to sequential layout, so
        /// native code sees these fields in declaration order: 24 ints, 96 bytes, with no padding.
        /// Adding, removing or reordering a field shifts every later offset and puts the record out
        /// of step with what the DLL reads.
        /// </summary>
        public struct PCI8504B_PARA_AD {
            
            public int Frequency;

            /// <summary>
            /// Flag-like fields stay int so each is exactly four bytes and the struct remains
            /// blittable; a bool field would force marshaling conversion.
            /// </summary>
            public int bChannelArray0;

            public int bChannelArray1;

            public int bChannelArray2;

            public int bChannelArray3;
            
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

            public int TrigLevelVolt;

            public int TrigCount;
            
            public int ClockSource;
            
            public int bMasterEn;
            
            public int SyncTrigSignal;
        }
        
        /// <summary>
        /// The same sequential-layout rule applies here: five ints, 20 bytes. Because
        /// PCI8504B_GetDevStatusAD takes it by ref, the caller reads the results from its own
        /// variable after the call.
        /// </summary>
        public struct PCI8504B_STATUS_AD {
            
            public int bADEanble;
            
            public int bTrigger;
            
            public int bComplete;

            public int bAheadTrig;
            
            public int lCanReadPoint;
        }

        /// <summary>
        /// The returned IntPtr is the hDevice that every device method below expects. The class
        /// keeps no copy of it, so the caller must hold it and pass it to PCI8504B_ReleaseDevice.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_CreateDevice")]
        public static extern IntPtr PCI8504B_CreateDevice(int DeviceID);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_CreateDeviceEx")]
        public static extern IntPtr PCI8504B_CreateDeviceEx(int DevicePhysID);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDeviceCount")]
        public static extern int PCI8504B_GetDeviceCount(IntPtr hDevice);

        /// <summary>
        /// Default DllImport marshaling treats a bool result as a 4-byte Win32 BOOL, so any nonzero
        /// native value reads as true.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_SetDevicePhysID")]
        public static extern bool PCI8504B_SetDevicePhysID(IntPtr hDevice, int DevicePhysID);

        /// <summary>
        /// Both ids are ref parameters, so C# requires them to be assigned before the call even
        /// though the native side can overwrite them.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDeviceCurrentID")]
        public static extern bool PCI8504B_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ListDeviceDlg")]
        public static extern bool PCI8504B_ListDeviceDlg(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReleaseDevice")]
        public static extern bool PCI8504B_ReleaseDevice(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDDR2Length")]
        public static extern bool PCI8504B_GetDDR2Length(IntPtr hDevice, ref UInt32 ulDDR2Length);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ADCalibration")]
        public static extern bool PCI8504B_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// A blittable struct passed by ref is pinned and its address handed over directly, so the
        /// DLL works on the caller's own 96-byte record rather than a copy.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_InitDeviceAD")]
        public static extern bool PCI8504B_InitDeviceAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_StartDeviceAD")]
        public static extern bool PCI8504B_StartDeviceAD(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_SetDeviceTrigAD")]
        public static extern bool PCI8504B_SetDeviceTrigAD(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDevStatusAD")]
        public static extern bool PCI8504B_GetDevStatusAD(IntPtr hDevice, ref PCI8504B_STATUS_AD pADStatus);

        /// <summary>
        /// The array reaches native code as a pointer to its first element with no length attached,
        /// so nReadSizeWords is the only bound it sees and must not exceed pADBuffer.Length. For
        /// example, a 1024-element array allows at most 1024 words, which is 2048 bytes;
        /// nRetSizeWords receives the count reported back.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadDeviceAD")]
        public static extern bool PCI8504B_ReadDeviceAD(IntPtr hDevice, UInt16[] pADBuffer, UInt32 nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_StopDeviceAD")]
        public static extern bool PCI8504B_StopDeviceAD(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReleaseDeviceAD")]
        public static extern bool PCI8504B_ReleaseDeviceAD(IntPtr hDevice);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_SaveParaAD")]
        public static extern bool PCI8504B_SaveParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);

        /// <summary>
        /// Load and Reset take the record by ref, so whatever the DLL writes into it lands directly
        /// in the caller's variable.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_LoadParaAD")]
        public static extern bool PCI8504B_LoadParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ResetParaAD")]
        public static extern bool PCI8504B_ResetParaAD(IntPtr hDevice, ref PCI8504B_PARA_AD pADPara);
        
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDeviceBar")]
        public static extern bool PCI8504B_GetDeviceBar(IntPtr hDevice, ref UInt32 pulPCIBar);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_GetDevVersion")]
        public static extern bool PCI8504B_GetDevVersion(IntPtr hDevice, ref UInt32 pulFmwVersion, ref UInt32 pulDriverVersion);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WriteRegisterByte")]
        public static extern bool PCI8504B_WriteRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, Byte Value);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WriteRegisterWord")]
        public static extern bool PCI8504B_WriteRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt16 Value);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WriteRegisterULong")]
        public static extern bool PCI8504B_WriteRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt32 Value);

        /// <summary>
        /// Register and port reads return the value itself with no success flag, so a failed read
        /// cannot be told apart from a real value.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadRegisterByte")]
        public static extern Byte PCI8504B_ReadRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadRegisterWord")]
        public static extern UInt16 PCI8504B_ReadRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadRegisterULong")]
        public static extern UInt32 PCI8504B_ReadRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);
        
        /// <summary>
        /// The port calls mirror the register calls: choosing Byte, Word or ULong selects a
        /// transfer width of 1, 2 or 4 bytes.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WritePortByte")]
        public static extern bool PCI8504B_WritePortByte(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes, Byte Value);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WritePortWord")]
        public static extern bool PCI8504B_WritePortWord(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes, UInt16 Value);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_WritePortULong")]
        public static extern bool PCI8504B_WritePortULong(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes, UInt32 Value);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadPortByte")]
        public static extern Byte PCI8504B_ReadPortByte(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadPortWord")]
        public static extern UInt16 PCI8504B_ReadPortWord(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes);

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReadPortULong")]
        public static extern UInt32 PCI8504B_ReadPortULong(IntPtr hDevice, UInt32 nPort, UInt32 offserBytes);
        
        /// <summary>
        /// This call takes no device handle, and the matching release call below takes the returned
        /// IntPtr as hEvent rather than going through PCI8504B_ReleaseDevice.
        /// </summary>
        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_CreateSystemEvent")]
        public static extern IntPtr PCI8504B_CreateSystemEvent();

        [DllImport("PCI8504B_32.DLL", EntryPoint="PCI8504B_ReleaseSystemEvent")]
        public static extern bool PCI8504B_ReleaseSystemEvent(IntPtr hEvent);
        }
}
