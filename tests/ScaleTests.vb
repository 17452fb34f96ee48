Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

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
    End Sub
End Class

''' <summary>What the scale and sale tests share.</summary>
Public Module SaleTestSupport
    Public ReadOnly ScaleDevice As String = If(Environment.GetEnvironmentVariable("SCALE_DEVICE"), "/dev/ttyS10")

    ''' <summary>Puts a weight (kg) on the scale stand-in.</summary>
    Public Sub SetScaleWeight(kg As Integer)
        File.WriteAllText(If(Environment.GetEnvironmentVariable("SCALE_WEIGHT_FILE"), Path.Combine(Path.GetTempPath(), "scale-weight.txt")), kg.ToString())
    End Sub

    ''' <summary>
    ''' Saves this machine's portal settings with the program's WeighbridgeApiBaseUrl (read from its
    ''' own exe.config, so the public default is never used) and the stand-in's WB001 account.
    ''' </summary>
    Public Sub UsePortal()
        Dim cfg = ConfigurationManager.OpenExeConfiguration(GetType(General).Assembly.Location)
        WeighbridgeApiSettingsStore.SaveSettings(New WeighbridgeApiSettingsData With {
            .BaseUrl = cfg.AppSettings.Settings("WeighbridgeApiBaseUrl").Value, .WBId = "WB001", .LesseeId = "LESSEE-1",
            .MineralId = "", .RefreshToken = "RT-WB001-TEST", .ApiToken = ""})
    End Sub

    Public Function Sql(text As String, ParamArray args() As Object) As Object
        Using c As New SqlConnection(General.connstr), cmd As New SqlCommand(text, c)
            For i = 0 To args.Length - 1 : cmd.Parameters.AddWithValue("@p" & i, args(i)) : Next
            c.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function WaitFor(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < deadline
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(50)
        End While
        Return False
    End Function

    ''' <summary>
    ''' Runs act, answering each message box with answer(its text) (default Yes; an OK box just
    ''' closes); returns the boxes' texts.
    ''' </summary>
    Public Function Answer(act As Action, Optional answerOf As Func(Of String, DialogResult) = Nothing) As String()
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None Then
                                       Dim text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       texts.Add(text)
                                       f.DialogResult = If(answerOf Is Nothing, DialogResult.Yes, answerOf(text))
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return texts.ToArray()
    End Function
End Module
