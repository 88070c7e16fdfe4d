' Fills a Short sample buffer with one of five waveform shapes on a 0 to 4095 code scale centred
' on 2047. GenerateWave chooses a generator by WaveType. Each generator writes BufferSize samples
' starting at the module-wide SegmentAddr, so a caller sets SegmentAddr first to place the wave
' inside a larger multi-segment buffer.
Namespace Sys
Module Wave
    ''' <summary>
    ''' Shared start index for every generator. The buffer needs at least SegmentAddr + BufferSize
    ''' elements, or the writes throw IndexOutOfRangeException.
    ''' </summary>
    Public SegmentAddr As Integer
    Public Const WAVE_SINE = &H0
    Public Const WAVE_RAND = &H1
    Public Const WAVE_PULSE = &H2
    Public Const WAVE_TRIGANGLE = &H3
    Public Const WAVE_DC = &H4

    ''' <summary>
    ''' Returns 1 in every case, and an unknown WaveType matches no Case and leaves the buffer
    ''' untouched. The triangle is drawn with a PeakValue of 2047.
    ''' </summary>
    Public Function GenerateWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer, ByVal WaveType As Integer) As Integer

        Select Case WaveType
            Case WAVE_SINE
                GenerateSineWave(DataBuffer, BufferSize, Cycle)
            Case WAVE_RAND
                GenerateRandWave(DataBuffer, BufferSize)
            Case WAVE_PULSE
                GeneratePulseWave(DataBuffer, BufferSize, Cycle)
            Case WAVE_TRIGANGLE
                TriangleWave(DataBuffer, 2047, BufferSize, Cycle)
            Case WAVE_DC
                GenerateDCWave(DataBuffer, BufferSize)
        End Select
        Return (1)
    End Function

    Public Function GenerateSineWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer

        Dim Ampl As Integer
        Dim time As Integer
        Ampl = 64

        For time = 0 To BufferSize - 1
            ' Cycle is the period in samples and must be nonzero, since integer Mod by zero
            ' throws. For example, with Cycle = 100, time 0 gives 2047, time 25 gives about 4095
            ' and time 75 gives -1.
            DataBuffer(time + SegmentAddr) = Convert.ToInt16(Math.Sin(2 * 3.14 * (time Mod Cycle) / Cycle) * 2048 + 2047)
            ' -1 is the only negative value the formula can round to, so this keeps every sample
            ' in 0 to 4095.
            If DataBuffer(time + SegmentAddr) = -1 Then
                DataBuffer(time + SegmentAddr) = 0
            End If
        Next

        Return (1)

    End Function


    Public Function GenerateRandWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer) As Integer
        Dim time As Integer
        Dim iRange As Integer
        iRange = 32

        For time = 0 To BufferSize - 1
            ' Rnd returns a value in [0, 1), and CShort rounds to nearest, so samples fall between
            ' 0 and 4095.
            DataBuffer(time + SegmentAddr) = CShort(Rnd() * 4095)
        Next

        Return (1)

    End Function

    Public Function GeneratePulseWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer

        Dim flag As Boolean
        Dim time As Integer
        Dim Ampl As Integer
        Ampl = 32
        flag = False
        For time = 0 To BufferSize - 1
            ' The flag flips at every multiple of 32 starting at time 0, so samples 0 to 31 are
            ' 4095, 32 to 63 are 0, and the pattern repeats.
            If (time Mod Ampl) = 0 Then
                flag = Not flag
            End If
            If flag = True Then
                DataBuffer(time + SegmentAddr) = 4095
            Else
                DataBuffer(time + SegmentAddr) = 0
            End If
        Next


        Return (1)
    End Function

    Public Function TriangleWave(ByVal pBuffer() As Short, ByVal PeakValue As Integer, ByVal BufferSize As Integer, ByVal Cycle As Integer) As Integer

        Dim i As Integer
        Dim K As Integer
        Dim b As Short
        For i = 0 To BufferSize - 1
            b = 0

            ' The quarter boundaries use floating division. With Cycle = 400 and PeakValue = 2047:
            ' K = 0 gives 2047, K = 100 gives 4094, K = 200 gives 2047, K = 300 gives 0 and K =
            ' 350 gives 1024.
            K = i Mod Cycle
            If ((K >= 0) And K <= Cycle / 4) Then
                pBuffer(i + SegmentAddr) = CShort(4 * (PeakValue * K) / Cycle + 2 ^ 11 - 1 + b)
            End If
            If (K > Cycle / 4 And K <= 3 * Cycle / 4) Then
                pBuffer(i + SegmentAddr) = CShort(4 * (PeakValue * ((Cycle / 2) - K)) / Cycle + 2 ^ 11 - 1 + b)
            End If
            If (K > 3 * Cycle / 4 And K <= Cycle) Then
                pBuffer(i + SegmentAddr) = CShort(-4 * (PeakValue * (Cycle - K)) / Cycle + 2 ^ 11 - 1 + b)
            End If
        Next i

        Return 1

    End Function

    Public Function GenerateDCWave(ByVal DataBuffer() As Short, ByVal BufferSize As Integer) As Integer

        Dim i As Integer
        Dim Ampl As Integer
        Ampl = 256
        ' The second loop overwrites the first, so every sample ends at 4095.
        For i = 0 To BufferSize - 1
            DataBuffer(i + SegmentAddr) = 0
        Next i
        For i = 0 To BufferSize - 1
            DataBuffer(i + SegmentAddr) = 4095
        Next i

        Return (1)
    End Function

End Module
End Namespace
