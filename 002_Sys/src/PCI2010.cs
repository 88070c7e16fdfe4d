using System;
using System.Runtime.InteropServices;

namespace Sys
{
    /// <summary>
    /// Static P/Invoke surface for the card's driver library "PCI2010_64.DLL". Every call takes the
    /// IntPtr from PCI2010_CreateDevice as hDevice, and that handle stays valid until
    /// PCI2010_ReleaseDevice. The bool results use default interop marshaling, which reads a 4-byte
    /// Win32 BOOL, so nonzero is true.
    /// </summary>
    public class PCI2010
    {
        //*****************************Define const*******
        //PCI-2010 product attribute
        public const int PCI2010_1MULT_GAINS = 0;	//PCI-2010 ,multiplying power:1～1000
        /// <summary>
        /// The gain codes are only indexes 0 to 3, and their meaning depends on the card variant.
        /// The value 1 stands for both 10x and 2x, so a stored code cannot be converted back to a
        /// multiplier without knowing which family applies.
        /// </summary>
        public const int PCI2010_10MULT_GAINS = 1;
        public const int PCI2010_100MULT_GAINS = 2;
        public const int PCI2010_1000MULT_GAINS = 3;
        /// <summary>
        /// This family reuses codes 1 to 3. Code 0 is shared with PCI2010_1MULT_GAINS and gives a
        /// gain of 1 here as well.
        /// </summary>
        public const int PCI2010_2MULT_GAINS = 1;	//PCI-2010,multiplying power:2～8
        public const int PCI2010_4MULT_GAINS = 2;
        public const int PCI2010_8MULT_GAINS = 3;
        /// <summary>
        /// Upper bound for nSegmentCount in PCI2010_InitDeviceDmaAD. It also equals the number of
        /// bSegmentSts fields in PCI2010_STATUS_DMA.
        /// </summary>
        public const int PCI2010_MAX_SEGMENT_COUNT = 64;	//DMA mode, maximum number of pages
        //AD Acquisition mode
        public const int PCI2010_ASYN_MODE = 0;
        /// <summary>
        /// Value for PCI2010_PARA_AD.ADMode.
        /// </summary>
        public const int PCI2010_SYNC_MODE = 1;
        //External trigger model
        public const int PCI2010_IN_TRIGGER = 0;
        public const int PCI2010_OUT_TRIGGER = 1;
        public const int PCI2010_RISING_EDGE = 0;	//rising trigger                     
        public const int PCI2010_FALLING_EDGE = 1;	//falling trigger
        public const int PCI2010_ANALOG_TRIGGER = 0;	//Analog trigger
        public const int PCI2010_DIGIT_TRIGGER = 1;	//Digital trigger
        //A/D clock selection
        public const int PCI2010_IN_CLOCK = 0;
        public const int PCI2010_OUT_CLOCK = 1;
        //AD scan mode	
        public const int PCI2010_modeRead = (int)0x00000;
        public const int PCI2010_modeWrite = (int)0x00001;
        public const int PCI2010_modeReadWrite = (int)0x00002;
        public const int PCI2010_modeCreate = (int)0x01000;
        /// <summary>
        /// A single bit, 0x04000, that can be OR-combined with the read/write mode values above.
        /// </summary>
        public const int PCI2010_typeText = (int)0x04000; // typeText and typeBinary are used in calls to _open and _fdopen to set the translation mode. 
        //DA reset mode
        public const int PCI2010_RESET_MODE_NEGATIVE = 0;
        /// <summary>
        /// Passed as ResetMode to PCI2010_InitDevProDA.
        /// </summary>
        public const int PCI2010_RESET_MODE_ZERO = 1;

 ///***********************************************************
 ///**                   Common Function interface          ***
 ///***********************************************************
        //Create index number (call object)
        [DllImport("PCI2010_64.DLL")]
        public extern static IntPtr PCI2010_CreateDevice(int DeviceID);
        //Get the number of the current device installed in the computer
        [DllImport("PCI2010_64.DLL")]
        public extern static int PCI2010_GetDeviceCount(
            IntPtr hDevice
        );

        //Get device number
        [DllImport("PCI2010_64.DLL")]
        public extern static int PCI2010_GetDeviceCurrentID(
            IntPtr hDevice
        );
        //Bring up the choose module dialog box	
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ListDeviceDlg(IntPtr hDevice);

        //Release the Call object	
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReleaseDevice(IntPtr hDevice);

        //***********************************************************
        //**                 AD Synchronous scanning functions    ***
        //***********************************************************
        //Clear AD fifo
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ClrADFIFO(IntPtr hDevice);

        //AD setup
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_InitDeviceProAD(
                                            IntPtr hDevice,
                                            ref PCI2010_PARA_AD pADPara);

        //Start digitizer
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StartDeviceProAD(IntPtr hDevice);

        //Set internal A/D sampling frequency
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_SetDevFreqencyAD(
                                            IntPtr hDevice,
                                            uint nADFrequency);

        //Acquire AD data,Query
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReadDeviceProAD_Npt(
                                            IntPtr hDevice,
                                            [Out] uint[] pADBuffer,
                                            uint nReadSizeWords,
                                            ref uint nRetSizeWords);

        //Read device AD FIFO status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_GetDevStatusProAD(
                                            IntPtr hDevice,
                                            ref PCI2010_STATUS_AD pADStatus);

        //Acquire AD data,interrupt
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReadDeviceProAD_Half(
                                            IntPtr hDevice,
                                            [Out] uint[] pADBuffer,
                                            uint nReadSizeWords,
                                            ref uint nRetSizeWords);

        //AD stops
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StopDeviceProAD(IntPtr hDevice);

        //AD release
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReleaseDeviceProAD(IntPtr hDevice);

        //***********************************************************
        //**               AD interrupt scanning functions  ***
        //***********************************************************
        [DllImport("PCI2010_64.DLL")]
        public extern static IntPtr PCI2010_CreateSystemEvent();	//Create an event so that the data is full of interrupt.	

        /// <summary>
        /// Release the handle from PCI2010_CreateSystemEvent only after PCI2010_ReleaseDeviceIntAD
        /// or PCI2010_ReleaseDeviceDmaAD, since the driver was given that handle at init and may
        /// still signal it.
        /// </summary>
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReleaseSystemEvent(	//Release the system event produced by the event control.
                                            IntPtr hEvent
        );
        //AD setup
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_InitDeviceIntAD(
                                            IntPtr hDevice,
                                            IntPtr hEvent,
                                            uint nFifoHalfLength,
                                            ref PCI2010_PARA_AD pPara);

        //Start digitizer
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StartDeviceIntAD(IntPtr hDevice);

        //Acquire AD data
        [DllImport("PCI2010_64.DLL")]
        public extern static uint PCI2010_ReadDeviceIntAD(
                                            IntPtr hDevice,
                                            [Out] uint[] pADBuffer,
                                            int nReadSizeWords,//Read the length of the data buffer
                                            ref uint nRetSizeWords);//Actually read the length of the data buffer

        //AD stops
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StopDeviceIntAD(IntPtr hDevice);

        //AD release
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReleaseDeviceIntAD(IntPtr hDevice);


        //***********************************************************
        //**               AD dma scanning functions                    ***
        //***********************************************************
        //AD setup
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_InitDeviceDmaAD(IntPtr hDevice,
                                             IntPtr hDmaEvent,
                                             IntPtr ADBuffer,//address of a uint[,] that the caller keeps pinned until the DMA is released
                                             int nReadSizeWords,//Count the number of data that can be read(unit,D32)
                                             int nSegmentCount,
                                             int nSegmentSizeWords,
                                             ref PCI2010_PARA_AD pADPara);

        //Start digitizer
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StartDeviceDmaAD(IntPtr hDevice);

        //Read device AD FIFO status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_GetDevStatusDmaAD(
                                             IntPtr hDevice,
                                             ref PCI2010_STATUS_DMA pDMAStatus);


        //Reset AD Buffer Status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_SetDevStatusDmaAD(
                                             IntPtr hDevice,
                                             int iClrBufferID);

        //AD stops
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StopDeviceDmaAD(IntPtr hDevice);

        //AD release
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_ReleaseDeviceDmaAD(IntPtr hDevice);

        //***********************************************************
        //**                read and set parameters            ***
        //***********************************************************
        //AD save settings
        [DllImport("PCI2010_64.DLL")]
        public extern  static bool PCI2010_SaveParaAD(IntPtr hDevice, ref PCI2010_PARA_AD pADPara);

        //AD load setting
        [DllImport("PCI2010_64.DLL")]
        public extern  static bool PCI2010_LoadParaAD(IntPtr hDevice, ref PCI2010_PARA_AD pADPara);

        //***********************************************************
        //**               DA output                      ***
        //***********************************************************
        //DA initialization
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_InitDevProDA(IntPtr hDevice, int ResetMode);

        //DA output
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WriteDevProDA(IntPtr hDevice, ushort DAData);

        //***********************************************************
        //**   RMP counter Functions
        //***********************************************************
        //Start RMP counter enable
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_StartDevRPM(IntPtr hDevice);

        //Get RMP counter status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_GetDevRPMState(IntPtr hDevice);

        //Get RMP test frequency data
        [DllImport("PCI2010_64.DLL")]
        public extern static double PCI2010_ReadDevRPMFreq(
                                    IntPtr hDevice,
                                    ref int CountValue);


        //***********************************************************
        //**               DIGITAL I/O                      ***
        //***********************************************************
        //Configure all output digital channel status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_SetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        //Read all input digital channel status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_GetDeviceDI(IntPtr hDevice, byte[] bDISts);

        //Read all output digital channel status
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_RetDeviceDO(IntPtr hDevice, byte[] bDOSts);

        //***********************************************************
        //**               Device PCI BAR address               ***
        //***********************************************************
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_GetDeviceBar(
                                        IntPtr hDevice, 
                                        [Out] uint[]
                                        pulPCIBar);//Length is specified according to hardware configuration.


        //***********************************************************
        //**            Read and Write Physical Cell address      ***
        //** WARNING In order to use this function you need install PCI-Bridge driver
        ///***********************************************************

        //Access the device PCI bar  space.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WriteRegisterByte(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes, byte Value);

        //Write a 2 characters data unit to the specified device PCI bar space.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WriteRegisterWord(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes, ushort Value);

        //Write a 4 characters data unit to the specified device PCI bar space.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WriteRegisterULong(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes, uint Value);

        //Read a byte of the device PCI bar  space.
        [DllImport("PCI2010_64.DLL")]
        public extern static byte PCI2010_ReadRegisterByte(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes);

        //Read a 2  bytes of data unit in the dpecified device PCI bar space.
        [DllImport("PCI2010_64.DLL")]
        public extern static ushort PCI2010_ReadRegisterWord(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes);

        //Read a 4 bytes of data unit in the dpecified device PCI bar space.
        [DllImport("PCI2010_64.DLL")]
        public extern static uint PCI2010_ReadRegisterUInt32(IntPtr hDevice, uint LinearAddr,
                                    uint OffsetBytes);


        //***********************************************************
        //**           Read and write the device  register physical address
        //***********************************************************
        //Write a Byte byet data unit to the specified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WritePortByte(IntPtr hDevice, int bPort, uint offserBytes, Byte Value);

        //Write a 2 characters data unit to the specified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WritePortWord(IntPtr hDevice, int nPort, uint offserBytes, ushort Value);

        //Write a 4  characters data unit to the specified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static bool PCI2010_WritePortUInt32(IntPtr hDevice, int nPort, uint offserBytes, uint Value);


        //Read a byte of data unit in the dpecified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static Byte PCI2010_ReadPortByte(IntPtr hDevice, int nPort, uint offserBytes);

        //Read a 2 bytes of data unit in the dpecified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static ushort PCI2010_ReadPortWord(IntPtr hDevice, int nPort, uint offserBytes);

        //Read a 4 bytes of data unit in the dpecified I/O port.
        [DllImport("PCI2010_64.DLL")]
        public extern static uint PCI2010_ReadPortUInt32(IntPtr hDevice, int nPort, uint offserBytes);


        //********************struct define*******************
        //set up AD enable channel
        public struct CHANNEL_ARRAY_AD
        {
            /// <summary>
            /// Same Enable, Channel and Gains triple as the one repeated 32 times inside
            /// PCI2010_PARA_AD. This struct is not itself used by any of the imports here.
            /// </summary>
            public uint EnableChannel;  //enable bit
            public uint ADChannel;		//select channel
            /// <summary>
            /// Takes one of the PCI2010_*MULT_GAINS codes, not a numeric multiplier.
            /// </summary>
            public uint ADGains;		//gain
        }

        //AD channel setting
        public struct PCI2010_PARA_AD
        {
            /// <summary>
            /// Field order and count must match the native structure exactly, because it is passed
            /// by ref. C# structs lay out sequentially by default, so inserting, removing or
            /// reordering any field shifts every later field the driver reads. Example: dropping
            /// one channel triple moves Frequency back by 12 bytes.
            /// </summary>
            public uint ADMode;			//Acquisition mode
            /// <summary>
            /// The channel setup is 32 inline triples of Enable, Channel and Gains rather than an
            /// array. A managed array field would marshal as a pointer, not as inline storage, and
            /// would break the layout.
            /// </summary>
            public uint ChannelCount;   //Channel number
            /// <summary>
            /// Per-channel triple. The index in the field name is the slot position, while
            /// ADChannelN selects the physical input. Only the first ChannelCount slots are
            /// expected to be meaningful.
            /// </summary>
            public uint EnableChannel0; //enable bit
            public uint ADChannel0;     //select channel
            public uint ADGains0;       //gain
            public uint EnableChannel1;
            public uint ADChannel1;
            public uint ADGains1;
            public uint EnableChannel2;
            public uint ADChannel2;
            public uint ADGains2;
            public uint EnableChannel3;
            public uint ADChannel3;
            public uint ADGains3;
            public uint EnableChannel4;
            public uint ADChannel4;
            public uint ADGains4;
            public uint EnableChannel5;
            public uint ADChannel5;
            public uint ADGains5;
            public uint EnableChannel6;
            public uint ADChannel6;
            public uint ADGains6;
            public uint EnableChannel7;
            public uint ADChannel7;
            public uint ADGains7;
            public uint EnableChannel8;
            public uint ADChannel8;
            public uint ADGains8;
            public uint EnableChannel9;
            public uint ADChannel9;
            public uint ADGains9;
            public uint EnableChannel10;
            public uint ADChannel10;
            public uint ADGains10;
            public uint EnableChannel11;
            public uint ADChannel11;
            public uint ADGains11;
            public uint EnableChannel12;
            public uint ADChannel12;
            public uint ADGains12;
            public uint EnableChannel13;
            public uint ADChannel13;
            public uint ADGains13;
            public uint EnableChannel14;
            public uint ADChannel14;
            public uint ADGains14;
            public uint EnableChannel15;
            public uint ADChannel15;
            public uint ADGains15;
            public uint EnableChannel16;
            public uint ADChannel16;
            public uint ADGains16;
            public uint EnableChannel17;
            public uint ADChannel17;
            public uint ADGains17;
            public uint EnableChannel18;
            public uint ADChannel18;
            public uint ADGains18;
            public uint EnableChannel19;
            public uint ADChannel19;
            public uint ADGains19;
            public uint EnableChannel20;
            public uint ADChannel20;
            public uint ADGains20;
            public uint EnableChannel21;
            public uint ADChannel21;
            public uint ADGains21;
            public uint EnableChannel22;
            public uint ADChannel22;
            public uint ADGains22;
            public uint EnableChannel23;
            public uint ADChannel23;
            public uint ADGains23;
            public uint EnableChannel24;
            public uint ADChannel24;
            public uint ADGains24;
            public uint EnableChannel25;
            public uint ADChannel25;
            public uint ADGains25;
            public uint EnableChannel26;
            public uint ADChannel26;
            public uint ADGains26;
            public uint EnableChannel27;
            public uint ADChannel27;
            public uint ADGains27;
            public uint EnableChannel28;
            public uint ADChannel28;
            public uint ADGains28;
            public uint EnableChannel29;
            public uint ADChannel29;
            public uint ADGains29;
            public uint EnableChannel30;
            public uint ADChannel30;
            public uint ADGains30;
            public uint EnableChannel31;
            public uint ADChannel31;
            public uint ADGains31;
            /// <summary>
            /// Frequency and the four trigger and clock fields come after all 32 channel triples.
            /// With 2 leading fields and 96 channel fields, Frequency is the 99th uint, at byte
            /// offset 392.
            /// </summary>
            public uint Frequency;	//Sampling frequency
            /// <summary>
            /// Holds PCI2010_IN_TRIGGER or PCI2010_OUT_TRIGGER.
            /// </summary>
            public uint TriggerSource;//External Trigger mode
            /// <summary>
            /// Holds PCI2010_RISING_EDGE or PCI2010_FALLING_EDGE.
            /// </summary>
            public uint OutTriggerEdge;//Outer trigger model setting
            /// <summary>
            /// Holds PCI2010_ANALOG_TRIGGER or PCI2010_DIGIT_TRIGGER.
            /// </summary>
            public uint OutDigitAnalog;//External trigger source
            /// <summary>
            /// Holds PCI2010_IN_CLOCK or PCI2010_OUT_CLOCK.
            /// </summary>
            public uint ClockSource;
        }

        //AD buffer status
        public struct PCI2010_STATUS_AD
        {
            /// <summary>
            /// Each field is a 4-byte int used as a boolean flag rather than a C# bool, so the
            /// struct keeps the native 12-byte size when passed by ref to
            /// PCI2010_GetDevStatusProAD.
            /// </summary>
            public int bNotEmpty;
            /// <summary>
            /// When set, the FIFO holds at least half its capacity, so a block of that length can
            /// be read without underrun.
            /// </summary>
            public int bHalf;
            /// <summary>
            /// When set, samples have been lost because the FIFO filled before it was read.
            /// </summary>
            public int bOverflow;
        }

        //DMA mode buffer status
        public struct PCI2010_STATUS_DMA
        {
            /// <summary>
            /// Laid out to mirror the native DMA status block: the current segment id, then exactly
            /// PCI2010_MAX_SEGMENT_COUNT (64) per-segment flags, then the overflow flag. The count
            /// of bSegmentSts fields must stay equal to that constant, or bBufferOverflow is read
            /// from the wrong offset.
            /// </summary>
            public  int iCurSegmentID;
            /// <summary>
            /// Each flag is a 4-byte int used as a boolean, where nonzero means the flag is set.
            /// After consuming a segment, pass its index to PCI2010_SetDevStatusDmaAD so its status
            /// is cleared.
            /// </summary>
            public  int bSegmentSts0;
            public  int bSegmentSts1;
            public  int bSegmentSts2;
            public  int bSegmentSts3;
            public  int bSegmentSts4;
            public  int bSegmentSts5;
            public  int bSegmentSts6;
            public  int bSegmentSts7;
            public  int bSegmentSts8;
            public  int bSegmentSts9;
            public  int bSegmentSts10;
            public  int bSegmentSts11;
            public  int bSegmentSts12;
            public  int bSegmentSts13;
            public  int bSegmentSts14;
            public  int bSegmentSts15;
            public  int bSegmentSts16;
            public  int bSegmentSts17;
            public  int bSegmentSts18;
            public  int bSegmentSts19;
            public  int bSegmentSts20;
            public  int bSegmentSts21;
            public  int bSegmentSts22;
            public  int bSegmentSts23;
            public  int bSegmentSts24;
            public  int bSegmentSts25;
            public  int bSegmentSts26;
            public  int bSegmentSts27;
            public  int bSegmentSts28;
            public  int bSegmentSts29;
            public  int bSegmentSts30;
            public  int bSegmentSts31;
            public  int bSegmentSts32;
            public  int bSegmentSts33;
            public  int bSegmentSts34;
            public  int bSegmentSts35;
            public  int bSegmentSts36;
            public  int bSegmentSts37;
            public  int bSegmentSts38;
            public  int bSegmentSts39;
            public  int bSegmentSts40;
            public  int bSegmentSts41;
            public  int bSegmentSts42;
            public  int bSegmentSts43;
            public  int bSegmentSts44;
            public  int bSegmentSts45;
            public  int bSegmentSts46;
            public  int bSegmentSts47;
            public  int bSegmentSts48;
            public  int bSegmentSts49;
            public  int bSegmentSts50;
            public  int bSegmentSts51;
            public  int bSegmentSts52;
            public  int bSegmentSts53;
            public  int bSegmentSts54;
            public  int bSegmentSts55;
            public  int bSegmentSts56;
            public  int bSegmentSts57;
            public  int bSegmentSts58;
            public  int bSegmentSts59;
            public  int bSegmentSts60;
            public  int bSegmentSts61;
            public  int bSegmentSts62;
            public  int bSegmentSts63;
            /// <summary>
            /// Sits after the 64 segment flags, at byte offset 260 (4 + 64 × 4).
            /// </summary>
            public int bBufferOverflow;
        }

    }
}
