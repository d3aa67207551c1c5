Imports AForge.Video.DirectShow

''' <summary>
''' Finds the DirectShow video input devices through AForge, keeps them in the shared videoDevices
''' collection and appends each device name to GsCameraList. Initialise_Aforge_Video fills the name
''' list first, then enumerates the devices again and replaces the collection.
''' </summary>
Module modCameras

    Public videoDevices As FilterInfoCollection

#Region "Get Image Capture (Webcam) Device List"

    Public Sub Get_Image_Device_List()

        Try
            videoDevices = New AForge.Video.DirectShow.FilterInfoCollection(AForge.Video.DirectShow.FilterCategory.VideoInputDevice)
            ' check the results
            Dim iCount As Integer = videoDevices.Count
            If iCount > 0 Then
                For i As Integer = 0 To iCount - 1
                    ' GsCameraList is not cleared here, so a name's position equals its index in
                    ' videoDevices only when the list was empty before the call.
                    GsCameraList.Add(videoDevices(i).Name)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Error retrieving list of image capture (webcam) devices.")
        End Try

    End Sub

#End Region

#Region "Initialise Aforge Video from DirectShow"

    Public Sub Initialise_Aforge_Video()

        Get_Image_Device_List()

        videoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)

    End Sub

#End Region

End Module
