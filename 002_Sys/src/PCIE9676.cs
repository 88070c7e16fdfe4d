/*
 * Declares managed P/Invoke bindings for the native PCIE9676_64.DLL library. Nested structs mirror
 * its parameter and status records, integer constants give the codes placed in their fields, and
 * static extern methods are the library's entry points, all declared StdCall. Every call except
 * PCIE9676_CreateDevice, PCIE9676_CreateSystemEvent and PCIE9676_ReleaseSystemEvent takes the
 * IntPtr device handle as its first argument, and that handle is the only thing tying calls
 * together, because the class keeps no state of its own. Analog input, analog output, digital I/O,
 * counter, register and port access each form their own group of calls.
 */
using System;
using System.Runtime.InteropServices;

namespace  Sys
{
   /// <summary>
   /// Has no instance fields or methods, so callers use only its static members and nested types.
   /// </summary>
   public class  PCIE9676
   {
    	
    
		/// <summary>
		/// Sequential layout of 15 Int32 fields gives a 60-byte record whose field order must match
		/// the native one; inserting, removing or reordering a field shifts every later field. The
		/// same struct is passed by ref to InitDeviceProAD, InitDeviceDmaAD, SaveParaAD, LoadParaAD
		/// and ResetParaAD.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		public struct PCIE9676_PARA_AD
		{
			/// <summary>
			/// The PCIE9676_ADMODE_* constants below (0 and 1) match this field by name.
			/// </summary>
			public Int32 ADMode;
			public Int32 FirstChannel;
			public Int32 LastChannel;
			public Int32 Frequency;
			/// <summary>
			/// The PCIE9676_INPUT_* codes 0 to 4 match this field by name; the field holds the
			/// code, not a voltage.
			/// </summary>
			public Int32 InputRange;			
			public Int32 GroupInterval;
			public Int32 LoopsOfGroup;
			/// <summary>
			/// The PCIE9676_GAINS_* constants match by name; the field holds a code from 0 to 3,
			/// not the multiplier.
			/// </summary>
			public Int32 Gains;			
			public Int32 TriggerMode;
			public Int32 TriggerSource;
			public Int32 TriggerType;
			public Int32 TriggerDir;
			public Int32 ClockSource;
			/// <summary>
			/// Declared as a 4-byte Int32 rather than bool, so the record size stays fixed. The
			/// PCIE9676_CLOCKOUT_* codes 0 and 1 match it by name.
			/// </summary>
			public Int32 bClockOutput;
			/// <summary>
			/// The PCIE9676_GNDMODE_* codes 0 and 1 match this field by name.
			/// </summary>
			public Int32 GroundingMode;
		} ;

		/// <summary>
		/// Three Int32 fields make a 12-byte record, filled through the ref argument of
		/// PCIE9676_GetDevStatusProAD.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		public struct PCIE9676_STATUS_AD
		{
			/// <summary>
			/// The flags are plain Int32 values, so test them as integers, not as C# bools.
			/// </summary>
			public Int32 bNotEmpty;		
			public Int32 bHalf;		
			public Int32 bOverflow;			
		} ;

        /// <summary>
        /// Has 66 Int32 fields, 264 bytes in all: the current segment id, 64 per-segment fields
        /// numbered 0 to 63, then bBufferOverflow. They are written out one by one, so the struct
        /// has no array field and no marshaling attribute.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct PCIE9676_STATUS_DMA
        {
            /// <summary>
            /// Read back after each PCIE9676_GetDevStatusDmaAD call, together with the segment
            /// fields.
            /// </summary>
            public Int32 iCurSegmentID;
            /// <summary>
            /// The number in each field name is the segment index. With nSegmentCount 4, only
            /// bSegmentSts0 to bSegmentSts3 relate to the buffer.
            /// </summary>
            public Int32 bSegmentSts0;
            public Int32 bSegmentSts1;
            public Int32 bSegmentSts2;
            public Int32 bSegmentSts3;
            public Int32 bSegmentSts4;
            public Int32 bSegmentSts5;
            public Int32 bSegmentSts6;
            public Int32 bSegmentSts7;
            public Int32 bSegmentSts8;
            public Int32 bSegmentSts9;
            public Int32 bSegmentSts10;
            public Int32 bSegmentSts11;
            public Int32 bSegmentSts12;
            public Int32 bSegmentSts13;
            public Int32 bSegmentSts14;
            public Int32 bSegmentSts15;
            public Int32 bSegmentSts16;
            public Int32 bSegmentSts17;
            public Int32 bSegmentSts18;
            public Int32 bSegmentSts19;
            public Int32 bSegmentSts20;
            public Int32 bSegmentSts21;
            public Int32 bSegmentSts22;
            public Int32 bSegmentSts23;
            public Int32 bSegmentSts24;
            public Int32 bSegmentSts25;
            public Int32 bSegmentSts26;
            public Int32 bSegmentSts27;
            public Int32 bSegmentSts28;
            public Int32 bSegmentSts29;
            public Int32 bSegmentSts30;
            public Int32 bSegmentSts31;
            public Int32 bSegmentSts32;
            public Int32 bSegmentSts33;
            public Int32 bSegmentSts34;
            public Int32 bSegmentSts35;
            public Int32 bSegmentSts36;
            public Int32 bSegmentSts37;
            public Int32 bSegmentSts38;
            public Int32 bSegmentSts39;
            public Int32 bSegmentSts40;
            public Int32 bSegmentSts41;
            public Int32 bSegmentSts42;
            public Int32 bSegmentSts43;
            public Int32 bSegmentSts44;
            public Int32 bSegmentSts45;
            public Int32 bSegmentSts46;
            public Int32 bSegmentSts47;
            public Int32 bSegmentSts48;
            public Int32 bSegmentSts49;
            public Int32 bSegmentSts50;
            public Int32 bSegmentSts51;
            public Int32 bSegmentSts52;
            public Int32 bSegmentSts53;
            public Int32 bSegmentSts54;
            public Int32 bSegmentSts55;
            public Int32 bSegmentSts56;
            public Int32 bSegmentSts57;
            public Int32 bSegmentSts58;
            public Int32 bSegmentSts59;
            public Int32 bSegmentSts60;
            public Int32 bSegmentSts61;
            public Int32 bSegmentSts62;
            public Int32 bSegmentSts63;
            /// <summary>
            /// Sits after the 64 segment fields, at byte offset 260 (65 × 4).
            /// </summary>
            public Int32 bBufferOverflow;
        } ;

        /// <summary>
        /// Five Int32 fields give a 20-byte record, passed by ref to InitDeviceProDA, SaveParaDA,
        /// LoadParaDA and ResetParaDA.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
		public struct PCIE9676_PARA_DA
		{
			/// <summary>
			/// The PCIE9676_OUTPUT_* codes match this field by name; they are numbered differently
			/// from the input-range codes.
			/// </summary>
			public Int32 OutputRange;
			public Int32 Frequency;		
			public Int32 TriggerSource;	
			public Int32 TriggerDir;		
			public Int32 ClockSource;				
		} ;

		/// <summary>
		/// Same three-field, 12-byte shape as PCIE9676_STATUS_AD, but a separate type, filled by
		/// PCIE9676_GetDevStatusProDA.
		/// </summary>
		[StructLayout(LayoutKind.Sequential)]
		public struct PCIE9676_STATUS_DA
		{			
			public Int32 bNotEmpty;		
			public Int32 bHalf;		
			public Int32 bOverflow;		
		} ;


        /*----------------------------board---------------------------*/
    	[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public IntPtr PCIE9676_CreateDevice( Int32 DeviceID );		
		/// <summary>
		/// Takes a device handle, so a device must be created before the count can be read.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDeviceCount( IntPtr hDevice );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ListDeviceDlg( IntPtr hDevice );		
		/// <summary>
		/// Releases the handle from PCIE9676_CreateDevice; the handle should not be passed to any
		/// other call after this.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReleaseDevice( IntPtr hDevice );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ADCalibration( IntPtr hDevice );
		
		/*--------------------adc-----------------------------------------*/
		public const Int32 PCIE9676_ADMODE_SEQUENCE	= 0;
		/// <summary>
		/// Sequence is 0 and group is 1; only these two values are declared.
		/// </summary>
		public const Int32 PCIE9676_ADMODE_GROUP	= 1;
		
		/// <summary>
		/// Codes 0 to 2 are bipolar ranges that narrow from ±10000 mV to ±2500 mV; codes 3 and 4
		/// are unipolar ranges starting at 0 mV.
		/// </summary>
		public const Int32 PCIE9676_INPUT_N10000_P10000mV	= 0;
		public const Int32 PCIE9676_INPUT_N5000_P5000mV	= 1;
		public const Int32 PCIE9676_INPUT_N2500_P2500mV	= 2;
		public const Int32 PCIE9676_INPUT_0_P10000mV	= 3;
		public const Int32 PCIE9676_INPUT_0_P5000mV		= 4;
		
		/// <summary>
		/// The constant is a code, not the factor: PCIE9676_GAINS_10MULT is 3, so writing 10 into
		/// Gains selects no declared code.
		/// </summary>
		public const Int32 PCIE9676_GAINS_1MULT		= 0;
		public const Int32 PCIE9676_GAINS_2MULT		= 1;
		public const Int32 PCIE9676_GAINS_5MULT		= 2;
		public const Int32 PCIE9676_GAINS_10MULT		= 3;
		
		/// <summary>
		/// Soft trigger is 0 and post trigger is 1.
		/// </summary>
		public const Int32 PCIE9676_TRIGMODE_SOFT		= 0;
		public const Int32 PCIE9676_TRIGMODE_POST		= 1;
		
		/// <summary>
		/// The two source codes are 0 and 1, with names ending ATR and DTR.
		/// </summary>
		public const Int32 PCIE9676_TRIGSRC_ATR		= 0;
		public const Int32 PCIE9676_TRIGSRC_DTR		= 1;
		
		public const Int32 PCIE9676_TRIGTYPE_EDGE		= 0;
		public const Int32 PCIE9676_TRIGTYPE_PULSE	= 1;
		
		/// <summary>
		/// Value 2 is the name that joins both directions; the analog-output group reuses the same
		/// three values.
		/// </summary>
		public const Int32 PCIE9676_TRIGDIR_NEGATIVE	= 0;
		public const Int32 PCIE9676_TRIGDIR_POSITIVE	= 1;
		public const Int32 PCIE9676_TRIGDIR_POSIT_NEGAT	= 2;
		
		/// <summary>
		/// The clock-source and clock-output codes both use 0 and 1, but they belong to different
		/// fields.
		/// </summary>
		public const Int32 PCIE9676_CLOCKSRC_IN	= 0;
		public const Int32 PCIE9676_CLOCKSRC_OUT	= 1;
		public const Int32 PCIE9676_CLOCKOUT_DISABLE	= 0;
		public const Int32 PCIE9676_CLOCKOUT_ENABLE	= 1;
		
		public const Int32 PCIE9676_GNDMODE_SE=0;
		public const Int32 PCIE9676_GNDMODE_DI=1;

		/// <summary>
		/// pADPara is passed by ref, so the struct must be fully filled before the call.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_InitDeviceProAD( IntPtr hDevice, ref PCIE9676_PARA_AD pADPara);
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StartDeviceProAD( IntPtr hDevice );		
		/// <summary>
		/// SizeParamIndex = 2 names nReadSizeWords (hDevice is index 0) as the element count of
		/// pADBuffer. Allocate the array with at least that many Int32 elements. The number
		/// actually returned comes back in nRetSizeWords, which can be smaller than the request.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReadDeviceProAD_Npt(IntPtr hDevice, [Out, MarshalAs(UnmanagedType.LPArray,SizeParamIndex =2 )] Int32[] pADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);
		/// <summary>
		/// pADStatus is passed by ref and filled by the call; earlier contents are not an input.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDevStatusProAD( IntPtr hDevice, ref  PCIE9676_STATUS_AD pADStatus );		
		/// <summary>
		/// Same marshaling as PCIE9676_ReadDeviceProAD_Npt: the element count is nReadSizeWords,
		/// and the result count comes back in nRetSizeWords.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReadDeviceProAD_Half(IntPtr hDevice, [Out, MarshalAs(UnmanagedType.LPArray,SizeParamIndex =2 )] Int32[] pADBuffer, Int32 nReadSizeWords, ref Int32 nRetSizeWords);
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StopDeviceProAD( IntPtr hDevice );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReleaseDeviceProAD( IntPtr hDevice );
		/// <summary>
		/// ADBuffer is the address of a two-dimensional Int32 array, one flat block that the caller
		/// keeps pinned until the DMA is released. hDmaEvent is
		/// expected to come from PCIE9676_CreateSystemEvent.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_InitDeviceDmaAD( IntPtr hDevice, IntPtr hDmaEvent, IntPtr ADBuffer, Int32 nReadSizeWords, Int32 nSegmentCount, Int32 nSegmentSizeWords, ref PCIE9676_PARA_AD pADPara );		
		/// <summary>
		/// Takes only the handle; the buffer, event and segment layout come from the preceding
		/// PCIE9676_InitDeviceDmaAD call. For example, a [4,1024] Int32 array is one flat block of
		/// 4096 values, 16384 bytes, passed as a single IntPtr.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StartDeviceDmaAD( IntPtr hDevice );
		/// <summary>
		/// Fills the 264-byte PCIE9676_STATUS_DMA through its ref argument.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDevStatusDmaAD( IntPtr hDevice,ref PCIE9676_STATUS_DMA pDMAStatus );
		/// <summary>
		/// Takes a single segment id as an Int32, so each call names one segment.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SetDevStatusDmaAD( IntPtr hDevice,Int32 iClrBufferID );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StopDeviceDmaAD( IntPtr hDevice );
		[DllImport("PCIE9676_64.DLL",CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReleaseDeviceDmaAD( IntPtr hDevice );
		/// <summary>
		/// Save, load and reset all take the parameter struct by ref, so load and reset can
		/// overwrite the caller's copy in place.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SaveParaAD(  IntPtr hDevice, ref PCIE9676_PARA_AD pADPara );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_LoadParaAD( IntPtr hDevice, ref PCIE9676_PARA_AD pADPara );	
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ResetParaAD( IntPtr hDevice, ref PCIE9676_PARA_AD pADPara );
	
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StartCalibration( IntPtr hDevice );		
		/// <summary>
		/// The calibration value comes back through the ref Int32; PCIE9676_SetDACalibration takes
		/// the same value by value.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDACalibration( IntPtr hDevice, Int32 OutputRange, Int32 CalMode, ref Int32 pCalData );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SetDACalibration( IntPtr hDevice, Int32 OutputRange, Int32 CalMode, Int32 CalData  );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StopCalibration( IntPtr hDevice );

		/*--------------------da-----------------------------------------*/
		public const Int32 PCIE9676_OUTPUT_0_P5000mV	= 0;
		/// <summary>
		/// Output codes differ from input codes: output 0 is 0..5000 mV, while input 0 is ±10000
		/// mV. Passing an INPUT constant as OutputRange therefore selects a different range.
		/// </summary>
		public const Int32 PCIE9676_OUTPUT_0_P10000mV	= 1;
		public const Int32 PCIE9676_OUTPUT_N5000_P5000mV	= 2;
		public const Int32 PCIE9676_OUTPUT_N10000_P10000mV	= 3;

		/// <summary>
		/// Unlike the input side, source 0 here is a software trigger.
		/// </summary>
		public const Int32 PCIE9676_TRIGSRCDA_SOFT	= 0;
		public const Int32 PCIE9676_TRIGSRCDA_DTR	= 1;

		public const Int32 PCIE9676_TRIGDIRDA_NEGATIVE	= 0;
		public const Int32 PCIE9676_TRIGDIRDA_POSITIVE	= 1;

		/// <summary>
		/// Same value 2 as PCIE9676_TRIGDIR_POSIT_NEGAT on the input side.
		/// </summary>
		public const Int32 PCIE9676_TRIGDIRDA_POSIT_NEGAT	= 2;

		/// <summary>
		/// Uses the same 0 and 1 values as the input-side clock-source codes.
		/// </summary>
		public const Int32 PCIE9676_CLOCKSRCDA_IN	= 0;
		public const Int32 PCIE9676_CLOCKSRCDA_OUT	= 1;

		/// <summary>
		/// Six gate-mode codes from 0 to 5; the number at the end of each name equals its value.
		/// </summary>
		public const Int32 PCIE9676_GATEMODE_POSITIVE_0	= 0;
		public const Int32 PCIE9676_GATEMODE_RISING_1		= 1;
		public const Int32 PCIE9676_GATEMODE_POSITIVE_2	= 2;
		public const Int32 PCIE9676_GATEMODE_POSITIVE_3	= 3;
		public const Int32 PCIE9676_GATEMODE_POSITIVE_4	= 4;
		public const Int32 PCIE9676_GATEMODE_RISING_5			= 5;

		/// <summary>
		/// pDAPara is passed by ref, so the struct must be fully filled before the call.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_InitDeviceProDA( IntPtr hDevice, ref PCIE9676_PARA_DA pDAPara );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StartDeviceProDA( IntPtr hDevice );				
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDevStatusProDA( IntPtr hDevice, ref PCIE9676_STATUS_DA pDAStatus);		
		/// <summary>
		/// Each element is marshaled as an unsigned 16-bit value (U2). SizeParamIndex = 2 names
		/// nWriteSizeWords as the element count, so the array must hold at least that many values.
		/// The count actually accepted comes back in nRetSizeWords.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WriteDeviceProDA_Half( IntPtr hDevice, [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.U2, SizeParamIndex =2)] UInt16[] DABuffer, Int32 nWriteSizeWords, ref Int32 nRetSizeWords );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_StopDeviceProDA( IntPtr hDevice );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReleaseDeviceProDA( IntPtr hDevice );	
		/// <summary>
		/// Writes one UInt32 code directly, with no buffer or count.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WriteDeviceOneDA( IntPtr hDevice,UInt32 ulDataCode);
		/// <summary>
		/// Save, load and reset all take the analog-output struct by ref, so load and reset can
		/// overwrite the caller's copy in place.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SaveParaDA(  IntPtr hDevice, ref PCIE9676_PARA_DA pDAPara );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_LoadParaDA( IntPtr hDevice, ref PCIE9676_PARA_DA pDAPara );	
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ResetParaDA( IntPtr hDevice, ref PCIE9676_PARA_DA pDAPara );
	
		/*--------------------di+do-----------------------------------------*/
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDeviceDI( IntPtr hDevice, [Out, MarshalAs(UnmanagedType.LPArray,SizeParamIndex =1 )] Byte[] bDISts );

		/// <summary>
		/// Each array element is marshaled as one unsigned byte (U1). The caller creates the array
		/// at the size it needs, because no separate length argument is passed.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SetDeviceDO( IntPtr hDevice, [MarshalAs(UnmanagedType.LPArray, ArraySubType = UnmanagedType.U1, SizeParamIndex =1)] Byte[] bDOSts );
		/// <summary>
		/// Marked [Out], so the caller allocates the byte array and the call fills it.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_RetDeviceDO( IntPtr hDevice, [Out, MarshalAs(UnmanagedType.LPArray,SizeParamIndex =1 )] Byte[] bDOSts );

		/*--------------------cnt-----------------------------------------*/
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_SetDeviceCNT( IntPtr hDevice, UInt32 ContrlMode,UInt32 CNTVal,Int32 iCNTChannel);			
		/// <summary>
		/// Reads one counter chosen by iCNTChannel into the ref UInt32; PCIE9676_SetDeviceCNT takes
		/// its mode and value as unsigned and the channel as signed.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDeviceCNT( IntPtr hDevice, ref UInt32 pCNTVal,Int32 iCNTChannel);	

		/*-------------------GetDeviceBar-------------------*/     
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_GetDeviceBar( IntPtr hDevice, IntPtr[] pulPCIBar );
        /*------------------register and port io-----------------------*/
        [DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WriteRegisterByte(IntPtr hDevice, IntPtr    LinearAddr, UInt32  OffsetBytes, Byte  Value );
		/// <summary>
		/// Each register call addresses LinearAddr plus OffsetBytes. The Byte, Word and ULONG
		/// variants carry 8, 16 and 32-bit values.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WriteRegisterWord(IntPtr hDevice, IntPtr   LinearAddr , UInt32  OffsetBytes, UInt16  Value );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WriteRegisterULONG(IntPtr hDevice, IntPtr   LinearAddr, UInt32  OffsetBytes, UInt32 Value );		
		/// <summary>
		/// The register reads return the value itself instead of an Int32 status, so the result
		/// carries no separate failure code.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public byte PCIE9676_ReadRegisterByte( IntPtr hDevice, IntPtr    LinearAddr, UInt32  OffsetBytes );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public UInt16 PCIE9676_ReadRegisterWord( IntPtr hDevice, IntPtr    LinearAddr, UInt32  OffsetBytes );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public UInt32 PCIE9676_ReadRegisterULONG( IntPtr hDevice, IntPtr   LinearAddr, UInt32  OffsetBytes );
		/// <summary>
		/// The port number is an IntPtr, so it is pointer-sized, matching the process bitness.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WritePortByte( IntPtr hDevice, IntPtr nPort, Byte Value );
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WritePortWord( IntPtr hDevice, IntPtr nPort, UInt16  Value );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_WritePortULONG( IntPtr hDevice, IntPtr nPort, UInt32 Value );
		/// <summary>
		/// Like the register reads, the port reads return the raw value, not a status code.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public byte PCIE9676_ReadPortByte( IntPtr hDevice, IntPtr nPort );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public UInt16 PCIE9676_ReadPortWord( IntPtr hDevice, IntPtr nPort );		
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public UInt32 PCIE9676_ReadPortULONG( IntPtr hDevice, IntPtr nPort );

		/*======================弁富オ?================*/
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public IntPtr PCIE9676_CreateSystemEvent();	
		/// <summary>
		/// Takes the event handle rather than a device handle; it pairs with
		/// PCIE9676_CreateSystemEvent.
		/// </summary>
		[DllImport("PCIE9676_64.DLL", CallingConvention = CallingConvention.StdCall)]
		extern static public Int32 PCIE9676_ReleaseSystemEvent( IntPtr hEvent );	

		/// <summary>
		/// Each length doubles the one before, from 1024 (2^10) up to 32768 (2^15).
		/// </summary>
		public const Int32 FIFO_IDT7202_LENGTH=1024;  //IDT7202 FIFO 腱Ψ窮度
		public const Int32 FIFO_IDT7203_LENGTH=2048;  //IDT7203 FIFO 腱Ψ窮度
		public const Int32 FIFO_IDT7204_LENGTH=4096;  //IDT7204 FIFO 腱Ψ窮度
		public const Int32 FIFO_IDT7205_LENGTH=8192;  //IDT7205 FIFO 腱Ψ窮度
		public const Int32 FIFO_IDT7206_LENGTH=16384;  //IDT7206 FIFO 腱Ψ窮度
		public const Int32 FIFO_IDT7207_LENGTH=32768; //IDT7207 FIFO 腱Ψ窮度
   };
}
