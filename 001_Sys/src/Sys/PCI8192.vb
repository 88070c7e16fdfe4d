Option Strict Off
Option Explicit On

Namespace Sys
''' <summary>
''' Declarations for the native PCI8192_32 library. Each Declare must match its native signature,
''' because a wrong parameter count or width is not caught at compile time.
''' </summary>
Module PCI8192
	
	
	'**************************************************************************************
'*
'* Module Name:
'*      PCI8192.xxx
'* Abstract:
'*      This module contains Device Control constants and class ou
'*      declaration
'**************************************************************************************

Structure PCI8192_PARA_AD 'The structure for A/D device setup
	''' <summary>
	''' This record is passed ByRef to the driver, so the field order and the 32-bit Integer width
	''' of each field make up the native layout. Reordering, inserting or widening a field shifts
	''' every field after it.
	''' </summary>
	Dim ADMode As Integer 'AD mode: 0--SEQUENCE, 1--GROUP
	Dim FirstChannel As Integer 'The A/D first convert channel
	Dim LastChannel As Integer 'The A/D last convert channel
	Dim Frequency As Integer 'The A/D sample frequency os clock ticks
	Dim InputRange As Integer 'The A/D input rang selected for conversion
	Dim GroupInterval As Integer 'The interval between groups
	Dim LoopsOfGroup As Integer 'Loops of group
	Dim Gains As Integer 'The gain selected for software programmable gain
	Dim TriggerMode As Integer 'The trigger mode: 0--Software trigger, 1--Post trigger
	Dim TriggerType As Integer 'The trigger type for post trigger
	Dim TriggerDir As Integer 'The trigger direction: 0--negative direction
	Dim ClockSource As Integer 'The A/D clock source:0--Internal 1--External
	Dim bClockOutput As Integer 'The A/D clock output:0--Disable 1--Enable
	Dim GroundingMode As Integer 'The A/D grounding mode:0--single ended 1--differential
End Structure
	Structure PCI8192_STATUS_AD 'The structure of the fifo status and the
		''' <summary>
		''' This record is filled by PCI8192_GetDevStatusProAD, so its field order and Integer
		''' widths must match the native record in the same way.
		''' </summary>
		Dim bNotEmpty As Integer
		Dim bHalf As Integer
		Dim bOverflow As Integer
	End Structure
	
	'* Declare the A/D mode
	Public Const PCI8192_ADMODE_SEQUENCE As Integer = &H0s
	Public Const PCI8192_ADMODE_GROUP As Integer = &H1s
	'* Declare the A/D analog input range
	Public Const PCI8192_INPUT_N10000_P10000mV As Integer = &H0s
	''' <summary>
	''' These are codes for InputRange, not voltages. The name gives the span, so code 1 selects
	''' -5000 to +5000 mV.
	''' </summary>
	Public Const PCI8192_INPUT_N5000_P5000mV As Integer = &H1s
	Public Const PCI8192_INPUT_N2500_P2500mV As Integer = &H2s
	Public Const PCI8192_INPUT_0_P10000mV As Integer = &H3s
	Public Const PCI8192_INPUT_0_P5000mV As Integer = &H4s
	'* Declare the A/D analog gains
	Public Const PCI8192_GAINS_1MULT As Integer = &H0s
	''' <summary>
	''' These are codes for Gains, not multipliers. 10x is code 3, so passing 10 would not select a
	''' gain of 10.
	''' </summary>
	Public Const PCI8192_GAINS_2MULT As Integer = &H1s
	Public Const PCI8192_GAINS_5MULT As Integer = &H2s
	Public Const PCI8192_GAINS_10MULT As Integer = &H3s
	'* Declare the A/D trigger mode
	Public Const PCI8192_TRIGMODE_SOFT As Integer = &H0s
	Public Const PCI8192_TRIGMODE_POST As Integer = &H1s
	'* Declare the A/D trigger type
	Public Const PCI8192_TRIGTYPE_EDGE As Integer = &H0s
	Public Const PCI8192_TRIGTYPE_PULSE As Integer = &H1s
	'* declare the A/D trigger direction
	Public Const PCI8192_TRIGDIR_NEGATIVE As Integer = &H0s
	Public Const PCI8192_TRIGDIR_POSITIVE As Integer = &H1s
	Public Const PCI8192_TRIGDIR_POSIT_NEGAT As Integer = &H2s
	'* declare the A/D sampling clock
	Public Const PCI8192_CLOCKSRC_IN As Integer = &H0s
	Public Const PCI8192_CLOCKSRC_OUT As Integer = &H1s
	Public Const PCI8192_CLOCKOUT_DISABLE As Integer = &H0s
	Public Const PCI8192_CLOCKOUT_ENABLE As Integer = &H1s
	'* declare the A/D grounding mode
	Public Const PCI8192_GNDMODE_SE As Integer = &H0s
	Public Const PCI8192_GNDMODE_DI As Integer = &H1s
	'* Declare the D/A analog output range
	Public Const PCI8192_OUTPUT_0_P5000mV As Integer = &H0s
	''' <summary>
	''' These output range codes are passed as OutputRange to PCI8192_WriteDeviceDA and are separate
	''' from the input range codes above.
	''' </summary>
	Public Const PCI8192_OUTPUT_0_P10000mV As Integer = &H1s
	Public Const PCI8192_OUTPUT_0_P10800mV As Integer = &H2s
	Public Const PCI8192_OUTPUT_N5000_P5000mV As Integer = &H3s
	Public Const PCI8192_OUTPUT_N10000_P10000mV As Integer = &H4s
	Public Const PCI8192_OUTPUT_N10800_P10800mV As Integer = &H5s
	
	''' <summary>
	''' Returns the device handle that every other call takes. Free it with PCI8192_ReleaseDevice.
	''' </summary>
	Declare Function PCI8192_CreateDevice Lib "PCI8192_32"  (ByVal DeviceLgcID As Integer) As IntPtr
	Declare Function PCI8192_GetDeviceCount Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Integer
	Declare Function PCI8192_GetDeviceCurrentID Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
	Declare Function PCI8192_ListDeviceDlg Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI8192_ReleaseDevice Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	
	'************* Programmable Analog register functions (Base Region)*************
	
	Declare Function PCI8192_InitDeviceProAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
	Declare Function PCI8192_StartDeviceProAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI8192_GetDevStatusProAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8192_STATUS_AD) As Boolean
	''' <summary>
	''' The array is passed as a pointer to its first element and the driver writes into it, so it
	''' must hold at least nReadSizeWords elements. nRetSizeWords reports how many were read.
	''' </summary>
	Declare Function PCI8192_ReadDeviceProAD_Npt Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal ADBuffer As UInt32(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Declare Function PCI8192_ReadDeviceProAD_Half Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal ADBuffer As UInt32(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Declare Function PCI8192_StopDeviceProAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI8192_ReleaseDeviceProAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	
	
	'************** Interrupt functions for A/D conversion ***********
	Declare Function PCI8192_InitDeviceIntAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal hEvent As IntPtr, ByVal nFifoHalfLength As UInt32, ByRef pADPara As PCI8192_PARA_AD) As Boolean
	Declare Function PCI8192_StartDeviceIntAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI8192_ReadDeviceIntAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pADBuffer As UInt32(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
	Declare Function PCI8192_StopDeviceIntAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	Declare Function PCI8192_ReleaseDeviceIntAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr) As Boolean
	
	'************** Conventional functions for A/D conversion ***********
	
	Declare Function PCI8192_SaveParaAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
	Declare Function PCI8192_LoadParaAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
	Declare Function PCI8192_ResetParaAD Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pADPara As PCI8192_PARA_AD) As Boolean
	Declare Function PCI8192_WriteDeviceDA Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean
	''' <summary>
	''' Long is 64-bit in VB.NET, so the BAR and the linear addresses and ports below are carried as
	''' 64-bit values.
	''' </summary>
	Declare Function PCI8192_GetDeviceBar Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByRef pbPCIBar As Long) As Boolean
	Declare Function PCI8192_WriteRegisterByte Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
	Declare Function PCI8192_WriteRegisterWord Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32, ByVal Value As Integer) As Boolean
	Declare Function PCI8192_WriteRegisterULong Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32, ByVal Value As Integer) As Boolean
	Declare Function PCI8192_ReadRegisterByte Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32) As Byte
	''' <summary>
	''' Short is signed, so word values from &amp;H8000 upward come back negative. Mask the result
	''' with And &amp;HFFFF to read it unsigned.
	''' </summary>
	Declare Function PCI8192_ReadRegisterWord Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32) As Short
	Declare Function PCI8192_ReadRegisterULong Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbLinearAddr As Long, ByVal OffsetBytes As UInt32) As UInt32
	Declare Function PCI8192_WritePortByte Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
	Declare Function PCI8192_WritePortWord Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
	Declare Function PCI8192_WritePortULong Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
	Declare Function PCI8192_ReadPortByte Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32) As Byte
	''' <summary>
	''' This returns a signed Short in the same way as PCI8192_ReadRegisterWord, so apply the same
	''' mask to read it unsigned.
	''' </summary>
	Declare Function PCI8192_ReadPortWord Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32) As Short
	Declare Function PCI8192_ReadPortULong Lib "PCI8192_32"  (ByVal hDevice As IntPtr, ByVal pbPort As Long, ByVal OffsetBytes As UInt32) As UInt32
	Declare Function PCI8192_CreateSystemEvent Lib "PCI8192_32"  () As IntPtr
	Declare Function PCI8192_ReleaseSystemEvent Lib "PCI8192_32"  (ByVal hEvent As IntPtr) As Boolean
	Declare Function PCI8192_kbhit Lib "PCI8192_32"  () As Integer
	
	'Fifo standard length
	Public Const FIFO_IDT7202_LENGTH As Integer = 1024 '1K
	Public Const FIFO_IDT7203_LENGTH As Integer = 204
	Public Const FIFO_IDT7204_LENGTH As Integer = 4096 '4K
	Public Const FIFO_IDT7205_LENGTH As Integer = 8192 '8K
	Public Const FIFO_IDT7206_LENGTH As Integer = 16384 '16K
	Public Const FIFO_IDT7207_LENGTH As Integer = 32768 '32K
	
End Module
End Namespace
