' Stand-in for the AForge.NET webcam classes (AForge.Video, AForge.Video.DirectShow and
' AForge.Controls), which no package registry here serves; DirectShow cameras are devices.
' Each picture file (png, jpg, bmp) in the folder named by WEBCAMTX_CAMERA_DIR is one camera,
' which sends that picture as its frames. With the variable unset there are no cameras.

Imports System.IO
Imports System.Threading

Namespace AForge.Video

    Public Class NewFrameEventArgs
        Inherits EventArgs

        Public ReadOnly Property Frame As Bitmap

        Public Sub New(frame As Bitmap)
            Me.Frame = frame
        End Sub
    End Class

    Public Delegate Sub NewFrameEventHandler(sender As Object, eventArgs As NewFrameEventArgs)

    Public Interface IVideoSource
        Event NewFrame As NewFrameEventHandler
        Sub Start()
        Sub SignalToStop()
        Sub WaitForStop()
    End Interface

End Namespace

Namespace AForge.Video.DirectShow

    Public Class FilterCategory
        ''' <summary>
        ''' Guid.Empty in this stub, and FilterInfoCollection never reads the category it is given.
        ''' In AForge this field holds the DirectShow video input device category GUID, and the
        ''' collection lists only the devices of the category passed in.
        ''' </summary>
        Public Shared ReadOnly VideoInputDevice As Guid = Guid.Empty
    End Class

    Public Class FilterInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property MonikerString As String

        Public Sub New(name As String, monikerString As String)
            Me.Name = name
            Me.MonikerString = monikerString
        End Sub
    End Class

    ''' <summary>
    ''' One camera per picture file in WEBCAMTX_CAMERA_DIR, in name order; the moniker is the path.
    ''' </summary>
    Public Class FilterInfoCollection
        Inherits List(Of FilterInfo)

        Public Sub New(category As Guid)
            Dim sDir As String = Environment.GetEnvironmentVariable("WEBCAMTX_CAMERA_DIR")
            If String.IsNullOrEmpty(sDir) OrElse Not Directory.Exists(sDir) Then Exit Sub
            Dim sFiles As New List(Of String)(Directory.GetFiles(sDir))
            sFiles.Sort(StringComparer.Ordinal)
            For Each sFile As String In sFiles
                Select Case Path.GetExtension(sFile).ToLowerInvariant()
                    Case ".png", ".jpg", ".jpeg", ".bmp"
                        Add(New FilterInfo(Path.GetFileNameWithoutExtension(sFile), sFile))
                End Select
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Sends the camera's picture as a new frame DesiredFrameRate times a second on its own thread.
    ''' </summary>
    Public Class VideoCaptureDevice
        Implements AForge.Video.IVideoSource

        Public Event NewFrame As AForge.Video.NewFrameEventHandler Implements AForge.Video.IVideoSource.NewFrame

        Public Property DesiredFrameRate As Integer = 30
        Public Property DesiredFrameSize As Size = Size.Empty

        Private ReadOnly sPath As String
        Private thCapture As Thread
        Private ReadOnly evStop As New ManualResetEvent(False)

        Public Sub New(deviceMoniker As String)
            If Not File.Exists(deviceMoniker) Then Throw New ArgumentException("No video device " & deviceMoniker)
            sPath = deviceMoniker
        End Sub

        Public Sub Start() Implements AForge.Video.IVideoSource.Start
            If thCapture IsNot Nothing AndAlso thCapture.IsAlive Then Exit Sub
            evStop.Reset()
            thCapture = New Thread(AddressOf Capture_Frames)
            thCapture.IsBackground = True
            thCapture.Start()
        End Sub

        Public Sub SignalToStop() Implements AForge.Video.IVideoSource.SignalToStop
            evStop.Set()
        End Sub

        Public Sub WaitForStop() Implements AForge.Video.IVideoSource.WaitForStop
            If thCapture IsNot Nothing Then thCapture.Join()
        End Sub

        Private Sub Capture_Frames()
            Dim bmPicture As Bitmap
            Using bmFile As New Bitmap(sPath)
                If DesiredFrameSize.IsEmpty Then
                    bmPicture = New Bitmap(bmFile)
                Else
                    bmPicture = New Bitmap(bmFile, DesiredFrameSize)
                End If
            End Using
            Dim iInterval As Integer = 1000 \ Math.Max(1, DesiredFrameRate)
            Using bmPicture
                Do
                    Using bmFrame As New Bitmap(bmPicture)
                        RaiseEvent NewFrame(Me, New AForge.Video.NewFrameEventArgs(bmFrame))
                    End Using
                Loop Until evStop.WaitOne(iInterval)
            End Using
        End Sub
    End Class

End Namespace

Namespace AForge.Controls

    ''' <summary>
    ''' Shows the frames of its video source, stretched to the control.
    ''' </summary>
    Public Class VideoSourcePlayer
        Inherits Control

        Private vsSource As AForge.Video.IVideoSource
        Private bmCurrent As Bitmap
        Private ReadOnly oLock As New Object

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        End Sub

        Public Property VideoSource As AForge.Video.IVideoSource
            Get
                Return vsSource
            End Get
            Set(value As AForge.Video.IVideoSource)
                If vsSource IsNot Nothing Then RemoveHandler vsSource.NewFrame, AddressOf Video_NewFrame
                vsSource = value
                SyncLock oLock
                    bmCurrent = Nothing
                End SyncLock
                If vsSource IsNot Nothing Then AddHandler vsSource.NewFrame, AddressOf Video_NewFrame
            End Set
        End Property

        Public Sub Start()
            If vsSource IsNot Nothing Then vsSource.Start()
        End Sub

        Public Sub SignalToStop()
            If vsSource IsNot Nothing Then vsSource.SignalToStop()
        End Sub

        Public Sub WaitForStop()
            If vsSource IsNot Nothing Then vsSource.WaitForStop()
        End Sub

        ''' <summary>
        ''' A copy of the last frame received, or Nothing before the first one.
        ''' </summary>
        Public Function GetCurrentVideoFrame() As Bitmap
            SyncLock oLock
                If bmCurrent Is Nothing Then Return Nothing
                Return New Bitmap(bmCurrent)
            End SyncLock
        End Function

        Private Sub Video_NewFrame(sender As Object, e As AForge.Video.NewFrameEventArgs)
            SyncLock oLock
                bmCurrent = New Bitmap(e.Frame)
            End SyncLock
            Try
                If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Invalidate))
            Catch ex As InvalidOperationException
                ' The window closed while the frame arrived.
            End Try
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SyncLock oLock
                If bmCurrent Is Nothing Then
                    e.Graphics.Clear(Color.Black)
                Else
                    e.Graphics.DrawImage(bmCurrent, ClientRectangle)
                End If
            End SyncLock
        End Sub
    End Class

End Namespace
