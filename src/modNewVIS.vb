''' <summary>
''' Generates tone segments into GBuffer at GiOffset: a phase-continuous sine generator, the SSTV
''' leader and break, the VIS mode code and an optional 1750 Hz burst. GdPhase carries phase across
''' every call, so back-to-back tones of different frequencies join without jumps. Durations are
''' seconds times GdClockFrequency; for example, 0.03 s becomes 330.75, rounded to 331 samples.
''' </summary>
Module modNewVIS

    Public GdPhase As Double

    Public Sub Sine(ByVal dfreq As Double, ByVal iSamples As Integer)
        Dim y As Byte
        For i As Integer = 1 To iSamples
            ' Phase step per sample is 2πf/11025, and the sample swings 100 either side of 128,
            ' from 28 to 228.
            GdPhase += (6.283185307179586 * dfreq) / GdClockFrequency
            y = CType(Math.Sin(GdPhase) * 100 + 128, Byte)
            If GdPhase >= (6.283185307179586) Then
                GdPhase -= (6.283185307179586)
            End If
            GBuffer(GiOffset) = y
            GiOffset += 1
        Next
    End Sub

    ''' <summary>
    ''' Same generator with a caller-chosen swing; iAmplitude above 127 would push samples outside
    ''' the Byte range.
    ''' </summary>
    Public Sub Sine2(ByVal dfreq As Double, ByVal iSamples As Integer, ByVal iAmplitude As Integer)
        Dim y As Byte
        For i As Integer = 1 To iSamples
            GdPhase += (6.283185307179586 * dfreq) / GdClockFrequency
            y = CType(Math.Sin(GdPhase) * iAmplitude + 128, Byte)
            If GdPhase >= (6.283185307179586) Then
                GdPhase -= (6.283185307179586)
            End If
            GBuffer(GiOffset) = y
            GiOffset += 1
        Next
    End Sub

    Public Sub Double_Bleep(ByVal sStartEndFlag As String)
        If sStartEndFlag = "start" And GbTone1750 = True Then
            ' Put out a 1750 Hz Toneburst for 3 seconds
            Send_1750Hz_Toneburst(3)
        End If

        ' The standard SSTV leader, break and leader that come before the VIS code; only a start
        ' call can add the 1750 Hz burst ahead of them.
        Sine(1900, CType(0.3 / (1 / GdClockFrequency), Integer))
        Sine(1200, CType(0.01 / (1 / GdClockFrequency), Integer))
        Sine(1900, CType(0.3 / (1 / GdClockFrequency), Integer))
    End Sub

    ''' <summary>
    ''' Sends a start bit, eight 30 ms bits read from sCode left to right, and a stop bit. Any
    ''' character other than 0 sends 1100 Hz, and sCode needs at least eight characters.
    ''' </summary>
    Public Sub VIS(sCode As String)
        Sine(1200, CType(0.03 / (1 / GdClockFrequency), Integer))
        For i As Integer = 0 To 7
            If sCode.Substring(i, 1) = "0" Then
                Sine(1300, CType(0.03 / (1 / GdClockFrequency), Integer))
            Else
                Sine(1100, CType(0.03 / (1 / GdClockFrequency), Integer))
            End If
        Next
        Sine(1200, CType(0.03 / (1 / GdClockFrequency), Integer))
    End Sub

    Public Sub Send_1750Hz_Toneburst(ByVal iSeconds As Integer)
        ' For example, 3 seconds gives 33075 samples.
        Sine(1750, CType(iSeconds / (1 / GdClockFrequency), Integer))
    End Sub

End Module
