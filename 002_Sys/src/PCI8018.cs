/*
 * Declares the managed P/Invoke surface for the PCI8018 native library: integer option codes, flat
 * structs that are copied to and from native memory, and static extern entry points in
 * PCI8018_64.DLL. A caller gets an IntPtr device handle from PCI8018_CreateDevice or
 * PCI8018_CreateDeviceEx and passes it to every other device call. Acquisition comes in three
 * sets, ProAD, IntAD and DmaAD, each with Init, Start, a read or status step, Stop and Release
 * entry points. A PCI8018_PARA_AD filled with the constants below is passed by ref to the Init
 * calls and to the parameter save, load and reset calls.
 */
using System.Runtime.InteropServices;


namespace Sys 
{

    public class PCI8018 
    {
		 /// <summary>
		 /// Gain codes are the indexes 0 to 3 that go into the Gains0 to Gains15 fields, not the
		 /// multipliers themselves.
		 /// </summary>
		 public const int PCI8018_GAINS_1MULT = 0 ;
	     public const int PCI8018_GAINS_2MULT = 1 ;
	     public const int PCI8018_GAINS_4MULT = 2 ;
	     public const int PCI8018_GAINS_8MULT = 3 ;

	     /// <summary>
	     /// Like the gain codes, these trigger, direction and clock codes are written into the
	     /// matching int fields of PCI8018_PARA_AD.
	     /// </summary>
	     public const int PCI8018_TRIGMODE_SOFT = 0 ;
	     public const int PCI8018_TRIGMODE_POST = 1 ;

	     public const int PCI8018_TRIGSRC_ATR = 0 ;
	     public const int PCI8018_TRIGSRC_DTR = 1 ;

	     public const int PCI8018_TRIGTYPE_EDGE = 0 ;
	     public const int PCI8018_TRIGTYPE_PULSE = 1 ;

	     public const int PCI8018_TRIGDIR_NEGATIVE = 0 ;
	     public const int PCI8018_TRIGDIR_POSITIVE = 1 ;
	     public const int PCI8018_TRIGDIR_POSIT_NEGAT = 2 ;

	     public const int PCI8018_CLOCKSRC_IN   = 0 ;
	     public const int PCI8018_CLOCKSRC_OUT  = 1 ;

		 /// <summary>
		 /// Struct layout defaults to sequential, so field order and count define the native block:
		 /// 16 + 16 + 9 ints, 164 bytes in all. Adding, removing or reordering a field changes what
		 /// the library reads through the ref parameter.
		 /// </summary>
		 public struct PCI8018_PARA_AD
		 {
		   /// <summary>
		   /// Sixteen numbered fields stand in for an array so the struct stays blittable and
		   /// marshals by ref with no MarshalAs attribute; channel n is bChannelArrayn.
		   /// </summary>
		   public int   bChannelArray0, bChannelArray1, bChannelArray2, bChannelArray3,
						bChannelArray4, bChannelArray5, bChannelArray6, bChannelArray7,
						bChannelArray8, bChannelArray9, bChannelArray10, bChannelArray11,
						bChannelArray12, bChannelArray13, bChannelArray14, bChannelArray15 ;

		   /// <summary>
		   /// Gains n pairs with bChannelArray n and takes one of the PCI8018_GAINS_* codes.
		   /// </summary>
		   public int   Gains0, Gains1, Gains2, Gains3,   
						Gains4, Gains5, Gains6, Gains7,
						Gains8, Gains9, Gains10, Gains11,
						Gains12, Gains13, Gains14, Gains15 ;

		   public int   Frequency ;
           public int   TriggerMode ;
		   public int   TriggerSource ;
		   public int   TriggerType ;
		   public int   TriggerDir ;
		   public int   TrigLevelVolt ;
		   public int   TrigWindow ;
		   public int   ClockSource ;
		   public int   bClockOutput ;
		 }

		 /// <summary>
		 /// Filled by PCI8018_GetDevStatusProAD; the three flags are ints, read as zero for false
		 /// and nonzero for true.
		 /// </summary>
		 public struct PCI8018_STATUS_AD
		 {
		   public int   bNotEmpty ;
		   public int   bHalf ;
		   public int   bOverflow ;
		 }

		 /// <summary>
		 /// Filled by PCI8018_GetDevStatusDmaAD: 1 + 64 + 1 ints, so the 64 flag fields must stay
		 /// in step with MAX_SEGMENT_COUNT.
		 /// </summary>
		 public struct PCI8018_STATUS_DMA
		 {
		   public int   iCurSegmentID ;
		   public int   bSegmentSts0, bSegmentSts1, bSegmentSts2, bSegmentSts3, 
						bSegmentSts4, bSegmentSts5, bSegmentSts6, bSegmentSts7,
						bSegmentSts8, bSegmentSts9, bSegmentSts10, bSegmentSts11,
						bSegmentSts12, bSegmentSts13, bSegmentSts14, bSegmentSts15,
						bSegmentSts16, bSegmentSts17, bSegmentSts18, bSegmentSts19, 
						bSegmentSts20, bSegmentSts21, bSegmentSts22, bSegmentSts23,
						bSegmentSts24, bSegmentSts25, bSegmentSts26, bSegmentSts27,
						bSegmentSts28, bSegmentSts29, bSegmentSts30, bSegmentSts31,
						bSegmentSts32, bSegmentSts33, bSegmentSts34, bSegmentSts35, 
						bSegmentSts36, bSegmentSts37, bSegmentSts38, bSegmentSts39,
						bSegmentSts40, bSegmentSts41, bSegmentSts42, bSegmentSts43,
						bSegmentSts44, bSegmentSts45, bSegmentSts46, bSegmentSts47,
						bSegmentSts48, bSegmentSts49, bSegmentSts50, bSegmentSts51, 
						bSegmentSts52, bSegmentSts53, bSegmentSts54, bSegmentSts55,
						bSegmentSts56, bSegmentSts57, bSegmentSts58, bSegmentSts59,
						bSegmentSts60, bSegmentSts61, bSegmentSts62, bSegmentSts63 ;
		   public int   bBufferOverflow ;
		 }

		 /// <summary>
		 /// Matches the 64 bSegmentSts fields of PCI8018_STATUS_DMA.
		 /// </summary>
		 public const int MAX_SEGMENT_COUNT = 64 ;

		 /// <summary>
		 /// Mode values passed to PCI8018_CreateFileObject as its int Mode argument.
		 /// </summary>
		 public const int PCI8018_modeRead = 0x00 ;
		 public const int PCI8018_modeWrite = 0x01 ;
		 public const int PCI8018_modeReadWrite = 0x02 ;
		 /// <summary>
		 /// 0x1000 and 0x4000 sit in separate bits from the access values 0 to 2, so a bitwise OR
		 /// keeps both parts distinguishable, for example 0x01 | 0x1000 = 0x1001.
		 /// </summary>
		 public const int PCI8018_modeCreate = 0x1000 ;
		 public const int PCI8018_typeText = 0x4000 ;

		 /// <summary>
		 /// FIFO depths in words, each double the one before, from 1024 up to 32768.
		 /// </summary>
		 private const long FIFO_IDT7202_LENGTH = 1024L ;
		 private const long FIFO_IDT7203_LENGTH = 2048L ;
		 private const long FIFO_IDT7204_LENGTH = 4096L ;
		 private const long FIFO_IDT7205_LENGTH = 8192L ;
		 private const long FIFO_IDT7206_LENGTH = 16384L ;
		 private const long FIFO_IDT7207_LENGTH = 32768L ;

		 private const long PCI8018_REG_MEM_PLXCHIP = 0 ;

		 /// <summary>
		 /// bool returns use the default 4-byte BOOL marshaling, so a nonzero native result becomes
		 /// true.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern System.IntPtr PCI8018_CreateDevice(int DeviceLgcID) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern System.IntPtr PCI8018_CreateDeviceEx(int DevicePhysID) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern int PCI8018_GetDeviceCount(System.IntPtr hDevice) ;

		 /// <summary>
		 /// Both IDs come back through the ref ints; their values are meaningful only when the call
		 /// returns true.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDeviceCurrentID(System.IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ListDeviceDlg(System.IntPtr hDevice) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseDevice(System.IntPtr hDevice) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_InitDeviceProAD(System.IntPtr hDevice, ref PCI8018_PARA_AD pADPara) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StartDeviceProAD(System.IntPtr hDevice) ;
		
		 /// <summary>
		 /// ref int passes the address of one element; callers pass ref buffer[0] of an int array
		 /// holding at least nReadSizeWords elements, and the count actually read comes back in
		 /// nRetSizeWords.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReadDeviceProAD_Npt(System.IntPtr hDevice, ref int ADBuffer, int nReadSizeWords, ref int nRetSizeWords) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDevStatusProAD(System.IntPtr hDevice, ref PCI8018_STATUS_AD pADStatus) ;
		
		 /// <summary>
		 /// Uses the same buffer contract as PCI8018_ReadDeviceProAD_Npt: ref to the first element
		 /// of an array holding nReadSizeWords ints.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReadDeviceProAD_Half(System.IntPtr hDevice, ref int ADBuffer, int nReadSizeWords, ref int nRetSizeWords) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StopDeviceProAD(System.IntPtr hDevice) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseDeviceProAD(System.IntPtr hDevice) ;

		 /// <summary>
		 /// hEvent is a handle such as the one from PCI8018_CreateSystemEvent, and nFifoHalfLength
		 /// is passed as an unsigned word count.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_InitDeviceIntAD(System.IntPtr hDevice, System.IntPtr hEvent, uint nFifoHalfLength, ref PCI8018_PARA_AD pPara) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StartDeviceIntAD(System.IntPtr hDevice) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReadDeviceIntAD(System.IntPtr hDevice, ref int pADBuffer, int nReadSizeWords, ref int nRetSizeWords) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StopDeviceIntAD(System.IntPtr hDevice) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseDeviceIntAD(System.IntPtr hDevice) ;

		 /// <summary>
		 /// A rectangular int[,] is contiguous and row-major, so the native side receives one flat
		 /// block. With 1024 columns, element [2,5] lies at word 2*1024 + 5 = 2053.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_InitDeviceDmaAD(System.IntPtr hDevice, System.IntPtr hDmaEvent, int [,]ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCI8018_PARA_AD pADPara) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StartDeviceDmaAD(System.IntPtr hDevice) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDevStatusDmaAD(System.IntPtr hDevice, ref PCI8018_STATUS_DMA pDMAStatus) ;
		
		 /// <summary>
		 /// Takes a segment index, which runs 0 to 63 when it matches the bSegmentSts fields of
		 /// PCI8018_STATUS_DMA.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_SetDevStatusDmaAD(System.IntPtr hDevice, int iClrBufferID) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_StopDeviceDmaAD(System.IntPtr hDevice) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseDeviceDmaAD(System.IntPtr hDevice) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_SaveParaAD(System.IntPtr hDevice, ref PCI8018_PARA_AD pADPara);
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_LoadParaAD(System.IntPtr hDevice, ref PCI8018_PARA_AD pADPara);
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ResetParaAD(System.IntPtr hDevice, ref PCI8018_PARA_AD pADPara);

		 /// <summary>
		 /// LinearAddr and PhysAddr are written through the ref parameters; the linear value is the
		 /// one the ReadRegister and WriteRegister calls take.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDeviceAddr(System.IntPtr hDevice, ref uint LinearAddr, ref uint PhysAddr, int RegisterID) ;
		
		 /// <summary>
		 /// The uint[] is passed as a pointer to its first element, so the caller must allocate it
		 /// large enough for every value the library writes.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDeviceBar(System.IntPtr hDevice, uint[] pulPCIBar) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_GetDevVersion(System.IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WriteRegisterByte(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WriteRegisterWord(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WriteRegisterULong(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value) ;

		 /// <summary>
		 /// These reads return the raw value with no success flag, so a failed read cannot be told
		 /// apart from a real value.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern byte PCI8018_ReadRegisterByte(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern ushort PCI8018_ReadRegisterWord(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern uint PCI8018_ReadRegisterULong(System.IntPtr hDevice, uint LinearAddr, uint OffsetBytes) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WritePortByte(System.IntPtr hDevice, uint nPort, byte Value) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WritePortWord(System.IntPtr hDevice, uint nPort, ushort Value) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WritePortULong(System.IntPtr hDevice, uint nPort, uint Value) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern byte PCI8018_ReadPortByte(System.IntPtr hDevice, uint nPort) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern ushort PCI8018_ReadPortWord(System.IntPtr hDevice, uint nPort) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern uint PCI8018_ReadPortULong(System.IntPtr hDevice, uint nPort) ;

		 /// <summary>
		 /// string arguments use the DllImport default Ansi marshaling, and the returned IntPtr is
		 /// the handle the file calls below take.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern System.IntPtr PCI8018_CreateFileObject(System.IntPtr hDevice, string strFileName, int Mode) ;
		
		 /// <summary>
		 /// Byte counts here, unlike the word counts of the AD reads: 256 ints are 1024 bytes.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_WriteFile(System.IntPtr hFileObject, ref int pDataBuffer, int nWriteSizeBytes) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReadFile(System.IntPtr hFileObject, ref int pDataBuffer, int nOffsetBytes, int nReadSizeBytes) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_SetFileOffset(System.IntPtr hFileObject, int nOffsetBytes) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern uint PCI8018_GetFileLength(System.IntPtr hFileObject) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseFile(System.IntPtr hFileObject) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern ulong PCI8018_GetDiskFreeBytes(string strDiskName) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern System.IntPtr PCI8018_CreateSystemEvent() ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_ReleaseSystemEvent(System.IntPtr hEvent) ;
		
		 /// <summary>
		 /// StartThread is an unmanaged function pointer; when it comes from
		 /// Marshal.GetFunctionPointerForDelegate, the delegate must stay referenced while the
		 /// thread can run.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_CreateVBThread(ref System.IntPtr hThread, System.IntPtr StartThread) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_TerminateVBThread(System.IntPtr hThreadIntPtr) ;

		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_SaveParaInt(System.IntPtr hDevice, string strParaName, int nValue) ;
		
		 /// <summary>
		 /// nDefaultVal is an int, but the result comes back as a uint.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern uint PCI8018_LoadParaInt(System.IntPtr hDevice, string strParaName, int nDefaultVal) ;
		
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_SaveParaString(System.IntPtr hDevice, string strParaName, string strParaVal) ;
		
		 /// <summary>
		 /// The StringBuilder's capacity sets the size of the buffer the native side fills, so it
		 /// must be made large enough before the call.
		 /// </summary>
		 [DllImport("PCI8018_64.DLL")]
		 public static extern bool PCI8018_LoadParaString(System.IntPtr hDevice, string strParaName, System.Text.StringBuilder strParaVal, string strDefaultVal) ;
		
    }
}
