Namespace Sys
''' <summary>
''' Declarations for the native library PCI8100_64, with the constants and structures its functions
''' take; each Declare function is called through platform invoke, so every argument's type and
''' ByVal or ByRef mode sets what the library receives.
''' </summary>
Module PCI8100_64
    ''' <summary>
    ''' Values for the OutputRange and Frequency fields of PCI8100_PARA_DA; each pair shares the
    ''' codes 0 and 1, so only the field it is stored in tells them apart.
    ''' </summary>
    Public Const PCI8100_OUTPUT_FRE_LOW = 0
    Public Const PCI8100_OUTPUT_FRE_HIGH = 1
    Public Const PCI8100_OUTPUT_N5000_P5000mV = 0
    Public Const PCI8100_OUTPUT_N10000_P10000mV = 1

    ''' <summary>
    ''' Codes for PCI8100_PARA_DA.TriggerMode; the TRIGSRC, TRIGDIR and CLOCKSRC groups below go in
    ''' the TriggerSource, TriggerDir and ClockSource fields.
    ''' </summary>
    Public Const PCI8100_TRIGMODE_SINGLE = 0
    Public Const PCI8100_TRIGMODE_CONTINUOUS = 1
    Public Const PCI8100_TRIGMODE_STEPED = 2
    Public Const PCI8100_TRIGMODE_BURST = 3

    Public Const PCI8100_TRIGSRC_SOFT_DA = 0
    Public Const PCI8100_TRIGSRC_ATR_DA = 1

    Public Const PCI8100_TRIGDIR_NEGATIVE = 0
    Public Const PCI8100_TRIGDIR_POSITIVE = 1
    Public Const PCI8100_TRIGDIR_POSIT_NEGAT = 2

    Public Const PCI8100_CLOCKSRC_IN = 0
    Public Const PCI8100_CLOCKSRC_OUT = 1
    Public Const PCI8100_SEGMENT_HEADER_SIZE = 12

    ''' <summary>
    ''' Mode flags for PCI8100_CreateFileObject; read is 0, the value when no bit is set, and create
    ''' and text sit in their own bits (&amp;H1000, &amp;H4000) apart from the low access bits.
    ''' </summary>
    Public Const PCI8100_modeRead = &H0            ''<Open for read only (default)
    Public Const PCI8100_modeWrite = &H1           ''<Open for write only 
    Public Const PCI8100_modeReadWrite = &H2       ''<Open for read/write fails if file does not exist 
    Public Const PCI8100_modeCreate = &H1000       ''<Create and open and fails if file does not exist 
    Public Const PCI8100_typeText = &H4000         ''<File access bit
    Public Const PCI8100_REG_RAM_CPLD = 0          ''Register RAM CPLD
    Public Const PCI8100_REG_RAM_DA0BUFFER = 1     ''Register TAB DA通道0
    Public Const PCI8100_REG_RAM_DA1BUFFER = 2     ''Register TAB DA通道1
    
    ''' <summary>
    ''' Passed ByRef to InitDeviceDA and to SaveParaDA, LoadParaDA and ResetParaDA; the field order
    ''' and the 32-bit Integer width set the memory layout the library reads and writes.
    ''' </summary>
    Public Structure PCI8100_PARA_DA
        Dim OutputRange As Integer     ''输出范围
        Dim Frequency As Integer       ''输出频率
        Dim LoopCount As Integer       ''次数
        Dim TriggerMode As Integer     ''触发模式
        Dim TriggerSource As Integer   ''触发源
        Dim TriggerDir As Integer      ''触发方向
        Dim bSingleOut As Integer      ''单振幅
        Dim ClockSource As Integer     ''时钟源
    End Structure
    ''' <summary>
    ''' Element type of the SegmentInfo arrays given to ReadSegmentInfo and InitDeviceDA, one entry
    ''' per segment.
    ''' </summary>
    Public Structure PCI8100_SEGMENT_INFO
        Dim SegLoopCount As Integer
        Dim SegmentSize As Integer
    End Structure
    ''' <summary>
    ''' Filled in by PCI8100_GetDevStatusDA through its ByRef argument; the caller reads it
    ''' afterwards.
    ''' </summary>
    Public Structure PCI8100_STATUS_DA
        dim bEnable as Integer
        dim bTrigFlag as Integer
        dim bConverting as Integer
        dim nCurSegNum as Integer
        dim nCurSegAddr as Integer
        dim nCurLoopCount as Integer
        dim nCurSegLoopCount as Integer
    End Structure

    ''
    ''	Device Manage Functions
    ''
    Declare Function PCI8100_CreateDevice Lib "PCI8100_64" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    ''' <summary>
    ''' Takes a physical device ID where PCI8100_CreateDevice takes a logical one; both default the
    ''' ID to 0 through Optional, and both return an Integer handle.
    ''' </summary>
    Declare Function PCI8100_CreateDeviceEx Lib "PCI8100_64" (Optional ByVal DevicePhysID As Integer = 0) As Integer
    Declare Function PCI8100_GetDeviceCount Lib "PCI8100_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' Both IDs come back through ByRef arguments; the Boolean result only reports success.
    ''' </summary>
    Declare Function PCI8100_GetDeviceCurrentID Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8100_ListDeviceDlg Lib "PCI8100_64" (ByVal hDevice As Integer) As Boolean
    Declare Function PCI8100_ReleaseDevice Lib "PCI8100_64" (ByVal hDevice As Integer) As Boolean
    ''
    ''Analog Output function
    ''
    Declare Function PCI8100_SetDevTrigLevelDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal fTrigLevelVolt As Single) As Boolean
    ''' <summary>
    ''' Frequency is set per channel; every DA function here names the channel in its nDAChannel
    ''' argument.
    ''' </summary>
    Declare Function PCI8100_SetDevFrequencyDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nFrequency As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_ReadSegmentInfo Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByVal SegmentInfo() As PCI8100_SEGMENT_INFO, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' SegmentInfo is passed as a pointer to its first element, so SegmentCount is the only length
    ''' the library is given and must not exceed the array.
    ''' </summary>
    Declare Function PCI8100_InitDeviceDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByVal SegmentInfo() As PCI8100_SEGMENT_INFO, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' nWriteSizeWords counts Short samples, not bytes; the number the library reports back arrives
    ''' in nRetSizeWords, which can be compared with the request.
    ''' </summary>
    Declare Function PCI8100_WriteDeviceBulkDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_ReadDeviceBulkDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_EnableDeviceDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_SetDeviceTrigDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal bSetSyncTrig As Boolean, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' Status is reported per channel, so reading both channels takes two calls with two
    ''' PCI8100_STATUS_DA values.
    ''' </summary>
    Declare Function PCI8100_GetDevStatusDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef pDAStatus As PCI8100_STATUS_DA, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_DisableDeviceDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_ReleaseDeviceDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' Writes one code word straight to a channel, without the segment buffer that
    ''' WriteDeviceBulkDA fills.
    ''' </summary>
    Declare Function PCI8100_WriteDeviceOneDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal ulDataCode As UInt32, ByVal nDAChannel As Integer) As Boolean
    ''' <summary>
    ''' Save, load and reset all take the parameter block ByRef, so LoadParaDA and ResetParaDA can
    ''' write new values into the caller's structure.
    ''' </summary>
    Declare Function PCI8100_SaveParaDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_LoadParaDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8100_ResetParaDA Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean

    ''
    ''	Digital Input / Output functions
    ''
    Declare Function PCI8100_GetDeviceDI Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal bDISts() As Byte) As Boolean
    ''' <summary>
    ''' Output states go in as a byte array, one element per line; RetDeviceDO uses the same array
    ''' shape.
    ''' </summary>
    Declare Function PCI8100_SetDeviceDO Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    Declare Function PCI8100_RetDeviceDO Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal bDOSts() As Byte) As Boolean
    ''
    ''	Register read/write functions (Linear)
    ''
    Declare Function PCI8100_GetDeviceAddr Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef MemCPLDBase As UInt32, ByRef MemDA0Buffer As UInt32, ByRef MemDA1Buffer As UInt32) As Boolean
    ''' <summary>
    ''' The BAR value comes back through the ByRef UInt32.
    ''' </summary>
    Declare Function PCI8100_GetDeviceBar Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef pulPCIBar As UInt32) As Boolean
    ''' <summary>
    ''' The address written is LinearAddr plus OffsetBytes; the base addresses come from
    ''' PCI8100_GetDeviceAddr through its three ByRef outputs.
    ''' </summary>
    Declare Function PCI8100_WriteRegisterByte Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
    Declare Function PCI8100_WriteRegisterWord Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function PCI8100_WriteRegisterULong Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
    Declare Function PCI8100_ReadRegisterByte Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddrAs As UInt32, ByVal OffsetBytesAs As UInt32) As Byte
    Declare Function PCI8100_ReadRegisterWord Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
    Declare Function PCI8100_ReadRegisterULong Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32
    ''' <summary>
    ''' Port access takes only a port number, with no base address and offset pair as in the
    ''' register functions.
    ''' </summary>
    Declare Function PCI8100_WritePortByte Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As Byte) As Boolean
    Declare Function PCI8100_WritePortWord Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt16) As Boolean
    Declare Function PCI8100_WritePortULong Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt32) As Boolean
    Declare Function PCI8100_ReadPortByte Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As Byte
    Declare Function PCI8100_ReadPortWord Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt16
    Declare Function PCI8100_ReadPortULong Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt32
    ''
    ''	Disk access functions
    ''
    Declare Function PCI8100_CreateFileObject Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef strFileName As String, ByVal Mode As Integer) As Integer
    ''' <summary>
    ''' pDataBuffer is a single Short passed by reference, so the library receives the address of
    ''' that element, while nWriteSizeBytes is a count of bytes, not of samples.
    ''' </summary>
    Declare Function PCI8100_WriteFile Lib "PCI8100_64" (ByVal hFileObject As Integer, ByRef pDataBuffer As Short, ByVal nWriteSizeBytes As Integer) As Boolean
    ''' <summary>
    ''' Unlike WriteFile, reading takes its own byte offset, and the size is again in bytes, so
    ''' reading N samples needs 2 * N.
    ''' </summary>
    Declare Function PCI8100_ReadFile Lib "PCI8100_64" (ByVal hFileObject As Integer, ByRef pDataBuffer As Short, ByVal OffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
    Declare Function PCI8100_SetFileOffset Lib "PCI8100_64" (ByVal hFileObject As Integer, ByVal nOffsetBytes As Integer) As Boolean
    Declare Function PCI8100_GetFileLength Lib "PCI8100_64" (ByVal hFileObject As Integer) As UInt32
    Declare Function PCI8100_ReleaseFile Lib "PCI8100_64" (ByVal hFileObject As Integer) As Boolean
    Declare Function PCI8100_GetDiskFreeBytes Lib "PCI8100_64" (ByRef strDiskName As String) As Integer
    ''
    ''	System access functions
    ''
    Declare Function PCI8100_CreateSystemEvent Lib "PCI8100_64" () As Integer
    ''' <summary>
    ''' Releases an event handle of the kind that PCI8100_CreateSystemEvent returns as an Integer.
    ''' </summary>
    Declare Function PCI8100_ReleaseSystemEvent Lib "PCI8100_64" (ByVal hEvent As Integer) As Boolean
    Declare Function PCI8100_kbhit Lib "PCI8100_64" () As Boolean
    Declare Function PCI8100_getch Lib "PCI8100_64" () As SByte
    Declare Function PCI8100_DelayTimeUs Lib "PCI8100_64" (ByVal hDevice As Integer, ByVal nTimeUs As Integer) As Boolean
    ''' <summary>
    ''' Alias binds this VB name to the library export PCI8100_SaveParaInt, so callers must use
    ''' PCI8100_64_SaveParaInt while the Load counterpart keeps the plain PCI8100_ name.
    ''' </summary>
    Declare Function PCI8100_64_SaveParaInt Lib "PCI8100_64" Alias "PCI8100_SaveParaInt" (ByVal hDevice As Integer, ByRef strParaName As String, ByVal nValue As Integer) As Boolean
    Declare Function PCI8100_LoadParaInt Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef strParaName As String, ByVal nDefaultVal As Integer) As UInt32
    Declare Function PCI8100_SaveParaString Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef strParaName As String, ByRef strParaVal As String) As Boolean
    Declare Function PCI8100_LoadParaString Lib "PCI8100_64" (ByVal hDevice As Integer, ByRef strParaName As String, ByRef strParaVal As String, ByVal strDefaultVal As Short) As Boolean
    ''
    ''	System error function
    ''
    Declare Function PCI8100_GetLastErrorEx Lib "PCI8100_64" (ByRef strFuncName As String, ByRef strErrorMsg As String) As UInt32
    ''' <summary>
    ''' Takes only the function name, where GetLastErrorEx also returns the message text.
    ''' </summary>
    Declare Function PCI8100_RemoveLastErrorEx Lib "PCI8100_64" (ByRef strFuncName As String) As Boolean
End Module

    ''' <summary>
    ''' Fills a Short sample buffer with one of five waveforms, all sized for a 12-bit range of 0 to
    ''' 4095; GenerateWave picks the generator, and every generator writes from SegmentAddr onward.
    ''' </summary>
    Module Wave
        Public Const WAVE_SINE = 0
        Public Const WAVE_RAND = 1
        Public Const WAVE_PULSE = 2
        Public Const WAVE_TRIGANGLE = 3
        Public Const WAVE_DC = 4
        ''' <summary>
        ''' Shared start offset added to every index written by the generators below; set it before
        ''' each call so that several segments can be built in one buffer one after another.
        ''' </summary>
        Public SegmentAddr As Integer
 
    ''' <summary>
    ''' The buffer must hold at least SegmentAddr + BufferSize elements, or the generator throws
    ''' IndexOutOfRangeException; a WaveType outside 0 to 4 writes nothing, and the result is 1
    ''' whatever happens, since the generators' own results are ignored.
    ''' </summary>
    Function GenerateWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer, ByVal WaveType As Integer) As Integer
        Select Case WaveType
            Case WAVE_SINE
                GenerateSineWave(DataBuffer, BufferSize, Cycle)
            Case WAVE_RAND
                GenerateRandWave(DataBuffer, BufferSize)
            Case WAVE_PULSE
                GeneratePulseWave(DataBuffer, BufferSize, Cycle)
            Case WAVE_TRIGANGLE
                ' The peak of 2047 around a midpoint of 2047 keeps the triangle between 0 and
                ' 4094.
                TriangleWave(DataBuffer, 2047, BufferSize, Cycle)
            Case WAVE_DC
                GenerateDCWave(DataBuffer, BufferSize)
        End Select

        Return &H1

    End Function

    ''' <summary>
    ''' Cycle is the period in samples; a Cycle of 0 makes I Mod Cycle throw DivideByZeroException,
    ''' and each period restarts at phase 0 because the index is reduced modulo Cycle.
    ''' </summary>
    Function GenerateSineWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer
        Dim I As Integer

        For I = 0 To BufferSize - 1
            ' Uses 3.14 for pi, and Convert.ToInt16 rounds to the nearest whole number; with Cycle
            ' = 8, I = 2 gives sin(1.57), about 1, so 2048 + 2047 = 4095.
            DataBuffer(I + SegmentAddr) = Convert.ToInt16((Math.Sin(2 * 3.14 * (I Mod Cycle) / Cycle)) * (2048) + 2047)
            ' &HFFFFS is the Short -1, the value produced when the sine reaches -1 (-2048 + 2047);
            ' it becomes 0 so that no sample goes below the 0 to 4095 range.
            If DataBuffer(I + SegmentAddr) = &HFFFFS Then
                DataBuffer(I + SegmentAddr) = 0
            End If
        Next
        Return &H1
    End Function

    ''' <summary>
    ''' Each sample is drawn on its own from Rnd, so there is no period and no Cycle argument.
    ''' </summary>
    Function GenerateRandWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer) As Integer
        Dim I As Integer

        For I = 0 To BufferSize - 1
            ' Rnd returns a Single in [0, 1), and the implicit conversion to Short rounds the
            ' product, so samples run from 0 to 4095.
            DataBuffer(I + SegmentAddr) = Rnd() * 4095
        Next
        Return &H1
    End Function

    ''' <summary>
    ''' Gives a square wave whose half-period is a fixed 32 samples, whatever Cycle is passed.
    ''' </summary>
    Function GeneratePulseWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer
        Dim I As Integer
        Dim bToggle As Boolean
        Dim nCnt As Integer

        ' Half-period in samples; the full period is 2 * nCnt = 64.
        nCnt = 32
        bToggle = False

        For I = 0 To BufferSize - 1
            ' bToggle starts False and flips at I = 0, so samples 0 to 31 are 4095, samples 32 to
            ' 63 are 0, and the pattern repeats.
            If (I Mod nCnt = 0) Then
                bToggle = Not bToggle
            End If
            If bToggle Then
                DataBuffer(I + SegmentAddr) = 4095
            Else
                DataBuffer(I + SegmentAddr) = 0
            End If
        Next
        Return &H1
    End Function

    ''' <summary>
    ''' Builds the wave from three line pieces per period: up from the midpoint to the peak, down
    ''' through the midpoint to the trough, and back up to the midpoint; Cycle / 4 is floating-point
    ''' division, so the piece boundaries need not be whole numbers.
    ''' </summary>
    Function TriangleWave(ByVal pBuffer() As Short, ByVal PeakValue As Integer, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer
        Dim I As Integer
        Dim nPos As Integer
        Dim nOffset As Short

        For I = 0 To BufferSize - 1
            nOffset = 0
            ' For a positive Cycle, nPos falls in 0 to Cycle - 1, so exactly one of the three
            ' ranges below matches.
            nPos = I Mod Cycle
            If (nPos >= 0) And (nPos <= (Cycle / 4)) Then
                ' Rising quarter; with Cycle = 100 and PeakValue = 2047, nPos = 10 gives 4 * 20470
                ' / 100 = 818.8, plus 2047, which rounds to 2866 when stored as a Short.
                pBuffer(I + SegmentAddr) = 4 * (PeakValue * nPos) / Cycle + 2047 + nOffset
            End If
            If (nPos > Cycle / 4) And (nPos <= (3 * Cycle) / 4) Then
                ' Falling half; the term Cycle / 2 - nPos goes from positive to negative, so with
                ' Cycle = 100 the value moves from 4094 at nPos 25 through 2047 at nPos 50 to 0 at
                ' nPos 75.
                pBuffer(I + SegmentAddr) = (4) * (PeakValue * ((Cycle / 2) - (nPos))) / Cycle + 2047 + nOffset
            End If
            If (nPos > (3 * Cycle) / 4) And (nPos <= Cycle) Then
                ' Last quarter rising back to the midpoint; with Cycle = 100, nPos 76 gives -4 *
                ' 2047 * 24 / 100 + 2047, about 81.9, stored as 82.
                pBuffer(I + SegmentAddr) = (-4) * (PeakValue * (Cycle - nPos)) / Cycle + 2047 + nOffset
            End If
        Next
        Return &H1
    End Function

    ''' <summary>
    ''' Leaves the whole range from SegmentAddr to SegmentAddr + BufferSize - 1 at the constant
    ''' 4095.
    ''' </summary>
    Function GenerateDCWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer) As Integer
        Dim I As Integer

        For I = 0 To BufferSize - 1
            DataBuffer(I + SegmentAddr) = 0
        Next

        ' This second pass overwrites every zero just written, so the final level is 4095.
        For I = 0 To BufferSize - 1
            DataBuffer(I + SegmentAddr) = 4095
        Next
        Return &H1
    End Function
    End Module
End Namespace
