' Lets the user pick a serial port, baud rate and data bits, open that port, and poll it on a
' timer so incoming text appears in a running log and, with "k" stripped, in TextBox1. The three
' combo boxes feed comPORT, baudRate and dataBit, and Connect needs all three.
' BuildSelectedSettings then merges them with the parity and stop-bit boxes and fixed defaults,
' and ApplySelectedSettingsToSerialPort copies the result onto SerialPort1. Load lists the ports
' and restores saved choices through PortSettingsStore, and Button3 writes the current choice back
' through the same store. The timer runs only while the port is open, and closing the form closes
' the port and re-enables a menu item on frmMain.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Public Class PortTest

    Public comPORT As String = ""
    Public baudRate As String = ""
    Public StrWtUnit As String = ""
    Public dataBit As String = ""
    Public receivedData As String = "" ' New current weight on scale
    Public mComs(3) As Boolean

    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of System.IO.Stream)
    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader
    Dim title As String
    Dim fy As String = ""
    Dim cmd1 As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmdsql As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter
    Dim vatrate As Double
    Dim msg As String
    Dim response As MsgBoxResult
    Dim style As MsgBoxStyle
    Dim value2 As String
    Dim tokennoval As String
    Dim tokendttime As String

    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer

    ''' <summary>
    ''' The button caption doubles as the connection state. Missing values are checked in order
    ''' (port, then baud, then data bits), and only the first missing one is reported.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sData As String
        Try
            If Button1.Text = "Connect" Then

                If comPORT = "" Then
                    MsgBox("Select a COM port first")
                ElseIf baudRate = "" Then
                    MsgBox("Select a Baudrate first")
                ElseIf dataBit = "" Then
                    MsgBox("Select a databit first")
                Else
                    ' Closing first allows PortName and the other properties to be reassigned,
                    ' because SerialPort refuses a new PortName while it is open. Close does
                    ' nothing on a port that is already closed.
                    SerialPort1.Close()
                    ApplySelectedSettingsToSerialPort()
                    SerialPort1.Open()
                    Button1.Text = "Dis-Connect"
                    ' Polling starts only after Open has succeeded.
                    Timer1.Enabled = True
                    Label6.Text = "Port is Open...."

                End If
            Else
                Label6.Text = "Port isn't Open...."
                SerialPort1.Close()
                Button1.Text = "Connect"
                Timer1.Enabled = False
            End If

        Catch ex As Exception
            ' Any failure, such as a busy or missing port, is reported here. The button is renamed
            ' only after Open succeeds, so a failed open leaves it on "Connect".
            SerialPort1.Close()
            Label6.Text = "Port isn't Open...."
            MsgBox("Unable to open port: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only a non-empty selection updates the field, so clearing the box leaves the previous value
    ''' in place. The two handlers below follow the same rule.
    ''' </summary>
    Private Sub cmbportname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbportname.SelectedIndexChanged
        If cmbportname.SelectedItem <> "" Then
            comPORT = cmbportname.SelectedItem
        End If
    End Sub

    Private Sub cmbbaudrate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbbaudrate.SelectedIndexChanged
        If cmbbaudrate.SelectedItem <> "" Then
            baudRate = cmbbaudrate.SelectedItem
        End If
    End Sub

    Private Sub cmbdatabits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbdatabits.SelectedIndexChanged
        If cmbdatabits.SelectedItem <> "" Then
            dataBit = cmbdatabits.SelectedItem
        End If
    End Sub
    Private Sub FrmTestPort_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SerialPort1.Close()
        Timer1.Enabled = False
        frmMain.PortTestToolStripMenuItem.Enabled = True
    End Sub

    Private Sub FrmTestPort_Load(sender As Object, e As EventArgs) Handles Me.Load
        Timer1.Enabled = False
        comPORT = ""
        baudRate = ""
        dataBit = ""

        ' Ports are listed before the saved settings are restored, so FindStringExact can match a
        ' saved port name.
        For Each port As String In My.Computer.Ports.SerialPortNames
            cmbportname.Items.Add(port)
        Next

        LoadSavedPortSettings()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RichTextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Each tick takes whatever arrived since the last tick. Error text from ReceiveSerialData is
    ''' shown the same way. Every "k" is removed and the result trimmed, so "  12.5k" becomes
    ''' "12.5".
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim myStr As String
        receivedData = Me.ReceiveSerialData
        RichTextBox1.Text += receivedData + " "
        myStr = Regex.Replace(receivedData, "k", "")
        TextBox1.Text = Trim(myStr)
    End Sub

    ''' <summary>
    ''' ReadExisting does not wait for data; it returns only what is already buffered. A timeout
    ''' keeps polling, but any other exception turns the timer off and stops reads until the user
    ''' reconnects.
    ''' </summary>
    Public Function ReceiveSerialData() As String
        Dim Incoming As String
        Try
            Incoming = SerialPort1.ReadExisting()


            If Incoming Is Nothing Then
                Return Incoming = "Nothing"
            Else
                Return Incoming
            End If


        Catch ex As TimeoutException
            Return "Error: Serial Port read timed out."
        Catch ex As Exception
            Timer1.Enabled = False
            Return "Error: " & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' The log is split on spaces and its last piece, with "k" turned into ".0", is kept in value2,
    ''' so "12k" becomes "12.0". The log is cleared after more than 2000 separators. Clearing
    ''' re-enters this handler with a single empty piece, so it does not loop. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged
        Dim s As String = RichTextBox1.Text
        Dim values() As String = s.Split(" ")
        Dim len As Integer = values.Length - 1
        Try
            value2 = values(len).Replace("k", ".0")
            If len > 2000 Then
                RichTextBox1.Text = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Saving requires the shared isactiveuser value to equal "yes" exactly.
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        Try
            ' The saved values come from the same builder Connect uses, so what is saved matches
            ' what would be applied.
            PortSettingsStore.SaveSettings(BuildSelectedSettings())
            MsgBox("Port settings saved.")
        Catch ex As Exception
            MsgBox("Unable to save port settings: " & ex.Message)
        End Try
    End Sub

    Private Sub LoadSavedPortSettings()
        ' Numbers are turned into text, and stop-bit enum names into combo text, before matching.
        Dim settings As PortSettingsData = PortSettingsStore.LoadSettings()
        SelectComboValue(cmbportname, settings.PortName)
        SelectComboValue(cmbbaudrate, settings.BaudRate.ToString())
        SelectComboValue(cmbdatabits, settings.DataBits.ToString())
        SelectComboValue(cmbparity, settings.Parity)
        SelectComboValue(cmbstopbits, NormalizeStopBitsText(settings.StopBits))

        ' These fields are read from SelectedItem, not from settings. A value missing from a list
        ' only sets the box Text, which leaves SelectedItem as Nothing and the field as "".
        ' BuildSelectedSettings then falls back to the box Text.
        comPORT = Convert.ToString(cmbportname.SelectedItem)
        baudRate = Convert.ToString(cmbbaudrate.SelectedItem)
        dataBit = Convert.ToString(cmbdatabits.SelectedItem)
    End Sub

    Private Sub SelectComboValue(combo As ComboBox, value As String)
        If combo Is Nothing OrElse String.IsNullOrWhiteSpace(value) Then
            Return
        End If

        ' FindStringExact matches the whole item, ignoring case. When nothing matches, the value
        ' is written as free text.
        Dim idx As Integer = combo.FindStringExact(value)
        If idx >= 0 Then
            combo.SelectedIndex = idx
        Else
            combo.Text = value
        End If
    End Sub

    Private Function BuildSelectedSettings() As PortSettingsData
        ' A non-empty field wins over the box text. Unparsable input falls back to the defaults:
        ' baud "abc" gives 9600, data bits give 8, parity "None" and stop bits "1".
        Return New PortSettingsData With {
            .PortName = If(String.IsNullOrWhiteSpace(comPORT), Convert.ToString(cmbportname.Text), comPORT),
            .BaudRate = ParseIntValue(If(String.IsNullOrWhiteSpace(baudRate), Convert.ToString(cmbbaudrate.Text), baudRate), 9600),
            .DataBits = ParseIntValue(If(String.IsNullOrWhiteSpace(dataBit), Convert.ToString(cmbdatabits.Text), dataBit), 8),
            .Parity = If(String.IsNullOrWhiteSpace(Convert.ToString(cmbparity.Text)), "None", Convert.ToString(cmbparity.Text)),
            .StopBits = If(String.IsNullOrWhiteSpace(Convert.ToString(cmbstopbits.Text)), "1", Convert.ToString(cmbstopbits.Text)),
            .Handshake = "None",
            .RtsEnable = True,
            .DtrEnable = True,
            .ReadTimeout = 200,
            .ReceivedBytesThreshold = 1
        }
    End Function

    Private Sub ApplySelectedSettingsToSerialPort()
        Dim settings As PortSettingsData = BuildSelectedSettings()

        SerialPort1.PortName = settings.PortName
        SerialPort1.BaudRate = settings.BaudRate
        SerialPort1.Parity = PortSettingsStore.ParseParity(settings.Parity)
        SerialPort1.DataBits = settings.DataBits
        SerialPort1.StopBits = PortSettingsStore.ParseStopBits(settings.StopBits)
        SerialPort1.Handshake = PortSettingsStore.ParseHandshake(settings.Handshake)
        SerialPort1.RtsEnable = settings.RtsEnable
        SerialPort1.DtrEnable = settings.DtrEnable
        SerialPort1.ReadTimeout = settings.ReadTimeout
        ' Settings built by BuildSelectedSettings always carry 1, so this leaves the port's
        ' existing threshold unchanged.
        If settings.ReceivedBytesThreshold <> 1 Then SerialPort1.ReceivedBytesThreshold = settings.ReceivedBytesThreshold
    End Sub

    ''' <summary>
    ''' Nothing or non-numeric text returns the default. "19200" gives 19200 and "96k" gives the
    ''' default.
    ''' </summary>
    Private Function ParseIntValue(value As String, defaultValue As Integer) As Integer
        Dim parsed As Integer
        If Integer.TryParse(value, parsed) Then
            Return parsed
        End If
        Return defaultValue
    End Function

    ''' <summary>
    ''' StopBits enum names, in any case, become the combo text; "Two" gives "2". Anything else,
    ''' such as "1", is passed through unchanged.
    ''' </summary>
    Private Function NormalizeStopBitsText(value As String) As String
        If String.Equals(value, "OnePointFive", StringComparison.OrdinalIgnoreCase) Then
            Return "1.5"
        ElseIf String.Equals(value, "Two", StringComparison.OrdinalIgnoreCase) Then
            Return "2"
        ElseIf String.Equals(value, "One", StringComparison.OrdinalIgnoreCase) Then
            Return "1"
        End If

        Return value
    End Function

End Class
