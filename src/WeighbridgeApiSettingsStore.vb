' Keeps the weighbridge API settings for each machine and user in a SQL Server table, and holds
' the active values in public module fields. LoadSettings and LoadByWBId read the row keyed by the
' current machine name and username and return it as a WeighbridgeApiSettingsData. ApplySettings
' copies such an object into the fields. SaveSettings validates an object, inserts or updates its
' row, and then applies it, while UpdateRuntimeTokens writes the current fields back through
' SaveSettings. Every database path first calls EnsureTable on the open connection, so the table
' exists and has its columns before any query runs.
Imports System.Data.SqlClient

Public Module WeighbridgeApiSettingsStore
    ''' <summary>
    ''' Read once, when the module initialises; if the WeighbridgeApiBaseUrl app setting is absent,
    ''' the literal after it is used. This value is also the fallback wherever a stored or supplied
    ''' base URL is blank.
    ''' </summary>
    Private ReadOnly DefaultWeighbridgeBaseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("WeighbridgeApiBaseUrl"), "https://eravanna.ukmdtss.in/")
    ''' <summary>
    ''' Captured once and trimmed, so every query and insert uses exactly the same key value for
    ''' this machine.
    ''' </summary>
    Private ReadOnly CurrentMachineName As String = Environment.MachineName.Trim()

    ''' <summary>
    ''' These fields start empty except for the base URL, and ApplySettings overwrites them.
    ''' </summary>
    Public WeighbridgeBaseUrl As String = DefaultWeighbridgeBaseUrl
    Public WeighbridgeNo As String = ""
    Public WeighbridgeLesseeId As String = ""
    Public WeighbridgeMineralId As String = ""
    Public WeighbridgeApiToken As String = ""
    Public WeighbridgeCurrentRefreshToken As String = ""

    ''' <summary>
    ''' Never throws. It returns an object with only BaseUrl set when connstr is blank, when no row
    ''' matches, or when opening, migrating or reading fails, because the empty Catch discards the
    ''' error, so the caller cannot tell these cases apart.
    ''' </summary>
    Public Function LoadSettings() As WeighbridgeApiSettingsData
        Dim settings As New WeighbridgeApiSettingsData() With {
            .BaseUrl = DefaultWeighbridgeBaseUrl
        }
        If String.IsNullOrWhiteSpace(connstr) Then
            Return settings
        End If

        Try
            Using connection As New SqlConnection(connstr)
                connection.Open()
                EnsureTable(connection)

                Using command As New SqlCommand("SELECT TOP 1 BaseUrl, WBId, LesseeId, MineralId, RefreshToken, ApiToken FROM dbo.tbl_WeighbridgeApiSettings WHERE MachineName = @MachineName and username=@Username", connection)
                    command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                    ' A null username is sent as an empty string, matching the value SaveSettings
                    ' stores for null, so those rows are still found.
                    command.Parameters.AddWithValue("@Username", If(username, String.Empty))
                    Using reader = command.ExecuteReader()
                        If reader.Read() Then
                            ' The primary key on MachineName and Username allows at most one
                            ' matching row, so TOP 1 needs no ORDER BY.
                            settings = ReadSettings(reader)
                        End If
                    End Using
                End Using
            End Using
        Catch
        End Try

        Return settings
    End Function

    ''' <summary>
    ''' Unlike LoadSettings, database errors reach the caller here. It returns Nothing for a blank
    ''' id, a blank connstr or no match. Because the key is machine plus user, the single row is
    ''' returned only when its stored WBId equals the trimmed argument; for example, "WB7 " finds a
    ''' row saved as "WB7".
    ''' </summary>
    Public Function LoadByWBId(wbId As String) As WeighbridgeApiSettingsData
        If String.IsNullOrWhiteSpace(wbId) OrElse String.IsNullOrWhiteSpace(connstr) Then
            Return Nothing
        End If

        Using connection As New SqlConnection(connstr)
            connection.Open()
            EnsureTable(connection)

            Using command As New SqlCommand("SELECT TOP 1 BaseUrl, WBId, LesseeId, MineralId, RefreshToken, ApiToken FROM dbo.tbl_WeighbridgeApiSettings WHERE MachineName = @MachineName AND WBId = @WBId and username=@Username", connection)
                command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                command.Parameters.AddWithValue("@WBId", wbId.Trim())
                command.Parameters.AddWithValue("@Username", If(username, String.Empty))

                Using reader = command.ExecuteReader()
                    If reader.Read() Then
                        ' Returning from inside the Using blocks still disposes the reader, the
                        ' command and the connection.
                        Return ReadSettings(reader)
                    End If
                End Using
            End Using
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' The argument checks come before the connstr check, so bad input raises ArgumentException
    ''' even when no database is configured. LesseeId is required here although its column allows
    ''' NULL.
    ''' </summary>
    Public Sub SaveSettings(settings As WeighbridgeApiSettingsData)
        If settings Is Nothing Then
            Throw New ArgumentNullException(NameOf(settings))
        End If

        If String.IsNullOrWhiteSpace(settings.BaseUrl) Then
            Throw New ArgumentException("Base URL is required.")
        End If

        If String.IsNullOrWhiteSpace(settings.WBId) Then
            Throw New ArgumentException("WB Id is required.")
        End If

        If String.IsNullOrWhiteSpace(settings.LesseeId) Then
            Throw New ArgumentException("Lessee Id is required.")
        End If

        If String.IsNullOrWhiteSpace(connstr) Then
            Throw New InvalidOperationException("Database connection is not ready.")
        End If

        Using connection As New SqlConnection(connstr)
            connection.Open()
            EnsureTable(connection)

            ' The existence check and the UPDATE match on machine name and username, the same key
            ' that LoadSettings reads and the table's primary key. A new row takes the current
            ' machine name.
            Dim sql As String = "IF EXISTS (SELECT 1 FROM dbo.tbl_WeighbridgeApiSettings WHERE MachineName = @MachineName AND username=@Username) " &
                                "BEGIN " &
                                "UPDATE dbo.tbl_WeighbridgeApiSettings " &
                                "SET BaseUrl = @BaseUrl, WBId = @WBId, LesseeId = @LesseeId, MineralId = @MineralId, RefreshToken = @RefreshToken, ApiToken = @ApiToken, UpdatedOn = GETDATE() " &
                                "WHERE MachineName = @MachineName AND username=@Username " &
                                "END " &
                                "ELSE " &
                                "BEGIN " &
                                "INSERT INTO dbo.tbl_WeighbridgeApiSettings (Username,MachineName, BaseUrl, WBId, LesseeId, MineralId, RefreshToken, ApiToken, CreatedOn, UpdatedOn) " &
                                "VALUES (@Username,@MachineName, @BaseUrl, @WBId, @LesseeId, @MineralId, @RefreshToken, @ApiToken, GETDATE(), GETDATE()) " &
                                "END"

            Using command As New SqlCommand(sql, connection)
                ' AddParameters supplies every parameter the SQL uses except @Username, which is
                ' added here.
                AddParameters(command, settings)
                command.Parameters.AddWithValue("@Username", If(username, String.Empty))
                command.ExecuteNonQuery()
            End Using
        End Using

        ' The fields change only after the write succeeds; if the connection or ExecuteNonQuery
        ' throws, the runtime state is left as it was.
        ApplySettings(settings)
    End Sub

    ''' <summary>
    ''' Does nothing when connstr or WeighbridgeNo is blank. Any exception from SaveSettings, such
    ''' as one for a blank LesseeId, is swallowed. On success, SaveSettings reapplies the same
    ''' values to the fields, now trimmed.
    ''' </summary>
    Public Sub UpdateRuntimeTokens()
        If String.IsNullOrWhiteSpace(connstr) OrElse String.IsNullOrWhiteSpace(WeighbridgeNo) Then
            Return
        End If

        Try
            SaveSettings(New WeighbridgeApiSettingsData() With {
                .BaseUrl = WeighbridgeBaseUrl,
                .WBId = WeighbridgeNo,
                .LesseeId = WeighbridgeLesseeId,
                .MineralId = WeighbridgeMineralId,
                .RefreshToken = WeighbridgeCurrentRefreshToken,
                .ApiToken = WeighbridgeApiToken
            })
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Merge rules: the base URL is always replaced, with blank becoming the default. WBId and
    ''' LesseeId change only when non-blank, so earlier values survive. MineralId is always
    ''' replaced, with Nothing becoming empty. Each token is replaced whenever it is not Nothing, so
    ''' an empty string clears it. For example, WBId "" with ApiToken "" keeps WeighbridgeNo but
    ''' empties WeighbridgeApiToken.
    ''' </summary>
    Public Sub ApplySettings(settings As WeighbridgeApiSettingsData)
        If settings Is Nothing Then
            Return
        End If

        WeighbridgeBaseUrl = If(String.IsNullOrWhiteSpace(settings.BaseUrl), DefaultWeighbridgeBaseUrl, settings.BaseUrl.Trim())

        If Not String.IsNullOrWhiteSpace(settings.WBId) Then
            WeighbridgeNo = settings.WBId.Trim()
        End If

        If Not String.IsNullOrWhiteSpace(settings.LesseeId) Then
            WeighbridgeLesseeId = settings.LesseeId.Trim()
        End If

        WeighbridgeMineralId = If(settings.MineralId, String.Empty).Trim()

        If settings.RefreshToken IsNot Nothing Then
            WeighbridgeCurrentRefreshToken = settings.RefreshToken.Trim()
        End If

        If settings.ApiToken IsNot Nothing Then
            WeighbridgeApiToken = settings.ApiToken.Trim()
        End If
    End Sub

    ''' <summary>
    ''' Runs seven statements on each call, every one guarded by an existence or length check. Once
    ''' the schema matches, repeating it on each connection changes nothing.
    ''' </summary>
    Private Sub EnsureTable(connection As SqlConnection)
        Dim createTableSql As String = "IF OBJECT_ID('dbo.tbl_WeighbridgeApiSettings', 'U') IS NULL " &
                                       "BEGIN " &
                                       "CREATE TABLE dbo.tbl_WeighbridgeApiSettings (" &
                                       "Username varchar(128) NOT NULL, " &
                                       "MachineName varchar(128) NOT NULL, " &
                                       "BaseUrl varchar(250) NULL, " &
                                       "WBId varchar(50) NOT NULL, " &
                                       "LesseeId varchar(50) NULL, " &
                                       "MineralId varchar(50) NULL, " &
                                       "RefreshToken varchar(max) NULL, " &
                                       "ApiToken varchar(max) NULL, " &
                                       "CreatedOn datetime NOT NULL DEFAULT GETDATE(), " &
                                       "UpdatedOn datetime NOT NULL DEFAULT GETDATE(), " &
                                       "CONSTRAINT PK_tbl_WeighbridgeApiSettings PRIMARY KEY (MachineName, Username)" &
                                       ") " &
                                       "END"

        Using command As New SqlCommand(createTableSql, connection)
            command.ExecuteNonQuery()
        End Using

        ' These four ALTERs act only when an existing table lacks the column; a table created by
        ' the statement above already has all of them.
        Using command As New SqlCommand("IF COL_LENGTH('dbo.tbl_WeighbridgeApiSettings', 'BaseUrl') IS NULL ALTER TABLE dbo.tbl_WeighbridgeApiSettings ADD BaseUrl varchar(250) NULL", connection)
            command.ExecuteNonQuery()
        End Using

        Using command As New SqlCommand("IF COL_LENGTH('dbo.tbl_WeighbridgeApiSettings', 'MineralId') IS NULL ALTER TABLE dbo.tbl_WeighbridgeApiSettings ADD MineralId varchar(50) NULL", connection)
            command.ExecuteNonQuery()
        End Using

        ' Adding a NOT NULL column with a default makes SQL Server fill the existing rows with
        ' GETDATE(), so the ALTER succeeds on a table that already holds rows.
        Using command As New SqlCommand("IF COL_LENGTH('dbo.tbl_WeighbridgeApiSettings', 'CreatedOn') IS NULL ALTER TABLE dbo.tbl_WeighbridgeApiSettings ADD CreatedOn datetime NOT NULL DEFAULT GETDATE()", connection)
            command.ExecuteNonQuery()
        End Using

        Using command As New SqlCommand("IF COL_LENGTH('dbo.tbl_WeighbridgeApiSettings', 'UpdatedOn') IS NULL ALTER TABLE dbo.tbl_WeighbridgeApiSettings ADD UpdatedOn datetime NOT NULL DEFAULT GETDATE()", connection)
            command.ExecuteNonQuery()
        End Using

        ' Keeps only the newest row per MachineName and Username (latest UpdatedOn, then CreatedOn,
        ' then lowest WBId). This runs before the unique index is created, because duplicate keys
        ' would make that CREATE fail.
        Using command As New SqlCommand("IF OBJECT_ID('dbo.tbl_WeighbridgeApiSettings', 'U') IS NOT NULL " &
                                        "BEGIN " &
                                        ";WITH RankedSettings AS (" &
                                        "SELECT MachineName, WBId, ROW_NUMBER() OVER (PARTITION BY MachineName, Username ORDER BY UpdatedOn DESC, CreatedOn DESC, WBId) AS RowNumber " &
                                        "FROM dbo.tbl_WeighbridgeApiSettings" &
                                        ") " &
                                        "DELETE FROM RankedSettings WHERE RowNumber > 1 " &
                                        "END", connection)
            command.ExecuteNonQuery()
        End Using

        ' Covers the same columns as the primary key and is created only when no index of this
        ' name exists on the table.
        Using command As New SqlCommand("IF NOT EXISTS (SELECT 1 FROM sys.indexes WHERE name = 'UX_tbl_WeighbridgeApiSettings_MachineName' AND object_id = OBJECT_ID('dbo.tbl_WeighbridgeApiSettings')) " &
                                        "CREATE UNIQUE INDEX UX_tbl_WeighbridgeApiSettings_MachineName ON dbo.tbl_WeighbridgeApiSettings (MachineName, Username)", connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' BaseUrl and WBId were already checked as non-blank by SaveSettings, so Trim cannot meet
    ''' Nothing. The other values are stored untrimmed, with Nothing mapped to an empty string, so
    ''' stored tokens may keep surrounding whitespace that ApplySettings trims later.
    ''' </summary>
    Private Sub AddParameters(command As SqlCommand, settings As WeighbridgeApiSettingsData)
        command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
        command.Parameters.AddWithValue("@BaseUrl", settings.BaseUrl.Trim())
        command.Parameters.AddWithValue("@WBId", settings.WBId.Trim())
        command.Parameters.AddWithValue("@LesseeId", If(settings.LesseeId, String.Empty))
        command.Parameters.AddWithValue("@MineralId", If(settings.MineralId, String.Empty))
        command.Parameters.AddWithValue("@RefreshToken", If(settings.RefreshToken, String.Empty))
        command.Parameters.AddWithValue("@ApiToken", If(settings.ApiToken, String.Empty))
    End Sub

    ''' <summary>
    ''' Convert.ToString turns DBNull into an empty string, so nullable columns come back as ""
    ''' rather than Nothing. When applied, an empty token therefore clears the matching field, and a
    ''' blank BaseUrl becomes the default.
    ''' </summary>
    Private Function ReadSettings(reader As SqlDataReader) As WeighbridgeApiSettingsData
        Dim baseUrl As String = Convert.ToString(reader("BaseUrl"))

        If String.IsNullOrWhiteSpace(baseUrl) Then
            baseUrl = DefaultWeighbridgeBaseUrl
        End If

        Return New WeighbridgeApiSettingsData() With {
            .BaseUrl = baseUrl,
            .WBId = Convert.ToString(reader("WBId")),
            .LesseeId = Convert.ToString(reader("LesseeId")),
            .MineralId = Convert.ToString(reader("MineralId")),
            .RefreshToken = Convert.ToString(reader("RefreshToken")),
            .ApiToken = Convert.ToString(reader("ApiToken"))
        }
    End Function
End Module
