Module modTXmono

    ''' <summary>
    ''' Resizes to 160×120 and sends each line as sync, porch and 160 grey tones, reading the timing
    ''' vector with a stride of 162. Modes 0 and 1 differ only in pixel time and VIS code.
    ''' </summary>
    Public Sub TX_BW(ByVal bm As Bitmap)

        'Resize the image to fit the transmission mode
        bm = fnResize_Image(bm, 160, 120)
        GiOffset = 0
        GdPhase = 0

        Double_Bleep("start")

        If GiMode = 0 Then
            Create_BW_Timing_Vector(6000, 2000, 368.1, 160, 120)
            VIS("01000001")
        ElseIf GiMode = 1 Then
            Create_BW_Timing_Vector(6000, 2000, 575, 160, 120)
            VIS("01100000")
        End If

        Using fbm As New FastPix(bm)
            For line As Integer = 0 To 119
                Sine(1200, GiTimeVector(line * 162))  'sync
                Sine(1500, GiTimeVector((line * 162) + 1))  'porch

                For i As Integer = 0 To 159
                    Dim x As Color = fbm.GetPixel(i, line)
                    ' The weights sum to 1, so grey spans 0–255 and the tone spans 1540 Hz to
                    ' about 2267 Hz (1540 + 255×2.85). Assigning to Integer rounds the weighted
                    ' sum.
                    Dim Gray As Integer = (x.R * 0.3 + x.G * 0.59 + x.B * 0.11)

                    Sine((1540 + Gray * 2.85), GiTimeVector((line * 162) + i + 2))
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
