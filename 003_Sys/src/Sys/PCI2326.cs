using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Managed declarations for the card's native driver library; every method is a static extern
    /// call into PCI2326_32.DLL, so the DLL must be loadable from the process search path and match
    /// the process bitness.
    /// </summary>
    public class PCI2326
    {
        #region Constants

        /// <summary>
        /// Interrupt source selectors passed as INTSrc to PCI2326_InitDeviceInt; ALL combines
        /// counter 11 and the external interrupt line.
        /// </summary>
        public const int PCI2326_INTSRC_CNT11 = 0;
        public const int PCI2326_INTSRC_EXT = 1;
        public const int PCI2326_INTSRC_ALL = 2;

        /// <summary>
        /// Counter modes 0 to 5, passed as ContrlMode to PCI2326_SetDeviceCNT; the mode list
        /// further down gives each one's meaning.
        /// </summary>
        public const int PCI2326_CountMode_0 = 0;
        public const int PCI2326_CountMode_1 = 1;
        public const int PCI2326_CountMode_2 = 2;
        public const int PCI2326_CountMode_3 = 3;
        public const int PCI2326_CountMode_4 = 4;
        public const int PCI2326_CountMode_5 = 5;
        /// <summary>
        /// Clock source codes are only meaningful per counter: the same number selects a different
        /// source on each channel, so code 1 on CNT1 is counter 0's output while code 1 on CNT2 is
        /// counter 1's output.
        /// </summary>
        public const int PCI2326CNT0_CLKSrc_ECK0 = 0;

        /// <summary>
        /// No value 1 is declared for counter 0, since it has no earlier counter to chain from.
        /// </summary>
        public const int PCI2326CNT0_CLKSrc_CK1 = 2;
        public const int PCI2326CNT0_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT1_CLKSrc_ECK1 = 0;
        public const int PCI2326CNT1_CLKSrc_COUT0 = 1;
        public const int PCI2326CNT1_CLKSrc_CK1 = 2;
        public const int PCI2326CNT1_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT2_CLKSrc_ECK2 = 0;
        public const int PCI2326CNT2_CLKSrc_COUT1 = 1;
        public const int PCI2326CNT2_CLKSrc_CK1 = 2;
        public const int PCI2326CNT2_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT3_CLKSrc_ECK3 = 0;
        public const int PCI2326CNT3_CLKSrc_COUT2 = 1;
        public const int PCI2326CNT3_CLKSrc_CK1 = 2;
        public const int PCI2326CNT3_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT4_CLKSrc_ECK4 = 0;
        public const int PCI2326CNT4_CLKSrc_COUT3 = 1;
        public const int PCI2326CNT4_CLKSrc_CK1 = 2;
        public const int PCI2326CNT4_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT5_CLKSrc_ECK5 = 0;
        public const int PCI2326CNT5_CLKSrc_COUT4 = 1;
        public const int PCI2326CNT5_CLKSrc_CK1 = 2;
        public const int PCI2326CNT5_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT6_CLKSrc_ECK6 = 0;
        public const int PCI2326CNT6_CLKSrc_COUT5 = 1;
        public const int PCI2326CNT6_CLKSrc_CK1 = 2;
        public const int PCI2326CNT6_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT7_CLKSrc_ECK7 = 0;
        public const int PCI2326CNT7_CLKSrc_COUT6 = 1;
        public const int PCI2326CNT7_CLKSrc_CK1 = 2;
        public const int PCI2326CNT7_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT8_CLKSrc_ECK8 = 0;
        public const int PCI2326CNT8_CLKSrc_COUT7 = 1;
        public const int PCI2326CNT8_CLKSrc_CK1 = 2;
        /// <summary>
        /// Despite its CNT9 prefix this constant sits among the counter 8 sources and carries code
        /// 3, the same code counter 8 would use for its COUT9 entry.
        /// </summary>
        public const int PCI2326CNT9_CLKSrc_COUT9 = 3;
        public const int PCI2326CNT9_CLKSrc_ECK9 = 0;
        public const int PCI2326CNT9_CLKSrc_COUT8 = 1;
        public const int PCI2326CNT9_CLKSrc_CK1 = 2;
        /// <summary>
        /// Counter 9 uses code 3 for the 8M clock instead of its own output.
        /// </summary>
        public const int PCI2326CNT9_CLKSrc_CNT9CLK8M = 3;
        /// <summary>
        /// Counters 10 and 11 offer only codes 0 and 1.
        /// </summary>
        public const int PCI2326CNT10_CLKSrc_ECK10 = 0;
        public const int PCI2326CNT10_CLKSrc_CLK8M = 1;
        public const int PCI2326CNT11_CLKSrc_ECK11 = 0;
        public const int PCI2326CNT11_CLKSrc_COUT10 = 1;
        /// <summary>
        /// Sources for the shared CK1 and DBCLK clocks, passed to PCI2326_SetDeviceCNTClkSrc rather
        /// than to the per-counter setter.
        /// </summary>
        public const int PCI2326_CK1_CLKSrc_CLK8M = 0;
        public const int PCI2326_CK1_CLKSrc_COUT10 = 1;
        public const int PCI2326_DBCLK_CLKSrc_CLK2M = 0;
        public const int PCI2326_DBCLK_CLKSrc_COUT10 = 1;

        // File open modes
        public const int PCI2326_modeRead = 0;

        /// <summary>
        /// Mode values are separate codes, not flags, except modeCreate, which is a high bit that
        /// can be ORed in, for example 4096 | 2 = 4098.
        /// </summary>
        public const int PCI2326_modeWrite = 1;
        public const int PCI2326_modeReadWrite = 2;
        public const int PCI2326_modeCreate = 4096;

        // File type
        public const int PCI2326_typeText = 0x4000; // file type text
        #endregion Constants

        #region Structures

        /// <summary>
        /// Filled by PCI2326_GetDeviceIntSrc; field order and int width must match the native
        /// layout, because the struct is passed by reference without an explicit layout attribute.
        /// </summary>
        public struct PCI2326_STATUS_INT
        {
            /// <summary>
            /// Nonzero when counter 11 raised the interrupt.
            /// </summary>
            public int bCNT11INT;
            /// <summary>
            /// Nonzero when the external line raised the interrupt.
            /// </summary>
            public int bEXTINT;
        }

        #endregion Structures

        #region Device Management

        // Device Files ======================================
        //
        // DESCRIPTION Create device
        // PARAMETERS  DeviceID, Device ID
        // RETURNS     NULL -  error on open error
        //              >0  -  device handle

        [DllImport("PCI2326_32.DLL")]
        public static extern IntPtr PCI2326_CreateDevice(int DeviceID);

        // DESCRIPTION Get device count
        // PARAMETERS  hDevice, Device handle
        // RETURNS     0,      no device; counts of device in windows system

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceCount(IntPtr hDevice);

        // DESCRIPTION Get device current ID
        // PARAMETERS  hDevice, Device handle;
        //             DeviceLgcID, Logical ID;
        //             DevicePhysID, Physical ID
        // RETURNS     0,      Success; the others, error code

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        // DESCRIPTION List device in dialog
        // PARAMETERS  hDevice, Device handle;
        // RETURNS     1, Success; other error

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ListDeviceDlg(IntPtr hDevice);

        // DESCRIPTION Free device
        // PARAMETERS  hDevice, Device handle
        // RETURNS     1, error; 0, success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ReleaseDevice(IntPtr hDevice);

        #endregion Device Management

        #region Setting the CNT

        // Count Mode
        // PCI2326_CountMode_0:mode0 event counter
        // PCI2326_CountMode_1:mode1 hardware retriggerable one-shot
        // PCI2326_CountMode_2:mode2 rate generator
        // PCI2326_CountMode_3:mode3 square wave
        // PCI2326_CountMode_4:mode4 software strobe
        // PCI2326_CountMode_5:mode5 hardware strobe
        // ulCLKSrc:Set Counter CLK Source ;CNTVal:Counter Initialization Value;
        // ulChannel:Counter Channel 0~11

        // Mode0,2,3,4
        // CNT0 0 --  input from user-programmable external CLK0,its pins is reserved for extenal counter CLK
        // CNT0 2 --  65535-CK1 frequency through the software selected
        // CNT0 3 --  user-defined divider,65535 division,setting from 9#'s counter clock frequency
        // CNT1 0 --  input from user-programmable external CLK1,its pins is reserved for extenal counter CLK
        // CNT1 1 --  0# counter output CLK
        // CNT1 2 --  65535-same as CK1
        // CNT1 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT2 0 --  input from user-programmable external CLK2,its pins is reserved for extenal counter CLK
        // CNT2 1 --  output from counter 1
        // CNT2 2 --  65535-same as CK1
        // CNT2 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT3 0 --  input from user-programmable external CLK3,its pins is reserved for extenal counter CLK
        // CNT3 1 --  output from counter 2
        // CNT3 2 --  65535-same as CK1
        // CNT3 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT4 0 --  input from user-programmable external CLK4,its pins is reserved for extenal counter CLK
        // CNT4 1 --  output from counter 3
        // CNT4 2 --  65535-frequency hold by AAH to the port address BASE_ADD+7
        // CNT4 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT5 0 --  input from user-programmable external CLK5,its pins is reserved for extenal counter CLK
        // CNT5 1 --  output from counter 4
        // CNT5 2 --  65535 --  frequency hold by AAH to the port address BASE_ADD+4
        // CNT5 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT6 0 --  input from user-programmable external CLK6,its pins is reserved for extenal counter CLK
        // CNT6 1 --  output from counter 5
        // CNT6 2 --  65535 --  frequency hold by AAH to the port address BASE_ADD+4
        // CNT6 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT7 0 --  input from user-programmable external CLK7,its pins is reserved for extenal counter CLK
        // CNT7 1 --  output from counter 6
        // CNT7 2 --  65535 --  frequency hold by AAH to the port address BASE_ADD+7
        // CNT7 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT8 0 --  input from user-programmable external CLK8,its pins is reserved for extenal counter CLK
        // CNT8 1 --  output from counter 7
        // CNT8 2 --  65535 --  frequency hold by AAH to the port address BASE_ADD+7
        // CNT8 3 --  frequency division the 9#'s counter clock calculated as the result of user-defined frequency dividing
        // CNT9 0 --  input from user-programmable external CLK9,its pins is reserved for extenal counter CLK
        // CNT9 1 --  output from counter 8
        // CNT9 2 --  65535 --  frequency hold by AAH to the port address BASE_ADD+7
        // CNT9 3 --  frequency hold from 8M to port address BASE_ADD+7
        // CNT10 0 --  input from user-programmable external CLK10,its pins is reserved for extenal counter CLK
        // CNT10 1 --  8M
        // CNT11 0 --  input from user-programmable external CLK11,its pins is reserved for extenal counter CLK
        // CNT11 1 --  output from counter 10
        //
        // Mode1,5
        // ulCLKSrc = 0 is external connected to user-programmable Trigger
        //          = 1 is from grouped counter

        // DESCRIPTION Setting CNT
        // PARAMETERS  hDevice, Device handle;
        //              ContrlMode, Counter Mode;
        //              ulCLKSrc, Counter CLK Source;
        //              CNTVal, Counter Initialization Value;
        //              ulChannel, Channel 0~11
        // RETURNS     1, error; 0, success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SetDeviceCNT(IntPtr hDevice, uint ContrlMode, uint ClkSrc, uint CNTVal, uint ulChannel);

        // DESCRIPTION Select CK1 and DBCKL Clock Counting
        // PARAMETERS  hDevice, Device handle;
        //             CK1Src, CLK8M;
        //             DBCLKSrc, CLK2M
        // RETURNS     1, error; 0, success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SetDeviceCNTClkSrc(IntPtr hDevice, uint CK1Src, uint DBCLKSrc);

        // DESCRIPTION Enable CNT
        // PARAMETERS  hDevice, Device handle;
        //             bEnable, True  counter starts counting;
        //                      False counter stop counting
        // RETURNS     1, enable success; other, error code


        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_EnableCNT(IntPtr hDevice, Boolean bEnable);

        // DESCRIPTION Get CNT Current value
        // PARAMETERS  hDevice;
        //             pCNTVal, The current counter value;
        //             ulChannel, Channel 0~11
        // RETURNS     1, Error; 0, Success;

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceCNT(IntPtr hDevice, ref UInt32 pCNTVal, uint ulChannel);

        #endregion Setting the CNT

        #region Digitial Pulse Output

        // DESCRIPTION Set Device DO
        // PARAMETERS  hDevice, Device handle;
        //             pDOSts, Device DOx Setting,Read byte,only suit low 8bits
        // RETURNS     1, Error; 0, Success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SetDeviceDO(IntPtr hDevice, ref byte bDOSts);

        #endregion Digitial Pulse Output

        #region Digital Input Trigger

        // DESCRIPTION Get Device DI
        // PARAMETERS  hDevice, Device handle;
        //              pDISts, Device DIx Setting,Read byte,the value of DI 7 ~ DI 0
        // RETURNS     1, Error; 0, Success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceDI(IntPtr hDevice, ref byte bDISts);

        #endregion Digital Input Trigger

        #region System Interrupt

        // DESCRIPTION Init device interrupt
        // PARAMETERS  hDevice, Device handle;
        //             hEventInt; Event interrupt handle
        //             ulINTSrc, ==PCI2326_INTSRC_CNT11, PCI2326_INTSRC_EXT, PCI2326_INTSRC_ALL
        // RETURNS     =:0 Success; other error.

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_InitDeviceInt(IntPtr hDevice, IntPtr hEventInt, int INTSrc);

        // DESCRIPTION Get device interrupt happen count
        // PARAMETERS  hDevice; Device handle
        // RETURNS     >=0, Success, interrupt count; other error

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceIntCount(IntPtr hDevice);

        // PARAMETERS  hDevice, Device handle;
        //             pINTSource, Interrupt  flag.
        // RETURNS     0,Success, other error.

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceIntSrc(IntPtr hDevice, ref PCI2326_STATUS_INT pINTSts);

        // DESCRIPTION free device interrupt request
        // PARAMETERS  hDevice, Device handle
        // RETURNS     1 Error; 0 Success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ReleaseDeviceInt(IntPtr hDevice);

        /// <summary>
        /// RegisterID selects which register window to query; LinearAddr and PhysAddr are written
        /// back through the references.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceAddr(IntPtr hDevice, ref UInt32 LinearAddr, ref UInt32 PhysAddr, int RegisterID);

        #endregion System Interrupt

        // PARAMETERS  hDevice, Device handle

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDeviceBar(IntPtr hDevice, UInt32[] pulPCIBar);

        // PARAMETERS  hDevice, Device handle

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDevVersion(IntPtr hDevice, ref UInt32 pulFmwVersion, ref UInt32 pulDriverVersion);

        #region Direct I/O

        /// <summary>
        /// The register access calls take a LinearAddr, such as one returned by
        /// PCI2326_GetDeviceAddr, plus a byte offset into that window.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WriteRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, byte Value);

        /// <summary>
        /// Word-width form of the register write above; OffsetBytes is still counted in bytes.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WriteRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt16 Value);

        /// <summary>
        /// Writes a 32-bit value at the byte offset.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WriteRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt32 Value);

        /// <summary>
        /// The register reads return the value directly, so there is no status code to check.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern byte PCI2326_ReadRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// Reads 16 bits at the byte offset.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern UInt16 PCI2326_ReadRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// Reads 32 bits at the byte offset.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern UInt32 PCI2326_ReadRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// The port calls address I/O ports by number rather than mapped memory.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WritePortByte(IntPtr hDevice, UInt32 nPort, byte Value);

        /// <summary>
        /// Writes 16 bits to the port.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WritePortWord(IntPtr hDevice, UInt32 nPort, UInt16 Value);

        /// <summary>
        /// Writes 32 bits to the port.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WritePortULong(IntPtr hDevice, UInt32 nPort, UInt32 Value);

        /// <summary>
        /// Port reads return the value directly, with no error code.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern byte PCI2326_ReadPortByte(IntPtr hDevice, UInt32 nPort);

        /// <summary>
        /// Reads 16 bits from the port.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern UInt16 PCI2326_ReadPortWord(IntPtr hDevice, UInt32 nPort);

        /// <summary>
        /// Reads 32 bits from the port.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern UInt32 PCI2326_ReadPortULong(IntPtr hDevice, UInt32 nPort);

        #endregion Direct I/O

        #region File I/O

        // PARAMETERS  hDevice, Device handle;
        //             strFileName, File name;
        //             Mode, Open mode;
        // RETURNS     NULL, Error; >0, File handle

        [DllImport("PCI2326_32.DLL")]
        public static extern IntPtr PCI2326_CreateFileObject(IntPtr hDevice, String strFileName, int Mode);

        // PARAMETERS  hFileObject, File handle;
        //             pDataBuffer, Write the buffer;
        //             nWriteSizeBytes, Byte count;
        // RETURNS     0, Error; >0, Actual written bytes

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_WriteFile(IntPtr hFileObject, ref UInt16 pDataBuffer, uint nWriteSizeBytes);

        // PARAMETERS  hFileObject, File handle;
        //             pDataBuffer, Read the buffer;
        //             OffsetBytes, Offset bytes;
        //             nReadSizeBytes, Byte count;
        // RETURNS     0, Error; >=0, Actual Read Bytes

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ReadFile(IntPtr hFileObject, ref UInt16 pDataBuffer, uint OffsetBytes, uint nReadSizeBytes);

        // PARAMETERS  hFileObject, File handle;
        //             nOffsetBytes, Read Write Offset bytes;
        // RETURNS     false, Error; >=true, Actual Offset

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SetFileOffset(IntPtr hFileObject, uint nOffsetBytes);

        // PARAMETERS  hFileObject, File handle;

        [DllImport("PCI2326_32.DLL")]
        public static extern UInt32 PCI2326_GetFileLength(IntPtr hFileObject);

        // DESCRIPTION Close File
        // PARAMETERS  hFileObject, File handle;
        // RETURNS     false, Error; >=true, Success

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ReleaseFile(IntPtr hFileObject);

        // DESCRIPTION File Operation
        // PARAMETERS  strDiskName, Disk Name.
        // RETURNS     Disk free bytes.

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_GetDiskFreeBytes(String strDiskName);

        #endregion File I/O

        #region System Event

        // DESCRIPTION create system event
        // RETURNS     NULL Error; > 0 Event handle

        [DllImport("PCI2326_32.DLL")]
        public static extern IntPtr PCI2326_CreateSystemEvent();

        // DESCRIPTION release system event
        // PARAMETERS  hEvent, event handle
        // RETURNS     Success TRUE

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_ReleaseSystemEvent(IntPtr hEvent);

        #endregion System Event

        #region Paramter I/O

        // PARAMETERS  hDevice, Device handle
        //             strParaName, Name
        //             nValue, Value
        // RETURNS     Success TRUE,otherwise FALSE

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SaveParaInt(IntPtr hDevice, String strParaName, int nValue);

        // PARAMETERS  hDevice, Device handle
        //             strParaName, Name
        //             nDefaultVal, Default Value

        [DllImport("PCI2326_32.DLL")]
        public static extern UInt32 PCI2326_LoadParaInt(IntPtr hDevice, String strParaName, int nDefaultVal);

        // PARAMETERS  hDevice, Device handle
        //             strParaName, Name
        //             strParaVal, Value
        // RETURNS     Success TRUE,otherwise FALSE

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_SaveParaString(IntPtr hDevice, String strParaName, String strParaVal);

        // PARAMETERS  hDevice, Device handle
        //             strParaName, Name
        //             strParaVal, Value
        //             strDefaultVal, Default Value
        // RETURNS     Success TRUE,otherwise FALSE

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_LoadParaString(IntPtr hDevice, String strParaName, System.Text.StringBuilder strParaVal, String strDefaultVal);

        #endregion Paramter I/O

        #region MISC API

        /// <summary>
        /// The native side writes the function name and the message into the caller's two
        /// StringBuilders.
        /// </summary>
        [DllImport("PCI2326_32.DLL")]
        public static extern UInt32 PCI2326_GetLastErrorEx(System.Text.StringBuilder strFuncName, System.Text.StringBuilder strErrorMsg);

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_RemoveLastErrorEx(String strFuncName);

        // PARAMETERS hDevice;
        // nTimeUs, Os delay time in US

        [DllImport("PCI2326_32.DLL")]
        public static extern int PCI2326_DelayTimeUs(IntPtr hDevice, int nTimeUs);

        #endregion MISC API
    }
}
