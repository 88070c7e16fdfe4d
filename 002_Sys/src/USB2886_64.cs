using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Static P/Invoke wrapper over USB2886_64.DLL; the process must be 64-bit for this DLL to
    /// load. Open with USB2886_CreateDevice or USB2886_CreateDeviceEx, then USB2886_InitDeviceAD,
    /// USB2886_StartDeviceAD, repeated USB2886_ReadDeviceAD calls, USB2886_StopDeviceAD and
    /// USB2886_ReleaseDeviceAD, and finally USB2886_ReleaseDevice on the handle.
    /// </summary>
    public class USB2886_64
    {
        #region 常量定义
        // 最大AD通道数
        /// <summary>
        /// 功能: USB2886设备单次A/D采样实际能够使用的最大AD通道个数
        /// </summary>
        public const int USB2886_MAX_AI_CHANNELS = 6;



        /////////////////////////////////模拟量输入相关常量/////////////////////////////////
        // 增益值
        /// <summary>
        /// 功能: 输入AD信号的增益倍数
        /// </summary>
        public const int USB2886_GAINS_1MULT	= 0;	//输入信号不增益
        /// <summary>
        /// The gain code is an index, not a factor: code n gives a gain of 2^n, so 3 means 8 times.
        /// Each Gains0..Gains5 field takes one of these codes for the channel in the same slot.
        /// </summary>
        public const int USB2886_GAINS_2MULT	= 1;	//输入信号增益2倍
        /// <summary>
        /// Gain 4: a signal spanning ±2.5 V uses about the same span as ±10 V at gain 1.
        /// </summary>
        public const int USB2886_GAINS_4MULT	= 2;	//输入信号增益4倍
        /// <summary>
        /// Gain 8 is the largest code; the driver defines no gain above 3.
        /// </summary>
        public const int USB2886_GAINS_8MULT	= 3;	//输入信号增益8倍	

        // 输入量程
        /// <summary>
        /// 功能: USB2886设备采样模式下信号量程
        /// </summary>
        public const int USB2886_INPUT_N10000_P10000mV	= 0;	//单端模式下信号量程为	-10.0~+10.0V,差分模式下信号量程为	-5.0~+5.0V
        /// <summary>
        /// The differential span is half the single-ended span. For example, the single-ended ±5000
        /// mV range reads ±2500 mV in differential mode.
        /// </summary>
        public const int USB2886_INPUT_N5000_P5000mV	= 1;	//单端模式下信号量程为	-5.0~+5.0V, 差分模式下信号量程为	-2.5~+2.5V

        // AD触发模式
        /// <summary>
        /// 功能: 触发采样的模式, 边沿模式或脉冲宽度模式
        /// </summary>
        public const int USB2886_TRIGMODE_EDGE	= 0;	//边沿模式触发
        /// <summary>
        /// In pulse-width mode, TriggerDir chooses which pulse polarity counts. TrigLevelVolt is in
        /// millivolts, from -10000 to 10000.
        /// </summary>
        public const int USB2886_TRIGMODE_PULSE	= 1;	//脉冲宽度模式触发

        // AD触发源
        /// <summary>
        /// 功能: 产生AD转换的触发信号的触发源
        /// </summary>
        public const int USB2886_TRIGMODE_SOFT		= 0;	//软件触发
        /// <summary>
        /// The name uses TRIGMODE_SOFT for source 0 even though these values are for TriggerSource,
        /// not TriggerMode. Both sets start at 0, so they must not be mixed up.
        /// </summary>
        public const int USB2886_TRIGSRC_DTR		= 1;	//DTR同步输入
        /// <summary>
        /// Source 2 compares the analog input against TrigLevelVolt.
        /// </summary>
        public const int USB2886_TRIGSRC_ATR		= 2;	//ATR同步输入
        /// <summary>
        /// Source 3 is the external Trigger input pin.
        /// </summary>
        public const int USB2886_TRIGSRC_TRIGGER	= 3;	//Trigger输入

        // AD触发方向
        /// <summary>
        /// 功能: 信号源产生AD转换的触发信号的方向
        /// </summary>	
        public const int USB2886_TRIGDIR_NEGATIVE		= 0;	//负向触发/能
        /// <summary>
        /// Value 1 triggers on the rising edge or positive pulse.
        /// </summary>
        public const int USB2886_TRIGDIR_POSITIVE		= 1;	//正向触发/能
        /// <summary>
        /// Value 2 triggers on either direction.
        /// </summary>
        public const int USB2886_TRIGDIR_POSIT_NEGAT	= 2;	//正负向触发/能

        // AD时钟源
        /// <summary>
        /// 功能: USB2886设备AD转换的时钟来源
        /// </summary>
        public const int USB2886_CLOCKSRC_IN	= 0;	//内部时钟	
        /// <summary>
        /// With an external clock, samples follow the CLOCK input. Set bClockOutput to 1 only when
        /// the card itself should drive the clock out.
        /// </summary>
        public const int USB2886_CLOCKSRC_OUT	= 1;	//外部时钟
        #endregion

        #region 结构定义
        /// <summary>
        /// 功能: USB2886设备AD配置寄存器参数结构体
        /// </summary>
        public struct USB2886_PARA_AD
        {
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray0;
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray1;
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray2;
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray3;
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray4;
            /// <summary>
            /// 功能: AD转换通道, 可选值: 0~15
            /// </summary>
            public int bChannelArray5;
			/// <summary>
            /// 功能: 通道0输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains0;
            /// <summary>
            /// 功能: 通道1输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains1;
            /// <summary>
            /// 功能: 通道2输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains2;
            /// <summary>
            /// 功能: 通道3输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains3;
            /// <summary>
            /// 功能: 通道4输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains4;
            /// <summary>
            /// 功能: 通道5输入信号增益, 可选值: 
            ///
            /// USB2886_GAINS_1MULT<br/>
            /// USB2886_GAINS_2MULT<br/>
            /// USB2886_GAINS_4MULT<br/>
            /// USB2886_GAINS_8MULT
            /// </summary>
            public int Gains5;
            /// <summary>
            /// 功能: 信号量程, 可选值: 
            ///
            /// USB2886_INPUT_N10000_P10000mV<br/>
            /// USB2886_INPUT_N5000_P5000mV
            /// </summary>
			public int InputRange;	
            /// <summary>
            /// 功能: 采样频率, 可选值: 1~666666, 内部时钟源的最大采样频率为100Hz
            /// </summary>	
            public int Frequency;		
            /// <summary>
            /// 功能: 触发采样的模式, 可选值: 
            ///
            /// USB2886_TRIGMODE_EDGE<br/>
            /// USB2886_TRIGMODE_PULSE
            /// </summary>
            public int TriggerMode;	
			/// <summary>
            /// 功能: 产生AD转换的触发信号的触发源, 可选值: 
            ///
            /// USB2886_TRIGMODE_SOFT<br/>
            /// USB2886_TRIGSRC_DTR<br/>
            /// USB2886_TRIGSRC_ATR<br/>
            /// USB2886_TRIGSRC_TRIGGER
            /// </summary>
            public int TriggerSource;		
			/// <summary>
            /// 功能: 信号源产生AD转换的触发信号的方向, 可选值: 
            ///
            /// USB2886_TRIGDIR_NEGATIVE<br/>
            /// USB2886_TRIGDIR_POSITIVE<br/>
            /// USB2886_TRIGDIR_POSIT_NEGAT
            /// </summary>
            public int TriggerDir;		
			/// <summary>
            /// 功能: 产生AD转换的触发信号的触发电平值(mV), 可选值: -10000~10000
            /// </summary>
            public int TrigLevelVolt;	
            /// <summary>
            /// 功能: 产生AD转换的触发信号的触发窗口(mV), 可选值: 0 
            /// </summary>
            public int TrigWindow;
            /// <summary>
            /// 功能: 设备AD转换的时钟来源, 可选值: 
            ///
            /// USB2886_CLOCKSRC_IN<br/>
            /// USB2886_CLOCKSRC_OUT
            /// </summary>
            public int ClockSource;	
            /// <summary>
            /// 功能: 是否把产生AD转换的时钟信号从CLOCK端口输出, 可选值: 
            ///
            /// 0: 不输出
            ///	1: 输出	
            /// </summary>
			public int bClockOutput;	

        }

        /// <summary>
        /// 功能: USB2886设备AD状态结构体
        /// </summary>
        public struct USB2886_STATUS_AD
        {
            /// <summary>
            /// Each field is a 4-byte int written by the driver, so the field order and types must
            /// stay exactly as they are. Nonzero means the flag is set.
            /// </summary>
            public int bADEanble;	//AD使能位
            /// <summary>
            /// Nonzero once the trigger condition has fired.
            /// </summary>
            public int bTrigger;		//采样触发标记
            /// <summary>
            /// Nonzero once the sampling buffer is at least half full.
            /// </summary>
            public int bHalf;		//AD采样过半标记
        }
        #endregion

        #region 动态链接库函数声明
        // 设备操作类命令相关函数
        /// <summary>
        /// 功能: 返回驱动程序内部分配的设备对象句柄。
        /// 
        /// 参数: DeviceLgcID, 逻辑设备号(0~15), 如果设备已经下线或则被其他程序独占, 函数执行失败。
        /// 
        /// 返回值: 调用成功, 返回动分配的设备对象句柄(非0值); 否则返回0。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern IntPtr USB2886_CreateDevice(int DeviceLgcID);
        
        /// <summary>
        /// 功能: 根据驱动程序的物理ID创建设备并初始化硬件。
        /// 
        /// 参数: DevicePhysID, 设备ID(1~127)。
        /// 
        /// 返回值: 调用成功, 返回动分配的设备对象句柄(非0值); 否则返回0。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern IntPtr USB2886_CreateDeviceEx     (int DevicePhysID);
        
        /// <summary>
        /// 功能: 返回设备的ID号，该ID号会因为USB热插拔而动态改变。
        /// 参数:
        /// hDevice, 设备对象句柄
        /// 	
        /// DevicePhysID, 设备ID(1~127)
        /// 	
        /// DeviceLgcID, 逻辑设备号(0~15)
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_GetDeviceCurrentID(IntPtr hDevice, ref int DevicePhysID, ref int DeviceLgcID);
        
        /// <summary>
        /// 功能: 设置驱动程序的物理ID。
        /// 
        /// 参数: DevicePhysID, 设备ID(1~127)。
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_SetDevicePhysID(IntPtr hDevice, int DevicePhysID);
        
        /// <summary>
        /// 功能: 设备复位
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ResetDevice(IntPtr hDevice);
        
        /// <summary>
        /// 功能: 释放已分配设备。
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ReleaseDevice(IntPtr hDevice);
        
        /// <summary>
        /// 功能: AD校准。
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ADCalibration(IntPtr hDevice);

        // 模拟量输入相关函数
        /// <summary>
        /// 功能: USB2886设备AD采样控制参数初始化
        /// </summary>
        [DllImport("USB2886_64.DLL")]	
        public static extern bool USB2886_InitDeviceAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);		
        
        /// <summary>
        /// 功能: 用AD中断方式实现连续的AD数据采集，开启AD采集；函数调用成功，表示AD采样开启，
        /// 调用USB2886_ReadDeviceAD() 函数，可以纠缠USB设备读数据，即启动数据读写线程。	
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_StartDeviceAD(IntPtr hDevice);
        
        /// <summary>
        /// 功能: 用AD控制的GPIF方式实现连续的AD数据采集，停止AD采集；函数调用成功，表示AD采样停止，
        /// 调用USB2886_ReleaseDeviceAD() 函数，可以结束USB2886_ReadDeviceAD()函数的等待，使之立即返回
        /// 调用返回值大于0的一个常量值。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_StopDeviceAD(IntPtr hDevice);
        
        /// <summary>
        /// 功能: 读取AD缓存数据。
        ///
        /// 参数:
        ///
        /// hDevice<br/>
        /// 设备对象句柄
        /// 
        /// ADBuffer<br/>
        /// 16位的AD数据缓存数组
        /// 
        /// nReadSizeWords<br/>
        /// 读取AD数据个数，每个数据占两个字节
        /// 
        /// nRetSizeWords<br/>
        /// 实际读取到AD数据个数，每个数据占两个字节
        /// 
        /// bEnoughRtn<br/>
        /// 满返回标记符，TRUE表示如果已读取的AD字节数不足nReadSizeWords字节，继续读，知道获取到nReadSizeWords
        /// 字节的数据后，函数返回；FALSE表示如果已读取的AD字节数不足nReadSizeWords字节，调用函数立即返回。
        /// 
        /// nSurplusWords<br/>
        /// 剩余缓存字节数，每个数据占两个字节
        /// 
        /// 返回值: 调用成功，返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ReadDeviceAD(IntPtr hDevice, ushort[] ADBuffer,int nReadSizeWords,ref int nRetSizeWords,bool bEnoughRtn,ref int nSurplusWords);
        
        /// <summary>
        /// 功能: 释放已经启动的AD数据采集
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ReleaseDeviceAD(IntPtr hDevice);

        //AD数据参数存取函数
        /// <summary>
        /// 功能: 把AD控制参数保存到注册表中
        /// </summary>	
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_SaveParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);
        
        /// <summary>
        /// 功能: 从注册表中读取并加载AD控制参数
        /// </summary>	
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_LoadParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);
        
        /// <summary>
        /// 功能: 把USB2886X的AD配置参数初始化为默认值。
        /// 设置AD配置参数的默认值
        /// </summary>	
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ResetParaAD(IntPtr hDevice, ref USB2886_PARA_AD pADPara);

        /// <summary>
        /// 功能: 读取数字量输入。
		/// 
		/// 参数: 
		///
		///	hDevice, 设备对象句柄
		///	DODA, DODB, DODC, DODD, DOEA, DOEB状态。
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        //数字量输入、输出函数
        [DllImport("USB2886_64.DLL")]	
        public static extern bool USB2886_GetDeviceDI(IntPtr hDevice, byte[] bDISts);
        
        /// <summary>
        /// 功能: 输出数字量。
        /// 
		/// 参数: 
		///	hDevice, 设备对象句柄
		///	DODA, DODB, DODC, DODD, DOEA, DOEB状态。
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]	
        public static extern bool USB2886_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        /// <summary>
        /// 功能: 获取设备固件版本值.
        /// 
		/// 参数: 
		///	hDevice, 设备对象句柄
		///	pulFmwVersion, 设备固件版本值
		///	pulDriverVersion, 驱动程序版本值
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]	
        public static extern bool USB2886_GetDevVersion(IntPtr hDevice, ref Int32 pulFmwVersion, ref Int32 pulDriverVersion);
        //系统事件函数

        /// <summary>
        /// 功能: 创建系统对象事件，该事件由驱动程序自动设置
        /// 返回值: 调用成功, 返回事件对象句柄; 否则返回NULL。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern IntPtr USB2886_CreateSystemEvent();
        
        /// <summary>
        /// 功能: 释放由USB2886_CreateSystemEvent创建的系统对象事件
        ///
        /// 参数: 
		///	hEvent, 系统对象事件句柄
        /// 
        /// 返回值: 调用成功, 返回TRUE; 否则返回FALSE。
        /// </summary>
        [DllImport("USB2886_64.DLL")]
        public static extern bool USB2886_ReleaseSystemEvent(IntPtr hEvent);
 
        
        #endregion
    }
}
