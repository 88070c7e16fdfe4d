/*
 * Declares managed bindings for the native USB2886_32.DLL: two structs that mirror native AD
 * parameter and status blocks, integer constants for their fields, and static extern entry points.
 * A device handle returned as an IntPtr by USB2886_CreateDevice or USB2886_CreateDeviceEx is
 * passed as hDevice to the other device calls, and USB2886_ReleaseDevice takes it back. Parameter
 * blocks are passed by ref, so values the native side writes reach the caller's struct.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    public class USB2886
    {
        /// <summary>
        /// Passed by ref with C#'s default sequential struct layout, so the declared field order
        /// and the all-int field types set the native memory layout. Reordering, inserting or
        /// retyping a field shifts every later field. The six bChannelArray and Gains slots match
        /// USB2886_MAX_AI_CHANNELS.
        /// </summary>
        public struct USB2886_PARA_AD
        {
            public int bChannelArray0;
            public int bChannelArray1;
            public int bChannelArray2;
            public int bChannelArray3;
            public int bChannelArray4;
            public int bChannelArray5;
            /// <summary>
            /// Each Gains slot takes a USB2886_GAINS_* value, from 0 for 1x up to 3 for 8x.
            /// </summary>
            public int Gains0;
            public int Gains1;
            public int Gains2;
            public int Gains3;
            public int Gains4;
            public int Gains5;
            public int InputRange;
            public int Frequency;
            public int TriggerMode;
            public int TriggerSource;
            public int TriggerDir;
            public int TrigLevelVolt;
            public int TrigWindow;
            public int ClockSource;
            public int bClockOutput;
        }

        /// <summary>
        /// Three int flags; no extern declared here takes this struct.
        /// </summary>
        public struct USB2886_STATUS_AD
        {
            public int bADEanble;
            public int bTrigger;
            public int bHalf;
        }
        public const int USB2886_MAX_AI_CHANNELS = 6;

        //Gains
        public const int USB2886_GAINS_1MULT = 0;
        public const int USB2886_GAINS_2MULT = 1;
        public const int USB2886_GAINS_4MULT = 2;
        public const int USB2886_GAINS_8MULT = 3;

        //InputRange
        public const int USB2886_INPUT_N10000_P10000mV = 0;
        public const int USB2886_INPUT_N5000_P5000mV = 1;

        //TriggerMode
        public const int USB2886_TRIGMODE_EDGE = 0;
        public const int USB2886_TRIGMODE_PULSE = 1;
        public const int USB2886_TRIGMODE_SOFT = 0;

        //TriggerSource
        public const int USB2886_TRIGSRC_DTR = 1;
        public const int USB2886_TRIGSRC_ATR = 2;
        public const int USB2886_TRIGSRC_TRIGGER = 3;

        //TriggerDirection
        public const int USB2886_TRIGDIR_NEGATIVE = 0;
        public const int USB2886_TRIGDIR_POSITIVE = 1;
        public const int USB2886_TRIGDIR_POSIT_NEGAT = 2;

        //ClockSource
        public const int USB2886_CLOCKSRC_IN = 0;
        public const int USB2886_CLOCKSRC_OUT = 1;


        //Interface
        [DllImport("USB2886_32.DLL")]
        public static extern IntPtr USB2886_CreateDevice(int DeviceLgcID);

        /// <summary>
        /// Takes a physical ID, whereas USB2886_CreateDevice takes a logical ID.
        /// USB2886_GetDeviceCurrentID reports both IDs for an open handle through its ref
        /// arguments.
        /// </summary>
        [DllImport("USB2886_32.DLL")]
        public static extern IntPtr USB2886_CreateDeviceEx(int DevicePhysID);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_GetDeviceCurrentID(IntPtr hDevice, ref int DevicePhysID, ref int DeviceLgcID);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_SetDevicePhysID(IntPtr hDevice, int DevicePhysID);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ResetDevice(IntPtr hDevice);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ReleaseDevice(IntPtr hDevice);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// Reads the caller's parameter block. USB2886_LoadParaAD and USB2886_ResetParaAD take the
        /// same struct by ref, so they can fill it in for the caller.
        /// </summary>
        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_InitDeviceAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_StartDeviceAD(IntPtr hDevice);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_StopDeviceAD(IntPtr hDevice);

        /// <summary>
        /// Sizes are counted in 16-bit words, one per ADBuffer element. The count actually read
        /// comes back in nRetSizeWords and the leftover count in nSurplusWords. As with the other
        /// bool results, the return value uses the default four-byte Win32 BOOL marshaling.
        /// </summary>
        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ReadDeviceAD(IntPtr hDevice, ushort[]  ADBuffer, int nReadSizeWords,  ref int nRetSizeWords, bool bEnoughRtn, ref int nSurplusWords);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ReleaseDeviceAD(IntPtr hDevice);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_SaveParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_LoadParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ResetParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_GetDevVersion(IntPtr hDevice, ref int pulFmwVersion, ref int pulDriverVersion);

        /// <summary>
        /// The event handle returned here is separate from device handles and is released through
        /// USB2886_ReleaseSystemEvent.
        /// </summary>
        [DllImport("USB2886_32.DLL")]
        public static extern IntPtr USB2886_CreateSystemEvent();

        [DllImport("USB2886_32.DLL")]
        public static extern bool USB2886_ReleaseSystemEvent(IntPtr hEvent);
    }
}
