Option Strict Off
Option Explicit On
Namespace Sys
''' <summary>
''' All declarations here bind to the native library PCI8502_32. Handles and most values cross as
''' 32-bit Integer, and every entry point except CreateDevice, GetDeviceCount's peers aside, takes
''' the hDevice that PCI8502_CreateDevice returned.
''' </summary>
Module PCI8502

	''' <summary>
	''' Values for InputRange0 to InputRange3 in PCI8502_PARA_AD. These are plain Integer constants,
	''' not an enum, so nothing stops a value from another group being stored in that field.
	''' </summary>
	Public Const PCI8502_INPUT_N1000_P1000mV As Integer = &H0
	Public Const PCI8502_INPUT_N5000_P5000mV As Integer = &H1

	''' <summary>
	''' Values for CouplingType. It is a single field, so one coupling applies to all four channels.
	''' </summary>
	Public Const PCI8502_COUPLING_AC As Integer = &H0
	Public Const PCI8502_COUPLING_DC As Integer = &H1

	''' <summary>
	''' Values for TriggerMode. The numbers 0 to 3 recur in the trigger source, ATR channel and
	''' clock groups, so a mixed-up constant still compiles and still passes a valid-looking number.
	''' </summary>
	Public Const PCI8502_TRIGMODE_MIDL As Integer = &H0 'Gated
	Public Const PCI8502_TRIGMODE_POST As Integer = &H1 'Post
	Public Const PCI8502_TRIGMODE_PRE As Integer = &H2 'Pre-Post
	Public Const PCI8502_TRIGMODE_DELAY As Integer = &H3 'Delay

	''' <summary>
	''' Values for ATRTriggerChannel. Indices 0 to 3 match InputRange0 to InputRange3.
	''' </summary>
	Public Const PCI8502_ATRTRIG_CH0 As Integer = &H0
	Public Const PCI8502_ATRTRIG_CH1 As Integer = &H1
	Public Const PCI8502_ATRTRIG_CH2 As Integer = &H2
	Public Const PCI8502_ATRTRIG_CH3 As Integer = &H3

	''' <summary>
	''' Despite its TRIGMODE prefix, this belongs with the TRIGSRC values for the TriggerSource
	''' field. Its value 0 is the same as PCI8502_TRIGMODE_MIDL, so only the field it is written to
	''' tells the two apart.
	''' </summary>
	Public Const PCI8502_TRIGMODE_SOFT As Integer = &H0 '-software
	Public Const PCI8502_TRIGSRC_DTR As Integer = &H1 '- DTR
	Public Const PCI8502_TRIGSRC_ATR As Integer = &H2 '- ATR
	Public Const PCI8502_TRIGSRC_TRIGGER As Integer = &H3 '- Trigger
	''' <summary>
	''' Values for TriggerDir.
	''' </summary>
	Public Const PCI8502_TRIGDIR_NEGATIVE As Integer = &H0 '- negative
	Public Const PCI8502_TRIGDIR_POSITIVE As Integer = &H1 '- positive
	Public Const PCI8502_TRIGDIR_NEGAT_POSIT As Integer = &H2 '- negative-positive

	''' <summary>
	''' Values for ClockSource.
	''' </summary>
	Public Const PCI8502_CLOCKSRC_IN As Integer = &H0
	Public Const PCI8502_CLOCKSRC_OUT As Integer = &H1
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER0 As Integer = &H0
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER1 As Integer = &H1
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER2 As Integer = &H2
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER3 As Integer = &H3
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER4 As Integer = &H4
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER5 As Integer = &H5
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER6 As Integer = &H6
	Public Const PCI8502_OUTCLOCKSRC_TRIGGER7 As Integer = &H7
	Public Const PCI8502_OUTCLOCKSRC_PXISTAR As Integer = &H8

	''' <summary>
	''' Passed ByRef to InitDeviceAD, SaveParaAD, LoadParaAD and ResetParaAD, so the native side
	''' reads or writes it in place. Field order and the all-Integer types fix the layout at 16
	''' fields of 4 bytes, 64 bytes in all. Reordering, inserting or retyping a field shifts every
	''' field after it as the library sees it.
	''' </summary>
	Public Structure PCI8502_PARA_AD
		Dim Frequency As Integer

		''' <summary>
		''' One range per channel, in channel order 0 to 3. Each takes a PCI8502_INPUT_* value.
		''' </summary>
		Dim InputRange0 As Integer
		Dim InputRange1 As Integer
		Dim InputRange2 As Integer
		Dim InputRange3 As Integer

		Dim CouplingType As Integer

		Dim M_Length As Integer
		Dim N_Length As Integer

		''' <summary>
		''' Takes PCI8502_TRIGMODE_MIDL to PCI8502_TRIGMODE_DELAY.
		''' </summary>
		Dim TriggerMode As Integer
		Dim ATRTriggerChannel As Integer
		''' <summary>
		''' Takes PCI8502_TRIGMODE_SOFT or one of the PCI8502_TRIGSRC_* values.
		''' </summary>
		Dim TriggerSource As Integer
		Dim TriggerDir As Integer
		Dim TrigLevelVolt As Integer

		Dim ClockSource As Integer
		Dim OutClockSource As Integer
		Dim bClockSourceDir As Integer
	End Structure

	''' <summary>
	''' Filled in place by PCI8502_GetDevStatusAD. The flags are 4-byte Integers, not VB Boolean, so
	''' the layout stays at five 4-byte fields. Test them against zero: comparing with True checks
	''' for -1 under Option Strict Off.
	''' </summary>
	Public Structure PCI8502_STATUS_AD
		Dim bADEanble As Integer
		Dim bTrigger As Integer
		Dim bComplete As Integer
		Dim bAheadTrig As Integer

		Dim lEndAddr As Integer
	End Structure


	''' <summary>
	''' The handle is an Integer, so it fits only 32 bits. Pair each created device with
	''' PCI8502_ReleaseDevice.
	''' </summary>
	Public Declare Function PCI8502_CreateDevice Lib "PCI8502_32" (ByVal DeviceLgcID As Integer) As Integer
	'Description: Create PCI8502 device;
	'Parameters : DeviceLgcID, the logic device ID, correspond to the edit of device ID.
	'Returns    : int, return the device handle.

	Public Declare Function PCI8502_GetDeviceCount Lib "PCI8502_32" (ByVal hDevice As Integer) As Short
	'Description: Get the number of PCI8502 device;
	'Returns    : int, return the number of device.

	Public Declare Function PCI8502_ListDeviceDlg Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: List device info in a dialog;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_ReleaseDevice Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: Release the PCI8502 device;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_GetDDR2Length Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pulDDR2Length As UInteger) As Boolean
	'Description: get DDR length;
	'Parameters : *pulDDR2Length get the length of memory from the device.
	'Returns    : bool.

	Public Declare Function PCI8502_ADCalibration Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: AD calibration firstly;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_InitDeviceAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8502_PARA_AD) As Boolean
	'Description: Initial the parameters of devices;
	'Parameters : int, handle of the device.
	'PCI8502_PARA_AD *pADPara , the pointer to the parameters buffer.
	'Returns    : bool.

	Public Declare Function PCI8502_StartDeviceAD Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: Start the device collecting;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_SetDeviceTrigAD Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: Set uart trigger to IO board;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_GetDevStatusAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pADStatus As PCI8502_STATUS_AD) As Boolean
	'Description: Get the state of device;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_ReadDeviceAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef ADBuffer As UShort, ByVal nReadSizeWords As Integer, ByVal ulStartAddr As Integer, ByRef nRetSizeWords As Long) As Boolean
	'Description: Read the data from the device;
	'Parameters : int, handle of the device.
	'*ADBuffer, the pointer to the place where the data to put in.
	'ulSize, indicates the the number of the data to read in.
	'ulStartAddr, indicates the address of the data to read in.
	'*nRetSizeWords, indicates the the number of the data read in.
	'Returns    : bool.

	Public Declare Function PCI8502_StopDeviceAD Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: Stop the device collecting;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_ReleaseDeviceAD Lib "PCI8502_32" (ByVal hDevice As Integer) As Boolean
	'Description: Release the ad device;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_SaveParaAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8502_PARA_AD) As Boolean
	'Description: Save information about device buffer to files;
	'Parameters : int, handle of the device.
	'PCI8502_PARA_AD *pADPara , the pointer to the parameters buffer.
	'Returns    : bool.

	Public Declare Function PCI8502_LoadParaAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8502_PARA_AD) As Boolean
	'Description: load information about device buffer from files;
	'Parameters : int, handle of the device.
	'PCI8502_PARA_AD *pADPara , the pointer to the parameters buffer.
	'Returns    : bool.

	Public Declare Function PCI8502_ResetParaAD Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pADPara As PCI8502_PARA_AD) As Boolean
	'Description: Reset the parameters to default;
	'Parameters : int, handle of the device.
	'PCI8502_PARA_AD *pADPara , the pointer to the parameters buffer.
	'Returns    : bool.

	Public Declare Function PCI8502_GetDeviceBar Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pulPCIBar As Integer) As Boolean
	'Description: Get the linear address from the memory of device, Defined in the configuration registery;
	'Parameters : int, handle of the device.
	'*pulPCIBar, indicates return unsigned long pointer that obtained from device, correspond to the PCI configuration registery.
	'Returns    : bool.

	Public Declare Function PCI8502_GetDevVersion Lib "PCI8502_32" (ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
	'Description: get device firmware and driver version;
	'Parameters : int, handle of the device.
	'Returns    : bool.

	Public Declare Function PCI8502_WriteRegisterByte Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
	'Description: Write a byte to the  Register of device;
	'Parameters : int, handle of the device.
	'LinearAddr, indicates the base linear address of the the pci device, obtained by 'PCI8502_GetDeviceBar'.
	'OffsetBytes, indicates the offset address relatived to the base address of the obtained by applications.
	'Value, indicates the value will be written into the Register.
	'Returns    : bool.

	Public Declare Function PCI8502_WriteRegisterWord Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
	'Description: Write a U16 to the  Register of device;
	'Parameters : int, handle of the device.
	'LinearAddr, indicates the base linear address of the the pci device, obtained by 'PCI8502_GetDeviceBar'.
	'OffsetBytes, indicates the offset address relatived to the base address of the obtained by applications.
	'Value, indicates the value will be written into the Register.
	'Returns    : bool.

	Public Declare Function PCI8502_WriteRegisterUInt32 Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

	''' <summary>
	''' Register reads hand back the register contents as the function result instead of a Boolean,
	''' so these calls give no separate success indication.
	''' </summary>
	Public Declare Function PCI8502_ReadRegisterByte Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger) As Byte

	Public Declare Function PCI8502_ReadRegisterWord Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger) As UShort

	Public Declare Function PCI8502_WriteRegisterULong Lib "PCI8502_32" Alias "PCI8502_ReadRegisterULong" (ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As UInteger) As UInteger

	''' <summary>
	''' Port writes take the port base ByVal, so the native side receives the port number itself.
	''' </summary>
	Public Declare Function PCI8502_WritePortByte Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
	'Description: Write a byte to the Port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the bases, the byteound to the 'nPort'.
	'Value, indicates the value will be written into the Port.
	'Returns    : bool.


	Public Declare Function PCI8502_WritePortWord Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean
	'Description: Write a U16 to the Port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the bases, the byteound to the 'nPort'.
	'Value, indicates the value will be written into the Port.
	'Returns    : bool.


	Public Declare Function PCI8502_WritePortUInt32 Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean
	'Description: Write a U32 to the Port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the bases, the byteound to the 'nPort'.
	'Value, indicates the value will be written into the Port.
	'Returns    : bool.


	Public Declare Function PCI8502_ReadPortByte Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger) As Byte
	'Description: Read a Byte from the port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the io ports, the address are (nPort+offserBytes).
	'Returns    : Byte.


	Public Declare Function PCI8502_ReadPortWord Lib "PCI8502_32" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger) As UShort
	'Description: Read a U16 from the port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the io ports, the address are (nPort+offserBytes).
	'Returns    : unsigned short.


	Public Declare Function PCI8502_ReadRegisterULong Lib "PCI8502_32" Alias "PCI8502_ReadPortULong" (ByVal hDevice As Integer, ByVal nPort As Integer, ByVal offserBytes As UInteger) As UInteger
	'Description: Read a U32 from the port of device;
	'Parameters : int, handle of the device.
	'nPort, indicates the io port or other sources read from PCI device configration register.
	'offserBytes, indicates the offset address of the io ports, the address are (nPort+offserBytes).
	'Returns    : U32.


	Public Declare Function PCI8502_CreateSystemEvent Lib "PCI8502_32" () As Integer
	'Description: Create a system event;
	'Returns    : int, handle of the event.


	Public Declare Function PCI8502_ReleaseSystemEvent Lib "PCI8502_32" (ByVal hEvent As Integer) As Boolean
	'Description: Release the system event;
	'Parameters : hEvent, handle of the event.
	'Returns    : bool.


End Module
End Namespace
