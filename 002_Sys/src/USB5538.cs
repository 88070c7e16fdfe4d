/*
 * Declares static P/Invoke entry points into the native USB5538_64.DLL library.
 * USB5538_CreateDevice or USB5538_CreateDeviceEx returns an IntPtr handle, which is passed to
 * every other per-device call until it is given to USB5538_ReleaseDevice.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    public class USB5538
    {
        public const int USB5538_modeRead = 0;
        public const int USB5538_modeWrite = 1;
        public const int USB5538_modeReadWrite = 2;
        public const int USB5538_modeCreate = 4096;

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_CreateDevice")]
        public static extern IntPtr USB5538_CreateDevice(int DeviceLgcID);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_CreateDeviceEx")]
        public static extern IntPtr USB5538_CreateDeviceEx(int DevicePhysID);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_GetDeviceCount")]
        public static extern int USB5538_GetDeviceCount(IntPtr hDevice);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_GetDeviceCurrentID")]
        public static extern int USB5538_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_ListDeviceDlg")]
        public static extern int USB5538_ListDeviceDlg();

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_ResetDevice")]
        public static extern int USB5538_ResetDevice(IntPtr hDevice);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_ReleaseDevice")]
        public static extern int USB5538_ReleaseDevice(IntPtr hDevice);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_GetDeviceDI")]
        public static extern int USB5538_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_SetDeviceDO")]
        public static extern int USB5538_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        [DllImport("USB5538_64.DLL", EntryPoint = "USB5538_RetDeviceDO")]
        public static extern int USB5538_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);
    }
}
