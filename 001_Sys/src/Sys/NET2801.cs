/*
 * Declares the managed interop layer for NET2801_32.dll: integer mode constants, marshaled
 * parameter structs, and extern functions that C# code calls directly. A device handle comes back
 * as an IntPtr from NET2801_CreateDeviceA or NET2801_CreateDeviceW and is the first argument of
 * most other functions until NET2801_ReleaseDevice takes it back. The constants are not enums;
 * they are plain ints stored into the struct fields, and each struct is passed by ref, so its
 * field order is the byte layout the DLL reads or fills. Nothing here keeps state or checks
 * values; range checks are left to the caller or the DLL.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{

    /// <summary>
    /// Only constants, nested structs and static extern methods live here, so the class is never
    /// instantiated for state; every call goes straight to the DLL.
    /// </summary>
    public class NET2801
    {
	// 采样状态查询模式
	public const int NET2801_CHKSTSMODE_HALF	= 0;	// 半满中断方式查询采样状态
	public const int NET2801_CHKSTSMODE_NPT 	= 1;	// 无停顿方式查询采样状态

	// 采样方式
	public const int NET2801_ADMODE_SEQUENCE	= 0;	// 顺序采样
	public const int NET2801_ADMODE_GROUP		= 1;	// 分组采样

	// 增益选择：注意，请仅在 "NN～N10V双极性" 和 "0～5V单极性" 才可调节增益值
	public const int NET2801_GAINS_1MULT		= 0x00;	// 1倍增益
	/// <summary>
	/// Each gain code is the power of two of its multiplier, so 0x03 selects 2^3 = 8 times and 0x00
	/// selects 1 time.
	/// </summary>
	public const int NET2801_GAINS_2MULT		= 0x01;	// 2倍增益
	public const int NET2801_GAINS_4MULT		= 0x02;	// 4倍增益
	public const int NET2801_GAINS_8MULT		= 0x03;	// 8倍增益

	// 触发方式
	public const int NET2801_TRIGMODE_SOFT		= 0;	// 软件直接触发
	public const int NET2801_TRIGMODE_POST		= 1;	// 后触发

	// 触发方向
	public const int NET2801_TRIGDIR_NEGATIVE	= 0;	// 下降沿触发      
	public const int NET2801_TRIGDIR_POSITIVE	= 1;	// 上升沿触发      
	public const int NET2801_TRIGDIR_POSIT_NEGAT= 2;	// 双沿触发

	// 连接方式
	public const int NET2801_LINK_TCP			= 0;	// TCP连接方式  
	public const int NET2801_LINK_UDP			= 1;	// UDP连接方式

	// 输入电压范围
	public const int NET2801_INPUT_N10000_P10000mV	= 0;	// ±10000mV
	/// <summary>
	/// These codes run 0 to 4, the first three bipolar and the last two starting at 0 mV; none of
	/// the shown structs has a field that takes them.
	/// </summary>
	public const int NET2801_INPUT_N5000_P5000mV	= 1;	// ±5000mV
	public const int NET2801_INPUT_N2500_P2500mV	= 2;	// ±2500mV
	public const int NET2801_INPUT_0_P10000mV		= 3;	// 0～10000mV
	public const int NET2801_INPUT_0_P5000mV		= 4;	// 0～5000mV

	// FIFO存储器容量（单位：AD单元）
	public const int FIFO_IDT7202_LENGTH		= 1*1024;       //第一代设备
	public const int FIFO_IDT7203_LENGTH		= 2*1024;
	public const int FIFO_IDT7204_LENGTH		= 4*1024;	//第二代设备
	public const int FIFO_IDT7205_LENGTH		= 8*1024;
	public const int FIFO_IDT7206_LENGTH		= 16*1024;	//第三代设备
	public const int FIFO_IDT7207_LENGTH		= 32*1024;

        /// <summary>
        /// Without a StructLayout attribute this struct gets the C# defaults, sequential layout and
        /// Ansi characters, so each char field marshals as one byte: 16+16+16+20 = 68 bytes of text
        /// followed by the 2-byte port at offset 68, 70 bytes in all. The strings are spread over
        /// single char fields instead of arrays, so reading an address means joining the chars in
        /// order up to the first zero.
        /// </summary>
        public struct DEVICE_NET_INFOA
        {
	    //设备的IP信息，最长16字节
	    public char strIP0;
	    public char strIP1;
	    public char strIP2;
	    public char strIP3;
	    public char strIP4;
	    public char strIP5;
	    public char strIP6;
	    public char strIP7;
	    public char strIP8;
	    public char strIP9;
	    public char strIP10;
	    public char strIP11;
	    public char strIP12;
	    public char strIP13;
	    public char strIP14;
	    public char strIP15;

	    public char strSubnetMask0;
	    public char strSubnetMask1;
	    public char strSubnetMask2;
	    public char strSubnetMask3;
	    public char strSubnetMask4;
	    public char strSubnetMask5;
	    public char strSubnetMask6;
	    public char strSubnetMask7;
	    public char strSubnetMask8;
	    public char strSubnetMask9;
	    public char strSubnetMask10;
	    public char strSubnetMask11;
	    public char strSubnetMask12;
	    public char strSubnetMask13;
	    public char strSubnetMask14;
	    public char strSubnetMask15;

	    public char strGateway0;
	    public char strGateway1;
	    public char strGateway2;
	    public char strGateway3;
	    public char strGateway4;
	    public char strGateway5;
	    public char strGateway6;
	    public char strGateway7;
	    public char strGateway8;
	    public char strGateway9;
	    public char strGateway10;
	    public char strGateway11;
	    public char strGateway12;
	    public char strGateway13;
	    public char strGateway14;
	    public char strGateway15;

	    //设备的MAC信息，最长20字节
	    public char strMAC0;
	    public char strMAC1;
	    public char strMAC2;
	    public char strMAC3;
	    public char strMAC4;
	    public char strMAC5;
	    public char strMAC6;
	    public char strMAC7;
	    public char strMAC8;
	    public char strMAC9;
	    public char strMAC10;
	    public char strMAC11;
	    public char strMAC12;
	    public char strMAC13;
	    public char strMAC14;
	    public char strMAC15;
	    public char strMAC16;
	    public char strMAC17;
	    public char strMAC18;
	    public char strMAC19;

	    //设备的TCP端口号
	    public ushort wTCPPort;
	}

	/// <summary>
	/// Same field list as DEVICE_NET_INFOA, but CharSet.Unicode makes every char two bytes: 68
	/// chars give 136 bytes, the port sits at offset 136, and the struct is 138 bytes. Pair it only
	/// with the W functions, since the A functions expect the 70-byte layout.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, CharSet=CharSet.Unicode)]
	public struct DEVICE_NET_INFOW
	{
	    //设备的IP信息，最长16字节
	    public char strIP0;
	    public char strIP1;
	    public char strIP2;
	    public char strIP3;
	    public char strIP4;
	    public char strIP5;
	    public char strIP6;
	    public char strIP7;
	    public char strIP8;
	    public char strIP9;
	    public char strIP10;
	    public char strIP11;
	    public char strIP12;
	    public char strIP13;
	    public char strIP14;
	    public char strIP15;

	    public char strSubnetMask0;
	    public char strSubnetMask1;
	    public char strSubnetMask2;
	    public char strSubnetMask3;
	    public char strSubnetMask4;
	    public char strSubnetMask5;
	    public char strSubnetMask6;
	    public char strSubnetMask7;
	    public char strSubnetMask8;
	    public char strSubnetMask9;
	    public char strSubnetMask10;
	    public char strSubnetMask11;
	    public char strSubnetMask12;
	    public char strSubnetMask13;
	    public char strSubnetMask14;
	    public char strSubnetMask15;

	    public char strGateway0;
	    public char strGateway1;
	    public char strGateway2;
	    public char strGateway3;
	    public char strGateway4;
	    public char strGateway5;
	    public char strGateway6;
	    public char strGateway7;
	    public char strGateway8;
	    public char strGateway9;
	    public char strGateway10;
	    public char strGateway11;
	    public char strGateway12;
	    public char strGateway13;
	    public char strGateway14;
	    public char strGateway15;

	    //设备的MAC信息，最长20字节
	    public char strMAC0;
	    public char strMAC1;
	    public char strMAC2;
	    public char strMAC3;
	    public char strMAC4;
	    public char strMAC5;
	    public char strMAC6;
	    public char strMAC7;
	    public char strMAC8;
	    public char strMAC9;
	    public char strMAC10;
	    public char strMAC11;
	    public char strMAC12;
	    public char strMAC13;
	    public char strMAC14;
	    public char strMAC15;
	    public char strMAC16;
	    public char strMAC17;
	    public char strMAC18;
	    public char strMAC19;

	    //设备的TCP端口号
	    public ushort wTCPPort;
	}

	/// <summary>
	/// Ten int fields in sequential layout give a 40-byte block. Reordering or inserting fields
	/// shifts every later value the DLL sees, so the order here must stay as declared.
	/// </summary>
	public struct NET2801_PARA_AD
        {
	    /// <summary>
	    /// Holds one of the NET2801_CHKSTSMODE_ values, 0 or 1.
	    /// </summary>
	    public int CheckStsMode;		// 采样状态查询方式
		// NET2801_CHKSTSMODE_HALF      //半满中断方式 
		// NET2801_CHKSTSMODE_NPT       //无停顿方式 

	    public int ADMode;			// AD采样方式
	   	// NET2801_ADMODE_SEQUENCE	// 顺序采样
		// NET2801_ADMODE_GROUP		// 分组采样

	    public int FirstChannel;		// 起始通道(取值范围：0～15)     
	    public int LastChannel;		// 结束通道(取值范围：0～15)     
	    /// <summary>
	    /// Frequency and GroupInterval share the same 200 to 500000 range; nothing in this struct
	    /// enforces it.
	    /// </summary>
	    public int Frequency;		// 采样频率(取值范围：200～500000)
	    public int GroupInterval;		// 分组采样时组与组之间的时间间隔(取值范围：200～500000)
	    public int LoopsOfGroup;		// 每组采样循环次数(取值范围：1～65535)
	    public int Gains;			// 增益选择
		// NET2801_GAINS_1MULT          //1倍增益 
		// NET2801_GAINS_2MULT          //2倍增益 
		// NET2801_GAINS_4MULT          //4倍增益 
		// NET2801_GAINS_8MULT          //8倍增益 

	    public int TriggerMode;		// 触发方式
		// NET2801_TRIGMODE_SOFT	// 软件触发
		// NET2801_TRIGMODE_POST	// 后触发

	    public int TriggerDir;		// 触发方向
		// NET2801_TRIGDIR_NEGATIVE     //下降沿触发 
		// NET2801_TRIGDIR_POSITIVE     //上升沿触发 
		// NET2801_TRIGDIR_POSIT_NEGAT  //双沿触发 
    }

	/// <summary>
	/// Two ints, 8 bytes, passed by ref to NET2801_SetFlashPara before NET2801_ReadFlashAD reads
	/// with the same handle.
	/// </summary>
	public struct NET2801_PARA_FLASH
	{
	    public int lStartAddr;		// AD采样时存储该板卡产生数据的启始地址
	    public int lEndAddr;      		// AD采样时存储该板卡产生数据的结束地址
	}

	/// <summary>
	/// Twenty-seven ints, 108 bytes: sixteen output words lDO0 to lDO15 first, then the sampling
	/// fields. Apart from the DO block, CollectionMode sits between ADMode and FirstChannel, so
	/// this layout is not a prefix or copy of NET2801_PARA_AD and values must be moved field by
	/// field.
	/// </summary>
	public struct NET2801_POWERON_PARA	// 结构体中包括了缺省采样参数和上电时输出开关量值
	{
	    /// <summary>
	    /// Each lDO field takes 0, 1 or 2; 2 leaves that output unchanged at power-on.
	    /// </summary>
	    public int lDO0;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO1;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO2;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO3;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO4;			// 开关量输出低电平 
	  	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO5;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO6;			// 开关量输出低电平 
	    // 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO7;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO8;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO9;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO10;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO11;			// 开关量输出低电平
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO12;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO13;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO14;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变 
	    public int lDO15;			// 开关量输出低电平 
	   	// 0:  低电平；1:  高电平；2:  不改变

	    public int CheckStsMode;		// 采样状态查询方式
	   	// NET2801_CHKSTSMODE_HALF      //半满中断方式 
	   	// NET2801_CHKSTSMODE_NPT       //无停顿方式 

	    public int ADMode;			// AD采样方式
		// NET2801_ADMODE_SEQUENCE	// 顺序采样
		// NET2801_ADMODE_GROUP		// 分组采样

	    public int CollectionMode;		// 连续采集模式
		// 0: 单次;1: 连续

	    public int FirstChannel;		// 起始通道(取值范围：0～15)
	    /// <summary>
	    /// Same ranges as the matching fields in NET2801_PARA_AD.
	    /// </summary>
	    public int LastChannel;		// 结束通道(取值范围：0～15)
	    public int Frequency;		// 采样频率(取值范围：200～500000)
	    public int GroupInterval;		// 时间间隔(取值范围：200～500000)
	    public int LoopsOfGroup;		// 每组采用循环次数(取值范围：1～65535)
	    public int Gains;			// 增益选择
		// NET2801_GAINS_1MULT          //1倍增益 
		// NET2801_GAINS_2MULT          //2倍增益 
		// NET2801_GAINS_4MULT          //4倍增益 
		// NET2801_GAINS_8MULT          //8倍增益 

	    public int TriggerMode;		// 触发方式
		// NET2801_TRIGMODE_SOFT	// 软件触发
		// NET2801_TRIGMODE_POST	// 后触发

	    public int TriggerDir;		// 触发方向
		// NET2801_TRIGDIR_NEGATIVE     //下降沿触发 
		// NET2801_TRIGDIR_POSITIVE     //上升沿触发 
		// NET2801_TRIGDIR_POSIT_NEGAT  //双沿触发
    }

	#region  函数声明

	/// <summary>
	/// CharSet.Ansi converts strIPAddr to a one-byte-per-char string, while the W variant below
	/// passes UTF-16. Both return a handle that NET2801_ReleaseDevice frees.
	/// </summary>
	[DllImport("NET2801_32.dll", CharSet=CharSet.Ansi)]
	public static extern IntPtr NET2801_CreateDeviceA(string strIPAddr, Int32 lPort, Int32 lSendTimeout, Int32 lRecvTimeout);

	[DllImport("NET2801_32.dll", CharSet=CharSet.Unicode)]
	public static extern IntPtr NET2801_CreateDeviceW(string strIPAddr, Int32 lPort, Int32 lSendTimeout, Int32 lRecvTimeout);

	/// <summary>
	/// Takes the handle from a CreateDevice call; after this the handle should not be passed to any
	/// other function here.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ReleaseDevice(IntPtr hDevice);

	/// <summary>
	/// The version number comes back through plVerNum by ref, separate from the IntPtr return
	/// value.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern IntPtr NET2801_GetDeviceVer(IntPtr hDevice, ref Int32  plVerNum);

	[DllImport("NET2801_32.dll", CharSet=CharSet.Ansi)]
	public static extern Int32 NET2801_GetNetCfgA(IntPtr hDevice, ref DEVICE_NET_INFOA pNetInfo);

	[DllImport("NET2801_32.dll", CharSet=CharSet.Unicode)]
	public static extern Int32 NET2801_GetNetCfgW(IntPtr hDevice, ref DEVICE_NET_INFOW pNetInfo);

	[DllImport("NET2801_32.dll", CharSet=CharSet.Ansi)]
	public static extern Int32 NET2801_SetNetCfgA(IntPtr hDevice, ref DEVICE_NET_INFOA pNetInfo);

	[DllImport("NET2801_32.dll", CharSet=CharSet.Unicode)]
	public static extern Int32 NET2801_SetNetCfgW(IntPtr hDevice, ref DEVICE_NET_INFOW pNetInfo);

	/// <summary>
	/// A C# bool marshals by default as a 4-byte Win32 BOOL, 0 for false and 1 for true.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_SetDevieADMode(IntPtr hDevice, bool bADMode);

	/// <summary>
	/// The struct is passed by ref, so the DLL receives a pointer to the 40-byte NET2801_PARA_AD
	/// block.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_InitDeviceAD(IntPtr hDevice, ref NET2801_PARA_AD pADPara);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_StartDeviceAD(IntPtr hDevice);

	/// <summary>
	/// Only a pointer to the first UInt16 crosses, so ADBuffer must hold at least nReadSizeWords
	/// elements. The count is in 16-bit words, not bytes, and the number actually read comes back
	/// in nRetSizeWords. For example, a 4096-element buffer allows nReadSizeWords up to 4096, which
	/// is 8192 bytes.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ReadDeviceAD(IntPtr hDevice, UInt16[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ReleaseDeviceAD(IntPtr hDevice);

	/// <summary>
	/// Takes the 8-byte address pair; NET2801_ReadFlashAD below uses the same word-count rules as
	/// NET2801_ReadDeviceAD.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_SetFlashPara(IntPtr hDevice, ref NET2801_PARA_FLASH Para);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ReadFlashAD(IntPtr hDevice, UInt16[] ADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);

	/// <summary>
	/// Set and Get share the 108-byte NET2801_POWERON_PARA layout; Get fills the struct passed by
	/// ref.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_SetPowerOnVal(IntPtr hDevice, ref NET2801_POWERON_PARA pADPara);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_GetPowerOnVal(IntPtr hDevice, ref NET2801_POWERON_PARA pADPara);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_SaveParaAD(IntPtr hDevice, ref NET2801_PARA_AD pADPara);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_LoadParaAD(IntPtr hDevice, ref NET2801_PARA_AD pADPara);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ResetParaAD(IntPtr hDevice, ref NET2801_PARA_AD pADPara);

	/// <summary>
	/// For DI and DO only a pointer to the first byte is passed and no length, so each byte array
	/// must be at least as long as the DLL expects.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

	/// <summary>
	/// Returns an event handle that is released through NET2801_ReleaseSystemEvent, not through
	/// NET2801_ReleaseDevice.
	/// </summary>
	[DllImport("NET2801_32.dll")]
	public static extern IntPtr NET2801_CreateSystemEvent();

	[DllImport("NET2801_32.dll")]
	public static extern Int32 NET2801_ReleaseSystemEvent(IntPtr hEvent);

	#endregion
    }
}
