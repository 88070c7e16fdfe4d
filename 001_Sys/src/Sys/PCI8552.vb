' Names the integer codes that the PCI8552_PARA_AD fields accept, grouped under the field or
' function noted above each group. Values in each group run upward from 0. The numbers, not the
' names, are what the structure carries to the library, so renaming a constant changes nothing,
' but renumbering one changes the setting chosen.
Namespace Sys
Module PCI8552

    '用于InputRange0/InputRange1参数
    Public Const PCI8552_INPUT_N1000_P1000mV = 0
    Public Const PCI8552_INPUT_N5000_P5000mV = 1

    '用于CouplingType参数
    Public Const PCI8552_COUPLING_AC = 0
    Public Const PCI8552_COUPLING_DC = 1

    '用于TriggerMode参数
    Public Const PCI8552_TRIGMODE_MIDL = 0
    Public Const PCI8552_TRIGMODE_POST = 1
    Public Const PCI8552_TRIGMODE_PRE = 2
    Public Const PCI8552_TRIGMODE_DELAY = 3

    '用于ATRTriggerChannel参数
    Public Const PCI8552_ATRTRIG_CH0 = 0
    Public Const PCI8552_ATRTRIG_CH1 = 1

    '用于TriggerSource参数
    Public Const PCI8552_TRIGMODE_SOFT = 0
    ''' <summary>
    ''' The soft-trigger code sits in the TriggerSource group despite its TRIGMODE prefix. It shares
    ''' the value 0 with PCI8552_TRIGMODE_MIDL, so it belongs in TriggerSource only.
    ''' </summary>
    Public Const PCI8552_TRIGSRC_DTR = 1
    Public Const PCI8552_TRIGSRC_ATR = 2
    Public Const PCI8552_TRIGSRC_TRIGGER = 3

    '用于TriggerDir参数
    Public Const PCI8552_TRIGDIR_NEGATIVE = 0
    Public Const PCI8552_TRIGDIR_POSITIVE = 1
    Public Const PCI8552_TRIGDIR_NEGAT_POSIT = 2

    '用于PCI8552_Frequency函数
    Public Const PCI8552_CLOCKSRC_IN = 0
    Public Const PCI8552_CLOCKSRC_PXI10M = 1
    Public Const PCI8552_CLOCKSRC_OUT = 2

    '用于PCI8552_OutPutSampleClk函数
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER0 = 0
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER1 = 1
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER2 = 2
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER3 = 3
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER4 = 4
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER5 = 5
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER6 = 6
    Public Const PCI8552_OUTCLOCKSRC_TRIGGER7 = 7
    Public Const PCI8552_OUTCLOCKSRC_PXISTAR = 8

End Module
End Namespace
