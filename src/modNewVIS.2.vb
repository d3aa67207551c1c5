Module modNewVIS
    ''' <summary>
    ''' The phase carries over between calls, so consecutive tones join without a phase step.
    ''' </summary>
    Public GdPhase As Double   'for dual tone VIS

#Region " Dual Tone VIS"

    Public Sub Sine(ByVal dfreq As Double, ByVal iSamples As Integer)
        'create the buffer of Auddata values that will be sent to the sound card for VIS tones
        Dim i As Integer
        Dim d As Double
        Dim b As Byte

        For i = 1 To iSamples                 'for the required number of samples'
            d = 2 * Math.PI * dfreq / GdClockFrequency    'increment in radians for each sample'
            GdPhase += d                                  'increment the radian count by the increment amount'
            ' The conversion to Byte rounds, so the output stays within 28 to 228 around the 128
            ' midpoint.
            b = (Math.Sin(GdPhase) * 100) + 128           'convert the new radian count to a sine value of between 28 and 228
            ' The wrap happens after the sine is taken. It only keeps the phase small and does not
            ' change the waveform.
            If GdPhase >= 2 * Math.PI Then GdPhase -= (2 * Math.PI)  'prevent further counting and losing precision
            GBuffer(GiOffset) = b                        'add to the byte array sent to the sound card HERE
            GiOffset += 1
        Next
    End Sub

    ''' <summary>
    ''' Same as Sine but with a caller-set amplitude. Up to 127 keeps values within 1 to 255.
    ''' </summary>
    Public Sub Sine2(ByVal dfreq As Double, ByVal iSamples As Integer, ByVal iAmplitude As Integer)
        'create the buffer of Auddata values that will be sent to the sound card for VIS tones
        Dim i As Integer
        Dim d As Double
        Dim b As Byte

        For i = 1 To iSamples                 'for the required number of samples'
            d = 2 * Math.PI * dfreq / GdClockFrequency    'increment in radians for each sample'
            GdPhase += d                                  'increment the radian count by the increment amount'
            ' An iAmplitude of 128 or more would push the value past the Byte range.
            b = (Math.Sin(GdPhase) * iAmplitude) + 128     'convert the new radian count to a sine value of between 28 and 228
            If GdPhase >= 2 * Math.PI Then GdPhase -= (2 * Math.PI)  'prevent further counting and losing precision
            GBuffer(GiOffset) = b                        'add to the byte array sent to the sound card HERE
            GiOffset += 1
        Next
    End Sub

    Public Sub Double_Bleep()
        ' This is two 300 ms 1900 Hz tones split by a 10 ms 1200 Hz dip.
        Sine(1900, 0.3 / (1 / GdClockFrequency))         'make a double chirp for the TX beacon
        Sine(1200, 0.01 / (1 / GdClockFrequency))
        Sine(1900, 0.3 / (1 / GdClockFrequency))
    End Sub

    ''' <summary>
    ''' sCode must hold at least eight characters, sent in string order. Anything other than "0" is
    ''' sent as a 1. The whole header is ten 30 ms tones, 300 ms in total.
    ''' </summary>
    Public Sub VIS(ByVal sCode As String)
        Sine(1200, 0.03 / (1 / GdClockFrequency))  'start bit
        For i As Integer = 0 To 7                 'for the seven bits + odd parity bit
            If sCode.Substring(i, 1) = "0" Then   'if its a "0" bit
                Sine(1300, 0.03 / (1 / GdClockFrequency))         'use dual tone VIS
            Else
                Sine(1100, 0.03 / (1 / GdClockFrequency))  'use dual tone VIS for a "1"
            End If
        Next i
        Sine(1200, 0.03 / (1 / GdClockFrequency))  'stop bit
    End Sub

#End Region

End Module
