Imports System.Data.SqlClient

''' <summary>
''' CP Plus cameras: the settings dialog against the SQL Server stand-in, and the camera panel
''' reading the camera stand-in (stubs/CpPlusCamera on 127.0.0.1:8554, user admin / admin123).
''' </summary>
Public Class CameraTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor resets the shared General
    ''' user fields before every test; the inactive-user test depends on this after it sets
    ''' isactiveuser to "no".
    ''' </summary>
    Public Sub New()
        UseProgramDatabase()
        General.username = "admin" : General.isactiveuser = "yes"
    End Sub

    ''' <summary>
    ''' Only the host differs between callers, so the stored host shows which test's save reached
    ''' the table.
    ''' </summary>
    Private Shared Sub FillDialog(f As Form, host As String)
        Type(f, "txtHost", host)
        Type(f, "txtPort", "8554")
        Type(f, "txtUser", "admin")
        Type(f, "txtPassword", "admin123")
        Type(f, "txtChannel1", "1")
        Type(f, "txtChannel2", "2")
        Type(f, "txtSubtype", "1")
    End Sub

    Private Shared Function StoredCamera() As String
        Using conn As New SqlConnection(connstr), cmd As New SqlCommand("SELECT CameraHost, CameraPort, StreamSubtype FROM dbo.tbl_CameraSettings WHERE MachineName = @m", conn)
            cmd.Parameters.AddWithValue("@m", Environment.MachineName.Trim())
            conn.Open()
            Using r = cmd.ExecuteReader()
                Return If(r.Read(), r("CameraHost").ToString() & ":" & r("CameraPort").ToString() & "/" & r("StreamSubtype").ToString(), "")
            End Using
        End Using
    End Function

    <Fact>
    Public Sub SettingsDialogSavesTheCameraIntoTheDatabase()
        Using f As New CpPlusCameraSettingsForm
            f.Show()
            FillDialog(f, "127.0.0.1")
            ' Answer returns the text of each message box raised during the click, in order.
            Dim boxes = Answer(Sub() Click(f, "btnSave"))
            Assert.Equal({"Camera settings saved."}, boxes)
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal("127.0.0.1:8554/1", StoredCamera())
    End Sub

    <Fact>
    Public Sub InactiveUserCannotSaveCameraSettings()
        ' Set before the form is created, so the dialog sees an inactive user from the start.
        General.isactiveuser = "no"
        Using f As New CpPlusCameraSettingsForm
            f.Show()
            FillDialog(f, "127.0.0.9")
            Dim boxes = Answer(Sub() Click(f, "btnSave"))
            Assert.Equal({"User Not Active"}, boxes)
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
        End Using
        ' A substring check, so it passes whether the table holds another test's row for this
        ' machine or no row at all.
        Assert.DoesNotContain("127.0.0.9", StoredCamera())
    End Sub

    <Fact>
    Public Sub PanelShowsMovingPicturesFromBothChannels()
        ' The settings are written through the store directly, with subtype 0, so the panel reads
        ' them without the dialog.
        CameraSettingsStore.SaveSettings(New CameraSettingsData With {.CameraHost = "127.0.0.1", .CameraPort = 8554,
            .CameraUser = "admin", .CameraPassword = "admin123", .Channel1 = 1, .Channel2 = 2, .StreamSubtype = 0})
        Using f As New Form, box1 As New PictureBox, box2 As New PictureBox, panel As New CpPlusCameraPanel
            f.Controls.Add(box1) : f.Controls.Add(box2)
            f.Show()
            panel.SetPreviewBoxes(box1, box2)
            panel.StartStreams()
            ' Both boxes must get an image, which proves that channel 1 and channel 2 each deliver
            ' frames.
            Dim first = WaitFor(Function() box1.Image IsNot Nothing AndAlso box2.Image IsNot Nothing, 20)
            Assert.True(first, "no frame from the camera")
            Dim frame1 = panel.GetCameraImageBase64(1)
            ' The picture scrolls and carries a clock, so a later frame differs.
            WaitFor(Function() False, 2)
            Dim frame2 = panel.GetCameraImageBase64(1)
            ' Streams stop before the asserts, so a failing assert does not leave them running.
            panel.StopStreams()
            Assert.NotEqual("", frame1)
            Assert.NotEqual(frame1, frame2)
        End Using
    End Sub
End Class
