''' <summary>
''' Public fields shared across the transmitter: three large byte buffers, sampling settings, the
''' timing vector that the timing routines fill with per-segment sample counts, and station and
''' display settings such as the callsign.
''' </summary>
Module modTXGlobals

#Region "Variables"

    Public GlumBuffer(317440) As Byte
    Public GryBuffer(317440) As Byte
    Public GbyBuffer(317440) As Byte

    ''' <summary>
    ''' Sets the sample period used by the timing routines: 1 / 11025 * 1000000 is about 90.7
    ''' microseconds.
    ''' </summary>
    Public GdClockFrequency As Decimal = 11025
    Public GiSamplingRate As Integer = 11025
    Public GiOffset As Integer
    Public GiTotalSamplesPerLine As Integer
    ''' <summary>
    ''' Initializers run in order, so the bound is 280 * 11025 = 3087000; later changes to
    ''' GiSamplingRate do not resize this array.
    ''' </summary>
    Public GBuffer(280 * GiSamplingRate) As Byte
    Public GiMode As Integer = 0
    Public GiTimeVectorOffset As Integer

    Public GiTimeVector(1271000) As Integer
    Public GsCOMptt As String = "NONE"
    Public GsMyCall As String = "N0CALL"
    Public GbFSKID As Boolean = True
    Public GbCWID As Boolean = True
    Public Gbm As Bitmap
    Public GsBits As String
    Public GdLineTime As Double
    Public GbTXfinished As Boolean
    'Extra
    Public GiTXdeviceID As Integer

    Public GsTXdeviceName As String

    Public GsCams() As String
    Public GiSelectedCam As Integer
    Public GbDateTimeStamp As Boolean
    Public GbLiveWebcamStamp As Boolean
    Public GbCallsignCaption As Boolean
    Public GbDesktopMode As Boolean
    Public GiBeaconInterval As Integer
    Public GsWindowsVersion As String
    Public GiFormTop As Integer
    Public GiFormLeft As Integer
#End Region
End Module
