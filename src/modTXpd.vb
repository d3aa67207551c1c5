Module modTXpd
    Dim Mtemp As Integer

    ''' <summary>
    ''' Builds the whole transmission in order before anything is sent: start bleeps and VIS code,
    ''' then image lines, then FSK ID or end bleeps, then an optional CW ID, and only then
    ''' frmTX.Start_TX. sMode is matched against "120", "180", "240" and "290".
    ''' </summary>
    Public Sub TX_PD(ByVal bm As Bitmap, ByVal sMode As String)

        'Transmit an image in PD120 / PD180 / PD240 / PD290 mode

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        If sMode = "290" Then
            'Image is 800 x 616 (PD290)
            Fill_YUV_TX_Arrays(bm, 616, 800)
        Else
            'Image is 640 x 496 (PD120,PD180,PD240)
            Fill_YUV_TX_Arrays(bm, 496, 640)
        End If

        'The Y G B data in GLumBuffer etc falls into one of the categories below.
        'These timing vectors need to be re-initialised before every transmission.
        'Also reset Phase and Offset

        GiOffset = 0
        GdPhase = 0

        'Set up the time vector for the mode in question.

        If sMode = "120" Then
            ' Only the third argument differs among PD120, PD180 and PD240, while PD290 reuses the
            ' PD180 value with 800 x 616 geometry. The vector needs one entry per Sine call below,
            ' in the same order.
            Create_PD_Timing_Vector(20000, 2080, 190, 640, 496)

            Double_Bleep("start")

            VIS("11111010")                 ' Define VIS code for the mode in question

        ElseIf sMode = "180" Then
            Create_PD_Timing_Vector(20000, 2080, 286, 640, 496)

            Double_Bleep("start")

            VIS("00000110")

        ElseIf sMode = "240" Then
            Create_PD_Timing_Vector(20000, 2080, 382, 640, 496)

            Double_Bleep("start")

            VIS("10000111")

        ElseIf sMode = "290" Then
            Create_PD_Timing_Vector(20000, 2080, 286, 800, 616)

            Double_Bleep("start")

            VIS("01111011")

        End If

        Dim i As Integer

        'Now send the actual image

        'There are two lines at a time

        'PD290 is arranged 800 x 616 pels, PD120, 180 & 240 are 640 x 496 pels

        Dim ls, dot As Integer

        ' l is the first row of the last pair, so 494 covers rows 494 and 495, the final two of
        ' 496.
        Dim l As Integer = 494  'Treat it as 640 x 496 unless redefined below (ONLY change is PD290)
        Dim d As Integer = 640

        If sMode = "290" Then
            l = 614
            d = 800
        End If

        ' Each pass sends two rows after one sync: Y of row ls, the R-Y and B-Y averages of rows
        ' ls and ls+1, then Y of row ls+1. That uses 2 + 4*d timing entries, which is 2562 per
        ' pair over 248 pairs at 640 dots.
        For ls = 0 To l Step 2

            'Start with the synchronising pulses

            Sine(1200, GiTimeVector(i)) 'Display goes to black here.
            i += 1

            Sine(1500, GiTimeVector(i)) 'Then black...

            'This is the odd-numbered line (starting with 1) with (FULL) luminance, red & blue data

            'Luminance data

            i += 1
            For dot = 0 To d - 1
                ' Values map linearly from 1500 Hz, so 0 gives 1500 Hz and 255 gives 1500 +
                ' 255*3.137 = 2299.9 Hz.
                Sine(1500 + GlumBuffer(ls * d + dot) * 3.137, GiTimeVector(i))
                i += 1
                Mtemp = i          ' debugg - check timing at end of Full luminance data
            Next dot

            'Red data

            Dim R_Y1, R_Y2, Red As Integer

            For dot = 0 To d - 1

                R_Y1 = GryBuffer(ls * d + dot)          ' Red for this & next line
                R_Y2 = GryBuffer((ls + 1) * d + dot)

                ' / is floating division and CInt rounds halves to even, so 100 and 101 average to
                ' 100.5 and send 100.
                Red = CInt((R_Y1 + R_Y2) / 2)

                Sine(1500 + Red * 3.137, GiTimeVector(i))
                i += 1
                Mtemp = i          ' debug - check timing at end of (R-Y)
            Next dot

            'Blue data

            Dim B_Y1, B_Y2, Blue As Integer

            For dot = 0 To d - 1

                B_Y1 = GbyBuffer(ls * d + dot)
                B_Y2 = GbyBuffer((ls + 1) * d + dot)

                Blue = CInt((B_Y1 + B_Y2) / 2)

                Sine(1500 + Blue * 3.137, GiTimeVector(i))
                i += 1
                Mtemp = i          ' debug - check timing at end of (B-Y)
            Next dot
            ' End of Line #1

            For dot = 0 To d - 1

                ' The second row of the pair gets its own luminance but shares the chroma sent
                ' above.
                Sine(1500 + GlumBuffer((ls + 1) * d + dot) * 3.137, GiTimeVector(i))
                i += 1
                Mtemp = i          ' debugg - check timing at end of Full luminance data (B-Y)
            Next dot
            ' End of Line #2 here

        Next ls

        ' The Image data for the whole screen is in the sound buffer: Do the Comtec thing

        If GbFSKID Then

            ' The end bleeps are sent only when FSK ID is off.
            Create_FSKID()

        Else

            Double_Bleep("end")

        End If

        If GbCWID Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If
        ' Called last, once the image, ID and CW tones have all been generated.
        frmTX.Start_TX()

    End Sub

End Module
