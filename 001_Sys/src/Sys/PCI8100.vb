' Declares the constants, data structures and native entry points of the PCI8100_32 library, so
' the rest of the program can call it directly from managed code. A caller opens a board with one
' of the create calls and passes the returned Integer handle as hDevice to the D/A, digital I/O,
' register, port, file and parameter functions. It then gives the handle back through the release
' call. The D/A functions all take a channel number as their last argument. The structures carry
' settings to the library or status back from it through ByRef parameters. Nothing here keeps
' state, and every call goes straight to the native library.
Namespace Sys
Module PCI8100
''ENUM
'/* PCI8100 Constant definition */
Public Const PCI8100_OUTPUT_FRE_LOW = &H0
Public Const PCI8100_OUTPUT_FRE_HIGH = &H1

''' <summary>
''' The output-range codes go into PCI8100_PARA_DA.OutputRange. Like every group here they count up
''' from zero, so a new structure whose fields are still zero selects the first value of each group.
''' </summary>
Public Const PCI8100_OUTPUT_N5000_P5000mV = &H0
Public Const PCI8100_OUTPUT_N10000_P10000mV = &H1

''' <summary>
''' Codes 0 to 3 for PCI8100_PARA_DA.TriggerMode.
''' </summary>
Public Const PCI8100_TRIGMODE_SINGLE = &H0
Public Const PCI8100_TRIGMODE_CONTINUOUS = &H1
Public Const PCI8100_TRIGMODE_STEPED = &H2
Public Const PCI8100_TRIGMODE_BURST = &H3

Public Const PCI8100_TRIGSRC_SOFT_DA = &H0
Public Const PCI8100_TRIGSRC_ATR_DA = &H1

''' <summary>
''' Codes 0 to 2 for PCI8100_PARA_DA.TriggerDir.
''' </summary>
Public Const PCI8100_TRIGDIR_NEGATIVE = &H0
Public Const PCI8100_TRIGDIR_POSITIVE = &H1
Public Const PCI8100_TRIGDIR_POSIT_NEGAT = &H2

Public Const PCI8100_CLOCKSRC_IN = &H0  'Is not implemented
Public Const PCI8100_CLOCKSRC_OUT = &H1  'Is not implemented


'/* PCI8100 Data Structure Definition  */
Structure PCI8100_PARA_DA
    ''' <summary>
    ''' Each field is a 32-bit Integer in declaration order, and a VB Structure is laid out
    ''' sequentially by default. Reordering or retyping fields therefore changes what the native D/A
    ''' calls read through their ByRef parameter.
    ''' </summary>
    Dim OutputRange As Integer    '; // [In] 0-N5000_P5000mV, 1-N10000_P10000mV
    Dim Frequency As Integer        '; // [In]
    Dim LoopCount As Integer        '; // [In]
    Dim TriggerMode As Integer       '; // [In]
    Dim TriggerSource As Integer     '; // [In] - 1 /* Trigger by internal D/A timer */
    Dim TriggerDir As Integer       '; // [In] -1 /* 0-Negative edge, 1-Posistive edge, 2-Both */
    Dim bSingleOut As Integer       '; // [In] is not implemente
    Dim ClockSource As Integer          '; // [In] - is not implemente
End Structure
''' <summary>
''' Filled by PCI8100_GetDevStatusDA through its ByRef argument. The 0/1 flags are kept as Integer
''' rather than Boolean, so the whole structure stays seven consecutive 32-bit values.
''' </summary>
Structure PCI8100_STATUS_DA
    Dim bEnable As Integer          '; // [Out] 0-1
    Dim bTrigFlag As Integer                  '; // [Out] 0-1 Trigger found
    Dim bConverting As Integer           '; // [Out] 0-1 In D/A converting
    Dim nCurSegNum As Integer          '; // [Out] Segment number of current conversion process
    Dim nCurSegAddr As Integer      '; // [Out] The beginning address of current conversion process
    Dim nCurLoopCount As Integer            '; // [Out] How many times of transfers has conduct.
    Dim nCurSegLoopCount As Integer               '; // [Out] Current segment check item (If SegmntInfo.lSegLoopCount = 0, ignore this item )
End Structure
''' <summary>
''' An array of these is passed to PCI8100_InitDeviceDA and PCI8100_ReadSegmentInfo together with
''' SegmentCount. The native side receives only a pointer to the first element, so SegmentCount must
''' not exceed the array length.
''' </summary>
Structure PCI8100_SEGMENT_INFO
    Dim SegLoopCount As Integer        '; // [In] How many times this segment data is repeated, if value is 0,ignore this item .
    Dim SegmentSize As Integer            '; // [In] Data size of this segment.
End Structure
Public Const PCI8100_SEGMENT_HEADER_SIZE = 12

''' <summary>
''' Create and Text sit on bits separate from the 0 to 2 access values, so either can be Or'ed onto
''' one of them to form the Mode of PCI8100_CreateFileObject.
''' </summary>
Public Const PCI8100_modeRead = &H0
Public Const PCI8100_modeWrite = &H1
Public Const PCI8100_modeReadWrite = &H2
Public Const PCI8100_modeCreate = &H1000
Public Const PCI8100_typeText = &H4000

''' <summary>
''' Three selectors numbered 0 to 2, in the same order as the three addresses returned by
''' PCI8100_GetDeviceAddr.
''' </summary>
Public Const PCI8100_REG_RAM_CPLD = &H0
Public Const PCI8100_REG_RAM_DA0BUFFER = &H1
Public Const PCI8100_REG_RAM_DA1BUFFER = &H2

' PCI8100_GetDeviceCount
' PCI8100_GetDeviceCurrentID
Public Declare Function PCI8100_CreateDevice Lib "PCI8100_32" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
''' <summary>
''' Both open calls return the Integer handle that every other device call takes as hDevice. With no
''' argument, the Optional default of 0 is passed. The Ex form takes DevicePhysID where the plain
''' form takes DeviceLgcID.
''' </summary>
Public Declare Function PCI8100_CreateDeviceEx Lib "PCI8100_32" (Optional ByVal DevicePhysID As Integer = 0) As Integer

Public Declare Function PCI8100_GetDeviceCount Lib "PCI8100_32" (ByVal hDevice As Integer) As Integer
''' <summary>
''' Both IDs come back through the ByRef arguments, and the Boolean result only reports whether the
''' call succeeded.
''' </summary>
Public Declare Function PCI8100_GetDeviceCurrentID Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
Public Declare Function PCI8100_ListDeviceDlg Lib "PCI8100_32" (ByVal hDevice As Integer) As Boolean

''' <summary>
''' Takes the handle returned by a create call; pair each successful create with one release.
''' </summary>
Public Declare Function PCI8100_ReleaseDevice Lib "PCI8100_32" (ByVal hDevice As Integer) As Boolean

'把D/A触发电压改为LevelVolt--好像没用
Public Declare Function PCI8100_SetDevTrigLevelDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal fTrigLevelVolt As Single) As Boolean

Public Declare Function PCI8100_SetDevFrequencyDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nFrequency As Integer, ByVal nDAChannel As Integer) As Boolean

Public Declare Function PCI8100_ReadSegmentInfo Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByVal SegmentInfo() As PCI8100_SEGMENT_INFO, ByVal nDAChannel As Integer) As Boolean

''' <summary>
''' pDAPara is ByRef, so the native code receives the address of the caller's structure. The segment
''' array and SegmentCount follow the rule given at PCI8100_SEGMENT_INFO.
''' </summary>
Public Declare Function PCI8100_InitDeviceDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal SegmentCount As Integer, ByVal SegmentInfo() As PCI8100_SEGMENT_INFO, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
''' <summary>
''' A Short array is blittable and pinned for the duration of the call, so values the native side
''' writes in the read call land in the caller's array. Sizes are in 16-bit words, and the count
''' actually transferred comes back through nRetSizeWords.
''' </summary>
Public Declare Function PCI8100_WriteDeviceBulkDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nWriteSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_ReadDeviceBulkDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal DABuffer() As Short, ByVal nReadSizeWords As Integer, ByRef nRetSizeWords As Integer, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_EnableDeviceDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
''' <summary>
''' A Boolean parameter in a Declare is marshaled as a four-byte Win32 BOOL by default.
''' </summary>
Public Declare Function PCI8100_SetDeviceTrigDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal bSetSyncTrig As Boolean, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_GetDevStatusDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef pDAStatus As PCI8100_STATUS_DA, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_DisableDeviceDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_ReleaseDeviceDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nDAChannel As Integer) As Boolean

''' <summary>
''' Writes a single code as a UInt32 instead of a buffer, so it needs no segment setup through
''' PCI8100_InitDeviceDA.
''' </summary>
Public Declare Function PCI8100_WriteDeviceOneDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal ulDataCode As UInt32, ByVal nDAChannel As Integer) As Boolean

''' <summary>
''' All three take the parameter structure by reference, so the load and reset calls can overwrite
''' the caller's copy in place.
''' </summary>
Public Declare Function PCI8100_SaveParaDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_LoadParaDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean
Public Declare Function PCI8100_ResetParaDA Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef pDAPara As PCI8100_PARA_DA, ByVal nDAChannel As Integer) As Boolean

''' <summary>
''' The byte arrays are passed as a pointer to their first element. They must be at least as long as
''' the native side reads or writes, because no length is passed.
''' </summary>
Public Declare Function PCI8100_GetDeviceDI Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal bDISts As Byte()) As Boolean
Public Declare Function PCI8100_SetDeviceDO Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
Public Declare Function PCI8100_RetDeviceDO Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean

''' <summary>
''' The three addresses come back as UInt32 through ByRef arguments, the same type the register
''' calls below take as LinearAddr.
''' </summary>
Public Declare Function PCI8100_GetDeviceAddr Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef MemCPLDBase As UInt32, ByRef MemDA0Buffer As UInt32, ByRef MemDA1Buffer As UInt32) As Boolean
Public Declare Function PCI8100_GetDeviceBar Lib "PCI8100_32" (ByVal hDevice As Integer, ByRef pulPCIBar As UInt32) As Boolean
''' <summary>
''' The register calls take a base address plus a byte offset and differ only in access width: Byte,
''' UInt16 or UInt32.
''' </summary>
Public Declare Function PCI8100_WriteRegisterByte Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As Byte) As Boolean
Public Declare Function PCI8100_WriteRegisterWord Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt16) As Boolean
Public Declare Function PCI8100_WriteRegisterULong Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32, ByVal Value As UInt32) As Boolean
Public Declare Function PCI8100_ReadRegisterByte Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddrAs As UInt32, ByVal OffsetBytesAs As UInt32) As Byte
Public Declare Function PCI8100_ReadRegisterWord Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt16
Public Declare Function PCI8100_ReadRegisterULong Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal LinearAddr As UInt32, ByVal OffsetBytes As UInt32) As UInt32

''' <summary>
''' Port calls take a port number directly and have the same three widths as the register calls.
''' </summary>
Public Declare Function PCI8100_WritePortByte Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As Byte) As Boolean
Public Declare Function PCI8100_WritePortWord Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt16) As Boolean
Public Declare Function PCI8100_WritePortULong Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt32) As Boolean
Public Declare Function PCI8100_ReadPortByte Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As Byte
Public Declare Function PCI8100_ReadPortWord Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt16
Public Declare Function PCI8100_ReadPortULong Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt32

''' <summary>
''' Returns an Integer file handle that the file calls below take as hFileObject;
''' PCI8100_ReleaseFile gives it back.
''' </summary>
Public Declare Function PCI8100_CreateFileObject Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal strFileName As String, ByVal Mode As Integer) As Integer
''' <summary>
''' pDataBuffer passes the address of one Short, so a caller hands in the first element of an array.
''' Sizes here are in bytes while the bulk D/A calls use words, and a Short is two bytes.
''' </summary>
Public Declare Function PCI8100_WriteFile Lib "PCI8100_32" (ByVal hFileObject As Integer, ByRef pDataBuffer As Short, ByVal nWriteSizeBytes As Integer) As Boolean
Public Declare Function PCI8100_ReadFile Lib "PCI8100_32" (ByVal hFileObject As Integer, ByRef pDataBuffer As Short, ByVal OffsetBytes As Integer, ByVal nReadSizeBytes As Integer) As Boolean
Public Declare Function PCI8100_SetFileOffset Lib "PCI8100_32" (ByVal hFileObject As Integer, ByVal nOffsetBytes As Integer) As Boolean
Public Declare Function PCI8100_GetFileLength Lib "PCI8100_32" (ByVal hFileObject As Integer) As UInt32
Public Declare Function PCI8100_ReleaseFile Lib "PCI8100_32" (ByVal hFileObject As Integer) As Boolean
Public Declare Function PCI8100_GetDiskFreeBytes Lib "PCI8100_32" (ByVal strDiskName As String) As Integer

''' <summary>
''' Returns an Integer event handle that PCI8100_ReleaseSystemEvent takes back.
''' </summary>
Public Declare Function PCI8100_CreateSystemEvent Lib "PCI8100_32" () As Integer
Public Declare Function PCI8100_ReleaseSystemEvent Lib "PCI8100_32" (ByVal hEvent As Integer) As Boolean
Public Declare Function PCI8100_kbhit Lib "PCI8100_32" () As Boolean
Public Declare Function PCI8100_getch Lib "PCI8100_32" () As SByte
Public Declare Function PCI8100_DelayTimeUs Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal nTimeUs As Integer) As Boolean

''' <summary>
''' The Alias binds this VB name, which carries the _32 suffix, to the exported PCI8100_SaveParaInt.
''' Callers must use the suffixed name.
''' </summary>
Public Declare Function PCI8100_32_SaveParaInt Lib "PCI8100_32" Alias "PCI8100_SaveParaInt" (ByVal hDevice As Integer, ByVal strParaName As String, ByVal nValue As Integer) As Boolean
''' <summary>
''' Returns the stored value as UInt32, or nDefaultVal when the library has none for strParaName.
''' </summary>
Public Declare Function PCI8100_LoadParaInt Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal strParaName As String, ByVal nDefaultVal As Integer) As UInt32
Public Declare Function PCI8100_SaveParaString Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal strParaName As String, ByVal strParaVal As String) As Boolean
Public Declare Function PCI8100_LoadParaString Lib "PCI8100_32" (ByVal hDevice As Integer, ByVal strParaName As String, ByVal strParaVal As String, strDefaultVal As Short) As Boolean

''' <summary>
''' A Declare without an Unicode or Auto modifier marshals these String arguments as ANSI.
''' </summary>
Public Declare Function PCI8100_GetLastErrorEx Lib "PCI8100_32" (ByVal strFuncName As String, ByVal strErrorMsg As String) As UInt32
Public Declare Function PCI8100_RemoveLastErrorEx Lib "PCI8100_32" (ByVal strFuncName As String) As Boolean

End Module
End Namespace
