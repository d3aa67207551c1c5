Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Reads the pixels of a bitmap in one locked copy instead of one Bitmap.GetPixel call per pixel,
''' which the mode encoders do for every pixel they send.
''' </summary>
Public Class FastPix
    Implements IDisposable

    Private MiWidth As Integer
    Private MiPixels() As Integer

    Public Sub New(ByVal bm As Bitmap)
        MiWidth = bm.Width
        ReDim MiPixels(bm.Width * bm.Height - 1)
        Dim bmd As BitmapData = bm.LockBits(New Rectangle(0, 0, bm.Width, bm.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Try
            For y As Integer = 0 To bm.Height - 1
                Marshal.Copy(IntPtr.Add(bmd.Scan0, y * bmd.Stride), MiPixels, y * MiWidth, MiWidth)
            Next
        Finally
            bm.UnlockBits(bmd)
        End Try
    End Sub

    Public Function GetPixel(ByVal x As Integer, ByVal y As Integer) As Color
        Return Color.FromArgb(MiPixels(y * MiWidth + x))
    End Function

    ''' <summary>
    ''' Leaves the caller's bitmap in the given pixel format, as a converted copy when it differs.
    ''' </summary>
    Public Shared Sub ConvertFormat(ByRef bm As Bitmap, ByVal pf As PixelFormat)
        If bm.PixelFormat <> pf Then
            bm = bm.Clone(New Rectangle(0, 0, bm.Width, bm.Height), pf)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MiPixels = Nothing
    End Sub

End Class
