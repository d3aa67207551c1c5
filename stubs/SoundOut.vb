' Stand-in for NAudio's WaveOut (NAudio.WinForms, not served here) and for the CoreAudioApi
' endpoint enumerator (COM, which can't run here); the sound card is a device. There is one
' output device: Play writes what it is given to a new WAV file in the folder named by
' WEBCAMTX_SOUND_DIR (the current folder when unset), through NAudio.Core's WaveFileWriter.

Imports System.IO

Namespace NAudio.Wave

    Public Class WaveOutCapabilities
        Public ReadOnly Property ProductName As String

        Public Sub New(productName As String)
            Me.ProductName = productName
        End Sub
    End Class

    Public Class WaveOut

        Friend Const DeviceName As String = "WAV File Output"

        Private Shared iFileCount As Integer
        Private wpSource As IWaveProvider

        Public Property NumberOfBuffers As Integer = 2
        ''' <summary>
        ''' -1 is the default device, 0 the stand-in device.
        ''' </summary>
        Public Property DeviceNumber As Integer = -1

        Public Shared ReadOnly Property DeviceCount As Integer
            Get
                Return 1
            End Get
        End Property

        Public Shared Function GetCapabilities(devNumber As Integer) As WaveOutCapabilities
            If devNumber <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(devNumber))
            Return New WaveOutCapabilities(DeviceName)
        End Function

        Public Sub Init(waveProvider As IWaveProvider)
            If DeviceNumber < -1 OrElse DeviceNumber >= DeviceCount Then Throw New InvalidOperationException("No sound output device " & DeviceNumber)
            wpSource = waveProvider
        End Sub

        ''' <summary>
        ''' Writes everything the provider gives to a new WAV file, then returns.
        ''' </summary>
        Public Sub Play()
            If wpSource Is Nothing Then Throw New InvalidOperationException("Must call Init first")
            Dim sDir As String = Environment.GetEnvironmentVariable("WEBCAMTX_SOUND_DIR")
            If String.IsNullOrEmpty(sDir) Then sDir = Directory.GetCurrentDirectory()
            Dim iCount As Integer = Threading.Interlocked.Increment(iFileCount)
            Dim sFileName As String = Path.Combine(sDir, "WebcamTX-" & DateTime.Now.ToString("yyyyMMdd-HHmmss") & "-" & iCount & ".wav")
            Dim abBuffer(wpSource.WaveFormat.AverageBytesPerSecond - 1) As Byte
            ' Written under a temporary name, so a file with the .wav name is always complete.
            Using wfw As New WaveFileWriter(sFileName & ".part", wpSource.WaveFormat)
                Dim iRead As Integer = wpSource.Read(abBuffer, 0, abBuffer.Length)
                Do While iRead > 0
                    wfw.Write(abBuffer, 0, iRead)
                    iRead = wpSource.Read(abBuffer, 0, abBuffer.Length)
                Loop
            End Using
            File.Move(sFileName & ".part", sFileName)
            wpSource = Nothing
        End Sub

        Public Sub [Stop]()
            wpSource = Nothing
        End Sub
    End Class

End Namespace

Namespace NAudio.CoreAudioApi

    Public Enum DataFlow
        Render
        Capture
    End Enum

    Public Enum DeviceState
        Active = 1
    End Enum

    Public Class MMDevice
        Public ReadOnly Property FriendlyName As String

        Public Sub New(friendlyName As String)
            Me.FriendlyName = friendlyName
        End Sub
    End Class

    ''' <summary>
    ''' Lists the stand-in output device under a longer endpoint name that contains its product name.
    ''' </summary>
    Public Class MMDeviceEnumerator
        Public Function EnumerateAudioEndPoints(dataFlow As DataFlow, dwStateMask As DeviceState) As List(Of MMDevice)
            Dim devices As New List(Of MMDevice)
            If dataFlow <> DataFlow.Capture AndAlso (dwStateMask And DeviceState.Active) <> 0 Then
                devices.Add(New MMDevice("Speakers (" & NAudio.Wave.WaveOut.DeviceName & ")"))
            End If
            Return devices
        End Function
    End Class

End Namespace
