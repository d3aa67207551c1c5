''' <summary>
''' What a user does with the program, run as a user runs it: through the forms, their buttons and
''' boxes.
''' </summary>
Public Class UserTests

    <Fact>
    Public Sub Start_Opens_The_Transmit_Window()
        Run(Sub()
                Start_Desktop()
                ' The start-up window is hidden once the desktop has started, so only the transmit
                ' window remains on screen.
                Assert.False(Forms.frmSwitcher.Visible)
                Dim bm As Bitmap = Forms.frmTX.pbTX.Image
                ' The start-up preview is black near its left edge and white near its right edge,
                ' on the same row y = 100.
                Assert.Equal(Color.Black.ToArgb, bm.GetPixel(20, 100).ToArgb)
                Assert.Equal(Color.White.ToArgb, bm.GetPixel(620, 100).ToArgb)
                Assert.Equal(Color.Gray.ToArgb, CType(Forms.frmTX.pbTXON.Image, Bitmap).GetPixel(90, 16).ToArgb)
                Assert.Contains("Sound device : " & sDevice, Forms.frmTX.lblStatus.Text)
                ' Activation arms the start-up timer (no window manager activates it here), whose tick
                ' switches it off again.
                Forms.frmTX.timerStartup.Enabled = True
                Assert.True(Wait_For(Function() Not Forms.frmTX.timerStartup.Enabled, 2000))
            End Sub)
    End Sub

    <Fact>
    Public Sub Touchscreen_Mode_Picks_The_Mode_On_The_Touch_Panel()
        Run(Sub()
                Forms.frmSwitcher.Show()
                ' The touch button on the start-up window opens frmModeSelection. The panel is
                ' captured in a local variable so its disposal can still be checked after the
                ' panel closes.
                Forms.frmSwitcher.cmdTouch.PerformClick()
                Dim panel As frmModeSelection = Forms.frmModeSelection
                Assert.True(Wait_For(Function() panel.Visible), "the touch panel did not open")
                Assert.Equal(-32, Forms.frmTX.pbTX.Top)
                panel.optM1.PerformClick()
                panel.cmdDone.PerformClick()
                ' Pressing cmdDone disposes the panel rather than just hiding it, so the wait
                ' checks IsDisposed.
                Assert.True(Wait_For(Function() panel.IsDisposed))
                Assert.True(Forms.frmTX.optMartin1.Checked)
                Assert.Equal(6, GiMode)
                Assert.Equal(0, Forms.frmTX.pbTX.Top)
            End Sub)
    End Sub

    <Fact>
    Public Sub Test_Pattern_Buttons_Draw_On_The_Preview()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.cmdBars.PerformClick()
                ' The colour-bars pattern puts yellow at (100, 300). Greyscale then puts RGB
                ' 34,34,34 at the same point, so each pattern redraws the whole preview.
                Assert.Equal(Color.Yellow.ToArgb, CType(Forms.frmTX.pbTX.Image, Bitmap).GetPixel(100, 300).ToArgb)
                Assert.Same(Gbm, Forms.frmTX.pbTX.Image)
                Forms.frmTX.cmdGreyscale.PerformClick()
                Assert.Equal(Color.FromArgb(34, 34, 34).ToArgb, CType(Forms.frmTX.pbTX.Image, Bitmap).GetPixel(100, 300).ToArgb)
            End Sub)
    End Sub

    <Fact>
    Public Sub Last_Image_Is_Stretched_And_Reloaded_At_Start()
        Run(Sub()
                ' The saved picture is 200 by 100 pixels, with a red left half and a blue right
                ' half. On the 640 by 512 preview, x = 150 maps to source x 150 × 200 / 640 ≈ 47,
                ' which is red. x = 490 maps to ≈ 153, which is blue.
                Dim sFile As String = Path.Combine(sCameraDir, "..", "picture.png")
                Using bm As New Bitmap(200, 100)
                    Using g As Graphics = Graphics.FromImage(bm)
                        g.Clear(Color.Red)
                        g.FillRectangle(Brushes.Blue, 100, 0, 100, 100)
                    End Using
                    bm.Save(sFile, Imaging.ImageFormat.Png)
                End Using
                ' Both settings are written before Start_Desktop, so the picture is loaded during
                ' start-up rather than by any button.
                Settings.LastImageFilename = sFile
                Settings.LoadLastImage = True
                Start_Desktop()
                Dim bmPreview As Bitmap = Forms.frmTX.pbTX.Image
                Assert.Equal(New Size(640, 512), bmPreview.Size)
                Assert.Equal(Color.Red.ToArgb, bmPreview.GetPixel(150, 256).ToArgb)
                Assert.Equal(Color.Blue.ToArgb, bmPreview.GetPixel(490, 256).ToArgb)
                ' Reloading the file also records its name in GsLastImageFilename.
                Assert.Equal(sFile, GsLastImageFilename)

                ' A file that is no picture, chosen with Load Image, is reported and changes nothing. The
                ' dialog opens in the pictures folder: here one with no pictures, as Mono's dialog can't
                ' close while it draws their thumbnails.
                Dim sText As String = Path.Combine(sSoundDir, "notes.txt")
                File.WriteAllText(sText, "no picture")
                Environment.SetEnvironmentVariable("XDG_PICTURES_DIR", sSoundDir)
                ' fnAnswer_Dialogs clicks Load Image, lets Choose_File pick the text file, and
                ' returns the titles of the dialogs it answered. Only one title comes back.
                Dim sTitles = fnAnswer_Dialogs(Sub() Forms.frmTX.cmdLoad.PerformClick(), Sub(f) Choose_File(f, sText))
                Assert.Equal({"WebcamTX(SSTV) - Load Image"}, sTitles)
                ' Both the bitmap instance and the remembered file name are unchanged after the
                ' failed load.
                Assert.Same(bmPreview, Forms.frmTX.pbTX.Image)
                Assert.Equal(sFile, GsLastImageFilename)
            End Sub)
    End Sub

    <Fact>
    Public Sub Callsign_Caption_Is_Redrawn_From_The_Base_Picture()
        Run(Sub()
                ' The caption settings are stored before start-up, so the transmit window picks
                ' them up as it opens.
                Settings.Callsign = "M0ABC"
                Settings.textColour = Color.Red
                Settings.outlineColour = Color.Lime
                Start_Desktop()
                Forms.frmTX.chkCallsign.Checked = True
                Dim bm As Bitmap = Forms.frmTX.pbTX.Image
                ' With the caption on, the preview is a different bitmap from Gbm, so the base
                ' picture keeps no caption.
                Assert.NotSame(Gbm, bm)
                ' Range(16, 90) covers rows 16 to 105, and Range(0, 300) covers columns 0 to 299.
                ' Together they sample the caption area for both the text colour and the outline
                ' colour.
                Dim iColours = Enumerable.Range(0, 300).SelectMany(Function(x) Enumerable.Range(16, 90).Select(Function(y) bm.GetPixel(x, y).ToArgb)).ToList()
                Assert.Contains(Color.Red.ToArgb, iColours)
                Assert.Contains(Color.Lime.ToArgb, iColours)
                Forms.frmTX.chkCallsign.Checked = False
                ' Unticking the caption restores pixel (20, 50) to the base picture's black, which
                ' shows the preview was redrawn from Gbm.
                Assert.Equal(Color.Black.ToArgb, CType(Forms.frmTX.pbTX.Image, Bitmap).GetPixel(20, 50).ToArgb)
                ' And is not short-circuit here, but both the saved setting and the global must be
                ' False for the assertion to pass.
                Assert.True(Settings.CallsignCaption = False And GbCallsignCaption = False)
            End Sub)
    End Sub

    <Fact>
    Public Sub Mode_Buttons_Set_The_Mode_And_Preview_Offset()
        Run(Sub()
                Start_Desktop()
                Dim optModes() As RadioButton = {Forms.frmTX.opt8BW, Forms.frmTX.opt12BW, Forms.frmTX.opt12col, Forms.frmTX.opt24col,
                    Forms.frmTX.opt36col, Forms.frmTX.opt72col, Forms.frmTX.optMartin1, Forms.frmTX.optMartin2, Forms.frmTX.optScottie1,
                    Forms.frmTX.optScottie2, Forms.frmTX.optScottieDX, Forms.frmTX.optPD120, Forms.frmTX.optPD180, Forms.frmTX.optPD240}
                ' Modes 6 to 10 (Martin and Scottie) sit at offset 0, PD modes at -16, and the
                ' rest at -32. Each offset is the expected pbTX.Top for the button at the same
                ' index.
                Dim iOffsets() As Integer = {-32, -32, -32, -32, -32, -32, 0, 0, 0, 0, 0, -16, -16, -16}
                ' The loop walks from 13 down to 0. GiMode must equal the array index, so the
                ' button order has to match the mode numbering.
                For i As Integer = 13 To 0 Step -1
                    optModes(i).PerformClick()
                    Assert.Equal(i, GiMode)
                    Assert.Equal(iOffsets(i), Forms.frmTX.pbTX.Top)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TX_Button_Sends_The_Preview_And_A_Second_Press_Cancels()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.opt36col.PerformClick()
                Forms.frmTX.cmdTX.PerformClick()
                Assert.Equal(Color.Red.ToArgb, CType(Forms.frmTX.pbTXON.Image, Bitmap).GetPixel(90, 16).ToArgb)
                Assert.True(Forms.frmTX.timerTX.Enabled)
                Assert.False(Forms.frmTX.grpScales.Enabled)
                ' Robot 36: 36 s of picture, bleeps and VIS, then a second of silence.
                Assert.InRange(fnNext_Wav().Length / 11025, 38.4, 38.6)
                Forms.frmTX.cmdTX.PerformClick()
                Assert.False(Forms.frmTX.timerTX.Enabled)
                Assert.True(Forms.frmTX.grpScales.Enabled)
                Assert.Equal(Color.Gray.ToArgb, CType(Forms.frmTX.pbTXON.Image, Bitmap).GetPixel(90, 16).ToArgb)
            End Sub)
    End Sub

    <Fact>
    Public Sub PTT_Port_That_Will_Not_Open_Is_Reported_And_The_Send_Goes_On()
        Run(Sub()
                ' The port path does not exist, so opening it for PTT fails.
                Settings.COM = "/dev/WebcamTX-no-such-port"
                Start_Desktop()
                Dim sTitles = fnAnswer_Dialogs(Sub() Forms.frmTX.cmdTX.PerformClick())
                Assert.Equal({"WebcamTX(SSTV) - TX PTT Error"}, sTitles)
                ' Even after the error dialog, the send carries on without PTT: the port stays
                ' closed, yet 8 to 11 seconds of audio are still produced.
                Assert.False(Forms.frmTX.SerialPort1.IsOpen)
                Assert.InRange(fnNext_Wav().Length / 11025, 8, 11)
            End Sub)
    End Sub

    <Fact>
    Public Sub Tone_Burst_Button_Sends_3_Seconds_Of_1750_Hz()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.cmd1750.PerformClick()
                Dim abWav() As Byte = fnNext_Wav()
                ' Three seconds of samples plus 11024 more bytes, one short of the 11025 per
                ' second used as the divisor elsewhere.
                Assert.Equal(fnSamples(3) + 11024, abWav.Length)
                ' The frequency is measured only over the first three seconds of samples, so the
                ' trailing part is excluded. A 5 Hz tolerance is allowed either side of 1750.
                Assert.InRange(fnFrequency(abWav, 0, fnSamples(3)), 1745, 1755)
                ' The beacon group is disabled after the tone-burst button is pressed.
                Assert.False(Forms.frmTX.grpBeacon.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Webcam_Preview_Grab_And_Clicks()
        Run(Sub()
                ' The file name CamA matches Settings.CamName, so this picture is what the camera
                ' delivers, as shown by the magenta at the preview centre.
                Save_Picture(Path.Combine(sCameraDir, "CamA.png"), Color.Magenta, 320, 240)
                Settings.CamName = "CamA"
                Start_Desktop()
                Forms.frmTX.chkPreview.Checked = True
                Assert.True(Forms.frmTX.vsp1.Visible)
                ' Grab is pressed only once a frame exists. Otherwise there would be nothing to
                ' grab.
                Assert.True(Wait_For(Function() Forms.frmTX.vsp1.GetCurrentVideoFrame() IsNot Nothing), "no frame")
                Forms.frmTX.cmdGrab.PerformClick()
                Assert.False(Forms.frmTX.vsp1.Visible)
                Dim bm As Bitmap = Forms.frmTX.pbTX.Image
                ' The grabbed preview keeps the black and white edges near the top rows (y = 10),
                ' with the camera's magenta in the middle.
                Assert.Equal(Color.Black.ToArgb, bm.GetPixel(20, 10).ToArgb)
                Assert.Equal(Color.White.ToArgb, bm.GetPixel(620, 10).ToArgb)
                Assert.Equal(Color.Magenta.ToArgb, bm.GetPixel(320, 256).ToArgb)

                ' A click on the preview starts the camera; Grab Image then stops it and frees the buttons.
                Forms.frmTX.cmdBars.PerformClick()
                ' Bars are drawn first so that the later magenta check proves a new grab took
                ' place.
                Click(Forms.frmTX.pbTX)
                Assert.True(Forms.frmTX.vsp1.Visible)
                Assert.True(Wait_For(Function() Forms.frmTX.vsp1.GetCurrentVideoFrame() IsNot Nothing), "no frame")
                Forms.frmTX.cmdGrab.PerformClick()
                ' After a grab started by a click on the preview, the TX button is enabled again.
                Assert.True(Forms.frmTX.cmdTX.Enabled)

                ' A click on the video grabs, and unticks the preview box.
                Forms.frmTX.cmdBars.PerformClick()
                Forms.frmTX.chkPreview.Checked = True
                Assert.True(Wait_For(Function() Forms.frmTX.vsp1.GetCurrentVideoFrame() IsNot Nothing), "no frame")
                ' Clicking the video itself grabs the frame, hides the player and unticks
                ' chkPreview, all in one step.
                Click(Forms.frmTX.vsp1)
                Assert.False(Forms.frmTX.vsp1.Visible)
                Assert.Equal(Color.Magenta.ToArgb, CType(Forms.frmTX.pbTX.Image, Bitmap).GetPixel(320, 256).ToArgb)
                Assert.False(Forms.frmTX.chkPreview.Checked)
                Assert.True(Forms.frmTX.cmdTX.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Beacon_Refuses_A_Short_Interval_And_Counts_Down_To_A_Send()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.numBeaconInterval.Value = 20
                Forms.frmTX.optMartin1.PerformClick()
                Dim sTitles = fnAnswer_Dialogs(Sub() Forms.frmTX.chkBeaconON.Checked = True)
                Assert.Equal({"Interval too short"}, sTitles)
                Assert.False(Forms.frmTX.chkBeaconON.Checked)

                Forms.frmTX.opt8BW.PerformClick()
                Forms.frmTX.chkBeaconON.Checked = True
                Assert.False(Forms.frmTX.numBeaconInterval.Enabled)
                Assert.True(Wait_For(Function() Forms.frmTX.chkBeaconON.Text = "Beacon On/Off : 9", 3000))
                Assert.InRange(fnNext_Wav().Length / 11025, 8, 11)
                Forms.frmTX.chkBeaconON.Checked = False
                Assert.True(Forms.frmTX.numBeaconInterval.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Configuration_Dialog_Applies_On_OK_Only()
        Run(Sub()
                Save_Picture(Path.Combine(sCameraDir, "CamA.png"), Color.Red, 64, 48)
                Save_Picture(Path.Combine(sCameraDir, "CamB.png"), Color.Blue, 64, 48)
                Start_Desktop()
                Forms.frmTX.chkCallsign.Checked = True
                Dim cmbCameraItems As New List(Of String)
                ' The second answerer handles the colour dialog that cmdTextColour opens.
                fnAnswer_Dialogs(Sub() Forms.frmTX.cmdConfig.PerformClick(),
                                 Sub(f)
                                     Dim dlg As frmConfig = f
                                     cmbCameraItems.AddRange(dlg.cmbCamera.Items.Cast(Of String))
                                     dlg.cmbSound.SelectedIndex = 0
                                     dlg.cmbCOM.Text = "COM7"
                                     dlg.cmbCamera.SelectedIndex = 2
                                     dlg.txtCallsign.Text = "M0XYZ"
                                     dlg.chkLoadLastImage.Checked = True
                                     ' After this answer returns, so that the timer can answer the colour dialog.
                                     dlg.BeginInvoke(New MethodInvoker(Sub()
                                                                           dlg.cmdTextColour.PerformClick()
                                                                           dlg.cmdOK.PerformClick()
                                                                       End Sub))
                                 End Sub,
                                 Sub(f)
                                     ' The colour is set on the config form's ColorDialog1, and
                                     ' the dialog is then closed with OK, so the chosen colour is
                                     ' red.
                                     Forms.frmConfig.ColorDialog1.Color = Color.Red
                                     f.DialogResult = DialogResult.OK
                                 End Sub)
                Assert.Equal({"none", "CamA", "CamB"}, cmbCameraItems)
                Assert.Equal(0, GiSoundOutID)
                Assert.Equal(1, GiCamID)
                Assert.True(GbLoadLastImage)
                Assert.Equal("CamB", Forms.frmTX.lblCamera.Text)
                Assert.Equal(Color.Red.ToArgb, GtextColour.ToArgb)
                Dim bm As Bitmap = Forms.frmTX.pbTX.Image
                ' Row 60, columns 0 to 299, must contain the new red text colour. This shows the
                ' caption was redrawn with the new colour once OK was pressed.
                Assert.Contains(Color.Red.ToArgb, Enumerable.Range(0, 300).Select(Function(x) bm.GetPixel(x, 60).ToArgb))
                Assert.Equal("Sound device : Speakers (" & sDevice & ") | PTT COM port : COM7 | Webcam : CamB | My callsign : M0XYZ", Forms.frmTX.lblStatus.Text)

                fnAnswer_Dialogs(Sub() Forms.frmTX.cmdConfig.PerformClick(),
                                 Sub(f)
                                     Dim dlg As frmConfig = f
                                     Assert.Equal("M0XYZ", dlg.txtCallsign.Text)
                                     dlg.txtCallsign.Text = "G0CAN"
                                     dlg.cmbCamera.SelectedIndex = 0
                                     dlg.cmdCancel.PerformClick()
                                 End Sub)
                Assert.Equal("M0XYZ", GsMyCall)
                Assert.Equal("CamB", GsCamName)
            End Sub)
    End Sub

    <Fact>
    Public Sub Caption_Box_Ticked_In_One_Run_Is_Ticked_In_The_Next()
        Run(Sub()
                Start_Desktop()
                Forms.frmTX.chkStamp.Checked = True
                Forms.frmTX.optScottie2.PerformClick()
                ' Closing the window must store both ticks. Settings.Reload then rereads the
                ' stored values before the second start-up.
                Forms.frmTX.Close()
                Settings.Reload()
                Start_Desktop()
                Assert.True(Forms.frmTX.chkStamp.Checked)
                Assert.True(Forms.frmTX.optScottie2.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub Close_Box_Quits_Through_The_Start_Up_Window()
        Run(Sub()
                ' The start-up window is captured before Start_Desktop hides it, so its disposal
                ' can be checked after the transmit window closes.
                Dim switcher As frmSwitcher = Forms.frmSwitcher
                Start_Desktop()
                Dim tx As frmTX = Forms.frmTX
                tx.chkLive.Checked = True
                tx.Close()
                Assert.True(tx.IsDisposed)
                Assert.True(switcher.IsDisposed)
                ' The live-stamp tick reaches the saved settings on close.
                Assert.True(Settings.LiveWebcamStamp)
            End Sub)
    End Sub

End Class
