using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Every member is a static constant or a DllImport stub into PCIE9602_64.DLL, so this class
    /// has no state. A 64-bit native DLL can only load into a 64-bit process; in a 32-bit process
    /// each call fails with BadImageFormatException.
    /// </summary>
    public class PCIE9602
    {
        //AD
        public const int PCIE9602_ADMODE_SEQUENCE = 0x00000000;			//Mode - sequence 
        public const int PCIE9602_ADMODE_GROUP = 0x00000001;			//Mode - group

        /// <summary>
        /// The InputRange codes run 0..4. The name gives the span in millivolts, so N10000_P10000mV
        /// is -10000 mV to +10000 mV.
        /// </summary>
        public const int PCIE9602_INPUT_N10000_P10000mV = 0x00000000;	//Input range -10V~+10V 
        public const int PCIE9602_INPUT_N5000_P5000mV = 0x00000001;		//Input range  -5V~ +5V
        public const int PCIE9602_INPUT_N2500_P2500mV = 0x00000002;		//Input range -2.5V~+2.5V
        public const int PCIE9602_INPUT_0_P10000mV = 0x00000003;		//Input range     0~+10V
        public const int PCIE9602_INPUT_0_P5000mV = 0x00000004;			//Input range     0~ +5V

        /// <summary>
        /// The Gains codes run 0..3 and are codes, not multipliers: code 3 selects a gain of 10.
        /// </summary>
        public const int PCIE9602_GAINS_1MULT = 0x00000000;				//Hardware gain -1
        public const int PCIE9602_GAINS_2MULT = 0x00000001;				//Hardware gain -2
        public const int PCIE9602_GAINS_5MULT = 0x00000002;				//Hardware gain -5
        public const int PCIE9602_GAINS_10MULT = 0x00000003;			//Hardware gain -10

        public const int PCIE9602_TRIGMODE_SOFT = 0x00000000;			//Trig mode - soft
        public const int PCIE9602_TRIGMODE_POST = 0x00000001;			//Trig mode - post

        public const int PCIE9602_TRIGSRC_ATR = 0x00000000;				//Trig source - ATR (J7/ATR)
        public const int PCIE9602_TRIGSRC_DTR = 0x00000001;				//Trig source - DTR (J8/DTR)

        public const int PCIE9602_TRIGTYPE_EDGE = 0x00000000;			//Trig type - level rising edge or failing edge
        public const int PCIE9602_TRIGTYPE_PULSE = 0x00000001;			//Trig type - pulse positive width or negative width

        /// <summary>
        /// TriggerDir codes run 0..2; code 2 applies only to pulse triggering, as its comment
        /// states.
        /// </summary>
        public const int PCIE9602_TRIGDIR_NEGATIVE = 0x00000000;		//Trig direction - rising edge or positive width
        public const int PCIE9602_TRIGDIR_POSITIVE = 0x00000001;		//Trig direction - failing edge or negative width
        public const int PCIE9602_TRIGDIR_POSIT_NEGAT = 0x00000002;		//Trig direction - pulse positive width & negative width

        public const int PCIE9602_CLOCKSRC_IN = 0x00000000;				//Clock source - internal 
        public const int PCIE9602_CLOCKSRC_OUT = 0x00000001;			//Clock source - external

        public const int PCIE9602_CLOCKOUT_DISABLE = 0x00000000;		//Clock output - disable
        public const int PCIE9602_CLOCKOUT_ENABLE = 0x00000001;			//Clock output - enable

        public const int PCIE9602_GNDMODE_SE = 0x00000000;          	//Ground mode - Single End
        public const int PCIE9602_GNDMODE_DI = 0x00000001;          	//Ground mode - Differential

        //DA
        public const int PCIE9602_OUTPUT_0_P5000mV = 0x00000000;       //Output range  0~+5V
        public const int PCIE9602_OUTPUT_0_P10000mV = 0x00000001;      //Output range  0~+10V
        public const int PCIE9602_OUTPUT_0_P10800mV = 0x00000002;      //Output range  0~+10.8V
        public const int PCIE9602_OUTPUT_N5000_P5000mV = 0x00000003;   //Output range -5V~+5V
        public const int PCIE9602_OUTPUT_N10000_P10000mV = 0x00000004; //Output range -10V~+10V
        public const int PCIE9602_OUTPUT_N10800_P10800mV = 0x00000005; //Output range -10.8V~+10.8V

        /// <summary>
        /// FIFO depths double at each step: 1024, 2048, 4096, 8192, 16384, 32768 (32 * 1024).
        /// </summary>
        public const int FIFO_IDT7202_LENGTH = 1024;
        public const int FIFO_IDT7203_LENGTH = 2 * 1024;
        public const int FIFO_IDT7204_LENGTH = 4 * 1024;
        public const int FIFO_IDT7205_LENGTH = 8 * 1024;
        public const int FIFO_IDT7206_LENGTH = 16 * 1024;
        public const int FIFO_IDT7207_LENGTH = 32 * 1024;

        /// <summary>
        /// Sequential layout with 15 ints (60 bytes). The order must match the native parameter
        /// struct exactly. Each field takes one of the code constants above, not a physical value;
        /// for example InputRange = 1 selects -5V~+5V.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9602_PARA_AD    //IO Parameters of AD device
        {
            public int ADMode;                  //AD mode
            public int FirstChannel;            //First channel selection in the mode of sequence
            public int LastChannel;             //Last channel selection in the mode of sequence
            public int Frequency;               //Acquisition Frequency (Hz) for all modes
            public int InputRange;              //Input range selection for all modes
            public int GroupInterval;			//Interval between the last point of previous group and the first point of current frequency in the mode of group
            public int LoopsOfGroup;			//Loops of group in the mode of group
            public int Gains;                   //Hardware gain for all modes
            public int TriggerMode;             //Trigger mode
            public int TriggerSource;           //Trigger source
            public int TriggerType;             //Trigger type
            public int TriggerDir;              //Trigger direction
            public int ClockSource;             //Clock source
            /// <summary>
            /// Int rather than bool to keep the field 4 bytes wide; pass PCIE9602_CLOCKOUT_DISABLE
            /// or PCIE9602_CLOCKOUT_ENABLE.
            /// </summary>
            public int bClockOutput;            //Clock output
            public int GroundingMode;           //Grounding mode
        };

        /// <summary>
        /// The flags are int rather than bool so each takes 4 bytes, like a native BOOL. Treat any
        /// nonzero value as set.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9602_STATUS_AD //Sampling status of AD device
        {
            public int bNotEmpty;           //Sampling Data is available
            public int bHalf;               //Half of samples is ready
            public int bOverflow;           //FIFO is overflow
        }

        /// <summary>
        /// Sequential layout makes the native side fill the fields in declaration order, one 4-byte
        /// int each: iCurSegmentID, then 64 segment flags, then bBufferOverflow. That is 66 ints,
        /// or 264 bytes. Removing, reordering or retyping any field shifts every field after it,
        /// including the overflow flag.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9602_STATUS_DMA //DMA status of AD device
        {
            /// <summary>
            /// Index of the current segment; with 64 flag fields it is expected in the range 0..63.
            /// </summary>
            public int iCurSegmentID;       //Current segment location index
            public int bSegmentSts0;        //status valid,nRetSegmentSts
            public int bSegmentSts1;        //status valid,nRetSegmentSts>>1
            public int bSegmentSts2;        //status valid,nRetSegmentSts>>2
            public int bSegmentSts3;        //status valid,nRetSegmentSts>>3
            public int bSegmentSts4;        //status valid,nRetSegmentSts>>4
            public int bSegmentSts5;        //status valid,nRetSegmentSts>>5
            public int bSegmentSts6;        //status valid,nRetSegmentSts>>6
            public int bSegmentSts7;        //status valid,nRetSegmentSts>>7
            public int bSegmentSts8;        //status valid,nRetSegmentSts>>8
            public int bSegmentSts9;        //status valid,nRetSegmentSts>>9
            public int bSegmentSts10;        //status valid,nRetSegmentSts>>10
            public int bSegmentSts11;        //status valid,nRetSegmentSts>>11
            public int bSegmentSts12;        //status valid,nRetSegmentSts>>12
            public int bSegmentSts13;        //status valid,nRetSegmentSts>>13
            public int bSegmentSts14;        //status valid,nRetSegmentSts>>14
            public int bSegmentSts15;        //status valid,nRetSegmentSts>>15
            public int bSegmentSts16;       //status valid,nRetSegmentSts>>16
            public int bSegmentSts17;        //status valid,nRetSegmentSts>>17
            public int bSegmentSts18;        //status valid,nRetSegmentSts>>18
            public int bSegmentSts19;        //status valid,nRetSegmentSts>>19
            public int bSegmentSts20;        //status valid,nRetSegmentSts>>20
            public int bSegmentSts21;        //status valid,nRetSegmentSts>>21
            public int bSegmentSts22;        //status valid,nRetSegmentSts>>22
            public int bSegmentSts23;        //status valid,nRetSegmentSts>>23
            public int bSegmentSts24;        //status valid,nRetSegmentSts>>24
            public int bSegmentSts25;        //status valid,nRetSegmentSts>>25
            public int bSegmentSts26;        //status valid,nRetSegmentSts>>26
            public int bSegmentSts27;        //status valid,nRetSegmentSts>>27
            public int bSegmentSts28;        //status valid,nRetSegmentSts>>28
            public int bSegmentSts29;        //status valid,nRetSegmentSts>>29
            public int bSegmentSts30;        //status valid,nRetSegmentSts>>30
            public int bSegmentSts31;        //status valid,nRetSegmentSts>>31
            public int bSegmentSts32;        //status valid,nRetSegmentSts>>32
            public int bSegmentSts33;        //status valid,nRetSegmentSts>>33
            public int bSegmentSts34;        //status valid,nRetSegmentSts>>34
            public int bSegmentSts35;        //status valid,nRetSegmentSts>>35
            public int bSegmentSts36;        //status valid,nRetSegmentSts>>36
            public int bSegmentSts37;        //status valid,nRetSegmentSts>>37
            public int bSegmentSts38;        //status valid,nRetSegmentSts>>38
            public int bSegmentSts39;        //status valid,nRetSegmentSts>>39
            public int bSegmentSts40;        //status valid,nRetSegmentSts>>40
            public int bSegmentSts41;        //status valid,nRetSegmentSts>>41
            public int bSegmentSts42;        //status valid,nRetSegmentSts>>42
            public int bSegmentSts43;        //status valid,nRetSegmentSts>>43
            public int bSegmentSts44;        //status valid,nRetSegmentSts>>44
            public int bSegmentSts45;        //status valid,nRetSegmentSts>>45
            public int bSegmentSts46;        //status valid,nRetSegmentSts>>46
            public int bSegmentSts47;        //status valid,nRetSegmentSts>>47
            public int bSegmentSts48;        //status valid,nRetSegmentSts>>48
            public int bSegmentSts49;        //status valid,nRetSegmentSts>>49
            public int bSegmentSts50;        //status valid,nRetSegmentSts>>50
            public int bSegmentSts51;        //status valid,nRetSegmentSts>>51
            public int bSegmentSts52;        //status valid,nRetSegmentSts>>52
            public int bSegmentSts53;        //status valid,nRetSegmentSts>>53
            public int bSegmentSts54;        //status valid,nRetSegmentSts>>54
            public int bSegmentSts55;        //status valid,nRetSegmentSts>>55
            public int bSegmentSts56;        //status valid,nRetSegmentSts>>56
            public int bSegmentSts57;        //status valid,nRetSegmentSts>>57
            public int bSegmentSts58;        //status valid,nRetSegmentSts>>58
            public int bSegmentSts59;        //status valid,nRetSegmentSts>>59
            public int bSegmentSts60;        //status valid,nRetSegmentSts>>60
            public int bSegmentSts61;        //status valid,nRetSegmentSts>>61
            public int bSegmentSts62;        //status valid,nRetSegmentSts>>62
            public int bSegmentSts63;        //status valid,nRetSegmentSts>>63

            /// <summary>
            /// This must stay last, after all 64 segment flags, or it no longer lines up with the
            /// native struct.
            /// </summary>
            public int bBufferOverflow;     //FIFO is overflow
        }

        /// <summary>
        /// The handle is pointer-sized through IntPtr, so it is not truncated in a 64-bit process.
        /// Pass it unchanged to every other call.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern IntPtr PCIE9602_CreateDevice(int DeviceID);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDeviceCount(IntPtr hDevice);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ListDeviceDlg(IntPtr hDevice);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReleaseDevice(IntPtr hDevice);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ADCalibration(IntPtr hDevice);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_InitDeviceProAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StartDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// The buffer is passed as a pointer with no length of its own, so it must hold at least
        /// nReadSizeWords elements. The count actually read comes back in nRetSizeWords and may be
        /// less than requested.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReadDeviceProAD_Npt(IntPtr hDevice, Int32[] pADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDevStatusProAD(IntPtr hDevice, ref PCIE9602_STATUS_AD pADStatus);

        /// <summary>
        /// Same buffer rule as the _Npt read: the array must hold at least nReadSizeWords elements.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReadDeviceProAD_Half(IntPtr hDevice, Int32[] pADBuffer, int nReadSizeWords, ref int nRetSizeWords);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StopDeviceProAD(IntPtr hDevice);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReleaseDeviceProAD(IntPtr hDevice);

        /// <summary>
        /// The array is pinned only for the duration of this call and may move afterwards. If the
        /// native side keeps its address for later DMA transfers, the caller must pin it with a
        /// GCHandle until the DMA is stopped and released. hDmaEvent is the IntPtr from
        /// PCIE9602_CreateSystemEvent.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_InitDeviceDmaAD(IntPtr hDevice, IntPtr hDmaEvent, Int32[,] ADBuffer, int nReadSizeWords, int nSegmentCount, int nSegmentSizeWords, ref PCIE9602_PARA_AD pADPara);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StartDeviceDmaAD(IntPtr hDevice);
       
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDevStatusDmaAD(IntPtr hDevice, ref PCIE9602_STATUS_DMA pDMAStatus);

        /// <summary>
        /// iClrBufferID selects the segment whose status is cleared, in the same index range as
        /// iCurSegmentID.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_SetDevStatusDmaAD(IntPtr hDevice, int iClrBufferID);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StopDeviceDmaAD(IntPtr hDevice);


        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReleaseDeviceDmaAD(IntPtr hDevice);


        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_SaveParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_LoadParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ResetParaAD(IntPtr hDevice, ref PCIE9602_PARA_AD pADPara);

        /// <summary>
        /// The data is a 16-bit signed value. OutputRange takes one of the PCIE9602_OUTPUT_* codes,
        /// not a voltage.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WriteDeviceDA(IntPtr hDevice, int OutputRange, Int16 nDAData, int nDAChannel);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StartCalibration(IntPtr hDevice);

        /// <summary>
        /// The calibration value is returned through pCalData. The int return value is separate
        /// from the data.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDACalibration(IntPtr hDevice, int OutputRange, int CalMode, ref int pCalData, int nDAChannel);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_SetDACalibration(IntPtr hDevice, int OutputRange, int CalMode, int CalData, int nDAChannel);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_StopCalibration(IntPtr hDevice);

        /// <summary>
        /// Only a pointer to the first byte crosses to native code, with no length. The array must
        /// already be as long as the number of bytes the native side writes.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

        /// <summary>
        /// As with the DI call, no length is passed, so the array must cover every byte the native
        /// side reads.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        /// <summary>
        /// A C# uint is 32 bits wide, matching a Windows ULONG, which is also 32 bits in 64-bit
        /// processes.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDeviceBar(IntPtr hDevice, ref uint pulPCIBar);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_GetDevVersion(IntPtr hDevice, ref uint pulFmwVersion, ref uint pulDriverVersion);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WriteRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, byte Value);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WriteRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, ushort Value);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WriteRegisterULONG(IntPtr hDevice, uint LinearAddr, uint OffsetBytes, uint Value);

        /// <summary>
        /// The return value is the register contents itself, so these reads give no separate status
        /// code to check.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern byte PCIE9602_ReadRegisterByte(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCIE9602_64.DLL")]
        public static extern ushort PCIE9602_ReadRegisterWord(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCIE9602_64.DLL")]
        public static extern uint PCIE9602_ReadRegisterULONG(IntPtr hDevice, uint LinearAddr, uint OffsetBytes);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WritePortByte(IntPtr hDevice, uint nPort, byte Value);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WritePortWord(IntPtr hDevice, uint nPort, ushort Value);

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_WritePortULONG(IntPtr hDevice, uint nPort, uint Value);

        /// <summary>
        /// As with the register reads, the value read is returned directly, with no status code.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern byte PCIE9602_ReadPortByte(IntPtr hDevice, uint nPort);

        [DllImport("PCIE9602_64.DLL")]
        public static extern ushort PCIE9602_ReadPortWord(IntPtr hDevice, uint nPort);

        [DllImport("PCIE9602_64.DLL")]
        public static extern uint PCIE9602_ReadPortULONG(IntPtr hDevice, uint nPort);

        /// <summary>
        /// This handle is what the DMA init call takes as hDmaEvent.
        /// </summary>
        [DllImport("PCIE9602_64.DLL")]
        public static extern IntPtr PCIE9602_CreateSystemEvent();

        [DllImport("PCIE9602_64.DLL")]
        public static extern int PCIE9602_ReleaseSystemEvent(IntPtr hEvent);
    }
}
