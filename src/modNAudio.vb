Imports System.IO
Imports NAudio.Wave

''' <summary>
''' Plays the samples gathered in GBuffer through NAudio's WaveOut and builds the sound output
''' device list. Play_Sound_With_NAudio pads the buffer with a second of midpoint samples, wraps it
''' as 8-bit mono 11025 Hz PCM and plays it on device GiSoundOutID. Get_Sound_Device_List fills
''' GsSoundList in WaveOut device order. It pairs each short WaveOut product name with the first
''' longer endpoint name that contains it. fnGet_ID_From_Device_Name maps a stored name back to a
''' WaveOut index with the same substring test.
''' </summary>
Module modNAudio

    ''' <summary>
    ''' One shared output instance, reconfigured and reinitialised on every playback call.
    ''' </summary>
    Public NAudioWaveOut As New WaveOut()

    Public Sub Play_Sound_With_NAudio()
        ' 11025 samples of 127 add one second near the 8-bit midpoint after the generated tones.
        For i As Integer = 1 To GiSamplingRate
            GBuffer(GiOffset) = 127
            GiOffset += 1
        Next

        Dim mStream As New MemoryStream()
        ' Only the generated start of GBuffer is copied into the stream; the position is then
        ' reset so reading begins at the first sample.
        mStream.Write(GBuffer, 0, GiOffset - 1)
        mStream.Position = 0

        'Create WaveFormat
        Dim wavfe As WaveFormat

        'Tell the WaveFormat What you need, Sample Rate , Bits Per Sampe , Channels
        wavfe = New WaveFormat(GiSamplingRate, 8, 1)

        'Create the stream
        Dim wavstr As RawSourceWaveStream
        ' Raw bytes carry no header, so this format alone decides how they are read: unsigned
        ' 8-bit, one channel, 11025 per second, the rate the tone generators assume.
        wavstr = New RawSourceWaveStream(mStream, wavfe)

        NAudioWaveOut.NumberOfBuffers = 3
        ' A WaveOut index as returned by fnGet_ID_From_Device_Name.
        NAudioWaveOut.DeviceNumber = GiSoundOutID
        NAudioWaveOut.Init(wavstr)
        ' Play returns without waiting; the audio comes from the MemoryStream's own copy of the
        ' bytes, not from GBuffer.
        NAudioWaveOut.Play()

    End Sub

    Public Sub Get_Sound_Device_List()

        Try
            ' Fill the audio output combo box
            GsSoundList.Clear()

            ' initialize temporary variables
            Dim dev_short_name As New List(Of String)
            Dim dev_long_name As New List(Of String)

            ' WaveOut indices 0 to iCount − 1 are the numbers later stored in GiSoundOutID, and
            ' GsSoundList is built in this order.
            Dim iCount As Integer = WaveOut.DeviceCount

            ' List short name for all wave output devices
            If iCount > 0 Then

                Dim iDev As Integer

                For iDev = 0 To iCount - 1
                    ' WaveOut product names come from the legacy capability structure, which holds
                    ' at most 31 characters, so fuller names are looked up below.
                    dev_short_name.Add(WaveOut.GetCapabilities(iDev).ProductName)
                Next

                ' Get list of full names for output devices - to XP does not support MMDevice
                If GsWindowsVersion.Contains("XP") Then
                    ' Use short names if WindowsXP
                    GsSoundList = dev_short_name
                Else
                    ' New NAudio - Create enumerator to access sound devices  - Do this again in case the app is left runnning and the user has plugged in a new sound device
                    Dim SoundDeviceEnumerator = New NAudio.CoreAudioApi.MMDeviceEnumerator()

                    ' Get list of long names for sound output devices from NAudio
                    Dim DeviceEnumerator = SoundDeviceEnumerator.EnumerateAudioEndPoints(NAudio.CoreAudioApi.DataFlow.Render, NAudio.CoreAudioApi.DeviceState.Active)
                    Dim dev As NAudio.CoreAudioApi.MMDevice

                    ' Only active render endpoints are listed, so their count and order need not
                    ' match the WaveOut devices.
                    For Each dev In DeviceEnumerator
                        ' Add the full audio output device names
                        dev_long_name.Add(dev.FriendlyName)
                    Next

                    ' Compare short and long names to obtain full device name for selection list
                    For iDev = 0 To iCount - 1
                        ' Now compare the short name with the full names from NAudio and create the list
                        GsSoundList.Add(fnGet_Long_Name(dev_short_name(iDev), dev_long_name, dev_long_name.Count))
                    Next
                End If
            Else
                ' No wave output devices at all
                MsgBox("No sound output devices found.", MsgBoxStyle.Critical, "WebcamTX(SSTV) no sound devices")
            End If

        Catch ex As Exception
            ' Bad things happened
            MsgBox("An error occurred getting the list of sound out devices." _
                        & Environment.NewLine & Environment.NewLine _
                        & "Please click refresh to try again.")
        End Try

    End Sub

#Region "Get Long Sound Device Name From Short Device Name"

    ''' <summary>
    ''' Returns the first long name that contains sShort, or an empty string when none does. sLong
    ''' is read at indices 0 to iDeviceCount − 1, so it must hold at least that many entries.
    ''' </summary>
    Public Function fnGet_Long_Name(sShort As String, sLong As List(Of String), iDeviceCount As Integer) As String
        ' sShort=Short name from NAudio.WaveOut
        ' sLong=full name from NAudio.CoreAudioApi.MMDeviceEnumerator
        ' iDeviceCount=# of devices found

        ' Match the short device name within the long name - fixes a problem with XP
        For iDev = 0 To iDeviceCount - 1
            ' Now compare the short name with the full names from NAudio and create the list
            ' Contains is ordinal and case-sensitive, so the short name must appear exactly as
            ' WaveOut reports it.
            If sLong(iDev).Contains(sShort) Then
                ' If there's a match

                Return sLong(iDev)
            End If
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Works for both short names, which match themselves exactly, and long endpoint names that
    ''' contain the short name. With no match it warns, sets GsSoundOutName to DEFAULT and returns
    ''' −1. With no devices at all it sets NONE and returns −2.
    ''' </summary>
    Public Function fnGet_ID_From_Device_Name(sName As String) As Integer

        ' Get the NAudio sound output device ID number from the long device name
        ' Check count
        Dim iCount As Integer = WaveOut.DeviceCount
        If iCount > 0 Then
            ' If several product names occur inside sName, the lowest device index wins.
            For iDev = 0 To iCount - 1
                ' Now compare the short name with the full names from NAudio and create the list
                If sName.Contains(WaveOut.GetCapabilities(iDev).ProductName) Then
                    Return iDev
                End If
            Next
            Dim msg As String = "The selected sound output device is not available." & Environment.NewLine & Environment.NewLine
            msg = msg & "Please click on the configuration button and select a different device."
            MsgBox(msg, MsgBoxStyle.Exclamation, "WebcamTX(SSTV) selected sound device missing")
            GsSoundOutName = "DEFAULT"
            Return -1
        Else
            MsgBox("No sound output devices found.", MsgBoxStyle.Critical, "WebcamTX(SSTV) no sound devices")
            GsSoundOutName = "NONE"
            Return -2
        End If
    End Function

#End Region

End Module
