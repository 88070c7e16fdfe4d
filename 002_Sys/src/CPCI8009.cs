/*
 * Declares the constants, structs and P/Invoke entry points that let managed code drive a data
 * acquisition board through the native CPCI8009_64.DLL. CPCI8009_CreateDevice or
 * CPCI8009_CreateDeviceEx returns an IntPtr handle, and every other call except
 * CPCI8009_CreateSystemEvent takes such a handle as its first argument. Acquisition settings
 * travel to the library in a CPCI8009_PARA_AD passed by reference. Samples come back either by
 * polled reads into a caller array or through a segmented DMA buffer, whose per-segment state is
 * reported in CPCI8009_STATUS_DMA. Register, port and event helpers sit alongside these calls.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
	/// <summary>
	/// Holds only constants, nested structs and static extern methods, so it is never instantiated
	/// and keeps no state of its own; the native library keeps all device state behind the handles.
	/// </summary>
	public class CPCI8009
	{
		#region Manafestations
		/// <summary>
		/// Gain codes 0 to 3, sized to fit the int GainsN fields of CPCI8009_PARA_AD.
		/// </summary>
		public const int CPCI8009_GAINS_1MULT		= 0;
		public const int CPCI8009_GAINS_2MULT		= 1;
		public const int CPCI8009_GAINS_5MULT		= 2;
		public const int CPCI8009_GAINS_10MULT		= 3;

		/// <summary>
		/// Input range codes; the names give the span in millivolts, ±10000 for code 0 and ±5000
		/// for code 1.
		/// </summary>
		public const int CPCI8009_INPUT_N10000_P10000mV	= 0;
		public const int CPCI8009_INPUT_N5000_P5000mV	= 1;

		/// <summary>
		/// Each trigger and clock group numbers its codes from 0, so the same integer means
		/// different things depending on which CPCI8009_PARA_AD field receives it.
		/// </summary>
		public const int CPCI8009_TRIGMODE_SOFT			= 0;
		public const int CPCI8009_TRIGMODE_POST			= 1;
		public const int CPCI8009_TRIGSRC_ATR			= 0;
		public const int CPCI8009_TRIGSRC_DTR			= 1;
		public const int CPCI8009_TRIGTYPE_EDGE			= 0;
		public const int CPCI8009_TRIGTYPE_PULSE		= 1;
		public const int CPCI8009_TRIGDIR_NEGATIVE		= 0;
		public const int CPCI8009_TRIGDIR_POSITIVE		= 1;
		public const int CPCI8009_TRIGDIR_POSIT_NEGAT	= 2;
		public const int CPCI8009_CLOCKSRC_IN			= 0;
		public const int CPCI8009_CLOCKSRC_OUT			= 1;
		public const int CPCI8009_OUTCLOCKSRC_TRIGGER0	= 0;
		public const int CPCI8009_OUTCLOCKSRC_TRIGGER1	= 1;
		/// <summary>
		/// The TRIGGER codes keep their trigger number as their value, so CLKIN takes 8, the first
		/// value after TRIGGER7.
		/// </summary>
		public const int CPCI8009_OUTCLOCKSRC_TRIGGER7	= 7;
		public const int CPCI8009_OUTCLOCKSRC_CLKIN		= 8;
		#endregion

		#region Data struct
		/// <summary>
		/// C# structs default to sequential layout, and every field is a 4-byte int, so the native
		/// side sees 16 + 16 + 10 = 42 ints (168 bytes) in declaration order; reordering, removing
		/// or retyping a field shifts every later offset.
		/// </summary>
		public struct CPCI8009_PARA_AD
		{
			/// <summary>
			/// One int per channel, 0 to 15, written out as separate fields so the layout matches a
			/// fixed native array without marshaling attributes.
			/// </summary>
			public int bChannelArray0;
			public int bChannelArray1;
			public int bChannelArray2;
			public int bChannelArray3;
			public int bChannelArray4;	
			public int bChannelArray5;
			public int bChannelArray6;
			public int bChannelArray7;
			public int bChannelArray8;
			public int bChannelArray9;
			public int bChannelArray10;
			public int bChannelArray11;
			public int bChannelArray12;
			public int bChannelArray13;
			public int bChannelArray14;
			public int bChannelArray15;
			/// <summary>
			/// Per-channel gain codes, in the same channel order as bChannelArray0 to
			/// bChannelArray15.
			/// </summary>
			public int Gains0;
			public int Gains1;
			public int Gains2;
			public int Gains3;
			public int Gains4;
			public int Gains5;
			public int Gains6;
			public int Gains7;
			public int Gains8;
			public int Gains9;
			public int Gains10;
			public int Gains11;
			public int Gains12;
			public int Gains13;
			public int Gains14;
			public int Gains15;
			/// <summary>
			/// The scalar settings follow the two 16-int blocks, so Frequency sits at byte offset
			/// 128.
			/// </summary>
			public int Frequency;
			public int InputRange;
			public int TriggerMode;
			public int TriggerSource;
			public int TriggerType;
			public int TriggerDir;
			public int TrigLevelVolt;
			public int ClockSource;
			public int OutClockSource;
			public int bClockOutput;
		};
		/// <summary>
		/// Three int flags filled in by CPCI8009_GetDevStatusProAD through its ref parameter.
		/// </summary>
		public struct CPCI8009_STATUS_AD
		{
			public int bNotEmpty;
			public int bHalf;
			public int bOverflow;
		};
		/// <summary>
		/// Equals the number of bSegmentStsN fields in CPCI8009_STATUS_DMA, 0 through 63.
		/// </summary>
		public const int MAX_SEGMENT_COUNT			= 64;	
		/// <summary>
		/// Laid out as 1 + 64 + 1 = 66 ints (264 bytes): the current segment index, one status int
		/// per segment, then the overflow flag.
		/// </summary>
		public struct CPCI8009_STATUS_DMA
		{
			public int iCurSegmentID;

			public int bSegmentSts0;
			public int bSegmentSts1;
			public int bSegmentSts2;
			public int bSegmentSts3;	
			public int bSegmentSts4;
			public int bSegmentSts5;
			public int bSegmentSts6;
			public int bSegmentSts7;	
			public int bSegmentSts8;
			public int bSegmentSts9;
			public int bSegmentSts10;
			public int bSegmentSts11;	
			public int bSegmentSts12;
			public int bSegmentSts13;
			public int bSegmentSts14;
			public int bSegmentSts15;
			public int bSegmentSts16;
			public int bSegmentSts17;
			public int bSegmentSts18;	
			public int bSegmentSts19;
			public int bSegmentSts20;
			public int bSegmentSts21;
			public int bSegmentSts22;	
			public int bSegmentSts23;
			public int bSegmentSts24;
			public int bSegmentSts25;
			public int bSegmentSts26;	
			public int bSegmentSts27;
			public int bSegmentSts28;
			public int bSegmentSts29;
			public int bSegmentSts30;	
			public int bSegmentSts31;
			public int bSegmentSts32;
			public int bSegmentSts33;	
			public int bSegmentSts34;
			public int bSegmentSts35;
			public int bSegmentSts36;
			public int bSegmentSts37;	
			public int bSegmentSts38;
			public int bSegmentSts39;
			public int bSegmentSts40;
			public int bSegmentSts41;	
			public int bSegmentSts42;
			public int bSegmentSts43;
			public int bSegmentSts44;
			public int bSegmentSts45;	
			public int bSegmentSts46;
			public int bSegmentSts47;
			public int bSegmentSts48;
			public int bSegmentSts49;	
			public int bSegmentSts50;
			public int bSegmentSts51;
			public int bSegmentSts52;	
			public int bSegmentSts53;
			public int bSegmentSts54;
			public int bSegmentSts55;
			public int bSegmentSts56;	
			public int bSegmentSts57;
			public int bSegmentSts58;
			public int bSegmentSts59;
			public int bSegmentSts60;	
			public int bSegmentSts61;
			public int bSegmentSts62;
			public int bSegmentSts63;
			/// <summary>
			/// Comes after all 64 segment fields, so adding or removing a segment field moves this
			/// offset too.
			/// </summary>
			public int bBufferOverflow;
		};
		/// <summary>
		/// The 0x1000 and 0x4000 values sit in bits clear of the low codes 0 to 2, so OR-ing one
		/// with a low code, such as 0x1000 | 0x01 = 0x1001, keeps both.
		/// </summary>
		public const int CPCI8009_modeRead			= 0x00;
		public const int CPCI8009_modeWrite			= 0x01;
		public const int CPCI8009_modeReadWrite		= 0x02;
		public const int CPCI8009_modeCreate		= 0x1000;
		public const int CPCI8009_typeText			= 0x4000; 
		/// <summary>
		/// Register/RAM selector codes 0 to 3.
		/// </summary>
		public const int CPCI8009_REG_RAM_CPLD		= 0;
		public const int CPCI8009_REG_RAM_ADBUFFER	= 1;
		public const int CPCI8009_REG_RAM_DA0BUFFER	= 2;
		public const int CPCI8009_REG_RAM_DA1BUFFER	= 3;
		#endregion

		#region Device Access
		/// <summary>
		/// Returns an opaque native handle; the same IntPtr must be handed back to every later call
		/// and finally to CPCI8009_ReleaseDevice.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern IntPtr CPCI8009_CreateDevice(int DeviceLgcID);

		[DllImport("CPCI8009_64.DLL")]
		public static extern IntPtr CPCI8009_CreateDeviceEx(int DevicePhysID);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDeviceCount(IntPtr hDevice);

		/// <summary>
		/// Both ids are written back through the ref ints, so the caller's variables hold the
		/// result after the call.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ListDeviceDlg(IntPtr hDevice);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ReleaseDevice(IntPtr hDevice);
		#endregion

		#region Continuous AD Operating Functions
		/// <summary>
		/// Passed by ref, so the native code receives a pointer to the caller's struct rather than
		/// a copy of its 168 bytes.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_InitDeviceProAD(IntPtr hDevice, ref CPCI8009_PARA_AD pADPara);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_StartDeviceProAD(IntPtr hDevice);

		/// <summary>
		/// The array goes across as a pointer to its first element with no length, so it must hold
		/// at least nReadSizeWords elements; the number of words actually read comes back in
		/// nRetSizeWords.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ReadDeviceProAD_Npt(IntPtr hDevice, uint[] ADBuffer, uint nReadSizeWords, ref int nRetSizeWords);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDevStatusProAD(IntPtr hDevice, ref CPCI8009_STATUS_AD pADStatus);

		/// <summary>
		/// Same buffer rule as CPCI8009_ReadDeviceProAD_Npt: the library cannot see the array's
		/// length.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ReadDeviceProAD_Half(IntPtr hDevice, uint[] ADBuffer, uint nReadSizeWords, ref int nRetSizeWords);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_StopDeviceAD(IntPtr hDevice);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ReleaseDeviceProAD(IntPtr hDevice);

		/// <summary>
		/// The uint[,] is passed as one contiguous row-major block; for example, a [4,1024] array
		/// puts row 1 at word 1024. Segment count and size are passed separately from the array.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, uint[,] ADBuffer, uint nReadSizeWords, int nSegmentCount, uint nSegmentSizeWords, ref CPCI8009_PARA_AD pADPara);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_StartDeviceDmaAD(IntPtr hDevice);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDevStatusDmaAD(IntPtr hDevice, ref CPCI8009_STATUS_DMA pDMAStatus);

		/// <summary>
		/// Takes one segment index, in the same numbering as iCurSegmentID.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_StopDeviceDmaAD(IntPtr hDevice);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ReleaseDeviceDmaAD(IntPtr hDevice);
		#endregion
		
		#region Static AD Operating Functions
		/// <summary>
		/// Save, Load and Reset share one signature; each exchanges the whole CPCI8009_PARA_AD
		/// through a pointer to the caller's struct.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_SaveParaAD(IntPtr hDevice, ref CPCI8009_PARA_AD pADPara);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_LoadParaAD(IntPtr hDevice, ref CPCI8009_PARA_AD pADPara);

		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_ResetParaAD(IntPtr hDevice, ref CPCI8009_PARA_AD pADPara);
		#endregion
		
		#region Memory IO Operation Functions
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDeviceAddr(IntPtr hDevice, ref uint MemCPLDBase, ref uint MemADBuffer, int RegisterID);

		/// <summary>
		/// Fills a caller-supplied uint array through a pointer with no length, so it must be large
		/// enough for what the library writes.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_GetDeviceBar(IntPtr hDevice, uint[] pulPCIBar);

		/// <summary>
		/// Each write addresses LinearAddr plus OffsetBytes and returns an int status.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);
				
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);
					
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);

		/// <summary>
		/// The reads return the value itself rather than a status code, so a failed read cannot be
		/// told apart from real data.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern byte CPCI8009_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);
				
		[DllImport("CPCI8009_64.DLL")]
		public static extern ushort CPCI8009_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);
					
		[DllImport("CPCI8009_64.DLL")]
		public static extern uint CPCI8009_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);
		#endregion

		#region I/O Port read/write functions
		/// <summary>
		/// Port writes and reads take a port number in place of an address-plus-offset pair, in
		/// byte, word and 32-bit widths.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WritePortByte(IntPtr hDevice, uint nPort, byte Value);
				
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WritePortWord(IntPtr hDevice, uint nPort, ushort Value);
					
		[DllImport("CPCI8009_64.DLL")]
		public static extern int CPCI8009_WritePortULong(IntPtr hDevice, uint nPort, uint Value);

		[DllImport("CPCI8009_64.DLL")]
		public static extern byte CPCI8009_ReadPortByte(IntPtr hDevice, uint nPort);
				
		[DllImport("CPCI8009_64.DLL")]
		public static extern ushort CPCI8009_ReadPortWord(IntPtr hDevice, uint nPort);
					
		[DllImport("CPCI8009_64.DLL")]
		public static extern uint CPCI8009_ReadPortULong(IntPtr hDevice, uint nPort);
		#endregion

		#region Interrupt processing function
		/// <summary>
		/// Takes no device handle; the returned IntPtr fits the hDmaEvent parameter of
		/// CPCI8009_InitDeviceDmaAD.
		/// </summary>
		[DllImport("CPCI8009_64.DLL")]
		public static extern IntPtr CPCI8009_CreateSystemEvent();

		[DllImport("CPCI8009_64.DLL")]
		public static extern uint CPCI8009_ReleaseSystemEvent(IntPtr hDevice);
		#endregion
	}
}
