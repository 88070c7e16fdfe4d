/*
 * Declares the native entry points of a digital I/O, counter and interrupt device library so C#
 * code can call them through P/Invoke, along with the int codes those calls take as arguments. The
 * class holds no state: the IntPtr returned by PCI2322_CreateDevice is the handle that every
 * device call takes first, and PCI2322_ReleaseDevice takes it back. Interrupt setup also takes a
 * second handle, from PCI2322_CreateSystemEvent, which PCI2322_ReleaseSystemEvent takes back.
 */
namespace Sys
{
	using System;
	using System.Runtime.InteropServices;
 
	public class PCI2322
	{
		/// <summary>
		/// Values for the INTSelect argument of PCI2322_InitDeviceInt, choosing which of the two
		/// interrupt lines is being set up.
		/// </summary>
		public const int PCI2322_SELECT_INT1 = 0;	//INT1	
		public const int PCI2322_SELECT_INT2 = 1;	//INT2	

		/// <summary>
		/// Sources for INTSource when INTSelect is PCI2322_SELECT_INT1. Both source sets reuse the
		/// codes 0 to 3, so a code means something only together with its select value. For
		/// example, 1 with SELECT_INT1 is P1C0P1C3, but 1 with SELECT_INT2 is P1C2P2C3.
		/// </summary>
		public const int PCI2322_INT1SRC_COS = 0;		//Int1 from COS
		public const int PCI2322_INT1SRC_P1C0P1C3 = 1;	//Int1 from PortC0/C3
		public const int PCI2322_INT1SRC_P1C0 = 2;		//Int1 from PortC0 Interrupt
		public const int PCI2322_INT1SRC_EXCNT = 3;		//Int1 from External Count(PC0/C3)
	 	
		public const int PCI2322_INT2SRC_COS = 0;		//Int2 from COS
		public const int PCI2322_INT2SRC_P1C2P2C3 = 1;	//Int2 from P1C2 Or P2C3
		public const int PCI2322_INT2SRC_P2C0 = 2;		//Int2 from P2C0
		public const int PCI2322_INT2SRC_INCNT = 3;		//Int2 from Count(PC0/C3)

		/// <summary>
		/// The three access modes are small integers, while modeCreate (0x1000) and typeText
		/// (0x4000) each hold a single bit outside that range. A mode can therefore be ORed with
		/// them, for example modeWrite | modeCreate = 0x1001.
		/// </summary>
		public const int PCI2322_modeRead = 0;
		public const int PCI2322_modeWrite = 1;
		public const int PCI2322_modeReadWrite = 2;
		public const int PCI2322_modeCreate = 0x1000;
		public const int PCI2322_typeText = 0x4000; // file contains text

		/// <summary>
		/// 0xFFFFFFFF is the largest uint, which is the width used by the counter calls below.
		/// </summary>
		public const int PCI2322_RESET_MODE_NEGATIVE = 0; 	// reset counter value from 0xFFFFFFFF
		public const int PCI2322_RESET_MODE_ZERO = 1;			// reset counter value as zero

		/// <summary>
		/// No CallingConvention or CharSet is given on any import, so every call uses the platform
		/// defaults. No call here passes strings, so CharSet has no effect.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern IntPtr PCI2322_CreateDevice(int DeviceID);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceCount(IntPtr hDevice);

		/// <summary>
		/// Each ref int is passed as a pointer, so values written by the native side land in the
		/// caller's variables.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceCurrentID(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_ListDeviceDlg(IntPtr hDevice);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_ReleaseDevice(IntPtr hDevice);

		/// <summary>
		/// The bool parameter is marshalled as a one-byte value (I1) rather than the default
		/// four-byte Win32 BOOL. The array goes over as a pointer to its first element, and
		/// SizeConst sets three elements.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_EnableStsP1DIO(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bExtTrig, [In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=3)] bool[] bP1Sts);

		/// <summary>
		/// The port byte travels in element 0 of a one-element array. [In,Out] means the native
		/// side receives the caller's value and any byte it writes back is visible after return.
		/// The same pattern repeats for every Set/Get port call below.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P1A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P1A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P1B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P1B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bIDOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P1C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P1C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		/// <summary>
		/// Same signature shape as PCI2322_EnableStsP1DIO, applied to the P2 group. The P3 and P4
		/// calls further down follow the same pattern.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_EnableStsP2DIO(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bExtTrig,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=3)] bool[] bP2Sts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P2A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P2A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P2B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P2B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bIDOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P2C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P2C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_EnableStsP3DIO(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bExtTrig,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=3)] bool[] bP3Sts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P3A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P3A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P3B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P3B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bIDOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P3C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P3C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_EnableStsP4DIO(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bExtTrig,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=3)] bool[] bP4Sts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P4A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P4A(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P4B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P4B(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bIDOSts);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDeviceDO_P4C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts);   

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceDI_P4C(IntPtr hDevice,[In,Out,MarshalAs(UnmanagedType.LPArray,SizeConst=1)] byte[] bDIOSts); 

		/// <summary>
		/// The counter start value is a full 32-bit unsigned number, so 0 through 0xFFFFFFFF are
		/// all accepted by the signature.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetDevCNTInitValue(IntPtr hDevice, uint InitCntrVal);   

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_EnableDevCNT(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bEnalbe); 

		/// <summary>
		/// The counter reading comes back through the ref uint, not through the int return value.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDevCNTVal(IntPtr hDevice, ref uint pCntrValue);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_ResetDevCNT(IntPtr hDevice);

		//////////////////////////   Interrupt   ///////////////////////////////////
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_InitDeviceInt(IntPtr hDevice,IntPtr hEventInt, int INTSelect,int INTSource); 

		/// <summary>
		/// Four separate one-byte flags are passed, one for each of P1 to P4. Each is marshalled as
		/// I1, like the other bool parameters.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_SetCOSINTCH(IntPtr hDevice,[MarshalAs(UnmanagedType.I1)] bool bP1Enalbe,[MarshalAs(UnmanagedType.I1)] bool bP2Enalbe,[MarshalAs(UnmanagedType.I1)] bool bP3Enalbe,[MarshalAs(UnmanagedType.I1)] bool bP4Enalbe); 

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceIntCount(IntPtr hDevice);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_ReleaseDeviceInt(IntPtr hDevice);
		//////////////////////////   system resouce    ///////////////////////////////////
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceAddr(IntPtr hDevice, ref uint LinearAddr, ref uint PhysAddr, int RegisterID); 

		/// <summary>
		/// The uint[] is passed as a pointer to its first element. No length goes with it, so the
		/// size the caller allocates is the only bound on what may be written.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDeviceBar(IntPtr hDevice, uint[] pulPCIBar);

		/// <summary>
		/// Firmware and driver versions both come back through ref uint outputs.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

		/// <summary>
		/// The Byte, Word and ULong variants write 8, 16 and 32 bits, matching byte, ushort and
		/// uint. The address is LinearAddr plus OffsetBytes, and LinearAddr has the same uint type
		/// as the output of PCI2322_GetDeviceAddr.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);

		/// <summary>
		/// Unlike the writes, the register reads return the value itself rather than an int status.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern byte PCI2322_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		[DllImport("PCI2322_64.dll")]
		public static extern ushort PCI2322_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		[DllImport("PCI2322_64.dll")]
		public static extern uint PCI2322_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		/// <summary>
		/// Port calls address I/O by a port number alone, with no base address and offset, in the
		/// same three widths as the register calls.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WritePortByte(IntPtr hDevice, uint nPort, byte Value);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WritePortWord(IntPtr hDevice, uint nPort, ushort Value);

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_WritePortULong(IntPtr hDevice, uint nPort, uint Value);

		/// <summary>
		/// Each port read returns the value read, sized by the method's width.
		/// </summary>
		[DllImport("PCI2322_64.dll")]
		public static extern byte PCI2322_ReadPortByte(IntPtr hDevice, uint nPort);

		[DllImport("PCI2322_64.dll")]
		public static extern ushort PCI2322_ReadPortWord(IntPtr hDevice, uint nPort);

		[DllImport("PCI2322_64.dll")]
		public static extern uint PCI2322_ReadPortULong(IntPtr hDevice, uint nPort);

		//////////////////////////   system function    ///////////////////////////////////
		[DllImport("PCI2322_64.dll")]
		public static extern IntPtr PCI2322_CreateSystemEvent();

		[DllImport("PCI2322_64.dll")]
		public static extern int PCI2322_ReleaseSystemEvent(IntPtr hEvent);

	}

}
