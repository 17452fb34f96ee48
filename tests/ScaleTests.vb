''' <summary>
''' The weighbridge scale on its serial port and the mining portal's settings. The scale stand-in
''' (stubs/Scale) serves SCALE_DEVICE (default /dev/ttyS10) with the kg weight in SCALE_WEIGHT_FILE
''' (default &lt;temp&gt;/scale-weight.txt); the test process runs with LD_PRELOAD=libfakemodem.so.
''' The portal stand-in answers at the program's WeighbridgeApiBaseUrl.
''' </summary>
Public Class ScaleTests
    Public Sub New()
        UseProgramDatabase()
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
    End Sub

    <Fact>
    Public Sub PortTestConnectsShowsTheFramesAndSavesThePort()
        SetScaleWeight(25040)
        Using f As New PortTest
            f.Show()
            f.cmbportname.SelectedIndex = f.cmbportname.FindStringExact(ScaleDevice)
            f.cmbbaudrate.SelectedIndex = f.cmbbaudrate.FindStringExact("9600")
            f.cmbdatabits.SelectedIndex = f.cmbdatabits.FindStringExact("8")
            f.Button1.PerformClick()
            Assert.Equal("Dis-Connect", f.Button1.Text)
            Assert.True(WaitFor(Function() f.TextBox1.Text.StartsWith("+0025040"), 10), f.TextBox1.Text)
            Assert.Equal({"Port settings saved."}, Answer(Sub() f.Button3.PerformClick()))
            f.Close()
        End Using
        Assert.Equal(ScaleDevice, Sql("select PortName from tbl_PortSettings where MachineName=@p0 and username='admin'", Environment.MachineName.Trim()))
    End Sub

    <Fact>
    Public Sub WeighbridgeApiMasterSavesTheSettingsAndRefreshesTheApiKey()
        UsePortal()
        Using f As New WeighbridgeApiSettingsForm
            f.Show()
            f.txtWBId.Text = "WB001" : f.txtLesseeId.Text = "LESSEE-9" : f.txtRefreshToken.Text = "RT-WB001-TEST" : f.txtApiToken.Text = ""
            Assert.Equal({"Weighbridge API settings saved."}, Answer(Sub() f.btnSaveApi.PerformClick()))
            Assert.StartsWith("API key refreshed and updated in database.", Answer(Sub() f.btnRefreshApiKey.PerformClick()).Single())
        End Using
        Assert.Equal("LESSEE-9", Sql("select LesseeId from tbl_WeighbridgeApiSettings where Username='admin'"))
        Assert.StartsWith("AT-", CStr(Sql("select ApiToken from tbl_WeighbridgeApiSettings where Username='admin'")))
        ' A second user of this machine saves settings of his own.
        General.username = "wbuser2"
        Using f As New WeighbridgeApiSettingsForm
            f.Show()
            f.txtWBId.Text = "WB001" : f.txtLesseeId.Text = "LESSEE-2" : f.txtRefreshToken.Text = "RT-WB001-TEST" : f.txtApiToken.Text = ""
            Assert.Equal({"Weighbridge API settings saved."}, Answer(Sub() f.btnSaveApi.PerformClick()))
        End Using
        General.username = "admin"
        Assert.Equal("LESSEE-2", Sql("select LesseeId from tbl_WeighbridgeApiSettings where Username='wbuser2'"))
    End Sub
End Class
