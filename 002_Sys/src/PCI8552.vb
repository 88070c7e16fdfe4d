Imports System.Runtime.InteropServices

Namespace Sys
''' <summary>
''' The declarations below bind to the native library PCI8552_64 on first call, not at load time. If
''' that library cannot be found the call throws DllNotFoundException, and if its bitness differs
''' from the process it throws BadImageFormatException. Because SetLastError is set, the Win32 error
''' code can be read with Marshal.GetLastWin32Error right after a call returns False or 0.
''' </summary>
Friend Module PCI8552

    ''' <summary>
    ''' Only the codes 0 and 1 are defined, so one bit per channel is enough to hold the range in
    ''' InputRange0 and InputRange1.
    ''' </summary>
    Public Const PCI8552_INPUT_N1000_P1000mV As Integer = 0     'Define channel voltage +-1000mV
    Public Const PCI8552_INPUT_N5000_P5000mV As Integer = 1     'Define channel voltage +-5000mV

    ''' <summary>
    ''' Only the codes 0 and 1 are defined, so one bit per channel is enough to hold the coupling in
    ''' CouplingType.
    ''' </summary>
    Public Const PCI8552_COUPLING_AC As Integer = 0             'Define channel input AC coupling
    Public Const PCI8552_COUPLING_DC As Integer = 1             'Define channel input DC coupling

    ''' <summary>
    ''' These values go into TriggerMode. The field comment lists the same 0 to 3 order, so the two
    ''' must stay in step.
    ''' </summary>
    Public Const PCI8552_TRIGMODE_MIDL As Integer = 0           'When triggered, halfway collecting data in the acquisition
    Public Const PCI8552_TRIGMODE_POST As Integer = 1           'Triggered, N points to collect data after trigger
    Public Const PCI8552_TRIGMODE_PRE As Integer = 2            'When triggered, M points to collect data before trigger
    Public Const PCI8552_TRIGMODE_DELAY As Integer = 3          'When triggered, the delay by N points to collect data only
    'U32_AtrTrig
    Public Const PCI8552_ATRTRIG_CH0 As Integer = 0             'ATR trigger source is channel1
    ''' <summary>
    ''' These values go into ATRTriggerChannel and select the channel that the ATR trigger source
    ''' (PCI8552_TRIGSRC_ATR = 2) follows. Value 0 is the first channel.
    ''' </summary>
    Public Const PCI8552_ATRTRIG_CH1 As Integer = 1             'ATR trigger source is channel2

    ''' <summary>
    ''' This value is stored in TriggerSource together with the TRIGSRC constants, although its name
    ''' says TRIGMODE. With 0 selected, capture is started by calling PCI8552_SetDeviceTrigAD.
    ''' </summary>
    Public Const PCI8552_TRIGMODE_SOFT As Integer = 0           'Software trigger source
    ''' <summary>
    ''' The trigger source codes run 0 to 3 together with PCI8552_TRIGMODE_SOFT above.
    ''' </summary>
    Public Const PCI8552_TRIGSRC_DTR As Integer = 1             'DTR trigger source
    Public Const PCI8552_TRIGSRC_ATR As Integer = 2             'ATR trigger source
    Public Const PCI8552_TRIGSRC_TRIGGER As Integer = 3         'External trigger source

    ''' <summary>
    ''' These values go into TriggerDir. The double-edge choice is the value 2 itself, not a
    ''' combination of 0 and 1.
    ''' </summary>
    Public Const PCI8552_TRIGDIR_NEGATIVE As Integer = 0        'Trigger direction negative edge
    Public Const PCI8552_TRIGDIR_POSITIVE As Integer = 1        'Trigger direction positive edge
    Public Const PCI8552_TRIGDIR_NEGAT_POSIT As Integer = 2     'Trigger direction double edge

    ''' <summary>
    ''' These values go into ClockSource.
    ''' </summary>
    Public Const PCI8552_CLOCKSRC_IN As Integer = 0             'Sampling clock source is input clock 
    Public Const PCI8552_CLOCKSRC_PXI10M As Integer = 1         'Sampling clock source is PXI 10MHz clock 
    Public Const PCI8552_CLOCKSRC_OUT As Integer = 2            'Sampling clock source is output clock

    ''' <summary>
    ''' These values go into OutClockSource. TRIGGER0 to TRIGGER7 run 0 to 7, so the code for
    ''' trigger line n is n.
    ''' </summary>
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER0 As Integer = 0    'Output clock is Trigger0 
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER1 As Integer = 1    'Output clock is trigger1
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER2 As Integer = 2    'Output clock is trigger2
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER3 As Integer = 3    'Output clock is trigger3
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER4 As Integer = 4    'Output clock is trigger4
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER5 As Integer = 5    'Output clock is trigger5
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER6 As Integer = 6    'Output clock is trigger6
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER7 As Integer = 7    'Output clock is trigger7
    ''' <summary>
    ''' The PXI STAR value comes right after the eight trigger lines, so it must stay at 8.
    ''' </summary>
    Public Const PCI8552_OUTCLOCKSRC_PXISTAR As Integer = 8     'Output clock is PXI STAR clock

#Region "Device operation function prototype"
    '*****************************************************************************
    '** Function name: PCI8552_CreateDevice()
    '** Function: Create device object
    '** Input parameters:
    '**   - INT32   DeviceLgcID:   Device ID
    '** Output Parameters:
    '**   - INT32:   Non-0:  Device object handle
    '           0:   Failure
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_CreateDevice(ByVal DeviceLgcID As Integer) As IntPtr
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_GetDeviceCount() 
    '** Function: Get the number of devices of the card
    '** Input parameters:
    '   - INT32: hDevice     Device object handle
    '/* Output Parameters: 
    '  INT16: Number of devices 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_GetDeviceCount(ByVal hDevice As IntPtr) As Short
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ListDeviceDlg() 
    '** Function: Debug View Device 
    '** Input parameters:
    '  - INT32: hDevice     Device object handle  
    '** Output Parameters: 
    '  BOOL:  TRUE       Device exists 
    '  FALSE     There is no device or failure  
    '// Can debug interface quickly to show that the device link, confirm the card is 
    ''normal, you can use arbitrary waveform generator card WindDxpert software 
    ''debugging interface link to check the status of the card 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ListDeviceDlg(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ReleaseDevice() 
    '** Function: free the device object 
    '** Input parameters:
    '  - INT32 hDevice     Device object handle  
    '/* Output Parameters: 
    '  BOOL:  TRUE  Success 
    '  FALSE    Failure 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReleaseDevice(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_GetDDR2Length() 
    '** Function: Get the DDR2 size of the card 
    '** Input parameters:
    '  - INT32   hDevice:   Device object handle 
    '** Output Parameters: 
    '  UINT32:  ulDDR2Length  DDR2 size 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_GetDDR2Length(ByVal hDevice As IntPtr, ByRef pulDDR2Length As UInteger) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ADCalibration() 
    '** Function: AD calibration after power on 
    '** Input parameters:
    ' - INT32 hDevice      Device object handle  
    '** Output Parameters: 
    '  BOOL:  TRUE   Calibration success 
    '   FALSE     Calibration failure  
    '// Read the device status and wait for the calibration complete after the call 
    ''PCI8552_ADCalibration 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ADCalibration(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_InitDeviceAD()  
    '** Function: Initialize the AD device, configure the AD equipment works, 
    '** initialize the board's working status.  
    '** Input parameters:
    '   - INT32  hDevice  Device object handle  
    '  - PCI8552_PARA_AD * pADPara
    '** Output Parameters:
    '   BOOL:   TRUE    Acquisition system initialization is successful
    '          FALSE    Initialization failed 

    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_InitDeviceAD(ByVal hDevice As IntPtr, ByRef pADPara As PCI8552.PCI8552_PARA_AD) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_StartDeviceAD() 
    '** Function: start the AD and prepare to collect acquisition data 
    '** Input parameters:
    '  - INT32   hDevice:   Device object handle
    '** Output Parameters:
    '   BOOL:   TRUE    Start the board system success

    '          FALSE    Start failed 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_StartDeviceAD(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_SetDeviceTrigAD() 
    '** Function: Soft trigger input data, as the external trigger source 
    '** Input parameters:
    '  - INT32  hDevice  Device object handle  
    '** Output Parameters: 
    '  BOOL: TRUE   Successful 
    '      FALSE Failure 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_SetDeviceTrigAD(ByVal hDevice As IntPtr) As Boolean
    End Function


    '/***************************************************************************** 
    '** Function name: PCI8552_GetDevStatusAD() 
    '** Function: Get card acquisition status 
    '** Input parameters:
    '   - INT32   hDevice:   Device object handle
    '** Output Parameters: 
    '   BOOL:  TRUE    Acquisition is completed 
    '          FALSE    Acquisition fails or the acquisition has not completed  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_GetDevStatusAD(ByVal hDevice As IntPtr, ByRef pADStatus As PCI8552.PCI8552_STATUS_AD) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ReadDeviceAD() 
    '** Function: Read AD sampling data, only read that has been sampled but not read data 
    '** Input parameters:
    '   — INT32 hDevice:        Device object handle
    '   - UINT16 * ADBuffer       Prepare to read the data buffer
    '   — INT32 nReadSizeWords:     Number of words to read
    '   — INT32 ulStartAddr:     Start address
    '** Output Parameters:
    '   — nRetSizeWords:    the actual reading of the data length (word) 
    '   BOOL:   TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadDeviceAD(ByVal hDevice As IntPtr, ByVal ADBuffer() As UShort, ByVal nReadSizeWords As Integer, ByVal ulStartAddr As Integer, ByRef nRetSizeWords As Long) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_StopDeviceAD() 
    '** Function: stop collecting data 
    '** Input parameters:
    '  - INT32  hDevice  Device object handle  
    '** Output Parameters:
    ' BOOL:  TRUE   Success 
    '           FALSE Failure  
    '// Stop collecting data. 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_StopDeviceAD(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ReleaseDeviceAD() 
    '** Function: release AD device 
    '** Input parameters:
    '   - INT32  hDevice:   Device object handle  
    '** Output Parameters: 
    '  BOOL:  TRUE   Success 
    '     FALSE  Failure  
    '// Reset the AD can be reused 
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReleaseDeviceAD(ByVal hDevice As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_SaveParaAD()  
    '** Function: save the device parameter AD 
    '** Input parameters:
    '  - INT32   hDevice:    Device object handle
    '  - PCI8552_PARA_AD * pADPara
    '** Output Parameters: 
    '  BOOL:   TRUE   Success 
    '          FALSE  Failure  
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_SaveParaAD(ByVal hDevice As IntPtr, ByRef pADPara As PCI8552.PCI8552_PARA_AD) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_LoadParaAD() 
    '** Function: loading device parameter AD 
    '** Input parameters:
    '   - INT32   hDevice:   Device object handle
    '   - PCI8552_PARA_AD * pADPara
    '** Output Parameters:
    '   BOOL:    TRUE   Success 
    '          FALSE   Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_LoadParaAD(ByVal hDevice As IntPtr, ByRef pADPara As PCI8552.PCI8552_PARA_AD) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ResetParaAD() 
    '** Function: Reset the device parameters to the factory settings AD 
    '** Input parameters:
    '   - INT32   hDevice:   Device object handle
    '   - PCI8552_PARA_AD * pADPara     Device parameters
    '** Output Parameters:
    '  BOOL:  TRUE   Success
    '          FALSE   Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ResetParaAD(ByVal hDevice As IntPtr, ByRef pADPara As PCI8552.PCI8552_PARA_AD) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_GetDeviceBar() 
    '** Function: Device gets the device's Linear address 
    '** Input parameters:
    '  - INT32   hDevice:   Device object handle    
    '** Output Parameters:
    '   BOOL:   TRUE   Non-zero: Linear address 0: failure  
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_GetDeviceBar(ByVal hDevice As IntPtr, ByVal pulPCIBar() As IntPtr) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_GetDevVersion() 
    '** Function: Get device software and firmware version information 
    '** Input parameters:
    '  - INT32   hDevice:     Device object handle
    '** Output Parameters:
    '   — UINT32 * pulFmwVersion        Firmware version
    '―  UINT32 * pulDriverVersion     Software version
    '   BOOL:   TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_GetDevVersion(ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_WriteRegisterByte() 
    '** Function: Write BYTE value to register 
    '** Input parameters:
    '   - UINT8 * LinearAddr:       Linear address 
    '   - UINT Offset:           Offset address
    '   - UINT8 Value:             Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters:
    ' BOOL: TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WriteRegisterByte(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_WriteRegisterWord() 
    '** Function: Write WORD value to register 
    '** Input parameters:
    '    - UINT8 * LinearAddr:         Linear address
    '   - UINT Offset:           Offset address
    '   - UINT16 Value:           Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters:
    '   BOOL:    TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WriteRegisterWord(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_WriteRegisterUInt32() 
    '** Function: Write LONG value to register 
    '** Input parameters:
    '  - UINT8 * LinearAddr:       Linear address
    '   - UINT Offset:           Offset address  
    '   - UINT32 Value:             Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters: 
    '  BOOL: TRUE   Success FALSE Failure  
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WriteRegisterUInt32(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ReadRegisterByte()   
    '** Function: Read BYTE value from the register 
    '** Input parameters:
    '  - UINT8 * LinearAddr:          Linear address
    '   - UINT Offset:                Offset address
    '  - SOFTINT hDevice:           Device object handle
    '** Output Parameters: 
    '   — UINT8:           Register value
    '****************************************************************************/
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadRegisterByte(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_ReadRegisterWord() 
    '** Function: Read WORD value from the register 
    '** Input parameters:
    '    - UINT8 * LinearAddr:       Linear address
    '   - UINT Offset:           Offset address
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters:
    '   UINT16: Register values
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadRegisterWord(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UShort
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_WriteRegisterULong() 
    '** Function: LONG value of register 
    '** Input parameters:
    '  - UINT8 * LinearAddr:        Linear address 
    '   - UINT Offset:           Offset address
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters:
    '   UINT32: Register values
    '****************************************************************************/ 
    <DllImport("PCI8552_64", EntryPoint:="PCI8552_ReadRegisterULong", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WriteRegisterULong(ByVal hDevice As IntPtr, ByVal LinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger
    End Function

    '/***************************************************************************** 
    '** Function name: PCI8552_WritePortByte() 
    '** Function: Write BYTE value to IO port 
    '** Input parameters:
    '  - nPort:    Port number 
    '    - UINT Offset:        Offset address
    '   - UINT8 Value:           Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters: 
    '  BOOL: TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WritePortByte(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As Byte) As Boolean
    End Function

    '    /*****************************************************************************
    '** Function name: PCI8552_WritePortWord()
    '** Function: Write WORD value to IO port
    '** Input parameters:
    '   — nPort:         Port number
    '   - UINT Offset:        Offset address
    '   - UINT16 Value:           Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters: 
    '  BOOL: TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WritePortWord(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UShort) As Boolean
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_WritePortUInt32()
    '** Function: Write LONG value to IO port
    '** Input parameters:
    '  - nPort:       Port number
    '   - UINT Offset:      Offset address
    '   - UINT32 Value:           Register values 
    '   - SOFTINT hDevice:       Device object handle
    '** Output Parameters: 
    '  BOOL: TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_WritePortUInt32(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger, ByVal Value As UInteger) As Boolean
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_ReadPortByte()
    '** Function: Read BYTE value from IO port
    '** Input parameters:
    '   — nPort:      Port number
    '   - UINT Offset:        Offset address
    '** Output Parameters: 
    '  port value
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadPortByte(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As Byte
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_ReadPortWord()
    '** Function: Read WORD value from IO port
    '** Input parameters:
    '   — nPort:      Port number
    '   - UINT Offset:        Offset address
    '** Output Parameters:
    '  port value
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadPortWord(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As UShort
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_ReadRegisterULong()
    '** Function: Read LONG value
    '** Input parameters:
    '   — nPort:      Port number
    '   - UINT Offset:        Offset address
    '** Output Parameters: 
    '  port value
    '****************************************************************************/ 
    <DllImport("PCI8552_64", EntryPoint:="PCI8552_ReadPortULong", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReadRegisterULong(ByVal hDevice As IntPtr, ByVal nPort As IntPtr, ByVal offserBytes As UInteger) As UInteger
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_CreateSystemEvent()
    '** Function: Apply for a hardware interrupt generated by the event
    '** Input parameters:
    '   void
    '** Output Parameters: 
    '  INT32: >0:  Event handle      <= 0: Failure  
    '  	// Returns the event handle for the notification function call. 
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_CreateSystemEvent() As IntPtr
    End Function

    '        /*****************************************************************************
    '** Function name: PCI8552_ReleaseSystemEvent()
    '** Function: release a hardware interrupt generated by the event
    '** Input parameters:
    '    - SOFTINT   hEvent:     Event handle
    '** Output Parameters: 
    '  BOOL:  TRUE   Success FALSE Failure  
    '****************************************************************************/ 
    <DllImport("PCI8552_64", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)> _
    Public Function PCI8552_ReleaseSystemEvent(ByVal hEvent As IntPtr) As Boolean
    End Function
#End Region

#Region "Device and control structures"

    ''' <summary>
    ''' Native code reads this structure through the ByRef argument of PCI8552_InitDeviceAD,
    ''' SaveParaAD, LoadParaAD and ResetParaAD. It has no StructLayout attribute, so the VB default
    ''' of sequential layout applies and the fields go out in the order declared. It holds 17
    ''' Integer fields of 4 bytes each, 68 bytes in total. Adding, removing, reordering or retyping
    ''' a field shifts every later field as the library sees it.
    ''' </summary>
    Public Structure PCI8552_PARA_AD
        ''' <summary>
        ''' This is a bit mask with one bit per channel, where bit n enables CHn. For example,
        ''' enabling CH0 and CH1 gives 1 + 2 = &amp;H3.
        ''' </summary>
        Public bChannelArray0 As Integer                        'bit31....bit4 bit3 bit2 bit1 bit0
        '   Open  now  CH3  CH2  CH1  CH0 
        Public bChannelArray1 As Integer                        'bit31...bit8    bit7       bit6      bit5       bit4 
        '   Open  now  CH7   CH6   CH5   CH4
        Public Frequency As Integer '< Sampling frequency (kHz) 
        ''' <summary>
        ''' This is a per-channel bit mask like bChannelArray0, with each bit holding one
        ''' PCI8552_INPUT_* code. For example, CH0 at +-5000mV and CH1 at +-1000mV gives bit0 = 1
        ''' and bit1 = 0, so the value is 1.
        ''' </summary>
        Public InputRange0 As Integer                           'bit31......bit4 bit3 bit2 bit1 bit0
        '   Open  now  CH3  CH2  CH1  CH0
        Public InputRange1 As Integer                           'bit31...bit8    bit7       bit6      bit5       bit4
        '   Open  now  CH7 CH6  CH5   CH4
        Public CouplingType As Integer                          'bit31....bit4 bit3 bit2 bit1 bit0
        '  CH3  CH2  CH1  CH0
        Public M_Length As Integer '< M sampling points (only effective PRE mode) 
        ''' <summary>
        ''' The N count uses a signed 32-bit Integer, so the largest value it can hold is
        ''' 2,147,483,647.
        ''' </summary>
        Public N_Length As Integer '< N sampling points  
        ''' <summary>
        ''' This takes one of PCI8552_TRIGMODE_MIDL, POST, PRE or DELAY (0 to 3).
        ''' </summary>
        Public TriggerMode As Integer '< Trigger Mode : 0:Midl;1:Post;2:Pre;3:Delay
        ''' <summary>
        ''' This takes PCI8552_ATRTRIG_CH0 or PCI8552_ATRTRIG_CH1.
        ''' </summary>
        Public ATRTriggerChannel As Integer '< Automatic trigger channel
        ''' <summary>
        ''' This takes PCI8552_TRIGMODE_SOFT (0) or one of PCI8552_TRIGSRC_DTR, ATR or TRIGGER (1 to
        ''' 3).
        ''' </summary>
        Public TriggerSource As Integer '< Trigger Source
        ''' <summary>
        ''' This takes one of the PCI8552_TRIGDIR_* values (0 to 2).
        ''' </summary>
        Public TriggerDir As Integer '< Trigger Dir 
        Public TrigLevelVolt As Integer '< Trigger threshold voltage value 
        Public TrigCount As Integer '< Trigger Count 
        ''' <summary>
        ''' This takes one of the PCI8552_CLOCKSRC_* values (0 to 2).
        ''' </summary>
        Public ClockSource As Integer '< Sampling clock source  
        ''' <summary>
        ''' This takes one of the PCI8552_OUTCLOCKSRC_* values (0 to 8).
        ''' </summary>
        Public OutClockSource As Integer '< Output clock source 
        ''' <summary>
        ''' Only bits 0 to 2 carry meaning, so this field is a mask and not a single code.
        ''' </summary>
        Public bClockSourceDir As Integer                       'Bit2 Bit1 Bit0 
        '   Input output voltage 10MHz Total number
    End Structure

    ''' <summary>
    ''' PCI8552_GetDevStatusAD fills this structure through a ByRef argument, using the same
    ''' sequential layout. It has 5 Integer fields, 20 bytes in total, so the field count and order
    ''' must stay as they are.
    ''' </summary>
    Public Structure PCI8552_STATUS_AD
        ''' <summary>
        ''' The flags in this structure are Integer so that each one matches a 4-byte native field.
        ''' A flag counts as set when it is not 0.
        ''' </summary>
        Public bADEanble As Integer '< Whether to open the AD 
        Public bTrigger As Integer '<Trigger 
        Public bComplete As Integer '< Acquisition is completed 
        Public bAheadTrig As Integer '< Advance trigger 
        ''' <summary>
        ''' This is a signed 32-bit value, the same width as the ulStartAddr argument of
        ''' PCI8552_ReadDeviceAD.
        ''' </summary>
        Public lEndAddr As Integer '< Acquisition of DDR2 end address 
    End Structure

#End Region


End Module
End Namespace
