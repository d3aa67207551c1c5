''' <summary>
''' Load_Settings copies the stored My.Settings values into the program's shared globals, then
''' pushes those globals into frmTX's controls and window position. It checks one mode option button
''' by the stored index, 0 to 12, in order from opt8BW to optPD180; any other value checks none.
''' Save_Settings writes the globals back and calls Save so they persist between runs. Load_Settings
''' has to run before other code reads these globals. Setting numClock or numBeaconInterval throws
''' if the stored value lies outside that control's Minimum to Maximum range.
''' </summary>
Module modSettings
    Public Sub Load_Settings()
        With My.Settings
            GiTXdeviceID = .SoundOutID
            GsTXdeviceName = .SoundOutName
            GdClockFrequency = .Clock
            GiMode = .Mode
            GsCOMptt = .COM       'current COM port
            GsMyCall = .Callsign
            GbCWID = .CWID
            GbFSKID = .FSKID
            GbDateTimeStamp = .DateTimeStamp
            GbLiveWebcamStamp = .LiveWebcamStamp
            GbCallsignCaption = .CallsignCaption
            GiBeaconInterval = .BeaconInterval
            GiFormTop = .FormTop
            GiFormLeft = .FormLeft
        End With
        frmTX.cmbComPort.Text = GsCOMptt  'set COM list selection to last COM port
        frmTX.cmbSoundOut.Text = GsTXdeviceName 'set current sound card as selected
        frmTX.numClock.Value = GdClockFrequency   'set clock
        frmTX.txtCallsign.Text = GsMyCall
        frmTX.chkCWID.Checked() = GbCWID
        frmTX.chkFSKID.Checked() = GbFSKID
        frmTX.chkStamp.Checked() = GbDateTimeStamp
        frmTX.chkLive.Checked = GbLiveWebcamStamp
        frmTX.chkCallsign.Checked() = GbCallsignCaption
        frmTX.numBeaconInterval.Value = GiBeaconInterval
        frmTX.Left = GiFormLeft
        frmTX.Top = GiFormTop

        Select Case GiMode
            'set Mode to last used
            Case 0 : frmTX.opt8BW.Checked = True
            Case 1 : frmTX.opt12BW.Checked = True
            Case 2 : frmTX.opt12col.Checked = True
            Case 3 : frmTX.opt24col.Checked = True
            Case 4 : frmTX.opt36col.Checked = True
            Case 5 : frmTX.opt72col.Checked = True
            Case 6 : frmTX.optMartin1.Checked = True
            Case 7 : frmTX.optMartin2.Checked = True
            Case 8 : frmTX.optScottie1.Checked = True
            Case 9 : frmTX.optScottie2.Checked = True
            Case 10 : frmTX.optScottieDX.Checked = True
            Case 11 : frmTX.optPD120.Checked = True
            Case 12 : frmTX.optPD180.Checked = True
        End Select
    End Sub

    Public Sub Save_Settings()
        With My.Settings
            .COM = GsCOMptt
            .SoundOutName = GsTXdeviceName
            .Clock = GdClockFrequency
            .Mode = GiMode
            .Callsign = GsMyCall
            .CWID = GbCWID
            .FSKID = GbFSKID
            .BeaconInterval = GiBeaconInterval
            .DateTimeStamp = GbDateTimeStamp
            .LiveWebcamStamp = GbLiveWebcamStamp
            .CallsignCaption = GbCallsignCaption
            .FormLeft = GiFormLeft
            .FormTop = GiFormTop
            .Save()
        End With
    End Sub

End Module
