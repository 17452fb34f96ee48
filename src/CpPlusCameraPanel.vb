' Shows live RTSP video from two channels of one camera host and turns the newest frames into
' saved files, uploads or Base64 text. StartStreams loads settings and starts one background
' thread per camera. Each thread reads frames with OpenCvSharp, keeps a clone as that camera's
' latest frame under latestFrameLock, and posts copies to the panel's picture box and to an
' optional external preview box on the UI thread. StopStreams sets the stop flag, waits briefly
' for the threads, then clears the boxes and cached frames. Snapshot methods read the cached
' frames or the picture boxes; the two upload and Base64 methods try the cached frame first.
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports OpenCvSharp
Imports OpenCvSharp.Extensions

Public Class CpPlusCameraPanel
    Inherits UserControl

    Private ReadOnly titleLabel As New Label()
    Private ReadOnly statusLabel As New Label()
    Private ReadOnly picCamera1 As New PictureBox()
    Private ReadOnly picCamera2 As New PictureBox()
    Private ReadOnly btnStart As New Button()
    Private ReadOnly btnStop As New Button()
    Private ReadOnly btnSettings As New Button()
    Private ReadOnly btnSaveTest As New Button()
    ''' <summary>
    ''' Preview boxes owned by the host form and set through SetPreviewBoxes. Workers mirror every
    ''' frame into them, and StopStreams clears their images but does not dispose the boxes.
    ''' </summary>
    Private externalCamera1 As PictureBox
    Private externalCamera2 As PictureBox
    ''' <summary>
    ''' IsActiveWorker compares the running thread with these fields, so replacing or clearing a
    ''' field makes the matching old worker leave its loop.
    ''' </summary>
    Private cameraThread1 As Thread
    Private cameraThread2 As Thread
    ''' <summary>
    ''' Checked by each worker on every loop pass. StopStreams sets it, and StartStreams resets it
    ''' only after stopping the previous workers.
    ''' </summary>
    Private stopRequested As Boolean
    Private settings As CameraSettingsData
    ''' <summary>
    ''' Guards latestCamera1Frame and latestCamera2Frame, which worker threads write and the upload
    ''' and Base64 methods read. Each stored bitmap belongs to this class and is disposed when it is
    ''' replaced or cleared.
    ''' </summary>
    Private ReadOnly latestFrameLock As New Object()
    Private latestCamera1Frame As Bitmap
    Private latestCamera2Frame As Bitmap

    Public Sub New()
        DoubleBuffered = True
        BorderStyle = BorderStyle.FixedSingle
        BackColor = Color.WhiteSmoke
        Size = New System.Drawing.Size(360, 300)

        titleLabel.Text = "CP Plus Live"
        titleLabel.Font = New Font("Segoe UI", 9, FontStyle.Bold)
        titleLabel.Location = New System.Drawing.Point(8, 6)
        titleLabel.Size = New System.Drawing.Size(120, 22)

        statusLabel.Text = "Stopped"
        statusLabel.Location = New System.Drawing.Point(132, 8)
        statusLabel.Size = New System.Drawing.Size(220, 20)
        statusLabel.ForeColor = Color.DimGray

        picCamera1.Location = New System.Drawing.Point(8, 34)
        picCamera1.Size = New System.Drawing.Size(168, 150)
        picCamera1.BackColor = Color.Black
        picCamera1.SizeMode = PictureBoxSizeMode.Zoom

        picCamera2.Location = New System.Drawing.Point(184, 34)
        picCamera2.Size = New System.Drawing.Size(168, 150)
        picCamera2.BackColor = Color.Black
        picCamera2.SizeMode = PictureBoxSizeMode.Zoom

        btnStart.Text = "Start"
        btnStart.Location = New System.Drawing.Point(8, 196)
        btnStart.Size = New System.Drawing.Size(82, 30)
        ' A lambda is used because StartStreams takes no sender or event arguments.
        AddHandler btnStart.Click, Sub() StartStreams()

        btnStop.Text = "Stop"
        btnStop.Location = New System.Drawing.Point(98, 196)
        btnStop.Size = New System.Drawing.Size(82, 30)
        AddHandler btnStop.Click, Sub() StopStreams()

        btnSettings.Text = "Settings"
        btnSettings.Location = New System.Drawing.Point(188, 196)
        btnSettings.Size = New System.Drawing.Size(92, 30)
        AddHandler btnSettings.Click, AddressOf OpenSettings

        btnSaveTest.Text = "Save Test"
        btnSaveTest.Location = New System.Drawing.Point(8, 234)
        btnSaveTest.Size = New System.Drawing.Size(100, 30)
        AddHandler btnSaveTest.Click, AddressOf SaveTestImages

        Controls.Add(titleLabel)
        Controls.Add(statusLabel)
        Controls.Add(picCamera1)
        Controls.Add(picCamera2)
        Controls.Add(btnStart)
        Controls.Add(btnStop)
        Controls.Add(btnSettings)
        Controls.Add(btnSaveTest)
    End Sub

    ''' <summary>
    ''' Workers read these fields on every frame, so boxes set during streaming receive frames from
    ''' the next frame on. Passing Nothing stops the mirroring, because ShowFrame then just disposes
    ''' its clone.
    ''' </summary>
    Public Sub SetPreviewBoxes(camera1 As PictureBox, camera2 As PictureBox)
        externalCamera1 = camera1
        externalCamera2 = camera2
    End Sub

    Public Sub StartStreams()
        ' Stopping first keeps at most one current worker per camera, and it leaves the boxes and
        ' cached frames empty before new frames arrive.
        StopStreams()

        ' Settings are reloaded on every start, so changes saved in the settings form take effect.
        ' A blank host returns before any thread is created.
        settings = CameraSettingsStore.LoadSettings()
        If settings Is Nothing OrElse String.IsNullOrWhiteSpace(settings.CameraHost) Then
            UpdateStatus("Camera settings missing")
            Return
        End If

        ' Must be cleared before the threads start. Otherwise the new workers would see the True
        ' left by StopStreams and exit at once.
        stopRequested = False
        cameraThread1 = New Thread(Sub() ReadCamera(1, settings.Channel1, picCamera1))
        cameraThread1.IsBackground = True
        cameraThread1.Start()

        cameraThread2 = New Thread(Sub() ReadCamera(2, settings.Channel2, picCamera2))
        cameraThread2.IsBackground = True
        cameraThread2.Start()

        ' This is set synchronously on the UI thread. A worker's later "Live" or error message is
        ' posted afterwards and replaces it.
        UpdateStatus("Connecting...")
    End Sub

    Public Sub StopStreams()
        ' JoinThread waits at most 1500 ms per thread, so a worker blocked in Grab or Read can
        ' outlive this call. Nulling the fields afterwards makes IsActiveWorker return False for
        ' such a worker, and a new StartStreams resetting stopRequested cannot revive it.
        stopRequested = True

        JoinThread(cameraThread1)
        JoinThread(cameraThread2)
        cameraThread1 = Nothing
        cameraThread2 = Nothing

        ClearPicture(picCamera1)
        ClearPicture(picCamera2)
        ClearPicture(externalCamera1)
        ClearPicture(externalCamera2)
        ClearLatestFrames()
        UpdateStatus("Stopped")
    End Sub

    ''' <summary>
    ''' Stops the workers only on managed disposal, so background threads stop posting frames to
    ''' controls that are being disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            StopStreams()
        End If

        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Streams restart only when the dialog returns OK. On cancel the current streams keep running.
    ''' </summary>
    Private Sub OpenSettings(sender As Object, e As EventArgs)
        Using settingsForm As New CpPlusCameraSettingsForm()
            If settingsForm.ShowDialog(Me.FindForm()) = DialogResult.OK Then
                StartStreams()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Saves from the panel's own boxes, not from the cached frames. Any exception, such as a
    ''' file-system error, is shown in a message box instead of propagating.
    ''' </summary>
    Private Sub SaveTestImages(sender As Object, e As EventArgs)
        Try
            Dim savedFiles = SaveCurrentImages("TEST", "CAM")
            If savedFiles.Length = 0 Then
                MessageBox.Show("No camera image available. Start camera first.")
                Return
            End If

            MessageBox.Show("Saved image(s):" & Environment.NewLine & String.Join(Environment.NewLine, savedFiles))
        Catch ex As Exception
            MessageBox.Show("Unable to save test image: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blank arguments fall back to "ENTRY" and "CAM". For example, entryNo "A:1" with a blank
    ''' prefix gives a folder StartupPath\CameraTestImages\&lt;today&gt;\A_1 holding CAM_CAM1.jpg
    ''' and CAM_CAM2.jpg. Only files actually written are returned, so the array holds zero to two
    ''' paths.
    ''' </summary>
    Public Function SaveCurrentImages(entryNo As String, prefix As String) As String()
        Dim safeEntryNo = MakeSafeFileName(If(String.IsNullOrWhiteSpace(entryNo), "ENTRY", entryNo))
        Dim safePrefix = MakeSafeFileName(If(String.IsNullOrWhiteSpace(prefix), "CAM", prefix))
        Dim folder = Path.Combine(Application.StartupPath, "CameraTestImages", DateTime.Today.ToString("yyyy-MM-dd"), safeEntryNo)

        Directory.CreateDirectory(folder)

        Dim savedFiles As New List(Of String)()
        SavePictureBoxImage(picCamera1, Path.Combine(folder, safePrefix & "_CAM1.jpg"), savedFiles)
        SavePictureBoxImage(picCamera2, Path.Combine(folder, safePrefix & "_CAM2.jpg"), savedFiles)
        Return savedFiles.ToArray()
    End Function

    ''' <summary>
    ''' Returns the uploaded names joined by newlines, or an empty string when nothing was uploaded.
    ''' </summary>
    Public Function SaveAndUploadCurrentImages(entryNo As String, prefix As String) As String
        Dim uploadedImageNames = SaveAndUploadCurrentImagePaths(entryNo, prefix)
        Return String.Join(Environment.NewLine, uploadedImageNames)
    End Function

    ''' <summary>
    ''' Images pass through a shared temp folder and are deleted after each upload attempt. If
    ''' camera 1's upload throws, the exception propagates and camera 2 is not attempted. The
    ''' default "SALEOUT" prefix becomes "SaleOut" in BuildSaleImageName.
    ''' </summary>
    Public Function SaveAndUploadCurrentImagePaths(entryNo As String, prefix As String) As String()
        Dim safeEntryNo = MakeSafeFileName(If(String.IsNullOrWhiteSpace(entryNo), "ENTRY", entryNo))
        Dim safePrefix = MakeSafeFileName(If(String.IsNullOrWhiteSpace(prefix), "SALEOUT", prefix))
        Dim tempFolder = Path.Combine(Path.GetTempPath(), "ComZenrovioCameraUpload")

        Directory.CreateDirectory(tempFolder)

        Dim uploadedImageNames As New List(Of String)()
        Dim saleOutImageName = BuildSaleImageName(safePrefix, 1)
        Dim saleOut1ImageName = BuildSaleImageName(safePrefix, 2)
        SaveAndUploadLatestCameraImage(1, Path.Combine(tempFolder, saleOutImageName & ".jpg"), safeEntryNo, saleOutImageName, uploadedImageNames)
        SaveAndUploadLatestCameraImage(2, Path.Combine(tempFolder, saleOut1ImageName & ".jpg"), safeEntryNo, saleOut1ImageName, uploadedImageNames)
        Return uploadedImageNames.ToArray()
    End Function

    ''' <summary>
    ''' When called off the UI thread, the method re-invokes itself synchronously, so savedFiles is
    ''' filled before the caller goes on. A copy of the image is saved and disposed, leaving the
    ''' box's own image in place.
    ''' </summary>
    Private Sub SavePictureBoxImage(source As PictureBox, filePath As String, savedFiles As List(Of String))
        If source Is Nothing OrElse source.IsDisposed Then
            Return
        End If

        If source.InvokeRequired Then
            source.Invoke(New Action(Of PictureBox, String, List(Of String))(AddressOf SavePictureBoxImage), source, filePath, savedFiles)
            Return
        End If

        If source.Image Is Nothing Then
            Return
        End If

        Using imageCopy As New Bitmap(source.Image)
            imageCopy.Save(filePath, ImageFormat.Jpeg)
        End Using

        savedFiles.Add(filePath)
    End Sub

    Private Sub SaveAndUploadPictureBoxImage(source As PictureBox, filePath As String, entryNo As String, imageName As String, uploadedImageNames As List(Of String))
        Dim savedFiles As New List(Of String)()
        SavePictureBoxImage(source, filePath, savedFiles)

        If savedFiles.Count = 0 Then
            Return
        End If

        Try
            CameraUploadService.UploadImage(filePath, entryNo, imageName, imageName)
            uploadedImageNames.Add(imageName)
        Finally
            Try
                If File.Exists(filePath) Then
                    File.Delete(filePath)
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The clone is made on the UI thread and returned through Invoke; the caller owns and must
    ''' dispose it. Returns Nothing for a missing, disposed or empty box.
    ''' </summary>
    Private Function ClonePictureBoxImageForUpload(source As PictureBox) As Bitmap
        If source Is Nothing OrElse source.IsDisposed Then
            Return Nothing
        End If

        If source.InvokeRequired Then
            Return DirectCast(source.Invoke(New Func(Of PictureBox, Bitmap)(AddressOf ClonePictureBoxImageForUpload), source), Bitmap)
        End If

        If source.Image Is Nothing Then
            Return Nothing
        End If

        Return New Bitmap(source.Image)
    End Function

    ''' <summary>
    ''' Source order is the cached latest frame, then the external preview box, then the panel's own
    ''' box. Cloning under the lock lets the worker replace and dispose the cached frame as soon as
    ''' the lock is released.
    ''' </summary>
    Private Sub SaveAndUploadLatestCameraImage(cameraNumber As Integer, filePath As String, entryNo As String, imageName As String, uploadedImageNames As List(Of String))
        Dim uploadBitmap As Bitmap = Nothing

        SyncLock latestFrameLock
            Dim currentFrame = If(cameraNumber = 1, latestCamera1Frame, latestCamera2Frame)
            If currentFrame IsNot Nothing Then
                uploadBitmap = DirectCast(currentFrame.Clone(), Bitmap)
            End If
        End SyncLock

        If uploadBitmap Is Nothing Then
            uploadBitmap = ClonePictureBoxImageForUpload(If(cameraNumber = 1, externalCamera1, externalCamera2))
        End If

        If uploadBitmap Is Nothing Then
            uploadBitmap = ClonePictureBoxImageForUpload(If(cameraNumber = 1, picCamera1, picCamera2))
        End If

        If uploadBitmap Is Nothing Then
            Return
        End If

        ' The name is recorded only if UploadImage returns without throwing. The temp file is
        ' deleted either way, and a failed delete is swallowed so it cannot hide the upload's own
        ' exception.
        Try
            uploadBitmap.Save(filePath, ImageFormat.Jpeg)
            CameraUploadService.UploadImage(filePath, entryNo, imageName, imageName)
            uploadedImageNames.Add(imageName)
        Finally
            uploadBitmap.Dispose()
            Try
                If File.Exists(filePath) Then
                    File.Delete(filePath)
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Function GetCamera1Box() As PictureBox
        Return If(externalCamera1, picCamera1)
    End Function

    Private Function GetCamera2Box() As PictureBox
        Return If(externalCamera2, picCamera2)
    End Function

    ''' <summary>
    ''' Trims the value, then replaces each character the platform forbids in file names with an
    ''' underscore, so " A:1 " becomes "A_1" on Windows. The value must not be Nothing; callers
    ''' substitute defaults for blank input.
    ''' </summary>
    Private Function MakeSafeFileName(value As String) As String
        Dim safeValue = value.Trim()

        For Each invalidChar In Path.GetInvalidFileNameChars()
            safeValue = safeValue.Replace(invalidChar, "_"c)
        Next

        Return safeValue
    End Function

    ''' <summary>
    ''' The name is the prefix, the camera number, then day, three-letter month, two-digit year,
    ''' hour and minute, then the tick count. The ticks make names created within the same minute
    ''' differ. The invariant culture keeps the month abbreviation the same on every machine.
    ''' </summary>
    Private Function BuildSaleImageName(prefix As String, cameraNumber As Integer) As String
        Dim safePrefix = (If(prefix, String.Empty)).Trim()
        If safePrefix.Equals("SALEIN", StringComparison.OrdinalIgnoreCase) Then
            safePrefix = "SaleIn"
        ElseIf safePrefix.Equals("SALEOUT", StringComparison.OrdinalIgnoreCase) Then
            safePrefix = "SaleOut"
        End If
        Dim timestamp = DateTime.Now
        Return MakeSafeFileName(safePrefix & cameraNumber.ToString() & timestamp.ToString("ddMMMyyHHmm", CultureInfo.InvariantCulture) & timestamp.Ticks.ToString())
    End Function

    ''' <summary>
    ''' Runs on a worker thread until stopped or replaced. If the stream cannot be opened, the
    ''' status is reported and the thread ends. Both cameras share one status label, so the last
    ''' report wins.
    ''' </summary>
    Private Sub ReadCamera(cameraNumber As Integer, channel As Integer, target As PictureBox)
        Dim url = BuildRtspUrl(channel)

        Try
            Using cameraCapture As New VideoCapture(url, VideoCaptureAPIs.ANY)
                If Not cameraCapture.IsOpened() Then
                    UpdateStatus("Camera " & CStr(cameraNumber) & " not connected")
                    Return
                End If

                Try
                    ' Guarded because a capture backend may reject this property; streaming
                    ' continues without it.
                    cameraCapture.Set(VideoCaptureProperties.BufferSize, 1)
                Catch
                End Try

                UpdateStatus("Live")

                Using frame As New Mat()
                    While Not stopRequested AndAlso IsActiveWorker(cameraNumber)
                        Try
                            ' Grabs up to two frames to drop buffered ones, so the following Read
                            ' decodes a recent frame. A failed grab ends the skipping early, and
                            ' exceptions here are ignored so Read still runs.
                            Dim grabbed = 1
                            While grabbed <= 2
                                If Not cameraCapture.Grab() Then
                                    Exit While
                                End If
                                grabbed += 1
                            End While
                        Catch
                        End Try

                        ' The worker is checked again after the blocking Read, so a replaced
                        ' worker does not publish a frame. On a failed read or an empty frame it
                        ' sleeps 100 ms instead of spinning.
                        If cameraCapture.Read(frame) AndAlso Not frame.Empty() AndAlso IsActiveWorker(cameraNumber) Then
                            ' Each consumer disposes its own bitmap when it is replaced. So the
                            ' cache, the panel box and the external box each get a separate
                            ' bitmap: the cache and the external box get clones, and the panel box
                            ' gets the original.
                            Dim frameBitmap = BitmapConverter.ToBitmap(frame)
                            StoreLatestFrame(cameraNumber, DirectCast(frameBitmap.Clone(), Bitmap))
                            ShowFrame(target, frameBitmap)
                            If cameraNumber = 1 Then
                                ShowFrame(externalCamera1, DirectCast(frameBitmap.Clone(), Bitmap))
                            ElseIf cameraNumber = 2 Then
                                ShowFrame(externalCamera2, DirectCast(frameBitmap.Clone(), Bitmap))
                            End If
                        Else
                            Thread.Sleep(100)
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' Any exception ends this worker, and the camera number and message go to the status
            ' label. The boxes keep their last frame.
            UpdateStatus("Camera " & CStr(cameraNumber) & ": " & ex.Message)
        End Try
    End Sub

    Private Function IsActiveWorker(cameraNumber As Integer) As Boolean
        ' Volatile.Read gives the latest values of fields written on the UI thread by StartStreams
        ' and StopStreams.
        Dim current = If(cameraNumber = 1, Volatile.Read(cameraThread1), Volatile.Read(cameraThread2))
        Return current Is Thread.CurrentThread
    End Function

    Private Function BuildRtspUrl(channel As Integer) As String
        Dim port = If(settings.CameraPort > 0, settings.CameraPort, 554)
        Dim channelNo = If(channel > 0, channel, 1)
        Dim subtype = If(settings.StreamSubtype >= 0, settings.StreamSubtype, 0)
        Return String.Format(
            "rtsp://{0}:{1}@{2}:{3}/cam/realmonitor?channel={4}&subtype={5}",
            Uri.EscapeDataString(If(settings.CameraUser, String.Empty)),
            Uri.EscapeDataString(If(settings.CameraPassword, String.Empty)),
            settings.CameraHost,
            port,
            channelNo,
            subtype)
    End Function

    ''' <summary>
    ''' Takes ownership of frameBitmap: it is disposed when there is no usable target, otherwise it
    ''' is posted to the UI thread. BeginInvoke keeps the worker from waiting on the UI.
    ''' </summary>
    Private Sub ShowFrame(target As PictureBox, frameBitmap As Bitmap)
        If target Is Nothing Then
            frameBitmap.Dispose()
            Return
        End If

        If target.IsDisposed Then
            frameBitmap.Dispose()
            Return
        End If

        If target.InvokeRequired Then
            target.BeginInvoke(New Action(Of PictureBox, Bitmap)(AddressOf ShowFrame), target, frameBitmap)
            Return
        End If

        ' The old image is disposed only after the box points at the new one, so the box never
        ' holds a disposed bitmap.
        Dim oldImage = target.Image
        target.Image = frameBitmap
        oldImage?.Dispose()
    End Sub

    Private Sub UpdateStatus(message As String)
        If statusLabel.IsDisposed Then
            Return
        End If

        If statusLabel.InvokeRequired Then
            ' BeginInvoke lets worker threads report without blocking, and posted messages apply
            ' in the order they were queued.
            statusLabel.BeginInvoke(New Action(Of String)(AddressOf UpdateStatus), message)
            Return
        End If

        statusLabel.Text = message
    End Sub

    Private Sub ClearPicture(target As PictureBox)
        ' Unset external boxes are ignored. Off the UI thread the clear is queued rather than done
        ' before returning.
        If target Is Nothing OrElse target.IsDisposed Then
            Return
        End If

        If target.InvokeRequired Then
            target.BeginInvoke(New Action(Of PictureBox)(AddressOf ClearPicture), target)
            Return
        End If

        Dim oldImage = target.Image
        target.Image = Nothing
        oldImage?.Dispose()
    End Sub

    ''' <summary>
    ''' Takes ownership of frameBitmap. Any camera number other than 1 goes into the camera 2 slot.
    ''' </summary>
    Private Sub StoreLatestFrame(cameraNumber As Integer, frameBitmap As Bitmap)
        SyncLock latestFrameLock
            If cameraNumber = 1 Then
                Dim oldFrame = latestCamera1Frame
                latestCamera1Frame = frameBitmap
                ' The old frame is disposed inside the lock, so readers that clone under the same
                ' lock never touch a disposed bitmap.
                oldFrame?.Dispose()
            Else
                Dim oldFrame = latestCamera2Frame
                latestCamera2Frame = frameBitmap
                oldFrame?.Dispose()
            End If
        End SyncLock
    End Sub

    Private Sub ClearLatestFrames()
        SyncLock latestFrameLock
            latestCamera1Frame?.Dispose()
            latestCamera2Frame?.Dispose()
            latestCamera1Frame = Nothing
            latestCamera2Frame = Nothing
        End SyncLock
    End Sub

    Private Sub JoinThread(worker As Thread)
        ' Waits at most 1500 ms and returns whether or not the thread finished. The threads are
        ' background threads, so one still running does not keep the process alive.
        If worker IsNot Nothing AndAlso worker.IsAlive Then
            worker.Join(1500)
        End If
    End Sub

    ''' <summary>
    ''' A cameraIndex of 2 selects camera 2, and any other value selects camera 1. The fallback is
    ''' only the external preview box, not the panel's own box. Returns an empty string when no
    ''' image exists; otherwise it returns a JPEG encoded as Base64.
    ''' </summary>
    Public Function GetCameraImageBase64(cameraIndex As Integer) As String
        Dim snapshot As Image = Nothing

        SyncLock latestFrameLock
            If cameraIndex = 2 Then
                If latestCamera2Frame IsNot Nothing Then snapshot = DirectCast(latestCamera2Frame.Clone(), Image)
            ElseIf latestCamera1Frame IsNot Nothing Then
                snapshot = DirectCast(latestCamera1Frame.Clone(), Image)
            End If
        End SyncLock

        If snapshot Is Nothing Then
            Dim picBox = If(cameraIndex = 2, externalCamera2, externalCamera1)
            If picBox IsNot Nothing AndAlso picBox.Image IsNot Nothing Then
                snapshot = DirectCast(picBox.Image.Clone(), Image)
            End If
        End If

        If snapshot Is Nothing Then
            Return String.Empty
        End If

        ' The snapshot is always a clone, so disposing it here leaves the cache and the box
        ' untouched.
        Using snapshot
            Using imageStream As New MemoryStream()
                snapshot.Save(imageStream, ImageFormat.Jpeg)
                Return Convert.ToBase64String(imageStream.ToArray())
            End Using
        End Using
    End Function
End Class
