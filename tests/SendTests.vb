''' <summary>
''' The encoders, identifiers and options that a send rests on, checked in the audio that the TX
''' button writes, and the fall-backs when a chosen device is missing.
''' </summary>
Public Class SendTests

    ''' <summary>
    ''' One mode of each family: its VIS code, and a picture whose length the timing vector gives to
    ''' within a sample of the mode's line time, between the leading and closing bleeps; the mode's
    ''' shortest beacon interval outlasts the send.
    ''' </summary>
    <Theory>
    <InlineData(1, "01100000", 12.0, 120 * 162)>
    <InlineData(2, "00000000", 12.0, 120 * 324)>
    <InlineData(4, "00010001", 36.0, 240 * 644)>
    <InlineData(3, "00100001", 24.0, 120 * 486)>
    <InlineData(6, "00110101", 114.290176, 256 * 965)>
    <InlineData(8, "00111100", 109.62432, 256 * 964)>
    <InlineData(11, "11111010", 126.10304, 248 * 2562)>
    <InlineData(13, "10000111", 248.0, 248 * 2562)>
    Public Sub Send_Carries_The_VIS_Code_And_The_Timed_Picture(iMode As Integer, sVIS As String, dSeconds As Double, iEntries As Integer)
        Run(Sub()
                Start_Desktop()
                Dim abWav() As Byte = fnSend(iMode)
                Assert.Equal(sVIS, fnVIS(abWav, fnBleeps()))
                Assert.Equal(0, sVIS.Count(Function(c) c = "1"c) Mod 2)
                Dim iPicture As Integer = GiTimeVector.Take(iEntries).Sum()
                Assert.InRange(iPicture, dSeconds * 11025 - 2, dSeconds * 11025 + 2)
                Assert.Equal(fnBleeps() + 10 * fnSamples(0.03) + iPicture + fnBleeps() + 11024, abWav.Length)
                Assert.True(fnBeaconMinTime(iMode) >= abWav.Length / 11025, "a beacon could start a send while the last is on air")
            End Sub)
    End Sub

    ''' <summary>
    ''' Colour bars in Robot 36: the red bar's Y, R-Y and B-Y values, and the white bar's
    ''' luminance tone at the start of the first line.
    ''' </summary>
    <Fact>
    Public Sub Robot_Colour_Send_Converts_The_Pixels_To_YUV_Tones()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.cmdBars.PerformClick()
                Dim abWav() As Byte = fnSend(4)
                Assert.Equal({81, 240, 90}, {GlumBuffer(220), GryBuffer(220), GbyBuffer(220)}.Select(Function(b) CInt(b)))
                Dim iLine As Integer = fnBleeps() + 10 * fnSamples(0.03) + GiTimeVector(0) + GiTimeVector(1)
                Assert.InRange(fnFrequency(abWav, iLine, GiTimeVector.Skip(2).Take(36).Sum()), 2137, 2337)
            End Sub)
    End Sub

    <Fact>
    Public Sub FSK_ID_Sends_The_Callsign_Bits_In_Place_Of_The_Closing_Bleeps()
        Run(Sub()
                Settings.Callsign = "AB"
                Settings.FSKID = True
                Start_Desktop()
                Dim abWav() As Byte = fnSend(0)
                Assert.Equal("010101,100001,010001,100000,110000", GsBits)
                Dim iEnd As Integer = fnBleeps() + 10 * fnSamples(0.03) + GiTimeVector.Take(120 * 162).Sum()
                Assert.InRange(fnFrequency(abWav, iEnd, fnSamples(0.3)), 1480, 1520)
                Dim iFSKID As Integer = fnSamples(0.3) + fnSamples(0.1) + 31 * fnSamples(0.022) + fnSamples(0.088) + 21 * fnSamples(0.001)
                Assert.Equal(iEnd + iFSKID + 11024, abWav.Length)
            End Sub)
    End Sub

    ''' <summary>
    ''' "ET" at 20 WPM: a dit, a dah three dits long, a three-dit gap between the letters, 800 Hz.
    ''' </summary>
    <Fact>
    Public Sub CW_ID_Keys_Dits_And_Dahs()
        GiOffset = 0
        Send_CW("ET", 20, 800, 5)
        Dim iDit As Integer = 662
        Dim iBursts As New List(Of Integer())
        Dim iStart As Integer = -1
        Dim iQuiet As Integer
        For i As Integer = 0 To GiOffset - 1
            If GBuffer(i) <> 127 Then
                If iStart < 0 Then iStart = i
                iQuiet = 0
            ElseIf iStart >= 0 Then
                iQuiet += 1
                If iQuiet = 50 Then
                    iBursts.Add({iStart, i - 50})
                    iStart = -1
                End If
            End If
        Next
        Assert.Equal(2, iBursts.Count)
        Assert.InRange(iBursts(0)(1) - iBursts(0)(0), iDit + 30, iDit + 40)
        Assert.InRange(iBursts(1)(1) - iBursts(1)(0), 3 * iDit + 30, 3 * iDit + 40)
        Assert.InRange(iBursts(1)(0) - iBursts(0)(1), 3 * iDit - 5, 3 * iDit + 10)
        Assert.InRange(fnFrequency(GBuffer, iBursts(1)(0) + 100, 3 * iDit - 200), 780, 820)

        ' A character with no code past the table's end sends only its gap.
        GiOffset = 0
        Send_CW("_", 20, 800, 5)
        Assert.True(GBuffer.Take(GiOffset).All(Function(b) b = 127))
    End Sub

    <Fact>
    Public Sub Tone_1750_Option_Comes_Before_The_Leader()
        Run(Sub()
                Settings.Tone1750 = True
                Start_Desktop()
                Dim abWav() As Byte = fnSend(0)
                Assert.InRange(fnFrequency(abWav, 0, fnSamples(3)), 1745, 1755)
                Assert.InRange(fnFrequency(abWav, fnSamples(3), fnSamples(0.3)), 1880, 1920)
                Assert.Equal("01000001", fnVIS(abWav, fnSamples(3) + fnBleeps()))
            End Sub)
    End Sub

    <Fact>
    Public Sub Noise_Option_Changes_The_Samples()
        Run(Sub()
                Start_Desktop()
                Dim abClean() As Byte = fnSend(0)
                Assert.Equal(abClean, fnSend(0))
                Forms.frmConfig.chkNoise.Checked = True
                Dim abNoisy() As Byte = fnSend(0)
                Assert.Equal(abClean.Length, abNoisy.Length)
                Assert.True(Enumerable.Range(0, abClean.Length).Count(Function(i) abClean(i) <> abNoisy(i)) > abClean.Length \ 2)
            End Sub)
    End Sub

    ''' <summary>
    ''' A stored sound device or camera that is gone is reported at start and replaced by the default
    ''' device and no camera; Cam On with no camera reports it and stays off.
    ''' </summary>
    <Fact>
    Public Sub Missing_Devices_Fall_Back()
        Run(Sub()
                Settings.SoundOutName = "Gone Speakers"
                Settings.CamName = "Gone Camera"
                Dim sTitles = fnAnswer_Dialogs(Sub() Start_Desktop())
                Assert.Equal(2, sTitles.Count)
                Assert.Contains("WebcamTX(SSTV) selected sound device missing", sTitles)
                Assert.Equal(-1, GiSoundOutID)
                Assert.Equal("none", Forms.frmTX.lblCamera.Text)
                Assert.Contains("Sound device : DEFAULT | PTT COM port : none | Webcam : none", Forms.frmTX.lblStatus.Text)
                Assert.InRange(fnSend(0).Length / 11025, 8, 11)

                Assert.Single(fnAnswer_Dialogs(Sub() Forms.frmTX.chkPreview.Checked = True))
                Assert.False(Forms.frmTX.chkPreview.Checked)
                Assert.True(Forms.frmTX.cmdTX.Enabled)
            End Sub)
    End Sub

End Class
