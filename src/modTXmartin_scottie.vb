Module modTXmartin_scottie

    ''' <summary>
    ''' Resizes to 320×256, builds the Martin timing vector and sends tones through Sine in a fixed
    ''' order. The order is start bleeps, VIS code, 256 lines, then FSK ID or end bleeps, an
    ''' optional CW callsign, and finally frmTX.Start_TX. GiOffset and GdPhase are set to zero
    ''' before the first tone.
    ''' </summary>
    Public Sub TX_Martin(ByVal bm As Bitmap, ByVal sMode As String)
        'Minimal support for virtual comms programs. No animations, only top down scan line by scane line
        'Resize the image to fit the transmission mode
        bm = fnResize_Image(bm, 320, 256)
        GiOffset = 0
        GdPhase = 0

        Double_Bleep("start")

        ' "M1" doubles the pixel time to 457.6 µs, and any other string takes the 228.8 µs branch.
        If sMode = "M1" Then
            Create_Martin_Timing_Vector(4862, 572, 228.8 * 2, 320, 256)
            VIS("00110101")
        Else
            Create_Martin_Timing_Vector(4862, 572, 114.4 * 2, 320, 256)
            VIS("00010100")
        End If

        Using fbm As New FastPix(bm)
            For row As Integer = 0 To 255
                ' Each row's entries start at row*965, the per-line count of the Martin vector.
                Sine(1200, GiTimeVector(row * 965))  'sync
                Sine(1500, GiTimeVector(row * 965 + 1))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    ' A colour value v becomes a tone of 1500 + 3.137*v Hz, so 0 gives 1500 Hz and
                    ' 255 gives about 2300 Hz. Each row is read three times, once per colour, in
                    ' green, blue, red order.
                    Sine((1500 + x.G * 3.137), GiTimeVector(row * 965 + col + 2))  'Green
                Next

                Sine(1500, GiTimeVector(row * 965 + 322))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    Sine((1500 + x.B * 3.137), GiTimeVector(row * 965 + col + 323))  'Blue
                Next

                Sine(1500, GiTimeVector(row * 965 + 643))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    Sine((1500 + x.R * 3.137), GiTimeVector(row * 965 + col + 644))  'Red
                Next

                Sine(1500, GiTimeVector(row * 965 + 964))  'porch

            Next
        End Using

        ' The FSK ID takes the place of the closing bleeps, which are sent only when it is off.
        If GbFSKID = True Then
            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID = True Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If

        frmTX.Start_TX()

    End Sub

    ''' <summary>
    ''' Follows the same sequence as TX_Martin, but the sync comes between the blue and red scans
    ''' and each line has 964 entries, read from row*964.
    ''' </summary>
    Public Sub TX_Scottie(ByVal bm As Bitmap, ByVal sMode As String)
        'Minimal support for virtual comms programs. No animations, only top down scanning
        'Resize the image to fit the transmission mode
        bm = fnResize_Image(bm, 320, 256)
        GiOffset = 0
        GdPhase = 0

        Double_Bleep("start")

        ' The 9000 µs sync and 1500 µs porch are the same for all three modes; only the pixel time
        ' and VIS code change.
        Select Case sMode
            Case "S1"
                Create_Scottie_Timing_Vector(9000, 1500, 138.24 * 2 * 1.5625, 320, 256)
                VIS("00111100")
            Case "S2"
                Create_Scottie_Timing_Vector(9000, 1500, 88.064 * 2 * 1.5625, 320, 256)
                VIS("00011101")
            Case "DX"
                Create_Scottie_Timing_Vector(9000, 1500, 345.6 * 2 * 1.5625, 320, 256)
                VIS("00110011")
        End Select


        Using fbm As New FastPix(bm)
            For row As Integer = 0 To 255
                Sine(1500, GiTimeVector(row * 964))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    Sine((1500 + x.G * 3.137), GiTimeVector(row * 964 + col + 1))  'Green
                Next

                Sine(1500, GiTimeVector(row * 964 + 321))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    Sine((1500 + x.B * 3.137), GiTimeVector(row * 964 + col + 322))  'Blue
                Next

                ' Line offsets 642 and 643 hold the mid-line sync and the porch before red.
                Sine(1200, GiTimeVector(row * 964 + 642))  'sync
                Sine(1500, GiTimeVector(row * 964 + 643))  'porch

                For col As Integer = 0 To 319
                    Dim x As Color = fbm.GetPixel(col, row)

                    Sine((1500 + x.R * 3.137), GiTimeVector(row * 964 + col + 644))  'Red
                Next

            Next
        End Using

        If GbFSKID = True Then
            Create_FSKID()
        Else
            Double_Bleep("end")
        End If

        If GbCWID = True Then
            Send_CW(GsMyCall, 25, 800, 10)
        End If

        frmTX.Start_TX()

    End Sub


End Module
