/*
 * Declares P/Invoke entry points into the native USB5538_32.DLL for opening a USB5538 device,
 * querying or resetting it, and reading and writing its digital lines. A handle returned by one of
 * the create calls is passed to every other call that takes an IntPtr, and is given back with
 * USB5538_ReleaseDevice. The digital I/O calls exchange state through caller-owned byte arrays.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace Sys
{
    public class USB5538
    {
        public const Int32 USB5538_modeRead = 0x00;
        public const Int32 USB5538_modeWrite = 0x01;
        public const Int32 USB5538_modeReadWrite = 0x02;

        public const Int32 USB5538_modeCreate = 0x00001000;

        /// <summary>
        /// Selects the device by logical ID, while CreateDeviceEx selects it by physical ID; both
        /// return the handle the other calls need.
        /// </summary>
        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_CreateDevice")]
        public static extern IntPtr USB5538_CreateDevice(Int32 DeviceLgcID);

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_CreateDeviceEx")]
        public static extern IntPtr USB5538_CreateDeviceEx(Int32 DevicePhysID);

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_GetDeviceCount")]
        public static extern Int32 USB5538_GetDeviceCount(IntPtr hDevice);

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_GetDeviceCurrentID")]
        public static extern Int32 USB5538_GetDeviceCurrentID(IntPtr hDevice, ref Int32 DeviceLgcID, ref Int32 DevicePhysID);

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_ListDeviceDlg")]
        public static extern Int32 USB5538_ListDeviceDlg();

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_ResetDevice")]
        public static extern Int32 USB5538_ResetDevice(IntPtr hDevice);

        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_ReleaseDevice")]
        public static extern Int32 USB5538_ReleaseDevice(IntPtr hDevice);

        /// <summary>
        /// The array goes to native code as a pointer to one-byte elements, and the declaration
        /// sizes it at 2 entries.
        /// </summary>
        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_GetDeviceDI")]
        public static extern Int32 USB5538_GetDeviceDI(IntPtr hDevice, [MarshalAs(UnmanagedType.LPArray, SizeConst = 2, ArraySubType = UnmanagedType.U1)] byte[] bDISts);

        /// <summary>
        /// Sends a 16-entry byte array, one byte per element, holding the output states to set.
        /// </summary>
        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_SetDeviceDO")]
        public static extern Int32 USB5538_SetDeviceDO(IntPtr hDevice, [MarshalAs(UnmanagedType.LPArray, SizeConst = 16, ArraySubType = UnmanagedType.U1)] byte[] bDOSts);

        /// <summary>
        /// Fills a caller-supplied array declared at the same 16 entries as SetDeviceDO, so the
        /// same buffer size fits both calls.
        /// </summary>
        [DllImport("USB5538_32.DLL", EntryPoint = "USB5538_RetDeviceDO")]
        public static extern Int32 USB5538_RetDeviceDO(IntPtr hDevice, [MarshalAs(UnmanagedType.LPArray, SizeConst = 16, ArraySubType = UnmanagedType.U1)] byte[] bDOSts);

    }
   
}
