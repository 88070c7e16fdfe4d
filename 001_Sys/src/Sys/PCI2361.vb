' Declares the entry points of the native library PCI2361_32, plus the constants and byte-laid-out
' structures that its counter and digital I/O calls take. Callers pass an Integer device handle as
' the first argument, and structures go ByRef so the library reads or fills the caller's copy in
' place. Nothing here holds state, and calling any function loads the library on first use.
Namespace Sys
Module PCI2361
    ''' <summary>
    ''' These values are Integer, but the counter control structure stores them as Byte, so code
    ''' compiled with Option Strict On needs an explicit conversion such as
    ''' CByte(PCI2361_OperateType_3).
    ''' </summary>
    Public Const PCI2361_OperateType_0 As Integer = &H0
    Public Const PCI2361_OperateType_1 As Integer = &H1
    Public Const PCI2361_OperateType_2 As Integer = &H2
    Public Const PCI2361_OperateType_3 As Integer = &H3

    ''' <summary>
    ''' These six values, 0 through 5, go into the CountMode byte of the counter control structure.
    ''' </summary>
    Public Const PCI2361_CountMode_0 As Integer = &H0
    Public Const PCI2361_CountMode_1 As Integer = &H1
    Public Const PCI2361_CountMode_2 As Integer = &H2
    Public Const PCI2361_CountMode_3 As Integer = &H3
    Public Const PCI2361_CountMode_4 As Integer = &H4
    Public Const PCI2361_CountMode_5 As Integer = &H5

    ''' <summary>
    ''' These values, 0 and 1, go into the BCD byte of the counter control structure.
    ''' </summary>
    Public Const PCI2361_BCD_0 As Integer = &H0
    Public Const PCI2361_BCD_1 As Integer = &H1

    ''' <summary>
    ''' If the argument is omitted, DeviceID is passed as 0.
    ''' </summary>
    Public Declare Function PCI2361_CreateDevice Lib "PCI2361_32" (Optional ByVal DeviceID As Integer = 0) As Integer
    Public Declare Function PCI2361_GetDeviceCount Lib "PCI2361_32" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2361_ListDeviceDlg Lib "PCI2361_32" (ByVal hDevice As Integer) As Integer
    Public Declare Function PCI2361_ReleaseDevice Lib "PCI2361_32" (ByVal hDevice As Integer) As Integer

    ''' <summary>
    ''' The control structure is passed ByRef, so the native side gets a pointer to its three bytes,
    ''' and CntrValue and nCntrChannel go by value.
    ''' </summary>
    Public Declare Function PCI2361_InitDevCounter Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pCtrlPara As PCI2361_PARA_COUNTER_CTRL, ByVal CntrValue As Integer, ByVal nCntrChannel As Integer) As Integer
    Public Declare Function PCI2361_GetDevCounter Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pCntrValue As Integer, ByVal nCntrChannel As Integer) As Integer
    Public Declare Function PCI2361_MeasureFreq Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nTimeMs As Integer, ByVal nCNTChannel As Integer) As Double

    ''' <summary>
    ''' Each structure holds sixteen bytes, one per output field, and the Low and High calls both
    ''' take the same structure type.
    ''' </summary>
    Public Declare Function PCI2361_SetDeviceDOL Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pPara As PCI2361_PARA_DO) As Integer
    Public Declare Function PCI2361_SetDeviceDOH Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pPara As PCI2361_PARA_DO) As Integer


    Public Declare Function PCI2361_GetDeviceDIL Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pPara As PCI2361_PARA_DI) As Integer
    Public Declare Function PCI2361_GetDeviceDIH Lib "PCI2361_32" (ByVal hDevice As Integer, ByRef pPara As PCI2361_PARA_DI) As Integer

    ''' <summary>
    ''' The Integer array is passed ByVal, so a pointer to its first element is marshaled, and the
    ''' caller must allocate the array before the call.
    ''' </summary>
    Public Declare Function PCI2361_GetDeviceBar Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal pbPCIBar() As Integer) As Integer

    ''' <summary>
    ''' Port numbers and word or long values are unsigned, which keeps the full 32-bit and 16-bit
    ''' ranges without sign conversion.
    ''' </summary>
    Public Declare Function PCI2361_WritePortByte Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As Byte) As Integer
    Public Declare Function PCI2361_WritePortWord Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt16) As Integer
    Public Declare Function PCI2361_WritePortULong Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32, ByVal Value As UInt32) As Integer

    Public Declare Function PCI2361_ReadPortByte Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As Byte
    Public Declare Function PCI2361_ReadPortWord Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt16
    Public Declare Function PCI2361_ReadPortULong Lib "PCI2361_32" (ByVal hDevice As Integer, ByVal nPort As UInt32) As UInt32

    ''' <summary>
    ''' The returned event value is the argument for the release call below.
    ''' </summary>
    Public Declare Function PCI2361_CreateSystemEvent Lib "PCI2361_32" () As Integer
    Public Declare Function PCI2361_ReleaseSystemEvent Lib "PCI2361_32" (ByVal hEvent As Integer) As Integer


    ''' <summary>
    ''' Fields are laid out in declaration order, giving three consecutive bytes.
    ''' </summary>
    Structure PCI2361_PARA_COUNTER_CTRL
        Dim OperateType As Byte
        Dim CountMode As Byte
        Dim BCD As Byte
    End Structure


    ''' <summary>
    ''' The sixteen Byte fields are filled by the input calls through the ByRef parameter.
    ''' </summary>
    Structure PCI2361_PARA_DI
        Dim DI0 As Byte
        Dim DI1 As Byte
        Dim DI2 As Byte
        Dim DI3 As Byte
        Dim DI4 As Byte
        Dim DI5 As Byte
        Dim DI6 As Byte
        Dim DI7 As Byte
        Dim DI8 As Byte
        Dim DI9 As Byte
        Dim DI10 As Byte
        Dim DI11 As Byte
        Dim DI12 As Byte
        Dim DI13 As Byte
        Dim DI14 As Byte
        Dim DI15 As Byte
    End Structure


    ''' <summary>
    ''' The sixteen Byte fields are read by the output calls, one field for each output.
    ''' </summary>
    Structure PCI2361_PARA_DO
        Dim DO0 As Byte
        Dim DO1 As Byte
        Dim DO2 As Byte
        Dim DO3 As Byte
        Dim DO4 As Byte
        Dim DO5 As Byte
        Dim DO6 As Byte
        Dim DO7 As Byte
        Dim DO8 As Byte
        Dim DO9 As Byte
        Dim DO10 As Byte
        Dim DO11 As Byte
        Dim DO12 As Byte
        Dim DO13 As Byte
        Dim DO14 As Byte
        Dim DO15 As Byte
    End Structure


End Module
End Namespace
