Module modTimingVectors
    ''' <summary>
    ''' Fills GiTimeVector with the number of samples for each segment of every line, in transmit
    ''' order: line sync, porch, then one entry per pixel, so each line takes 2 + iPixels entries.
    ''' Sync and porch are whole microseconds here, unlike the colour variants. The caller must keep
    ''' iLines * (2 + iPixels) within the 1271001 entries of GiTimeVector.
    ''' </summary>
    Public Sub Create_BW_Timing_Vector(ByVal iLineSync As Integer, ByVal iPorch As Integer, ByVal dPixeluS As Double, ByVal iPixels As Integer, ByVal iLines As Integer)
        'Fill the sample time vector array with consecutive sample instances of the different stages of a B&W mode

        Dim iSamples As Integer
        ' Locals start at zero, so every call times the image from zero and writes from index 0.
        ' Entries beyond the last one written keep the values from an earlier call.
        Dim dfNextSampleTime, dfThisSampleTime As Double
        Dim iIndex As Integer
        Dim dTotal As Double
        ' Sample period in microseconds: 1e6 / 11025 ≈ 90.70 µs. Because GdClockFrequency is
        ' Decimal, a zero frequency throws DivideByZeroException here rather than giving infinity.
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000
        iIndex = 0

        'Represents a B&W mode

        For yy = 0 To (iLines - 1) 'for each mode line

            'Line Sync - black
            dfNextSampleTime = (dfNextSampleTime + iLineSync)
            ' dfNextSampleTime is the ideal end time of this segment and dTotal is the time
            ' already emitted as whole samples. The difference carries the rounding remainder
            ' forward, so the error never grows beyond one sample period over the whole image,
            ' even across line boundaries.
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            ' Floor rather than Round keeps the remainder between 0 and one period, so the count
            ' is never negative. A segment shorter than one period can get 0 samples.
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            ' Each entry is a sample count for one segment, not a time.
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1


            'Porch - black
            dfNextSampleTime = (dfNextSampleTime + iPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1


            'Pixel Time - greyscale step

            For xx = 0 To (iPixels - 1)

                dfNextSampleTime = (dfNextSampleTime + dPixeluS)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                ' Example with 200 µs pixels: 200 / 90.70 = 2.2, so successive pixels get 2, 2, 2,
                ' 2, 3 samples, which averages the exact 200 µs.
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1

            Next
            'End of a line

        Next

    End Sub
    ''' <summary>
    ''' Per line: sync, porch, luminance pixels, then two chrominance blocks, each with its own
    ''' sync, porch and iCPcount pixels. Both blocks use the same dCS, dCP and dCpixTime, giving 2 +
    ''' iLPcount + 2 * (2 + iCPcount) entries per line. The remainder carries from block to block,
    ''' so either chroma block can gain or lose one sample.
    ''' </summary>
    Public Sub Create_Colour_Format2_Timing_Vector(ByVal dLS As Double, ByVal dLP As Double, ByVal dLpixTime As Double, _
                                                   ByVal dCS As Double, ByVal dCP As Double, ByVal dCpixTime As Double, _
                                                   ByVal iLPcount As Integer, ByVal iCPcount As Integer, ByVal iLines As Integer)

        'Fill the sample time vector array with consecutive sample instances of the different stages of a colour mode

        Dim iSamples As Integer
        Dim dfNextSampleTime, dfThisSampleTime As Double
        Dim iIndex As Integer
        Dim dTotal As Double
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000
        iIndex = 0

        'Represents a colour mode
        For yy = 0 To (iLines - 1) 'for each mode line

            'Line Sync
            dfNextSampleTime = (dfNextSampleTime + dLS)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Luminance Porch - black
            dfNextSampleTime = (dfNextSampleTime + dLP)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Luminance pixels - greyscale bar
            For xx = 0 To (iLPcount - 1)
                dfNextSampleTime = (dfNextSampleTime + dLpixTime)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Colour also contains Red Chrominance Luminance and Blue (Yellow) Chrominance Luminance vector
            '*******************************
            'Blue (Yellow) Chrominance Luminance

            'Blue (Yellow) Chrominance Sync - blue
            dfNextSampleTime = (dfNextSampleTime + dCS)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Yellow (Blue) Chrominance Porch - yellow (blue)
            dfNextSampleTime = (dfNextSampleTime + dCP)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1


            'Blue (Yellow) Chrominance pixels
            For xx = 0 To (iCPcount - 1)
                dfNextSampleTime = (dfNextSampleTime + dCpixTime)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next
            '*******************************
            'Yellow (Blue) Chrominance Luminance
            'Yellow (Blue) Chrominance Sync - yellow (blue)
            dfNextSampleTime = (dfNextSampleTime + dCS)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Yellow (Blue) Chrominance Porch - yellow (blue)
            dfNextSampleTime = (dfNextSampleTime + dCP)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1


            'Yellow (Blue) Chrominance pixels
            For xx = 0 To (iCPcount - 1)
                dfNextSampleTime = (dfNextSampleTime + dCpixTime)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            '********************************

            '*********************************************************************************

            'End of a line

        Next

    End Sub
    ''' <summary>
    ''' Same as Format2 but with only one chrominance block per line, giving 2 + iLPcount + 2 +
    ''' iCPcount entries per line.
    ''' </summary>
    Public Sub Create_Colour_Format1_Timing_Vector(ByVal dLS As Double, ByVal dLP As Double, ByVal dLpixTime As Double, _
                                                ByVal dCS As Double, ByVal dCP As Double, ByVal dCpixTime As Double, _
                                                ByVal iLPcount As Integer, ByVal iCPcount As Integer, ByVal iLines As Integer)

        'Fill the sample time vector array with consecutive sample instances of the different stages of a colour mode

        Dim iSamples As Integer
        Dim dfNextSampleTime, dfThisSampleTime As Double
        Dim iIndex As Integer
        Dim dTotal As Double
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000
        iIndex = 0
        'Represents a colour mode
        For yy = 0 To (iLines - 1) 'for each mode line

            'Line Sync
            dfNextSampleTime = (dfNextSampleTime + dLS)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Luminance Porch - black
            dfNextSampleTime = (dfNextSampleTime + dLP)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Luminance pixels - greyscale bar
            For xx = 0 To (iLPcount - 1)
                dfNextSampleTime = (dfNextSampleTime + dLpixTime)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Colour also contains Red Chrominance Luminance and Blue (Yellow) Chrominance Luminance vector
            '*******************************
            'Blue (Yellow) Chrominance Luminance

            'Blue (Yellow) Chrominance Sync - blue
            dfNextSampleTime = (dfNextSampleTime + dCS)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Yellow (Blue) Chrominance Porch - yellow (blue)
            dfNextSampleTime = (dfNextSampleTime + dCP)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1


            'Blue (Yellow) Chrominance pixels
            For xx = 0 To (iCPcount - 1)
                dfNextSampleTime = (dfNextSampleTime + dCpixTime)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'End of a line
        Next

    End Sub
    ''' <summary>
    ''' Per line: sync, then porch plus pixels for green, blue and red in that order, then a closing
    ''' porch. That is 3 * iPixels + 5 entries per line, and all three colours share dPorch and
    ''' dPixel.
    ''' </summary>
    Public Sub Create_Martin_Timing_Vector(ByVal dSync As Double, ByVal dPorch As Double, ByVal dPixel As Double, ByVal iPixels As Integer, ByVal iLines As Integer)

        'Fill the sample time vector array with consecutive sample instances of the different stages of a colour mode

        Dim iSamples As Integer
        Dim dfNextSampleTime, dfThisSampleTime As Double
        Dim iIndex As Integer
        Dim dTotal As Double
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000
        iIndex = 0

        'Represents a colour mode
        For yy = 0 To (iLines - 1) 'for each mode line

            'Line Synchronisation at the start
            dfNextSampleTime = (dfNextSampleTime + dSync)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Green Component Porch
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Green Component
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Blue Component Porch
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Blue Component
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Red Componenet Porch
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Red Component
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Porch at the end
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'End of a line

        Next

    End Sub
    ''' <summary>
    ''' The line starts with a porch, and sync comes mid-line between the second and third colour
    ''' blocks, so the block order here must not be made to match the Martin layout. That gives 3 *
    ''' iPixels + 4 entries per line.
    ''' </summary>
    Public Sub Create_Scottie_Timing_Vector(ByVal dSync As Double, ByVal dPorch As Double, ByVal dPixel As Double, ByVal iPixels As Integer, ByVal iLines As Integer)

        'Fill the sample time vector array with consecutive sample instances of the different stages of a colour mode

        Dim iSamples As Integer
        Dim dfNextSampleTime, dfThisSampleTime As Double
        Dim iIndex As Integer
        Dim dTotal As Double
        Dim dSampletime As Double = 1 / GdClockFrequency * 1000000
        iIndex = 0

        'Represents a colour mode
        For yy = 0 To (iLines - 1) 'for each mode line

            'Porch at the start
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Green (Unless Red is first) Component 
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Porch in the Middle
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Red (Like before, may be blue first) Component
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'Line Synchronisation
            dfNextSampleTime = (dfNextSampleTime + dSync)
            ' Sync is placed after two colour blocks, so its sample count also absorbs the
            ' remainder left by the red pixels.
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Porch at the end
            dfNextSampleTime = (dfNextSampleTime + dPorch)
            dfThisSampleTime = (dfNextSampleTime - dTotal)
            iSamples = Math.Floor(dfThisSampleTime / dSampletime)
            dTotal = dTotal + (iSamples * dSampletime)
            GiTimeVector(iIndex) = (iSamples)
            iIndex = iIndex + 1

            'Blue (Lump this in with Red above, or green, depending on which is done first) Component
            For xx = 0 To (iPixels - 1)
                dfNextSampleTime = (dfNextSampleTime + dPixel)
                dfThisSampleTime = (dfNextSampleTime - dTotal)
                iSamples = Math.Floor(dfThisSampleTime / dSampletime)
                dTotal = dTotal + (iSamples * dSampletime)
                GiTimeVector(iIndex) = (iSamples)
                iIndex = iIndex + 1
            Next

            'End of a line

        Next

    End Sub
End Module
