' Runs in one of two modes chosen by MDHouseBasic.QR_HANDLER_BIT: when false the form only shows a
' QR code built from the stored HouseBasicTransferDevice setting; when true the user picks a
' camera and each frame is shown and decoded. Decoded text containing "HouseBasic" is saved to
' that setting and sets QR_DETECED, which Timer1 polls to close the form.
Imports AForge.Video
Imports AForge.Video.DirectShow
Public Class QR_CODE_HANDLER
    Dim CAMERA As New VideoCaptureDevice
    Dim reader As New ZXing.BarcodeReader

    Dim bmp As Bitmap
    Dim result As String

    ''' <summary>
    ''' Set on the camera thread in Captured and read by Timer1 on the UI thread; once True it stays
    ''' True until Load resets it.
    ''' </summary>
    Dim QR_DETECED As Boolean = False

    Private Sub Captured(ByVal sender As Object, ByVal eventArgs As NewFrameEventArgs)
        Dim oldBmp As Bitmap = bmp
        bmp = CType(eventArgs.Frame.Clone, Bitmap)
        If oldBmp IsNot Nothing Then oldBmp.Dispose()
        ' A separate clone goes to the PictureBox because the UI disposes the image it replaces,
        ' which would otherwise dispose the bitmap being decoded.
        Dim frame As Bitmap = CType(eventArgs.Frame.Clone, Bitmap)
        Me.BeginInvoke(Sub()
                           Dim oldImage As Image = PictureBox1.Image
                           PictureBox1.Image = frame
                           If oldImage IsNot Nothing Then oldImage.Dispose()
                       End Sub)
        Try
            ' When no code is found, Decode returns Nothing, so ToString throws and result becomes
            ' Nothing, which InStr treats as no match.
            result = reader.Decode(bmp).ToString().Trim
        Catch ex As Exception
            result = Nothing
        End Try
        If InStr(1, result, "HouseBasic") > 0 Then
            My.Settings.HouseBasicTransferDevice = result
            My.Settings.Save()
            QR_DETECED = True
        ElseIf Not QR_DETECED Then
            ' Stored only in memory here; Save is not called. A code already found stays.
            My.Settings.HouseBasicTransferDevice = "NOT_CORRECT_CODE"
        End If

    End Sub

    Private Sub QR_CODE_HANDLER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not MDHouseBasic.QR_HANDLER_BIT Then
            Me.Text = "Scannen Sie den QR-Code mit der HouseBasic-App um die Liste zu übertragen"
            Me.Refresh()
            PictureBox1.Image = MDHouseBasic.CreateQRCode(My.Settings.HouseBasicTransferDevice, PictureBox1.Size)
        Else
            Me.Text = "Halten Sie den QR-Code der HouseBasic-App vor die Kamera"
            Me.Refresh()
            Dim device As VideoCaptureDeviceForm = New VideoCaptureDeviceForm
            If device.ShowDialog() = Windows.Forms.DialogResult.OK Then
                QR_DETECED = False
                CAMERA = device.VideoDevice
                AddHandler CAMERA.NewFrame, New NewFrameEventHandler(AddressOf Captured)
                CAMERA.Start()
            Else
                Me.Close()
            End If
        End If

    End Sub

    Private Sub QR_CODE_HANDLER_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only the camera mode starts CAMERA, so only that mode stops it.
        If MDHouseBasic.QR_HANDLER_BIT And CAMERA.IsRunning Then
            CAMERA.Stop()
        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If QR_DETECED Then
            Me.Close()
        End If

    End Sub
End Class
