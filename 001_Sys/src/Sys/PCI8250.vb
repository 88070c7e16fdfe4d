' Declares the native entry points and constants of the PCI8250_32 library so that managed code
' can drive the card's analog outputs and its registers and ports. A device handle returned by
' PCI8250_CreateDevice is the hDevice argument for the DA, register and port calls and is handed
' back through PCI8250_ReleaseDevice. Analog output is set up by filling a PCI8250_DA_PARA with
' the integer codes below and passing it to PCI8250_InitDeviceDA before PCI8250_WriteDeviceDA
' sends data to a channel.
Option Strict Off
Option Explicit On

Namespace Sys
Module PCI8250

    ''' <summary>
    ''' The five output range codes, 0 through 4, are the values meant for the OutputRange field of
    ''' PCI8250_DA_PARA.
    ''' </summary>
    Public Const PCI8250_OUTPUT_0_P5000mV As Integer = 0
    Public Const PCI8250_OUTPUT_0_P10000mV As Integer = 1
    Public Const PCI8250_OUTPUT_N5000_P5000mV As Integer = 2
    Public Const PCI8250_OUTPUT_N10000_P10000mV As Integer = 3
    Public Const PCI8250_OUTPUT_N2500_P2500mV As Integer = 4
    ''' <summary>
    ''' VB structures use sequential layout by default, so the native side reads these fields in
    ''' declaration order, and reordering them would shift what it reads. The structure is passed
    ''' ByRef, so the library receives its address.
    ''' </summary>
    Public Structure PCI8250_DA_PARA
        Dim SyncSource As Integer
        Dim TriggerDir As Integer
        Dim OutputRange As Integer
    End Structure
    ''' <summary>
    ''' These are the codes for the SyncSource field.
    ''' </summary>
    Public Const PCI8250_SYNCSRC_SOFT As Integer = 0
    Public Const PCI8250_SYNCSRC_HARD As Integer = 1
    ''' <summary>
    ''' These are the codes for the TriggerDir field.
    ''' </summary>
    Public Const PCI8250_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8250_TRIGDIR_POSITIVE As Integer = 1
    ''' <summary>
    ''' Each Declare binds to the export of the same name in PCI8250_32.
    ''' </summary>
    Declare Function PCI8250_CreateDevice Lib "PCI8250_32" (ByVal DeviceID As Integer) As IntPtr
    Declare Function PCI8250_GetDeviceCount Lib "PCI8250_32" (ByVal hDevice As IntPtr) As Integer
    Declare Function PCI8250_GetDeviceCurrentID Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByRef DeviceLgcID As Long, ByRef DevicePhysID As Long) As Boolean
    Declare Function PCI8250_ListDeviceDlg Lib "PCI8250_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8250_ReleaseDevice Lib "PCI8250_32" (ByVal hDevice As IntPtr) As Boolean
    Declare Function PCI8250_InitDeviceDA Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByRef pDAPara As PCI8250_DA_PARA, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8250_WriteDeviceDA Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal nDAData As Integer, ByVal nDAChannel As Integer) As Boolean
    Declare Function PCI8250_GetDeviceBar Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbPCIBar() As IntPtr) As Boolean
    ''' <summary>
    ''' Register access takes a base address pbLinearAddr plus a byte offset. The word and ULong
    ''' writes both take a UInteger value.
    ''' </summary>
    Declare Function PCI8250_WriteRegisterByte Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Declare Function PCI8250_WriteRegisterWord Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_WriteRegisterULong Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_ReadRegisterByte Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As Byte
    Declare Function PCI8250_ReadRegisterWord Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInt16
    Declare Function PCI8250_ReadRegisterULong Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pbLinearAddr As IntPtr, ByVal OffsetBytes As UInteger) As UInteger
    ''' <summary>
    ''' Port access addresses the hardware by an integer port number instead of a base address plus
    ''' offset.
    ''' </summary>
    Declare Function PCI8250_WritePortByte Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As Byte) As Boolean
    Declare Function PCI8250_WritePortWord Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_WritePortULong Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer, ByVal Value As UInteger) As Boolean
    Declare Function PCI8250_ReadPortByte Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As Byte
    Declare Function PCI8250_ReadPortWord Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As UInt16
    Declare Function PCI8250_ReadPortULong Lib "PCI8250_32" (ByVal hDevice As IntPtr, ByVal pPort As Integer) As UInteger
    ''' <summary>
    ''' The Alias lets this private declaration take the export's name, so the public wrapper below
    ''' can keep the plain name.
    ''' </summary>
    Private Declare Function PCI8250_CreateSystemEventNative Lib "PCI8250_32" Alias "PCI8250_CreateSystemEvent" () As IntPtr
    ''' <summary>
    ''' The argument is never read, and the call goes straight to the parameterless native export.
    ''' </summary>
    Public Function PCI8250_CreateSystemEvent(ByVal [void] As Object) As IntPtr
        Return PCI8250_CreateSystemEventNative()
    End Function
    Declare Function PCI8250_ReleaseSystemEvent Lib "PCI8250_32" (ByVal hEvent As IntPtr) As Boolean

End Module
End Namespace
