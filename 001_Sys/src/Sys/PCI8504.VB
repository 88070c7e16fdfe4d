Option Strict Off
Option Explicit On
Namespace Sys
Module PCI8504
    'Ìí¼Ó¸´Î»¼Ä´æÆ÷µÄ²Ù×÷==================================================================================
    'ÅäÖÃ¼Ä´æÆ÷==================================================================================

    'ÊäÈëÁ¿³Ì
    Public Const PCI8504_INPUT_N1000_P1000mV As Integer = 0
    Public Const PCI8504_INPUT_N5000_P5000mV As Integer = 1

    'ÊäÈëºÏ³ÉÆ÷
    Public Const PCI8504_COUPLING_AC As Integer = 0
    Public Const PCI8504_COUPLING_DC As Integer = 1

    'Âö³å´¥·¢ÀàÐÍ
    Public Const PCI8504_TRIGMODE_MIDL As Integer = 0
    Public Const PCI8504_TRIGMODE_POST As Integer = 1
    Public Const PCI8504_TRIGMODE_PRE As Integer = 2
    Public Const PCI8504_TRIGMODE_DELAY As Integer = 3

    'Íâ´¥·¢ÄÚ´¥·¢Í¨µÀÑ¡Ôñ
    Public Const PCI8504_ATRTRIG_CH0 As Integer = 0
    Public Const PCI8504_ATRTRIG_CH1 As Integer = 1
    Public Const PCI8504_ATRTRIG_CH2 As Integer = 2
    Public Const PCI8504_ATRTRIG_CH3 As Integer = 3

    'Âö³å´¥·¢·½Ê½
    Public Const PCI8504_TRIGMODE_SOFT As Integer = 0

    Public Const PCI8504_TRIGSRC_DTR As Integer = 1 'ÄÚ´¥·¢
    Public Const PCI8504_TRIGSRC_ATR As Integer = 2
    Public Const PCI8504_TRIGSRC_TRIGGER As Integer = 3


    Public Const PCI8504_TRIGDIR_NEGATIVE As Integer = 0
    Public Const PCI8504_TRIGDIR_POSITIVE As Integer = 1
    Public Const PCI8504_TRIGDIR_NEGAT_POSIT As Integer = 2

    'Ê±ÖÓÀ´Ô´
    Public Const PCI8504_CLOCKSRC_IN As Integer = 0
    Public Const PCI8504_CLOCKSRC_OUT As Integer = 1

    Public Const PCI8504_OUTCLOCKSRC_TRIGGER0 As Integer = 0
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER1 As Integer = 1
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER2 As Integer = 2
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER3 As Integer = 3
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER4 As Integer = 4
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER5 As Integer = 5
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER6 As Integer = 6
    Public Const PCI8504_OUTCLOCKSRC_TRIGGER7 As Integer = 7
    Public Const PCI8504_OUTCLOCKSRC_PXISTAR As Integer = 8

    'Î±Âë´óÐ¡¶¨Òå==================================================================================
    Public Const PCI8504_modeRead As Integer = &H0
    Public Const PCI8504_modeWrite As Integer = &H1
    Public Const PCI8504_modeReadWrite As Integer = &H2
    Public Const PCI8504_modeCreate As Integer = &H1000
    Public Const PCI8504_typeText As Integer = &H4000


    '²É¼¯¿¨ÖÆ¶¯ÐÔ¿ØÖÆÆ÷ÃèÊö·û½á¹¹¶¨Òå============================================================
    Structure PCI8504_PARA_AD
        Dim Frequency As Integer '²ÉÑùÆµÂÊ
        Dim InputRange0 As Integer '1¡«4Á¿³Ì¿ØÖÆ
        Dim InputRange1 As Integer
        Dim InputRange2 As Integer
        Dim InputRange3 As Integer
        Dim CouplingType As Integer   '¸´ÓÃºÏ³ÉÆ÷
        Dim M_Length As Integer  '×î´óÇé¿ö£¬Ò»¹²9040¸ö²ÉÑù³¤¶È
        Dim N_Length As Integer
        Dim TriggerMode As Integer  '´¥·¢ÀàÐÍ£ºÖÐ´¥·¢£¬ºó´¥·¢£¬Ç°´¥·¢
        Dim ATRTriggerChannel As Integer   'Íâ´¥·¢Í¨µÀ
        Dim TriggerSource As Integer      'Âö³å´¥·¢·½Ê½ µ÷ÓÃÆäËûº¯ÊýÖ®Ç°£¬½øÐÐÉèÖÃ
        Dim TriggerDir As Integer         'Âö³å´¥·¢·½Ê½ µ÷ÓÃÆäËûº¯ÊýÖ®Ç°£¬½øÐÐÉèÖÃ
        Dim bAvailableTrig As Integer     '´¥·¢ÉùÐ¿ÔÊÐí ¿ÉÒÔÊ¹ÓÃTriggerSource()
        Dim TrigLevelVolt As Integer   '´¥·¢µçÆ½
        Dim ClockSource As Integer  'Ê±ÖÓÔ´Ñ¡ÔñÄÚ²¿Ê±ÖÓ£¬Íâ²¿Ê±ÖÓ
        Dim OutClockSource As Integer 'Ê±ÖÓ×ÊÔ´
        Dim bClockSourceDir As Integer   '¿ÉÒÔÉèÖÃÊä³ö·½Ïò »òÊÇÊäÈë·½Ïò
    End Structure

    Structure PCI8504_STATUS_AD  '¿¨Ö÷¶¯Ê½ÔËÐÐ×´Ì¬
        Dim bADEanble As Integer
        Dim bTrigger As Integer
        Dim bComplete As Integer
        Dim bAheadTrig As Integer
        Dim lEndAddr As Integer
    End Structure

    '=================================================================================================================
    '×¨ÓÃº¯Êý¶¨Òå

    '¹Ì¶¨º¯Êý===================================================================================================
    Declare Function PCI8504_CreateDevice Lib "PCI8504_32" (ByVal DeviceID As Integer) As System.IntPtr
    Declare Function PCI8504_GetDeviceCount Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Integer
    Declare Function PCI8504_GetDeviceCurrentID Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef DeviceLgcID As Integer, ByRef DevicePhysID As Integer) As Boolean
    Declare Function PCI8504_ListDeviceDlg Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    Declare Function PCI8504_ReleaseDevice Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean

    'DDR2²Ù×÷º¯Êýs================================================================================================
    Declare Function PCI8504_GetDDR2Length Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pulDDR2Length As System.UInt32) As Boolean
    Declare Function PCI8504_ADCalibration Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    'AD²Ù×÷º¯Êý==================================================================================================
    Declare Function PCI8504_InitDeviceAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
    Declare Function PCI8504_StartDeviceAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    Declare Function PCI8504_SetDeviceTrigAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    Declare Function PCI8504_GetDevStatusAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADStatus As PCI8504_STATUS_AD) As Boolean
    Declare Function PCI8504_ReadDeviceAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADBuffer As System.UInt16, ByVal nReadSizeWords As System.UInt32, ByVal ulStartAddr As System.UInt32, ByRef nRetSizeWords As Integer) As Boolean
    Declare Function PCI8504_StopDeviceAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    Declare Function PCI8504_ReleaseDeviceAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr) As Boolean
    Declare Function PCI8504_SaveParaAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
    Declare Function PCI8504_LoadParaAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
    Declare Function PCI8504_ResetParaAD Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pADPara As PCI8504_PARA_AD) As Boolean
    '¹Ì¼þ°æ±¾================================================================================================
    Declare Function PCI8504_GetDeviceBar Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal pulPCIBar As System.UInt32) As Boolean
    Declare Function PCI8504_GetDevVersion Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByRef pulFmwVersion As System.UInt32, ByRef pulDriverVersion As System.UInt32) As Boolean


    'ÏÂÏÂÔØÎÄ¼þ================================================================================================


    'ÎÄ¼þ²Ù×÷================================================================================================

    'ÏµÍ³º¯Êý================================================================================================
    '¼Ä´æÆ÷²Ù×÷================================================================================================
    '¼Ä´æÆ÷»ùµØÖ·¼Ä´æÆ÷
    Declare Function PCI8504_WriteRegisterByte Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32, ByVal Value As System.Byte) As Boolean
    Declare Function PCI8504_WriteRegisterWord Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32, ByVal Value As System.UInt16) As Boolean
    Declare Function PCI8504_WriteRegisterULong Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32, ByVal Value As System.UInt32) As Boolean
    Declare Function PCI8504_ReadRegisterByte Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32) As System.Byte
    Declare Function PCI8504_ReadRegisterWord Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32) As System.UInt16
    Declare Function PCI8504_ReadRegisterULong Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal LinearAddr As System.UInt32, ByVal OffsetBytes As System.UInt32) As System.UInt32
    'I/O¿Ú²Ù×÷================================================================================================
    Declare Function PCI8504_WritePortByte Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32, ByVal Value As System.Byte) As Boolean
    Declare Function PCI8504_WritePortWord Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32, ByVal Value As System.UInt16) As Boolean
    Declare Function PCI8504_WritePortULong Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32, ByVal Value As System.UInt32) As Boolean
    Declare Function PCI8504_ReadPortByte Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32) As System.Byte
    Declare Function PCI8504_ReadPortWord Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32) As System.UInt16
    Declare Function PCI8504_ReadPortULong Lib "PCI8504_32" (ByVal hDevice As System.IntPtr, ByVal nPort As System.UInt32) As System.UInt32

    'ÏµÍ³ÖÐ¶ÏµÄ¿²Ù×÷============================================================================================

    Declare Function PCI8504_CreateSystemEvent Lib "PCI8504_32" () As System.IntPtr
    Declare Function PCI8504_ReleaseSystemEvent Lib "PCI8504_32" (ByVal hEvent As System.IntPtr) As Boolean
End Module
End Namespace
