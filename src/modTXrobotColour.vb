Module modTXrobotColour
    ''' <summary>
    ''' In Robot 12-bit colour, each of the 120 rows of 160 dots carries its own luminance plus one
    ''' colour-difference signal, R-Y on even rows and B-Y on odd rows. Each chroma signal is
    ''' therefore sent once per pair of rows. The ending matches the other modes: FSK ID or end
    ''' bleeps, an optional CW ID, then Start_TX.
    ''' </summary>
    Public Sub TX_Colour12(ByVal bm As Bitmap)

        ' Parameters for Robot 12-bit colour TX

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        ' Fill_YUV_TX_Arrays takes rows first, then columns, and the loop reads GlumBuffer,
        ' GryBuffer and GbyBuffer as row * 160 + dot, so these sizes must agree with the strides
        ' below.
        Fill_YUV_TX_Arrays(fnResize_Image(bm, 160, 120), 120, 160)

        ' Format1 is used by the 12- and 36-bit modes, where chroma alternates by line. Format2 is
        ' used by the 24- and 72-bit modes, where every line carries both chroma signals. The
        ' trailing 160, 160, 120 match the image size.
        Create_Colour_Format1_Timing_Vector(6000, 2000, 366.875, 3000, 1000, 183.125, 160, 160, 120)

        GiOffset = 0        ' Offset into timing vector array
        GdPhase = 0         ' Phase back to zero

        Double_Bleep("start")     'Send the 1ms bleeps to start the SSTV transmission

        VIS("00000000")            'Send the VIS code for this SSTV mode.
        '00000000 = Robot 12-bit colour

        Dim i, line As Integer

        ' i starts at zero in each call and advances once per Sine call, so the loop must make
        ' exactly the calls the Format1 vector was built for: 2 + 160 + 2 + 160 = 324 per line,
        ' 38,880 for 120 lines.
        For line = 0 To 119 Step 1        'Line # of current line, starting from zero (using individual lines)

            'Start with the synchronising pulse

            Sine(1200, GiTimeVector(i))     'Sync pulse

            i += 1

            'Follow this with the "porch", to set the black level

            Sine(1500, GiTimeVector(i))     '"Porch" to set black level

            i += 1

            'Luminance data (full amplitude) - same for both lines

            Dim dot As Integer
            For dot = 0 To 159
                ' Luminance uses the same 1500 + value * 3.137 mapping as chroma, so value 0 sends
                ' 1500 Hz, the same tone as the porch.
                Sine(1500 + GlumBuffer(line * 160 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            If line / 2 = line \ 2 Then

                'even line

                Sine(1500, GiTimeVector(i))  'Black level to set "porch"

                i += 1

                ' The separator before R-Y starts at 1500 Hz and the one before B-Y starts at 2300
                ' Hz, while the 1900 Hz tone after it is the same in both.
                Sine(1900, GiTimeVector(i))  'Red (pseudo) colour data level to define phase for V-Y signal example

                i += 1

                'Done porch and R signal. Now send average of R signal from this line and next line
                'to save bandwidth.

                Dim t As Integer

                For t = 0 To 159

                    Dim sample1, sample2, sample3 As Integer

                    sample1 = GryBuffer(line * 160 + t)
                    ' line + 1 stays in range because the last even line is 118 and row 119
                    ' exists, which relies on the row count being even.
                    sample2 = GryBuffer((line + 1) * 160 + t)

                    ' CInt rounds halves to even, so 10 and 13 average to 11.5 and send 12.
                    sample3 = CInt((sample1 + sample2) / 2)

                    Sine(1500 + sample3 * 3.137, GiTimeVector(i))

                    i += 1

                Next t

                'Done averaged missing red data for this line and next line, based on *this* line.

            Else

                'odd line

                Dim t As Integer

                Sine(2300, GiTimeVector(i))  'Porch to define phase (for U-Y signal)

                i += 1

                Sine(1900, GiTimeVector(i))  'Blue (pseudo) colour data level to define phase for U-Y signal

                i += 1

                'Done porch and B signal. Now send average of B signal from this line and previous line
                'to save bandwidth.

                For t = 0 To 159

                    Dim sample1, sample2, sample3 As Integer

                    sample1 = GbyBuffer(line * 160 + t)
                    ' Rows 0 and 1 form a pair: row 0 sends the R-Y average of rows 0 and 1, and
                    ' row 1 sends the B-Y average of rows 1 and 0. The smallest odd line is 1, so
                    ' line - 1 never goes below row 0.
                    sample2 = GbyBuffer((line - 1) * 160 + t)

                    sample3 = CInt((sample1 + sample2) / 2)

                    Sine(1500 + sample3 * 3.137, GiTimeVector(i))

                    i += 1

                Next t

                'Done averaged missing blue data for this line and previous line, based on *this* line.

            End If

            'end of line has been reached 

        Next line

        If GbFSKID Then

            ' FSK ID replaces the end bleeps, and the CW ID below can follow either.
            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If
        ' Started only after every tone for the image, ID and CW has been generated.
        frmTX.Start_TX()
    End Sub

    ''' <summary>
    ''' In Robot 24-bit colour, each of the 120 rows of 160 dots sends its own Y, R-Y and B-Y with
    ''' no averaging between rows, so every line is longer than in the 12-bit mode.
    ''' </summary>
    Public Sub TX_Colour24(ByVal bm As Bitmap)


        'Parameters for 24-bit colour (YC) TX

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Fill_YUV_TX_Arrays(fnResize_Image(bm, 160, 120), 120, 160)

        ' Format2 matches the per-line order below: sync, porch, 160 Y, two separator tones, 160
        ' R-Y, two separator tones, 160 B-Y. That is 486 entries per line and 58,320 for 120
        ' lines.
        Create_Colour_Format2_Timing_Vector(6000, 2000, 575.0, 3000, 1000, 287.5, 160, 160, 120)

        GiOffset = 0        ' Offset into timing vector array
        GdPhase = 0         ' Phase back to zero

        Double_Bleep("start")     'Send the 1ms bleeps to start the SSTV transmission

        VIS("00100001")            'Send the VIS code for this SSTV mode.
        '00100001 = Robot 24-bit colour

        Dim i, line As Integer

        For line = 0 To 119 Step 1        'Line # of current line, starting from zero (using individual lines)

            'Start with the synchronising pulse

            Sine(1200, GiTimeVector(i))     'Sync pulse

            i += 1

            'Follow this with the "porch", to set the black level

            Sine(1500, GiTimeVector(i))     '"Porch" to set black level

            i += 1

            'Luminance data (full amplitude)

            Dim dot As Integer
            For dot = 0 To 159
                Sine(1500 + GlumBuffer(line * 160 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'V-Y data - Special Sync and then red data (160 dots)

            Sine(1500, GiTimeVector(i))  'Black level to set "porch"

            i += 1

            ' The separators match the 12-bit mode, 1500 then 1900 Hz before R-Y and 2300 then
            ' 1900 Hz before B-Y, but here every line carries both.
            Sine(1900, GiTimeVector(i))  'Red (pseudo) colour data level to define phase for V-Y signal

            i += 1

            'Done porch and R signal. Now send R signal from each line

            For dot = 0 To 159

                ' Chroma comes straight from this line's own row, with no neighbour averaging, so
                ' no line reads outside the 120 rows.
                Sine(1500 + GryBuffer(line * 160 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'Done R signal for this line

            'U-Y data - Special Sync and then blue data (160 dots)

            Sine(2300, GiTimeVector(i))  'Sync level to define phase for U-Y signal

            i += 1

            Sine(1900, GiTimeVector(i))  'Blue (pseudo) colour data level to define phase for U-Y signal

            i += 1

            'Done porch and B signal. Now send B signal from each line

            For dot = 0 To 159

                Sine(1500 + GbyBuffer(line * 160 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'Done B signal for this line

            'end of line has been reached 

        Next line

        If GbFSKID Then

            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If
        frmTX.Start_TX()
    End Sub

    ''' <summary>
    ''' Robot 72-bit colour uses the 24-bit line layout at 320 x 240.
    ''' </summary>
    Public Sub TX_Colour72(ByVal bm As Bitmap)


        ' Parameters for 72-bit colour TX

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Fill_YUV_TX_Arrays(fnResize_Image(bm, 320, 240), 240, 320)

        ' The argument pattern is the same as the 24-bit call, with 320 dots and 240 lines. Each
        ' line takes 2 + 3 * 320 + 4 = 966 entries, 231,840 in all.
        Create_Colour_Format2_Timing_Vector(9000, 3000, 431.25, 4500, 1500, 215.625, 320, 320, 240)

        GiOffset = 0        ' Offset into timing vector array
        GdPhase = 0         ' Phase back to zero

        Double_Bleep("start")     'Send the 1ms bleeps to start the SSTV transmission

        VIS("00110000")            'Send the VIS code for this SSTV mode.
        '00110000 = Robot 72-bit colour

        Dim i, line As Integer

        ' The stride line * 320 must agree with the 320-column arrays filled above, so changing
        ' the resize size also means changing these loop bounds and strides.
        For line = 0 To 239 Step 1        'Line # of current line, starting from zero (using individual lines)

            'Start with the synchronising pulse

            Sine(1200, GiTimeVector(i))     'Sync pulse

            i += 1

            'Follow this with the "porch", to set the black level

            Sine(1500, GiTimeVector(i))     '"Porch" to set black level

            i += 1

            'Luminance data (full amplitude)

            Dim dot As Integer
            For dot = 0 To 319
                Sine(1500 + GlumBuffer(line * 320 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'V-Y data - Special Sync and then red data (320 dots)

            Sine(1500, GiTimeVector(i))  'Black level to set "porch"

            i += 1

            Sine(1900, GiTimeVector(i))  'Red (pseudo) colour data level to define phase for V-Y signal

            i += 1

            'Done porch and R signal. Now send R signal from each line

            For dot = 0 To 319

                Sine(1500 + GryBuffer(line * 320 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'Done R signal for this line

            'U-Y data - Special Sync and then blue data (320 dots)

            Sine(2300, GiTimeVector(i))  'Sync level to define phase for U-Y signal

            i += 1

            Sine(1900, GiTimeVector(i))  'Blue (pseudo) colour data level to define phase for U-Y signal

            i += 1

            'Done porch and B signal. Now send B signal from each line

            For dot = 0 To 319

                Sine(1500 + GbyBuffer(line * 320 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            'Done B signal for this line

            'end of line has been reached 

        Next line

        If GbFSKID Then

            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If
        frmTX.Start_TX()
    End Sub

    ''' <summary>
    ''' Robot 36-bit colour uses the 12-bit alternating-chroma layout at 320 x 240, so R-Y and B-Y
    ''' are each sent once per pair of rows.
    ''' </summary>
    Public Sub TX_Colour36(ByVal bm As Bitmap)


        'Parameters for Robot 36-bit colour TX

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

        Fill_YUV_TX_Arrays(fnResize_Image(bm, 320, 240), 240, 320)

        ' Format1 again, with 320 dots and 240 lines: each line is 2 + 320 + 2 + 320 = 644
        ' entries, 154,560 in all.
        Create_Colour_Format1_Timing_Vector(9000, 3000, 275.0, 4500, 1500, 137.5, 320, 320, 240)

        GiOffset = 0        ' Offset into timing vector array
        GdPhase = 0         ' Phase back to zero

        Double_Bleep("start")     'Send the 1ms bleeps to start the SSTV transmission

        VIS("00010001")            'Send the VIS code for this SSTV mode.
        '00010001 = Robot 36-bit colour

        Dim i, line As Integer

        For line = 0 To 239 Step 1        'Line # of current line, starting from zero (using individual lines)

            'Start with the synchronising pulse

            Sine(1200, GiTimeVector(i))     'Sync pulse

            i += 1

            'Follow this with the "porch", to set the black level

            Sine(1500, GiTimeVector(i))     '"Porch" to set black level

            i += 1

            'Luminance data (full amplitude) - same for both lines

            Dim dot As Integer
            For dot = 0 To 319
                Sine(1500 + GlumBuffer(line * 320 + dot) * 3.137, GiTimeVector(i))

                i += 1

            Next dot

            ' Even lines carry R-Y and odd lines carry B-Y. With 240 lines the last even line is
            ' 238, so line + 1 reaches at most row 239.
            If line / 2 = line \ 2 Then

                'even line

                Sine(1500, GiTimeVector(i))  'Black level to set "porch"

                i += 1

                Sine(1900, GiTimeVector(i))  'Red (pseudo) colour data level to define phase for V-Y signal example

                i += 1

                'Done porch and R signal. Now send average of R signal from this line and next line
                'To save bandwidth.

                Dim t As Integer

                For t = 0 To 319

                    Dim sample1, sample2, sample3 As Integer

                    sample1 = GryBuffer(line * 320 + t)
                    sample2 = GryBuffer((line + 1) * 320 + t)

                    sample3 = CInt((sample1 + sample2) / 2)

                    Sine(1500 + sample3 * 3.137, GiTimeVector(i))

                    i += 1

                Next t

                'Done averaged missing red data for this line and next line, based on *this* line.

            Else

                'odd line

                Dim t As Integer

                Sine(2300, GiTimeVector(i))  'Porch to define phase (for U-Y signal)

                i += 1

                Sine(1900, GiTimeVector(i))  'Blue (pseudo) colour data level to define phase for U-Y signal

                i += 1

                'Done porch and B signal. Now send average of B signal from this line and previous line
                'To save bandwidth.

                For t = 0 To 319

                    Dim sample1, sample2, sample3 As Integer

                    sample1 = GbyBuffer(line * 320 + t)
                    ' line - 1 is the even line that sent R-Y for this pair, so both chroma
                    ' signals of a pair are averaged over the same two rows.
                    sample2 = GbyBuffer((line - 1) * 320 + t)

                    sample3 = CInt((sample1 + sample2) / 2)

                    Sine(1500 + sample3 * 3.137, GiTimeVector(i))

                    i += 1

                Next t

                'Done averaged missing blue data for this line and previous line, based on *this* line.

            End If

            'end of line has been reached 

        Next line

        If GbFSKID Then

            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If
        ' Started only after the whole transmission has been generated, as in the other modes.
        frmTX.Start_TX()
    End Sub

End Module
