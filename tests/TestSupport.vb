Imports System.Configuration
Imports System.Reflection

' The tests drive Windows Forms and share General's values: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's connection string (from its own EInvoicing.exe.config,
''' which points at the SQL Server stand-in) and the answering of message boxes.
''' </summary>
Public Module TestSupport
    Public Sub UseProgramDatabase()
        Dim cfg = ConfigurationManager.OpenExeConfiguration(GetType(General).Assembly.Location)
        General.connstr = cfg.AppSettings.Settings("connstr").Value
    End Sub

    ''' <summary>
    ''' Runs act while a timer closes every message box it opens; returns the boxes' texts.
    ''' </summary>
    Public Function AnswerMessageBoxes(act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                        f.Close()
                    End If
                Next
            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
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
