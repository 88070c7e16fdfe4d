// AGPRS1081_32

using System;
using System.Text;
using System.Runtime.InteropServices; //必须加入的DLL导入支持
namespace Sys
{
    /// <summary>
    /// Declares the entry points of AGPRS1081_32.DLL, with mode codes and two structs for sharing
    /// state with a worker thread. The mode constants 0 to 11 are the values that the receive calls
    /// write into lMode, and that sThreadData.SRFun switches on. The CONNECT_ALLOW and HEART_ALLOW
    /// codes are sent back through AGPRS1081_SendDataEx as replies. The range constants are
    /// separate codes and share the value 0 with AGPRS1081_CONNECT_REQUEST, so they should not be
    /// tested against a received mode. A caller of the unsafe SendDataEx and ReceiveDataEx
    /// overloads must itself be compiled with unsafe code enabled.
    /// </summary>
    public class AGPRS1081
    {
        // 无线以太网设备IO模块AGPRS1081的通讯函数类.

        /* ////// 函数参数同步标志定义 ///////


		* // 关于描述符隶属关系的介绍

			HANDLE hServer;     // 监听线程管理器

			HANDLE hClientDeivce[];	// 多个客户端

			// 操作源端客户端的流程为：

				1）创建服务器，获取服务器描述符hServer；

				2）（在监听线程里）创建“新建连接事件”同步对象；

				3）（在监听线程里）调用服务器描符函数AGPRS1081_WaitForNewClient开始监听，参数里有同步对象句柄；

				4）当有新的客户端连接，该函数会触发上述同步对象；

				5）监听线程获取该同步对象成功，则会再次调用函数，这次函数会生成新的客户端描符，会根据连接的客户端数目自动累计。

				6）操作端用该客户端描述符进行读、写操作。

			// 操作目标端客户端的流程为：

				a）创建服务器，获取服务器描述符 hServer；

				b）（在监听线程里）创建“新建连接事件”同步对象；

				c）（在监听线程里）调用服务器描符函数AGPRS1081_WaitForNewClient开始监听，参数里有同步对象句柄；

				d）如目标IP地址对应的目标客户端上线，且UDP端口和参数里的端口号一样，监听线程会触发以上同步对象；

				e）AGPRS1081线程获取该同步对象成功，则会再次调用函数，这次函数会生成新的客户端描符，会根据连接的客户端数目自动累计。

				f）操作端用该客户端描述符进行读、写操作。

			两种流程一样，生成一个新的客户端描符只有两条途径：

				1) 同步得到服务器描符的线程调用本函数，收到某个客户端的连接请求后，会触发“新建连接同步对象”，

				2) 监听该同步对象的线程得到同步，此时再次调用本函数，函数会返回一个新的客户端描符。

				3) 监听线程根据返回值判断，成功或失败。

				3）操作者使用新的客户端描符进行操作

			更新：2005-08-29.
		
		*/
        // 直接用下面的//#define号定义的模式只适用于C/C++直接使用

        // 请求连接
        public const int AGPRS1081_CONNECT_REQUEST = 0;

        // 连接允许
        public const int AGPRS1081_CONNECT_ALLOW = 1;

        // 申请心跳请求
        public const int AGPRS1081_HEART_REQUEST = 2;

        // 心跳允许
        public const int AGPRS1081_HEART_ALLOW = 3;

        // 用于读取数字总通道的模拟量值
        public const int AGPRS1081_READ_AD = 4;
        // 用于读取数字量输入值
        public const int AGPRS1081_READ_DI = 5;

        // 用于读取数字量输出值
        public const int AGPRS1081_READ_DO = 6;

        // 用于写数字量输出值
        public const int AGPRS1081_WRITE_DO = 7;
        // 用于写数字量输出值03指令
        public const int AGPRS1081_WRITE_DOOK = 8;

        // 用于读取模拟量输出值
        public const int AGPRS1081_READ_DA = 9;

        // 用于写模拟量输出值
        public const int AGPRS1081_WRITE_DA = 10;

        // 有客户端退出.
        public const int AGPRS1081_CLIENT_CLOSE = 11;



        // 设置电压量程.
        public const int AGPRS1081_RANGEV_NP10V = 0x00; // -10V~10v.

        // 设置电流量程.
        public const int AGPRS1081_RANGEC_N0MA_P20MA = 0x10; // -20~20MA


        // 创建服务器线程管理器函数，任意端口创建，进入监听状态.
        // 把返回的服务器管理器句柄hServer交给监听函数使用。
        // 得到服务器端的句柄后，通过该句柄可以获知是哪一个服务器。
        // 可创建多个服务器并得到多个服务器线程管理器句柄hServer，一个句柄唯一指向一个IP。

        // 创建服务器并监听,TCP Listen Server
        [DllImport("AGPRS1081_32.DLL")]
        public static extern IntPtr AGPRS1081_CreateServer
            (
            int lPort // UDP监听端口号.
            );


        // 释放开辟的局部资源,
        // 参数:hServer,是服务器管理器的句柄,由AGPRS1081_CreateServer得到.

        // !!如调用AGPRS1081_WaitForNewClient在退出程序或关闭监听线程时，
        //   必须AGPRS1081_ReleaseServer函数来终止该函数的监听。
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ReleaseServer
            (
            IntPtr hServer // 服务器线程管理器句柄.
            );



        // 每次新的客户端信号到来后，调用本函数.
        // 一个服务器只监听一个信号，
        // 但可指向多个IP地址，对每个IP地址身份确认后，返回该客户端的管理器句柄
        // 用该返回的管理器句柄做命令高速对象.

        // 如果lRet返回为0，则无客户端连接，除非返回-1表示成功，必须再次调用函数检查是否有新的客户端.

        // chIP返回的IP地址是刚才建立新连接或收到数据的客户端IP地址，里边有客户端的IP地址(和该客户端的端口号)
        // 并不是当前访问的客户端IP，现阶段不返回有关客户端信息.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern IntPtr AGPRS1081_GetNewClient
            (
            IntPtr hServer, // 服务器线程管理器.

            StringBuilder chIP // 返回客户端的IP字符串数组.
            );
            
        
        // 检测已接入的IO模块的数目.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_GetClientCount
            (
            IntPtr hServer, // 服务器线程管理器.
            ref int plCount // 已接入的IO模块的数目.
            );

        // 用客户端管理器向客户端发送数据.
        // 客户端IP存在当前管理器里.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_SendData
            (
            IntPtr hServer, // 客户端线程管理器.
            sbyte[] chIP, // IP地址 
            ref byte pdata,  // 数据指针.
            int len  // 数据长度.
            );

        // 用客户端管理器向客户端发送数据.
        // 客户端IP存在当前管理器里.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern unsafe int AGPRS1081_SendDataEx
            (
            IntPtr hServer,	// 客户端线程管理器.

            sbyte[] chIP,	// IP地址 

            int lMode, // 发送类型.

            void* pdata, // 模拟量输出设置.
            int lFirstChannel,	// 起始通道.
            int lLastChannel	// 截至通道.
            );



        // 用客户端管理器接收端返回的数据.
        // 客户端IP存在当前管理器里.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ReceiveData
            (
            IntPtr hServer, // 客户端线程管理器.

            sbyte[] chIP, // IP地址 

            ref byte pdata,  // 数据指针.
            int len  // 数据长度.
            );

        // 接收主站返回的数据，并返回数据类型和字符串.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern unsafe int AGPRS1081_ReceiveDataEx
            (
            IntPtr hServer,	// 客户端线程管理器.

            sbyte[] chIP,	// IP地址 

            ref int lpMode, // 接收到的类型.

            void* pData, // 安响应的数据类型填充结构.
            int lFirstChannel,	// 起始通道.
            int lLastChannel	// 截至通道.
            );
        // 接收主站返回的数据，并返回数据类型和字符串.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ReceiveDataCSharp
            (
            IntPtr hServer,	// 客户端线程管理器.

            sbyte[] chIP,	// IP地址 
            ref int lpMode, // 接收到的类型.

            float[] pfData, // 安响应的数据类型填充结构.
            byte[] pbyData,

            int lFirstChannel,	// 起始通道.
            int lLastChannel	// 截至通道.
            );


        // 读取和客户端对应的串号.

        // 用客户端管理器接收端返回的串号.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ReadClientIMEI
            (
            IntPtr hServer, // 客户端线程管理器.
            StringBuilder bIP, // IP地址
            StringBuilder bIMEI  // 串号.
            );


        // 删除用户的IP.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ClientDelete
            (
            IntPtr hServer, // 客户端线程管理器句柄.
            sbyte[] chIP // IP地址 
            );



        // 删除所有用户的IP.
        [DllImport("AGPRS1081_32.DLL")]
        public static extern int AGPRS1081_ClientDeleteAll
            (
            IntPtr hServer // 客户端线程管理器句柄.
            );



        // 当前已连接的客户端管理器，或包含IP地址的结构体.
        public struct DTU_CURRENT_CLIENT_INFO
        {
            /// <summary>
            /// Filled in by SRFun from AGPRS1081_GetNewClient once a connect request has been
            /// answered successfully; until then it holds IntPtr.Zero, the default for a new
            /// struct.
            /// </summary>
            public IntPtr hClientDevcie;			// 当前客户端描述符.

            /// <summary>
            /// Passed by ref to AGPRS1081_ReceiveDataCSharp, so the native call overwrites it on
            /// each receive, and SRFun then picks its case from it. A value outside the AGPRS1081_*
            /// mode codes falls to the default case and is ignored.
            /// </summary>
            public int	lMode;				// 模式.
            /// <summary>
            /// An array field, so copying the struct copies only the reference, and both copies
            /// then share one buffer; in a default-constructed struct it is null.
            /// </summary>
            public sbyte[] chIPAddr;			// 字符串类型IP地址.
            /// <summary>
            /// Also an array reference that stays null until it is allocated; SRFun reads the
            /// serial number into a StringBuilder instead.
            /// </summary>
            public sbyte[] chIMEI;				// 当前IPAddr[]对应的串号（默认不使用）.
            /// <summary>
            /// Together with lLastChannel, this forms an inclusive range that is passed unchanged
            /// to every send and receive call; SRFun takes last minus first plus one as the channel
            /// count.
            /// </summary>
            public int lFirstChannel;			// 起始采集通道编号（从0开始）
            /// <summary>
            /// Must not be less than lFirstChannel, or the channel count becomes zero or negative
            /// and the print loops in SRFun do nothing. For example, 0 and 7 give 8 channels.
            /// </summary>
            public int lLastChannel;			// 终止采集通道端编号（从0开始）
        };


        // 线程函数进行数据交换的结构.
        public struct THREAD_DATA
        {
            /// <summary>
            /// Used as the hServer argument of every native call in sThreadData, and released by
            /// Timer after its loop ends.
            /// </summary>
            public IntPtr hDevice;
            /// <summary>
            /// SRFun sets this to true only after the connect reply was sent and the serial number
            /// was read without a -1 result.
            /// </summary>
            public bool bClientOnline;
            /// <summary>
            /// Timer checks this before each receive; clearing it ends the loop, after which all
            /// clients are deleted and the handle is released.
            /// </summary>
            public bool bRun;
            /// <summary>
            /// Its mode and channel range feed both the receive call in Timer and the dispatch in
            /// SRFun.
            /// </summary>
            public DTU_CURRENT_CLIENT_INFO dtuClientInfo;
        };
    }
}
