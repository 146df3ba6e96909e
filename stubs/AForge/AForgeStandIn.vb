Imports System.Drawing
Imports System.IO
Imports System.Threading

' Stand-in for the webcam and its AForge.Video / AForge.Video.DirectShow libraries (a host, not
' part of the program; the registry serves no AForge), compiled into the program with only the
' members the program uses. The camera "sees" the image file named by the environment variable
' ZALRIVIK_CAMERA_IMAGE: while it runs, it delivers that file as a new frame every 100 ms. Without
' the file there is no camera (the device dialog answers Cancel, no video input is listed).
Namespace Global.AForge.Video

    Public Class NewFrameEventArgs
        Inherits EventArgs
        Public ReadOnly Property Frame As Bitmap

        Public Sub New(frame As Bitmap)
            Me.Frame = frame
        End Sub
    End Class

    Public Delegate Sub NewFrameEventHandler(sender As Object, eventArgs As NewFrameEventArgs)
End Namespace

Namespace Global.AForge.Video.DirectShow

    Friend Module Camera
        ''' <summary>The image the camera sees, Nothing when there is none.</summary>
        Public Function ImagePath() As String
            Dim p As String = Environment.GetEnvironmentVariable("ZALRIVIK_CAMERA_IMAGE")
            If p <> "" AndAlso File.Exists(p) Then Return p
            Return Nothing
        End Function
    End Module

    Public Class VideoCaptureDevice
        Public Event NewFrame As AForge.Video.NewFrameEventHandler
        Private worker As Thread
        Private stopping As Boolean

        Public Sub New()
        End Sub

        Public Sub New(deviceMoniker As String)
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return worker IsNot Nothing AndAlso worker.IsAlive
            End Get
        End Property

        Public Sub Start()
            If IsRunning Then Return
            stopping = False
            worker = New Thread(AddressOf Run) With {.IsBackground = True}
            worker.Start()
        End Sub

        Public Sub [Stop]()
            stopping = True
            If worker IsNot Nothing AndAlso Thread.CurrentThread IsNot worker Then worker.Join(2000)
        End Sub

        Private Sub Run()
            Do Until stopping
                Dim p As String = ImagePath()
                If p IsNot Nothing Then
                    Using frame As New Bitmap(p)
                        RaiseEvent NewFrame(Me, New AForge.Video.NewFrameEventArgs(frame))
                    End Using
                End If
                Thread.Sleep(100)
            Loop
        End Sub
    End Class

    ''' <summary>The device choice dialog: OK with the one camera when it has an image.</summary>
    Public Class VideoCaptureDeviceForm
        Public ReadOnly Property VideoDevice As VideoCaptureDevice

        Public Function ShowDialog() As System.Windows.Forms.DialogResult
            If ImagePath() Is Nothing Then Return System.Windows.Forms.DialogResult.Cancel
            _VideoDevice = New VideoCaptureDevice("stand-in")
            Return System.Windows.Forms.DialogResult.OK
        End Function
    End Class

    Public Enum FilterCategory
        VideoInputDevice
    End Enum

    ''' <summary>The video inputs: the stand-in camera when it has an image.</summary>
    Public Class FilterInfoCollection
        Public ReadOnly Property Count As Integer

        Public Sub New(category As FilterCategory)
            Count = If(ImagePath() Is Nothing, 0, 1)
        End Sub
    End Class
End Namespace

' The namespace AForge itself, imported by SMART_S.SlotData.vb.
Namespace Global.AForge
End Namespace
