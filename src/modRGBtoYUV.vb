Module modRGBtoYUV

    ''' <summary>
    ''' Returns three bytes: index 0 is luma offset by 16, and indexes 1 and 2 are the red- and
    ''' blue-difference values offset by 128. The factor 0.003906 scales the coefficients by about
    ''' 1/256. White (255,255,255) gives a luma of 234.99, which CType rounds to 235, and black
    ''' gives 16.
    ''' </summary>
    Function fnRGBtoYUV(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte) As Byte()

        Dim yuv(2) As Byte

        yuv(0) = CType(16 + 0.003906 * (65.738 * r + 129.057 * g + 25.064 * b), Byte) '0 to 255
        yuv(1) = CType(128 + 0.003906 * (112.439 * r + -94.154 * g + -18.285 * b), Byte)   '-0.436 to 0.436
        yuv(2) = CType(128 + 0.003906 * (-37.945 * r + -74.494 * g + 112.439 * b), Byte)  '-0.615 to 0.615

        Return yuv

    End Function

    ''' <summary>
    ''' Pixels are written row by row from index 0, so pixel (k, j) lands at j*iPixels + k. The
    ''' three shared buffers therefore need iLines*iPixels entries, and the bitmap needs at least
    ''' that many rows and columns.
    ''' </summary>
    Public Sub Fill_YUV_TX_Arrays(ByVal bm As Bitmap, ByVal iLines As Integer, ByVal iPixels As Integer)
        Dim i As Integer
        Dim clrc As Color
        Dim yuvt(2) As Byte

        Using fbm As New FastPix(bm)
            For j As Integer = 0 To iLines - 1
                For k As Integer = 0 To iPixels - 1
                    clrc = fbm.GetPixel(k, j)
                    yuvt = fnRGBtoYUV(clrc.R, clrc.G, clrc.B)
                    GlumBuffer(i) = yuvt(0)
                    GryBuffer(i) = yuvt(1)
                    GbyBuffer(i) = yuvt(2)
                    i = i + 1
                Next
            Next
        End Using
    End Sub


End Module
