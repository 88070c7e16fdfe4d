/*
 * Declares the managed side of a native data-acquisition driver loaded from NET2801_64.DLL. It
 * holds integer constants that select values for the parameter structs, sequential structs passed
 * to the driver by reference, and static extern entry points. A caller gets a device handle from
 * one of the CreateDevice functions, passes it as the first argument to each device call, and
 * frees it with NET2801_ReleaseDevice. The driver's own comments give the acquisition order: fill
 * NET2801_PARA_AD, call NET2801_InitDeviceAD, start, read repeatedly, then call
 * NET2801_ReleaseDeviceAD. The class keeps no state of its own, since it has only constants and
 * static externs.
 */
using System;
using System.Runtime.InteropServices;
namespace Sys
{
	/*==============================

		NET2801.NET 设备端口操作

	================================*/
	public class NET2801
	{
		/*==============================

			NET2801.NET 设备常数

		================================*/

		//检查设备状态方式，NET2801_PARA_AD变量CheckStsMode参考值
		public const int	NET2801_CHKSTSMODE_HALF             = 0;	//半满方式，默认方式
		public const int	NET2801_CHKSTSMODE_NPT              = 1;	//最近数据方式，此方式驱动程序会自动更新缓冲区，以保证是最新的数据

		//AD工作模式，NET2801_PARA_AD变量ADMode参考值
		public const int	NET2801_ADMODE_SEQUENCE             = 0;	//顺序模式
		public const int	NET2801_ADMODE_GROUP                = 1;	//组模式

		//AD采集增益，NET2801_PARA_AD变量Gains参考值
		public const int	NET2801_GAINS_1MULT                 = 0;	//1倍增益
		public const int	NET2801_GAINS_2MULT                 = 1;	//2倍增益
		public const int	NET2801_GAINS_4MULT                 = 2;	//4倍增益
		/// <summary>
		/// Each gain code is the exponent of its multiplier. Code 3 gives 2^3 = 8 and code 0 gives
		/// 2^0 = 1, so valid Gains values run from 0 to 3.
		/// </summary>
		public const int	NET2801_GAINS_8MULT                 = 3;	//8倍增益

		//AD触发模式，NET2801_PARA_AD变量TriggerMode参考值
		public const int	NET2801_TRIGMODE_SOFT               = 0;	//软件触发，NET2801_StartDeviceAD开始采集
		/// <summary>
		/// In post-trigger mode the TriggerDir field picks the edge direction, as that field's
		/// comment says.
		/// </summary>
		public const int	NET2801_TRIGMODE_POST               = 1;	//后触发

		//后触发方向，NET2801_PARA_AD变量TriggerDir参考值
		public const int	NET2801_TRIGDIR_NEGATIVE            = 0;	//负方向
		public const int	NET2801_TRIGDIR_POSITIVE            = 1;	//正方向
		public const int	NET2801_TRIGDIR_POSIT_NEGAT         = 2;	//双方向

        //网络通讯方式
        public const int NET2801_LINK_TCP = 0;						//TCP
        public const int NET2801_LINK_UDP = 1;						//UDP

        //输入范围寄存器定义
        public const int NET2801_INPUT_N10000_P10000mV      = 0;	//-10V到10V电压
        public const int NET2801_INPUT_N5000_P5000mV        = 1;	//-5V到5V电压
        public const int NET2801_INPUT_N2500_P2500mV        = 2;	//-2.5V到2.5V电压
        public const int NET2801_INPUT_0_P10000mV           = 3;	//0到10V电压
        public const int NET2801_INPUT_0_P5000mV            = 4;	//0到5V电压

		//下面为IDT系列存储器型号和存储深度, 缓冲区批量大小应小于FIFO存储深度
		public const int	FIFO_IDT7202_LENGTH		=	1*1024;
		public const int	FIFO_IDT7203_LENGTH		=	2*1024;
		public const int	FIFO_IDT7204_LENGTH		=	4*1024;
		public const int	FIFO_IDT7205_LENGTH		=	8*1024;
		public const int	FIFO_IDT7206_LENGTH		=	16*1024;
		/// <summary>
		/// Depths are multiples of 1024. With an IDT7205 the depth is 8*1024 = 8192, so a read
		/// batch of 4096 fits and a batch of 8192 does not, because the batch must be smaller than
		/// the depth.
		/// </summary>
		public const int	FIFO_IDT7207_LENGTH		=	32*1024;

		/*==============================

			NET2801.NET 设备结构

		================================*/

		//DEVICE_NET_INFO设备网络属性结构，可用于转换IP地址与字符串
		public struct DEVICE_NET_INFOA
		{
			/// <summary>
			/// With no StructLayout attribute the struct still gets sequential layout and the ANSI
			/// charset, so each char field is marshalled as one byte. The separate fields act as
			/// inline fixed arrays: 16 for the IP, 16 for the mask, 16 for the gateway and 20 for
			/// the MAC, which makes 68 bytes before the port.
			/// </summary>
			public char	strIP0, strIP1, strIP2, strIP3, strIP4, strIP5, strIP6, strIP7, strIP8, strIP9, strIP10, strIP11, strIP12, strIP13, strIP14, strIP15; 
			public char	strSubnetMask0, strSubnetMask1, strSubnetMask2, strSubnetMask3, strSubnetMask4, strSubnetMask5, strSubnetMask6;
			public char	strSubnetMask7, strSubnetMask8, strSubnetMask9, strSubnetMask10, strSubnetMask11, strSubnetMask12, strSubnetMask13, strSubnetMask14, strSubnetMask15;
			public char	strGateway0, strGateway1, strGateway2, strGateway3, strGateway4, strGateway5, strGateway6, strGateway7, strGateway8, strGateway9; 
			public char	strGateway10, strGateway11, strGateway12, strGateway13, strGateway14, strGateway15;
			public char	strMAC0, strMAC1, strMAC2, strMAC3, strMAC4, strMAC5, strMAC6, strMAC7, strMAC8, strMAC9, strMAC10, strMAC11, strMAC12;
			public char	strMAC13, strMAC14, strMAC15, strMAC16, strMAC17, strMAC18, strMAC19;
			/// <summary>
			/// Unsigned 16-bit, so ports 0 to 65535 fit. In the ANSI struct it starts at offset 68,
			/// which is even, so no padding comes before it.
			/// </summary>
			public ushort wTCPPort;
		}
		//DEVICE_NET_INFO设备网络属性结构，可用于转换IP地址与字符串
		[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
		public struct DEVICE_NET_INFOW
		{
			/// <summary>
			/// The field order matches the ANSI struct, but CharSet.Unicode makes every char two
			/// bytes. The 68 characters therefore take 136 bytes, and the port follows at offset
			/// 136.
			/// </summary>
			public char	strIP0, strIP1, strIP2, strIP3, strIP4, strIP5, strIP6, strIP7, strIP8, strIP9, strIP10, strIP11, strIP12, strIP13, strIP14, strIP15; 
			public char	strSubnetMask0, strSubnetMask1, strSubnetMask2, strSubnetMask3, strSubnetMask4, strSubnetMask5, strSubnetMask6;
			public char	strSubnetMask7, strSubnetMask8, strSubnetMask9, strSubnetMask10, strSubnetMask11, strSubnetMask12, strSubnetMask13, strSubnetMask14, strSubnetMask15;
			public char	strGateway0, strGateway1, strGateway2, strGateway3, strGateway4, strGateway5, strGateway6, strGateway7, strGateway8, strGateway9; 
			public char	strGateway10, strGateway11, strGateway12, strGateway13, strGateway14, strGateway15;
			public char	strMAC0, strMAC1, strMAC2, strMAC3, strMAC4, strMAC5, strMAC6, strMAC7, strMAC8, strMAC9, strMAC10, strMAC11, strMAC12;
			public char	strMAC13, strMAC14, strMAC15, strMAC16, strMAC17, strMAC18, strMAC19;
			public ushort wTCPPort;
		}

		//NET2801_PARA_AD设备工作参数结构
		public struct NET2801_PARA_AD
		{
			/// <summary>
			/// Ten consecutive int fields make a 40-byte block. Their order must match the native
			/// structure exactly, because the struct is passed by address.
			/// </summary>
			public int	CheckStsMode;			//检查设备状态方式，NET2801_CHKSTSMODE_HALF-半满方式，NET2801_CHKSTSMODE_NPT-最近数据方式
			public int	ADMode;					//AD工作模式，NET2801_ADMODE_SEQUENCE-顺序模式，默认方式，NET2801_ADMODE_GROUP-组模式
			public int	FirstChannel;			//顺序模式-起始通道，在组模式下，此参数无效
			public int	LastChannel;			//顺序模式-结束通道，在组模式下，此参数无效
			public int	Frequency;				//顺序模式-采集频率，Hz，在组模式下，此参数无效
			public int	GroupInterval;			//组模式-组间时间，ns，精度100ns，在顺序模式下，此参数无效
			public int	LoopsOfGroup;			//组模式-每组循环次数，在顺序模式下，此参数无效
			public int	Gains;					//采集增益，NET2801_GAINS_1MULT-1倍增益，NET2801_GAINS_2MULT-2倍增益，NET2801_GAINS_4MULT-4倍增益，NET2801_GAINS_8MULT-8倍增益
			public int	TriggerMode;			//触发模式，NET2801_TRIGMODE_SOFT-软件触发，NET2801_TRIGMODE_POST后触发
			public int	TriggerDir;				//后触发方向，NET2801_TRIGDIR_NEGATIVE-负方向，NET2801_TRIGDIR_POSITIVE-正方向，NET2801_TRIGDIR_POSIT_NEGAT-双方向
		}
		
		//NET2801_PARA_FLASH设备采集FLASH参数结构
		public struct NET2801_PARA_FLASH
		{
			public int	lStartAddr;				//FLASH启始地址
			public int	lEndAddr;				//FLASH结束地址
		}

		//POWERON_PARA上电复位参数结构
		public struct NET2801_POWERON_PARA
		{
			/// <summary>
			/// Sixteen DO values, one int each, come before the acquisition fields. With the eleven
			/// fields below, the struct holds 27 ints, which is 108 bytes.
			/// </summary>
			public int	lDO0, lDO1, lDO2, lDO3, lDO4, lDO5, lDO6, lDO7, lDO8, lDO9, lDO10, lDO11, lDO12, lDO13, lDO14, lDO15;
			public int	CheckStsMode;			//检查设备状态方式，NET2801_CHKSTSMODE_HALF-半满方式，NET2801_CHKSTSMODE_NPT-最近数据方式
			public int	ADMode;					//AD工作模式，NET2801_ADMODE_SEQUENCE-顺序模式，默认方式，NET2801_ADMODE_GROUP-组模式
			/// <summary>
			/// CollectionMode sits between ADMode and FirstChannel, so the fields after the DO
			/// values do not line up with NET2801_PARA_AD. Values moving between the two structs
			/// must be copied field by field.
			/// </summary>
			public int	CollectionMode;			//AD采集模式，FIFO方式或FLASH方式
			public int	FirstChannel;			//顺序模式-起始通道，在组模式下，此参数无效
			public int	LastChannel;			//顺序模式-结束通道，在组模式下，此参数无效
			public int	Frequency;				//顺序模式-采集频率，Hz，在组模式下，此参数无效
			public int	GroupInterval;			//组模式-组间时间，ns，精度100ns，在顺序模式下，此参数无效
			public int	LoopsOfGroup;			//组模式-每组循环次数，在顺序模式下，此参数无效
			public int	Gains;					//采集增益，NET2801_GAINS_1MULT-1倍增益，NET2801_GAINS_2MULT-2倍增益，NET2801_GAINS_4MULT-4倍增益，NET2801_GAINS_8MULT-8倍增益
			public int	TriggerMode;			//触发模式，NET2801_TRIGMODE_SOFT-软件触发，NET2801_TRIGMODE_POST后触发
			public int	TriggerDir;				//后触发方向，NET2801_TRIGDIR_NEGATIVE-负方向，NET2801_TRIGDIR_POSITIVE-正方向，NET2801_TRIGDIR_POSIT_NEGAT-双方向
		}
		
		/*==============================

			NET2801.NET 设备函数

		================================*/

		[DllImport("NET2801_64.DLL")]
		//创建设备对象ANSI版本
		public static extern IntPtr NET2801_CreateDeviceA(string strIPAddr, Int32 lPort, Int32 lSendTimeout, Int32 lRecvTimeout);

		/// <summary>
		/// CharSet.Unicode marshals strIPAddr as UTF-16, while the ANSI version above has no
		/// CharSet and sends its string as ANSI. The returned IntPtr is the handle that every later
		/// device call takes.
		/// </summary>
		[DllImport("NET2801_64.DLL", CharSet = CharSet.Unicode)]
		//创建设备对象UNICODE版本
		public static extern IntPtr NET2801_CreateDeviceW(string strIPAddr, Int32 lPort, Int32 lSendTimeout, Int32 lRecvTimeout);

		/// <summary>
		/// Pairs with the CreateDevice functions and releases the handle they returned.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//销毁设备对象
		public static extern Int32 NET2801_ReleaseDevice(IntPtr hDevice);

		/// <summary>
		/// The marshaller does not convert the returned IntPtr, so the caller must read it itself.
		/// plVerNum is written back through ref.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//获取设备版本
		public static extern IntPtr NET2801_GetDeviceVer(IntPtr hDevice, ref Int32 plVerNum);

		/// <summary>
		/// Passing the struct by ref gives the driver its address, so any fields the driver writes
		/// show up in the caller's variable after the call.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//获取设备网络属性ANSI版本
		public static extern Int32 NET2801_GetNetCfgA(IntPtr hDevice, ref DEVICE_NET_INFOA pNetInfo);

		[DllImport("NET2801_64.DLL")]
		//获取设备网络属性UNICODE版本
		public static extern Int32 NET2801_GetNetCfgW(IntPtr hDevice, ref DEVICE_NET_INFOW pNetInfo);

		[DllImport("NET2801_64.DLL")]
		//设置设备网络属性ANSI版本
		public static extern Int32 NET2801_SetNetCfgA(IntPtr hDevice, ref DEVICE_NET_INFOA pNetInfo);

		[DllImport("NET2801_64.DLL")]
		//设置设备网络属性UNICODE版本
		public static extern Int32 NET2801_SetNetCfgW(IntPtr hDevice, ref DEVICE_NET_INFOW pNetInfo);

		/// <summary>
		/// With no EntryPoint set, the method name is the export looked up in the DLL, so its
		/// spelling must be kept as is. The bool parameter is marshalled as a 4-byte Win32 BOOL.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//设置设备工作模式
		public static extern Int32 NET2801_SetDevieADMode(IntPtr hDevice, bool bADMode);

		/// <summary>
		/// pADPara goes by reference, so any values the driver writes back appear in the caller's
		/// struct.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//启动采集前,对设备状态的初始化
		public static extern Int32 NET2801_InitDeviceAD(IntPtr hDevice, ref NET2801.NET2801_PARA_AD pADPara);

		[DllImport("NET2801_64.DLL")]
		//开始采集
		public static extern Int32 NET2801_StartDeviceAD(IntPtr hDevice);

		/// <summary>
		/// The UInt16 array is blittable, so it is pinned and passed as a pointer to its first
		/// element, and the driver writes samples straight into it. The driver gets no length other
		/// than nReadSizeWords, so the array should hold at least that many elements.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//设备端口AD采集
		public static extern Int32 NET2801_ReadDeviceAD(IntPtr hDevice, UInt16[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);

		[DllImport("NET2801_64.DLL")]
		//结束采集
		public static extern Int32 NET2801_ReleaseDeviceAD(IntPtr hDevice);

		/// <summary>
		/// lStartAddr and lEndAddr mark out the FLASH region that NET2801_ReadFlashAD later reads,
		/// going by the function comments.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//设置FLASH采集点数
		public static extern Int32 NET2801_SetFlashPara(IntPtr hDevice, ref NET2801.NET2801_PARA_FLASH Para);

		/// <summary>
		/// The buffer rules are the same as for NET2801_ReadDeviceAD: the array goes as a pointer,
		/// and nReadSizeWords is the only size the driver receives.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//读FLASH AD数据
		public static extern Int32 NET2801_ReadFlashAD(IntPtr hDevice, UInt16[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);

		[DllImport("NET2801_64.DLL")]
		//设置设备上电默认参数
		public static extern Int32 NET2801_SetPowerOnVal(IntPtr hDevice, ref NET2801.NET2801_POWERON_PARA pADPara);

		[DllImport("NET2801_64.DLL")]
		//获取设备上电默认参数
		public static extern Int32 NET2801_GetPowerOnVal(IntPtr hDevice, ref NET2801.NET2801_POWERON_PARA pADPara);

		/// <summary>
		/// Save, load and reset all use the NET2801_PARA_AD layout. Because each passes the struct
		/// by ref, the driver can fill in the caller's struct.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//保存设备采集参数
		public static extern Int32 NET2801_SaveParaAD(IntPtr hDevice, ref NET2801.NET2801_PARA_AD pADPara);

		[DllImport("NET2801_64.DLL")]
		//加载设备采集参数
		public static extern Int32 NET2801_LoadParaAD(IntPtr hDevice, ref NET2801.NET2801_PARA_AD pADPara);

		[DllImport("NET2801_64.DLL")]
		//重置设备采集参数
		public static extern Int32 NET2801_ResetParaAD(IntPtr hDevice, ref NET2801.NET2801_PARA_AD pADPara);

		/// <summary>
		/// The byte array goes as a pointer to its first byte with no length, so the caller must
		/// size it to match the device's inputs.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//读取设备DI状态
		public static extern Int32 NET2801_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

		[DllImport("NET2801_64.DLL")]
		//设置设备DO状态
		public static extern Int32 NET2801_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

		/// <summary>
		/// Like NET2801_SetDeviceDO, this takes a bare byte array whose size the driver cannot
		/// learn from the call itself.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//读取设备DO状态
		public static extern Int32 NET2801_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

		/// <summary>
		/// Takes no device handle. The returned event handle is freed with
		/// NET2801_ReleaseSystemEvent, not with NET2801_ReleaseDevice.
		/// </summary>
		[DllImport("NET2801_64.DLL")]
		//创建系统事件
		public static extern IntPtr NET2801_CreateSystemEvent();

		[DllImport("NET2801_64.DLL")]
		//释放系统事件
		public static extern Int32 NET2801_ReleaseSystemEvent(IntPtr hEvent);
	}
}
