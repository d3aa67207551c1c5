Module modTimingVectors

    ''' <summary>
    ''' Fills GiTimeVector with sample counts for a mono image, with durations given in
    ''' microseconds. Each line has one sync entry, one porch entry and one entry per pixel, so 160
    ''' pixels give 162 entries, the stride TX_BW reads with. GiTimeVector must hold iLines times
    ''' that many entries.
    ''' </summary>
    Public Sub Create_BW_Timing_Vector(ByVal iLineSync As Integer, ByVal iPorch As Integer, ByVal dPixeluS As Double, ByVal iPixels As Integer, ByVal iLines As Integer)
        Dim j As Integer
        Dim t, cum_t, cum_t_diff As Double
        Dim pixelcount As Integer
        Dim TICK As Double

        ' TICK is one sample period in microseconds, 20.833 at a 48000 Hz clock. A zero clock
        ' frequency makes TICK infinite, so every count becomes 0.
        TICK = CDbl((1 / GdClockFrequency) * 1000000)
        j = 0
        ' t and cum_t are locals that start at zero on each call, so each vector is timed from its
        ' own start.
        For i As Integer = 0 To iLines - 1
            ' t is the ideal elapsed time and cum_t the time already emitted as whole samples.
            ' Flooring the gap between them, rather than each duration alone, carries every
            ' remainder into the next segment, so the total never drifts more than one tick from
            ' the ideal.
            t = t + iLineSync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            t = t + iPorch
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            ' Example at 20.833 µs per tick with 368.1 µs pixels, when cum_t equals t beforehand:
            ' 368.1/20.833 = 17.67 gives 17 samples and leaves 13.93 µs. The next gap is then
            ' 382.03 µs and gives 18, and the one after is 375.13 µs and gives 18 again, so the
            ' average stays near 17.67.
            For k As Integer = 0 To iPixels - 1
                t = t + dPixeluS
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

        Next
    End Sub

    ''' <summary>
    ''' Uses the same accumulation for a colour line made of a luminance block followed by two
    ''' colour blocks, each block led by its own sync and porch entries. That gives 6 + iLPcount +
    ''' 2*iCPcount entries per line.
    ''' </summary>
    Public Sub Create_Colour_Format2_Timing_Vector(ByVal dLS As Double, ByVal dLP As Double, ByVal dLpixTime As Double, _
                                                   ByVal dCS As Double, ByVal dCP As Double, ByVal dCpixTime As Double, ByVal iLPcount As Integer, _
                                                   ByVal iCPcount As Integer, ByVal iLines As Integer)

        Dim j As Integer
        Dim t, cum_t, cum_t_diff As Double
        Dim pixelcount As Integer
        Dim TICK As Double

        TICK = CDbl((1 / GdClockFrequency) * 1000000)

        j = 0
        For i As Integer = 0 To iLines - 1
            t = t + dLS  'Long flat part of the sync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            t = t + dLP  'Long porch
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            For K As Integer = 0 To iLPcount - 1
                t = t + dLpixTime  'Luminance pixels
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

            t = t + dCS  'Colour side sync 'Part 1
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            t = t + dCP  'Colour side porch 'Part 1
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            For K As Integer = 0 To iCPcount - 1  'Part 1 Colour Pixels
                t = t + dCpixTime 'Colour pixels
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

            ' The second colour block reuses dCS, dCP and dCpixTime, so both colour blocks have
            ' identical nominal timing, though their sample counts can differ by a tick.
            t = t + dCS  'Colour side sync 'Part 2
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            t = t + dCP  'Colour side porch 'Part 2
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            For K2 As Integer = 0 To iCPcount - 1  'Part 2 Colour Pixels
                t = t + dCpixTime  'Colour pixels
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = (cum_t + pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

        Next
    End Sub

    ''' <summary>
    ''' Like the format 2 vector but with only one colour block per line, giving 4 + iLPcount +
    ''' iCPcount entries per line, and the reader must use that stride.
    ''' </summary>
    Public Sub Create_Colour_Format1_Timing_Vector(ByVal dLS As Double, ByVal dLP As Double, ByVal dLpixTime As Double, _
                                       ByVal dCS As Double, ByVal dCP As Double, ByVal dCpixTime As Double, _
                                       ByVal iLPcount As Integer, ByVal iCPcount As Integer, ByVal iLines As Integer)

        Dim j As Integer
        Dim t, cum_t, cum_t_diff As Double
        Dim pixelcount As Integer
        Dim TICK As Double

        TICK = CDbl((1 / GdClockFrequency) * 1000000)
        j = 0
        For i As Integer = 0 To iLines - 1
            t = t + dLS  'Long flat part of the sync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            t = t + dLP  'Long porch
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            For K As Integer = 0 To iLPcount - 1
                t = t + dLpixTime  'Luminance pixels
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

            t = t + dCS  'Colour side sync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            t = t + dCP  'Colour side porch
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1

            For K As Integer = 0 To iCPcount - 1  'Part 1 Colour Pixels
                t = t + dCpixTime  'Colour pixels
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next

        Next
    End Sub

    ''' <summary>
    ''' A Martin line is sync, porch, then green, blue and red blocks each preceded by a porch, plus
    ''' a trailing porch. That makes 3*iPixels + 5 entries per line, so 320 pixels give the 965
    ''' stride TX_Martin uses. The same dPorch fills all four porch slots.
    ''' </summary>
    Public Sub Create_Martin_Timing_Vector(ByVal dSync As Double, ByVal dPorch As Double, ByVal dPixel As Double, ByVal iPixels As Integer, ByVal iLines As Integer)
        Dim j As Integer
        Dim t, cum_t, cum_t_diff As Double
        Dim pixelcount As Integer
        Dim TICK As Double

        TICK = CDbl((1 / GdClockFrequency) * 1000000)
        j = 0
        For i As Integer = 0 To iLines - 1
            t = t + dSync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            t = t + dPorch 'Pre green
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            ' With 320 pixels the line offsets run: green 2–321, porch 322, blue 323–642, porch
            ' 643, red 644–963 and trailing porch 964. These match TX_Martin's reads.
            For k As Integer = 0 To iPixels - 1  'green
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
            t = t + dPorch 'Pre Blue
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            For k As Integer = 0 To iPixels - 1  'blue
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
            t = t + dPorch  'pre red
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            For k As Integer = 0 To iPixels - 1  'red
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
            ' Without this trailing entry each line would have 964 entries, and TX_Martin's
            ' row*965 indexing would slip one entry further on every line.
            t = t + dPorch 'Fake porch
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
        Next
    End Sub


    ''' <summary>
    ''' A Scottie line is porch, green, porch, blue, then sync, porch and red, so the sync falls
    ''' mid-line. That makes 3*iPixels + 4 entries per line, 964 for 320 pixels, matching
    ''' TX_Scottie.
    ''' </summary>
    Public Sub Create_Scottie_Timing_Vector(ByVal dSync As Double, ByVal dPorch As Double, ByVal dPixel As Double, ByVal iPixels As Integer, ByVal iLines As Integer)
        Dim j As Integer
        Dim t, cum_t, cum_t_diff As Double
        Dim pixelcount As Integer
        Dim TICK As Double

        TICK = CDbl((1 / GdClockFrequency) * 1000000)
        j = 0
        For i As Integer = 0 To iLines - 1
            ' A line begins with a porch rather than a sync, so the first entry of the whole
            ' vector is porch time.
            t = t + dPorch 'line start
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            For k As Integer = 0 To iPixels - 1  'green
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
            t = t + dPorch 'pre blue
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            For k As Integer = 0 To iPixels - 1  'blue
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
            ' This sync sits between the blue and red blocks, and TX_Scottie reads it at line
            ' offset 642.
            t = t + dSync
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            t = t + dPorch 'pre red
            cum_t_diff = t - cum_t
            pixelcount = Math.Floor(cum_t_diff / TICK)
            cum_t = cum_t + (pixelcount * TICK)
            GiTimeVector(j) = pixelcount
            j = j + 1
            For k As Integer = 0 To iPixels - 1  'red
                t = t + dPixel
                cum_t_diff = t - cum_t
                pixelcount = Math.Floor(cum_t_diff / TICK)
                cum_t = cum_t + (pixelcount * TICK)
                GiTimeVector(j) = pixelcount
                j = j + 1
            Next
        Next
    End Sub


End Module
