Namespace Sys
Module SetBufferAddr
    ''' <summary>
    ''' Declares a native entry point in BufferCtrl_64; the AD parameter structure is passed by
    ''' reference, so the native code can update it.
    ''' </summary>
    Declare Function BufferCtrl_SetBufferAddr Lib "BufferCtrl_64" (ByVal hDevice As Integer, ByVal hDmaEvent As Integer, ByVal InBuffer(,) As Integer, ByVal nReadSizeWords As Integer, ByVal nSegmentCount As Integer, ByVal nSegmentSizeWords As Integer, ByRef pADPara As PCIE9676.PCIE9676_PARA_AD) As Integer
End Module
End Namespace
