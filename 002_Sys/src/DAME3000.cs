#pragma warning disable 1591

namespace Sys
{
    /// <summary>
    /// The Visual Basic compiler treats a class with this attribute as a Module, which lets VB
    /// callers use the members without the class name. C# callers still write DAME3000.Member.
    /// Every member is const or static, so none of them needs an instance.
    /// </summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule()]
    internal sealed class DAME3000
    {
	
		/// <summary>
		/// The voltage codes use 1 to 9 and 13 to 15 and skip 10 to 12, which the current codes
		/// below take. Together with DAME3000_CUR_N0_P10 = 0, the voltage and current codes fill 0
		/// to 15 with no value used twice.
		/// </summary>
		public const int DAME3000_VOLT_N15_P15 = 1;
		public const int DAME3000_VOLT_N50_P50 = 2;
		public const int DAME3000_VOLT_N100_P100 = 3;
		public const int DAME3000_VOLT_N150_P150 = 4;
		public const int DAME3000_VOLT_N500_P500 = 5;
		public const int DAME3000_VOLT_N1_P1 = 6;
		public const int DAME3000_VOLT_N25_P25 = 7;
		public const int DAME3000_VOLT_N5_P5 = 8;
		public const int DAME3000_VOLT_N10_P10 = 9;
		public const int DAME3000_VOLT_N0_P5 = 13;
		public const int DAME3000_VOLT_N0_P10 = 14;
		public const int DAME3000_VOLT_N0_P25 = 15;
		/// <summary>
		/// The current codes fill the gaps left by the voltage codes: 0 below them and 10 to 12
		/// between them. Inserting a new code in either group means checking the other group for a
		/// clash.
		/// </summary>
		public const int DAME3000_CUR_N0_P10 = 0;
		public const int DAME3000_CUR_N20_P20 = 10;
		public const int DAME3000_CUR_N0_P20 = 11;
		public const int DAME3000_CUR_N4_P20 = 12;
		/// <summary>
		/// The RTD codes sit in three runs: 32 to 41, 48, and 64 to 71. They are not listed in
		/// numeric order. CU50 and CU100 at 64 and 65 appear before the 32 run, so look at the
		/// values, not the line order, when you look for a free number.
		/// </summary>
		public const int DAME3000_RTD_CU50 = 64;
		public const int DAME3000_RTD_CU100 = 65;
		public const int DAME3000_RTD_PT100_385_N200_P850 = 32;
		public const int DAME3000_RTD_PT100_385_N100_P100 = 33;
		public const int DAME3000_RTD_PT100_385_N0_P100 = 34;
		public const int DAME3000_RTD_PT100_385_N0_P200 = 35;
		public const int DAME3000_RTD_PT100_385_N0_P600 = 36;
		public const int DAME3000_RTD_PT100_3916_N200_P850 = 37;
		public const int DAME3000_RTD_PT100_3916_N100_P100 = 38;
		public const int DAME3000_RTD_PT100_3916_N0_P100 = 39;
		public const int DAME3000_RTD_PT100_3916_N0_P200 = 40;
		public const int DAME3000_RTD_PT100_3916_N0_P600 = 41;
		public const int DAME3000_RTD_PT1000 = 48;
		public const int DAME3000_RTD_BA1 = 66;
		public const int DAME3000_RTD_BA2 = 67;
		public const int DAME3000_RTD_G53 = 68;
		public const int DAME3000_RTD_Ni50 = 69;
		public const int DAME3000_RTD_Ni508 = 70;
		public const int DAME3000_RTD_Ni1000 = 71;
		/// <summary>
		/// The thermocouple codes take 16 to 24, between the voltage/current block and the first
		/// RTD run. Across all four input groups no value repeats, so an int holding one of these
		/// codes can be matched against every group without ambiguity.
		/// </summary>
		public const int DAME3000_THERMOCOUPLE_J = 16;
		public const int DAME3000_THERMOCOUPLE_K = 17;
		public const int DAME3000_THERMOCOUPLE_T = 18;
		public const int DAME3000_THERMOCOUPLE_E = 19;
		public const int DAME3000_THERMOCOUPLE_R = 20;
		public const int DAME3000_THERMOCOUPLE_S = 21;
		public const int DAME3000_THERMOCOUPLE_B = 22;
		public const int DAME3000_THERMOCOUPLE_N = 23;
		public const int DAME3000_THERMOCOUPLE_C = 24;
		/// <summary>
		/// From here on, the small option sets reuse 0, 1 and 2 from group to group. Unlike the
		/// input codes, such a value only means something together with the call or field it goes
		/// to.
		/// </summary>
		public const int DAME3000_OUTPUT_TYPE_DIGIT = 0;
		public const int DAME3000_OUTPUT_TYPE_PULSE = 1;
		/// <summary>
		/// Rising is 1 and falling is 0, the reverse of the listing order. Don't assume that the
		/// first constant of a pair is zero.
		/// </summary>
		public const int DAME3000_DI_MODE_CNT_RISING = 1;
		public const int DAME3000_DI_MODE_CNT_FALLING = 0;
		/// <summary>
		/// The counting mode is 0 and the frequency mode is 1. These are plain ints with no enum
		/// type, so any int compiles wherever one is expected, and nothing on the managed side
		/// rejects other values.
		/// </summary>
		public const int DAME3000_WORKMODE_CNT = 0;
		public const int DAME3000_WORKMODE_FREQ = 1;
		/// <summary>
		/// The unisolated option is 0 and the isolated option is 1.
		/// </summary>
		public const int DAME3000_UNISOLATED = 0;
		public const int DAME3000_ISOLATED = 1;
		/// <summary>
		/// DAME3000_GATE_NULL = 2 is the one gate value outside 0 and 1. That is why any field
		/// meant to carry a gate setting needs to be an int and not a bool.
		/// </summary>
		public const int DAME3000_GATE_LOW = 0;
		public const int DAME3000_GATE_HIGH = 1;
		public const int DAME3000_GATE_NULL = 2;
		/// <summary>
		/// These two alarm-mode values are ordinary ints. DAME3000_SetCounterAlarmMode and the
		/// AlarmMode fields both take an int, with no check on the managed side.
		/// </summary>
		public const int CNT_ALARM_MODE0 = 0;
		public const int CNT_ALARM_MODE1 = 1;
		/// <summary>
		/// The MODE0 set has two values (0, 1) and the MODE1 set has three (0, 1, 2). The values 0
		/// and 1 appear in both sets, so a stored 1 doesn't say by itself which set it came from.
		/// </summary>
		public const int CNT_ALAMODE0_DISABLE = 0;
		public const int CNT_ALAMODE0_ENABLE = 1;
		public const int CNT_ALAMODE1_DISEN = 0;
		public const int CNT_ALAMODE1_MOMENT = 1;
		public const int CNT_ALAMODE1_LATCH = 2;
		/// <summary>
		/// The filter switch is 0 or 1. It is held as an int here, while DAME3000_EnableFilter
		/// takes a bool, so the caller converts between the two.
		/// </summary>
		public const int DAME3000_FILTER_DISABLE = 0;
		public const int DAME3000_FILTER_ENABLE = 1;
		
		/// <summary>
		/// C# structs default to sequential layout, so these six 4-byte ints form a 24-byte block
		/// with no padding, in declaration order. DAME3000_InitCounterAlarm receives it by ref,
		/// which passes its address. The five fields after AlarmMode use the same names and order
		/// as the alarm part of DAME3000_CNT_STATUS.
		/// </summary>
		public struct DAME3000_CNT_ALARM
        {
            /// <summary>
            /// AlarmMode leads the block at offset 0. Moving it would shift every later field by 4
            /// bytes against what the native side reads.
            /// </summary>
            public int AlarmMode;
            public int EnableAlarm0;
            public int EnableAlarm1;
            /// <summary>
            /// Alarm0Val and Alarm1Val sit at offsets 12 and 16, and Alarm0HiHiVal follows at 20,
            /// which ends the 24-byte block.
            /// </summary>
            public int Alarm0Val;
            public int Alarm1Val;
            public int Alarm0HiHiVal;
        }
        /// <summary>
        /// Twenty-one ints make this an 84-byte block. DAME3000_GetCounterSts receives it by ref
        /// together with a channel. The fields with a b prefix are still 4-byte ints, not bools, so
        /// they need no conversion at the native boundary.
        /// </summary>
        public struct DAME3000_CNT_STATUS
        {
            public int WorkMode;
            public int FreqBuildTime;
            public int InputMode;
			/// <summary>
			/// bCNTSts is at offset 12 and bFilterSts at 16. Any change to the field list before
			/// them moves every offset after them.
			/// </summary>
			public int bCNTSts;
            public int bFilterSts;
            /// <summary>
            /// Here the MinWidth pair comes before the TrigLevel pair. DAME3000_PARA_FILTER uses
            /// the opposite order, so copy between the two structs by field name, never by
            /// position.
            /// </summary>
            public int MinWidthHigh;
            public int MinWidthLow;
            public int TrigLevelHigh;
            public int TrigLevelLow;
			public int GateSts;
            /// <summary>
            /// MaxVal precedes InitVal here, which is the reverse of DAME3000_PARA_CNT. A
            /// positional copy between the two would swap them.
            /// </summary>
            public int MaxVal;
            public int InitVal;
            public int bOverflowSts;
            /// <summary>
            /// From AlarmMode (index 13, offset 52) to Alarm0HiHiVal (offset 72) the fields repeat
            /// the six-int sequence of DAME3000_CNT_ALARM.
            /// </summary>
            public int AlarmMode;
            public int EnableAlarm0;
            public int EnableAlarm1;
            public int Alarm0Val;
            public int Alarm1Val;
            public int Alarm0HiHiVal;
            /// <summary>
            /// bDO0 and bDO1 at offsets 76 and 80 close the struct. They have no counterpart in
            /// DAME3000_CNT_ALARM.
            /// </summary>
            public int bDO0;
            public int bDO1;
        }
        /// <summary>
        /// Six ints make a 24-byte block that DAME3000_SetCounterMode receives by ref, with the
        /// channel given separately. Its first three fields match the first three of
        /// DAME3000_CNT_STATUS by name and order.
        /// </summary>
        public struct DAME3000_PARA_CNT
        {
            public int WorkMode;
            public int FreqBuildTime;
            public int InputMode;
            /// <summary>
            /// InitVal at offset 12 comes before MaxVal at 16.
            /// </summary>
            public int InitVal;
            public int MaxVal;
			/// <summary>
			/// GateSts is the last field, at offset 20, where DAME3000_CNT_STATUS has it at index
			/// 9.
			/// </summary>
			public int GateSts;
        }
        /// <summary>
        /// Five ints make a 20-byte block, passed by ref to DAME3000_InitCounterFilter with a
        /// channel. The order is the TrigLevel pair, then the MinWidth pair, then the enable flag.
        /// DAME3000_CNT_STATUS instead stores the flag first, then MinWidth, then TrigLevel.
        /// </summary>
        public struct DAME3000_PARA_FILTER
        {
            public int TrigLevelHigh;
            public int TrigLevelLow;
            public int MinWidthHigh;
            public int MinWidthLow;
            /// <summary>
            /// The flag is an int, not a bool, so it occupies 4 bytes at offset 16 and marshals
            /// with no conversion.
            /// </summary>
            public int bEnableFilter;
        }
        /// <summary>
        /// Single byte fields take the place of arrays, which keeps the struct blittable with a
        /// fixed size and no MarshalAs attributes. The layout is: 16 IP bytes at offsets 0 to 15,
        /// 16 mask bytes at 16 to 31, 16 gateway bytes at 32 to 47, and 20 MAC bytes at 48 to 67.
        /// The first int lands at 68, which is already 4-aligned, so no padding is inserted. The
        /// four ints fill 68 to 83 and the 32 name bytes fill 84 to 115, for 116 bytes in total.
        /// Since 116 is a multiple of 4, there is no tail padding either.
        /// </summary>
        public struct DEVICE_NET_INFO
        {
            /// <summary>
            /// szIP0 through szIP15 are consecutive bytes at offsets 0 to 15. Code that needs the
            /// block as a whole can copy those 16 bytes as one span, as long as the fields stay in
            /// this order.
            /// </summary>
            public byte szIP0;
            public byte szIP1;
            public byte szIP2;
            public byte szIP3;
            public byte szIP4;
            public byte szIP5;
            public byte szIP6;
            public byte szIP7;
            public byte szIP8;
            public byte szIP9;
            public byte szIP10;
            public byte szIP11;
            public byte szIP12;
            public byte szIP13;
            public byte szIP14;
            public byte szIP15;
            /// <summary>
            /// The SubnetMask block repeats the 16-byte shape at offsets 16 to 31. Adding or
            /// removing a byte here would shift the gateway, MAC, ints and name.
            /// </summary>
            public byte SubnetMask0;
            public byte SubnetMask1;
            public byte SubnetMask2;
            public byte SubnetMask3;
            public byte SubnetMask4;
            public byte SubnetMask5;
            public byte SubnetMask6;
            public byte SubnetMask7;
            public byte SubnetMask8;
            public byte SubnetMask9;
            public byte SubnetMask10;
            public byte SubnetMask11;
            public byte SubnetMask12;
            public byte SubnetMask13;
            public byte SubnetMask14;
            public byte SubnetMask15;
            /// <summary>
            /// The Gateway block is another 16 bytes, at offsets 32 to 47.
            /// </summary>
            public byte Gateway0;
            public byte Gateway1;
            public byte Gateway2;
            public byte Gateway3;
            public byte Gateway4;
            public byte Gateway5;
            public byte Gateway6;
            public byte Gateway7;
            public byte Gateway8;
            public byte Gateway9;
            public byte Gateway10;
            public byte Gateway11;
            public byte Gateway12;
            public byte Gateway13;
            public byte Gateway14;
            public byte Gateway15;
            /// <summary>
            /// The MAC block has 20 bytes (offsets 48 to 67), four more than the other byte blocks.
            /// Its length is what lets the following int start on a 4-byte boundary with no
            /// padding.
            /// </summary>
            public byte MAC0;
            public byte MAC1;
            public byte MAC2;
            public byte MAC3;
            public byte MAC4;
            public byte MAC5;
            public byte MAC6;
            public byte MAC7;
            public byte MAC8;
            public byte MAC9;
            public byte MAC10;
            public byte MAC11;
            public byte MAC12;
            public byte MAC13;
            public byte MAC14;
            public byte MAC15;
            public byte MAC16;
            public byte MAC17;
            public byte MAC18;
            public byte MAC19;
            /// <summary>
            /// lTCPPort is at offset 68, lHTTPPort at 72, lUDPPort at 76 and lMode at 80, all as
            /// 4-byte ints.
            /// </summary>
            public int lTCPPort;
            public int lHTTPPort;
            public int lUDPPort;
            public int lMode;
            /// <summary>
            /// chDevName0 through chDevName31 are 32 bytes at offsets 84 to 115, the end of the
            /// struct.
            /// </summary>
            public byte chDevName0;
            public byte chDevName1;
            public byte chDevName2;
            public byte chDevName3;
            public byte chDevName4;
            public byte chDevName5;
            public byte chDevName6;
            public byte chDevName7;
            public byte chDevName8;
            public byte chDevName9;
            public byte chDevName10;
            public byte chDevName11;
            public byte chDevName12;
            public byte chDevName13;
            public byte chDevName14;
            public byte chDevName15;
            public byte chDevName16;
            public byte chDevName17;
            public byte chDevName18;
            public byte chDevName19;
            public byte chDevName20;
            public byte chDevName21;
            public byte chDevName22;
            public byte chDevName23;
            public byte chDevName24;
            public byte chDevName25;
            public byte chDevName26;
            public byte chDevName27;
            public byte chDevName28;
            public byte chDevName29;
            public byte chDevName30;
            public byte chDevName31;
        }

		
		#region 导入 DLL 函数
		/// <summary>
		/// ExactSpelling = true makes the runtime look up exactly the EntryPoint string with no A
		/// or W suffix. SetLastError = true saves the thread's last-error value after each call,
		/// for Marshal.GetLastWin32Error. This call returns an int rather than a bool. ref byte
		/// szIP passes the address of a single byte with no length, so to offer a buffer a caller
		/// passes ref buf[0] of a byte array. plCount is a by-ref int, so the native side can write
		/// into the caller's variable.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SearchDevice", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern int DAME3000_SearchDevice(ref byte szIP, int lPort, ref int plCount, int lSendTimeout, int lRcvTimeout);
		/// <summary>
		/// The int this returns is the hDevice that the per-device calls in this class take.
		/// VBByRefStr lets the native side change the string and have the change show up in the
		/// caller's variable, which is why the IP is passed by ref even though it is an input.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_CreateDevice", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern int DAME3000_CreateDevice([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szIP, int lPort, int lSendTimeout, int lRcvTimeout);
		/// <summary>
		/// A bool return uses default marshalling as a 4-byte Win32 BOOL, so any nonzero native
		/// result becomes true. The same holds for every bool-returning entry point in this class.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ReleaseDevice", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ReleaseDevice(int hDevice);
		/// <summary>
		/// The caller's string is both the buffer handed to the native side and, through
		/// VBByRefStr, the place where the written text lands afterwards.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDeviceVersion", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDeviceVersion(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szVersion);
		/// <summary>
		/// The 116-byte DEVICE_NET_INFO is blittable, so ref passes its address directly, and any
		/// bytes the native side writes land in the caller's struct.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetNetworkConfig", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetNetworkConfig(int hDevice, ref DEVICE_NET_INFO pNetInfo);
		/// <summary>
		/// This gives the same network values as separate arguments: four VBByRefStr strings that
		/// can be rewritten in place, and four by-ref ints for the ports and mode.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetNetworkConfigEx", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetNetworkConfigEx(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szIP, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string SubnetMask, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string Gateway, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string MAC, ref int lpTCPPort, ref int lpHTTPPort, ref int lpUDPPort, ref int lpMode);
		/// <summary>
		/// The struct goes by ref here even though it is an input, so the native side reads the
		/// caller's 116 bytes in place instead of a copied argument.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetNetworkConfig", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetNetworkConfig(int hDevice, ref DEVICE_NET_INFO NetInfo);
		/// <summary>
		/// The ports and mode go by value here, while DAME3000_GetNetworkConfigEx takes them by
		/// ref. The four strings are still VBByRefStr.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetNetworkConfigEx", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetNetworkConfigEx(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szIP, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string SubnetMask, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string Gateway, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string MAC, int lTCPPort, int lHTTPPort, int lUDPPort, int lMode);
		/// <summary>
		/// Neither this nor DAME3000_LoadIPAddress takes a device handle, so both can be called
		/// before DAME3000_CreateDevice.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SaveIPAddress", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SaveIPAddress([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szIP);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_LoadIPAddress", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_LoadIPAddress([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szIP);
		/// <summary>
		/// The int[] is blittable, so it is passed as a pointer to its first element, and native
		/// writes land in it directly. No length crosses the boundary, so the array's size against
		/// the lFirstChannel to lLastChannel range is the caller's responsibility.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ReadDeviceAD", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ReadDeviceAD(int hDevice, int[] lADValue, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// Only the address of one int crosses, and no count is passed. When lFirstChannel and
		/// lLastChannel differ, whatever space lies behind that address is the caller's
		/// responsibility. The same holds for the other by-ref int calls that take a channel range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetModeAD", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetModeAD(int hDevice, ref int lADMode, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The mode goes by ref even though this is a set call, so the native side reads it through
		/// the caller's address.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetModeAD", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetModeAD(int hDevice, ref int lADMode, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The ground-mode pair follows the same pattern as the mode pair: a by-ref int plus a
		/// first and last channel for both get and set.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetGroundModeAD", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetGroundModeAD(int hDevice, ref int lADGndMode, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetGroundModeAD", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetGroundModeAD(int hDevice, ref int lADGndMode, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// Both the low-limit and the high-limit calls pass their values by ref with a channel
		/// range, in the set as well as the get direction.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetLowLimitVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetLowLimitVal(int hDevice, ref int lLowVal, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetLowLimitVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetLowLimitVal(int hDevice, ref int lLowLimit, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetHighLimitVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetHighLimitVal(int hDevice, ref int lHighVal, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetHighLimitVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetHighLimitVal(int hDevice, ref int lHighLimit, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The alarm-pulse pair takes no channel. The get call writes through a by-ref int and the
		/// set call passes its value by value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetAlarmPulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetAlarmPulse(int hDevice, ref int lpAlarmValue);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetAlarmPulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetAlarmPulse(int hDevice, int lAlarmValue);
		/// <summary>
		/// One by-ref int receives the alarm status for a range of channels.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetAlarmSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetAlarmSts(int hDevice, ref int lStatus, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The DA calls from here to DAME3000_SetSlopeDA each work on one lChannel. Getters take a
		/// by-ref int, and setters take the value by value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDeviceDAVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDeviceDAVal(int hDevice, ref int lpDAValue, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_WriteDeviceDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_WriteDeviceDA(int hDevice, int lDAData, int lChannel);
		/// <summary>
		/// lpRange is a by-value int in DAME3000_SetOutPutRangeDA, although the getter passes it by
		/// ref.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetOutPutRangeDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetOutPutRangeDA(int hDevice, ref int lpRange, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetOutPutRangeDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetOutPutRangeDA(int hDevice, int lpRange, int lChannel);
		/// <summary>
		/// The power-on and safe-value pairs both read through a by-ref int and write a plain int,
		/// one channel per call.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetPowerOnValueDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetPowerOnValueDA(int hDevice, ref int lpPowerOnVal, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetPowerOnValueDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetPowerOnValueDA(int hDevice, int lPowerOnVal, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetSafeValueDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetSafeValueDA(int hDevice, ref int lpSafeVal, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetSafeValueDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetSafeValueDA(int hDevice, int lSafeVal, int lChannel);
		/// <summary>
		/// The slope-type pair has the same shape: by-ref int to read, by-value int to write, one
		/// channel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetSlopeDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetSlopeDA(int hDevice, ref int lpSlopeType, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetSlopeDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetSlopeDA(int hDevice, int lSlopeType, int lChannel);
		/// <summary>
		/// byte[] is blittable and is passed as a pointer to its first element with no length, so
		/// the array has to be large enough for the requested channel range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDeviceDI", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDeviceDI(int hDevice, byte[] byDIStatus, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// DAME3000_GetDeviceCNT reads through one by-ref int for a channel range.
		/// DAME3000_SetDeviceCNT passes a single by-value lInitVal for its whole range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDeviceCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDeviceCNT(int hDevice, ref int lCurrentVal, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDeviceCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDeviceCNT(int hDevice, int lInitVal, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The mode calls address one channel, not a range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetModeCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetModeCNT(int hDevice, ref int lpCNTMode, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetModeCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetModeCNT(int hDevice, int lCNTMode, int lChannel);
		/// <summary>
		/// Start and stop each take a single channel and return only success as a bool.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StartDeviceCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StartDeviceCNT(int hDevice, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StopDeviceCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StopDeviceCNT(int hDevice, int lChannel);
		/// <summary>
		/// This call takes lChannelCount where most status reads take a first and last channel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetEnableStsCNT", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetEnableStsCNT(int hDevice, ref byte byCNTStatus, int lChannelCount);
		/// <summary>
		/// One by-ref byte receives the latch-enable state for the given channel range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetLatchEnableSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetLatchEnableSts(int hDevice, ref byte byLatchStatus, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// Start and stop of the latch work on one channel, like the counter start and stop above.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StartLatch", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StartLatch(int hDevice, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StopLatch", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StopLatch(int hDevice, int lChannel);
		/// <summary>
		/// The low-latch status read takes a first and last channel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetLowLatchSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetLowLatchSts(int hDevice, ref byte byLowLatchSts, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// Its last int is named lCount, while DAME3000_GetLowLatchSts names its counterpart
		/// lLastChannel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetHiLatchSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetHiLatchSts(int hDevice, ref byte byHiLatchSts, int lFirstChannel, int lCount);
		/// <summary>
		/// Both DO calls pass a single by-ref byte for a channel range, so the set call also hands
		/// the native side an address rather than a value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDeviceDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDeviceDO(int hDevice, ref byte byDOSts, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDeviceDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDeviceDO(int hDevice, ref byte byDOSts, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// The get call writes the low and high widths through two by-ref ints.
		/// DAME3000_SetDevicePulse takes both widths by value for the range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDevicePulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDevicePulse(int hDevice, ref int lLowWidth, ref int lHighWidth, int lFirstChannel, int lLastChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDevicePulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDevicePulse(int hDevice, int lLowWidth, int lHighWidth, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// One by-ref byte receives the pulse-enable state for the given channel range.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetPulseEnableSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetPulseEnableSts(int hDevice, ref byte byPulseStatus, int lFirstChannel, int lLastChannel);
		/// <summary>
		/// Start and stop of the pulse output each take one channel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StartDevicePulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StartDevicePulse(int hDevice, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StopDevicePulse", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StopDevicePulse(int hDevice, int lChannel);
		/// <summary>
		/// These four DO value calls pass one by-ref byte plus llength, with no channel range. That
		/// byte's address is all the native side gets, so llength describes memory the caller must
		/// provide.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetSafeValueDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetSafeValueDO(int hDevice, ref byte bySafeVal, int llength);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetSafeValueDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetSafeValueDO(int hDevice, ref byte bySafeVal, int llength);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetPowerOnValueDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetPowerOnValueDO(int hDevice, ref byte byPowerOnVal, int llength);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetPowerOnValueDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetPowerOnValueDO(int hDevice, ref byte byPowerOnVal, int llength);
		/// <summary>
		/// DAME3000_PARA_CNT goes by address, together with the channel it applies to.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetCounterMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetCounterMode(int hDevice, ref DAME3000_PARA_CNT pCNTPara, int lChannel);
		/// <summary>
		/// No channel is passed: the 24-byte DAME3000_CNT_ALARM block is the whole input.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_InitCounterAlarm", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_InitCounterAlarm(int hDevice, ref DAME3000_CNT_ALARM pCNTAlarm);
		/// <summary>
		/// The alarm mode is a plain int, such as CNT_ALARM_MODE0 or CNT_ALARM_MODE1, with no
		/// managed check.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetCounterAlarmMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetCounterAlarmMode(int hDevice, int lAlarmMode);
		/// <summary>
		/// DAME3000_GetCounterSts receives the address of the 84-byte DAME3000_CNT_STATUS for one
		/// channel. Any writes fill the caller's struct in place.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetCounterSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetCounterSts(int hDevice, ref DAME3000_CNT_STATUS pCntSta, int lChannel);
		/// <summary>
		/// These counter calls each take one channel and return only a success flag.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StartCounter", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StartCounter(int hDevice, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_StopCounter", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_StopCounter(int hDevice, int lChannel);
		/// <summary>
		/// The current count and the frequency come back through separate by-ref ints, one channel
		/// per call.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetCounterCurVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetCounterCurVal(int hDevice, ref int pCNTVal, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetFreqCurVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetFreqCurVal(int hDevice, ref int pFreqValAs, int lChannel);
		/// <summary>
		/// DAME3000_ResetCounter works on one channel. DAME3000_ResetAll takes only the handle.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ResetCounter", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ResetCounter(int hDevice, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ResetAll", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ResetAll(int hDevice);
		/// <summary>
		/// DAME3000_PARA_FILTER goes by address for one channel.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_InitCounterFilter", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_InitCounterFilter(int hDevice, ref DAME3000_PARA_FILTER pFilter, int lChannel);
		/// <summary>
		/// A bool parameter marshals by default as a 4-byte Win32 BOOL, so true is sent as 1 and
		/// false as 0.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_EnableFilter", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_EnableFilter(int hDevice, bool bEnable, int lChannel);
		/// <summary>
		/// Despite the b prefix, bDO is an int and is passed as a full 4-byte value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetAlarmDO", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetAlarmDO(int hDevice, int bDO, int lChannel);
		/// <summary>
		/// Two by-ref ints come back from one call, one for the alarm enable and one for the DO
		/// state.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetCounterAlarmSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetCounterAlarmSts(int hDevice, ref int plEnableAlarm, ref int pbDO, int lChannel);
		/// <summary>
		/// This and the watchdog calls below take only the handle, except for the status read and
		/// the timeout setter.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_HostIsOK", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_HostIsOK(int hDevice);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_EnableWatchdog", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_EnableWatchdog(int hDevice);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_CloseWatchdog", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_CloseWatchdog(int hDevice);
		/// <summary>
		/// The watchdog status comes back through one by-ref int, and
		/// DAME3000_SetWatchdogTimeoutVal below passes the timeout as a plain int.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetWatchdogSts", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetWatchdogSts(int hDevice, ref int lpDogStatus);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ResetWatchdog", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ResetWatchdog(int hDevice);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetWatchdogTimeoutVal", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetWatchdogTimeoutVal(int hDevice, int lTimeOutVal);
		/// <summary>
		/// The display-mode and display-channel pairs read through a by-ref int and write a
		/// by-value int.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDLedMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDLedMode(int hDevice, ref int lpDispMode);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDLedMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDLedMode(int hDevice, int lDispMode);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetDLedDispChannel", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetDLedDispChannel(int hDevice, ref int lpChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDLedDispChannel", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDLedDispChannel(int hDevice, int lChannel);
		/// <summary>
		/// AnsiBStr sends the text as a length-prefixed BSTR of ANSI characters, not as a plain
		/// char pointer. Because it is by ref, a replacement BSTR from the native side comes back
		/// into the caller's string.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetDLedValue", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetDLedValue(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.AnsiBStr)] ref string strWriteBuf, int llength);
		/// <summary>
		/// fSetValue is a 4-byte single-precision float, so a double must be narrowed before the
		/// call.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SlopeProofread", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SlopeProofread(int hDevice, float fSetValue);
		/// <summary>
		/// The DA slope variant adds a channel, while DAME3000_SlopeProofread and
		/// DAME3000_ZeroProofread apply without one.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SlopeProofreadDA", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SlopeProofreadDA(int hDevice, float fSetValue, int lChannel);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ZeroProofread", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_ZeroProofread(int hDevice, float fSetValue);
		/// <summary>
		/// This returns an int, not a bool, and marshals its buffer as VBByRefStr.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_WriteDeviceChar", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern int DAME3000_WriteDeviceChar(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)] ref string szwriteBuffer, int llength);
		/// <summary>
		/// The read buffer uses AnsiBStr, unlike the VBByRefStr of DAME3000_WriteDeviceChar, so the
		/// two calls pass their strings in different native forms.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_ReadDeviceChar", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern int DAME3000_ReadDeviceChar(int hDevice, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.AnsiBStr)] ref string szreadBuffer, int llength);
		/// <summary>
		/// From here the entry points have no DAME3000_ prefix. ExactSpelling makes the runtime
		/// look for exactly ReadCoils in DAME3000_64.dll. The buffer is one by-ref byte whose
		/// address is all the native side sees.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ReadCoils", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ReadCoils(int hDevice, int addr, int len, ref byte bCoilsFlag);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ReadDiscretes", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ReadDiscretes(int hDevice, int addr, int len, ref byte bDIState);
		/// <summary>
		/// Both register reads take addr and len and return data through a single by-ref byte.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ReadMultiRegs", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ReadMultiRegs(int hDevice, int addr, int len, ref byte bufAs);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ReadInputRegs", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ReadInputRegs(int hDevice, int addr, int len, ref byte buf);
		/// <summary>
		/// The coil state goes by ref as one byte even for a write.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "WriteCoil", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool WriteCoil(int hDevice, int addr, ref byte status);
		/// <summary>
		/// val is a signed 16-bit short, so register values above 32767 have to be passed in their
		/// signed form. For example, 0xFFFF is unchecked((short)0xFFFF), which is -1 with the same
		/// bit pattern.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "WriteSingleReg", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool WriteSingleReg(int hDevice, int addr, short val);
		/// <summary>
		/// The multi-coil and multi-register writes take addr, len and one by-ref byte as the start
		/// of the data.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ForceMultiCoils", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ForceMultiCoils(int hDevice, int addr, int len, ref byte bDOState);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "WriteMultiRegs", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool WriteMultiRegs(int hDevice, int addr, int len, ref byte buf);
		/// <summary>
		/// The file calls add an index in front of addr and len, and data comes back through one
		/// by-ref byte.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "ReadRegFile", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool ReadRegFile(int hDevice, int index, int addr, int len, ref byte buf);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "WriteRegFile", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool WriteRegFile(int hDevice, int index, int addr, int len, ref byte buf);
		/// <summary>
		/// These two use the DAME3000_ prefix again and take a file index and an address.
		/// DAME3000_GetFileMode returns the mode through a by-ref int, and DAME3000_SetFileMode
		/// below passes it by value.
		/// </summary>
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_GetFileMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_GetFileMode(int hDevice, ref int pFileMode, int nFileIndex, int Address);
		[System.Runtime.InteropServices.DllImport("DAME3000_64.dll", EntryPoint = "DAME3000_SetFileMode", ExactSpelling = (true), CharSet = System.Runtime.InteropServices.CharSet.Ansi, SetLastError = true)]
		public static extern bool DAME3000_SetFileMode(int hDevice, int FileMode, int nFileIndex, int Address);
		#endregion
	
	
		
	}
}
#pragma warning restore 1591
