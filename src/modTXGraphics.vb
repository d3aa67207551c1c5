Imports System.Drawing.Drawing2D

''' <summary>
''' Builds and edits the 640-wide bitmaps to be sent: test patterns, solid fills, loaded or resized
''' pictures, text overlays, a transmit cursor, and crops that remove a top strip. The pattern, text
''' and cursor functions draw on the bitmap they are given and return that same object, so the
''' caller's bitmap changes too. fnFill, the loaders and the crops return new bitmaps. fnAdd_Header
''' reuses the full-screen patterns with a height of 32, which keeps them in the top strip that
''' fnCrop_640x480 later cuts off.
''' </summary>
Module modTXGraphics

#Region "Create a Full Screen Greyscale Image"

    ''' <summary>
    ''' Draws on bm itself and returns bm; the bars start at the top edge and are iSize pixels tall.
    ''' </summary>
    Public Function fnGreyscale(ByVal bm As Bitmap, iSize As Integer) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim c As Color
        Dim bSolid As Brush
        Dim dLum As Double
        Dim iY As Integer
        ' i runs 0, 40, …, 600, giving sixteen 40-pixel bars across 640 pixels, with grey levels
        ' rising by 17 from 0 to 255.
        For i As Integer = 0 To 600 Step 40
            c = Color.FromArgb(CType(dLum, Integer), CType(dLum, Integer), CType(dLum, Integer))
            bSolid = New SolidBrush(c)
            g.FillRectangle(bSolid, i, iY, 40, iSize)
            bSolid.Dispose()
            dLum += 17
        Next
        g.Dispose()

        Return bm
    End Function

#End Region

#Region "Create a Full Screen ColourBars Image"

    ''' <summary>
    ''' Eight 80-pixel bars, from white to black, fill 640 pixels across and iSize down, drawn on bm
    ''' itself.
    ''' </summary>
    Public Function fnColourBars(ByVal bm As Bitmap, iSize As Integer) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        ' Rectangle(x, y, width, height)
        g.FillRectangle(New SolidBrush(Color.White), 0, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Yellow), 80, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Cyan), 160, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Lime), 240, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Magenta), 320, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Red), 400, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Blue), 480, 0, 80, iSize)
        g.FillRectangle(New SolidBrush(Color.Black), 560, 0, 80, iSize)
        g.Dispose()

        Return bm
    End Function

#End Region

#Region "Create a Full size 640X512 single colour bitmap"

    ''' <summary>
    ''' Always a new 640 × 512 bitmap in one colour.
    ''' </summary>
    Public Function fnFill(Col As Color) As Bitmap
        Dim bm As New Bitmap(640, 512)

        Dim g As Graphics = Graphics.FromImage(bm)
        g.FillRectangle(New SolidBrush(Col), 0, 0, 640, 512)

        Return bm
    End Function

#End Region

#Region "Load Image With Auto-Fit"

    ''' <summary>
    ''' Stretches the file's picture to exactly 640 × 512 whatever its aspect ratio; the Bitmap
    ''' constructor throws if the file can't be read as an image.
    ''' </summary>
    Public Function fnLoad_Image(ByVal sFullPath As String) As Bitmap
        Dim bmSource As New Bitmap(sFullPath)
        Dim bmTarget As New Bitmap(640, 512)
        Dim gTarget As Graphics = Graphics.FromImage(bmTarget)

        gTarget.InterpolationMode = InterpolationMode.HighQualityBicubic
        gTarget.DrawImage(bmSource, 0, 0, 640, 512)
        gTarget.Dispose()
        bmSource.Dispose()

        Return bmTarget
    End Function

#End Region

#Region "Resize Image"

    ''' <summary>
    ''' The same bicubic stretch as fnLoad_Image, to any target size.
    ''' </summary>
    Public Function fnResize_Image(ByVal bmSource As Bitmap, iWidth As Integer, iHeight As Integer) As Bitmap
        Dim bmTarget As New Bitmap(iWidth, iHeight)
        Dim gTarget As Graphics = Graphics.FromImage(bmTarget)

        gTarget.InterpolationMode = InterpolationMode.HighQualityBicubic
        gTarget.DrawImage(bmSource, 0, 0, iWidth, iHeight)

        Return bmTarget
    End Function

#End Region

#Region "Add Image Header"

    ''' <summary>
    ''' Any sType other than exactly Greyscale gives colour bars; the height of 32 keeps the pattern
    ''' within rows 0 to 31.
    ''' </summary>
    Public Function fnAdd_Header(ByVal bm As Bitmap, sType As String) As Bitmap
        If sType = "Greyscale" Then
            bm = fnGreyscale(bm, 32)
        Else
            bm = fnColourBars(bm, 32)
        End If
        Return bm
    End Function

#End Region

#Region "Add Date/Time Stamp"

    ''' <summary>
    ''' Each flag draws independently on bm: a date and time at the bottom-left, a Live Webcam!
    ''' label at the top-right, and GsMyCall in Gfont with an outline.
    ''' </summary>
    Public Function fnAdd_Text(ByVal bm As Bitmap, bStamp As Boolean, bLive As Boolean, bCallsign As Boolean) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        If bStamp = True Then
            ' The date follows the current culture's short date format, and the time is 24-hour.
            Dim Datestamp As String = Now.ToShortDateString & " " & Now.ToString("HH:mm")
            Dim f As New Font("Arial", 20, FontStyle.Bold)
            ' The box width follows the measured text, so longer date formats get a wider box; it
            ' covers rows 472 to 501 of a 512-row image.
            Dim sz As Size = TextRenderer.MeasureText(Datestamp, f)
            Dim bSolid As New SolidBrush(Color.FromArgb(128, 64, 64, 64))
            ' Add background box for text
            g.FillRectangle(bSolid, New Rectangle(0, 472, sz.Width, 30))
            ' Add date/time text
            g.DrawString(Datestamp, f, Brushes.White, 4, 472)
        End If
        If bLive = True Then
            ' Alpha 128 makes the dark grey box half transparent, so the picture shows through
            ' behind the label.
            Dim bSolid As New SolidBrush(Color.FromArgb(128, 64, 64, 64))
            ' Add background box for text
            g.FillRectangle(bSolid, New Rectangle(440, 40, 200, 30))
            ' Add live webcam text
            g.DrawString("Live Webcam!", New Font("Arial", 20, FontStyle.Bold), Brushes.White, 444, 40)
        End If
        If bCallsign = True Then
            ' Draw large callsign text with outline
            Dim bOutline As New SolidBrush(GoutlineColour)
            For x = 16 To 24 Step 2
                For y = -4 To 4 Step 2
                    g.DrawString(GsMyCall, Gfont, bOutline, y, x)
                Next
            Next
            bOutline.Dispose()

            g.DrawString(GsMyCall, Gfont, New SolidBrush(GtextColour), 0, 20)
        End If
        ' Disposing the Graphics leaves bm intact for the caller.
        g.Dispose()
        Return bm
    End Function

#End Region

#Region "Create TX Cursor"

    ''' <summary>
    ''' Blackens rows 0 to 3 across the full width of bm in place and returns it.
    ''' </summary>
    Public Function fnCreate_TX_Cursor(ByVal bm As Bitmap) As Bitmap
        Dim g As Graphics = Graphics.FromImage(bm)
        g.DrawLine(Pens.Black, 0, 0, 640, 0)
        g.DrawLine(Pens.Black, 0, 1, 640, 1)
        g.DrawLine(Pens.Black, 0, 2, 640, 2)
        g.DrawLine(Pens.Black, 0, 3, 640, 3)
        g.Dispose()
        Return bm
    End Function

#End Region

#Region "Crop Images"

    ''' <summary>
    ''' Copies rows 32 to 511 into a new 640 × 480 bitmap, dropping the 32-row header strip; the
    ''' source should be at least 512 rows tall.
    ''' </summary>
    Public Function fnCrop_640x480(ByVal bm As Bitmap) As Bitmap
        Dim bmTarget As New Bitmap(640, 480)
        Dim rSource As New Rectangle(0, 32, 640, 480)
        Dim rTarget As New Rectangle(0, 0, 640, 480)
        Using g As Graphics = Graphics.FromImage(bmTarget)
            g.DrawImage(bm, rTarget, rSource, GraphicsUnit.Pixel)
        End Using
        Return bmTarget
    End Function

    ''' <summary>
    ''' Drops the top 16 rows of a 640 × 512 image to give 640 × 496.
    ''' </summary>
    Public Function fnCrop_640x496(ByVal bm As Bitmap) As Bitmap
        Dim bmTarget As New Bitmap(640, 496)
        Dim rSource As New Rectangle(0, 16, 640, 496)
        Dim rTarget As New Rectangle(0, 0, 640, 496)
        Using g As Graphics = Graphics.FromImage(bmTarget)
            g.DrawImage(bm, rTarget, rSource, GraphicsUnit.Pixel)
        End Using
        Return bmTarget
    End Function

    ''' <summary>
    ''' Takes rows 16 to 631 of an 800-wide source, so the source should be at least 800 × 632.
    ''' </summary>
    Public Function fnCrop_800x616(ByVal bm As Bitmap) As Bitmap
        Dim bmTarget As New Bitmap(800, 616)
        Dim rSource As New Rectangle(0, 16, 800, 616)
        Dim rTarget As New Rectangle(0, 0, 800, 616)
        Using g As Graphics = Graphics.FromImage(bmTarget)
            g.DrawImage(bm, rTarget, rSource, GraphicsUnit.Pixel)
        End Using
        Return bmTarget
    End Function

#End Region

End Module
