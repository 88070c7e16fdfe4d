Namespace Sys
Module USB5801

    Public Const USB5801_GATEMODE_POSITIVE_0 As Integer = 0
    Public Const USB5801_GATEMODE_RISING_1 As Integer = 1
    Public Const USB5801_GATEMODE_POSITIVE_2 As Integer = 2
    Public Const USB5801_GATEMODE_POSITIVE_3 As Integer = 3
    Public Const USB5801_GATEMODE_POSITIVE_4 As Integer = 4
    Public Const USB5801_GATEMODE_RISING_5 As Integer = 5


    Public Declare Function USB5801_CreateDevice Lib "USB5801_32" (ByVal DeviceLgcID As Integer) As Integer
    Public Declare Function USB5801_GetDeviceCount Lib "USB5801_32" (ByVal hDevice As Integer) As Integer
    Public Declare Function USB5801_GetDeviceCurrentID Lib "USB5801_32" (ByVal hDevice As Integer, _
                                        ByRef DeviceLgcID As Integer, _
                                        ByRef DevicePhysID As Integer) As Boolean
    Public Declare Function USB5801_ListDeviceDlg Lib "USB5801_32" () As Boolean
    Public Declare Function USB5801_ReleaseDevice Lib "USB5801_32" (ByVal hDevice As Integer) As Boolean
    Public Declare Function USB5801_ResetDevice Lib "USB5801_32" (ByVal hDevice As Integer) As Boolean

    '/* automatically scan to use various and dynamic Input/Output resource.
    '(1.)DIO numbers (2.)Counter Numbers    
    Public Declare Function USB5801_SetDeviceCNT Lib "USB5801_32" (ByVal hDevice As Integer, _
                                        ByVal ContrlMode As Integer, _
                                        ByVal CNTVal As Integer, _
                                        ByVal ulChannel As Integer) As Boolean

    Public Declare Function USB5801_GetDeviceCNT Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByRef pCNTVal As Integer, _
                                ByVal ulChannel As Integer) As Boolean
    Public Declare Function USB5801_EnableStsDIO Lib "USB5801_32" (ByVal hDevice As Integer, _
                                        ByVal bDir As Boolean, _
                                        ByVal ulPort As Integer) As Boolean
    Public Declare Function USB5801_SetDeviceDO_PA Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDOSts As Byte()) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PA Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDISts As Byte()) As Boolean
    Public Declare Function USB5801_SetDeviceDO_PB Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDOSts As Byte()) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PB Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDISts As Byte()) As Boolean
    Public Declare Function USB5801_SetDeviceDO_PC Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDOSts As Byte()) As Boolean
    Public Declare Function USB5801_GetDeviceDI_PC Lib "USB5801_32" (ByVal hDevice As Integer, _
                                ByVal bDISts As Byte()) As Boolean

    '/* The most utilized Device Settings Functions
    Public Declare Function USB5801_GetDevVersion Lib "USB5801_32" (ByVal hDevice As Integer, _
                              ByRef pulFmwVersion As Integer, _
                              ByRef pulDriverVersion As Integer) As Boolean

    '/* automatically scan to use various and dynamic Event resource or General resource.
    Public Declare Function USB5801_CreateSystemEvent Lib "USB5801_32" () As Integer
    Public Declare Function USB5801_ReleaseSystemEvent Lib "USB5801_32" (ByVal hEvent As Integer) As Boolean
End Module
End Namespace
