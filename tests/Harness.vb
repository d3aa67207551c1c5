Imports System.Threading
Imports NAudio.Wave

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, so the forms' default instances (one set per thread) are
''' new for every test, with fresh settings and new folders for the stand-in cameras and WAV files.
''' </summary>
Friend Module Harness

    Public ReadOnly Property Forms As Global.WebcamTX.My.MyProject.MyForms
        Get
            Return Global.WebcamTX.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Settings As Global.WebcamTX.My.MySettings
        Get
            Return Global.WebcamTX.My.MySettings.Default
        End Get
    End Property

    Public ReadOnly sDevice As String = WaveOut.GetCapabilities(0).ProductName
    Public sCameraDir As String
    Public sSoundDir As String

    Public Sub Run(test As Action)
        Dim exTest As Exception = Nothing
        Dim th As New Thread(Sub()
                                 Try
                                     Set_Up()
                                     test()
                                 Catch ex As Exception
                                     exTest = ex
                                 Finally
                                     Tear_Down()
                                 End Try
                             End Sub)
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        If Not th.Join(180000) Then Throw New TimeoutException("The test did not end in 3 minutes.")
        If exTest IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exTest).Throw()
    End Sub

    Private Sub Set_Up()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "WebcamTX.Tests", Guid.NewGuid().ToString("N"))
        sCameraDir = Path.Combine(sDir, "cameras")
        sSoundDir = Path.Combine(sDir, "sound")
        Directory.CreateDirectory(sCameraDir)
        Directory.CreateDirectory(sSoundDir)
        Environment.SetEnvironmentVariable("WEBCAMTX_CAMERA_DIR", sCameraDir)
        Environment.SetEnvironmentVariable("WEBCAMTX_SOUND_DIR", sSoundDir)
        Settings.Reset()
        ' The stand-in device, so that no "device missing" message waits for a click.
        Settings.SoundOutName = sDevice
        ' The globals outlive a test; the program starts with no picture and an empty camera list.
        Gbm = Nothing
        GsCameraList.Clear()
        GbDesktopMode = False
    End Sub

    Private Sub Tear_Down()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.InvokeRequired Then Continue For
            If TypeOf f Is frmTX Then CType(f, frmTX).vsp1.SignalToStop()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Pumps this thread's messages until the condition holds; False after iMilliseconds.
    ''' </summary>
    Public Function Wait_For(bCondition As Func(Of Boolean), Optional iMilliseconds As Integer = 20000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until bCondition()
            If sw.ElapsedMilliseconds > iMilliseconds Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Starts as a user does: the start-up window, then its Normal Desktop Mode button.
    ''' </summary>
    Public Sub Start_Desktop()
        Forms.frmSwitcher.Show()
        Forms.frmSwitcher.cmdNormal.PerformClick()
        Assert.True(Wait_For(Function() Forms.frmTX.Visible AndAlso Forms.frmTX.lblStatus.Text.StartsWith("Sound device")), "frmTX did not start")
    End Sub

    ''' <summary>
    ''' Runs the action while a timer on this thread answers what opens modally: each message box is
    ''' closed and its title returned, and each other dialog gets the next of the answers, once.
    ''' </summary>
    Public Function fnAnswer_Dialogs(action As Action, ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim sTitles As New List(Of String)
        Dim qAnswers As New Queue(Of Action(Of Form))(answers)
        Dim fAnswered As New HashSet(Of Form)
        Using tm As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                        If f.InvokeRequired OrElse Not f.Modal OrElse fAnswered.Contains(f) Then Continue For
                                        If f.GetType.Name.Contains("MessageBox") Then
                                            sTitles.Add(f.Text)
                                            f.Close()
                                        ElseIf qAnswers.Count > 0 Then
                                            fAnswered.Add(f)
                                            qAnswers.Dequeue()(f)
                                        End If
                                    Next
                                End Sub
            tm.Start()
            action()
        End Using
        Return sTitles
    End Function

    ''' <summary>
    ''' Waits for the WAV file that the stand-in sound device writes for a send, checks that it is
    ''' 8-bit mono 11025 Hz and returns its samples.
    ''' </summary>
    Public Function fnNext_Wav() As Byte()
        Assert.True(Wait_For(Function() Directory.GetFiles(sSoundDir, "*.wav").Length > 0, 60000), "no WAV file written")
        Dim sFile As String = Directory.GetFiles(sSoundDir, "*.wav")(0)
        Dim abSamples() As Byte
        Using wfr As New WaveFileReader(sFile)
            Assert.Equal(New WaveFormat(11025, 8, 1), wfr.WaveFormat)
            ReDim abSamples(CInt(wfr.Length) - 1)
            wfr.Read(abSamples, 0, abSamples.Length)
        End Using
        File.Delete(sFile)
        Return abSamples
    End Function

    ''' <summary>
    ''' Sends the preview in mode iMode with the TX button, as a user does, and returns the audio;
    ''' a second press then ends the send.
    ''' </summary>
    Public Function fnSend(iMode As Integer) As Byte()
        GiMode = iMode
        Forms.frmTX.Show_Current_Mode()
        Forms.frmTX.cmdTX.PerformClick()
        Dim abWav() As Byte = fnNext_Wav()
        Forms.frmTX.cmdTX.PerformClick()
        Return abWav
    End Function

    ''' <summary>
    ''' The frequency of the tone in samples iStart to iStart + iCount - 1, from its upward crossings
    ''' of the midpoint.
    ''' </summary>
    Public Function fnFrequency(abSamples() As Byte, iStart As Integer, iCount As Integer) As Double
        Dim iCrossings As Integer
        For i As Integer = iStart + 1 To iStart + iCount - 1
            If abSamples(i - 1) < 128 And abSamples(i) >= 128 Then iCrossings += 1
        Next
        Return iCrossings * 11025.0 / iCount
    End Function

    ''' <summary>
    ''' Samples in a tone of dSeconds, as the tone generators count them.
    ''' </summary>
    Public Function fnSamples(dSeconds As Double) As Integer
        Return CType(dSeconds / (1 / GdClockFrequency), Integer)
    End Function

    ''' <summary>
    ''' Leader, break and leader: the bleeps before the VIS code and, without FSK ID, at the end.
    ''' </summary>
    Public Function fnBleeps() As Integer
        Return 2 * fnSamples(0.3) + fnSamples(0.01)
    End Function

    ''' <summary>
    ''' Reads the eight VIS bits after the start bit at iStart: 1100 Hz is 1, 1300 Hz is 0.
    ''' </summary>
    Public Function fnVIS(abSamples() As Byte, iStart As Integer) As String
        Dim sBits As String = ""
        Dim iBit As Integer = fnSamples(0.03)
        For i As Integer = 1 To 8
            sBits &= If(fnFrequency(abSamples, iStart + i * iBit + 40, iBit - 80) < 1200, "1", "0")
        Next
        Return sBits
    End Function

    ''' <summary>
    ''' Saves a picture of one colour as a PNG file.
    ''' </summary>
    Public Sub Save_Picture(sFile As String, c As Color, iWidth As Integer, iHeight As Integer)
        Using bm As New Bitmap(iWidth, iHeight)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(c)
            End Using
            bm.Save(sFile, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Answers an open-file dialog with sFile: types it into the file name box and presses Open.
    ''' </summary>
    Public Sub Choose_File(dlg As Form, sFile As String)
        Dim qControls As New Queue(Of Control)({dlg})
        Do While qControls.Count > 0
            Dim ctl As Control = qControls.Dequeue()
            For Each ctlChild As Control In ctl.Controls
                qControls.Enqueue(ctlChild)
            Next
            If TypeOf ctl Is ComboBox AndAlso CType(ctl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then ctl.Text = sFile
        Loop
        dlg.AcceptButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks a control that has no PerformClick, as the mouse does.
    ''' </summary>
    Public Sub Click(ctl As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

End Module
