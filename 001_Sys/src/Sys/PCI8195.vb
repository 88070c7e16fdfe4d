Namespace Sys
''' <summary>
''' Each Declare binds by name to an export of PCI8195_32, which is loaded on first use. A missing
''' library or entry point therefore raises an exception at that first call, not at startup. With no
''' Ansi or Unicode keyword, string arguments go out as Ansi text, and Boolean results are
''' marshalled as 4-byte values.
''' </summary>
Module PCI8195

    ''''''''''''''''''''''''''''''''''''''''''''''''
    ' PCI8195.vb:  Invoke library from VB language
    ''''''''''''''''''''''''''''''''''''''''''''''''

    Public Const PCI8195_ADMODE_SEQUENCE = &H0        '' Sequence mode
    Public Const PCI8195_ADMODE_GROUP = &H1           '' Group mode

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Input voltage definations
    Public Const PCI8195_INPUT_N10000_P10000mV = &H0       '' N10V~P10V, input signal range: -10V ~ +10V
    ''' <summary>
    ''' These are selector codes 0 to 4 for InputRange, not millivolt values. Their numbering
    ''' differs from the output codes: &amp;H0 here means -10V to +10V.
    ''' </summary>
    Public Const PCI8195_INPUT_N5000_P5000mV = &H1         '' N5V~P5V, input signal range: -5V ~ +5V
    Public Const PCI8195_INPUT_N2500_P2500mV = &H2         '' N2.5V~P2.5V, input signal range: -2.5V ~ +2.5V
    Public Const PCI8195_INPUT_0_P10000mV = &H3            '' 0V~P10V, input signal range: 0V ~ +10V
    Public Const PCI8195_INPUT_0_P5000mV = &H4             '' 0V~P5V, input signal range: 0V ~ +5V

    '' Gain accuracy: (19.05uV / 1 mulriple) ~ (0.95uV / 20 multriple)
    Public Const PCI8195_GAINS_1MULT = &H0            '' Gains is 1, input signal is multiplied by 1
    ''' <summary>
    ''' The stored value is a selector code from 0 to 3, not the multiplier itself. For example, a
    ''' gain of 10 is &amp;H3, and writing 10 into Gains is not that code.
    ''' </summary>
    Public Const PCI8195_GAINS_2MULT = &H1            '' Gains is 2, input signal is multiplied by 2
    Public Const PCI8195_GAINS_5MULT = &H2            '' Gains is 5, input signal is multiplied by 5
    Public Const PCI8195_GAINS_10MULT = &H3           '' Gains is 10, input signal is multiplied by 10

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Trigger Mode
    Public Const PCI8195_TRIGMODE_SOFT = &H0          '' Soft Trigger
    Public Const PCI8195_TRIGMODE_POST = &H1          '' Hardware Trigger

    '' Trigger Type
    Public Const PCI8195_TRIGTYPE_EDGE = &H0          '' Edge Trigger
    Public Const PCI8195_TRIGTYPE_PULSE = &H1         '' Pulse Trigger

    '' Trigger Direction
    Public Const PCI8195_TRIGDIR_NEGATIVE = &H0       '' Negative edge or narrow pulse
    Public Const PCI8195_TRIGDIR_POSITIVE = &H1       '' Positive edge or wide pulse
    Public Const PCI8195_TRIGDIR_POSIT_NEGAT = &H2    '' Positive and negative edge or any pulse

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Clock Source
    Public Const PCI8195_CLOCKSRC_IN = &H0            '' Input clock and internal clock
    Public Const PCI8195_CLOCKSRC_OUT = &H1           '' Output

    '' Clock output mode
    Public Const PCI8195_CLOCKOUT_DISABLE = &H0       '' Disable clock output
    Public Const PCI8195_CLOCKOUT_ENABLE = &H1        '' Enable clock output

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Grounding mode
    Public Const PCI8195_GNDMODE_SE = &H0             '' Single-end mode
    Public Const PCI8195_GNDMODE_DI = &H1             '' Differential mode

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Output voltage definations
    Public Const PCI8195_OUTPUT_0_P5000mV = &H0       '' 0V~P5V, output signal range: 0V ~ +5V
    ''' <summary>
    ''' Output codes run 0 to 5 on their own scale: &amp;H0 is 0V to +5V here but -10V to +10V for
    ''' input. Do not pass an input range constant as OutputRange.
    ''' </summary>
    Public Const PCI8195_OUTPUT_0_P10000mV = &H1      '' 0V~P10V, output signal range: 0V ~ +10V
    Public Const PCI8195_OUTPUT_0_P10800mV = &H2      '' 0V~P10.8V, output signal range: 0V ~ + 10.8V
    Public Const PCI8195_OUTPUT_N5000_P5000mV = &H3   '' N5V~P5V, output signal range:   -5V ~ +5V
    Public Const PCI8195_OUTPUT_N10000_P10000mV = &H4 '' N10V~P10V, output signal range: -10V ~ +10V
    Public Const PCI8195_OUTPUT_N10800_P10800mV = &H5 '' N10.8V~P10.8V, output signal range: -10.8V ~ +10.8V

    '' Gate Control Mode, 82C54 mode parameter, If PortB(&H476, 0) = 0, mode = 0, Else mode =1
    Public Const PCI8195_GATEMODE_POSITIVE_0 = &H0            '' Gate control positive (0)
    ''' <summary>
    ''' The values 0 to 5 line up with the six counter modes of the 82C54.
    ''' </summary>
    Public Const PCI8195_GATEMODE_RISING_1 = &H1              '' Gate control rising edge control (+) (1)
    Public Const PCI8195_GATEMODE_POSITIVE_2 = &H2            '' Gate control positive (2)
    Public Const PCI8195_GATEMODE_POSITIVE_3 = &H3            '' Gate control positive (3)
    Public Const PCI8195_GATEMODE_POSITIVE_4 = &H4            '' Gate control positive (4)
    Public Const PCI8195_GATEMODE_RISING_5 = &H5              '' Gate control rising edge control (+) (5)

    ''' <summary>
    ''' Create (&amp;H1000) and Text (&amp;H4000) use bits apart from the access values 0 to 2.
    ''' Combining them with Or, as in PCI8195_modeWrite Or PCI8195_modeCreate = &amp;H1001, keeps
    ''' both parts.
    ''' </summary>
    Public Const PCI8195_modeRead = &H0
    Public Const PCI8195_modeWrite = &H1
    Public Const PCI8195_modeReadWrite = &H2
    Public Const PCI8195_modeCreate = &H1000
    Public Const PCI8195_typeText = &H4000

    '' A-D convertion parameter struct
    Public Structure PCI8195_PARA_AD             '' A/D convert parameter structure
        ''' <summary>
        ''' The native side reads this block by field position: 14 Integers laid out in order, 56
        ''' bytes in all. Reordering, inserting or retyping a field shifts every later setting.
        ''' </summary>
        Dim ADMode As Integer                    '' A/D sampling mode: sequence mode or group mode
        Dim FirstChannel As Integer              '' First conversion channel, from 0 to 31
        Dim LastChannel As Integer               '' Last conversion channel, from 0 to 31
        Dim Frequency As Integer                 '' Sampling rate
        Dim InputRange As Integer                '' Voltage range for A/D conversion
        Dim GroupInterval As Integer             '' Group interval numbers
        Dim LoopsOfGroup As Integer              '' Loops of group
        Dim Gains As Integer                     '' Gains factor, from 1 to 10
        Dim TriggerMode As Integer               '' Trigger Mode: soft trigger or 82C54 trigger
        Dim TriggerType As Integer               '' Trigger Type
        Dim TriggerDir As Integer                '' Trigger Direction
        Dim ClockSource As Integer               '' Input or output clock
        Dim bClockOutput As Integer              '' Clock output to FIFO: true or false
        Dim GroundingMode As Integer             '' Single end or Differential
    End Structure

    '' A-D status
    Public Structure PCI8195_STATUS_AD           '   A/D status structure
        ''' <summary>
        ''' Three Integers, 12 bytes, read by position. A flag counts as set when it is nonzero, not
        ''' only when it equals 1.
        ''' </summary>
        Dim bNotEmpty As Integer                 '' FIFO is not empty
        Dim bHalf As Integer                     '' Half of FIFO, true or false
        Dim bOverflow As Integer                 '' FIFO is overflow, true or false
    End Structure

    '' Routine to create device object
    Public Declare Function PCI8195_CreateDevice Lib "PCI8195_32" (ByVal DeviceID As Integer) As IntPtr


     '' Routine to get device count
    Public Declare Function PCI8195_GetDeviceCount Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Integer

    '' Routine to get device current ID
    Public Declare Function PCI8195_GetDeviceCurrentID Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef DevicePhysID As Integer, ByRef DeviceLgcID As Integer) As Boolean

     '' Routine to list device in a dialog
    Public Declare Function PCI8195_ListDeviceDlg Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    ' Routine to release device object
    Public Declare Function PCI8195_ReleaseDevice Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean


    '' Routine to set frequency of A/D and D/A work based on 82C54
    Public Declare Function PCI8195_SetDevFrequencyAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nFrequency As Integer) As Boolean

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Routines for A/D process
    Public Declare Function PCI8195_InitDeviceProAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8195_PARA_AD) As Boolean


    Public Declare Function PCI8195_StartDeviceProAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8195_GetDevStatusProAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pADStatus As PCI8195_STATUS_AD) As Boolean

     ''' <summary>
     ''' The array reaches the library as a pointer to its first element, so the library cannot see
     ''' its length. The buffer must hold at least nReadSizeWords elements. nRetSizeWords reports
     ''' how many were actually filled.
     ''' </summary>
     Public Declare Function PCI8195_ReadDeviceProAD_Npt Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean
     Public Declare Function PCI8195_ReadDeviceProAD_Half Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal ADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

     Public Declare Function PCI8195_StopDeviceProAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8195_ReleaseDeviceProAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    '' Routines for A/D interrupt service process
    Public Declare Function PCI8195_InitDeviceIntAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal hEvent As Integer, ByVal nFifoHalfLength As UInteger, ByRef pADPara As PCI8195_PARA_AD) As Boolean

    Public Declare Function PCI8195_StartDeviceIntAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    ''' <summary>
    ''' The buffer follows the same rule: it needs room for nReadSizeWords 16-bit elements, and the
    ''' filled count comes back in nRetSizeWords.
    ''' </summary>
    Public Declare Function PCI8195_ReadDeviceIntAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pADBuffer As UShort(), ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer) As Boolean

    Public Declare Function PCI8195_StopDeviceIntAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean

    Public Declare Function PCI8195_ReleaseDeviceIntAD Lib "PCI8195_32" (ByVal hDevice As IntPtr) As Boolean


    '' Save and load parameters for A/D process
    Public Declare Function PCI8195_SaveParaAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8195_PARA_AD) As Boolean
    ''' <summary>
    ''' ByRef passes the address of the caller's structure, so Load and Reset write the settings
    ''' straight into it.
    ''' </summary>
    Public Declare Function PCI8195_LoadParaAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8195_PARA_AD) As Boolean
    Public Declare Function PCI8195_ResetParaAD Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pADPara As PCI8195_PARA_AD) As Boolean


    ' Routine for D/A convertion
    Public Declare Function PCI8195_WriteDeviceDA Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal OutputRange As Integer, ByVal nDAData As Short, ByVal nDAChannel As Integer) As Boolean

    '' Countrt/Timer Operations
    Public Declare Function PCI8195_SetDeviceCNT Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal ContrlMode As UInteger, ByVal CNTVal As UInteger, ByVal ulChannel As UInteger) As Boolean
    ''' <summary>
    ''' pCNTVal is passed by reference so the library can store the counter value in the caller's
    ''' variable.
    ''' </summary>
    Public Declare Function PCI8195_GetDeviceCNT Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pCNTVal As UInteger, ByVal ulChannel As UInteger) As Boolean

    '' Get Info
    Public Declare Function PCI8195_GetDeviceAddr Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef LinearAddr As UInteger, ByRef PhysAddr As UInteger, ByVal RegisterID As Integer) As Boolean
    Public Declare Function PCI8195_GetDevVersion Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean

    '' Register access method through Memory                    
    Public Declare Function PCI8195_WriteRegisterByte Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8195_WriteRegisterWord Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI8195_WriteRegisterULong Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' Unlike the register writes, these return the value read instead of a success flag.
    ''' </summary>
    Public Declare Function PCI8195_ReadRegisterByte Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As Byte
    Public Declare Function PCI8195_ReadRegisterWord Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UShort
    Public Declare Function PCI8195_ReadRegisterULong Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As UInteger, ByVal OffsetBytes As UInteger) As UInteger

    '' Register access method through I/O Port
    Public Declare Function PCI8195_WritePortByte Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI8195_WritePortWord Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI8195_WritePortULong Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger, ByVal Value As UInteger) As Boolean

    ''' <summary>
    ''' The port reads likewise return the value read instead of a success flag.
    ''' </summary>
    Public Declare Function PCI8195_ReadPortByte Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As Byte
    Public Declare Function PCI8195_ReadPortWord Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UShort
    Public Declare Function PCI8195_ReadPortULong Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal nPort As UInteger) As UInteger

    '' Routines for file system
    Public Declare Function PCI8195_CreateFileObject Lib "PCI8195_32" (ByVal hDevice As IntPtr, ByVal strFileName As String, ByVal Mode As Integer) As IntPtr

    ''' <summary>
    ''' ByRef hands over the address of a single UShort. To write a whole buffer, pass its first
    ''' element and give the length in bytes, not words. For example, 1024 words is 2048 bytes.
    ''' </summary>
    Public Declare Function PCI8195_WriteFile Lib "PCI8195_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UShort, ByVal nWriteSizeBytes As Integer) As Boolean
    ''' <summary>
    ''' Both the offset and the size are in bytes. Pass the first element of a buffer with room for
    ''' nReadSizeBytes / 2 words, so 4096 bytes needs 2048 elements.
    ''' </summary>
    Public Declare Function PCI8195_ReadFile Lib "PCI8195_32" (ByVal hFileObject As IntPtr, ByRef pDataBuffer As UShort, ByVal nOffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Public Declare Function PCI8195_SetFileOffset Lib "PCI8195_32" (ByVal hFileObject As IntPtr, ByVal nOffsetBytes As Integer) As Boolean
    Public Declare Function PCI8195_GetFileLength Lib "PCI8195_32" (ByVal hFileObject As IntPtr) As UInteger
    Public Declare Function PCI8195_ReleaseFile Lib "PCI8195_32" (ByVal hFileObject As IntPtr) As Boolean

    ''' <summary>
    ''' The result is 64-bit, so free space above 4 GB is not truncated.
    ''' </summary>
    Public Declare Function PCI8195_GetDiskFreeBytes Lib "PCI8195_32" (ByVal strDiskName As String) As ULong

    '' Routines for System Event Object
    Public Declare Function PCI8195_CreateSystemEvent Lib "PCI8195_32" () As IntPtr
    Public Declare Function PCI8195_ReleaseSystemEvent Lib "PCI8195_32" (ByVal hEvent As IntPtr) As Boolean

   
End Module
End Namespace
