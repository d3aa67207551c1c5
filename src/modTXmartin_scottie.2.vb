''' <summary>
''' Builds the audio tone sequence for Martin and Scottie colour pictures. Each routine scales the
''' bitmap to 320 by 256 and picks its timing vector and VIS code from the mode string. It then
''' walks every row and makes one Sine call per GiTimeVector slot, sending green, blue and red runs
''' where pixel levels map to 1500 to about 2300 Hz. Both routines finish the same way: an FSK ID or
''' a bleep, an optional CW call sign, then frmTX.Start_TX. The slot offsets inside a row must match
''' the layout of the timing vector built just before them.
''' </summary>
Module modTXmartin_scottie

    Public Sub TX_Martin(ByVal bm As Bitmap, ByVal sMode As String)
        Dim Ypos As Integer
        Dim RGB As System.Drawing.Color
        Dim Xpos As Integer
        Dim RGB1 As System.Drawing.Color
        Dim X1pos As Integer
        Dim RGB2 As System.Drawing.Color
        Dim X2pos As Integer

        ' The row and column loops below assume exactly 320 columns and 256 rows, so the resize
        ' must happen before any pixel is read.
        bm = fnResize_Image(bm, 320, 256)
        ' Clears the shared GiOffset and GdPhase globals before any tone is made, so values left
        ' by an earlier transmission do not carry into this one.
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()

        ' M1 and M2 differ only in the third timing argument and the VIS code, and any mode string
        ' other than "M1" gets the second set.
        If sMode = "M1" Then
            Create_Martin_Timing_Vector(4862, 572, 457.6, 320, 256)
            VIS("00110101")
        Else
            Create_Martin_Timing_Vector(4862, 572, 228.8, 320, 256)
            VIS("00010100")
        End If

        Using fp1 As New FastPix(bm, False)

            ' Each row uses 965 slots: sync at 0, porch at 1, green at 2 to 321, separator at 322,
            ' blue at 323 to 642, separator at 643, red at 644 to 963 and a separator at 964. Row
            ' 2 therefore starts at slot 1930.
            For Ypos = 0 To 255
                Sine(1200, GiTimeVector((Ypos * 965)))
                Sine(1500, GiTimeVector((Ypos * 965) + 1))

                For Xpos = 0 To 319
                    RGB = fp1.GetPixel(Xpos, Ypos)
                    ' A level of 0 gives 1500 Hz, 128 gives 1901.5 Hz, and 255 gives 1500 + 255 *
                    ' 3.137, about 2300 Hz.
                    Sine(1500 + (RGB.G * 3.137), GiTimeVector((Ypos * 965) + Xpos + 2))
                Next

                Sine(1500, GiTimeVector((Ypos * 965) + 322))

                For X1pos = 0 To 319
                    RGB1 = fp1.GetPixel(X1pos, Ypos)
                    Sine(1500 + (RGB1.B * 3.137), GiTimeVector((Ypos * 965) + X1pos + 323))
                Next

                Sine(1500, GiTimeVector((Ypos * 965) + 643))

                For X2pos = 0 To 319
                    RGB2 = fp1.GetPixel(X2pos, Ypos)
                    Sine(1500 + (RGB2.R * 3.137), GiTimeVector((Ypos * 965) + X2pos + 644))
                Next

                Sine(1500, GiTimeVector((Ypos * 965) + 964))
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

    Public Sub TX_Scottie(ByVal bm As Bitmap, ByVal sMode As String)
        Dim Ypos As Integer
        Dim RGB As System.Drawing.Color
        Dim Xpos As Integer
        Dim RGB1 As System.Drawing.Color
        Dim X1pos As Integer
        Dim RGB2 As System.Drawing.Color
        Dim X2pos As Integer

        bm = fnResize_Image(bm, 320, 256)
        GiOffset = 0
        GdPhase = 0
        Double_Bleep()

        ' Only "S1", "S2" and "DX" build a timing vector and send a VIS code. Any other string
        ' leaves GiTimeVector as it was.
        Select Case sMode
            Case "S1"
                Create_Scottie_Timing_Vector(9000, 1500, 432, 320, 256)
                VIS("00111100")
            Case "S2"
                Create_Scottie_Timing_Vector(9000, 1500, 275.2, 320, 256)
                VIS("00011101")
            Case "DX"
                Create_Scottie_Timing_Vector(9000, 1500, 1080, 320, 256)
                VIS("00110011")
        End Select

        Using fp1 As New FastPix(bm, False)

            ' Scottie rows use 964 slots and put the sync in the middle: separator at 0, green at
            ' 1 to 320, separator at 321, blue at 322 to 641, sync at 642, porch at 643 and red at
            ' 644 to 963, with nothing after red.
            For Ypos = 0 To 255
                Sine(1500, GiTimeVector((Ypos * 964)))
                For Xpos = 0 To 319
                    RGB = fp1.GetPixel(Xpos, Ypos)
                    Sine(1500 + (RGB.G * 3.137), GiTimeVector((Ypos * 964) + Xpos + 1))
                Next
                Sine(1500, GiTimeVector((Ypos * 964) + 321))

                For X1pos = 0 To 319
                    RGB1 = fp1.GetPixel(X1pos, Ypos)
                    Sine(1500 + (RGB1.B * 3.137), GiTimeVector((Ypos * 964) + X1pos + 322))
                Next

                Sine(1200, GiTimeVector((Ypos * 964) + 642))
                Sine(1500, GiTimeVector((Ypos * 964) + 643))

                For X2pos = 0 To 319
                    RGB2 = fp1.GetPixel(X2pos, Ypos)
                    Sine(1500 + (RGB2.R * 3.137), GiTimeVector((Ypos * 964) + X2pos + 644))
                Next
            Next

        End Using

        ' The trailer and CW ID come after the last row, and Start_TX is called last, once every
        ' tone has been generated.
        If GbFSKID Then
            modFSKID.Create_FSKID()
        Else
            Double_Bleep()
        End If

        If GbCWID Then Send_CW(GsMyCall, 25, 800, 10)
        frmTX.Start_TX()

    End Sub

End Module
