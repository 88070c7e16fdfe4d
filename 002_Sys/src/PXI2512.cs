using System;

namespace Sys
{
	// Token: 0x02000034 RID: 52
	public class PXI2512
	{
		// Token: 0x060002A6 RID: 678
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern IntPtr PXI2512_CreateDevice(int DeviceID);

		// Token: 0x060002A7 RID: 679
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_GetDeviceCount(IntPtr hDevice);

		// Token: 0x060002A8 RID: 680
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_GetDeviceCurrentID(IntPtr hDevice);

		// Token: 0x060002A9 RID: 681
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_ListDeviceDlg(IntPtr hDevice);

		// Token: 0x060002AA RID: 682
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_ReleaseDevice(IntPtr hDevice);

		// Token: 0x060002AB RID: 683
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

		// Token: 0x060002AC RID: 684
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

		// Token: 0x060002AD RID: 685
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_GetDeviceAddr(IntPtr hDevice, ref uint LinearAddr, ref uint PhysAddr, int RegisterID);

		// Token: 0x060002AE RID: 686
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern bool PXI2512_GetDeviceBar(IntPtr hDevice, uint[] pulPCIBar);

		// Token: 0x060002AF RID: 687
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern bool PXI2512_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

		// Token: 0x060002B0 RID: 688
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern bool PXI2512_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);

		// Token: 0x060002B1 RID: 689
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL", EntryPoint = "PXI2512_WriteRegisterWord")]
		public static extern bool PXI2512_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);

		// Token: 0x060002B2 RID: 690
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern bool PXI2512_WriteRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);

		// Token: 0x060002B3 RID: 691
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern byte PXI2512_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		// Token: 0x060002B4 RID: 692
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern ushort PXI2512_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		// Token: 0x060002B5 RID: 693
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern uint PXI2512_ReadRegisterULong(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

		// Token: 0x060002B6 RID: 694
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_WritePortByte(IntPtr hDevice, uint pbPort, uint OffsetBytes, byte Value);

		// Token: 0x060002B7 RID: 695
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_WritePortWord(IntPtr hDevice, uint pbPort, uint OffsetBytes, ushort Value);

		// Token: 0x060002B8 RID: 696
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_WritePortULong(IntPtr hDevice, uint pbPort, uint OffsetBytes, uint Value);

		// Token: 0x060002B9 RID: 697
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern byte PXI2512_ReadPortByte(IntPtr hDevice, uint pbPort, uint OffsetBytes);

		// Token: 0x060002BA RID: 698
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern ushort PXI2512_ReadPortWord(IntPtr hDevice, uint pbPort, uint OffsetBytes);

		// Token: 0x060002BB RID: 699
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern uint PXI2512_ReadPortULong(IntPtr hDevice, uint pbPort, uint OffsetBytes);

		// Token: 0x060002BC RID: 700
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern IntPtr PXI2512_CreateSystemEvent();

		// Token: 0x060002BD RID: 701
		[System.Runtime.InteropServices.DllImport("PXI2512_64.DLL")]
		public static extern int PXI2512_ReleaseSystemEvent(IntPtr hEvent);

		// Token: 0x040006EF RID: 1775
		public const int PXI2512_modeRead = 0;

		// Token: 0x040006F0 RID: 1776
		public const int PXI2512_modeWrite = 1;

		// Token: 0x040006F1 RID: 1777
		public const int PXI2512_modeReadWrite = 2;

		// Token: 0x040006F2 RID: 1778
		public const int PXI2512_modeCreate = 4096;

		// Token: 0x040006F3 RID: 1779
		public const int PXI2512_typeText = 16384;
	}
}
