Imports System.Drawing.Drawing2D

''' <summary>
''' Holds the state shared by every module: the 8-bit audio buffer and its write index GiOffset,
''' image data arrays, the timing vector, bitmaps, caption styling, device choices and user options.
''' Tone generators append at GiOffset, and the player copies GBuffer from index 0 up to GiOffset.
''' GiOffset must therefore go back to 0 before a new transmission is built.
''' </summary>
Module modTXGlobals

    Public GiSamplingRate As Integer = 11025

    ''' <summary>
    ''' Upper bound 300 × 11025 leaves room for about 300 seconds of audio; writing past it throws.
    ''' </summary>
    Public GBuffer(300 * GiSamplingRate) As Byte
    ' Arrays for holding image data
    Public GlumBuffer(500000) As Byte
    Public GryBuffer(500000) As Byte
    Public GbyBuffer(500000) As Byte

    Public GiOffset As Integer
    Public GiTotalSamplesPerLine As Integer
    Public GiMode As Integer = 0

    Public GdLineTime As Double
    Public GbTXfinished As Boolean

    Public GsMyCall As String
    Public GsBits As String
    Public GsSoundOutName As String
    Public GsCOMptt As String = "NONE"
    ''' <summary>
    ''' −1 until a device index is chosen.
    ''' </summary>
    Public GiSoundOutID As Integer = -1 ' sound output device ID
    Public GsCamName As String
    Public GiCamID As Integer
    Public GbFSKID As Boolean = True
    Public GbCWID As Boolean = True

    Public GsSoundList As New List(Of String)
    Public GsCameraList As New List(Of String)

    Public GbDateTimeStamp As Boolean
    Public GbLiveWebcamStamp As Boolean
    Public GbCallsignCaption As Boolean
    Public GbDesktopMode As Boolean
    Public GbTone1750 As Boolean
    Public GiBeaconInterval As Integer
    Public GbBeaconCam As Boolean

    Public GbBeaconOnAtStartup As Boolean
    Public GbLoadLastImage As Boolean
    Public GsLastImageFilename As String

    Public GbmOriginal As Bitmap
    Public Gbm As Bitmap

    ''' <summary>
    ''' Sample rate for Sine, Sine2, the FSK identifier and the timing vector; it must equal the
    ''' 11025 Hz the player declares.
    ''' </summary>
    Public GdClockFrequency As Decimal = 11025

    Public GtextColour As Color = Color.White
    Public GoutlineColour As Color = Color.Black
    Public Gfont As New Font("Arial Black", 56, FontStyle.Bold)

    ''' <summary>
    ''' Filled from index 0 by Create_PD_Timing_Vector with whole-sample counts.
    ''' </summary>
    Public GiTimeVector(2000000) As Integer
    Public GiTimeVectorOffset As Integer
    ' Environment Info
    Public GsWindowsVersion As String
    Public GiFormTop As Integer
    Public GiFormLeft As Integer
    Public GiBeaconDelay As Integer

End Module
