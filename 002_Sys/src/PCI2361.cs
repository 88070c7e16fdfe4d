/*
 * Exposes a native PCI I/O board library to C# through platform invoke: device handles, counter
 * setup and reading, frequency measurement, 16-channel digital input and output, raw port reads
 * and writes, and system event handles. Every device call takes as its first argument the IntPtr
 * that PCI2361_CreateDevice returns, and that handle is later passed to PCI2361_ReleaseDevice. The
 * three structs are passed by reference, so the native code reads or fills the caller's copy in
 * place.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
	public class PCI2361
	{
		/// <summary>
		/// Sixteen one-byte fields in declaration order, the default sequential layout, so the
		/// native side sees a 16-byte block; the DIL and DIH reads both fill this same shape.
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
		};

		/// <summary>
		/// Same 16-byte sequential shape as the input struct; the DOL and DOH calls both take it.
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
		};

		/// <summary>
		/// Three bytes filled from the constant groups below; those constants are int, so each
		/// needs a cast to byte when assigned.
		/// </summary>
		public struct PCI2361_PARA_COUNTER_CTRL
		{
			public byte OperateType;
			public byte CountMode;
			public byte BCD;
		};

		public const int PCI2361_OperateType_0 = 0;   //Check the technical reference manual
		public const int PCI2361_OperateType_1 = 1;
		public const int PCI2361_OperateType_2 = 2;
		public const int PCI2361_OperateType_3 = 3;


		public const int PCI2361_CountMode_0 = 0;
		public const int PCI2361_CountMode_1 = 1;
		public const int PCI2361_CountMode_2 = 2;
		public const int PCI2361_CountMode_3 = 3;
		public const int PCI2361_CountMode_4 = 4;
		public const int PCI2361_CountMode_5 = 5;


		public const int PCI2361_BCD_0 = 0;
		public const int PCI2361_BCD_1 = 1;
		

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_CreateDevice")]
		public static extern IntPtr PCI2361_CreateDevice(int DeviceID);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_GetDeviceCount")]
		public static extern int PCI2361_GetDeviceCount(IntPtr hDevice);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ListDeviceDlg")]   
		public static extern int PCI2361_ListDeviceDlg (IntPtr hDevice);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ReleaseDevice")]   
		public static extern int PCI2361_ReleaseDevice(IntPtr hDevice);


		/// <summary>
		/// Passes the control struct by reference together with a start value and channel number.
		/// </summary>
		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_InitDevCounter")]
		public static extern int PCI2361_InitDevCounter(IntPtr hDevice, ref PCI2361_PARA_COUNTER_CTRL pCtrlPara, int  CntrValue, int nCntrChannel);

		/// <summary>
		/// The count is written into the caller's int through the reference, and the return value
		/// is separate from it.
		/// </summary>
		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_GetDevCounter")]
		public static extern int PCI2361_GetDevCounter (IntPtr hDevice, ref int pCntrValue, int nCntrChannel);

		/// <summary>
		/// The ushort return caps any result at 0 to 65535.
		/// </summary>
		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_MeasureFreq")]
		public static extern ushort PCI2361_MeasureFreq (IntPtr hDevice, int nTimeMs, int nCNTChannel);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_SetDeviceDOL")]
		public static extern  int PCI2361_SetDeviceDOL(IntPtr hDevice, ref PCI2361_PARA_DO pPara);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_SetDeviceDOH")]
		public static extern  int PCI2361_SetDeviceDOH(IntPtr hDevice, ref PCI2361_PARA_DO pPara);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_GetDeviceDIL")]
		public static extern int PCI2361_GetDeviceDIL(IntPtr hDevice, ref PCI2361_PARA_DI pPara);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_GetDeviceDIH")]
		public static extern int PCI2361_GetDeviceDIH(IntPtr hDevice, ref PCI2361_PARA_DI pPara);


		/// <summary>
		/// The array goes across as a pointer to its first element with no length, so the caller
		/// must allocate it large enough beforehand.
		/// </summary>
		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_GetDeviceBar")]
		public static extern  int PCI2361_GetDeviceBar(IntPtr hDevice, int[] pbPCIBar);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_WritePortByte")]
		public static extern int PCI2361_WritePortByte (IntPtr hDevice, uint nPort, byte Value);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_WritePortWord")]
		public static extern int PCI2361_WritePortWord (IntPtr hDevice, uint nPort, UInt16 Value);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_WritePortULong")]
		public static extern int PCI2361_WritePortULong (IntPtr hDevice, uint nPort, UInt32 Value);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ReadPortByte")]
		private static extern byte PCI2361_ReadPortByteNative (IntPtr hDevice, uint nPort);

		/// <summary>
		/// Widens the native byte to IntPtr, for example 0xFF becomes 255, so results always lie
		/// from 0 to 255.
		/// </summary>
		public static IntPtr PCI2361_ReadPortByte (IntPtr hDevice, uint nPort)
		{
			return (IntPtr)PCI2361_ReadPortByteNative(hDevice, nPort);
		}

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ReadPortWord")]
		public static extern int PCI2361_ReadPortWord (IntPtr hDevice, uint nPort);

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ReadPortULong")]
		public static extern int PCI2361_ReadPortULong (IntPtr hDevice, uint nPort);

		/// <summary>
		/// The returned handle is the one to hand to PCI2361_ReleaseSystemEvent.
		/// </summary>
		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_CreateSystemEvent")]
		public static extern IntPtr PCI2361_CreateSystemEvent ();

		[DllImport("PCI2361_64.DLL", EntryPoint = "PCI2361_ReleaseSystemEvent")]
		public static extern int PCI2361_ReleaseSystemEvent (IntPtr hEvent);
	}
}
