Imports System.Drawing
Imports System.Drawing.Bitmap

Module modRGBtoYUV

    Public Function fnRGBtoYUV(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte) As Byte()
        'converts RGB vector from bitmap into YUV arrays for line and rows of PD
        'for each bitmap pixel
        Dim res(2) As Byte
        Dim dY, dU, dV As Double
        ' The coefficients are multiplied by 256, and 0.003906 (about 1/256) scales them back.
        ' White gives 16+219 = 235, and the colour terms stay within 16 to 240, so every result
        ' fits a Byte.
        dY = 65.738 * r + 129.057 * g + 25.064 * b
        ' res(1) carries the red-difference term and res(2) the blue-difference term.
        dU = 112.439 * r - 94.154 * g - 18.285 * b
        dV = -37.945 * r - 74.494 * g + 112.439 * b

        dY *= 0.003906
        dU *= 0.003906
        dV *= 0.003906
        res(0) = 16 + dY
        res(1) = 128 + dU
        res(2) = 128 + dV
        'YUV = 0 or luminance (greyscale) first for n PD lines
        'Y0, 0U, 0V  Y1, 1U, 1V  Y2, 2U, 2V  Y3, 3U, 3V.....
        'Y0, 0U, 0V, Y1, 1U, 1V, Y2, 2U, 2V, Y3, 3U, 3V   in the for each line vector

        'Y, U and V arrays

        'Y= 0, 1, 2, 3, 4........      'then go to the U array
        'u=   0,     2,        4,....    'then fill the V array in the same way
        'V=        1,     3,         5,...
        '(and then in the buffer send the whole vector as 1 Y, 1 U, 1 V repeated)

        Return res    'returns the byte array
    End Function

    Public Sub Fill_YUV_TX_Arrays(ByVal bm As Bitmap, ByVal iLines As Integer, ByVal iPixels As Integer)
        Dim i As Integer
        Dim r, g, b As Byte
        Dim pc As Color
        ' i runs on across lines, so the three buffers are filled row by row and each needs
        ' iLines*iPixels entries. The bitmap must be at least iPixels wide and iLines high.
        Using fp As New FastPix(bm, False)
            For y As Integer = 0 To iLines - 1
                For x As Integer = 0 To iPixels - 1
                    pc = fp.GetPixel(x, y)   'pick off one pixel
                    r = pc.R       'parse it into r,g,and b (fast as we are using an array)
                    g = pc.G
                    b = pc.B

                    Dim rgb(2) As Byte
                    rgb = fnRGBtoYUV(r, g, b)  'convert pixels RGB to YUV format

                    'fill the YUV (PD) pixel buffers for line 1 and line 2
                    GlumBuffer(i) = rgb(0)  'Y luminance value for this pixel
                    GryBuffer(i) = rgb(1)   'U
                    GbyBuffer(i) = rgb(2)   'V

                    i += 1  'increment the component pointer to next for the 2 lumunances and U and V
                Next
            Next
        End Using
    End Sub

End Module
