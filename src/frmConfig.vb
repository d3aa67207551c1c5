''' <summary>
''' Configuration dialog for the sound output device, the PTT COM port, the webcam, the callsign, the
''' last-image option and the caption font and colours. It opens showing the globals, OK copies the
''' choices back into them, and any other close leaves them as they were. Save_Settings stores them
''' at exit. chkNoise is not saved: Start_TX reads it directly.
''' </summary>
Public Class frmConfig
    Dim MfCaptionFont As Font
    Dim McTextColour As Color
    Dim McOutlineColour As Color
    Dim MbNoise As Boolean

    ''' <summary>
    ''' A dialog shown again keeps its controls, so the current values are read in each time it
    ''' becomes visible.
    ''' </summary>
    Private Sub frmConfig_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub

        Fill_Device_Lists(GsSoundOutName, GsCamName)
        cmbCOM.Items.Clear()
        cmbCOM.Items.Add("NONE")
        cmbCOM.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        cmbCOM.Text = GsCOMptt
        txtCallsign.Text = GsMyCall
        chkLoadLastImage.Checked = GbLoadLastImage
        MfCaptionFont = Gfont
        McTextColour = GtextColour
        McOutlineColour = GoutlineColour
        Show_Caption_Style()
        MbNoise = chkNoise.Checked
    End Sub

    ''' <summary>
    ''' GsCameraList is cleared first, so a camera's position in the list, less the leading "none",
    ''' is its index in videoDevices.
    ''' </summary>
    Private Sub Fill_Device_Lists(sSound As String, sCamera As String)
        Get_Sound_Device_List()
        cmbSound.Items.Clear()
        cmbSound.Items.AddRange(GsSoundList.ToArray)
        cmbSound.SelectedIndex = cmbSound.Items.IndexOf(sSound)

        GsCameraList.Clear()
        Get_Image_Device_List()
        cmbCamera.Items.Clear()
        cmbCamera.Items.Add("none")
        cmbCamera.Items.AddRange(GsCameraList.ToArray)
        cmbCamera.SelectedIndex = Math.Max(0, cmbCamera.Items.IndexOf(sCamera))
    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        Fill_Device_Lists(cmbSound.Text, cmbCamera.Text)
    End Sub

    Private Sub Show_Caption_Style()
        lblCaption.Text = MfCaptionFont.Name & ", " & MfCaptionFont.SizeInPoints & " pt, " & MfCaptionFont.Style.ToString
        lblCaption.ForeColor = McTextColour
        lblCaption.BackColor = McOutlineColour
    End Sub

    Private Sub cmdFont_Click(sender As System.Object, e As System.EventArgs) Handles cmdFont.Click
        FontDialog1.Font = MfCaptionFont
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            MfCaptionFont = FontDialog1.Font
            Show_Caption_Style()
        End If
    End Sub

    Private Sub cmdTextColour_Click(sender As System.Object, e As System.EventArgs) Handles cmdTextColour.Click
        McTextColour = fnChoose_Colour(McTextColour)
        Show_Caption_Style()
    End Sub

    Private Sub cmdOutlineColour_Click(sender As System.Object, e As System.EventArgs) Handles cmdOutlineColour.Click
        McOutlineColour = fnChoose_Colour(McOutlineColour)
        Show_Caption_Style()
    End Sub

    Private Function fnChoose_Colour(c As Color) As Color
        ColorDialog1.Color = c
        If ColorDialog1.ShowDialog() = DialogResult.OK Then c = ColorDialog1.Color
        Return c
    End Function

    ''' <summary>
    ''' Applies every choice; the sound device only when one is chosen, as its ID comes from the
    ''' name. The preview's captions are redrawn with the new callsign, font and colours.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        If cmbSound.SelectedIndex >= 0 Then
            GsSoundOutName = cmbSound.Text
            GiSoundOutID = fnGet_ID_From_Device_Name(GsSoundOutName)
        End If
        GsCOMptt = cmbCOM.Text
        GsCamName = cmbCamera.Text
        GiCamID = cmbCamera.SelectedIndex - 1
        frmTX.lblCamera.Text = GsCamName
        GsMyCall = txtCallsign.Text
        GbLoadLastImage = chkLoadLastImage.Checked
        Gfont = MfCaptionFont
        GtextColour = McTextColour
        GoutlineColour = McOutlineColour
        frmTX.pbTX.Image = fnAdd_Text(Gbm.Clone, frmTX.chkStamp.Checked, frmTX.chkLive.Checked, frmTX.chkCallsign.Checked)
        Me.Close()
    End Sub

    Private Sub frmConfig_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DialogResult <> DialogResult.OK Then chkNoise.Checked = MbNoise
    End Sub

End Class
