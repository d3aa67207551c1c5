''' <summary>
''' Precomputes how many whole samples each timed part of every image line gets, storing them in
''' GiTimeVector from index 0. Per line it writes one count for dLS, one for dLSP and 4 × iPixCount
''' counts of dPixTime. Each count is the gap between ideal elapsed time and samples already given,
''' rounded down. Fractional samples therefore carry forward instead of building into drift.
''' </summary>
Module modPDtimingVectors

    Public Sub Create_PD_Timing_Vector(dLS As Double, dLSP As Double, _
dPixTime As Double, iPixCount As Integer, iLines As Integer)

        ' Sample period in microseconds, about 90.70 at 11025 Hz, so dLS, dLSP and dPixTime are
        ' read as microseconds.
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000

        Dim dTargetTime As Double
        Dim dActualTime As Double

        Dim dTime As Double

        Dim iUnderSample As Integer

        Dim iOffset As Integer

        ' Fills iLines × (2 + 4 × iPixCount) entries; 496 lines of 640 pixels use 1,270,752 of the
        ' 2,000,001 available.
        For i As Integer = 0 To iLines - 1

            dTargetTime += dLS
            dTime = dTargetTime - dActualTime
            ' For example, with 100 µs slots each slot gets 1 sample while the leftover grows by
            ' about 9.3 µs, and roughly every tenth slot gets 2.
            iUnderSample = CType(Math.Floor(dTime / dSampletime), Integer)
            dActualTime += (iUnderSample * dSampletime)

            GiTimeVector(iOffset) = iUnderSample
            iOffset += 1

            dTargetTime += dLSP
            dTime = dTargetTime - dActualTime
            iUnderSample = CType(Math.Floor(dTime / dSampletime), Integer)
            dActualTime += (iUnderSample * dSampletime)

            GiTimeVector(iOffset) = iUnderSample
            iOffset += 1

            For j As Integer = 0 To (iPixCount * 4) - 1

                dTargetTime += dPixTime
                dTime = dTargetTime - dActualTime
                iUnderSample = CType(Math.Floor(dTime / dSampletime), Integer)
                dActualTime += (iUnderSample * dSampletime)

                GiTimeVector(iOffset) = iUnderSample
                iOffset += 1

            Next

        Next
    End Sub

End Module
