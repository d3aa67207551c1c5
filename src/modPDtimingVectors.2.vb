Module modPDtimingVectors

    Public Sub Create_PD_Timing_Vector(ByVal dLS As Double, ByVal dLSP As Double, ByVal dPixTime As Double, ByVal iPixCount As Integer, ByVal iLines As Integer)
        'the following line provides time in microseconds for changing pixels to occur when reading pixels from the bitmap image

        Dim dTime, d, dResult, dHold As Double
        Dim i As Integer
        Dim iTime As Integer
        Dim dStep As Double

        ' For example, an 11025 Hz clock gives a step of about 90.70 µs. dLS, dLSP and dPixTime
        ' must be in microseconds as well.
        dStep = (1 / GdClockFrequency) * 1000000        'time in microseconds for each clock cycle (52.28 for 19.125 kHz clock), the step size for pixel changing by active cycle

        i = 0

        ' Each line writes 2 + 4*iPixCount entries, so GiTimeVector needs iLines times that many.
        For l As Integer = 0 To (iLines - 1)  'for each line in the PD image (2 lines sent per PD line)
            d += dLS                    'increment true time counter by the line synch length
            dResult = d - dTime         'current error is required (new) time minus actual time expended so far
            ' d is the ideal time and dTime the time actually spent. Rounding down each interval
            ' against the running ideal carries the remainder forward, so the error never grows
            ' past one step. For example, 190 µs pixels at 90.7 µs steps give mostly 2 with an
            ' occasional 3.
            iTime = Math.Floor(dResult / dStep)  'whole number of clock cycles to start pixel, result likely to have a fraction associated with it
            dTime += (iTime * dStep)    'increment actual time by that number of clock cycles
            GiTimeVector(i) = iTime    'write it to array
            i += 1

            d += dLSP                   'increment true time counter by the second line synch length
            dResult = d - dTime         'current error is required (new) time minus actual time expended so far
            iTime = Math.Floor(dResult / dStep)  'whole number of clock cycles to start pixel, result may have fraction associated with it
            dTime += (iTime * dStep)       'increment actual time by that number of clock cycles
            GiTimeVector(i) = iTime   'write it to array
            i += 1

            ' Each pixel gets four timing entries.
            For m As Integer = 0 To ((iPixCount * 4) - 1)    'for each pixel and the additions to the timing vector
                d += dPixTime           'increment true time by the pixel time
                dResult = d - dTime     'current error is required (new) time minus actual time expended so far
                iTime = Math.Floor(dResult / dStep)      'whole number of clock cycles to start pixel, result may have fraction associated with it
                dTime += (iTime * dStep)   'increment actual time by that number of clock cycles
                GiTimeVector(i) = iTime    'write it to array
                i += 1
            Next m
        Next l
    End Sub

End Module
