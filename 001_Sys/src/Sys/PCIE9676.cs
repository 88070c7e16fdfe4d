using System;
using System.Runtime.InteropServices;

namespace Sys
{
	/// <summary>
	/// This class can operate PCIE9676 device.
	/// </summary>
	public class PCIE9676 
	{
		/// <summary>AD sequence mode</summary>
		public const int	PCIE9676_ADMODE_SEQUENCE	=0;
		/// <summary>AD group sampling mode</summary>
		public const int	PCIE9676_ADMODE_GROUP		=1;
		/// <summary>input range-10V~10V</summary>
		public const int	PCIE9676_INPUT_N10000_P10000mV	=0;
		/// <summary>input range-5V~5V</summary>
		public const int	PCIE9676_INPUT_N5000_P5000mV	=1;
		/// <summary>input range-2.5V~2.5V</summary>
		public const int	PCIE9676_INPUT_N2500_P2500mV	=2;
		/// <summary>input range 0V~10V</summary>
		public const int	PCIE9676_INPUT_0_P10000mV  		=3;
		/// <summary>input range 0V~5V</summary>
		public const int	PCIE9676_INPUT_0_P5000mV   		=4;
		/// <summary>gains is 1</summary>
		public const int	PCIE9676_GAINS_1MULT		=0;
		/// <summary>gains is 2</summary>
		public const int	PCIE9676_GAINS_2MULT		=1;
		/// <summary>gains is 5</summary>
		public const int	PCIE9676_GAINS_5MULT		=2;
		/// <summary>gains is 10</summary>
		public const int	PCIE9676_GAINS_10MULT		=3;
		/// <summary>software trigger</summary>
		public const int	PCIE9676_TRIGMODE_SOFT		=0;
		/// <summary>poster trigger</summary>
		public const int	PCIE9676_TRIGMODE_POST		=1;
		/// <summary>ATR trigger source(ExtA/D/Trig/STOP)</summary>
		public const int	PCIE9676_TRIGSRC_ATR		=0;
		/// <summary>DTR trigger source(ExtD/Trig)</summary>
		public const int	PCIE9676_TRIGSRC_DTR		=1;
		/// <summary>edge trigger</summary>
		public const int	PCIE9676_TRIGTYPE_EDGE		=0;
		/// <summary>pulse trigger</summary>
		public const int	PCIE9676_TRIGTYPE_PULSE		=1;
		/// <summary>negative trigger</summary>
		public const int	PCIE9676_TRIGDIR_NEGATIVE	=0;
		/// <summary>positive trigger</summary>
		public const int	PCIE9676_TRIGDIR_POSITIVE	=1;
		/// <summary>positive and negative trigger</summary>
		public const int	PCIE9676_TRIGDIR_POSIT_NEGAT =2;
		/// <summary>clock input</summary>
		public const int	PCIE9676_CLOCKSRC_IN		=0;
		/// <summary>clock output</summary>
		public const int	PCIE9676_CLOCKSRC_OUT		=1;
		/// <summary>disable clock output from sync connector</summary>
		public const int	PCIE9676_CLOCKOUT_DISABLE	=0;
		/// <summary>enable clock output from sync connector</summary>
		public const int	PCIE9676_CLOCKOUT_ENABLE	=1;
		/// <summary>single ended grounding mode</summary>
		public const int	PCIE9676_GNDMODE_SE			=0;
		/// <summary>differential grounding mode</summary>
		public const int	PCIE9676_GNDMODE_DI			=1;

		/// <summary>DA software trigger</summary>
		public const int	PCIE9676_TRIGSRCDA_SOFT		=0;
		/// <summary>DA digital port trigger</summary>
		public const int	PCIE9676_TRIGSRCDA_DTR		=1;
		/// <summary>DA negative trigger</summary>
		public const int	PCIE9676_TRIGDIRDA_NEGATIVE	=0;
		/// <summary>DA positive trigger</summary>
		public const int	PCIE9676_TRIGDIRDA_POSITIVE	=1;
		/// <summary>DA positive and negative trigger</summary>
		public const int	PCIE9676_TRIGDIRDA_POSIT_NEGAT =2;
		/// <summary>internal clock</summary>
		public const int	PCIE9676_CLOCKSRCDA_IN		=0;
		/// <summary>external clock</summary>
		public const int	PCIE9676_CLOCKSRCDA_OUT		=1;

		/// <summary>output pange 0V~5V</summary>
		public const int	PCIE9676_OUTPUT_0_P5000mV		=0;
		/// <summary>output pange 0V~10V</summary>
		public const int	PCIE9676_OUTPUT_0_P10000mV		=1;
		/// <summary>output pange -5V~5V</summary>
		public const int	PCIE9676_OUTPUT_N5000_P5000mV	=2;
		/// <summary>output pange -10V~10V</summary>
		public const int	PCIE9676_OUTPUT_N10000_P10000mV =3;

		/// <summary>counter 's gate,sould be positve</summary>
		public const int	PCIE9676_GATEMODE_POSITIVE_0	=0;
		/// <summary>counter's clock rise edge,start count</summary>
		public const int	PCIE9676_GATEMODE_RISING_1		=1;
		/// <summary>counter 's gate is positive or negative</summary>
		public const int	PCIE9676_GATEMODE_POSITIVE_2	=2;
		/// <summary>counter's gate is positive</summary>
		public const int	PCIE9676_GATEMODE_POSITIVE_3	=3;
		/// <summary>counter's gate is positive or negative</summary>
		public const int	PCIE9676_GATEMODE_POSITIVE_4	=4;
		/// <summary>counter's gate is positive or negative</summary>
		public const int	PCIE9676_GATEMODE_RISING_5		=5;

		/// <summary>FIFO length 1024x8 bits,IDT7202</summary>
		public const int	FIFO_IDT7202_LENGTH		=(1024);
		/// <summary>FIFO length 2048x8 bits,IDT7203</summary>
		public const int	FIFO_IDT7203_LENGTH		=(2048);
		/// <summary>FIFO length 4096x8 bits,IDT7204</summary>
		public const int	FIFO_IDT7204_LENGTH		=(4096);
		/// <summary>FIFO  length 8192x8 bits,IDT7205</summary>
		public const int	FIFO_IDT7205_LENGTH		=(8192);
		/// <summary>FIFO length 16384x8 bits,IDT7206</summary>
		public const int	FIFO_IDT7206_LENGTH		=(16384);
		/// <summary>FIFO length 32768x8 bits,IDT7207</summary>
		public const int	FIFO_IDT7207_LENGTH		=(32768);


		/// <summary>PCIE9676 AD structure</summary>
		[StructLayout(LayoutKind.Sequential,CharSet=CharSet.Auto)]
		public struct PCIE9676_PARA_AD
		{
			/// <summary>AD sampling mode(0:sequence;1:group).</summary>
			public int ADMode;
			/// <summary>the first AD channel </summary>
			public int FirstChannel;
			/// <summary>the last AD channel  </summary>
			public int LastChannel;
			/// <summary>AD sampling rate</summary> 
			public int Frequency;
			/// <summary>AD input range(0:input -10V~10V;1:input -5V~5V;2:input -2.5V~2.5V;3:0-10V;4:0-5V)</summary>
			public int InputRange;
			/// <summary>Sampling interval</summary>
			public int GroupInterval; 
			/// <summary>to sample times repeated</summary>
			public int LoopsOfGroup;  
			/// <summary>AD gains(0:gains=1;1:gains=2;2:gains=5;3:gains=10)</summary>
			public int Gains;
			/// <summary>AD trigger mode(0:soft trigger;1:hard trigger)</summary>
			public int TriggerMode;
			/// <summary>AD trigger souce(0:ATR;1:DTR)</summary>
			public int TriggerSource;
			/// <summary>AD trigger type(0:edge trigger;1:pulse trigger)</summary>
			public int TriggerType;
			/// <summary>AD trigger directonize(0:negative;1:positive;2:positive and negative)</summary>
			public int TriggerDir;
			/// <summary>Clock source(0:clock input;1:clock output)</summary>
			public int ClockSource;
			/// <summary>enable clock output</summary>
			public int bClockOutput;
			/// <summary>grounding mode(0:single ended;1:differential)</summary>
			public int GroundingMode;
		};

		/// <summary>PCIE9676 DA structure</summary>
		[System.Runtime.InteropServices.StructLayout(LayoutKind.Sequential,CharSet=CharSet.Auto)] 
		public struct PCIE9676_PARA_DA
		{ 	
			/// <summary>DA output range(0: output range 0V~5V)</summary>
			public int	OutputRange;
			/// <summary>DA conversion rate</summary>
			public int	Frequency;
			/// <summary>DA trigger source(0:soft trigger;1:port trigger)</summary>
			public int	TriggerSource;
			/// <summary>DA trigger direction(0:negative trigger;1:positive trigger)</summary>
			public int	TriggerDir;
			/// <summary>clock source(0:internal clock;1:external clock)</summary>
			public int	ClockSource;
		};

		/// <summary>AD status</summary>
		[System.Runtime.InteropServices.StructLayout(LayoutKind.Sequential,CharSet=CharSet.Auto)] 
		public struct PCIE9676_STATUS_AD
		{
			/// <summary>the buffer is not empty</summary>
			public int bNotEmpty;
			/// <summary>the buffer is half</summary>
			public int bHalf;
			/// <summary>the buffer is overflow</summary>
			public int bOverflow; 
		};

		/// <summary>DA structure</summary>
		[System.Runtime.InteropServices.StructLayout(LayoutKind.Sequential,CharSet=CharSet.Auto)] 
		public struct PCIE9676_STATUS_DA
		{
			/// <summary>the buffer is not empty</summary>
			public int bNotEmpty;
			/// <summary>the buffer is half empty</summary>
			public int bHalf;
			/// <summary>the buffer is overflow</summary>
			public int bOverflow;
		};

		/// <summary>DMA mode status structure</summary>
		[System.Runtime.InteropServices.StructLayout(LayoutKind.Sequential,CharSet=CharSet.Auto)] 
		public struct PCIE9676_STATUS_DMA
		{
			/// <summary>current segment ID</summary>
			public int iCurSegmentID;
			/// <summary>segment 0 status</summary>
			public int bSegmentSts0;
			/// <summary>segment 1 status</summary>
			public int bSegmentSts1;
			/// <summary>segment 2 status</summary>
			public int bSegmentSts2;
			/// <summary>segment 3 status</summary>
			public int bSegmentSts3;
			/// <summary>segment 4 status</summary>
			public int bSegmentSts4;
			/// <summary>segment 5 status</summary>
			public int bSegmentSts5;
			/// <summary>segment 6 status</summary>
			public int bSegmentSts6;
			/// <summary>segment 7 status</summary>
			public int bSegmentSts7;
			/// <summary>segment 8 status</summary>
			public int bSegmentSts8;
			/// <summary>segment 9 status</summary>
			public int bSegmentSts9;
			/// <summary>segment 10 status</summary>
			public int bSegmentSts10;
			/// <summary>segment 11 status</summary>
			public int bSegmentSts11;
			/// <summary>segment 12 status</summary>
			public int bSegmentSts12;
			/// <summary>segment 13 status</summary>
			public int bSegmentSts13;
			/// <summary>segment 14 status</summary>
			public int bSegmentSts14;
			/// <summary>segment 15 status</summary>
			public int bSegmentSts15;
			/// <summary>segment 16 status</summary>
			public int bSegmentSts16;
			/// <summary>segment 17 status</summary>
			public int bSegmentSts17;
			/// <summary>segment 18 status</summary>
			public int bSegmentSts18;
			/// <summary>segment 19 status</summary>
			public int bSegmentSts19;
			/// <summary>segment 20 status</summary>
			public int bSegmentSts20;
			/// <summary>segment 21 status</summary>
			public int bSegmentSts21;
			/// <summary>segment 22 status</summary>
			public int bSegmentSts22;
			/// <summary>segment 23 status</summary>
			public int bSegmentSts23;
			/// <summary>segment 24 status</summary>
			public int bSegmentSts24;
			/// <summary>segment 25 status</summary>
			public int bSegmentSts25;
			/// <summary>segment 26 status</summary>
			public int bSegmentSts26;
			/// <summary>segment 27 status</summary>
			public int bSegmentSts27;
			/// <summary>segment 28 status</summary>
			public int bSegmentSts28;
			/// <summary>segment 29 status</summary>
			public int bSegmentSts29;
			/// <summary>segment 30 status</summary>
			public int bSegmentSts30;
			/// <summary>segment 31 status</summary>
			public int bSegmentSts31;
			/// <summary>segment 32 status</summary>
			public int bSegmentSts32;
			/// <summary>segment 33 status</summary>
			public int bSegmentSts33;
			/// <summary>segment 34 status</summary>
			public int bSegmentSts34;
			/// <summary>segment 35 status</summary>
			public int bSegmentSts35;
			/// <summary>segment 36 status</summary>
			public int bSegmentSts36;
			/// <summary>segment 37 status</summary>
			public int bSegmentSts37;
			/// <summary>segment 38 status</summary>
			public int bSegmentSts38;
			/// <summary>segment 39 status</summary>
			public int bSegmentSts39;
			/// <summary>segment 40 status</summary>
			public int bSegmentSts40;
			/// <summary>segment 41 status</summary>
			public int bSegmentSts41;
			/// <summary>segment 42 status</summary>
			public int bSegmentSts42;
			/// <summary>segment 43 status</summary>
			public int bSegmentSts43;
			/// <summary>segment 44 status</summary>
			public int bSegmentSts44;
			/// <summary>segment 45 status</summary>
			public int bSegmentSts45;
			/// <summary>segment 46 status</summary>
			public int bSegmentSts46;
			/// <summary>segment 47 status</summary>
			public int bSegmentSts47;
			/// <summary>segment 48 status</summary>
			public int bSegmentSts48;
			/// <summary>segment 49 status</summary>
			public int bSegmentSts49;
			/// <summary>segment 50 status</summary>
			public int bSegmentSts50;
			/// <summary>segment 51 status</summary>
			public int bSegmentSts51;
			/// <summary>segment 52 status</summary>
			public int bSegmentSts52;
			/// <summary>segment 53 status</summary>
			public int bSegmentSts53;
			/// <summary>segment 54 status</summary>
			public int bSegmentSts54;
			/// <summary>segment 55 status</summary>
			public int bSegmentSts55;
			/// <summary>segment 56 status</summary>
			public int bSegmentSts56;
			/// <summary>segment 57 status</summary>
			public int bSegmentSts57;
			/// <summary>segment 58 status</summary>
			public int bSegmentSts58;
			/// <summary>segment 59 status</summary>
			public int bSegmentSts59;
			/// <summary>segment 60 status</summary>
			public int bSegmentSts60;
			/// <summary>segment 61 status</summary>
			public int bSegmentSts61;
			/// <summary>segment 62 status</summary>
			public int bSegmentSts62;
			/// <summary>segment 63 status</summary>
			public int bSegmentSts63;
			/// <summary>the buffer is overflow</summary>
			public int bBufferOverflow; 
		};
		///<summary>Create A Device Handle.</summary>
		///<param name="DeviceID">The Device ID</param>
		/// <return> Notnal:The Device Handle</return>
		/// <return> Error:INVALID_HANDLE_VALUE</return>
		[DllImport("PCIE9676_32.DLL")]		
		public static extern IntPtr  PCIE9676_CreateDevice(int DeviceID);

		/// <summary>Get The Device Numbers</summary>
		/// <returns>Return The Device Numbers(Max Is 8)</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int    PCIE9676_GetDeviceCount(IntPtr hDevice);

		/// <summary>List All The Device Information</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ListDeviceDlg(IntPtr hDevice);

		///<summary>Release The Device Handle</summary> 
		///<returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReleaseDevice(IntPtr hDevice);

		/// <summary>Manual calibration of AD device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_ADCalibration(IntPtr hDevice);

		/// <summary> Initialize AD_PRO device </summary> 
		/// <param name="pADPara">Refer to PCIE9676_PARA_AD structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_InitDeviceProAD(IntPtr hDevice,ref PCIE9676_PARA_AD pADPara);

		/// <summary>Start AD_PRO device</summary>
		/// <param name="hDevice">handle of device</param>
		/// <return>Return 0</return>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StartDeviceProAD(IntPtr hDevice);

		/// <summary>Read data from device</summary>
		/// <param name="pADBuffer">memory pointer to receive data</param>
		/// <param name="nReadSizeWords">the sampling data size </param>
		/// <param name="nRetSizeWords">indicate return sampling data size </param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReadDeviceProAD_Npt(IntPtr hDevice,int[] pADBuffer,int nReadSizeWords,ref int nRetSizeWords);

		/// <summary>Get status of AD_PRO</summary>
		/// <param name="pADStatus">AD status parameters</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDevStatusProAD(IntPtr hDevice, ref PCIE9676_STATUS_AD pADStatus);

		/// <summary>Read 1024 data points from device</summary>
		/// <param name="pADBuffer">memory pointer to receive data</param>
		/// <param name="nReadSizeWords">the sampling data size</param>
		/// <param name="nRetSizeWords">indicate return sampling data size</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReadDeviceProAD_Half(IntPtr hDevice,int[] pADBuffer,int nReadSizeWords,ref int nRetSizeWords);

		/// <summary>Stop AD_PRO</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StopDeviceProAD(IntPtr hDevice);

		/// <summary>Release PRO device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReleaseDeviceProAD(IntPtr hDevice);

		/// <summary>Initialize AD_DMA device</summary>
		/// <param name="hDmaEvent">DMA mode event handle</param>
		/// <param name="ADBuffer">the address of the AD buffer queue, an int[,] that the caller keeps pinned until the DMA is released</param>
		/// <param name="nReadSizeWords">the AD data size</param>
		/// <param name="nSegmentCount">the segment count in the AD data</param>
		/// <param name="nSegmentSizeWords">the size of each segment</param>
		/// <param name="pADPara">refer to PCIE9676_PARA_AD structure</param>
		/// <returns>Return 0</returns>
		/// <remarks>
		///					DMA model AD data segment diagrams
		/// |---------nSegmentSizeWords-------|---------nSegmentSizeWords-------|--------nSegmentSizeWords--------|
		/// |-------------------------------nReadSizeWords-------------------------------------------------------------|
		/// </remarks>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_InitDeviceDmaAD(IntPtr hDevice,IntPtr hDmaEvent,IntPtr ADBuffer,int nReadSizeWords,
			int nSegmentCount,int nSegmentSizeWords,ref PCIE9676_PARA_AD pADPara);

		/// <summary>Start AD_DMA device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StartDeviceDmaAD(IntPtr hDevice);

		/// <summary>Get AD_DMA status</summary>
		/// <param name="pDMAStatus">refer to PCIE9676_STATUS_DMA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDevStatusDmaAD(IntPtr hDevice, ref PCIE9676_STATUS_DMA pDMAStatus);

		/// <summary>Release AD_DMA buffer space</summary>
		/// <param name="iClrBufferID">buffer space ID</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_SetDevStatusDmaAD(IntPtr hDevice,int iClrBufferID);

		/// <summary>Stop AD_DMA device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StopDeviceDmaAD(IntPtr hDevice);

		/// <summary>Release AD_DMA device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReleaseDeviceDmaAD(IntPtr hDevice);

		/// <summary>Save AD parameters in device</summary>
		/// <param name="pADPara">refer to PCIE9676_PARA_AD structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_SaveParaAD(IntPtr hDevice,ref PCIE9676_PARA_AD pADPara);

		/// <summary>Load AD parameters from device</summary>
		/// <param name="pADPara">refer to PCIE9676_PARA_AD structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_LoadParaAD(IntPtr hDevice,ref PCIE9676_PARA_AD pADPara);

		/// <summary>Reset AD parameters</summary>
		/// <param name="pADPara">refer to PCIE9676_PARA_AD structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ResetParaAD(IntPtr hDevice,ref PCIE9676_PARA_AD pADPara);



		/// <summary>Manual calibration of DA device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_StartCalibration(IntPtr hDevice);

		/// <summary>Get DA calibration</summary>
		/// <param name="OutputRange">DA output range</param>
		/// <param name="CalMode">calibration value</param>
		/// <param name="pCalData">DA calibration data</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_GetDACalibration(IntPtr hDevice,int OutputRange,int CalMode,ref int pCalData);

		/// <summary>Set DA calibration</summary>
		/// <param name="OutputRange">DA output range</param>
		/// <param name="CalMode">calibration value</param>
		/// <param name="CalData">DA calibration data</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_SetDACalibration(IntPtr hDevice,int OutputRange,int CalMode,int CalData);

		/// <summary>Stop the DA board to calibrate</summary>
		/// <returns>Return 0	</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_StopCalibration(IntPtr hDevice);

		/// <summary>Initialize DA_PRO device</summary>
		/// <param name="pDAPara">refer to PCIE9676_PARA_DA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_InitDeviceProDA(IntPtr hDevice,ref PCIE9676_PARA_DA pDAPara);

		/// <summary>Start DA_PRO device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StartDeviceProDA(IntPtr hDevice);

		/// <summary>Get DA_PRO device status</summary>
		/// <param name="pDAStatus">refer to PCIE9676_STATUS_DA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDevStatusProDA(IntPtr hDevice, ref PCIE9676_STATUS_DA pDAStatus);

		/// <summary>Write 1024 data points to DA FIFO buffers</summary>
		/// <param name="DABuffer">memory pointer to writedata to DA FIFO buffers</param>
		/// <param name="nWriteSizeWords">the output data size</param>
		/// <param name="nRetSizeWords">indicate output data size really</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_WriteDeviceProDA_Half(IntPtr hDevice,ushort[] DABuffer,int nWriteSizeWords,ref int nRetSizeWords);

		/// <summary>Stop DA_PRO device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_StopDeviceProDA(IntPtr hDevice);

		/// <summary>Release DA_PRO device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReleaseDeviceProDA(IntPtr hDevice);

		/// <summary>Write single data point</summary>
		/// <param name="ulDataCode">Output the value</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_WriteDeviceOneDA(IntPtr hDevice,uint ulDataCode);

		/// <summary>Save DA parameters in device</summary>
		/// <param name="pDAPara">refer to PCIE9676_PARA_DA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_SaveParaDA(IntPtr hDevice,ref PCIE9676_PARA_DA pDAPara);

		/// <summary>Load DA parameters from device</summary>
		/// <param name="pDAPara">refer to PCIE9676_PARA_DA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_LoadParaDA(IntPtr hDevice,ref PCIE9676_PARA_DA pDAPara);

		/// <summary>Reset  DA parameters</summary>
		/// <param name="pDAPara">refer to PCIE9676_PARA_DA structure</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ResetParaDA(IntPtr hDevice,ref PCIE9676_PARA_DA pDAPara);



		/// <summary>Read Digital Input port status</summary>
		/// <param name="bDISts">digital input port status</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDeviceDI(IntPtr hDevice,byte[] bDISts);

		/// <summary>Set Digital output port status</summary>
		/// <param name="bDOSts">value from digital output port</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_SetDeviceDO(IntPtr hDevice,byte[] bDOSts);

		/// <summary>Reset Digital output port status</summary>
		/// <param name="bDOSts">value from digital output port</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_RetDeviceDO(IntPtr hDevice,byte[] bDOSts);

		/// <summary>Set counter control</summary>
		/// <param name="ContrlMode">the counter control</param>
		/// <param name="CNTVal">count value to counter/timer </param>
		/// <param name="iCNTChannel">counter selection</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_SetDeviceCNT(IntPtr hDevice,uint ContrlMode,uint CNTVal,int iCNTChannel);
 
		/// <summary>Get counter vale</summary>
		/// <param name="pCNTVal">counter/timer value</param>
		/// <param name="iCNTChannel">counter selection</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDeviceCNT(IntPtr hDevice, ref uint pCNTVal,int iCNTChannel);

		/// <summary>Get In PCI IO LinearAddress</summary>
		/// <param name="pulPCIBar">The memory space of device</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_GetDeviceBar(IntPtr hDevice,IntPtr[] pulPCIBar);

		/// <summary>Write 8 bit number to device</summary>
		/// <param name="LinearAddr">the device memory pointer.to use PCIE9676_GetDeviceBar function get it</param>
		/// <param name="OffsetBytes">Address offset(bytes)</param>
		/// <param name="Value">8 bit number</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WriteRegisterByte(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes,  byte Value);

		/// <summary>Write 16 bit number to device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WriteRegisterWord(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes,  ushort Value);

		/// <summary>Write 32 bit number to device</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WriteRegisterULONG(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes,  uint Value);

		/// <summary>Read 8 bit number from device</summary>
		/// <param name="LinearAddr">the device memory pointer</param>
		/// <param name="OffsetBytes">Address offset(bytes）</param>
		/// <returns>Return the value read</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern byte  PCIE9676_ReadRegisterByte(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes);

		/// <summary>Read 16 bit number from device</summary>
		/// <returns>Return the value read</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern ushort PCIE9676_ReadRegisterWord(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes);

		/// <summary>Read 32 bit number from device</summary>
		/// <returns>Return the value read</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern uint  PCIE9676_ReadRegisterULONG(IntPtr hDevice, IntPtr LinearAddr, uint OffsetBytes);
		
		/// <summary>Write 8 bit number to IO port</summary>
		/// <param name="nPort">the device IO address,to use PCIE9676_GetDeviceBar function get it</param>
		/// <param name="Value">8 bit number</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WritePortByte(IntPtr hDevice, IntPtr nPort, byte Value);
		
		/// <summary>Write 16 bit number to IO port</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WritePortWord(IntPtr hDevice, IntPtr nPort, ushort Value);
		
		/// <summary>Write 32 bit number to IO port</summary>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int   PCIE9676_WritePortULONG(IntPtr hDevice, IntPtr nPort, uint Value);
		
		/// <summary>Read 8 bit number from IO port</summary>
		/// <param name="nPort">the device IO address</param>
		/// <returns>Return the value read</returns> 
		[DllImport("PCIE9676_32.DLL")]
		public static extern byte  PCIE9676_ReadPortByte(IntPtr hDevice, IntPtr nPort);
		
		/// <summary>Read 16 bit number from IO port</summary>
		/// <returns>Return the value read</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern ushort PCIE9676_ReadPortWord(IntPtr hDevice, IntPtr nPort);
		
		/// <summary>Read 32 bit number from IO port</summary>
		/// <returns>Return the value read</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern uint  PCIE9676_ReadPortULONG(IntPtr hDevice, IntPtr nPort);

		/// <summary>Create event object</summary>
		/// <returns>Return event object handle</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern IntPtr PCIE9676_CreateSystemEvent();

		/// <summary>Release event object</summary>
		/// <param name="hEvent">event object handle</param>
		/// <returns>Return 0</returns>
		[DllImport("PCIE9676_32.DLL")]
		public static extern int PCIE9676_ReleaseSystemEvent(IntPtr hEvent);		
	}
}
