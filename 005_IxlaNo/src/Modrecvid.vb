' Checks whether a webcam actually delivers frames. It finds the video input devices, starts the
' first one, waits two seconds, and treats the camera as on only if the frame handler stored a
' bitmap in the shared field. The three module fields link the device list, the running device and
' the latest frame across these routines. The check only runs when gblnimgcast is set; otherwise,
' and when no device exists, it reports True.
Imports Accord.Video

Module Modrecvid
    Dim videobitmap As Bitmap
    Dim Final_Video As Accord.Video.DirectShow.VideoCaptureDevice = Nothing
    Dim VideoCapture_Devices As Accord.Video.DirectShow.FilterInfoCollection

    Function check_webcamera_ison() As Boolean
        Dim blnchk As Boolean = True
        ' With the flag off, or no device found, the result stays True, so a missing webcam does
        ' not count as a failure here.
        If gblnimgcast Then
            If initialize_videodevice() Then
                start_video()
                Try
                    ' A Nothing bitmap means no frame arrived during the two-second wait in
                    ' start_video, so the camera is reported as off.
                    If videobitmap Is Nothing Then
                        blnchk = False
                        stop_camera()
                        Exit Function
                    End If
                    blnchk = True
                    stop_camera()

                    RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
                    Final_Video.Stop()
                    videobitmap.Dispose()
                    videobitmap = Nothing
                Catch ex As Exception
                End Try
            Else
                blnchk = True
            End If
        Else
            blnchk = True
        End If
        Return blnchk
    End Function
    Private Sub stop_camera()
        ' Stops and unsubscribes only a device that is still running; the last frame is disposed
        ' but the field is not cleared.
        If Not (Final_Video Is Nothing) Then
            If Final_Video.IsRunning() Then
                Final_Video.Stop()
                If Not videobitmap Is Nothing Then
                    videobitmap.Dispose()
                End If
                Final_Video.SignalToStop()
                RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
            End If
        End If
    End Sub
    Private Sub start_video()
        ' Always opens the first enumerated device; initialize_videodevice must run first so the
        ' collection is filled and non-empty.
        Final_Video = New Accord.Video.DirectShow.VideoCaptureDevice(VideoCapture_Devices.Item(0).MonikerString)
        ' Removing before adding keeps the handler attached once, even when this runs repeatedly.
        RemoveHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
        AddHandler Final_Video.NewFrame, New NewFrameEventHandler(AddressOf Final_Video_NewFrame)
        Final_Video.Start()
        ' Blocks the caller so that frames can arrive before videobitmap is checked.
        System.Threading.Thread.Sleep(2000)
    End Sub
    Private Sub Final_Video_NewFrame(sender As Object, eventArgs As Accord.Video.NewFrameEventArgs)
        Try
            ' A copy of the frame is kept because the event's frame belongs to the device. The old
            ' copy is disposed only after the field points to the new one.
            Dim previous As Bitmap = videobitmap
            videobitmap = DirectCast(eventArgs.Frame.Clone(), Bitmap)
            If previous IsNot Nothing Then
                previous.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Function initialize_videodevice() As Boolean
        Dim strarr(0) As String
        VideoCapture_Devices = New Accord.Video.DirectShow.FilterInfoCollection(Accord.Video.DirectShow.FilterCategory.VideoInputDevice)
        For Each device As Accord.Video.DirectShow.FilterInfo In VideoCapture_Devices
            strarr(UBound(strarr)) = device.Name
            ReDim Preserve strarr(UBound(strarr) + 1)
        Next
        ' The result depends only on how many video input devices were found.
        Dim count As Integer = VideoCapture_Devices.Count
        If count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
