''' <summary>
''' Sends Robot-style colour pictures at 160 by 120 or 320 by 240. Each routine converts and resizes
''' the bitmap, lets Fill_YUV_TX_Arrays fill GlumBuffer, GryBuffer and GbyBuffer, and builds the
''' matching timing vector and VIS code. It then makes one Sine call per GiTimeVector slot, with a
''' local Mtemp counter as the running slot index. Two routines alternate the chroma run from row to
''' row and average each value with a neighbouring row. The other two send both chroma runs on every
''' row. All four end with the FSK ID or a bleep, an optional CW ID, then Start_TX.
''' </summary>
Module modTXrobotColour

    ''' <summary>
    ''' Every row carries its 160 GlumBuffer values. Even rows add the average of their own and the
    ''' next row's GryBuffer values, and odd rows add the average of their own and the previous
    ''' row's GbyBuffer values, giving 324 slots per row.
    ''' </summary>
    Public Sub TX_Colour12(ByVal bm As Bitmap)
        Dim Mtemp As Integer
        Dim VY, VU As Integer
        Dim y2, u2, Avg_colour, Avg_colour2 As Integer
        Dim x_size, y_size As Integer
        Dim x, x1 As Integer

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' ConvertFormat is called on the incoming bitmap, and Fill_YUV_TX_Arrays receives a 160 by
        ' 120 resized copy whose buffers the loops index as row * 160 + column.
        Fill_YUV_TX_Arrays(fnResize_Image(bm, 160, 120), 120, 160)

        Create_Colour_Format1_Timing_Vector(6000, 2000, 366.875, 3000, 1000, 183.125, 160, 160, 120)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()
        VIS("00000000")
        ' Mtemp starts at 0 and is incremented after every Sine call, so slot order follows call
        ' order.
        For y_size = 0 To 119
            Sine(1200, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x_size = 0 To 159
                Sine(1500 + (GlumBuffer((y_size * 160) + x_size) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            ' Parity test: for an even row the real and integer divisions agree. For row 3, 1.5
            ' differs from 1, so the odd branch runs.
            If (y_size / 2) = (y_size \ 2) Then
                ' A 1500 Hz separator before the run marks GryBuffer data and a 2300 Hz separator
                ' marks GbyBuffer data, and a 1900 Hz porch follows either one.
                Sine(1500, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                Sine(1900, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                For x = 0 To 159
                    VY = GryBuffer((y_size * 160) + x)
                    ' Even rows go no higher than row 118, so reading row y + 1 stays within the
                    ' 120 rows.
                    y2 = GryBuffer((((y_size) + 1) * 160) + x)
                    Avg_colour = (VY + y2) / 2
                    Sine(1500 + (Avg_colour * 3.137), GiTimeVector(Mtemp))
                    Mtemp = Mtemp + 1
                Next
            Else
                Sine(2300, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                Sine(1900, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                For x1 = 0 To 159
                    VU = GbyBuffer((y_size * 160) + x1)
                    ' Odd rows start at 1, so row y - 1 is never negative, and the last row, 119,
                    ' pairs with row 118.
                    u2 = GbyBuffer((((y_size) - 1) * 160) + x1)
                    Avg_colour2 = (VU + u2) / 2
                    Sine(1500 + (Avg_colour2 * 3.137), GiTimeVector(Mtemp))
                    Mtemp = Mtemp + 1
                Next
            End If

        Next

        If GbFSKID Then
            modFSKID.Create_FSKID()
        Else
            Double_Bleep()
        End If
        If GbCWID Then Send_CW(GsMyCall, 25, 800, 10)

        frmTX.Start_TX()

    End Sub

    ''' <summary>
    ''' Sends full chroma on every row with no averaging: GlumBuffer, then GryBuffer after 1500 and
    ''' 1900 Hz, then GbyBuffer after 2300 and 1900 Hz. That gives 2 + 3 * 160 + 4 = 486 slots per
    ''' row.
    ''' </summary>
    Public Sub TX_Colour24(ByVal bm As Bitmap)
        Dim Mtemp As Integer
        Dim x_size, y_size As Integer
        Dim x As Integer
        Dim x1 As Integer

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Fill_YUV_TX_Arrays(fnResize_Image(bm, 160, 120), 120, 160)

        ' Each of the second three timing arguments is half of the matching first one: 3000 is
        ' half of 6000, 1000 of 2000, and 287.5 of 575.
        Create_Colour_Format2_Timing_Vector(6000, 2000, 575, 3000, 1000, 287.5, 160, 160, 120)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()
        VIS("00100001")

        For y_size = 0 To 119
            Sine(1200, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1

            For x_size = 0 To 159
                ' A buffer value of 128 maps to 1500 + 128 * 3.137 = 1901.5 Hz.
                Sine(1500 + (GlumBuffer((y_size * 160) + x_size) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1900, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x = 0 To 159
                Sine(1500 + (GryBuffer((y_size * 160) + x) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            Sine(2300, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1900, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x1 = 0 To 159
                Sine(1500 + (GbyBuffer((y_size * 160) + x1) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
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
    ''' <summary>
    ''' Uses the same layout as TX_Colour24 at 320 by 240, so each row takes 2 + 3 * 320 + 4 = 966
    ''' slots.
    ''' </summary>
    Public Sub TX_Colour72(ByVal bm As Bitmap)
        Dim Mtemp As Integer
        Dim x_size, y_size As Integer
        Dim x As Integer
        Dim x1 As Integer

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Fill_YUV_TX_Arrays(fnResize_Image(bm, 320, 240), 240, 320)

        ' Each of the second three timing arguments is again half of the matching first one, as in
        ' the 160-wide mode.
        Create_Colour_Format2_Timing_Vector(9000, 3000, 431.25, 4500, 1500, 215.625, 320, 320, 240)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()
        VIS("00110000")

        For y_size = 0 To 239
            Sine(1200, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1

            For x_size = 0 To 319
                Sine(1500 + (GlumBuffer((y_size * 320) + x_size) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1900, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x = 0 To 319
                Sine(1500 + (GryBuffer((y_size * 320) + x) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            Sine(2300, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1900, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x1 = 0 To 319
                Sine(1500 + (GbyBuffer((y_size * 320) + x1) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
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
    ''' <summary>
    ''' Uses the same alternating-chroma scheme as TX_Colour12 at 320 by 240, giving 2 + 320 + 2 +
    ''' 320 = 646 slots per row.
    ''' </summary>
    Public Sub TX_Colour36(ByVal bm As Bitmap)
        Dim Mtemp As Integer
        Dim VY, VU As Integer
        Dim y2, u2, Avg_colour, Avg_colour2 As Integer
        Dim x_size, y_size As Integer
        Dim x, x1 As Integer

        FastPix.ConvertFormat(bm, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Fill_YUV_TX_Arrays(fnResize_Image(bm, 320, 240), 240, 320)

        Create_Colour_Format1_Timing_Vector(9000, 3000, 275, 4500, 1500, 137.5, 320, 320, 240)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()
        VIS("00010001")
        For y_size = 0 To 239
            Sine(1200, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            Sine(1500, GiTimeVector(Mtemp))
            Mtemp = Mtemp + 1
            For x_size = 0 To 319
                Sine(1500 + (GlumBuffer((y_size * 320) + x_size) * 3.137), GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
            Next
            If (y_size / 2) = (y_size \ 2) Then
                Sine(1500, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                Sine(1900, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                For x = 0 To 319
                    VY = GryBuffer((y_size * 320) + x)
                    y2 = GryBuffer((((y_size) + 1) * 320) + x)
                    ' The Integer assignment rounds halves to even, so 10 and 13 average to 11.5
                    ' and are sent as 12.
                    Avg_colour = (VY + y2) / 2
                    Sine(1500 + (Avg_colour * 3.137), GiTimeVector(Mtemp))
                    Mtemp = Mtemp + 1
                Next
            Else
                Sine(2300, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                Sine(1900, GiTimeVector(Mtemp))
                Mtemp = Mtemp + 1
                For x1 = 0 To 319
                    VU = GbyBuffer((y_size * 320) + x1)
                    u2 = GbyBuffer((((y_size) - 1) * 320) + x1)
                    Avg_colour2 = (VU + u2) / 2
                    Sine(1500 + (Avg_colour2 * 3.137), GiTimeVector(Mtemp))
                    Mtemp = Mtemp + 1
                Next
            End If
        Next

        ' The ID trailer and CW call sign follow the last row, and Start_TX is called only after
        ' all of them.
        If GbFSKID Then
            modFSKID.Create_FSKID()
        Else
            Double_Bleep()
        End If
        If GbCWID Then Send_CW(GsMyCall, 25, 800, 10)

        frmTX.Start_TX()

    End Sub

End Module
