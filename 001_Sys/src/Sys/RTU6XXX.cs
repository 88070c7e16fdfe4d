/*
 * Declares static extern calls bound to the native library RTU6XXX_32.dll that open a device, read
 * and write its channels, and get or set its clock and network settings, along with the integer
 * codes and structs those calls exchange. A device handle comes back as an IntPtr from
 * RTU6XXX_CreateCOM or RTU6XXX_CreateENet. It is then passed as hDevice to the other calls and
 * finally handed to the matching release call. The class holds no state: the handle, buffers and
 * error checks all belong to the caller, and every call other than the two create calls returns an
 * int that the caller has to inspect.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// No StructLayout or CallingConvention settings are given. Every nested struct therefore uses
    /// the default sequential layout, and every import uses the platform default calling convention
    /// and ANSI string marshaling. Changing the order or type of any field changes the bytes the
    /// native side sees.
    /// </summary>
    public class RTU6XXX
    {
        /************************************************************************/
        /* 宏定义                                                               */
        /************************************************************************/
        //连接方式
        public const int RTU6XXX_LINK_UDP = 0;          // 通过UDP方式连接
        /// <summary>
        /// None of the imports takes a link-type argument; the transport follows from which create
        /// call produced the handle.
        /// </summary>
        public const int RTU6XXX_LINK_TCP = 1;          // 通过TCP方式连接
        //AD的输入范围
        public const int RTU6XXX_VOLT_N5_P5 = 0;
        public const int RTU6XXX_VOLT_N0_P5 = 1;
        public const int RTU6XXX_VOLT_N10_P10 = 2;
        public const int RTU6XXX_VOLT_N0_P10 = 3;
        /// <summary>
        /// The range codes are neither contiguous nor ordered by name: 0 to 10 and 16 to 20 are
        /// defined, while 11 to 15 are not. Validating a code by numeric bounds alone will
        /// therefore accept values that have no constant here.
        /// </summary>
        public const int RTU6XXX_VOLT_N25_P25 = 16;
        public const int RTU6XXX_VOLT_N0_P25 = 4;
        public const int RTU6XXX_VOLT_N125_P125 = 5;
        public const int RTU6XXX_VOLT_N0_P125 = 6;
        public const int RTU6XXX_VOLT_N1_P1 = 7;
        public const int RTU6XXX_VOLT_N0_P1 = 8;
        public const int RTU6XXX_VOLT_N100_P100mV = 17;
        public const int RTU6XXX_VOLT_N0_P100mV = 18;
        public const int RTU6XXX_VOLT_N10_P10mV = 19;
        public const int RTU6XXX_VOLT_N0_P10mV = 20;
        /// <summary>
        /// The two current-input codes sit inside the 0 to 10 block. The same int array passed to
        /// RTU6XXX_GetModeAD or RTU6XXX_SetModeAD therefore carries both voltage and current range
        /// codes.
        /// </summary>
        public const int RTU6XXX_CURRENT_N0_P20 = 9;
        public const int RTU6XXX_CURRENT_N4_P20 = 10;

        //AD的接地方式
        public const int RTU6XXX_GNDMODE_SE = 0;
        /// <summary>
        /// Grounding codes go into the lADGrounding array of the AD mode calls, one per channel.
        /// </summary>
        public const int RTU6XXX_GNDMODE_DI = 1;
        //硬件串口波特率参数
        public const int RTU6XXX_BAUD_1200 = 0;
        public const int RTU6XXX_BAUD_2400 = 1;
        public const int RTU6XXX_BAUD_4800 = 2;
        public const int RTU6XXX_BAUD_9600 = 3;
        public const int RTU6XXX_BAUD_19200 = 4;
        public const int RTU6XXX_BAUD_38400 = 5;
        public const int RTU6XXX_BAUD_57600 = 6;
        public const int RTU6XXX_BAUD_115200 = 7;
        //硬件串口7代表最快波特率115200
        public const int RTU6XXX_COM1 = 1;
        public const int RTU6XXX_COM2 = 2;
        public const int RTU6XXX_COM3 = 3;
        public const int RTU6XXX_COM4 = 4;
        public const int RTU6XXX_COM5 = 5;
        //默认接收超时
        public const int RTU6XXX_DEFAULT_TIMEOUT = -1;
        //写/读函数错误返回值
        public const int RTU6XXX_ERROR_LINK = -1;
        /// <summary>
        /// Both error codes are negative, so a result below zero marks a failure: -1 for the link
        /// and -2 for the data.
        /// </summary>
        public const int RTU6XXX_ERROR_DATA = -2;

        //串口设备基本信息
        public struct RTU6XXX_DEVICE_INFO
        {
            /// <summary>
            /// Three ints, 12 bytes in declaration order; RTU6XXX_GetDevInfoCOM fills it through a
            /// ref parameter.
            /// </summary>
            public int DeviceID;  //设备ID
            public int BaudRate;  //波特率--通讯波特率值范围1200-115200
            public int bParity;   //奇偶校验位1-无效据校验0-有效数据校验
        }

        //以太网设备信息结构
        public struct DEVICE_NET_INFO
        {
            /// <summary>
            /// Each fixed-width field is spread over single sbyte members so the struct is
            /// blittable and laid out by position: 16 bytes for szIP, 16 for SubnetMask, 16 for
            /// Gateway and 20 for MAC.
            /// </summary>
            public sbyte szIP0;
            public sbyte szIP1;
            public sbyte szIP2;
            public sbyte szIP3;
            public sbyte szIP4;
            public sbyte szIP5;
            public sbyte szIP6;
            public sbyte szIP7;
            public sbyte szIP8;
            public sbyte szIP9;
            public sbyte szIP10;
            public sbyte szIP11;
            public sbyte szIP12;
            public sbyte szIP13;
            public sbyte szIP14;
            public sbyte szIP15;

            public sbyte SubnetMask0;
            public sbyte SubnetMask1;
            public sbyte SubnetMask2;
            public sbyte SubnetMask3;
            public sbyte SubnetMask4;
            public sbyte SubnetMask5;
            public sbyte SubnetMask6;
            public sbyte SubnetMask7;
            public sbyte SubnetMask8;
            public sbyte SubnetMask9;
            public sbyte SubnetMask10;
            public sbyte SubnetMask11;
            public sbyte SubnetMask12;
            public sbyte SubnetMask13;
            public sbyte SubnetMask14;
            public sbyte SubnetMask15;
            public sbyte Gateway0;
            public sbyte Gateway1;
            public sbyte Gateway2;
            public sbyte Gateway3;
            public sbyte Gateway4;
            public sbyte Gateway5;
            public sbyte Gateway6;
            public sbyte Gateway7;
            public sbyte Gateway8;
            public sbyte Gateway9;
            public sbyte Gateway10;
            public sbyte Gateway11;
            public sbyte Gateway12;
            public sbyte Gateway13;
            public sbyte Gateway14;
            public sbyte Gateway15;
            /// <summary>
            /// The MAC block is 20 bytes, four more than each address block before it; adding or
            /// removing a member here shifts both port fields.
            /// </summary>
            public sbyte MAC0;
            public sbyte MAC1;
            public sbyte MAC2;
            public sbyte MAC3;
            public sbyte MAC4;
            public sbyte MAC5;
            public sbyte MAC6;
            public sbyte MAC7;
            public sbyte MAC8;
            public sbyte MAC9;
            public sbyte MAC10;
            public sbyte MAC11;
            public sbyte MAC12;
            public sbyte MAC13;
            public sbyte MAC14;
            public sbyte MAC15;
            public sbyte MAC16;
            public sbyte MAC17;
            public sbyte MAC18;
            public sbyte MAC19;
            /// <summary>
            /// The 68 bytes of sbyte fields before this int are a multiple of 4, so default
            /// alignment adds no padding: lTCPPort sits at offset 68, lHTTPPort at 72, and the
            /// struct is 76 bytes.
            /// </summary>
            public int lTCPPort;    //端口
            public int lHTTPPort;   //http端口
        }

        //AD
        public struct RTU6XXX_ADCHANNEL_ARRAY
        {
            /// <summary>
            /// One byte per channel, eight channels, 8 bytes with no padding.
            /// </summary>
            public byte bChannel0;      //AD0
            public byte bChannel1;      //AD1
            public byte bChannel2;      //AD2
            public byte bChannel3;      //AD3
            public byte bChannel4;      //AD4
            public byte bChannel5;      //AD5
            public byte bChannel6;      //AD6
            public byte bChannel7;      //AD7
        }

        //模块功能结构
        public struct RTU6XXX_CAPABILITY
        {
            /// <summary>
            /// Six ints, 24 bytes. RTU6XXX_GetDevCapability and RTU6XXX_SetDevCapability both take
            /// it by ref, so even the set call hands over the address of the caller's struct.
            /// </summary>
            public int lAI;    //AD通道数
            public int lAO;    //DA通道数
            public int lDI;    //DI通道数
            public int lDO;    //DO通道数
            public int lCNT;   //计数器通道数
            public int lRTC;   //RTC实时时钟(1或0)
        }

        //模块信息结构
        public struct RTU6XXX_MODULEINFO
        {

            /// <summary>
            /// Eight sbyte members, 8 bytes in all: two for the model name followed by six for
            /// version data. RTU6XXX_GetVerInfo fills it through ref.
            /// </summary>
            public sbyte strModuleName0;            //模块型号	
            public sbyte strModuleName1;            //模块型号
            public sbyte strVerInfo0;	           //版本号仅提供寄存器地址0x02	
            public sbyte strVerInfo1;	           //版本号仅提供寄存器地址0x03
            public sbyte strVerInfo2;	           //版本号仅提供寄存器地址0x02
            public sbyte strVerInfo3;	           //版本号仅提供寄存器地址0x03					
            public sbyte strVerInfo4;	           //版本号仅提供寄存器地址0x02
            public sbyte strVerInfo5;	           //版本号仅提供寄存器地址0x03
        }

        //DI结构
        public struct RTU6XXX_PARA_DI
        {
            /// <summary>
            /// One byte per channel, 16 bytes, the same one-byte-per-channel shape as the byte[]
            /// passed to RTU6XXX_GetDeviceDI.
            /// </summary>
            public byte DI0;            // DI0开关状态
            public byte DI1;            // DI1开关状态
            public byte DI2;            // DI2开关状态
            public byte DI3;            // DI3开关状态
            public byte DI4;            // DI4开关状态
            public byte DI5;            // DI5开关状态
            public byte DI6;            // DI6开关状态
            public byte DI7;            // DI7开关状态
            public byte DI8;            // DI8开关状态
            public byte DI9;            // DI9开关状态
            public byte DI10;           // DI10开关状态
            public byte DI11;           // DI11开关状态
            public byte DI12;           // DI12开关状态
            public byte DI13;           // DI13开关状态
            public byte DI14;           // DI14开关状态
            public byte DI15;           // DI15开关状态
        }

        //DO结构
        public struct RTU6XXX_PARA_DO
        {
            public byte DO0;            // DO0开关状态
            public byte DO1;            // DO1开关状态
            public byte DO2;            // DO2开关状态
            public byte DO3;            // DO3开关状态
            public byte DO4;            // DO4开关状态
            public byte DO5;            // DO5开关状态
            public byte DO6;            // DO6开关状态
            public byte DO7;            // DO7开关状态
            public byte DO8;            // DO8开关状态
            public byte DO9;            // DO9开关状态
            public byte DO10;           // DO10开关状态
            public byte DO11;           // DO11开关状态
            public byte DO12;           // DO12开关状态
            public byte DO13;           // DO13开关状态
            public byte DO14;           // DO14开关状态
            public byte DO15;           // DO15开关状态
        }

        //时间结构
        public struct RTU6XXX_TIME
        {
            /// <summary>
            /// Seven ints, 28 bytes, in year-to-second order with lWeek between lDay and lHour.
            /// RTU6XXX_GetTime and RTU6XXX_SetTime both pass it by ref.
            /// </summary>
            public int lYear;       // 年
            public int lMonth;      // 月	
            public int lDay;        // 日	
            public int lWeek;       // 星期
            public int lHour;       // 时
            public int lMinute;     // 分	
            public int lSecond;     // 秒
        }

        //串口
        [DllImport("RTU6XXX_32.dll")]
        public static extern IntPtr RTU6XXX_CreateCOM(int lPortNum);  // 创建串口硬件类C语言句柄
        /// <summary>
        /// The handle is a plain IntPtr rather than a SafeHandle, so nothing releases it
        /// automatically; each RTU6XXX_CreateCOM result needs one RTU6XXX_ReleaseCOM.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_InitCOM(IntPtr hDevice, int lBaud, int bCheck, int lTimeOut);  // 初始串口硬件类
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_ReleaseCOM(IntPtr hDevice);        // 释放申请的串口硬件类用的资源
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetDevInfoCOM(IntPtr hDevice, ref RTU6XXX_DEVICE_INFO pInfo, int lDeviceID);  /* 设备的信息(设备ID，波特率，奇偶校验)	串口*/
        /// <summary>
        /// Unlike the get call above, this struct goes by value: the marshaler copies it, so
        /// nothing the native side writes into it reaches the caller.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetDevInfoCOM(IntPtr hDevice, RTU6XXX_DEVICE_INFO Info, int lDeviceID);       //设备的信息
        //以太网
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SearchDevice(string szIP, int lPort, ref int plCount, int lSendTimeout, int lRcvTimeout);   // 搜索网络设备
        /// <summary>
        /// As with RTU6XXX_SearchDevice above, szIP is marshaled as a null-terminated ANSI copy.
        /// The returned handle belongs with RTU6XXX_ReleaseENet, not RTU6XXX_ReleaseCOM.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern IntPtr RTU6XXX_CreateENet(string szIP, int lPort, int lSendTimeout, int lRcvTimeout);    //  创建以太网硬件类C语言句柄
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_ReleaseENet(IntPtr hDevice);		// 释放设备 
        /// <summary>
        /// Like the other Ethernet-only calls, it takes no lDeviceID; all network settings travel
        /// in one 76-byte DEVICE_NET_INFO passed by ref.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetENetworkConfig(IntPtr hDevice, ref DEVICE_NET_INFO pNetInfo);  // 得到网络配置
        /// <summary>
        /// Because the struct is blittable and passed by ref, its address is handed over rather
        /// than a copy.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetENetworkConfig(IntPtr hDevice, ref DEVICE_NET_INFO NetInfo);   // 设置网络配置
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetVerInfo(IntPtr hDevice, ref RTU6XXX_MODULEINFO pModuleInfo, int lDeviceID);   // 得到版本信息
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetDevCapability(IntPtr hDevice, ref RTU6XXX_CAPABILITY pCapability, int lDeviceID);  // 得到设备功能信息
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetDevCapability(IntPtr hDevice, ref RTU6XXX_CAPABILITY pCapability, int lDeviceID);  // 设置设备功能信息
        //AD
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_ReadDeviceAD(IntPtr hDevice, float[] lpADBuffer, int lFirstChannel, int lLastChannel, int lDeviceID);   // 读设备AD电压值
        /// <summary>
        /// Blittable arrays, such as these int[] and the float[] of RTU6XXX_ReadDeviceAD, are
        /// pinned and passed as a pointer with no length. The native side learns their extent only
        /// from lFirstChannel and lLastChannel, so each array needs an entry for every channel in
        /// that span, for example four entries for channels 2 through 5.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetModeAD(IntPtr hDevice, int[] lADRange, int[] lADGrounding, int lFirstChannel, int lLastChannel, int lDeviceID);  // 得到AD接地特性、输入范围
        /// <summary>
        /// The two arrays are parallel. lADRange holds range codes such as RTU6XXX_VOLT_N5_P5, and
        /// lADGrounding holds RTU6XXX_GNDMODE_SE or RTU6XXX_GNDMODE_DI for the same channel at the
        /// same index.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetModeAD(IntPtr hDevice, int[] lADRange, int[] lADGrounding, int lFirstChannel, int lLastChannel, int lDeviceID);  // 设置AD接地特性、输入范围
        //DA
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetDeviceDA(IntPtr hDevice, ref float fpDAValue, int lChannel, int lDeviceID);   // 获取设备DA输出值 
        /// <summary>
        /// The DA read and write calls address one channel each. The getter returns its value
        /// through ref fpDAValue, while this call passes the value by copy.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_WriteDeviceDA(IntPtr hDevice, float fDAData, int lChannel, int lDeviceID);   // 写设备DA输出值
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetRangeDA(IntPtr hDevice, ref int lDARange, int lFirstChannel, int lLastChannel, int lDeviceID);    // 获取设备DA输出类型
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetRangeDA(IntPtr hDevice, ref int lDARange, int lFirstChannel, int lLastChannel, int lDeviceID);    // 设置设备DA输出类型
        //DI
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetDeviceDI(IntPtr hDevice, byte[] byDIStatus, int lFirstChannel, int lLastChannel, int lDeviceID);    // 获取设备DI
        //DO
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetDeviceDO(IntPtr hDevice, byte[] byDOSts, int lFirstChannel, int lLastChannel, int lDeviceID);   // 获取设备DO
        /// <summary>
        /// The DO get and set calls share one signature: a byte[] with one byte per channel. The
        /// array is pinned, so values written during RTU6XXX_GetDeviceDO land directly in the
        /// caller's array.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetDeviceDO(IntPtr hDevice, byte[] byDOSts, int lFirstChannel, int lLastChannel, int lDeviceID);    // 设置设备DO
        //RTC
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetTime(IntPtr hDevice, ref RTU6XXX_TIME pTime, int lDeviceID); // 获取设备时间
        /// <summary>
        /// Time, temperature and humidity come back through ref parameters, and RTU6XXX_GetLastErr
        /// returns its code directly. The IP helpers take no handle. RTU6XXX_LoadIPAddress writes
        /// into a StringBuilder whose capacity the caller must set first, because the marshaler
        /// sizes the native buffer from it. For the BYTE calls, pass ref buffer[0] with an llength
        /// no larger than the array.
        /// </summary>
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SetTime(IntPtr hDevice, ref RTU6XXX_TIME pTime, int lDeviceID); // 设置设备时间
        //环境温度
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetEvrmTmpt(IntPtr hDevice, ref int lpEvrmTmpt, int lDeviceID);
        //环境湿度
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetEvrmHum(IntPtr hDevice, ref int lpEvrmHum, int lDeviceID);
        /*错误信息*/
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_GetLastErr(IntPtr hDevice, int lDeviceID);
        //保存IP
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_SaveIPAddress(string szIP);     // 保存搜索到的IP地址
        //读取IP
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_LoadIPAddress(System.Text.StringBuilder szIP);   // 读取保存的IP地址
        //以太网专用读写
        //以太网设备的数据输出函数		
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_WriteDeviceBYTE(IntPtr hDevice, ref byte byWriteBuf, int llength, int timeout);
        //以太网设备的数据输入函数
        [DllImport("RTU6XXX_32.dll")]
        public static extern int RTU6XXX_ReadDeviceBYTE(IntPtr hDevice, ref byte byReadBuf, int llength, int timeout);
    }

}
