Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

' The tests drive Windows Forms and share General's values: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's connection string (from its own EInvoicing.exe.config,
''' which points at the SQL Server stand-in) with the report files beside the test host, the
''' answering of message boxes, and the stand-ins' settings.
''' </summary>
Public Module TestSupport
    Public ReadOnly ScaleDevice As String = If(Environment.GetEnvironmentVariable("SCALE_DEVICE"), "/dev/ttyS10")

    Public Sub UseProgramDatabase()
        Dim cfg = ConfigurationManager.OpenExeConfiguration(GetType(General).Assembly.Location)
        General.connstr = cfg.AppSettings.Settings("connstr").Value
        ' The screens read their .rdlc files beside Application.ExecutablePath: the test host's folder.
        Dim exeDir = Path.GetDirectoryName(Application.ExecutablePath)
        For Each f In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.rdlc")
            File.Copy(f, Path.Combine(exeDir, Path.GetFileName(f)), True)
        Next
    End Sub

    ''' <summary>
    ''' The e-invoice account from the program's own exe.config, and the Resources folder the
    ''' program writes its e-invoice JSON to.
    ''' </summary>
    Public Sub UseGateway()
        Dim cfg = ConfigurationManager.OpenExeConfiguration(GetType(General).Assembly.Location).AppSettings.Settings
        General.usernmlsc = cfg("usernmlsc").Value : General.PWdLsc = cfg("PWdLsc").Value
        Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources"))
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

    ''' <summary>Puts a weight (kg) on the scale stand-in.</summary>
    Public Sub SetScaleWeight(kg As Integer)
        File.WriteAllText(If(Environment.GetEnvironmentVariable("SCALE_WEIGHT_FILE"), Path.Combine(Path.GetTempPath(), "scale-weight.txt")), kg.ToString())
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
    ''' Runs act while a timer answers each message box with the button answerOf(its text) names
    ''' (default Yes; a box without that button, or answered None, is closed) and a folder dialog
    ''' with folder; returns the boxes' texts.
    ''' </summary>
    Public Function Answer(act As Action, Optional answerOf As Func(Of String, DialogResult) = Nothing, Optional folder As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None Then
                        Dim text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                        texts.Add(text)
                        Dim reply = If(answerOf Is Nothing, DialogResult.Yes, answerOf(text)).ToString()
                        Dim b = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = reply)
                        If b IsNot Nothing Then b.PerformClick() Else f.Close()
                    ElseIf f.GetType().Name = "DialogForm" AndAlso folder IsNot Nothing Then
                        Dim dlg = CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
                        dlg.SelectedPath = folder
                        f.DialogResult = DialogResult.OK
                    End If
                Next
            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Clicks the named button of a form, as the user would.</summary>
    Public Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Types text into the named control of a form.</summary>
    Public Sub Type(f As Form, name As String, text As String)
        f.Controls.Find(name, True)(0).Text = text
    End Sub
End Module
