using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Static P/Invoke surface over the native PCI2322 driver library. No handle is held here;
    /// every call after PCI2322_CreateDevice takes the IntPtr it returned, so the caller owns that
    /// handle and must pass it to PCI2322_ReleaseDevice once.
    /// </summary>
    public class PCI2322
    {
        // Select Interrupt Source (PCI2322_InitDeviceInt)

        public const int PCI2322_SELECT_INT1 = 0; // Select INT#1
        public const int PCI2322_SELECT_INT2 = 1; // Select INT#2


        // Interrupt source select for INT#1 Interrupt.
        //(The parameter <INTSource> only be availiable when PCI2322_SELECT_INT1 be specified with the parameter <INTSelect>)

        public const int PCI2322_INT1SRC_COS = 0; // change-of-state interrupt
        /// <summary>
        /// The INT1 and INT2 source groups reuse the same numbers 0 to 3, and all are plain ints. A
        /// constant from the wrong group compiles and is passed through unchanged, so pair each
        /// source with its own INTSelect.
        /// </summary>
        public const int PCI2322_INT1SRC_P1C0P1C3 = 1; // Port1's Cluster#0 value not equal to Cluster#3
        public const int PCI2322_INT1SRC_P1C0 = 2; // Port1's Cluster#0 be changed after the external interrupt request be accepted
        public const int PCI2322_INT1SRC_EXCNT = 3; // External counter overflow or underflow

        // Interrupt source select for INT#2 Interrupt
        //(The parameter <INTSource> only be availiable when PCI2322_SELECT_INT2 be specified with the parameter <INTSelect>)

        public const int PCI2322_INT2SRC_COS = 0; // change-of-state interrupt
        /// <summary>
        /// Same numbering as the INT1 group. For example, value 1 means P1C0P1C3 under INT1 but
        /// P1C2P2C3 under INT2.
        /// </summary>
        public const int PCI2322_INT2SRC_P1C2P2C3 = 1; // Port1's Cluster#2 value not equal to Port2's Cluster#3
        public const int PCI2322_INT2SRC_P2C0 = 2; // Port2's Cluster#0 be changed after the external interrupt request be accepted
        public const int PCI2322_INT2SRC_INCNT = 3; // Internal counter overflow or underflow

        // Constants for reset counter

        public const int PCI2322_RESET_MODE_NEGATIVE = 0; // Non Specified, signal count mode, reset counter to negative value
        public const int PCI2322_RESET_MODE_ZERO     = 1; // In Frequency mode, reset counter to zero

        #region Open / Close, Get information for the host system device asscociated with this driver.

        #region IO Function

        // PCI2322_CreateDevice(DeviceID) function call handle to one of the PCI2322 devices detected in your system.
        // DeviceID are zero based, so the first device is DeviceID 0 and the second is DeviceID 1.
        // Once you have created a device, you use this device handle for all other library calls.
        // When you are finished using the device, you should release it with a call to PCI2322_ReleaseDevice(hDevice).
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_CreateDevice")]
        public static extern IntPtr PCI2322_CreateDevice(int DeviceID);

        // PCI2322_GetDeviceCount(hDevice) retrieves the number of PCI2322 devices attached to the host in your system
        // You should call it after passing a hDevice returned by PCI2322_CreateDevice() function.
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceCount")]
        public static extern int PCI2322_GetDeviceCount(IntPtr hDevice);


        // PCI2322_GetDeviceCurrentID(hDevice, DeviceLgcID, DevicePhysID) retrieves the current PCI2322 device's logic ID and physical ID from host.
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceCurrentID")]
        public static extern int PCI2322_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);


        // PCI2322_ListDeviceDlg(hDevice) function call pops a dialog to indicate which of the PCI2322 devices are linked to
        // opened Handle (hDevice) from the PCI2322 devices attached to the host in your system
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ListDeviceDlg")]
        public static extern int PCI2322_ListDeviceDlg(IntPtr hDevice);

        // After completing your work with the PCI2322 device call PCI2322_ReleaseDevice(hDevice) to give up control of
        // the device and allow its use by other applications.

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReleaseDevice")]
        public static extern int PCI2322_ReleaseDevice(IntPtr hDevice);

        #endregion

        #region Port1 & Port2 & Port3 & Port4 Function

        #region Port1 Function (P1-DIO48 and INT#1/2)

        //Port1 General Functions

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_EnableStsP1DIO")]
        public static extern int PCI2322_EnableStsP1DIO(IntPtr hDevice, bool bExtTrig, bool[] bP1Sts);

        #region Port1 A

        //Port1 Operate on cluster A

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P1A")]
        public static extern int PCI2322_SetDeviceDO_P1A(IntPtr hDevice, byte[] bDIOSts);

        /// <summary>
        /// The byte array is passed as a pointer to its first element and is filled in place by the
        /// driver. Only the pointer crosses over, not the length, so the caller must size the array
        /// before the call.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P1A")]
        public static extern int PCI2322_GetDeviceDI_P1A(IntPtr hDevice, byte[] bDIOSts);

        #endregion

        #region Port1 B

        //Port1 Operate on cluster B

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P1B")]
        public static extern int PCI2322_SetDeviceDO_P1B(IntPtr hDevice, byte[] bDIOSts);

        /// <summary>
        /// Same in-place fill as cluster A. The parameter name differs, but only its position
        /// matters to the native call.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P1B")]
        public static extern int PCI2322_GetDeviceDI_P1B(IntPtr hDevice, byte[] bIDOSts);

        #endregion

        #region Port1 C

        //Port1 Operate on cluster C

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P1C")]
        public static extern int PCI2322_SetDeviceDO_P1C(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P1C")]
        public static extern int PCI2322_GetDeviceDI_P1C(IntPtr hDevice, byte[] bDIOSts);


        #endregion

        #endregion

        #region Port2 Function (P2-DIO48 and INT#1/2)

        //Port2 General Functions

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_EnableStsP2DIO")]
        public static extern int PCI2322_EnableStsP2DIO(IntPtr hDevice, bool bExtTrig, bool[] bP2Sts);


        #region Port2 A

        //Port2 Operate on cluster A

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P2A")]
        public static extern int PCI2322_SetDeviceDO_P2A(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P2A")]
        public static extern int PCI2322_GetDeviceDI_P2A(IntPtr hDevice, byte[] bDIOSts);

        #endregion
        #region Port2 B

        //Port2 Operate on cluster B

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P2B")]
        public static extern int PCI2322_SetDeviceDO_P2B(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P2B")]
        public static extern int PCI2322_GetDeviceDI_P2B(IntPtr hDevice, byte[] bIDOSts);

        #endregion
        #region Port2 C

        //Port2 Operate on cluster C

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P2C")]
        public static extern int PCI2322_SetDeviceDO_P2C(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P2C")]
        public static extern int PCI2322_GetDeviceDI_P2C(IntPtr hDevice, byte[] bDIOSts);

        #endregion

        #endregion

        #region Port3 Function (P3-DIO48 and INT#1/2  ) 

        //Port3 General Functions

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_EnableStsP3DIO")]
        public static extern int PCI2322_EnableStsP3DIO(IntPtr hDevice, bool bExtTrig, bool[] bP3Sts);

        #region Port3 A

        //Port3 Operate on cluster A

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P3A")]
        public static extern int PCI2322_SetDeviceDO_P3A(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P3A")]
        public static extern int PCI2322_GetDeviceDI_P3A(IntPtr hDevice, byte[] bDIOSts);

        #endregion
        #region Port3 B

        //Port3 Operate on cluster B

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P3B")]
        public static extern int PCI2322_SetDeviceDO_P3B(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P3B")]
        public static extern int PCI2322_GetDeviceDI_P3B(IntPtr hDevice, byte[] bIDOSts);

        #endregion
        #region Port3 C

        //Port3 Operate on cluster C

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P3C")]
        public static extern int PCI2322_SetDeviceDO_P3C(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P3C")]
        public static extern int PCI2322_GetDeviceDI_P3C(IntPtr hDevice, byte[] bDIOSts);


        #endregion

        #endregion

        #region Port4 Function (P4-DIO48 and INT#1/2) 

        //Port4 General Functions

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_EnableStsP4DIO")]
        public static extern int PCI2322_EnableStsP4DIO(IntPtr hDevice, bool bExtTrig, bool[] bP4Sts);



        #region Port4 A

        //Port4 Operate on cluster A

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P4A")]
        public static extern int PCI2322_SetDeviceDO_P4A(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P4A")]
        public static extern int PCI2322_GetDeviceDI_P4A(IntPtr hDevice, byte[] bDIOSts);

        #endregion
        #region Port4 B

        //Port4 Operate on cluster B

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P4B")]
        public static extern int PCI2322_SetDeviceDO_P4B(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P4B")]
        public static extern int PCI2322_GetDeviceDI_P4B(IntPtr hDevice, byte[] bIDOSts);

        #endregion

        #region Port4 C

        //Port4 Operate on cluster C

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDeviceDO_P4C")]
        public static extern int PCI2322_SetDeviceDO_P4C(IntPtr hDevice, byte[] bDIOSts);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceDI_P4C")]
        public static extern int PCI2322_GetDeviceDI_P4C(IntPtr hDevice, byte[] bDIOSts);

        #endregion

        #endregion

        #endregion

        #region Counter Functions

        /// <summary>
        /// UInt32 keeps the full unsigned 32-bit range. A negative int cast into it would arrive as
        /// a large value, for example -1 arrives as 0xFFFFFFFF.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetDevCNTInitValue")]
        public static extern int PCI2322_SetDevCNTInitValue(IntPtr hDevice, UInt32 InitCntrVal);

        /// <summary>
        /// A managed bool is marshalled by default as a 4-byte Win32 BOOL, and the same holds for
        /// every bool parameter here.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_EnableDevCNT")]
        public static extern int PCI2322_EnableDevCNT(IntPtr hDevice, bool bEnalbe);

        /// <summary>
        /// The counter value comes back through the ref argument. The int return value is a
        /// separate status, not the count.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDevCNTVal")]
        public static extern int PCI2322_GetDevCNTVal(IntPtr hDevice, ref UInt32 pCntrValue);

        /// <summary>
        /// Takes no mode argument, so which reset behaviour applies is decided inside the driver.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ResetDevCNT")]
        public static extern int PCI2322_ResetDevCNT(IntPtr hDevice);

        #endregion

        #region Interrupt Control Functions

        //Interrupt Service Routine Function

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_InitDeviceInt")]
        public static extern int PCI2322_InitDeviceInt(IntPtr hDevice, IntPtr hEventInt, int INTSelect, int INTSource);

        /// <summary>
        /// Four separate BOOLs, one per port, in P1 to P4 order. Swapping arguments silently
        /// enables the wrong ports.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_SetCOSINTCH")]
        public static extern int PCI2322_SetCOSINTCH(IntPtr hDevice, bool bP1Enalbe, bool bP2Enalbe, bool bP3Enalbe, bool bP4Enalbe);

        /// <summary>
        /// The result is returned directly as an int, with no separate status value.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceIntCount")]
        public static extern int PCI2322_GetDeviceIntCount(IntPtr hDevice);

        /// <summary>
        /// Undoes PCI2322_InitDeviceInt for this handle. The event handle passed to that call is
        /// released separately, through PCI2322_ReleaseSystemEvent.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReleaseDeviceInt")]
        public static extern int PCI2322_ReleaseDeviceInt(IntPtr hDevice);
        

        #endregion

        #region Register & Port Access Functions

        /// <summary>
        /// Both addresses are written back through the ref arguments. The LinearAddr obtained here
        /// is the base that the Read and Write register calls below take, with OffsetBytes added on
        /// top.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceAddr")]
        public static extern int PCI2322_GetDeviceAddr(IntPtr hDevice, ref uint LinearAddr, ref uint PhysAddr, int RegisterID);

        /// <summary>
        /// The uint array is filled in place through a pointer. As with the DIO buffers, its length
        /// is not passed, so it must be allocated large enough beforehand.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDeviceBar")]
        public static extern int PCI2322_GetDeviceBar(IntPtr hDevice, uint[] pulPCIBar);

        /// <summary>
        /// Firmware and driver versions both come back through ref arguments.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_GetDevVersion")]
        public static extern int PCI2322_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

        /// <summary>
        /// The Write calls return an int status. The Read calls below return the data itself, so a
        /// failed read cannot be told apart from a read that yields that value.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WriteRegisterByte")]
        public static extern int PCI2322_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);

        /// <summary>
        /// Value is a 16-bit word written at LinearAddr plus OffsetBytes.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WriteRegisterWord")]
        public static extern int PCI2322_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, UInt16 Value);

        /// <summary>
        /// Value is a 32-bit double word written at LinearAddr plus OffsetBytes.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WriteRegisterULong")]
        public static extern int PCI2322_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, UInt32 Value);

        /// <summary>
        /// Returns the byte directly, with no status.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadRegisterByte")]
        public static extern Byte PCI2322_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadRegisterWord")]
        public static extern UInt16 PCI2322_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadRegisterULong")]
        public static extern UInt32 PCI2322_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        /// <summary>
        /// The width of each Port call is fixed by its name and value type: Byte, Word or ULong,
        /// meaning 8, 16 or 32 bits.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WritePortByte")]
        public static extern int PCI2322_WritePortByte(IntPtr hDevice, uint nPort, byte Value);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WritePortWord")]
        public static extern int PCI2322_WritePortWord(IntPtr hDevice, uint nPort, UInt16 Value);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_WritePortULong")]
        public static extern int PCI2322_WritePortULong(IntPtr hDevice, uint nPort, UInt32 Value);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadPortByte")]
        public static extern Byte PCI2322_ReadPortByte(IntPtr hDevice, uint nPort);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadPortWord")]
        public static extern UInt16 PCI2322_ReadPortWord(IntPtr hDevice, uint nPort);

        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReadPortULong")]
        public static extern UInt32 PCI2322_ReadPortULong(IntPtr hDevice, uint nPort);

        #endregion


        /// <summary>
        /// The returned IntPtr is the event handle that PCI2322_InitDeviceInt takes as hEventInt.
        /// It is owned by the caller until it is passed to PCI2322_ReleaseSystemEvent.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_CreateSystemEvent")]
        public static extern IntPtr PCI2322_CreateSystemEvent();

        /// <summary>
        /// Releases only the event returned by PCI2322_CreateSystemEvent. It does not touch the
        /// device handle.
        /// </summary>
        [DllImport("PCI2322_32.DLL", EntryPoint = "PCI2322_ReleaseSystemEvent")]
        public static extern int PCI2322_ReleaseSystemEvent(IntPtr hEvent);

        public const int PCI2322_typeText = 0x4000;

        /// <summary>
        /// Read is 0, so it carries no bit and is what remains when no other mode bit is set.
        /// </summary>
        public const int PCI2322_modeRead = 0x0000;
        /// <summary>
        /// Write, ReadWrite and Create occupy separate bits, so they can be ORed together. For
        /// example, modeCreate | modeWrite gives 0x1001.
        /// </summary>
        public const int PCI2322_modeWrite = 0x0001;
        public const int PCI2322_modeReadWrite = 0x0002;
        /// <summary>
        /// 0x1000 does not overlap the low mode values 0 to 2 or typeText 0x4000.
        /// </summary>
        public const int PCI2322_modeCreate = 0x1000;

        #endregion
    }
}
