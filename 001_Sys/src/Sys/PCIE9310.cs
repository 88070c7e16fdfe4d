/*
 * Declares the managed bindings to a native PCIE9310 library. The constants select clocks,
 * triggers, counter functions and line directions. The sequential structs mirror the native
 * parameter, information and status blocks, and every extern entry point loads from
 * PCIE9310_32.DLL on its first call. PCIE9310_DEV_Create or PCIE9310_DEV_CreateEx returns an
 * IntPtr handle, which each device call takes as hDevice and which is given back with
 * PCIE9310_DEV_Release. The analog-output and counter groups each have InitTask, StartTask,
 * StopTask and ReleaseTask calls, plus LoadParam, SaveParam and ResetParam calls that take a ref
 * to the same parameter struct. Because the structs are built in managed code and passed by
 * reference, their field order, field types and fixed array sizes set the bytes the library reads
 * and writes.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// All members are static constants, nested types or static externs, so the class is used
    /// through its name and needs no instance. The constants are plain int or uint values, not enum
    /// members, and many groups reuse 0, 1 and 2. The compiler therefore accepts a value from one
    /// group where another group is meant.
    /// </summary>
    public class PCIE9310
    {

        /*---------------------------- 常数定义 -------------------------------------------------*/

        public const int PCIE9310_AO_MAX_CHANNELS = 32;     //设备的模拟输出最大通道数
        public const int PCIE9310_CTR_MAX_CHANNELS = 2;     //设备的计数通道数
        /// <summary>
        /// These two counts match the SizeConst of 8 on both arrays of PCIE9310_PORT_PARAM. So the
        /// single port is port 0, and each array index stands for one of its lines.
        /// </summary>
        public const int PCIE9310_DIO_MAX_PORTS = 1;        //设备的数字I/O端口数目
        public const int PCIE9310_DIO_PORT0_MAX_LINES = 8;  //每个数字端口的数字线条数

        /// <summary>
        /// Clock-source codes start PFI lines at 1 because 0 means the internal clock, so PFI line
        /// n is coded n + 1. For example, PFI03 is 4 here, but as a digital trigger channel it is
        /// 3.
        /// </summary>
        public const int PCIE9310_AIO_CLKSRC_LOCAL = 0;    //内部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI00 = 1;    //触发线0的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI01 = 2;    //触发线1的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI02 = 3;    //触发线2的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI03 = 4;    //触发线3的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI04 = 5;    //触发线4的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI05 = 6;    //触发线5的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI06 = 7;    //触发线6的上升沿作为外部时钟源
        public const int PCIE9310_AIO_CLKSRC_PFI07 = 8;    //触发线7的上升沿作为外部时钟源

        /// <summary>
        /// Uses the same numbering as the clock sources: 0 turns the clock output off, and PFI line
        /// n is n + 1.
        /// </summary>
        public const int PCIE9310_AIO_CLKOUT_DISABLE = 0;  //不输出时钟
        public const int PCIE9310_AIO_CLKOUT_PFI00 = 1;    //输出到触发线0
        public const int PCIE9310_AIO_CLKOUT_PFI01 = 2;    //输出到触发线1
        public const int PCIE9310_AIO_CLKOUT_PFI02 = 3;    //输出到触发线2
        public const int PCIE9310_AIO_CLKOUT_PFI03 = 4;    //输出到触发线3
        public const int PCIE9310_AIO_CLKOUT_PFI04 = 5;    //输出到触发线4
        public const int PCIE9310_AIO_CLKOUT_PFI05 = 6;    //输出到触发线5
        public const int PCIE9310_AIO_CLKOUT_PFI06 = 7;    //输出到触发线6
        public const int PCIE9310_AIO_CLKOUT_PFI07 = 8;    //输出到触发线7

        /// <summary>
        /// Unlike the CLKSRC, CLKOUT and STSO groups, these codes equal the PFI line number. Codes
        /// for the same line are therefore not interchangeable between groups. These values go into
        /// nDTrigChannel.
        /// </summary>
        public const int PCIE9310_AIO_DTRIG_PFI00 = 0;     //数字触发源为触发线0
        public const int PCIE9310_AIO_DTRIG_PFI01 = 1;     //数字触发源为触发线1
        public const int PCIE9310_AIO_DTRIG_PFI02 = 2;     //数字触发源为触发线2
        public const int PCIE9310_AIO_DTRIG_PFI03 = 3;     //数字触发源为触发线3
        public const int PCIE9310_AIO_DTRIG_PFI04 = 4;     //数字触发源为触发线4
        public const int PCIE9310_AIO_DTRIG_PFI05 = 5;     //数字触发源为触发线5
        public const int PCIE9310_AIO_DTRIG_PFI06 = 6;     //数字触发源为触发线6
        public const int PCIE9310_AIO_DTRIG_PFI07 = 7;     //数字触发源为触发线7

        /// <summary>
        /// Follows the CLKOUT numbering, with 0 disabling and line n coded as n + 1. The chosen
        /// code goes into nSyncTSOut.
        /// </summary>
        public const int PCIE9310_AIO_STSO_DISABLE = 0;    //禁用启动触发输出
        public const int PCIE9310_AIO_STSO_PFI00 = 1;      //将启动触发输出到触发线0
        public const int PCIE9310_AIO_STSO_PFI01 = 2;      //将启动触发输出到触发线1
        public const int PCIE9310_AIO_STSO_PFI02 = 3;      //将启动触发输出到触发线2
        public const int PCIE9310_AIO_STSO_PFI03 = 4;      //将启动触发输出到触发线3
        public const int PCIE9310_AIO_STSO_PFI04 = 5;      //将启动触发输出到触发线4
        public const int PCIE9310_AIO_STSO_PFI05 = 6;      //将启动触发输出到触发线5
        public const int PCIE9310_AIO_STSO_PFI06 = 7;      //将启动触发输出到触发线6
        public const int PCIE9310_AIO_STSO_PFI07 = 8;      //将启动触发输出到触发线7

        /// <summary>
        /// This is the only analog trigger source code declared, and it is stored in nATrigSource.
        /// </summary>
        public const int PCIE9310_AIO_ATRIG_APFI = 0;      //模拟触发源为触发线0

        /// <summary>
        /// The struct fields are uint, so these int constants need a cast when assigned. For
        /// example, nSampleMode = (uint)PCIE9310_AO_SAMPMODE_CONTINUOUS stores 3.
        /// </summary>
        public const int PCIE9310_AO_SAMPRANGE_N10_P10V = 0;     //-10～10V模拟输出量程
        public const int PCIE9310_AO_SAMPMODE_ONE_DEMAND = 0;    //立即模式
        public const int PCIE9310_AO_SAMPMODE_ONE_HWTIMED = 1;   //单点硬件定时
        public const int PCIE9310_AO_SAMPMODE_FINITE = 2;        //有限硬件定时
        public const int PCIE9310_AO_SAMPMODE_CONTINUOUS = 3;    //连续硬件定时
        /// <summary>
        /// The edge codes are stored in nDTriggerDir or nATriggerDir of PCIE9310_AO_PARAM.
        /// </summary>
        public const int PCIE9310_AO_TRIGDIR_FALLING = 0;        //下降沿触发
        public const int PCIE9310_AO_TRIGDIR_RISING = 1;         //上升沿触发
        public const int PCIE9310_AO_TRIGDIR_CHANGE = 2;         //更改沿触发(暂时未实现)
        public const int PCIE9310_AO_POLAR_BIPOLAR = 0;          //双极性
        public const int PCIE9310_AO_POLAR_UNIPOLAR = 1;         //单极性
        /// <summary>
        /// Declared as uint because 0xffffffff does not fit in an int. It then matches the uint
        /// nSampleRange parameter of PCIE9310_AO_GetVoltRangeInfo and the uint nSampleRange channel
        /// field without a cast.
        /// </summary>
        public const uint PCIE9310_AO_SAMPRANGE_FROM_DEVICE = 0xffffffff; //从设备获取量程

        /// <summary>
        /// Stored in lCNTFunSel. The inline comments on PCIE9310_CTR_PARAM tie other fields to this
        /// choice: CntWay applies to functions 1 to 4, and CntInputMode applies to 5, the encoder.
        /// </summary>
        public const int PCIE9310_CTR_FUN_CNT = 0;           //普通计数
        public const int PCIE9310_CTR_FUN_FREPERI = 1;       //频率/周期测量
        public const int PCIE9310_CTR_FUN_HALFPERIOD = 2;    //半周期
        public const int PCIE9310_CTR_FUN_PULSEWIDTH = 3;    //脉宽测量
        public const int PCIE9310_CTR_FUN_EDGEINTERVAL = 4;  //边缘间隔
        public const int PCIE9310_CTR_FUN_ENCODER = 5;       //编码器
        public const int PCIE9310_CTR_FUN_PULSEOUTPUT = 6;   //脉冲输出



        /// <summary>
        /// Stored in SampMode of PCIE9310_CTR_PARAM.
        /// </summary>
        public const int PCIE9310_CTR_SAMP_MODE_SINGLE = 0; //单点采样
        public const int PCIE9310_CTR_SAMP_MODE_N = 1;      //采样模式，N个脉宽之和
        public const int PCIE9310_CTR_SAMP_MODE_SEQUENCE = 2;//连续多次的脉宽
        /// <summary>
        /// The Edge1 and Edge2 groups both use 0 and 1. Only the target field, Edge1Dir or
        /// Edge2Dir, tells them apart.
        /// </summary>
        public const int PCIE9310_CTR_EDGE1_DIR_POSITIVE = 0;
        public const int PCIE9310_CTR_EDGE1_DIR_NEGATIVE = 1;
        public const int PCIE9310_CTR_EDGE2_DIR_POSITIVE = 0;
        public const int PCIE9310_CTR_EDGE2_DIR_NEGATIVE = 1;
        /// <summary>
        /// Stored in CntWay.
        /// </summary>
        public const int PCIE9310_CTR_WAY_DEC = 0;			//向下计数
        public const int PCIE9310_CTR_WAY_ADD = 1;			//向上计数
        public const int PCIE9310_CTR_WAY_EXIT = 2;			//不计数

        /// <summary>
        /// Stored in MeasureWay, which sits next to MeasureTime and MeasureDivisor in
        /// PCIE9310_CTR_PARAM.
        /// </summary>
        public const int PCIE9310_CTR_MEASURE_WAY_LOWFRE = 0;
        public const int PCIE9310_CTR_MEASURE_WAY_HIGHFRE = 1;
        public const int PCIE9310_CTR_MEASURE_WAY_LARGE = 2;

        /// <summary>
        /// Stored in PulseOutputWay.
        /// </summary>
        public const int PCIE9310_CTR_PULSE_OUTPUTWAY_FRE = 0;  //频率运行
        public const int PCIE9310_CTR_PULSE_OUTPUTWAY_TIME = 1; //时间运行

        /// <summary>
        /// Stored in PulseOutputFreeSts.
        /// </summary>
        public const int PCIE9310_CTR_PULSE_OUTPUTFREESTS_LOW = 0;	//输出电平为低电平
        public const int PCIE9310_CTR_PULSE_OUTPUTFREESTS_HIGH = 1; //输出电平为高电平

        /// <summary>
        /// The count-mode codes 0 to 4 go into CntInputMode. The ZINDEX codes go into ZIndexPhase
        /// and sit alongside ZIndexEnable and ZIndexValue.
        /// </summary>
        public const int PCIE9310_CTR_CNTMODE_QUADRATURE_X1 = 0 ;
        public const int PCIE9310_CTR_CNTMODE_QUADRATURE_X2 = 1;
        public const int PCIE9310_CTR_CNTMODE_QUADRATURE_X4 = 2;
        public const int PCIE9310_CTR_CNTMODE_2_PULSE = 3;
        public const int PCIE9310_CTR_CNTMODE_1_PULSE = 4;
        public const int PCIE9310_CTR_ZINDEX_PHASE_AHBH = 0;
        public const int PCIE9310_CTR_ZINDEX_PHASE_AHBL = 1;
        public const int PCIE9310_CTR_ZINDEX_PHASE_ALBH = 2;
        public const int PCIE9310_CTR_ZINDEX_PHASE_ALBL = 3;
        /// <summary>
        /// Counter clock sources use the same n + 1 coding for PFI line n as the analog clock
        /// sources, with 0 meaning no source. They are stored in lClkSource.
        /// </summary>
        public const int PCIE9310_CTR_CLKSRC_NONE   = 0;
        public const int PCIE9310_CTR_CLKSRC_PFI00  = 1;
        public const int PCIE9310_CTR_CLKSRC_PFI01  = 2;
        public const int PCIE9310_CTR_CLKSRC_PFI02  = 3;
        public const int PCIE9310_CTR_CLKSRC_PFI03  = 4;
        public const int PCIE9310_CTR_CLKSRC_PFI04  = 5;
        public const int PCIE9310_CTR_CLKSRC_PFI05  = 6;
        public const int PCIE9310_CTR_CLKSRC_PFI06  = 7;
        public const int PCIE9310_CTR_CLKSRC_PFI07  = 8;

        /// <summary>
        /// Stored in lClkDir.
        /// </summary>
        public const int PCIE9310_CTR_CLK_DIR_POSITIVE = 0;	//时钟方向为正向
        public const int PCIE9310_CTR_CLK_DIR_NEGATIVE = 1;	//时钟方向为反向


        /// <summary>
        /// Direction codes are written per line into nDIODir of PCIE9310_PORT_PARAM, so an element
        /// set to 1 marks that line as an output.
        /// </summary>
        public const int PCIE9310_PORT_DIR_IN = 0;  //输入
        public const int PCIE9310_PORT_DIR_OUT = 1; //输出
        /// <summary>
        /// These port function codes are numbered separately from the direction codes above, even
        /// though both groups use 0 and 1.
        /// </summary>
        public const int PCIE9310_PORT_FUN_DIO = 0; //数字IO
        public const int PCIE9310_PORT_FUN_PFI = 1; //PFI集合

        /// <summary>
        /// Kept as uint because each value is above int.MaxValue. Comparing one with an int
        /// therefore needs an unchecked cast.
        /// </summary>
        public const uint ERROR_NO_AVAILABLE_SAMPS = 0xE0000001;
        public const uint ERROR_TASK_FAIL = 0xE0000002;
        public const uint ERROR_RATE_OVER_RANGE = 0xE0000003;

        /// <summary>
        /// Each enum has one member whose value is taken from a constant above. For example,
        /// (uint)PCIE9310_AO_SAMPLE_MODE.AO_MODE_FIFO yields 3, the same as
        /// PCIE9310_AO_SAMPMODE_CONTINUOUS, so it can be stored straight into nSampleMode.
        /// </summary>
        public enum PCIE9310_AO_SAMPLE_MODE { AO_MODE_FIFO = PCIE9310_AO_SAMPMODE_CONTINUOUS }
        public enum PCIE9310_AO_CLOCK_SOURCE { AO_CLOCK_ONBOARD = PCIE9310_AIO_CLKSRC_LOCAL }
        public enum PCIE9310_AO_CLOCK_OUTPUT { AO_CLOCK_OUTPUT_NONE = PCIE9310_AIO_CLKOUT_DISABLE }
        /// <summary>
        /// AO_TRIGGER_INPUT takes its value 0 from the port-direction group, not from an
        /// analog-output trigger group.
        /// </summary>
        public enum PCIE9310_AO_TRIGGER_DIR { AO_TRIGGER_INPUT = PCIE9310_PORT_DIR_IN }
        /// <summary>
        /// PFI2 takes its value 2 from the digital-trigger numbering. It fits nDTrigChannel but not
        /// a CLKSRC field, where PFI02 is coded 3.
        /// </summary>
        public enum PCIE9310_PFI_CHANNEL { PFI2 = PCIE9310_AIO_DTRIG_PFI02 }
        public enum PCIE9310_TRIGGER_SENSITIVITY { AO_TRIGGER_RISING = PCIE9310_AO_TRIGDIR_RISING }
       /*******************PCIE9310 设备控制函数 ******/
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_Create")]
        public static extern IntPtr PCIE9310_DEV_Create(int DeviceLgcID);

        /// <summary>
        /// Returns the same kind of IntPtr handle as PCIE9310_DEV_Create, but takes DeviceID where
        /// that call takes DeviceLgcID. PCIE9310_DEV_GetCurrentIdx reports both kinds of id for an
        /// open handle.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_CreateEx")]
        public static extern IntPtr PCIE9310_DEV_CreateEx(int DeviceID);

        /// <summary>
        /// The count call takes a handle, so a device has to be created before the count can be
        /// read through this declaration.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_GetCount")]
        public static extern int PCIE9310_DEV_GetCount(IntPtr hDevice);

        /// <summary>
        /// Both ids are ref, not out, so C# requires the two ints to be assigned before the call,
        /// and their values are marshalled back afterwards.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_GetCurrentIdx")]
        public static extern Boolean PCIE9310_DEV_GetCurrentIdx(IntPtr hDevice, ref int DeviceLgcID, ref int DevicePhysID);

        /// <summary>
        /// Returns the type as a uint with no success flag.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_GetType")]
        public static extern uint PCIE9310_DEV_GetType(IntPtr hDevice);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_ListDlg")]
        public static extern Boolean PCIE9310_DEV_ListDlg(IntPtr hDevice);

        /// <summary>
        /// Each Boolean return in this class uses the default marshalling of a 4-byte Win32 BOOL,
        /// in which any non-zero value becomes true.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DEV_Release")]
        public static extern Boolean PCIE9310_DEV_Release(IntPtr hDevice);


            /*******************PCIE9310 AO FunctionControl***************************************************/

        //模拟输出通道参数
        public struct PCIE9310_AO_CH_PARAM
        {
            /// <summary>
            /// Six uint fields make each channel block 24 bytes, and 32 of these blocks are
            /// embedded in PCIE9310_AO_PARAM.CHParam. The reserved fields keep that element size
            /// fixed. bChannelEn is a uint, not a bool, so it is set to 1 or 0.
            /// </summary>
            public uint bChannelEn;          //通道是否使能
            /// <summary>
            /// PCIE9310_AO_SAMPRANGE_N10_P10V is the only range constant declared for this field.
            /// </summary>
            public uint nSampleRange;        //模拟输出量程：[+-5V, +-10V]
            public uint nReserved0;          //保留参数
            public uint nReserved1;          //保留参数
            public uint nReserved2;          //保留参数
            public uint nReserved3;          //保留参数
        };

        // 模拟输出通道主要信息
        public struct PCIE9310_AO_MAIN_INFO
        {
            /// <summary>
            /// Filled by PCIE9310_AO_GetMainInfo. All fourteen fields are uint, so the struct is 56
            /// bytes with no padding.
            /// </summary>
            public uint nChannelCount;      //模拟通道总个数
            public uint nSampRangeCount;    //量程总个数
            public uint nSampGainCount;     //增益总个数
            public uint nCouplingCount;     //耦合方式总个数
            public uint nImpedanceCount;    //阻抗个数
            public uint nDepthOfMemory;     //存储器的存储深度
            /// <summary>
            /// A resolution of 12 bits gives 2^12 = 4096 codes, which fits in the UInt16 elements
            /// that PCIE9310_AO_WriteBinary and PCIE9310_AO_ScaleVoltToBin use.
            /// </summary>
            public uint nSampResolution;    //采样分辨率：位数（12）
            public uint nSampCodeCount;     //采样代码个数(4096)
            public uint nTrigLvlResolution; //模拟触发电平的位数(12)
            public uint nTrigLvlCodeCount;  //模拟触发电平量程内代码个数
            public uint nReserved0;         //保留参数
            public uint nReserved1;         //保留参数
            public uint nReserved2;         //保留参数
            public uint nReserved3;         //保留参数
        };


        //模拟输出任务的参数设置
        public struct PCIE9310_AO_PARAM
        {
            /// <summary>
            /// ByValArray embeds all 32 channel blocks inline (32 × 24 = 768 bytes), not as a
            /// pointer. Allocate CHParam with exactly 32 elements, matching
            /// PCIE9310_AO_MAX_CHANNELS, so the managed array fills the fixed block before the
            /// struct is passed.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
            public PCIE9310_AO_CH_PARAM[] CHParam;  //通道参数

            /// <summary>
            /// After the 768-byte array and two uints, fSampleRate starts at offset 776, a multiple
            /// of 8, so the sequential layout inserts no padding here. Reordering fields would
            /// shift every field that follows.
            /// </summary>
            public uint nSampleMode;      //采样模式
            public uint nSampsPerChan;    //采样点数数目
            public double fSampleRate;     //采样时钟频率

            public uint nClockSource;     //AD采样时钟来源
            public uint nClockOutput;     //内部采样时钟驱动输出

            /// <summary>
            /// bRegenModeEn, bDTriggerEn and bATriggerEn are uint flags, so they take 1 or 0, not a
            /// bool.
            /// </summary>
            public uint bRegenModeEn;     //允许重复采样
            public uint nReserved0;       //保留参数
            public uint bDTriggerEn;      //使能数字触发
            public uint nDTriggerDir;     //数字触发边沿选择
            public uint nDTriggerSens;    //数字触发灵敏度
            public uint nDTrigChannel;    //数字触发通道
            public uint bATriggerEn;      //使能模拟触发
            public uint nATriggerDir;     //模拟触发边沿选择
            /// <summary>
            /// fTriggerLevel is a 4-byte float, unlike the double fSampleRate. It must stay a float
            /// to keep the later uint fields at their offsets.
            /// </summary>
            public float fTriggerLevel;    //模拟触发电平
            public uint nATriggerSens;    //模拟触发灵敏度
            public uint nATrigSource;     //模拟触发源选择
            public uint nSyncTSOut;       //启动触发信号输出选择
            public uint nDelaySamps;       //启动触发时的延时采样点数

            /// <summary>
            /// The trailing reserved uints are part of the block passed by ref. Removing any of
            /// them changes the struct's length.
            /// </summary>
            public uint nReserved1;       //保留参数
            public uint nReserved2;       //保留参数
            public uint nReserved3;       //保留参数
            public uint nReserved4;       //保留参数
            public uint nReserved5;       //保留参数
        }

        //采样时钟信息结构
        public struct PCIE9310_AO_SAMP_RATE_INFO
        {
            /// <summary>
            /// Filled by PCIE9310_AO_GetRateInfo. fMaxRate and fMinRate give the limits for the
            /// value placed in fSampleRate of PCIE9310_AO_PARAM.
            /// </summary>
            public double fMaxRate;       //阵列的最大采样率(单位:HZ)
            public double fMinRate;       //阵列的最小采样时钟频率
            public double fTimerBase;     //基准时钟(单位:HZ)
            public uint nDivideMode;      //分频模式  0:整数分频  1:小数分频
            public uint nRateType;        //定时采样频率范围类型
            public uint nReserved0;       //保留参数
            public uint nReserved1;       //保留参数
        }


        //模拟输出任务的状态结构
        public struct PCIE9310_AO_STATUS
        {
            /// <summary>
            /// Filled by PCIE9310_AO_GetStatus. The ulong nSampsPerChanAcquired follows six uints,
            /// so it lands at offset 24, 8-byte aligned without padding. Being 64-bit, it can grow
            /// past the range of the uint counters around it.
            /// </summary>
            public uint bTaskDone;               //任务是否完成
            public uint bTriggered;              //采样任务是否已被触发
            public uint nTaskState;              //任务状态：参见状态定义
            public uint nAvailSampsPerChan;      //当前可写的采样点数目
            public uint nMaxAvailSampsPerChan;   //曾经一次可写的最大采样点数目
            public uint nBufSampsPerChan;        //总共采样点数目
            public ulong nSampsPerChanAcquired;  //已经采集的采样点数目
            public uint nHardUnderflowCnt;       //硬件FIFO欠载的次数
            public uint nSoftUnderflowCnt;       //软件Buffer欠载的次数
            public uint nInitTaskCnt;            //初始化任务的次数
            public uint nReleaseTaskCnt;         //释放任务的次数
            public uint nStartTaskCnt;           //启动任务的次数
            public uint nStopTaskCnt;            //停止任务的次数
            public uint nTransRate;              //采样时钟频率
            public uint nReserved0;              //保留参数
            public uint nReserved1;              //保留参数
            public uint nReserved2;              //保留参数
            public uint nReserved3;              //保留参数
            public uint nReserved4;              //保留参数
        }

        //模拟输出量程信息
        public struct PCIE9310_AO_VOLT_RANGE_INFO
        {
            /// <summary>
            /// Filled by PCIE9310_AO_GetVoltRangeInfo and then passed by ref to both scale
            /// functions. One query therefore supplies the conversion data for turning volts into
            /// codes and codes into volts.
            /// </summary>
            public uint nSampleRange;     //量程选择
            public uint nReserved0;       //保留参数
            public double fMaxVolt;        //当前量程的最大模拟电压值
            public double fMinVolt;        //当前量程的最小模拟电压值
            /// <summary>
            /// For the -10 to 10 V range, these fields give an fAmplitude of 20 and an fHalfOfAmp
            /// of 10.
            /// </summary>
            public double fAmplitude;      //当前量程的范围，fMaxVolt - fMinVolt
            public double fHalfOfAmp;      //量程范围的一半：(fMaxVolt - fMinVolt)/2
            public double fCodeWidth;      //量程范围代表的码数
            public double fOffsetVolt;     //零点的模拟电压值
            public double fOffsetCode;    //	零点的码代码（当前量程的零偏码）
            /// <summary>
            /// ByValArray with SizeConst 16 embeds the description inline, so it comes back as a
            /// 16-element char array rather than a pointer.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 16)]
            public char[] strDesc;          //信号范围的字符串描述
            public uint nPolarity;        //极性：0： 双极 1： 单极
            public uint nCodeCount;       //量程的代码个数
            /// <summary>
            /// The maximum and minimum codes are signed int, unlike the unsigned uint code count
            /// above them.
            /// </summary>
            public int nMaxCode;          //量程的最大代码
            public int nMinCode;          //量程的最小代码
            public uint nReserved1;       //保留参数
            public uint nReserved2;       //保留参数
            public uint nReserved3;       //保留参数
            public uint nReserved4;       //保留参数
        }

        /// <summary>
        /// The parameter block is passed by ref, so the whole struct, including the 32-element
        /// CHParam array, is marshalled in and back out. Fill it completely before the call.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_InitTask")]
        public static extern Boolean PCIE9310_AO_InitTask(IntPtr hDevice, ref PCIE9310_AO_PARAM pAOParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_StartTask")]
        public static extern Boolean PCIE9310_AO_StartTask(IntPtr hDevice);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_SendSoftTrig")]
        public static extern Boolean PCIE9310_AO_SendSoftTrig(IntPtr hDevice);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_GetStatus")]
        public static extern Boolean PCIE9310_AO_GetStatus(IntPtr hDevice, ref PCIE9310_AO_STATUS pAOStatus);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_WaitUntilTaskDone")]
        public static extern Boolean PCIE9310_AO_WaitUntilTaskDone(IntPtr hDevice, double fTimeout);

        /// <summary>
        /// fAnlgArray is passed as a pointer to its first element. nWriteSampsPerChan is a
        /// per-channel count, so with several channels enabled the array needs more elements than
        /// that count. Both ref counters must be initialized before the call and are written back
        /// afterwards.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_WriteAnalog")]
        public static extern Boolean PCIE9310_AO_WriteAnalog(IntPtr hDevice, double[] fAnlgArray, uint nWriteSampsPerChan,
           ref uint pSampsPerChanWritten, ref uint pAvailSampsPerChan, double fTimeout);

     
        /// <summary>
        /// This call takes UInt16 codes instead of volts. PCIE9310_AO_ScaleVoltToBin converts volts
        /// into this form using a range info struct.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_WriteBinary")]
        public static extern Boolean PCIE9310_AO_WriteBinary(IntPtr hDevice, UInt16[] nBinArray, uint nWriteSampsPerChan,
           ref uint pSampsPerChanWritten, ref uint pAvailSampsPerChan, double fTimeout);

        /// <summary>
        /// No length is passed, so the array must be large enough for every value the library
        /// writes into it.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ReadbackAnalog")]
        public static extern Boolean PCIE9310_AO_ReadbackAnalog(IntPtr hDevice, double[] fAnlgArray);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ReadbackBinary")]
        public static extern Boolean PCIE9310_AO_ReadbackBinary(IntPtr hDevice, UInt16[] nBinArray);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_StopTask")]
        public static extern Boolean  PCIE9310_AO_StopTask(IntPtr hDevice);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ReleaseTask")]
        public static extern Boolean PCIE9310_AO_ReleaseTask(IntPtr hDevice);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_GetMainInfo")]
        public static extern Boolean PCIE9310_AO_GetMainInfo(IntPtr hDevice, ref PCIE9310_AO_MAIN_INFO pMainInfo);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_GetVoltRangeInfo")]
        public static extern Boolean PCIE9310_AO_GetVoltRangeInfo(IntPtr hDevice, uint nChannel, uint nSampleRange,
            ref PCIE9310_AO_VOLT_RANGE_INFO pRangeInfo);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_GetRateInfo")]
        public static extern Boolean PCIE9310_AO_GetRateInfo(IntPtr hDevice, ref PCIE9310_AO_SAMP_RATE_INFO pRateInfo);

        /// <summary>
        /// The scale functions take no device handle and work only from the range info struct. In
        /// both, the output array comes first: volts before bins here, and bins before volts in
        /// ScaleVoltToBin. nScaleSamps sets how many elements are converted.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ScaleBinToVolt")]
        public static extern Boolean PCIE9310_AO_ScaleBinToVolt(ref PCIE9310_AO_VOLT_RANGE_INFO pRangeInfo,
            double[] fVoltArray, UInt16[] nBinArray, uint nScaleSamps, ref uint pSampsScaled);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ScaleVoltToBin")]
        public static extern Boolean PCIE9310_AO_ScaleVoltToBin(ref PCIE9310_AO_VOLT_RANGE_INFO pRangeInfo,
            UInt16[] nBinArray, double[] fVoltArray, uint nScaleSamps, ref uint pSampsScaled);

        /// <summary>
        /// Takes the same ref PCIE9310_AO_PARAM as InitTask, LoadParam, SaveParam and ResetParam.
        /// One struct instance can therefore be passed through each of these calls.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_VerifyParam")]
        public static extern Boolean PCIE9310_AO_VerifyParam(IntPtr hDevice, ref PCIE9310_AO_PARAM pAOParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_LoadParam")]
        public static extern Boolean PCIE9310_AO_LoadParam(IntPtr hDevice, ref PCIE9310_AO_PARAM pAOParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_SaveParam")]
        public static extern Boolean PCIE9310_AO_SaveParam(IntPtr hDevice, ref PCIE9310_AO_PARAM pAOParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_AO_ResetParam")]
        public static extern Boolean PCIE9310_AO_ResetParam(IntPtr hDevice, ref PCIE9310_AO_PARAM pAOParam);


     
     

        /*******************PCIE9310 计数器(CTR) FunctionControl***************************************************/

        //CTR任务的参数设置
        public struct PCIE9310_CTR_PARAM
        {
            /// <summary>
            /// Eighteen uint fields take 72 bytes, so dPulseDelay starts 8-aligned at offset 72.
            /// The three doubles, lDuty and fFrequency then bring the struct to 104 bytes with no
            /// padding. Which groups of fields matter depends on lCNTFunSel.
            /// </summary>
            public uint  lCNTFunSel;           // 计数器功能选择
            public uint SampMode;              // 采样模式
            public uint Edge1Dir;              // 边缘1方向
            public uint Edge2Dir;              // 边缘2方向
            public uint NSampPara;             // Ｎ个值（测脉宽时、编码器、脉冲输出时设置）

            public uint lClkSource;            // 时钟源
            public uint lClkDir;               // 时钟方向

            public uint lInitVal;             // 初始值设置
            public uint CntWay;                // 计数方式选择（当功能选择为1-4时设置）

            public uint MeasureWay;             // 测频方式
            public uint MeasureTime;            // 计时时间
            public uint MeasureDivisor;         // 分母

            public uint CntInputMode;           // 计数器输入模式（功能选择为5，编码器功能时设置）
            public uint ZIndexEnable;           // Z使能
            public uint ZIndexPhase;            // Z相类型
            public uint ZIndexValue;            // Z相值

            public uint PulseOutputWay;         //脉冲输出方式
            public uint PulseOutputFreeSts;     //脉冲输出自由状态
            public double dPulseDelay;          //脉冲输出延时时间
            public double dLowLevelTime;        //低电平时间
            public double dHighLevelTime;       //高电平时间
            public uint lDuty;                  //输出占空比
            public float fFrequency;            //输出频率
        }

        /// <summary>
        /// Every counter call takes an nChannel index, and the card has PCIE9310_CTR_MAX_CHANNELS
        /// counters. Each call acts on one counter only.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_InitTask")]
        public static extern Boolean PCIE9310_CTR_InitTask(IntPtr hDevice, uint nChannel, ref PCIE9310_CTR_PARAM pCTRParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_StartTask")]
        public static extern Boolean PCIE9310_CTR_StartTask(IntPtr hDevice, uint nChannel);

        /// <summary>
        /// This call takes the channel as its last parameter, after the ref status. The other
        /// counter calls put nChannel right after hDevice. lCNTSts is a signed int that must be
        /// assigned before the call.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_GetSts")]
        public static extern Boolean PCIE9310_CTR_GetSts(IntPtr hDevice, ref int lCNTSts, uint ulChannel);

        /// <summary>
        /// nSizePoints tells the library how many elements nCountValArray holds, so it must not
        /// exceed the array's length. pSampsRead and pAvailSamps come back through ref.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_ReadCounter")]
        public static extern Boolean PCIE9310_CTR_ReadCounter(IntPtr hDevice, uint nChannel, uint[] nCountValArray,
            uint nSizePoints, ref uint pSampsRead, ref uint pAvailSamps, double fTimeout);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_StopTask")]
        public static extern Boolean PCIE9310_CTR_StopTask(IntPtr hDevice, uint nChannel);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_ReleaseTask")]
        public static extern Boolean PCIE9310_CTR_ReleaseTask(IntPtr hDevice, uint nChannel);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_LoadParam")]
        public static extern Boolean PCIE9310_CTR_LoadParam(IntPtr hDevice, uint nChannel, ref PCIE9310_CTR_PARAM pCTRParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_SaveParam")]
        public static extern Boolean PCIE9310_CTR_SaveParam(IntPtr hDevice, uint nChannel, ref PCIE9310_CTR_PARAM pCTRParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CTR_ResetParam")]
        public static extern Boolean PCIE9310_CTR_ResetParam(IntPtr hDevice, uint nChannel, ref PCIE9310_CTR_PARAM pCTRParam);

        /*******************PCIE9310 DIO FunctionControl***************************************************/

        //数字I/O端口参数
        public struct PCIE9310_PORT_PARAM
        {
            /// <summary>
            /// nDIODir and nDIOVal each embed 8 uints inline, one per line, making a 64-byte
            /// struct. Both arrays need 8 elements before the struct is passed to
            /// PCIE9310_Port_Config or PCIE9310_Port_GetConfig.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public uint[] nDIODir;  //线方向
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
            public uint[] nDIOVal;  //线电平
        } ;            

        /// <summary>
        /// With PCIE9310_DIO_MAX_PORTS at 1, the only port number in use is 0.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_Config")]
        public static extern Boolean PCIE9310_Port_Config(IntPtr hDevice, uint nPort, ref PCIE9310_PORT_PARAM pPortParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_GetConfig")]
        public static extern Boolean PCIE9310_Port_GetConfig(IntPtr hDevice, uint nPort, ref PCIE9310_PORT_PARAM pPortParam);

        /// <summary>
        /// No length is passed, so bFuncArray must be large enough for every element the library
        /// fills.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_GetFuns")]
        public static extern Boolean PCIE9310_Port_GetFuns(IntPtr hDevice, uint[] bFuncArray);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_LoadParam")]
        public static extern Boolean PCIE9310_Port_LoadParam(IntPtr hDevice, uint nPort, ref PCIE9310_PORT_PARAM pPortParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_SaveParam")]
        public static extern Boolean PCIE9310_Port_SaveParam(IntPtr hDevice, uint nPort, ref PCIE9310_PORT_PARAM pPortParam);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_Port_ResetParam")]
        public static extern Boolean PCIE9310_Port_ResetParam(IntPtr hDevice, uint nPort, ref PCIE9310_PORT_PARAM pPortParam);

        /// <summary>
        /// ReadPort and WritePort move the whole port as a single uint. The Lines calls use one
        /// array element per line instead, so their arrays need PCIE9310_DIO_PORT0_MAX_LINES
        /// elements.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_ReadPort")]
        public static extern Boolean PCIE9310_DIO_ReadPort(IntPtr hDevice, uint nPort, ref uint pPortData);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_WritePort")]
        public static extern Boolean PCIE9310_DIO_WritePort(IntPtr hDevice, uint nPort, uint nPortData);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_ReadLines")]
        public static extern Boolean PCIE9310_DIO_ReadLines(IntPtr hDevice, uint nPort, uint[] bLineDataArray);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_WriteLines")]
        public static extern Boolean PCIE9310_DIO_WriteLines(IntPtr hDevice, uint nPort, uint[] bLineDataArray);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_ReadLine")]
        public static extern Boolean PCIE9310_DIO_ReadLine(IntPtr hDevice, uint nPort, uint nLine, ref uint pLineData);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_DIO_WriteLine")]
        public static extern Boolean PCIE9310_DIO_WriteLine(IntPtr hDevice, uint nPort, uint nLine, uint bLineData);

        /*******************PCIE9310 系统相关接口FunctionControl******************************/

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_GetDeviceBar")]
        public static extern Boolean PCIE9310_GetDeviceBar(IntPtr hDevice, long[] pbPCIBar);

        /// <summary>
        /// pbLinearAddr has the same long type as the elements that PCIE9310_GetDeviceBar fills, so
        /// an entry from that array can be passed as the base with no conversion. OffsetBytes is
        /// added as a byte offset.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WriteRegisterByte")]
        public static extern Boolean PCIE9310_WriteRegisterByte(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, byte Value);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WriteRegisterWord")]
        public static extern Boolean PCIE9310_WriteRegisterWord(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, ushort Value);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WriteRegisterULong")]
        public static extern Boolean PCIE9310_WriteRegisterULong(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes, uint Value);

        /// <summary>
        /// The register read calls return the register value itself rather than a Boolean success
        /// flag.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadRegisterByte")]
        public static extern Byte PCIE9310_ReadRegisterByte(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadRegisterWord")]
        public static extern UInt16 PCIE9310_ReadRegisterWord(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadRegisterULong")]
        public static extern uint PCIE9310_ReadRegisterULong(IntPtr hDevice, long pbLinearAddr, uint OffsetBytes);

        /// <summary>
        /// The port I/O calls take one long address and no separate offset, unlike the register
        /// calls.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WritePortByte")]
        public static extern Boolean PCIE9310_WritePortByte(IntPtr hDevice, long pPort, byte Value);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WritePortWord")]
        public static extern Boolean PCIE9310_WritePortWord(IntPtr hDevice, long pPort, ushort Value);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_WritePortULong")]
        public static extern Boolean PCIE9310_WritePortULong(IntPtr hDevice, long pPort, uint Value);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadPortByte")]
        public static extern Byte PCIE9310_ReadPortByte(IntPtr hDevice, long pPort);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadPortWord")]
        public static extern UInt16 PCIE9310_ReadPortWord(IntPtr hDevice, long pPort);

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReadPortULong")]
        public static extern uint PCIE9310_ReadPortULong(IntPtr hDevice, long pPort);

        /// <summary>
        /// Returns an event IntPtr that is given back with PCIE9310_ReleaseSystemEvent. It is a
        /// separate handle from the device handle, and none of the device calls declared here takes
        /// it.
        /// </summary>
        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_CreateSystemEvent")]
        public static extern IntPtr PCIE9310_CreateSystemEvent();

        [DllImport(@"PCIE9310_32.DLL", EntryPoint = "PCIE9310_ReleaseSystemEvent")]
        public static extern Boolean PCIE9310_ReleaseSystemEvent(IntPtr hEvent);


    }
}
