/*
 * Declares managed bindings to the native PCIE9602_32.DLL library: integer selector codes for the
 * card settings, the structures exchanged with the library, and static extern entry points. An
 * IntPtr handle from PCIE9602_CreateDevice is the first argument to almost every other call, and
 * PCIE9602_ReleaseDevice takes it back. AD settings travel by reference in PCIE9602_PARA_AD into
 * the init, save, load and reset calls. Acquisition status comes back through PCIE9602_STATUS_AD
 * or PCIE9602_STATUS_DMA. The class keeps no state of its own; everything lives in the native
 * library behind the handle.
 */
using System;

namespace Sys
{
    public class PCIE9602
    {
        /// <summary>
        /// Values for PCIE9602_PARA_AD.ADMode; the struct comments tie sequence mode to
        /// FirstChannel/LastChannel and group mode to GroupInterval.
        /// </summary>
        public const int PCIE9602_ADMODE_SEQUENCE = 0;  	//连续采集对应的AD操作模式
        public const int PCIE9602_ADMODE_GROUP = 1;  	//分组采集对应的AD操作模式


        /// <summary>
        /// Selector codes for InputRange, not voltages: a ±5000mV range is sent as 1, never as
        /// 5000.
        /// </summary>
        public const int PCIE9602_INPUT_N10000_P10000mV = 0x00; 		//输入范围: -10000mV ~ +10000mV
        public const int PCIE9602_INPUT_N5000_P5000mV = 0x01; 		//输入范围: -5000mV ~ +5000mV
        public const int PCIE9602_INPUT_N2500_P2500mV = 0x02; 		//输入范围: -2500mV ~ +2500mV
        public const int PCIE9602_INPUT_0_P10000mV = 0x03; 		//输入范围: 0 ~ 10000mV
        public const int PCIE9602_INPUT_0_P5000mV = 0x04; 		//输入范围: 0 ~ 5000mV

        /// <summary>
        /// Gain codes are indices too, so a gain of 5 is sent as 2 and a gain of 10 as 3.
        /// </summary>
        public const int PCIE9602_GAINS_1MULT = 0x00; 		//增益倍乘1
        public const int PCIE9602_GAINS_2MULT = 0x01; 		//增益倍乘2
        public const int PCIE9602_GAINS_5MULT = 0x02; 		//增益倍乘5
        public const int PCIE9602_GAINS_10MULT = 0x03; 		//增益倍乘10

        /// <summary>
        /// Values for TriggerMode; with soft trigger the struct comments mark TriggerSource and
        /// TriggerType as having no effect.
        /// </summary>
        public const int PCIE9602_TRIGMODE_SOFT = 0x00; 	    //软件触发(无需外触发信号)
        public const int PCIE9602_TRIGMODE_POST = 0x01; 	    //后触发(需要外触发信号)

        public const int PCIE9602_TRIGSRC_ATR = 0x00; 	    //模拟触发(外触发信号为模拟信号)
        public const int PCIE9602_TRIGSRC_DTR = 0x01; 	    //数字触发(外触发信号为数字信号)

        public const int PCIE9602_TRIGTYPE_EDGE = 0x00; 	//边沿触发
        public const int PCIE9602_TRIGTYPE_PULSE = 0x01; 	//脉冲触发

        /// <summary>
        /// TriggerDir codes; the third option, 2, selects both polarities.
        /// </summary>
        public const int PCIE9602_TRIGDIR_NEGATIVE = 0x00; 	    //负极性
        public const int PCIE9602_TRIGDIR_POSITIVE = 0x01; 	    //正极性
        public const int PCIE9602_TRIGDIR_POSIT_NEGAT = 0x02; 	    //正负极性

        /// <summary>
        /// ClockSource codes; bClockOutput only counts with the on-board clock, code 0.
        /// </summary>
        public const int PCIE9602_CLOCKSRC_IN = 0x00; 	//采样时钟为板载时钟
        public const int PCIE9602_CLOCKSRC_OUT = 0x01; 	//采样时钟为外部时钟

        public const int PCIE9602_CLOCKOUT_DISABLE = 0x00; 	//采样时钟不输出
        public const int PCIE9602_CLOCKOUT_ENABLE = 0x01; 	//采样时钟输出

        /// <summary>
        /// Values for GroundingMode: 0 for single-ended wiring, 1 for differential.
        /// </summary>
        public const int PCIE9602_GNDMODE_SE = 0x00; 	//单端
        public const int PCIE9602_GNDMODE_DI = 0x01; 	//差分

        /// <summary>
        /// OutputRange codes for WriteDeviceDA and the DA calibration calls, numbered apart from
        /// the input codes: 0 here is 0~5000mV, while input code 0 is ±10000mV, so the two sets
        /// must not be mixed.
        /// </summary>
        public const int PCIE9602_OUTPUT_0_P5000mV = 0x00;     //输出范围: 0 ~ 5000mV
        public const int PCIE9602_OUTPUT_0_P10000mV = 0x01;     //输出范围: 0 ~ 10000mV
        public const int PCIE9602_OUTPUT_0_P10800mV = 0x02;     //输出范围: 0 ~ 10800mV
        public const int PCIE9602_OUTPUT_N5000_P5000mV = 0x03;     //输出范围: -5000mV ~ +5000mV
        public const int PCIE9602_OUTPUT_N10000_P10000mV = 0x04;     //输出范围: -10000mV ~ +10000mV
        public const int PCIE9602_OUTPUT_N10800_P10800mV = 0x05;     //输出范围: -10800mV ~ +10800mV

        /// <summary>
        /// FIFO depths, each twice the one before, from 1024 up to 32768.
        /// </summary>
        public const int FIFO_IDT7202_LENGTH = 1024;
        public const int FIFO_IDT7203_LENGTH = 2048;
        public const int FIFO_IDT7204_LENGTH = 4096;
        public const int FIFO_IDT7205_LENGTH = 8192;
        public const int FIFO_IDT7206_LENGTH = 16384;
        public const int FIFO_IDT7207_LENGTH = 32768;

        //AD操作参数结构体

        //按照DLL中结构体顺序，重新排列原来的参数，方便其他语言的调用
        public struct PCIE9602_PARA_AD
        {
            /// <summary>
            /// Fifteen int fields in declaration order; a C# struct is laid out sequentially by
            /// default, so the native side reads them as consecutive 32-bit values, and adding,
            /// removing or reordering a field shifts every later offset.
            /// </summary>
            public int ADMode;              //AD操作模式 0：连续采集;1:分组采集

            //老板卡遗留参数
            public int FirstChannel;       //仅当ADMode=0时有效 , AD通道的首通道 
            public int LastChannel;        //仅当ADMode=0时有效 , AD通道的末通道
            /// <summary>
            /// Passed as a plain int; any conversion into a clock setting happens on the native
            /// side.
            /// </summary>
            public int Frequency;           //仪器内部采样频率
            public int InputRange;           //输入范围

            //新增
            public int GroupInterval;       //仅当ADMode=1时有效 , 相邻分组的通道间隔
            public int LoopsOfGroup;         //以便后续可以灵活调整和扩展 , 等效FirstChannel ,LastChannel , 允许对不同通道
            public int Gains;                        //以便后续可以灵活调整和扩展 , 等效    FirstChannel=2
                                                                                    //等效       LastChannel=5
            //老板卡遗留参数
            public int TriggerMode;        //触发模式 0：软件触发;1:后触发
            public int TriggerSource;      //仅当TriggerMode=1时有效 , 触发源 0:模拟触发;1:数字触发
            public int TriggerType;        //仅当TriggerMode=1时有效 , 触发类型 0: 边沿触发;1: 脉冲触发
            public int TriggerDir;            //仅当TriggerSource=0时有效 , 触发方向 0：负极性;1: 正极性

            //新增
            public int ClockSource;          //采样时钟源 0:板载时钟;1:外部时钟
            public int bClockOutput;        //仅当ClockSource=0时有效 , 外部时钟输出
                                                            //0： 禁用;1：使用

            public int GroundingMode;      //电缆线接地方式 0： 单端;1：差分                        
        }


        //AD采集状态结构体
        public struct PCIE9602_STATUS_AD
        {
            /// <summary>
            /// Each flag is a whole int where zero means clear and any nonzero value means set, so
            /// test against 0 rather than 1.
            /// </summary>
            public int bNotEmpty;           //非空标志,0:Fifo空;非0:Fifo非空
            public int bHalf;                   //半满标志,0:Fifo未半满;非0:Fifo半满
            public int bOverflow;             //溢出标志,0:Fifo未溢出;非0:Fifo溢出
        }//非DMA方式

        //DMA状态结构体
        public struct PCIE9602_STATUS_DMA
        {
            /// <summary>
            /// Sixty-six ints in all: this ID, sixty-four per-segment flags and one overflow flag.
            /// The segments are separate named fields, not an array, so code picking a segment by
            /// number must map the index to the field itself.
            /// </summary>
            public int iCurSegmentID;       		//当前段ID
       
            public int bSegmentSts0;          	//段0传输状态
            public int bSegmentSts1;            //段1传输状态
            public int bSegmentSts2;            //段2传输状态
            public int bSegmentSts3;            //段3传输状态
            public int bSegmentSts4;          	//段4传输状态
            public int bSegmentSts5;           	//段5传输状态
            public int bSegmentSts6;          	//段6传输状态
            public int bSegmentSts7;           	//段7传输状态
            public int bSegmentSts8;          	//段8传输状态
            public int bSegmentSts9;           	//段9传输状态
            public int bSegmentSts10;         	//段10传输状态
            public int bSegmentSts11;          //段11传输状态
            public int bSegmentSts12;        	//段12传输状态
            public int bSegmentSts13;       	//段13传输状态
            public int bSegmentSts14;      	//段14传输状态
            public int bSegmentSts15;    	//段15传输状态
            public int bSegmentSts16;    	//段16传输状态
            public int bSegmentSts17;         	//段17传输状态
            public int bSegmentSts18;    	//段18传输状态
            public int bSegmentSts19;      	//段19传输状态
            public int bSegmentSts20;     	//段20传输状态
            public int bSegmentSts21;      	//段21传输状态
            public int bSegmentSts22;      	//段22传输状态
            public int bSegmentSts23;      	//段23传输状态
            public int bSegmentSts24;     	//段24传输状态
            public int bSegmentSts25;     	//段25传输状态
            public int bSegmentSts26;    	//段26传输状态
            public int bSegmentSts27;    	//段27传输状态
            public int bSegmentSts28;    	//段28传输状态
            public int bSegmentSts29;   	//段29传输状态
            public int bSegmentSts30;     	//段30传输状态
            public int bSegmentSts31;      	//段31传输状态
            public int bSegmentSts32;     	//段32传输状态
            public int bSegmentSts33;      	//段33传输状态
            public int bSegmentSts34;   	//段34传输状态
            public int bSegmentSts35;     	//段35传输状态
            public int bSegmentSts36;      	//段36传输状态
            public int bSegmentSts37;      	//段37传输状态
            public int bSegmentSts38;      	//段38传输状态
            public int bSegmentSts39;      	//段39传输状态
            public int bSegmentSts40;     	//段40传输状态
            public int bSegmentSts41;      	//段41传输状态
            public int bSegmentSts42;     	//段42传输状态
            public int bSegmentSts43;    	//段43传输状态
            public int bSegmentSts44;      	//段44传输状态
            public int bSegmentSts45;     	//段45传输状态
            public int bSegmentSts46;     	//段46传输状态
            public int bSegmentSts47;     	//段47传输状态
            public int bSegmentSts48;      	//段48传输状态
            public int bSegmentSts49;     	//段49传输状态
            public int bSegmentSts50;      	//段50传输状态
            public int bSegmentSts51;      	//段51传输状态
            public int bSegmentSts52;     	//段52传输状态
            public int bSegmentSts53;   	//段53传输状态
            public int bSegmentSts54;   	//段54传输状态
            public int bSegmentSts55;   	//段55传输状态
            public int bSegmentSts56;    	//段56传输状态
            public int bSegmentSts57;   	//段57传输状态
            public int bSegmentSts58;      	//段58传输状态
            public int bSegmentSts59;   	//段59传输状态
            public int bSegmentSts60;     	//段60传输状态
            public int bSegmentSts61;  	//段61传输状态
            public int bSegmentSts62;      //段62传输状态
            public int bSegmentSts63;      //段63传输状态

            /// <summary>
            /// Comes after all sixty-four segment fields; moving it would change where the library
            /// writes this flag.
            /// </summary>
            public int bBufferOverflow;       		//采集缓冲区溢出状态
        }



        //卡引用
        //C库
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
       public static extern IntPtr PCIE9602_CreateDevice(int DeviceID);
        /// <summary>
        /// Takes a device handle rather than an index, unlike PCIE9602_CreateDevice, which takes a
        /// DeviceID.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDeviceCount(IntPtr hDevice);


        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ListDeviceDlg(IntPtr hDevice);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReleaseDevice(IntPtr hDevice);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ADCalibration(IntPtr hDevice);

        /// <summary>
        /// With ref, the struct is marshaled by address, so the library reads the caller's settings
        /// in place and any field it writes back lands in the caller's variable.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_InitDeviceProAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StartDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// The int array reaches the library as a bare pointer with no length, so nReadSizeWords is
        /// the only bound it gets; the count actually read comes back through nRetSizeWords.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReadDeviceProAD_Npt(IntPtr hDevice, int[] pADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        /// <summary>
        /// Fills the caller's PCIE9602_STATUS_AD in place through the ref argument.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDevStatusProAD(IntPtr hDevice, ref PCIE9602_STATUS_AD pADStatus);

        /// <summary>
        /// Same buffer contract as the _Npt read: a pointer, a requested word count and a returned
        /// word count.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReadDeviceProAD_Half(IntPtr hDevice, int[] pADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StopDeviceProAD(IntPtr hDevice);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReleaseDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// A rectangular array is one contiguous row-major block, so in an int[64,4096] element
        /// [1,0] sits 4096 ints after [0,0]. The event handle is the kind made by
        /// PCIE9602_CreateSystemEvent, and the settings struct goes by reference as in the non-DMA
        /// init.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, int[,] ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCIE9602_PARA_AD pADPara);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StartDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// Fills all sixty-six ints of PCIE9602_STATUS_DMA in one call; read iCurSegmentID and the
        /// segment flags from the same snapshot.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDevStatusDmaAD(IntPtr hDevice, ref PCIE9602_STATUS_DMA pDMAStatus);

        /// <summary>
        /// Takes a single int buffer ID by value, unlike the status read, which passes a whole
        /// struct.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StopDeviceDmaAD(IntPtr hDevice);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReleaseDeviceDmaAD(IntPtr hDevice);

        /// <summary>
        /// Save, Load and Reset share this signature; because the struct is passed by ref, Load and
        /// Reset can write into the caller's PCIE9602_PARA_AD.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_SaveParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_LoadParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ResetParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        /// <summary>
        /// OutputRange takes the PCIE9602_OUTPUT_* codes, and the sample travels as a signed 16-bit
        /// short.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WriteDeviceDA(IntPtr hDevice, int OutputRange, short nDAData, int nDAChannel);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StartCalibration(IntPtr hDevice);

        /// <summary>
        /// The value comes back through ref int pCalData, while the matching set call takes CalData
        /// by value.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDACalibration(IntPtr hDevice, int OutputRange, int CalMode, ref int pCalData, int nDAChannel);

        /// <summary>
        /// Shares the OutputRange, CalMode and nDAChannel arguments of the get call, so a value
        /// read there can be passed straight back here.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_SetDACalibration(IntPtr hDevice, int OutputRange, int CalMode, int CalData, int nDAChannel);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_StopCalibration(IntPtr hDevice);

        /// <summary>
        /// The byte array is passed as a pointer and pinned during the call, so values the library
        /// writes into it appear in the caller's array; it must already be large enough.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

        /// <summary>
        /// Set and Ret share this shape, a handle and a byte array with no length argument.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        /// <summary>
        /// The library writes one 32-bit value into the caller's UInt32 through the ref argument.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDeviceBar(IntPtr hDevice, ref UInt32 pulPCIBar);

        /// <summary>
        /// Both versions return through separate ref UInt32 arguments in the same call.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_GetDevVersion(IntPtr hDevice, ref UInt32 pulFmwVersion, ref UInt32 pulDriverVersion);

        /// <summary>
        /// The register address is LinearAddr plus OffsetBytes, the offset counted in bytes; the
        /// Byte, Word and ULONG variants write 8, 16 and 32 bits.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WriteRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, byte Value);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WriteRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt16 Value);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WriteRegisterULONG(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes, UInt32 Value);

        /// <summary>
        /// The register reads return the value itself, unlike most calls here, which return an int
        /// status.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern byte PCIE9602_ReadRegisterByte(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern UInt16 PCIE9602_ReadRegisterWord(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern UInt32 PCIE9602_ReadRegisterULONG(IntPtr hDevice, UInt32 LinearAddr, UInt32 OffsetBytes);

        /// <summary>
        /// Port access takes a single port number, with no base address and offset pair.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WritePortByte(IntPtr hDevice, UInt32 nPort, byte Value);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WritePortWord(IntPtr hDevice, UInt32 nPort, UInt16 Value);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_WritePortULONG(IntPtr hDevice, UInt32 nPort, UInt32 Value);

        /// <summary>
        /// Like the register reads, the port reads return the value directly, in widths of 8, 16
        /// and 32 bits.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern byte PCIE9602_ReadPortByte(IntPtr hDevice, UInt32 nPort);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern UInt16 PCIE9602_ReadPortWord(IntPtr hDevice, UInt32 nPort);

        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern UInt32 PCIE9602_ReadPortULONG(IntPtr hDevice, UInt32 nPort);
        //for DMA
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern IntPtr PCIE9602_CreateSystemEvent();

        /// <summary>
        /// Takes back a handle from PCIE9602_CreateSystemEvent, the same kind of handle passed as
        /// hDmaEvent to the DMA init.
        /// </summary>
        [System.Runtime.InteropServices.DllImport("PCIE9602_32.DLL")]
        public static extern int PCIE9602_ReleaseSystemEvent(IntPtr hEvent);
    }
}
