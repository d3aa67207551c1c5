' Lists the DirectShow video input devices through AForge and copies each device's display name
' into the shared GsCams array, at the same index the device has in videoDevices. Any exception is
' shown in a message box and is not passed on to the caller.
Imports AForge
Imports AForge.Video
Imports AForge.Video.DirectShow

Module modCameras
    'declare here so will be GCed later
    Private cam As VideoCaptureDevice
    Public videoDevices As FilterInfoCollection

    Public Sub Get_Camera_List()
        Try
            videoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
            Dim iCount As Integer = videoDevices.Count
            ' With no devices, GsCams is left exactly as it was rather than emptied or resized.
            If iCount > 0 Then
                ReDim GsCams(0 To (iCount - 1))
                For i As Integer = 0 To (iCount - 1)
                    GsCams(i) = videoDevices.Item(i).Name
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbInformation)
        End Try
    End Sub

End Module
