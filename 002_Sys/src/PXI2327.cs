/*
 * Declares static P/Invoke entry points into the native PXI2327_64.DLL library, with no managed
 * logic of its own. The IntPtr returned by PXI2327_CreateDevice is the handle that every other
 * device call takes as its first argument, and PXI2327_ReleaseDevice takes it back. The runtime
 * locates and loads the library on the first call to any of these methods, so a DLL that cannot be
 * loaded into this process surfaces then as an exception rather than at startup.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    public class PXI2327
    {
        /// <summary>
        /// The fields are ints rather than bool, so each matches a plain 4-byte native value. With
        /// the default sequential layout they reach the native side in declaration order, and
        /// PXI2327_GetDevStatusProAD fills them in place through its ref parameter.
        /// </summary>
        public struct PXI2327_STATUS_AD
        {
            public int bNotEmpty;
            public int bHalf;
            public int bOverflow;
        }

        [DllImport("PXI2327_64.DLL")]
        public static extern IntPtr PXI2327_CreateDevice(Int32 DeviceID);
        [DllImport("PXI2327_64.DLL")]
        public static extern int PXI2327_GetDeviceCount(IntPtr hDevice);
        /// <summary>
        /// A bool return with no MarshalAs uses default marshalling as a 4-byte Win32 BOOL, so any
        /// nonzero native result reads as true.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_GetDeviceCurrentID(IntPtr hDevice, ref int DevicePhysID, ref int DeviceLgcID);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_ListDeviceDlg(IntPtr hDevice);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_ReleaseDevice(IntPtr hDevice);

        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_SetDevFrequencyAD(IntPtr hDevice, Int32 nFrequency);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_StartDeviceProAD(IntPtr hDevice);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_GetDevStatusProAD(IntPtr hDevice, ref PXI2327_STATUS_AD pADStatus);
        /// <summary>
        /// ADBuffer is a blittable UInt32 array, so it is pinned for the call and the native side
        /// writes straight into the caller's array. The ref parameter carries a count back
        /// separately from the requested nReadSizeWords.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_ReadDeviceProAD_Npt(IntPtr hDevice, UInt32[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);
        /// <summary>
        /// It has exactly the same signature as the Npt variant, so swapping one for the other
        /// still compiles.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_ReadDeviceProAD_Half(IntPtr hDevice, UInt32[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_StopDeviceProAD(IntPtr hDevice);
 
        /// <summary>
        /// No length accompanies bDOSts, so the native side alone decides how many bytes it reads
        /// from the pinned array.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_SetDeviceDO(IntPtr hDevice, Byte[] bDOSts);

        /// <summary>
        /// pbPCIBar receives the driver's BAR addresses; the register and port calls take one of
        /// them by value as their base.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_GetDeviceBar(IntPtr hDevice, IntPtr[] pbPCIBar);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_GetDevVersion(IntPtr hDevice, ref UInt32 pulFmwVersion, ref UInt32 pulDriverVersion);
        /// <summary>
        /// The register and port calls share one shape: the handle, a base IntPtr, a byte offset
        /// and a value. Only the method suffix fixes the access width, so the value type must match
        /// it. The read variants return the value itself with no success flag, so a failed read
        /// cannot be told apart from data.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WriteRegisterByte(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes, Byte Value);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WriteRegisterWord(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes, UInt16 value);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WriteRegisterULong(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes, UInt32 Value);

        [DllImport("PXI2327_64.DLL")]
        public static extern Byte PXI2327_ReadRegisterByte(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes);
        [DllImport("PXI2327_64.DLL")]
        public static extern UInt16 PXI2327_ReadRegisterWord(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes);
        [DllImport("PXI2327_64.DLL")]
        public static extern UInt32 PXI2327_ReadRegisterULong(IntPtr hDevice, IntPtr pbLinearAddr, UInt32 OffsetBytes);

        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WritePortByte(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes, Byte Value);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WritePortWord(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes, UInt16 Value);
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_WritePortULong(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes, UInt32 Value);
        [DllImport("PXI2327_64.DLL")]
        public static extern Byte PXI2327_ReadPortByte(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes);
        [DllImport("PXI2327_64.DLL")]
        public static extern UInt16 PXI2327_ReadPortWord(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes);
        [DllImport("PXI2327_64.DLL")]
        public static extern UInt32 PXI2327_ReadPortULong(IntPtr hDevice, IntPtr pbPort, UInt32 OffsetBytes);
        /// <summary>
        /// This returns a handle separate from the device handle and is paired with
        /// PXI2327_ReleaseSystemEvent. None of the other declarations here accept it.
        /// </summary>
        [DllImport("PXI2327_64.DLL")]
        public static extern IntPtr PXI2327_CreateSystemEvent();
        [DllImport("PXI2327_64.DLL")]
        public static extern bool PXI2327_ReleaseSystemEvent(IntPtr hEvent);
    }
}
