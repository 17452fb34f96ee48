' Stores serial port settings for each machine and user pair, preferring a SQL Server table and
' falling back to an XML file beside the executable, and then applies them to a SerialPort.
' Loading and saving both create the table when it is missing. An empty connection string or any
' database error sends loading to the XML file, and saving goes there too. Every value read or
' about to be saved passes through NormalizeSettings, which fills blank or non-positive fields
' from DefaultSettings. Parity, stop bits and handshake are kept as text and converted to enum
' values only when applied to a port.
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Ports
Imports System.Xml.Serialization

Public Module PortSettingsStore
    ''' <summary>
    ''' The machine name is read once, and together with the current user name it forms the key of a
    ''' settings row.
    ''' </summary>
    Private ReadOnly CurrentMachineName As String = Environment.MachineName.Trim()
    ''' <summary>
    ''' The file sits in the application's start folder, so saving to it needs write access there.
    ''' </summary>
    Private ReadOnly PortSettingsFilePath As String = Path.Combine(Application.StartupPath, "PortSettings.xml")

    ''' <summary>
    ''' Returns a new object on every call, so NormalizeSettings and other callers can change it
    ''' without affecting later defaults.
    ''' </summary>
    Public Function DefaultSettings() As PortSettingsData
        Return New PortSettingsData With {
            .PortName = "COM1",
            .BaudRate = 9600,
            .DataBits = 8,
            .Parity = "None",
            .StopBits = "One",
            .Handshake = "None",
            .RtsEnable = True,
            .DtrEnable = True,
            .ReadTimeout = 200,
            .ReceivedBytesThreshold = 1
        }
    End Function

    ''' <summary>
    ''' Lookup order is the database row for this machine and user, then the XML file, then
    ''' defaults. A missing row, a failed connection or a read error all fall through to the file,
    ''' which is not per-user, so on a machine without database access every user shares it.
    ''' </summary>
    Public Function LoadSettings() As PortSettingsData
        Try
            If Not String.IsNullOrWhiteSpace(General.connstr) Then
                Using connection = New SqlConnection(General.connstr)
                    connection.Open()
                    EnsureTable(connection)

                    Using command = New SqlCommand("SELECT TOP 1 PortName, BaudRate, DataBits, Parity, StopBits, Handshake, RtsEnable, DtrEnable, ReadTimeout, ReceivedBytesThreshold FROM dbo.tbl_PortSettings WHERE MachineName = @MachineName and username=@Username", connection)
                        command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                        ' A null user name is matched as an empty string, the same value
                        ' SaveSettings writes, so such rows can be read back.
                        command.Parameters.AddWithValue("@Username", If(General.username, String.Empty))
                        Using reader = command.ExecuteReader()
                            If reader.Read() Then
                                Return ReadSettings(reader)
                            End If
                        End Using
                    End Using
                End Using
            End If
        Catch
        End Try

        Dim xmlSettings = LoadXml(Of PortSettingsData)(PortSettingsFilePath)
        ' A missing or unreadable file yields defaults, and a file that loads still has its blank
        ' or zero fields filled in.
        Return If(xmlSettings Is Nothing, DefaultSettings(), NormalizeSettings(xmlSettings))
    End Function

    Public Sub SaveSettings(settings As PortSettingsData)
        If settings Is Nothing Then
            Throw New ArgumentNullException(NameOf(settings))
        End If

        ' NormalizeSettings changes and returns the caller's own object, so the caller also sees
        ' the filled-in values.
        settings = NormalizeSettings(settings)
        Dim savedToDatabase = False
        Try
            If Not String.IsNullOrWhiteSpace(General.connstr) Then
                Using connection = New SqlConnection(General.connstr)
                    connection.Open()
                    EnsureTable(connection)

                    ' Upsert keyed on machine name and user name: it updates the existing row or
                    ' inserts a new one, and in both cases stamps UpdatedOn with the server's
                    ' time.
                    Dim sql = "IF EXISTS (SELECT 1 FROM dbo.tbl_PortSettings WHERE MachineName = @MachineName and username=@Username) " &
                              "BEGIN " &
                               "UPDATE dbo.tbl_PortSettings SET PortName = @PortName, BaudRate = @BaudRate, DataBits = @DataBits, Parity = @Parity, StopBits = @StopBits, Handshake = @Handshake, RtsEnable = @RtsEnable, DtrEnable = @DtrEnable, ReadTimeout = @ReadTimeout, ReceivedBytesThreshold = @ReceivedBytesThreshold, UpdatedOn = GETDATE() WHERE MachineName = @MachineName and username=@Username " &
                               "END " &
                               "ELSE " &
                               "BEGIN " &
                               "INSERT INTO dbo.tbl_PortSettings (Username,MachineName, PortName, BaudRate, DataBits, Parity, StopBits, Handshake, RtsEnable, DtrEnable, ReadTimeout, ReceivedBytesThreshold, UpdatedOn) VALUES (@Username,@MachineName, @PortName, @BaudRate, @DataBits, @Parity, @StopBits, @Handshake, @RtsEnable, @DtrEnable, @ReadTimeout, @ReceivedBytesThreshold, GETDATE()) " &
                             "END"

                    Using command = New SqlCommand(sql, connection)
                        ' AddParameters supplies every parameter except @Username, which is added
                        ' here.
                        AddParameters(command, settings)
                        command.Parameters.AddWithValue("@Username", If(General.username, String.Empty))
                        command.ExecuteNonQuery()
                    End Using
                End Using
                ' Reached only when ExecuteNonQuery finished without throwing. Any earlier
                ' exception leaves the flag False, and the settings are then written to the XML
                ' file.
                savedToDatabase = True
            End If
        Catch
        End Try

        If Not savedToDatabase Then
            ' Unlike the database path, errors while writing the file are not caught and reach the
            ' caller.
            SaveXml(PortSettingsFilePath, settings)
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored settings afresh on each call instead of taking them as an argument, and
    ''' ignores a null port.
    ''' </summary>
    Public Sub ApplyToSerialPort(port As SerialPort)
        If port Is Nothing Then
            Return
        End If

        Dim settings = LoadSettings()
        port.PortName = settings.PortName
        port.BaudRate = settings.BaudRate
        port.DataBits = settings.DataBits
        ' Unrecognised text maps to None, One or None respectively, so a bad stored value does not
        ' throw here.
        port.Parity = ParseParity(settings.Parity)
        port.StopBits = ParseStopBits(settings.StopBits)
        port.Handshake = ParseHandshake(settings.Handshake)
        port.RtsEnable = settings.RtsEnable
        port.DtrEnable = settings.DtrEnable
        port.ReadTimeout = settings.ReadTimeout
        If settings.ReceivedBytesThreshold <> 1 Then port.ReceivedBytesThreshold = settings.ReceivedBytesThreshold ' 1 is the port's own default; Mono's setter is not implemented
    End Sub

    ''' <summary>
    ''' Creates the table only when it does not exist, and runs before every load and save. The
    ''' primary key on machine name and user name keeps one row per pair, which lets the upsert's IF
    ''' EXISTS choose between UPDATE and INSERT.
    ''' </summary>
    Private Sub EnsureTable(connection As SqlConnection)
        Dim sql = "IF OBJECT_ID('dbo.tbl_PortSettings', 'U') IS NULL " &
                  "BEGIN " &
                  "CREATE TABLE dbo.tbl_PortSettings (" &
                  "Username varchar(100) Not Null," &
                  "MachineName varchar(128) NOT NULL, " &
                  "PortName varchar(50) NULL, " &
                  "BaudRate int NULL, " &
                  "DataBits int NULL, " &
                  "Parity varchar(20) NULL, " &
                  "StopBits varchar(20) NULL, " &
                  "Handshake varchar(30) NULL, " &
                  "RtsEnable bit NOT NULL DEFAULT 1, " &
                  "DtrEnable bit NOT NULL DEFAULT 1, " &
                  "ReadTimeout int NOT NULL DEFAULT 200, " &
                  "ReceivedBytesThreshold int NOT NULL DEFAULT 1, " &
                  "UpdatedOn datetime NOT NULL DEFAULT GETDATE(), " &
                  "PRIMARY KEY (MachineName, Username)) " &
                  "END"
        Using command = New SqlCommand(sql, connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub AddParameters(command As SqlCommand, settings As PortSettingsData)
        command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
        command.Parameters.AddWithValue("@PortName", settings.PortName)
        command.Parameters.AddWithValue("@BaudRate", settings.BaudRate)
        command.Parameters.AddWithValue("@DataBits", settings.DataBits)
        command.Parameters.AddWithValue("@Parity", settings.Parity)
        command.Parameters.AddWithValue("@StopBits", settings.StopBits)
        command.Parameters.AddWithValue("@Handshake", settings.Handshake)
        command.Parameters.AddWithValue("@RtsEnable", settings.RtsEnable)
        command.Parameters.AddWithValue("@DtrEnable", settings.DtrEnable)
        command.Parameters.AddWithValue("@ReadTimeout", settings.ReadTimeout)
        command.Parameters.AddWithValue("@ReceivedBytesThreshold", settings.ReceivedBytesThreshold)
    End Sub

    ''' <summary>
    ''' NULL columns become an empty string, zero or True. NormalizeSettings then replaces the empty
    ''' strings and zeros with defaults.
    ''' </summary>
    Private Function ReadSettings(reader As SqlDataReader) As PortSettingsData
        Return NormalizeSettings(New PortSettingsData With {
            .PortName = DbString(reader("PortName")),
            .BaudRate = DbInt(reader("BaudRate")),
            .DataBits = DbInt(reader("DataBits")),
            .Parity = DbString(reader("Parity")),
            .StopBits = DbString(reader("StopBits")),
            .Handshake = DbString(reader("Handshake")),
            .RtsEnable = DbBool(reader("RtsEnable"), True),
            .DtrEnable = DbBool(reader("DtrEnable"), True),
            .ReadTimeout = DbInt(reader("ReadTimeout")),
            .ReceivedBytesThreshold = DbInt(reader("ReceivedBytesThreshold"))
        })
    End Function

    ''' <summary>
    ''' Fills in only blank strings and numbers of zero or below, so an odd positive value such as a
    ''' baud rate of 1 is kept. RtsEnable and DtrEnable are never changed. Example: BaudRate 0 and
    ''' Parity " " become 9600 and "None".
    ''' </summary>
    Private Function NormalizeSettings(settings As PortSettingsData) As PortSettingsData
        Dim defaults = DefaultSettings()
        If settings Is Nothing Then
            Return defaults
        End If

        If String.IsNullOrWhiteSpace(settings.PortName) Then settings.PortName = defaults.PortName
        If settings.BaudRate <= 0 Then settings.BaudRate = defaults.BaudRate
        If settings.DataBits <= 0 Then settings.DataBits = defaults.DataBits
        If String.IsNullOrWhiteSpace(settings.Parity) Then settings.Parity = defaults.Parity
        If String.IsNullOrWhiteSpace(settings.StopBits) Then settings.StopBits = defaults.StopBits
        If String.IsNullOrWhiteSpace(settings.Handshake) Then settings.Handshake = defaults.Handshake
        If settings.ReadTimeout <= 0 Then settings.ReadTimeout = defaults.ReadTimeout
        If settings.ReceivedBytesThreshold <= 0 Then settings.ReceivedBytesThreshold = defaults.ReceivedBytesThreshold

        Return settings
    End Function

    ''' <summary>
    ''' Matches Odd and Even case-insensitively, and any other text, including null, gives None.
    ''' </summary>
    Public Function ParseParity(value As String) As Parity
        If String.Equals(value, "Odd", StringComparison.OrdinalIgnoreCase) Then
            Return Parity.Odd
        ElseIf String.Equals(value, "Even", StringComparison.OrdinalIgnoreCase) Then
            Return Parity.Even
        End If

        Return Parity.None
    End Function

    ''' <summary>
    ''' Accepts exactly "1.5", exactly "2", or "Two" in any case. Everything else, including the
    ''' stored default "One", gives StopBits.One.
    ''' </summary>
    Public Function ParseStopBits(value As String) As StopBits
        If value = "1.5" Then
            Return StopBits.OnePointFive
        ElseIf value = "2" OrElse String.Equals(value, "Two", StringComparison.OrdinalIgnoreCase) Then
            Return StopBits.Two
        End If

        Return StopBits.One
    End Function

    ''' <summary>
    ''' Matches the enum member names case-insensitively, and unknown text gives Handshake.None.
    ''' </summary>
    Public Function ParseHandshake(value As String) As Handshake
        If String.Equals(value, "RequestToSend", StringComparison.OrdinalIgnoreCase) Then
            Return Handshake.RequestToSend
        ElseIf String.Equals(value, "XOnXOff", StringComparison.OrdinalIgnoreCase) Then
            Return Handshake.XOnXOff
        ElseIf String.Equals(value, "RequestToSendXOnXOff", StringComparison.OrdinalIgnoreCase) Then
            Return Handshake.RequestToSendXOnXOff
        End If

        Return Handshake.None
    End Function

    ''' <summary>
    ''' These three helpers map DBNull or Nothing to a fallback and convert anything else. A value
    ''' that cannot be converted throws, which LoadSettings catches before falling back to the file.
    ''' </summary>
    Private Function DbString(value As Object) As String
        Return If(value Is DBNull.Value OrElse value Is Nothing, "", Convert.ToString(value))
    End Function

    Private Function DbInt(value As Object) As Integer
        Return If(value Is DBNull.Value OrElse value Is Nothing, 0, Convert.ToInt32(value))
    End Function

    Private Function DbBool(value As Object, defaultValue As Boolean) As Boolean
        Return If(value Is DBNull.Value OrElse value Is Nothing, defaultValue, Convert.ToBoolean(value))
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing file or for any read or deserialize failure, and leaves the
    ''' choice of fallback to the caller. The Class constraint is what lets Nothing stand for
    ''' failure.
    ''' </summary>
    Private Function LoadXml(Of T As Class)(filePath As String) As T
        Try
            If Not File.Exists(filePath) Then
                Return Nothing
            End If

            Dim serializer = New XmlSerializer(GetType(T))
            Using stream = New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read)
                Return DirectCast(serializer.Deserialize(stream), T)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    Private Sub SaveXml(Of T)(filePath As String, value As T)
        Dim serializer = New XmlSerializer(GetType(T))
        ' FileMode.Create overwrites any existing file, and FileShare.None keeps other processes
        ' from opening it while it is being written.
        Using stream = New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.None)
            serializer.Serialize(stream, value)
        End Using
    End Sub
End Module
