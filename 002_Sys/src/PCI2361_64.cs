/*
 * Declares P/Invoke bindings to the native library PCI2361_64, so managed code can reach its
 * exported functions through static calls. A caller first obtains an int handle from
 * PCI2361_CreateDevice, passes that handle as hDevice to every device call, and hands it back to
 * PCI2361_ReleaseDevice at the end. The structs are passed by ref, so the native side reads or
 * fills them in place. Each import sets SetLastError, so Marshal.GetLastWin32Error can be read
 * right after a call. ExactSpelling makes the runtime bind each export by its exact name, with no
 * A or W suffix.
 */
using System.Runtime.InteropServices;

namespace Sys
{
    static class PCI2361_64
    {
        // If the Kernel driver is loaded successfully, Return > 0 ( hDevice );
        // If it fails, Return <= 0.
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_CreateDevice(int DeviceID = 0);

        // Return number of device connected;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_GetDeviceCount(int hDevice);

        // Function of list device;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_ListDeviceDlg(int hDevice);

        // Release device;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_ReleaseDevice(int hDevice);

        /// <summary>
        /// Passed by ref to PCI2361_InitDevCounter, so its three byte fields are laid out in
        /// declaration order as three consecutive bytes.
        /// </summary>
        public struct PCI2361_PARA_COUNTER_CTRL
        {
            /// <summary>
            /// Holds one of the PCI2361_OperateType_* values. Those constants are int, so they need
            /// an explicit (byte) cast when stored here.
            /// </summary>
            public byte OperateType;
            public byte CountMode;
            public byte BCD;
        }

        /// <summary>
        /// Values for OperateType, from 0 to 3.
        /// </summary>
        public const int PCI2361_OperateType_0 = 0;
        public const int PCI2361_OperateType_1 = 1;
        public const int PCI2361_OperateType_2 = 2;
        public const int PCI2361_OperateType_3 = 3;

        /// <summary>
        /// Values for CountMode, from 0 to 5. Like the other selectors, each must be cast to byte
        /// before it goes into the struct.
        /// </summary>
        public const int PCI2361_CountMode_0 = 0;
        public const int PCI2361_CountMode_1 = 1;
        public const int PCI2361_CountMode_2 = 2;
        public const int PCI2361_CountMode_3 = 3;
        public const int PCI2361_CountMode_4 = 4;
        public const int PCI2361_CountMode_5 = 5;

        /// <summary>
        /// Values for the BCD field, either 0 or 1.
        /// </summary>
        public const int PCI2361_BCD_0 = 0;
        public const int PCI2361_BCD_1 = 1;

        // Init Counter;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_InitDevCounter(int hDevice, ref PCI2361_PARA_COUNTER_CTRL pCtrlPara, int CntrValue, int nCntrChannel);

        // Get Counter;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_GetDevCounter(int hDevice, ref int pCntrValue, int nCntrChannel);

        // Measure Frequency;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern double PCI2361_MeasureFreq(int hDevice, int nTimeMs, int nCNTChannel);

        /// <summary>
        /// Sixteen single-byte output fields passed by ref to PCI2361_SetDeviceDOL and to
        /// PCI2361_SetDeviceDOH. Both calls take this same layout, and the native side reads DO0
        /// through DO15 in field order.
        /// </summary>
        public struct PCI2361_PARA_DO
        {
            public byte DO0;
            public byte DO1;
            public byte DO2;
            public byte DO3;
            public byte DO4;
            public byte DO5;
            public byte DO6;
            public byte DO7;
            public byte DO8;
            public byte DO9;
            public byte DO10;
            public byte DO11;
            public byte DO12;
            public byte DO13;
            public byte DO14;
            public byte DO15;
        }

        // Set Low Bits DO Relay;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_SetDeviceDOL(int hDevice, ref PCI2361_PARA_DO pPara);

        // Set High Bits DO Relay;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_SetDeviceDOH(int hDevice, ref PCI2361_PARA_DO pPara);

        /// <summary>
        /// Sixteen single-byte input fields that PCI2361_GetDeviceDIL and PCI2361_GetDeviceDIH fill
        /// in place through the ref argument. Reading the values before the call returns yields
        /// only what the caller put there.
        /// </summary>
        public struct PCI2361_PARA_DI
        {
            public byte DI0;
            public byte DI1;
            public byte DI2;
            public byte DI3;
            public byte DI4;
            public byte DI5;
            public byte DI6;
            public byte DI7;
            public byte DI8;
            public byte DI9;
            public byte DI10;
            public byte DI11;
            public byte DI12;
            public byte DI13;
            public byte DI14;
            public byte DI15;
        }

        // Return isOSOK (True = OK);
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_GetDeviceDIL(int hDevice, ref PCI2361_PARA_DI pPara);

        // Return isOSOK (True = OK);
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_GetDeviceDIH(int hDevice, ref PCI2361_PARA_DI pPara);

        // Use Device Function
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_GetDeviceBar(int hDevice, int[] pbPCIBar);

        /// <summary>
        /// The three write calls differ only in the width of Value: 8 bits for byte, 16 for ushort
        /// and 32 for uint, each sent to the port offset nPort.
        /// </summary>
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_WritePortByte(int hDevice, uint nPort, byte Value);

        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_WritePortWord(int hDevice, uint nPort, ushort Value);

        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_WritePortULong(int hDevice, uint nPort, uint Value);

        /// <summary>
        /// The three read calls mirror the writes and return the value at nPort directly, as a
        /// byte, ushort or uint, rather than a status code.
        /// </summary>
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern byte PCI2361_ReadPortByte(int hDevice, uint nPort);

        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern ushort PCI2361_ReadPortWord(int hDevice, uint nPort);

        /// <summary>
        /// The 32-bit read. Its uint result must be taken as the raw port value, not as a success
        /// flag.
        /// </summary>
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern uint PCI2361_ReadPortULong(int hDevice, uint nPort);

        // Create Event;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_CreateSystemEvent();

        // Release Event;
        [DllImport("PCI2361_64", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
        public static extern int PCI2361_ReleaseSystemEvent(int hEvent);
    }
}
