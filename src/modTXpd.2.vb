''' <summary>
''' Sends a 640 by 496 picture two rows at a time from the GlumBuffer, GryBuffer and GbyBuffer
''' arrays that Fill_YUV_TX_Arrays fills from the bitmap. Each row pair becomes a sync and porch
''' followed by four 640-slot runs: the first row's GlumBuffer values, the averaged GryBuffer and
''' GbyBuffer values of both rows, then the second row's GlumBuffer values. iTemp starts at 0 and
''' advances one GiTimeVector slot per tone, so the tones must be emitted in exactly this order.
''' </summary>
Module modTXpd
    ''' <summary>
    ''' After each pixel tone this copies iTemp, so once the routine finishes it holds the slot
    ''' index reached by the last pixel.
    ''' </summary>
    Dim Mtemp As Integer
    Public Sub TX_PD(ByVal bm As Bitmap, ByVal sMode As String)
        Dim iTemp As Integer
        Dim Cd_temp As Integer
        Dim VY0 As Integer
        Dim VY1 As Integer
        Dim VU As Integer
        Dim VV As Integer
        Dim u2 As Integer
        Dim x As Integer
        Dim x1 As Integer
        Dim x2 As Integer
        Dim x3 As Integer
        Dim y As Integer

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' The bitmap is not resized here. The loop reads indexes up to 495 * 640 + 639 = 317439,
        ' so the arrays must hold 496 rows of 640 values.
        Fill_YUV_TX_Arrays(bm, 496, 640)
        GiOffset = 0
        GdPhase = 0
        ' Any mode string other than "120" gets the second timing and VIS code.
        If sMode = "120" Then
            Create_PD_Timing_Vector(20000, 2080, 190, 640, 496)
            Double_Bleep()
            VIS("11111010")
        Else
            Create_PD_Timing_Vector(20000, 2080, 286, 640, 496)
            Double_Bleep()
            VIS("00000110")
        End If
        ' y takes the values 0, 2 and so on up to 494, giving 248 pairs of 2 + 4 * 640 = 2562
        ' slots each.
        For y = 0 To 494 Step 2

            Sine(1200, GiTimeVector(iTemp))
            iTemp = iTemp + 1
            Sine(1500, GiTimeVector(iTemp))
            iTemp = iTemp + 1

            For x = 0 To 639
                Sine(1500 + (GlumBuffer((y * 640) + x) * 3.137), GiTimeVector(iTemp))
                iTemp = iTemp + 1
                Mtemp = iTemp
            Next

            For x1 = 0 To 639
                VY0 = GryBuffer((y * 640) + x1)
                VY1 = GryBuffer((y + 1) * 640 + x1)
                ' Division yields a Double, and the Integer assignment rounds halves to even: 100
                ' and 101 give 100, while 101 and 102 give 102.
                Cd_temp = (VY0 + VY1) / 2
                Sine(1500 + (Cd_temp * 3.137), GiTimeVector(iTemp))
                iTemp = iTemp + 1
                Mtemp = iTemp
            Next

            For x2 = 0 To 639
                VU = GbyBuffer((y * 640) + x2)
                VV = GbyBuffer((y + 1) * 640 + x2)
                u2 = (VU + VV) / 2
                Sine(1500 + (u2 * 3.137), GiTimeVector(iTemp))
                iTemp = iTemp + 1
                Mtemp = iTemp
            Next

            For x3 = 0 To 639
                Sine(1500 + (GlumBuffer((y + 1) * 640 + x3) * 3.137), GiTimeVector(iTemp))
                iTemp = iTemp + 1
                Mtemp = iTemp
            Next

        Next

        If GbFSKID Then
            modFSKID.Create_FSKID()
        Else
            Double_Bleep()
        End If
        If GbCWID Then Send_CW(GsMyCall, 25, 800, 10)

        frmTX.Start_TX()

    End Sub

End Module
