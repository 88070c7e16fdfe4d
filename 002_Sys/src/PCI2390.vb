' Declares the managed entry points into the native PCI2390_64 library, plus integer codes for
' counter gate modes, with no wrapper logic around any call. A caller gets an Integer handle from
' PCI2390_CreateDevice and passes it as hDevice to each board function. The caller gives the
' handle back through PCI2390_ReleaseDevice when done. Event handles from
' PCI2390_CreateSystemEvent follow the same create and release pattern.
Namespace Sys
''' <summary>
''' Because this is a Module, every declaration is shared and can be called anywhere in the Sys
''' namespace without qualification.
''' </summary>
Module PCI2390
    ' ************************************************************
    ' Define PCI-2390 Constant
    ' ************************************************************
    ' Counter Gate Mode
    Public Const PCI2390_GATEMODE_POSITIVE_0 As Integer = &H0
    ''' <summary>
    ''' The gate mode codes run from 0 to 5 as Integer, but the counter functions take ControlMode
    ''' as UInteger, so passing one under Option Strict needs an explicit conversion.
    ''' </summary>
    Public Const PCI2390_GATEMODE_RISING_1 As Integer = &H1
    Public Const PCI2390_GATEMODE_POSITIVE_2 As Integer = &H2
    Public Const PCI2390_GATEMODE_POSITIVE_3 As Integer = &H3
    Public Const PCI2390_GATEMODE_POSITIVE_4 As Integer = &H4
    Public Const PCI2390_GATEMODE_RISING_5 As Integer = &H5

    ' ************************************************************
    ' Define PCI-2390 APIs
    ' ************************************************************
    ' General I/O operate used
    Public Declare Function PCI2390_CreateDevice Lib "PCI2390_64" (Optional ByVal DeviceLgcID As Integer = 0) As Integer
    ''' <summary>
    ''' Calls that return Boolean marshal it from a 4-byte native value by default. Callers check
    ''' that result before trusting any ByRef or array output.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceCount Lib "PCI2390_64" (ByVal hDevice As Integer) As Integer
    ''' <summary>
    ''' DeviceLgcID and DevicePhysID are ByRef, so the native code writes both IDs into the caller's
    ''' variables. Read them after a True result.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceCurrentID Lib "PCI2390_64" (ByVal hDevice As Integer, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function PCI2390_ListDeviceDlg Lib "PCI2390_64" (ByVal hDevice As Integer) As Boolean
    Public Declare Function PCI2390_ReleaseDevice Lib "PCI2390_64" (ByVal hDevice As Integer) As Boolean
    ' ************************************************************
    ' Specific Function for PCI-2390
    ' ************************************************************
    ' Counter/Timer operate APIs
    Public Declare Function PCI2390_StartDeviceCNT Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal nChannel As UInteger) As Boolean

    ''' <summary>
    ''' Every argument after the handle is an unsigned 32-bit value. The channel comes last here and
    ''' in PCI2390_GetDeviceCNT, while PCI2390_StartDeviceCNT and PCI2390_StopDeviceCNT take it
    ''' directly after the handle.
    ''' </summary>
    Public Declare Function PCI2390_SetDeviceCNT Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal CNTVal As UInteger, _
           ByVal ControlMode As UInteger, ByVal nChannel As UInteger) As Boolean

    ''' <summary>
    ''' This mirrors PCI2390_SetDeviceCNT: the count and mode for channel nChannel come back through
    ''' ByRef UInteger variables.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceCNT Lib "PCI2390_64" (ByVal hDevice As Integer, ByRef pCNTVal As UInteger, _
           ByRef pControlMode As UInteger, ByVal nChannel As UInteger) As Boolean
    Public Declare Function PCI2390_StopDeviceCNT Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal nChannel As UInteger) As Boolean
    ' ************************************************************
    ' Specific I/O operate APIs for PCI-2390
    ' ************************************************************
    ' General I/O operate APIs
    Public Declare Function PCI2390_SetDeviceDO Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    ''' <summary>
    ''' Each byte array is marshalled as a pointer to its first element, so the caller must allocate
    ''' it before the call. Byte arrays are blittable, so whatever the native side writes into
    ''' bDISts appears in the managed array afterwards.
    ''' </summary>
    Public Declare Function PCI2390_GetDeviceDI Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal bDISts As Byte()) As Boolean
    Public Declare Function PCI2390_RetDeviceDO Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal bDOSts As Byte()) As Boolean
    ' ************************************************************
    ' General I/O operate Used APIs
    ' ************************************************************
    ' Bar function returns
    Public Declare Function PCI2390_GetDeviceBar Lib "PCI2390_64" (ByVal hDevice As Integer, ByVal pulPCIBar As Int64()) As Boolean
    ''' <summary>
    ''' The caller allocates the Int64 array and the native side fills it in place. Int64 is also
    ''' the type the register functions take as pbLinearAddr.
    ''' </summary>
    Public Declare Function PCI2390_GetDevVersion Lib "PCI2390_64" (ByVal hDevice As Integer, _
                                        ByRef pulFmwVersion As UInteger, _
                                        ByRef pulDriverVersion As UInteger) As Boolean


    ' PCI-2390 MMIO write APIs (new)
    Public Declare Function PCI2390_WriteRegisterByte Lib "PCI2390_64" (ByVal hDevice As Integer, _
                    ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As Byte) As Boolean
    Public Declare Function PCI2390_WriteRegisterWord Lib "PCI2390_64" (ByVal hDevice As Integer, _
                        ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As UShort) As Boolean
    Public Declare Function PCI2390_WriteRegisterULong Lib "PCI2390_64" (ByVal hDevice As Integer, _
                           ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger, ByVal Value As UInteger) As Boolean

    ' PCI-2390 MMIO read APIs (new)
    Public Declare Function PCI2390_ReadRegisterByte Lib "PCI2390_64" (ByVal hDevice As Integer, _
                            ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As Byte
    ''' <summary>
    ''' The register read functions return the value itself rather than a Boolean, so they give no
    ''' success flag to test, unlike the register write functions.
    ''' </summary>
    Public Declare Function PCI2390_ReadRegisterWord Lib "PCI2390_64" (ByVal hDevice As Integer, _
                            ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As UShort
    Public Declare Function PCI2390_ReadRegisterULong Lib "PCI2390_64" (ByVal hDevice As Integer, _
                           ByVal pbLinearAddr As Int64, ByVal OffsetBytes As UInteger) As UInteger
    ' ************************************************************
    ' PCI-2390 PortIO operate Used APIs
    ' ************************************************************
    ' PCI-2390 PortIO Write APIs (new)
    Public Declare Function PCI2390_WritePortByte Lib "PCI2390_64" (ByVal hDevice As Integer, _
               ByVal nPort As Int64, ByVal Value As Byte) As Boolean
    ''' <summary>
    ''' The port functions take the port as a single Int64 with no separate offset, unlike the
    ''' register functions, which take a base plus OffsetBytes.
    ''' </summary>
    Public Declare Function PCI2390_WritePortWord Lib "PCI2390_64" (ByVal hDevice As Integer, _
                   ByVal nPort As Int64, ByVal Value As UShort) As Boolean
    Public Declare Function PCI2390_WritePortULong Lib "PCI2390_64" (ByVal hDevice As Integer, _
                ByVal nPort As Int64, ByVal Value As UInteger) As Boolean
    ' PCI-2390 PortIO Read APIs (new)
    Public Declare Function PCI2390_ReadPortByte Lib "PCI2390_64" (ByVal hDevice As Integer, _
           ByVal nPort As Int64) As Byte
    Public Declare Function PCI2390_ReadPortWord Lib "PCI2390_64" (ByVal hDevice As Integer, _
                       ByVal nPort As Int64) As UShort
    Public Declare Function PCI2390_ReadPortULong Lib "PCI2390_64" (ByVal hDevice As Integer, _
                           ByVal nPort As Int64) As UInteger
    ' ************************************************************
    ' Interrupt Operate Used APIs
    ' ************************************************************
    ' Common Functions for Interrupt used
    Public Declare Function PCI2390_CreateSystemEvent Lib "PCI2390_64" () As Integer
    ''' <summary>
    ''' hEvent is the Integer returned by PCI2390_CreateSystemEvent. Nothing in this module waits on
    ''' it or passes it to another function.
    ''' </summary>
    Public Declare Function PCI2390_ReleaseSystemEvent Lib "PCI2390_64" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
