''' <summary>
''' Main transmit window. The preview in pbTX is the source for every send: Gbm keeps the
''' uncaptioned base picture, and captions are redrawn onto a clone of it. A send keys PTT, picks
''' the line time and crop for GiMode, and hands the picture to the mode encoder. timerTX,
''' timerCursor and TX_Finished then end it, and the beacon path drives the same TX through timers.
''' </summary>
Public Class frmTX
    ''' <summary>
    ''' True while the webcam player has been started here; pbTX_Click only starts the camera when
    ''' it is False.
    ''' </summary>
    Dim bCameraOn As Boolean = False
    ''' <summary>
    ''' Counts timerCursor ticks since the cursor was shown. The cursor holds still until this
    ''' passes the phase delay, and TX_Finished resets it to zero.
    ''' </summary>
    Dim MiCursorTickCount As Integer
    Dim MiCursorY As Integer
    ''' <summary>
    ''' Seconds of picture sent so far, as estimated by the cursor timer. It gains 0.2 per tick once
    ''' the phase delay is over and is reset to 0 by TX_Cursor_On.
    ''' </summary>
    Dim MdElapsedTXtime As Double
    ''' <summary>
    ''' Transmit state shared by the TX button, the beacon countdown and TX. TX sends when it is
    ''' True and cancels when it is False, and TX_Finished always clears it.
    ''' </summary>
    Dim bTXON As Boolean = False
    ''' <summary>
    ''' Seconds left until the next beacon send. It starts at 10 when the beacon is switched on and
    ''' is reloaded from numBeaconInterval each time it reaches zero.
    ''' </summary>
    Dim MiBeaconCountdown As Integer

    ''' <summary>
    ''' Activated fires every time the form regains focus, so the startup timer is re-armed each
    ''' time; its tick handler switches itself off after one run.
    ''' </summary>
    Private Sub frmTX_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        timerStartup.Enabled = True ' use of a timer stops the taskbar minimising at the same time as the main form
    End Sub

    ''' <summary>
    ''' The window position is copied into the globals before Save_Settings so that it is stored
    ''' along with the other settings.
    ''' </summary>
    Private Sub frmTX_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' tidy up
        GiFormLeft = Me.Left
        GiFormTop = Me.Top
        Save_Settings()
    End Sub

    ''' <summary>
    ''' frmSwitcher, the main form, stays hidden behind this window, so its close box quits the
    ''' program as the Quit button does.
    ''' </summary>
    Private Sub frmTX_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If e.CloseReason = CloseReason.UserClosing Then frmSwitcher.Quit_App()
    End Sub

    ''' <summary>
    ''' Startup order matters: settings must be loaded before the sound device name is turned into
    ''' an ID and before the mode sets the preview offset, and the video library is initialised
    ''' before any camera can be opened.
    ''' </summary>
    Private Sub frmTX_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        GsWindowsVersion = Environment.OSVersion.ToString

        Dim sVersion As String
        sVersion = My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + My.Application.Info.Version.Build.ToString
        Me.Text = "WebcamTX(SSTV) by Alex Sample N0CALL, version " + sVersion
        ' Add greyscale to preview image
        Dim bm As New Bitmap(640, 512)
        ' A blank 640x512 canvas is filled with the greyscale pattern so the preview is never
        ' empty; it becomes the base picture only if nothing set Gbm earlier.
        pbTX.Image = fnGreyscale(bm, 512)
        If Gbm Is Nothing Then Gbm = pbTX.Image

        Load_Settings()
        ' Converts the saved device name into the ID that cmdTX_Click later tests against -2.
        GiSoundOutID = fnGet_ID_From_Device_Name(GsSoundOutName)

        Initialise_Aforge_Video()
        Show_Status()

        ' Create the cursor just once (and no more)
        Dim bmCursor As New Bitmap(640, 4)
        ' The 640x4 cursor strip is drawn once here; TX_Cursor_On and the cursor timer only move
        ' and show it afterwards.
        pbCursor.Image = fnCreate_TX_Cursor(bmCursor)

        ' The preview box is shifted up so only the rows the mode sends stay in view. -32 hides
        ' the top 32 rows of the 512-row picture for the 480-line modes, -16 hides 16 rows for PD,
        ' and 0 shows all 512 for Martin and Scottie. The mode buttons below apply the same
        ' offsets.
        Select Case GiMode
            Case 0, 1, 2, 3, 4, 5 ' monochrome
                pbTX.Top = -32
            Case 6, 7, 8, 9, 10 ' Martin and Scottie
                pbTX.Top = 0
            Case 11, 12, 13 ' PD 
                pbTX.Top = -16
        End Select

        ' Checking the box runs chkBeaconON_CheckedChanged, which starts the 10 second countdown
        ' to the first beacon send.
        If GbBeaconOnAtStartup Then chkBeaconON.Checked = True

        ' Any failure while reloading the last picture, such as a moved or unreadable file, is
        ' swallowed so startup carries on with the greyscale preview.
        Try
            ' Reload last image on start
            If GsLastImageFilename.Length > 7 Then
                ' load the last image
                If GbLoadLastImage Then
                    Dim bmOldImage As Bitmap
                    bmOldImage = fnLoad_Image(GsLastImageFilename)
                    ' The loaded picture is kept uncaptioned in Gbm and a captioned clone is
                    ' shown, so later caption changes redraw from a clean copy.
                    Gbm = bmOldImage.Clone
                    pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)
                End If
            End If
        Catch
        End Try

        ' Touchscreen Mode opens the touch panel over this window to pick the mode.
        If Not GbDesktopMode Then frmModeSelection.Show(Me)
    End Sub

    ''' <summary>
    ''' Called once GBuffer holds the encoded audio and GiOffset its last index. It optionally
    ''' degrades the samples, sizes timerTX to the audio length, starts playback on a worker thread
    ''' and starts the cursor.
    ''' </summary>
    Public Sub Start_TX()

        If frmConfig.chkNoise.Checked Then
            ' Add some noise to the image
            Dim iNoise(GiOffset) As Integer
            Dim rndNoise As New Random()
            Const iDegradeFactor As Integer = 64
            For x As Integer = 0 To GiOffset
                iNoise(x) = rndNoise.Next(iDegradeFactor)
            Next
            For x As Integer = 0 To GiOffset
                Dim dCalc As Double
                dCalc = (GBuffer(x) + iNoise(x)) / 2
                GBuffer(x) = CByte(dCalc)
            Next
        End If

        pbTXON.Image = My.Resources.ResourceManager.GetObject("txon3")
        ' How long will we be sending audio for?
        Dim dWaveOutTime As Double
        ' Time taken = w*l*1000/11025, as 1/11025 = 9.070294784580499e-5
        ' = 104247*1000*9.070294784580499e-5
        ' = 9.45549947409897 secs
        dWaveOutTime = GiOffset / GiSamplingRate * 1000

        ' Set up a timer to match the wave out duration
        timerTX.Interval = dWaveOutTime + 100
        ' timerTX runs for the audio length plus 100 ms. For GiOffset 110250 the length is
        ' 9.0703e-5 x 110250 x 1000, about 10000 ms, so the interval is about 10100 and playback
        ' should end before the timer calls TX_Finished.
        timerTX.Enabled = True

        Dim thPlay As System.Threading.Thread
        thPlay = New System.Threading.Thread(AddressOf Play_Sound_With_NAudio)
        thPlay.IsBackground = True ' needed to allow application to exit if QSY while tx in progres
        thPlay.Start()

        TX_Cursor_On()
    End Sub

    ''' <summary>
    ''' The cursor starts at the top and the elapsed time is zeroed here, so timerCursor_Tick
    ''' measures the send from this moment.
    ''' </summary>
    Private Sub TX_Cursor_On()
        pbCursor.Location = New Point(0, 0)
        pbCursor.Visible = True
        pbCursor.BringToFront()
        timerCursor.Enabled = True
        MdElapsedTXtime = 0
    End Sub

    Private Sub chkPreview_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPreview.CheckedChanged
        If chkPreview.Checked Then
            Camera_On()
        Else
            Camera_Off()
        End If
    End Sub

    ''' <summary>
    ''' Opens the camera chosen by GiCamID at a requested 640x480 and 10 frames per second, and
    ''' disables the controls that must not be used while the preview runs. Any failure, such as no
    ''' device at that index, falls back to no camera and Camera_Off.
    ''' </summary>
    Private Sub Camera_On()
        Try


            Dim videoSource As AForge.Video.DirectShow.VideoCaptureDevice
            videoSource = New AForge.Video.DirectShow.VideoCaptureDevice(videoDevices(GiCamID).MonikerString)
            vsp1.VideoSource = videoSource
            videoSource.DesiredFrameRate = 10
            videoSource.DesiredFrameSize = New Size(640, 480)
            vsp1.Start()
            vsp1.Visible = True
            cmdGrab.Enabled = True
            bCameraOn = True
            grpScales.Enabled = False
            grpTXoptions.Enabled = False
            cmd1750.Enabled = False
            cmdConfig.Enabled = False
            cmdTX.Enabled = False
        Catch ex As Exception
            MsgBox("Failed to connect to previously used webcam." & vbCrLf & vbCrLf & _
                   "Connect your camera and select it in the configuration options.", _
                   MsgBoxStyle.Information)
            lblCamera.Text = "none"
            GsCamName = "none"
            Camera_Off()
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables the controls and waits for the player to stop. WaitForStop blocks the UI thread
    ''' until the capture stops, and any error here is ignored.
    ''' </summary>
    Private Sub Camera_Off()
        Try
            grpScales.Enabled = True
            grpBeacon.Enabled = True
            grpTXoptions.Enabled = True
            ' When the box was checked, this fires chkPreview_CheckedChanged, which runs
            ' Camera_Off again before this call continues.
            chkPreview.Checked = False
            cmdGrab.Enabled = False

            bCameraOn = False
            vsp1.SignalToStop()
            vsp1.WaitForStop()
            vsp1.Visible = False
            cmd1750.Enabled = True
            cmdConfig.Enabled = True
            cmdTX.Enabled = True
        Catch
        End Try
    End Sub

    Private Sub cmdGrab_Click(sender As Object, e As System.EventArgs) Handles cmdGrab.Click
        ' Grab image and stop the camera.
        Grab_Image()
    End Sub

    ''' <summary>
    ''' The camera is only stopped when a frame was actually captured, so a failed grab leaves the
    ''' preview running for another try.
    ''' </summary>
    Private Sub Grab_Image()
        If fnGrab_Image() Then Camera_Off()
    End Sub

    ''' <summary>
    ''' Returns True when the current webcam frame became the new base picture. The frame is forced
    ''' to 640x480 and drawn 32 rows down on a 640x512 canvas, leaving the top band for the header
    ''' from fnAdd_Header. Gbm keeps that canvas and the preview gets a captioned clone.
    ''' </summary>
    Private Function fnGrab_Image() As Boolean
        Try
            ' No frame yet makes this Nothing; the size check below then throws into the Catch,
            ' which reports the player as not ready and returns False.
            Dim bm As Bitmap = vsp1.GetCurrentVideoFrame

            If bm.Width <> 640 Or bm.Height <> 480 Then
                ' Resize the bitmap to 640 x 480. 
                bm = New Bitmap(bm, New Size(640, 480))
            End If

            Dim bm512 As New Bitmap(640, 512)
            Dim g As Graphics = Graphics.FromImage(bm512)
            g.DrawImage(bm, 0, 32)
            g.Dispose()
            pbTX.Image = fnAdd_Header(bm512, "Greyscale")

            Gbm = bm512.Clone

            pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)

            Return True
        Catch
            ' In case aforge library has yet to initialise or compete the initialsation 
            ' when running the first beacon instance.
            MsgBox("Aforge Video Source Player (webcam) not ready.")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One button both starts and cancels a send: the flag flips and TX acts on its new value.
    ''' </summary>
    Private Sub cmdTX_Click(sender As System.Object, e As System.EventArgs) Handles cmdTX.Click
        If chkBeaconON.Checked Then Exit Sub ' TX button disabled when beacon ON

        bTXON = Not bTXON ' Toggle - work around for controls that point to the same click event

        ' A device ID above -2 is taken as a usable output; otherwise the flag is put back so the
        ' next press starts a send again.
        If GiSoundOutID > -2 Then
            TX()
        Else
            MsgBox("No sound output devices found.", MsgBoxStyle.Critical, "WebcamTX(SSTV) no sound devices")
            bTXON = False
        End If
    End Sub

    ' this cycles every few seconds for sound out or PTT line triggering
    Private Sub TX()
        ' When the flag is True, this locks the controls, redraws captions and keys PTT when a COM
        ' port is set. It then chooses the line time and picture size for GiMode before calling
        ' the encoder. GdLineTime must be set first so timerCursor_Tick paces the cursor for this
        ' mode.
        If bTXON Then

            grpScales.Enabled = False
            grpWebcam.Enabled = False

            cmdConfig.Enabled = False
            cmd1750.Enabled = False
            ' Avatar full size for display purposes on main GUI
            pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)

            If GsCOMptt.ToLower <> "none" Then
                PTT_On()
            End If

            ' Modes 0 to 5 send a 640x480 crop, 6 to 10 the full preview and 11 to 13 a 640x496
            ' crop. Mode 14 sends an 800x616 crop of GbmOriginal, the file as loaded, so it
            ' carries no captions.
            If GiMode = 0 Then
                GdLineTime = 0.067
                TX_BW(fnCrop_640x480(pbTX.Image))
            ElseIf GiMode = 1 Then
                GdLineTime = 0.1
                TX_BW(fnCrop_640x480(pbTX.Image))
            ElseIf GiMode = 2 Then
                GdLineTime = 0.1
                TX_Colour12(fnCrop_640x480(pbTX.Image))
            ElseIf GiMode = 3 Then
                GdLineTime = 0.2
                TX_Colour24(fnCrop_640x480(pbTX.Image))
            ElseIf GiMode = 4 Then
                GdLineTime = 0.15
                TX_Colour36(fnCrop_640x480(pbTX.Image))
            ElseIf GiMode = 5 Then
                GdLineTime = 0.3
                TX_Colour72(fnCrop_640x480(pbTX.Image))

            ElseIf GiMode = 6 Then
                GdLineTime = 0.446446
                TX_Martin(pbTX.Image, "M1")
            ElseIf GiMode = 7 Then
                GdLineTime = 0.226798
                TX_Martin(pbTX.Image, "M2")

            ElseIf GiMode = 8 Then
                GdLineTime = 0.428220
                TX_Scottie(pbTX.Image, "S1")
            ElseIf GiMode = 9 Then
                GdLineTime = 0.277692
                TX_Scottie(pbTX.Image, "S2")
            ElseIf GiMode = 10 Then
                GdLineTime = 1.0503
                TX_Scottie(pbTX.Image, "DX")

            ElseIf GiMode = 11 Then ' pb640x496
                GdLineTime = 0.50848
                TX_PD(fnCrop_640x496(pbTX.Image), "120")
            ElseIf GiMode = 12 Then
                GdLineTime = 0.75424
                TX_PD(fnCrop_640x496(pbTX.Image), "180")
            ElseIf GiMode = 13 Then
                GdLineTime = 1.0
                TX_PD(fnCrop_640x496(pbTX.Image), "240")
            ElseIf GiMode = 14 Then
                GdLineTime = 0.93728
                TX_PD(fnCrop_800x616(GbmOriginal), "290")
            End If

        Else
            ' Event for a button press to cancel an audio sound burst or cancel PTT tx lock
            NAudioWaveOut.Stop()
            ' Cancel path: stopping playback and timerTX before TX_Finished keeps the timeout from
            ' firing a second finish later.
            timerTX.Enabled = False
            TX_Finished()
        End If
    End Sub

    ''' <summary>
    ''' Common end of every send, reached from timerTX, a cancel or the beacon being switched off.
    ''' It clears the flag, releases PTT, hides the cursor and re-enables every group.
    ''' </summary>
    Private Sub TX_Finished()
        bTXON = False
        pbTXON.Image = My.Resources.ResourceManager.GetObject("standby3")
        If GsCOMptt <> "NONE" Then PTT_Off()
        pbCursor.Visible = False
        timerCursor.Enabled = False
        MiCursorTickCount = 0

        grpScales.Enabled = True
        grpWebcam.Enabled = True
        grpSSTV.Enabled = True
        grpTXoptions.Enabled = True
        grpBeacon.Enabled = True

        cmdConfig.Enabled = True
        cmd1750.Enabled = True

        Show_Status()
    End Sub

    ''' <summary>
    ''' Each mode button stores its number in GiMode, which TX, timerCursor_Tick and fnBeaconMinTime
    ''' read, and applies the preview offset for its mode group.
    ''' </summary>
    Private Sub opt8BW_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt8BW.CheckedChanged
        If opt8BW.Checked Then
            GiMode = 0
            pbTX.Top = -32
        End If
    End Sub

    Private Sub opt12BW_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt12BW.CheckedChanged
        If opt12BW.Checked Then
            GiMode = 1
            pbTX.Top = -32
        End If
    End Sub

    Private Sub opt12col_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt12col.CheckedChanged
        If opt12col.Checked Then
            GiMode = 2
            pbTX.Top = -32
        End If
    End Sub

    Private Sub opt24col_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt24col.CheckedChanged
        If opt24col.Checked Then
            GiMode = 3
            pbTX.Top = -32
        End If
    End Sub

    Private Sub opt36col_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt36col.CheckedChanged
        If opt36col.Checked Then
            GiMode = 4
            pbTX.Top = -32
        End If
    End Sub

    Private Sub opt72col_CheckedChanged(sender As Object, e As System.EventArgs) Handles opt72col.CheckedChanged
        If opt72col.Checked Then
            GiMode = 5
            pbTX.Top = -32
        End If
    End Sub

    Private Sub optMartin1_CheckedChanged(sender As Object, e As System.EventArgs) Handles optMartin1.CheckedChanged
        If optMartin1.Checked Then
            GiMode = 6
            pbTX.Top = 0
        End If
    End Sub

    Private Sub optMartin2_CheckedChanged(sender As Object, e As System.EventArgs) Handles optMartin2.CheckedChanged
        If optMartin2.Checked Then
            GiMode = 7
            pbTX.Top = 0
        End If
    End Sub

    Private Sub optScottie1_CheckedChanged(sender As Object, e As System.EventArgs) Handles optScottie1.CheckedChanged
        If optScottie1.Checked Then
            GiMode = 8
            pbTX.Top = 0
        End If
    End Sub

    Private Sub optScottie2_CheckedChanged(sender As Object, e As System.EventArgs) Handles optScottie2.CheckedChanged
        If optScottie2.Checked Then
            GiMode = 9
            pbTX.Top = 0
        End If
    End Sub

    Private Sub optScottieDX_CheckedChanged(sender As Object, e As System.EventArgs) Handles optScottieDX.CheckedChanged
        If optScottieDX.Checked Then
            GiMode = 10
            pbTX.Top = 0
        End If
    End Sub

    Private Sub optPD120_CheckedChanged(sender As Object, e As System.EventArgs) Handles optPD120.CheckedChanged
        If optPD120.Checked Then
            GiMode = 11
            pbTX.Top = -16
        End If
    End Sub

    Private Sub optPD180_CheckedChanged(sender As Object, e As System.EventArgs) Handles optPD180.CheckedChanged
        If optPD180.Checked Then
            GiMode = 12
            pbTX.Top = -16
        End If
    End Sub

    Private Sub optPD240_CheckedChanged(sender As Object, e As System.EventArgs) Handles optPD240.CheckedChanged
        If optPD240.Checked Then
            GiMode = 13
            pbTX.Top = -16
        End If
    End Sub

    ''' <summary>
    ''' Checks the mode button for GiMode (0 to 13), so its handler applies the preview offset.
    ''' Load_Settings calls this at startup, and the touch panel when it closes.
    ''' </summary>
    Public Sub Show_Current_Mode()
        Select Case GiMode
            Case 0
                opt8BW.Checked = True
            Case 1
                opt12BW.Checked = True
            Case 2
                opt12col.Checked = True
            Case 3
                opt24col.Checked = True
            Case 4
                opt36col.Checked = True
            Case 5
                opt72col.Checked = True
            Case 6
                optMartin1.Checked = True
            Case 7
                optMartin2.Checked = True
            Case 8
                optScottie1.Checked = True
            Case 9
                optScottie2.Checked = True
            Case 10
                optScottieDX.Checked = True
            Case 11
                optPD120.Checked = True
            Case 12
                optPD180.Checked = True
            Case 13
                optPD240.Checked = True
        End Select
    End Sub

    Private Sub cmbHeader_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbHeader.SelectedIndexChanged
        pbTX.Image = fnAdd_Header(pbTX.Image, cmbHeader.Text)
    End Sub

    Private Sub timerCursor_Tick(sender As System.Object, e As System.EventArgs) Handles timerCursor.Tick
        ' Move the TX cursor down screen based upon offset counter

        ' Cursor looks very similar to the MMSSTV one
        ' Colour bars sent first with no cursor when start is pressed.
        ' Tx cursor doesn't start moving for 1 second for robot 36 (and many others)
        ' as the colour code and data starts a slight pause before the actual pic gets sent.
        ' Check out the ears when it reaches 128 vertical pixels.

        ' Variables required when calculating tx cursor location ..
        Dim iLineNumber As Integer
        Dim iPixelJump As Integer
        Dim iPictureHeight As Integer
        Dim iPhaseDelay As Integer

        If GbTone1750 Then
            iPhaseDelay = 20
        Else
            iPhaseDelay = 5
        End If

        Select Case GiMode
            Case 0, 1, 2, 3 ' robot bw=480 high
                iPixelJump = 4
                iPictureHeight = 480
            Case 4, 5 '36 72 col
                iPixelJump = 2
                iPictureHeight = 480
            Case 6, 7, 8, 9, 10 ' Martin and Scottie
                iPixelJump = 2
                iPictureHeight = 512
            Case 11, 12, 13 ' pb640x496 PD
                iPixelJump = 2
                iPictureHeight = 512
        End Select

        Try
            MiCursorTickCount += 1
            ' 0.2 = the time the cursor was started, ie 0.2 seconds later
            If MiCursorTickCount > iPhaseDelay Then
                'cursor length is fixed at 1 pixel (iPixelJump)
                MdElapsedTXtime += 0.2
                iLineNumber = CInt(MdElapsedTXtime / GdLineTime)

                ' Once the cursor would pass the picture height it is left where it is; resetting
                ' the tick count only sends it back through the phase delay.
                If iLineNumber * iPixelJump < iPictureHeight Then
                    pbCursor.Location = New Point(0, iLineNumber * iPixelJump)
                Else
                    ' When tx cursor reaches bottom of the screen we will just exit
                    MiCursorTickCount = 0
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The pattern is drawn onto the current preview, and that same image becomes the base picture,
    ''' so later caption redraws start from it.
    ''' </summary>
    Private Sub cmdBars_Click(sender As Object, e As System.EventArgs) Handles cmdBars.Click
        pbTX.Image = fnColourBars(pbTX.Image, 512)
        Gbm = pbTX.Image
    End Sub

    Private Sub cmdGreyscale_Click(sender As Object, e As System.EventArgs) Handles cmdGreyscale.Click
        pbTX.Image = fnGreyscale(pbTX.Image, 512)
        Gbm = pbTX.Image
    End Sub

    ''' <summary>
    ''' A chosen file becomes the base picture, and GbmOriginal keeps a separate full copy for the
    ''' 800x616 crop used by mode 14. The file name is remembered so the next start can reload it.
    ''' </summary>
    Private Sub cmdLoad_Click(sender As System.Object, e As System.EventArgs) Handles cmdLoad.Click

        Dim fd As OpenFileDialog = New OpenFileDialog()
        Dim strFileName As String
        fd.Title = "Browse for Image Files"
        fd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        fd.Filter = "All files (*.*)|*.*"
        fd.FilterIndex = 1
        fd.RestoreDirectory = False

        If fd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            strFileName = fd.FileName

            Dim bmOldImage As Bitmap
            Try
                bmOldImage = fnLoad_Image(strFileName)
            Catch ex As Exception
                MsgBox("The file could not be loaded as a picture." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "WebcamTX(SSTV) - Load Image")
                Exit Sub
            End Try
            Gbm = bmOldImage.Clone

            ' hold a copy of a possible high res image if one is loaded
            If GbmOriginal IsNot Nothing Then GbmOriginal.Dispose()
            Using bmFile As New Bitmap(strFileName)
                GbmOriginal = New Bitmap(bmFile)
            End Using
            pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)
            GsLastImageFilename = strFileName
        End If

    End Sub

    ''' <summary>
    ''' Opens the serial port named in GsCOMptt and raises RTS to key the transmitter; on failure
    ''' the user is told why and the port is closed again.
    ''' </summary>
    Private Sub PTT_On()
        ' rts on to trigger the vox on the ftdi usb cable
        Try
            SerialPort1.PortName = GsCOMptt
            SerialPort1.Open()
            SerialPort1.RtsEnable = True

        Catch ex As Exception
            Dim sMessage As String
            sMessage = "Error opening " + GsCOMptt + " to key the PTT line."
            sMessage = sMessage & vbCrLf & vbCrLf & "Check you have selected the correct COM port and it is not in use "
            sMessage = sMessage & "by another program. Ensure MMSSTV Options > PTT > TX Exclusive lock is NOT ticked."
            MsgBox(sMessage, MsgBoxStyle.Information, "WebcamTX(SSTV) - TX PTT Error")
            PTT_Off()
        End Try
    End Sub

    ''' <summary>
    ''' Closing the port releases the line raised in PTT_On.
    ''' </summary>
    Private Sub PTT_Off()
        Try
            SerialPort1.Close()
        Catch ex As Exception
            MsgBox("An error occurred whilst releasing the PTT line.")
        End Try
    End Sub

    ''' <summary>
    ''' All three caption boxes redraw from a clone of Gbm with the state of every box, so captions
    ''' never stack, then store their own flag in a global.
    ''' </summary>
    Private Sub chkStamp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkStamp.CheckedChanged
        ' Add Date/Time to a stamp.
        pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)
        GbDateTimeStamp = chkStamp.Checked
    End Sub

    Private Sub chkLive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLive.CheckedChanged
        ' Add Live Webcam caption
        pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)
        GbLiveWebcamStamp = chkLive.Checked
    End Sub

    Private Sub chkCallsign_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCallsign.CheckedChanged
        ' Add Webcamtx(SSTV) callsign caption
        pbTX.Image = fnAdd_Text(Gbm.Clone, chkStamp.Checked, chkLive.Checked, chkCallsign.Checked)
        GbCallsignCaption = chkCallsign.Checked
    End Sub

    ''' <summary>
    ''' Runs once after activation, restoring the normal window state and switching itself off.
    ''' </summary>
    Private Sub timerStartup_Tick(sender As System.Object, e As System.EventArgs) Handles timerStartup.Tick
        ' Attempt to force the task bar icon to disappear while permanently minimising the program 
        WindowState = FormWindowState.Normal
        timerStartup.Enabled = False
    End Sub

    ''' <summary>
    ''' Clicking the preview starts the camera only when it is not already on, so repeated clicks do
    ''' not open the device twice.
    ''' </summary>
    Private Sub pbTX_Click(sender As Object, e As System.EventArgs) Handles pbTX.Click
        ' attempt to start the camera when clicking on the image box
        If bCameraOn = False Then Camera_On()
    End Sub

    ''' <summary>
    ''' A click on the live video grabs the frame and stops the player when the grab worked.
    ''' </summary>
    Private Sub vsp1_Click(sender As Object, e As System.EventArgs) Handles vsp1.Click
        ' Grab and select image
        Grab_Image()
    End Sub

    ''' <summary>
    ''' First step of a webcam beacon. The camera opens now, timerCameraInit grabs after 5000 ms,
    ''' and timerCameraOff stops the player and sends 1000 ms later, so the send starts about 6
    ''' seconds after the countdown hits zero.
    ''' </summary>
    Private Sub Grab_Image_For_Beacon()
        ' If beacon is set for live webcam gather random shots
        Camera_On()
        ' wait 5 seconds for the camera initialise ..

        timerCameraInit.Enabled = True
        ' .. then grab the image and switch the camera off one second later
    End Sub

    ''' <summary>
    ''' The timer disables itself first so the grab happens once per beacon cycle.
    ''' </summary>
    Private Sub timerCameraInit_Tick(sender As System.Object, e As System.EventArgs) Handles timerCameraInit.Tick
        timerCameraInit.Enabled = False
        Grab_Image()
        timerCameraOff.Interval = 1000
        timerCameraOff.Enabled = True
    End Sub

    ''' <summary>
    ''' Waits for the player to stop before TX so capture has ended while the send runs; bTXON was
    ''' already set by the countdown tick.
    ''' </summary>
    Private Sub timerCameraOff_Tick(sender As System.Object, e As System.EventArgs) Handles timerCameraOff.Tick
        timerCameraOff.Enabled = False
        vsp1.SignalToStop()
        vsp1.WaitForStop()
        vsp1.Visible = False
        TX()
    End Sub

    ' Beacon


    Private Sub chkBeaconON_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkBeaconON.CheckedChanged
        ' Switching on only starts a 10 second countdown, and only when the interval is at least
        ' the minimum that fnBeaconMinTime gives for the current mode. Unchecking the box in the
        ' refusal branch fires this handler again, which runs the switch-off branch and calls
        ' TX_Finished.
        If chkBeaconON.Checked Then
            MiBeaconCountdown = 10
            Dim iBeaconMin As Integer
            iBeaconMin = fnBeaconMinTime(GiMode)
            Dim iInterval As Integer
            iInterval = CInt(numBeaconInterval.Value)
            If iInterval >= iBeaconMin Then
                numBeaconInterval.Enabled = False
                timerBeaconCountdown.Enabled = True
            Else
                chkBeaconON.Checked = False
                chkBeaconON.Text = "Beacon On/Off"
                bTXON = False
                MsgBox("The beacon interval is too short for the selected SSTV mode.", _
                       MsgBoxStyle.Information, "Interval too short")
            End If

        Else
            ' Switching beacon off, so stop the timer and switch off the PTT relay etc
            cmdTX.Enabled = True ' when tx on, this turns the TX button off to prevent double clicks
            numBeaconInterval.Enabled = True
            ' Switching off also ends any send in progress, not just the countdown, by stopping
            ' playback and timerTX before TX_Finished.
            timerBeaconCountdown.Enabled = False
            chkBeaconON.Text = "Beacon On/Off"
            bTXON = False
            NAudioWaveOut.Stop()
            timerTX.Enabled = False
            TX_Finished()
        End If
    End Sub

    Private Sub chkCWID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCWID.CheckedChanged
        GbCWID = chkCWID.Checked
    End Sub

    Private Sub chkFSKID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFSKID.CheckedChanged
        GbFSKID = chkFSKID.Checked
    End Sub

    ''' <summary>
    ''' The control limits the value to 20 to 3600 seconds in steps of 10, starting at 300.
    ''' </summary>
    Private Sub numBeaconInterval_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numBeaconInterval.ValueChanged
        GiBeaconInterval = numBeaconInterval.Value
    End Sub

    ''' <summary>
    ''' Normal end of a send: fires once, 100 ms past the computed audio length.
    ''' </summary>
    Private Sub timerTX_Tick(sender As System.Object, e As System.EventArgs) Handles timerTX.Tick
        ' Reached the predefined time out to stop the TX playing as the
        ' 'playbackstopped' event in NAudio doesn't always trigger
        NAudioWaveOut.Stop()
        timerTX.Enabled = False
        TX_Finished()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the configuration window closes, so the status refresh sees the new
    ''' settings.
    ''' </summary>
    Private Sub cmdConfig_Click(sender As System.Object, e As System.EventArgs) Handles cmdConfig.Click
        frmConfig.ShowDialog()
        Show_Status()
    End Sub

    ''' <summary>
    ''' Application.Exit still raises FormClosing on this form, so the window position and settings
    ''' are saved.
    ''' </summary>
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Application.Exit()
    End Sub

    Private Sub lblCamera_Click(sender As System.Object, e As System.EventArgs) Handles lblCamera.Click
        frmConfig.ShowDialog()
        Show_Status()
    End Sub

    ''' <summary>
    ''' Sends a 3 second 1750 Hz burst with no picture. GiOffset and GdPhase are zeroed first, the
    ''' burst is generated, and the GiOffset it leaves sizes timerTX as in Start_TX. This path skips
    ''' the noise option and the cursor, and timerTX_Tick ends it with TX_Finished.
    ''' </summary>
    Private Sub cmd1750_Click(sender As System.Object, e As System.EventArgs) Handles cmd1750.Click
        grpScales.Enabled = False
        grpWebcam.Enabled = False
        grpBeacon.Enabled = False
        cmdConfig.Enabled = False
        pbTXON.Image = My.Resources.ResourceManager.GetObject("txon3")

        If GsCOMptt.ToLower <> "none" Then PTT_On()
        GiOffset = 0
        GdPhase = 0
        Send_1750Hz_Toneburst(3)
        ' How long will we be sending audio for?
        Dim dWaveOutTime As Double
        ' Time taken = w*l*1000/11025, as 1/11025 = 9.070294784580499e-5
        ' = 104247*1000*9.070294784580499e-5
        ' = 9.45549947409897 secs
        dWaveOutTime = GiOffset / GiSamplingRate * 1000

        ' Set up a timer to match the wave out duration
        timerTX.Interval = dWaveOutTime + 100
        timerTX.Enabled = True

        Dim thPlay As System.Threading.Thread
        thPlay = New System.Threading.Thread(AddressOf Play_Sound_With_NAudio)
        thPlay.IsBackground = True ' needed to allow application to exit if QSY while tx in progres
        thPlay.Start()
    End Sub

    Private Sub chk1750Hz_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk1750Hz.CheckedChanged
        GbTone1750 = chk1750Hz.Checked
    End Sub

    ''' <summary>
    ''' GbBeaconCam is True whenever the static image option is not selected.
    ''' </summary>
    Private Sub optStatic_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optStatic.CheckedChanged
        If optStatic.Checked Then
            GbBeaconCam = False
        Else
            GbBeaconCam = True
        End If
    End Sub

    ''' <summary>
    ''' Ticks once per second, showing the remaining seconds on the beacon button. At zero it
    ''' reloads the count from numBeaconInterval, sets bTXON, then either runs the webcam grab chain
    ''' or sends the current picture at once. The count keeps running during the send, so with 300
    ''' seconds a send starts every 300 ticks.
    ''' </summary>
    Private Sub timerBeaconCountdown_Tick(sender As System.Object, e As System.EventArgs) Handles timerBeaconCountdown.Tick
        ' Timer to countdown to the next beacon TX event
        ' Check for TX watchdog times too
        MiBeaconCountdown -= 1
        chkBeaconON.Text = "Beacon On/Off : " + MiBeaconCountdown.ToString
        If MiBeaconCountdown <= 0 Then
            MiBeaconCountdown = CInt(numBeaconInterval.Value)
            bTXON = True
            If optWebcam.Checked Then
                ' Gather images from the webcam unless it is already in use
                Grab_Image_For_Beacon()
            Else
                ' Transmit the same image,
                TX()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the choice that frmTX_Shown reads to switch the beacon on at startup.
    ''' </summary>
    Private Sub chkBeaconOnAtStartup_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBeaconOnAtStartup.CheckedChanged
        If chkBeaconOnAtStartup.Checked Then
            GbBeaconOnAtStartup = True
        Else
            GbBeaconOnAtStartup = False
        End If
    End Sub
End Class
