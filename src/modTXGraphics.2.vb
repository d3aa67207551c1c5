' Produces and marks up 640x512 pictures: test patterns, images loaded from disk and scaled,
' header bars, text captions, and crops down to 640x480 or 640x496. The decorating functions draw
' directly onto the bitmap passed in and return that same object, so the caller's image is
' changed. The pattern, load, resize and crop functions return new bitmaps instead. The header
' covers the top 32 rows, which are exactly the rows the 640x480 crop leaves out.
Imports System.Drawing.Drawing2D

Module modTXGraphics

    ''' <summary>
    ''' Paints a greyscale ramp across the top iSize rows of bm itself and returns bm.
    ''' </summary>
    Public Function fnGreyscale(ByVal bm As Drawing.Bitmap, ByVal iSize As Integer) As Bitmap

        '640*480 or 640*496
        Dim bm_new As Bitmap
        If iSize = 512 Then
            bm_new = New Bitmap(640, 512)
        Else
            bm_new = bm
        End If
        '17 width, 15 levels
        Dim dGrey As Double

        Dim g As Graphics = Graphics.FromImage(bm)
        Dim my_brush As Brush
        Dim my_color As Color
        Dim iy As Integer
        ' ix takes the values 0, 40, ... 600, giving sixteen 40-pixel bars across the 640 width.
        ' dGrey starts at 0 and rises by 17 per bar, so the last bar is 15 * 17 = 255, pure white;
        ' iy stays 0.
        For ix As Integer = 0 To 600 Step 40
            my_color = Color.FromArgb(CInt(dGrey), CInt(dGrey), CInt(dGrey))
            my_brush = New SolidBrush(my_color)
            g.FillRectangle(my_brush, ix, iy, 40, iSize)
            dGrey = dGrey + 17
        Next

        Return bm

    End Function

    ''' <summary>
    ''' Eight 80-pixel bars fill the 640 width from white to black across the top iSize rows of bm,
    ''' which is modified and returned.
    ''' </summary>
    Public Function fnColourBars(ByVal bm As Drawing.Bitmap, ByVal iSize As Integer) As Bitmap
        Dim bm_new As Bitmap
        '640*480 or 640*496
        If iSize = 512 Then
            bm_new = New Bitmap(640, 512)
        Else
            bm_new = bm
        End If

        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(Color.White), 0, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Yellow), 80, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Cyan), 160, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Lime), 240, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Magenta), 320, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Red), 400, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Blue), 480, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Black), 560, 0, 80, iSize)
        Return bm
    End Function
    Public Function fnFill(ByVal Col As System.Drawing.Color) As Bitmap

        'Draws an entire bitmap in a specified color
        Dim bm As New Bitmap(640, 512)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(Col), 0, 0, 640, 512)

        Return bm
    End Function
    ''' <summary>
    ''' Draws vertical black bars on white that grow wider and sparser to the right. Each loop
    ''' includes its upper bound, so at x = 160, 320 and 480 two loops draw and the wider bar covers
    ''' the narrower one. The last loop draws only at 480 and 544, leaving x from 576 to 640 white.
    ''' </summary>
    Public Function fnDefinition_Pattern() As Bitmap

        Dim x As Integer
        Dim bm As New Bitmap(640, 512)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim br_w As New SolidBrush(Color.White)
        Dim br_bk As New SolidBrush(Color.Black)
        g.FillRectangle(br_w, 0, 0, 640, 512)

        '4 lines width, 8 spacing
        For x = 0 To 160 Step 8
            g.FillRectangle(br_bk, x, 0, 4, 512)
        Next

        '8 lines width, 16 spacing
        For x = 160 To 320 Step 16
            g.FillRectangle(br_bk, x, 0, 8, 512)
        Next

        '16 lines width, 32 spacing
        For x = 320 To 480 Step 32
            g.FillRectangle(br_bk, x, 0, 16, 512)
        Next

        '32 lines width, 64 spacing
        For x = 480 To 560 Step 64
            g.FillRectangle(br_bk, x, 0, 32, 512)
        Next

        Return bm
    End Function

    ''' <summary>
    ''' Stretches the file's image to 640x512 whatever its aspect ratio, then disposes the loaded
    ''' original so only the scaled copy is kept.
    ''' </summary>
    Public Function fnLoad_Image(ByVal sFullPath As String) As Bitmap
        Dim bm_large As New Bitmap(sFullPath)
        Dim bm_small As New Bitmap(640, 512)
        Dim g As Graphics = Graphics.FromImage(bm_small)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.DrawImage(bm_large, 0, 0, 640, 512)
        g.Dispose()
        bm_large.Dispose()
        Return bm_small
    End Function
    ''' <summary>
    ''' Stretches bmSource to any given size into a new bitmap, without keeping the aspect ratio.
    ''' </summary>
    Public Function fnResize_Image(ByVal bmSource As Bitmap, ByVal iWidth As Integer, ByVal iHeight As Integer) As Bitmap

        Dim bm As New Bitmap(iWidth, iHeight)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.DrawImage(bmSource, 0, 0, iWidth, iHeight)
        Return bm

    End Function
    ''' <summary>
    ''' Any sType other than exactly "Greyscale", including a different letter case, gives colour
    ''' bars; either way the top 32 rows of bm are overwritten.
    ''' </summary>
    Public Function fnAdd_Header(ByVal bm As Drawing.Bitmap, ByVal sType As String) As Bitmap
        'Adds a 32 pixel high header to the bitmap, type is Colour or greyscale
        If sType = "Greyscale" Then
            bm = fnGreyscale(bm, 32)
        Else
            bm = fnColourBars(bm, 32)
        End If


        Return bm
    End Function
    ''' <summary>
    ''' The box is as wide as the measured text and 30 pixels high from y = 472, and its alpha of
    ''' 128 lets the picture show through behind the white text.
    ''' </summary>
    Public Function fnAdd_Date_Time_Stamp(ByVal bm As Drawing.Bitmap) As Bitmap
        Dim g As Graphics

        'Draw the current time and date in the bottom bar
        Dim sDateTimeString As String = Now.ToShortDateString + " " + Now.ToString("HH:mm")
        Dim fntStamp As New Font("Arial", 20, FontStyle.Bold)
        Dim szText As Size = TextRenderer.MeasureText(sDateTimeString, fntStamp)
        g = Graphics.FromImage(bm)
        Dim bGrey = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(128, 64, 64, 64))
        g.FillRectangle(bGrey, New Rectangle(0, 472, szText.Width, 30))
        g.DrawString(sDateTimeString, fntStamp, Brushes.White, 4, 472)
        g.Dispose()

        Return bm
    End Function
    Public Function fnAdd_Live_Webcam_Stamp(ByVal bm As Drawing.Bitmap) As Bitmap

        Dim g As Graphics
        'Draw the live webcam caption in the top right corner

        g = Graphics.FromImage(bm)
        Dim bGrey = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(128, 64, 64, 64))
        g.FillRectangle(bGrey, New Rectangle(440, 40, 200, 30))
        g.DrawString("Live Webcam!", New Font("Arial", 20, FontStyle.Bold), Brushes.White, 444, 40)
        g.Dispose()

        Return bm
    End Function
    ''' <summary>
    ''' GsMyCall is drawn 25 times in black at offsets from -4 to +4 pixels in steps of 2 around (8,
    ''' 30), then once in yellow at the centre, which leaves a black outline about 4 pixels thick.
    ''' </summary>
    Public Function fnAdd_Callsign(ByVal bm As Drawing.Bitmap) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim ix As Integer
        Dim iy As Integer

        Dim fntCall As New Font("Arial", 48, FontStyle.Bold)

        'Outline in black before drawing in the centre in yellow
        For iy = 26 To 34 Step 2
            For ix = 4 To 12 Step 2
                g.DrawString(GsMyCall, fntCall, Brushes.Black, ix, iy)
            Next
        Next
        g.DrawString(GsMyCall, fntCall, Brushes.Yellow, 8, 30)
        fntCall.Dispose()
        g.Dispose()
        Return bm

    End Function
    ''' <summary>
    ''' Blackens rows 0 to 3 of bm across the full width and returns bm.
    ''' </summary>
    Public Function fnCreate_TX_Cursor(ByVal bm As Drawing.Bitmap) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        g.DrawLine(Pens.Black, 0, 0, 640, 0)
        g.DrawLine(Pens.Black, 0, 1, 640, 1)
        g.DrawLine(Pens.Black, 0, 2, 640, 2)
        g.DrawLine(Pens.Black, 0, 3, 640, 3)
        Return bm
    End Function
    ''' <summary>
    ''' Copies source rows 32 to 511 into a new 640x480 bitmap, dropping the header area; bm itself
    ''' is left unchanged.
    ''' </summary>
    Public Function fnCrop_640x480(ByVal bm As Drawing.Bitmap) As Bitmap


        Dim bmSmall As New Bitmap(640, 480)

        Dim destRect = New Rectangle(0, 0, 640, 480)
        Dim sourceRect = New Rectangle(0, 32, 640, 480)

        Using g = Graphics.FromImage(bmSmall)
            g.DrawImage(bm, destRect, sourceRect, GraphicsUnit.Pixel)
        End Using

        Return bmSmall

    End Function
    ''' <summary>
    ''' Same as fnCrop_640x480, but starts at row 16, so only the first 16 rows are dropped.
    ''' </summary>
    Public Function fnCrop_640x496(ByVal bm As Drawing.Bitmap) As Bitmap


        Dim bmSmall As New Bitmap(640, 496)
        Dim destRect = New Rectangle(0, 0, 640, 496)
        Dim sourceRect = New Rectangle(0, 16, 640, 496)
        Using g = Graphics.FromImage(bmSmall)
            g.DrawImage(bm, destRect, sourceRect, GraphicsUnit.Pixel)
        End Using

        Return bmSmall

    End Function

End Module
