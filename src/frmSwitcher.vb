' Chooses desktop or touch mode: each button sets the shared GbDesktopMode flag, shows frmTX, then
' hides this form.
Option Explicit On

Public Class frmSwitcher
    Private Sub cmdNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNormal.Click
        GbDesktopMode = True
        frmTX.Show()
        Me.Hide()
    End Sub

    Private Sub cmdTouch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTouch.Click
        GbDesktopMode = False
        frmTX.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Needed because picking a mode only hides this form.
    ''' </summary>
    Public Sub Quit_App()
        frmTX.Close()
        Me.Close()
    End Sub

End Class
