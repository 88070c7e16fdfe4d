/*
 * Declares the managed side of a native driver library for a CPCI8009 acquisition board: integer
 * constants, structs laid out to match native memory, and static extern entry points into
 * CPCI8009_32.DLL. Every call goes straight to native code through platform invoke, with no
 * managed logic in between. The device-creation functions return an IntPtr handle that most other
 * functions take as their first argument, so one handle ties together a sequence of configure,
 * start, read, status, stop and release calls. Structs are passed by ref, so the native code reads
 * and fills them in place.
 */
using System;
using System.Runtime.InteropServices;
namespace Sys {
  /// <summary>
  /// Holds only constants, nested structs and static extern declarations, and has no instance
  /// members.
  /// </summary>
  public class CPCI8009 {
   /// <summary>
   /// These are plain int codes, not ratios: 10x gain is stored as 3, not 10.
   /// </summary>
   public const int CPCI8009_GAINS_1MULT = 0;       //输入模拟信号1倍增益
   public const int CPCI8009_GAINS_2MULT = 1;       //输入模拟信号2倍增益     
   public const int CPCI8009_GAINS_5MULT = 2;       //输入模拟信号5倍增益
   public const int CPCI8009_GAINS_10MULT = 3;      //输入模拟信号10倍增益
	 /// <summary>
	 /// Range codes also start at 0, and 0 selects the wider span.
	 /// </summary>
	 public const int CPCI8009_INPUT_N10000_P10000mV = 0; //输入模拟信号-10000~+10000mV
	 public const int CPCI8009_INPUT_N5000_P5000mV = 1;   //输入模拟信号-5000~+5000mV

   /// <summary>
   /// Each group of trigger and clock constants starts at 0 and is passed as a raw int, so nothing
   /// in the managed code rejects a value from the wrong group or out of range.
   /// </summary>
   public const int CPCI8009_TRIGMODE_SOFT  = 0;
	 public const int CPCI8009_TRIGMODE_POST  = 1;

   public const int CPCI8009_TRIGSRC_ATR = 0;
   public const int CPCI8009_TRIGSRC_DTR = 1;

   public const int CPCI8009_TRIGTYPE_EDGE  = 0;
   public const int CPCI8009_TRIGTYPE_PULSE = 1;

   public const int CPCI8009_TRIGDIR_NEGATIVE     = 0;
   public const int CPCI8009_TRIGDIR_POSITIVE     = 1;
   public const int CPCI8009_TRIGDIR_POSIT_NEGAT  = 2;

   public const int CPCI8009_CLOCKSRC_IN = 0;
   public const int CPCI8009_CLOCKSRC_OUT = 1;

   public const int CPCI8009_OUTCLOCKSRC_TRIGGER0 = 0;
   public const int CPCI8009_OUTCLOCKSRC_TRIGGER1 = 1;
   /// <summary>
   /// The output clock codes skip 2 to 6; only 0, 1, 7 and 8 are named here.
   /// </summary>
   public const int CPCI8009_OUTCLOCKSRC_TRIGGER7 = 7;
   public const int CPCI8009_OUTCLOCKSRC_CLKIN = 8;

   /// <summary>
   /// Equals the count of bSegmentSts fields in CPCI8009_STATUS_DMA (0 to 63), so the two must
   /// change together.
   /// </summary>
   public const int MAX_SEGMENT_COUNT = 64;

   /// <summary>
   /// Bit flags; modeRead is 0, so OR-ing it into a combination adds nothing.
   /// </summary>
   public const int CPCI8009_modeRead = 0x00000000;
   public const int CPCI8009_modeWrite = 0x00000001;
   public const int CPCI8009_modeReadWrite = 0x00000002;
   public const int CPCI8009_modeCreate = 0x00001000;
   public const int CPCI8009_typeText = 0x00004000;

	 public const int CPCI8009_REG_RAM_CPLD = 0;		//CPLD Registers, size is 128, access in bytes
	 public const int CPCI8009_REG_RAM_ADBUFFER = 1;  //A/D buffer FIFO, size is 2G, access in Dword
	 public const int CPCI8009_REG_RAM_DA0BUFFER = 2; //D/A 0 Buffer FIFO, size is 2M, access in WORD
	 public const int CPCI8009_REG_RAM_DA1BUFFER = 3; //D/A 1 Buffer FIFO, size is 2M, access in WORD

   /// <summary>
   /// CreateDevice takes a logical ID and CreateDeviceEx a physical ID, and both return the handle
   /// as an IntPtr. No calling convention is given, so platform invoke uses the platform default,
   /// which is stdcall on Windows.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern IntPtr 
   CPCI8009_CreateDevice(int DeviceLgcID);

   [DllImport("CPCI8009_32.DLL")] public static extern IntPtr 
   CPCI8009_CreateDeviceEx(int DevicePhysID);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_GetDeviceCount(IntPtr hDevice);

   /// <summary>
   /// Both IDs travel through ref ints, which marshal as pointers that the native code writes into;
   /// their values on entry are passed in as well.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_GetDeviceCurrentID(IntPtr hDevice,ref int DeviceLgcID,ref int DevicePhysID);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_ListDeviceDlg(IntPtr hDevice);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_ReleaseDevice(IntPtr hDevice);

	 /// <summary>
	 /// Field order, count and int width form the native memory layout, so inserting, removing or
	 /// reordering a field shifts every later offset. The struct is 42 ints, 168 bytes.
	 /// CharSet.Ansi has no effect because the struct holds no strings.
	 /// </summary>
	 [StructLayout(LayoutKind.Sequential,CharSet=CharSet.Ansi)]  public struct CPCI8009_PARA_AD
	 {
		 /// <summary>
		 /// Sixteen separate ints instead of an array keep the struct blittable with no MarshalAs
		 /// needed, but code must pick channel 0 to 15 by field name rather than by index.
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
		 /// Gains0 to Gains15 follow all 16 channel fields, so Gains0 sits at byte offset 64.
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
		 /// The remaining ten settings follow from byte offset 128 onward.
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
	 }

   /// <summary>
   /// The struct is passed by ref, that is as a pointer, so any values the native code writes back
   /// land in the caller's variable.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_InitDeviceProAD(IntPtr hDevice,ref CPCI8009_PARA_AD pADPara);

	 /// <summary>
	 /// There is no StructLayout attribute, but C# structs default to sequential layout, so the
	 /// three ints still sit at offsets 0, 4 and 8.
	 /// </summary>
	 public struct CPCI8009_STATUS_AD
	 {
		 public int bNotEmpty;
		 public int bHalf;
		 public int bOverflow;
	 }

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_StartDeviceProAD(IntPtr hDevice);

   /// <summary>
   /// The UInt32[] is pinned for the call and passed as a pointer to element 0. The native side
   /// does not receive the array length, so nReadSizeWords is the only size it gets. nRetSizeWords
   /// is written through its pointer.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_ReadDeviceProAD_Npt(IntPtr hDevice, UInt32[] ADBuffer, 
	 UInt32 nReadSizeWords, ref int nRetSizeWords);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_GetDevStatusProAD(IntPtr hDevice,ref CPCI8009_STATUS_AD pADStatus);

   /// <summary>
   /// Same signature as the _Npt read, with the same marshaling of buffer and counts.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_ReadDeviceProAD_Half(IntPtr hDevice, UInt32[] ADBuffer, 
	 UInt32 nReadSizeWords, ref int nRetSizeWords);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_StopDeviceAD(IntPtr hDevice);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_ReleaseDeviceProAD(IntPtr hDevice);

   /// <summary>
   /// The two-dimensional UInt32[,] marshals as one contiguous block in row-major order; with 4
   /// rows of 1024, row 2 starts at element 2048. hDmaEvent is an IntPtr of the kind
   /// CPCI8009_CreateSystemEvent returns.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, UInt32[,] ADBuffer, UInt32 nReadSizeWords, 
	 int nSegmentCount, UInt32 nSegmentSizeWords, ref CPCI8009_PARA_AD pADPara);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_StartDeviceDmaAD(IntPtr hDevice);

	 /// <summary>
	 /// The layout is iCurSegmentID, then 64 segment flags, then bBufferOverflow: 66 ints, 264
	 /// bytes, which puts bBufferOverflow at offset 260.
	 /// </summary>
	 public struct CPCI8009_STATUS_DMA
	 {
     public int iCurSegmentID;
 		 /// <summary>
 		 /// bSegmentSts0 to bSegmentSts63 are separate fields, so a segment number held in a
 		 /// variable cannot index them directly.
 		 /// </summary>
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
     public int bBufferOverflow;
	 }

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_GetDevStatusDmaAD(IntPtr hDevice,ref CPCI8009_STATUS_DMA pDMAStatus);

   /// <summary>
   /// Takes a single int buffer ID; nothing in the managed code checks it against
   /// MAX_SEGMENT_COUNT.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_SetDevStatusDmaAD(IntPtr hDevice,int iClrBufferID);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_StopDeviceDmaAD(IntPtr hDevice);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_ReleaseDeviceDmaAD(IntPtr hDevice);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_SaveParaAD(IntPtr hDevice,ref CPCI8009_PARA_AD pADPara);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_LoadParaAD(IntPtr hDevice,ref CPCI8009_PARA_AD pADPara);

   [DllImport("CPCI8009_32.DLL")] public static extern int 
   CPCI8009_ResetParaAD(IntPtr hDevice,ref CPCI8009_PARA_AD pADPara);

   /// <summary>
   /// Two UInt32 addresses come back through ref. They stay 32-bit whatever the process bitness,
   /// unlike the IntPtr handle.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_GetDeviceAddr(IntPtr hDevice,ref UInt32 MemCPLDBase,ref UInt32 MemADBuffer,int RegisterID);

   /// <summary>
   /// pulPCIBar is passed as a pointer to element 0, and the native code receives no length for it.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_GetDeviceBar(IntPtr hDevice,UInt32[] pulPCIBar);

   /// <summary>
   /// Register writes take a base address plus a byte offset. The Byte, UInt16 and UInt32 variants
   /// choose the access width, and the matching reads return the value itself instead of an int
   /// status.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WriteRegisterByte(IntPtr hDevice,UInt32 LinearAddr, UInt32 OffsetBytes,Byte Value);

   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WriteRegisterWord(IntPtr hDevice,UInt32 LinearAddr, UInt32 OffsetBytes,UInt16 Value);

   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WriteRegisterULong(IntPtr hDevice,UInt32 LinearAddr, UInt32 OffsetBytes,UInt32 Value);

   [DllImport("CPCI8009_32.DLL")] public static extern Byte
   CPCI8009_ReadRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

   [DllImport("CPCI8009_32.DLL")] public static extern UInt16
   CPCI8009_ReadRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

   [DllImport("CPCI8009_32.DLL")] public static extern UInt32
   CPCI8009_ReadRegisterULong(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

   /// <summary>
   /// Port access uses a single port number with no offset, in the same three widths.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WritePortByte(IntPtr hDevice,UInt32 nPort, Byte Value);

   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WritePortWord(IntPtr hDevice,UInt32 nPort, UInt16 Value);

   [DllImport("CPCI8009_32.DLL")] public static extern int
   CPCI8009_WritePortULong(IntPtr hDevice,UInt32 nPort, UInt32 Value);

   [DllImport("CPCI8009_32.DLL")] public static extern Byte
   CPCI8009_ReadPortByte(IntPtr hDevice,UInt32 nPort);

   [DllImport("CPCI8009_32.DLL")] public static extern UInt16
   CPCI8009_ReadPortWord(IntPtr hDevice,UInt32 nPort);

   [DllImport("CPCI8009_32.DLL")] public static extern UInt32
   CPCI8009_ReadPortULong(IntPtr hDevice,UInt32 nPort);

   /// <summary>
   /// Returns an IntPtr event handle that can be passed as hDmaEvent.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern IntPtr 
   CPCI8009_CreateSystemEvent();

   /// <summary>
   /// Takes the event handle through a parameter named hDevice and returns a UInt32, unlike the int
   /// results of the device functions.
   /// </summary>
   [DllImport("CPCI8009_32.DLL")] public static extern UInt32 
   CPCI8009_ReleaseSystemEvent(IntPtr hDevice);
  }
}
