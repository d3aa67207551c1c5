Module modSettings

    ''' <summary>
    ''' Copies every stored setting into the shared globals first, then mirrors them onto frmTX
    ''' controls. The form code below reads only the globals, not My.Settings, so this order is
    ''' required.
    ''' </summary>
    Public Sub Load_Settings()
        With My.Settings

            GsSoundOutName = .SoundOutName
            GdClockFrequency = .Clock
            GiMode = .Mode
            GsCOMptt = .COM
            GsMyCall = .Callsign
            GbCWID = .CWID
            GbFSKID = .FSKID
            GbDateTimeStamp = .DateTimeStamp
            GbLiveWebcamStamp = .LiveWebcamStamp
            GbCallsignCaption = .CallsignCaption
            GiBeaconInterval = .BeaconInterval
            GbBeaconCam = .BeaconCam
            GsCamName = .CamName
            GiCamID = .CamID
            GiFormTop = .FormTop
            GiFormLeft = .FormLeft
            GtextColour = .textColour
            GoutlineColour = .outlineColour
            Gfont = .CaptionFont
            GbTone1750 = .Tone1750
            GbBeaconOnAtStartup = .BeaconOnAtStartup
            GsLastImageFilename = .LastImageFilename
            GbLoadLastImage = .LoadLastImage

        End With

        frmTX.chkCWID.Checked = GbCWID
        frmTX.chkFSKID.Checked = GbFSKID
        frmTX.chkStamp.Checked = GbDateTimeStamp
        frmTX.chkLive.Checked = GbLiveWebcamStamp
        frmTX.chkCallsign.Checked = GbCallsignCaption
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored interval lies
        ' outside the control's Minimum to Maximum range.
        frmTX.numBeaconInterval.Value = GiBeaconInterval
        frmTX.chk1750Hz.Checked = GbTone1750
        frmTX.Left = GiFormLeft
        frmTX.Top = GiFormTop
        frmTX.lblCamera.Text = GsCamName
        frmTX.chkBeaconOnAtStartup.Checked = GbBeaconOnAtStartup

        ' Both option buttons are set explicitly, so the form matches GbBeaconCam whichever way it
        ' is stored.
        If GbBeaconCam = True Then
            frmTX.optWebcam.Checked = True
            frmTX.optStatic.Checked = False
        Else
            frmTX.optWebcam.Checked = False
            frmTX.optStatic.Checked = True
        End If

        ' Mode numbers 0 to 13 each select one option button. Any other stored value leaves all
        ' mode buttons as they were.
        frmTX.Show_Current_Mode()

        ' "none" marks that no camera is chosen, so only a real name triggers the device lookup,
        ' and that lookup may reset the name back to "none".
        If GsCamName <> "none" Then
            Get_Chosen_Camera_Device_ID()
        End If

    End Sub

    ''' <summary>
    ''' Writes the globals back to My.Settings and persists them with Save. Nothing here reads the
    ''' form, so callers must copy control values into the globals beforehand.
    ''' </summary>
    Public Sub Save_Settings()
        With My.Settings

            .COM = GsCOMptt
            .SoundOutName = GsSoundOutName
            .Clock = GdClockFrequency
            .Mode = GiMode
            .Callsign = GsMyCall
            .CWID = GbCWID
            .FSKID = GbFSKID
            .BeaconInterval = GiBeaconInterval
            .BeaconCam = GbBeaconCam
            .DateTimeStamp = GbDateTimeStamp
            .LiveWebcamStamp = GbLiveWebcamStamp
            .CallsignCaption = GbCallsignCaption
            .Tone1750 = GbTone1750
            .CamName = GsCamName
            .CamID = GiCamID
            .FormLeft = GiFormLeft
            .FormTop = GiFormTop
            .CaptionFont = Gfont
            .outlineColour = GoutlineColour
            .textColour = GtextColour
            .BeaconOnAtStartup = GbBeaconOnAtStartup
            .LastImageFilename = GsLastImageFilename
            .LoadLastImage = GbLoadLastImage
            .Save()

        End With
    End Sub

    ''' <summary>
    ''' Rebuilds GsCameraList and turns the saved camera name into its index there, stored in
    ''' GiCamID. The loop does not stop at the first match, so if two devices share the name the
    ''' later index wins. With no match the user is warned and the camera is cleared to "none" with
    ''' GiCamID -1.
    ''' </summary>
    Public Sub Get_Chosen_Camera_Device_ID()
        'CHOSEN_CAMERA_DEVICE_ID is determined using the CAMERA_NAME

        Dim bFound As Boolean
        Dim sErr As String

        ' Must run before the search, which reads GsCameraList as this call leaves it.
        Get_Image_Device_List()

        bFound = False
        For i As Integer = 0 To GsCameraList.Count - 1
            If GsCameraList.Item(i) = GsCamName Then
                GiCamID = i
                bFound = True
            End If
        Next

        If bFound = False Then
            sErr = "Image device '" & GsCamName & "' is not available." & vbNewLine & vbNewLine
            sErr = sErr & "Please select a different device using the configuration option."
            MsgBox(sErr, MsgBoxStyle.Exclamation)
            GsCamName = "none"
            frmTX.lblCamera.Text = "none"
            GiCamID = -1
        End If

    End Sub
    ''' <summary>
    ''' Builds the status text from the globals, so it shows current values only if called after
    ''' they change.
    ''' </summary>
    Public Sub Show_Status()
        frmTX.lblStatus.Text = "Sound device : " & GsSoundOutName & " | PTT COM port : " & _
            GsCOMptt & " | Webcam : " & GsCamName & " | My callsign : " & GsMyCall
    End Sub


End Module
