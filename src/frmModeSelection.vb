' Lets the user pick an SSTV transmit mode by storing a numeric code in the shared GiMode
' variable. Each radio button's change handler writes its code into GiMode, retitles the group box
' and refreshes the mode label on this form. The form is placed over frmTX when it loads, and it
' closes itself when it loses focus or when Done is pressed. Every close path passes through
' FormClosing, which asks frmTX to redisplay the mode so the main window shows the final choice.
Imports Microsoft.VisualBasic.DateAndTime
Imports System
Imports System.IO.File
Imports AForge
Imports AForge.Video
Imports AForge.Video.DirectShow

Public Class frmModeSelection


    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing on Deactivate makes the form act like a drop-down: clicking anywhere outside it
    ''' dismisses it, and whatever is already in GiMode is kept.
    ''' </summary>
    Private Sub frmModeSelection_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs however the form is closed (Done, Deactivate or the close box), so frmTX refreshes its
    ''' own mode display from the current GiMode each time this form goes away.
    ''' </summary>
    Private Sub frmModeSelection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmTX.Show_Current_Mode()
    End Sub

    Private Sub frmModeSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Offsets are from frmTX's top-left corner. For example, frmTX at Left 100, Top 200 puts
        ' this form at Left 102, Top 225.
        Me.Top = frmTX.Top + 25
        Me.Left = frmTX.Left + 2
        ' Shows the mode already held in GiMode before any option is touched.
        Call Show_Current_Mode()
    End Sub

    ''' <summary>
    ''' Maps GiMode to its label text. Codes run from 0 to 12 with no case for 2, and any unmatched
    ''' value leaves lblMode showing its previous text.
    ''' </summary>
    Private Sub Show_Current_Mode()
        Select Case GiMode
            Case 0
                lblMode.Text = "8 SEC BW"
            Case 1
                lblMode.Text = "12 SEC BW"
            Case 3
                lblMode.Text = "24 SEC COL"
            Case 4
                lblMode.Text = "36 SEC COL"
            Case 5
                lblMode.Text = "72 SEC COL"
            Case 6
                lblMode.Text = "MARTIN 1"
            Case 7
                lblMode.Text = "MARTIN 2"
            Case 8
                lblMode.Text = "SCOTTIE 1"
            Case 9
                lblMode.Text = "SCOTTIE 2"
            Case 10
                lblMode.Text = "SCOTTIE DX"
            Case 11
                lblMode.Text = "PD120"
            Case 12
                lblMode.Text = "PD180"
        End Select
    End Sub


    ''' <summary>
    ''' CheckedChanged fires both when a button is selected and when it is cleared. The If guard
    ''' means only the selected button writes GiMode. For example, picking 12 SEC BW sets GiMode to
    ''' 1, and the clearing of 8 SEC BW leaves it at 1.
    ''' </summary>
    Private Sub opt8BW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt8BW.CheckedChanged
        If opt8BW.Checked = True Then GiMode = 0
        grpMode.Text = "SSTV Mode Selection : 8 SEC BW"
        Call Show_Current_Mode()
    End Sub

    Private Sub opt12BW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt12BW.CheckedChanged
        If opt12BW.Checked = True Then GiMode = 1
        grpMode.Text = "SSTV Mode Selection : 12 SEC BW"
        Call Show_Current_Mode()
    End Sub




    Private Sub opt24col_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt24col.CheckedChanged
        If opt24col.Checked = True Then GiMode = 3
        grpMode.Text = "SSTV Mode Selection : 24 SEC COL"
        Call Show_Current_Mode()
    End Sub

    Private Sub opt36col_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt36col.CheckedChanged
        If opt36col.Checked = True Then GiMode = 4
        grpMode.Text = "SSTV Mode Selection : 36 SEC COL"
        Call Show_Current_Mode()
    End Sub

    Private Sub opt72col_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt72col.CheckedChanged
        If opt72col.Checked = True Then GiMode = 5
        grpMode.Text = "SSTV Mode Selection : 72 SEC COL"
        Call Show_Current_Mode()
    End Sub

    Private Sub optM1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optM1.CheckedChanged
        If optM1.Checked = True Then GiMode = 6
        grpMode.Text = "SSTV Mode Selection : MARTIN 1"
        Call Show_Current_Mode()
    End Sub

    Private Sub optM2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optM2.CheckedChanged
        If optM2.Checked = True Then GiMode = 7
        grpMode.Text = "SSTV Mode Selection : MARTIN 2"
        Call Show_Current_Mode()
    End Sub

    Private Sub optS1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optS1.CheckedChanged
        If optS1.Checked = True Then GiMode = 8
        grpMode.Text = "SSTV Mode Selection : SCOTTIE 1"
        Call Show_Current_Mode()
    End Sub

    Private Sub optS2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optS2.CheckedChanged
        If optS2.Checked = True Then GiMode = 9
        grpMode.Text = "SSTV Mode Selection : SCOTTIE 2"
        Call Show_Current_Mode()
    End Sub

    Private Sub optSDX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSDX.CheckedChanged
        If optSDX.Checked = True Then GiMode = 10
        grpMode.Text = "SSTV Mode Selection : SCOTTIE DX"
        Call Show_Current_Mode()
    End Sub

    Private Sub optPD120_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPD120.CheckedChanged
        If optPD120.Checked = True Then GiMode = 11
        grpMode.Text = "SSTV Mode Selection : PD120"
        Call Show_Current_Mode()
    End Sub


    ''' <summary>
    ''' Follows the same pattern as the other options. Code 12 is the highest value that
    ''' Show_Current_Mode recognises.
    ''' </summary>
    Private Sub optPD180_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPD180.CheckedChanged
        If optPD180.Checked = True Then GiMode = 12
        grpMode.Text = "SSTV Mode Selection : PD180"
        Call Show_Current_Mode()
    End Sub
End Class
