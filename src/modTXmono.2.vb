''' <summary>
''' Sends a 160 by 120 grayscale picture by reducing each pixel to a weighted luminance and mapping
''' it to a tone, one Sine call per GiTimeVector slot, with the same VIS header and ID trailer as
''' the colour modes.
''' </summary>
Module modTXmono
    Public Sub TX_BW(ByVal bm As Bitmap)
        Dim RGB As System.Drawing.Color
        Dim pixel As Integer
        Dim Ypos, Xpos As Integer

        bm = fnResize_Image(bm, 160, 120)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()
        ' GiMode values 0 and 1 choose the timing and VIS code, and any other value sets neither.
        If GiMode = 0 Then
            Create_BW_Timing_Vector(6000, 2000, 368.1, 160, 120)
            VIS("01000001")
        ElseIf GiMode = 1 Then
            Create_BW_Timing_Vector(6000, 2000, 575, 160, 120)
            VIS("01100001")
        End If

        Using fp1 As New FastPix(bm, False)

            ' Each row uses 162 slots: a 1200 Hz sync, a 1500 Hz porch, then 160 pixels.
            For Ypos = 0 To 119
                Sine(1200, GiTimeVector((Ypos * 162)))
                Sine(1500, GiTimeVector((Ypos * 162) + 1))
                For Xpos = 0 To 159
                    RGB = fp1.GetPixel(Xpos, Ypos)
                    ' The weights sum to 1, so white stays at 255, and the Integer assignment
                    ' rounds the result. A level of 255 then maps to 1540 + 255 * 2.85 = 2266.75
                    ' Hz.
                    pixel = (RGB.R * 0.3 + RGB.G * 0.59 + RGB.B * 0.11)
                    Sine(1540 + (pixel * 2.85), GiTimeVector((Ypos * 162) + Xpos + 2))
                Next
            Next

        End Using

        If GbFSKID Then
            modFSKID.Create_FSKID()
        Else
            Double_Bleep()
        End If
        If GbCWID Then Send_CW(GsMyCall, 25, 800, 10)

        frmTX.Start_TX()

    End Sub
End Module
