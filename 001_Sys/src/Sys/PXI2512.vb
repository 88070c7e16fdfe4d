' Declares P/Invoke bindings into the native PXI2512_32 library, covering device creation,
' counting, selection and release, digital output and input, address, BAR and version queries,
' register and port reads and writes, and system event create and release. Every import uses ANSI
' strings and ExactSpelling, so the runtime binds only to the exact EntryPoint name and never
' tries A or W suffixed variants. Every import also uses SetLastError, so
' Marshal.GetLastWin32Error can be read right after a call. Most calls take a device handle as
' their first argument. Only ReadPortByte has a managed body; it wraps a private import.
Imports System.Runtime.InteropServices
Namespace Sys
''' <summary>
''' As a VB Module, its members are implicitly Shared, and code that imports the Sys namespace can
''' call them without the module name.
''' </summary>
Module PXI2512
#Region "Structure and Const Define"

    ''' <summary>
    ''' The three access modes are separate values, not bit flags: ReadWrite is 2, which is not Read
    ''' Or Write (which gives 1), so pick exactly one of them.
    ''' </summary>
    Public Const PXI2512_modeRead As Integer = &H0               '  Open the file for reading only.
    Public Const PXI2512_modeWrite As Integer = &H1               '  Open the file for writing only.
    Public Const PXI2512_modeReadWrite As Integer = &H2             '  Open the file for reading and writing.
    ''' <summary>
    ''' Create and Text sit on bits apart from the access modes, so they can be Or-ed with one of
    ''' them; for example, modeWrite Or modeCreate gives &amp;H1001.
    ''' </summary>
    Public Const PXI2512_modeCreate As Integer = &H1000            '  Create and open a new file for writing. Has no effect if file already exists.
    Public Const PXI2512_typeText As Integer = &H4000               ' file mode is text (translated) mode

#End Region


#Region "Function And Sub Define"

    ' **********************************************
    ' PCI Cad Create/Release Device API
    ' **********************************************
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_CreateDevice", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
    Public Function PXI2512_CreateDevice(ByVal DeviceID As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The IntPtr handle is marshaled at pointer size, so it is 4 bytes in a 32-bit process and 8
    ''' bytes in a 64-bit one.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDeviceCount", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_GetDeviceCount(ByVal hDevice As IntPtr) As Integer
    End Function

    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDeviceCurrentID", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_GetDeviceCurrentID(ByVal hDevice As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The Boolean return is marshaled as a 4-byte Win32 BOOL, so any nonzero native result becomes
    ''' True.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ListDeviceDlg", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ListDeviceDlg(ByVal hDevice As IntPtr) As Boolean
    End Function

    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReleaseDevice", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ReleaseDevice(ByVal hDevice As IntPtr) As Boolean
    End Function

    ' **********************************************
    ' PCI DO/DI API
    ' **********************************************
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_SetDeviceDO", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_SetDeviceDO(ByVal hDevice As IntPtr, ByVal bDOSts() As Byte) As Boolean
    End Function
    ''' <summary>
    ''' A Byte array is blittable, so it is pinned and passed as a pointer to its first element, and
    ''' native writes land directly in the caller's array; the caller must size the array before the
    ''' call.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDeviceDI", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_GetDeviceDI(ByVal hDevice As IntPtr, ByVal bDISts() As Byte) As Boolean
    End Function
    
    ''' <summary>
    ''' Both addresses are ByRef, so the native side receives pointers to the caller's two UInteger
    ''' variables and fills them in place.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDeviceAddr", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
       Public Function PXI2512_GetDeviceAddr(ByVal hDevice As IntPtr, ByRef LinearAddr As UInteger, ByRef PhysAddr As UInteger, ByVal RegisterID As Integer) As Boolean
    End Function


    ' **********************************************
    ' PCI Bar API
    ' **********************************************
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDeviceBar", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_GetDeviceBar(ByVal hDevice As Integer, ByVal pulPCIBar() As Integer) As Boolean
    End Function

    
    ''' <summary>
    ''' The handle here is a 32-bit Integer rather than an IntPtr, so a caller holding an IntPtr
    ''' handle must convert it, for example with ToInt32.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_GetDevVersion", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_GetDevVersion(ByVal hDevice As Integer, ByRef pulFmwVersion As UInteger, ByRef pulDriverVersion As UInteger) As Boolean
    End Function

    ' **********************************************
    ' PCI Register access API
    ' **********************************************

    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WriteRegisterByte", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WriteRegisterByte(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Byte) As Boolean
    End Function

    ''' <summary>
    ''' Value is passed as a full 32-bit Integer; nothing on the managed side trims it to 16 bits.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WriteRegisterWord", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WriteRegisterWord(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    End Function

    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WriteRegisterULong", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WriteRegisterULong(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer, ByVal Value As Integer) As Boolean
    End Function

    ''' <summary>
    ''' The call returns the register contents directly instead of a Boolean status.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadRegisterByte", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
    Public Function PXI2512_ReadRegisterByte(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Byte
    End Function

    ''' <summary>
    ''' The word read comes back widened to a 32-bit Integer.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadRegisterWord", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ReadRegisterWord(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    End Function

    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadRegisterULong", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ReadRegisterULong(ByVal hDevice As Integer, ByVal LinearAddr As Integer, ByVal OffsetBytes As Integer) As Integer
    End Function

    ''' <summary>
    ''' pbPort is ByRef, so the native side gets a pointer to the caller's variable, and any change
    ''' it makes is visible after the call.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WritePortByte", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WritePortByte(ByVal hDevic As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    End Function

    ''' <summary>
    ''' A UShort value is unsigned, so any value from 0 to 65535 can be passed without a sign issue.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WritePortWord", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WritePortWord(ByVal hDevice As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    End Function
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_WritePortULong", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_WritePortULong(ByVal hDevice As IntPtr, ByRef bPort As UInteger, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' The import is private and has its own managed name, which lets the public wrapper below keep
    ''' the native name while returning a different type.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadPortByte", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Private Function PXI2512_ReadPortByteNative(ByVal hDevice As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger) As Byte
    End Function

    ''' <summary>
    ''' The Byte result is widened implicitly to Integer, so values stay in the range 0 to 255; for
    ''' example, &amp;HFF becomes 255, not -1, because Byte is unsigned. pbPort is forwarded ByRef,
    ''' so native updates still reach the caller.
    ''' </summary>
    Public Function PXI2512_ReadPortByte(ByVal hDevice As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger) As Integer
        Return PXI2512_ReadPortByteNative(hDevice, pbPort, OffsetBytes)
    End Function
    ''' <summary>
    ''' The result is a signed Short, so a port value of &amp;HFFFF arrives as -1; CInt(result) And
    ''' &amp;HFFFF recovers 65535.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadPortWord", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ReadPortWord(ByVal hDevice As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger) As Short
    End Function
    ''' <summary>
    ''' The result is an unsigned 32-bit UInteger, so &amp;HFFFFFFFF reads as 4294967295 rather than
    ''' a negative number.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReadPortULong", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
        Public Function PXI2512_ReadPortULong(ByVal hDevice As IntPtr, ByRef pbPort As UInteger, ByVal OffsetBytes As UInteger) As UInteger
    End Function

    ''' <summary>
    ''' The call takes no arguments and returns a 32-bit Integer.
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_CreateSystemEvent", _
                 CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                 SetLastError:=True)> _
       Public Function PXI2512_CreateSystemEvent() As Integer
    End Function
    ''' <summary>
    ''' The event handle here is an IntPtr, while CreateSystemEvent returns an Integer, so a caller
    ''' passing that result back needs a conversion such as New IntPtr(value).
    ''' </summary>
    <DllImport("PXI2512_32", EntryPoint:="PXI2512_ReleaseSystemEvent", _
                  CharSet:=CharSet.Ansi, ExactSpelling:=True, _
                  SetLastError:=True)> _
    Public Function PXI2512_ReleaseSystemEvent(ByVal hEvent As IntPtr) As Boolean
    End Function

#End Region

End Module
End Namespace
