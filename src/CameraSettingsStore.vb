' Loads and saves per-machine camera settings and weighbridge service settings, using a SQL Server
' table keyed by machine name as the first choice and XML files in the application folder as a
' fallback. Each load opens a connection, creates its table if it does not exist, reads this
' machine's row, and turns nulls into empty values through the Db helpers. Any database error is
' swallowed, and the XML file is tried next, then hard-coded defaults. A camera save upserts the
' row and writes the XML file only when the database write did not finish, so the file is a
' fallback copy, not a mirror.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization

Public Module CameraSettingsStore
    ''' <summary>
    ''' Read once when the module initializes and trimmed, so every query in this module uses the
    ''' same key.
    ''' </summary>
    Private ReadOnly CurrentMachineName As String = Environment.MachineName.Trim()
    ''' <summary>
    ''' Both files live beside the executable, so writing them needs write access to that folder.
    ''' </summary>
    Private ReadOnly CameraSettingsFilePath As String = Path.Combine(Application.StartupPath, "CameraSettings.xml")
    Private ReadOnly ErawannaSettingsFilePath As String = Path.Combine(Application.StartupPath, "WeighbridgeErawannaSettings.xml")

    ''' <summary>
    ''' A database row wins, then the XML file, then defaults. Null columns become "" or 0, not
    ''' defaults, so a row with a null CameraPort loads as port 0, not 554.
    ''' </summary>
    Public Function LoadSettings() As CameraSettingsData
        Try
            Using connection As New SqlConnection(CStr(connstr))
                connection.Open()
                ' The table is created on first use; if the account cannot create it, the
                ' exception sends control to the XML fallback.
                EnsureCameraSettingsTable(connection)
                ' MachineName is the table's primary key, so at most one row can match.
                Using command As New SqlCommand("SELECT TOP 1 CameraHost, CameraPort, CameraUser, CameraPassword, Channel1, Channel2, StreamSubtype FROM dbo.tbl_CameraSettings WHERE MachineName = @MachineName", connection)
                    command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                    Using reader As SqlDataReader = command.ExecuteReader()
                        If reader.Read() Then
                            Return New CameraSettingsData With {
                                .CameraHost = DbString(reader("CameraHost")),
                                .CameraPort = DbInt(reader("CameraPort")),
                                .CameraUser = DbString(reader("CameraUser")),
                                .CameraPassword = DbString(reader("CameraPassword")),
                                .Channel1 = DbInt(reader("Channel1")),
                                .Channel2 = DbInt(reader("Channel2")),
                                .StreamSubtype = DbInt(reader("StreamSubtype"))
                            }
                        End If
                    End Using
                End Using
            End Using
        Catch
        End Try

        ' Reached when the connection or query fails or no row exists for this machine; LoadXml
        ' returns Nothing for a missing or unreadable file.
        Dim xmlSettings As CameraSettingsData = LoadXml(Of CameraSettingsData)(CameraSettingsFilePath)
        If xmlSettings IsNot Nothing Then Return xmlSettings

        ' Used only when neither source gives settings; these values are returned but not
        ' persisted.
        Return New CameraSettingsData With {
            .CameraHost = "192.168.1.108",
            .CameraPort = 554,
            .CameraUser = "admin",
            .CameraPassword = "<camera-password>",
            .Channel1 = 1,
            .Channel2 = 2,
            .StreamSubtype = 0
        }
    End Function

    ''' <summary>
    ''' Any failure in connecting, creating the table or running the upsert leaves saved False and
    ''' sends the settings to the XML file, whose own errors are not caught here.
    ''' </summary>
    Public Sub SaveSettings(settings As CameraSettingsData)
        Dim saved As Boolean = False
        Try
            Using connection As New SqlConnection(CStr(connstr))
                connection.Open()
                EnsureCameraSettingsTable(connection)
                ' A single batch either updates the row matching both machine name and username or
                ' inserts a new one, stamping UpdatedOn in both cases.
                Dim sql As String = "IF EXISTS (SELECT 1 FROM dbo.tbl_CameraSettings WHERE MachineName = @MachineName and  username=@Username) BEGIN UPDATE dbo.tbl_CameraSettings SET CameraHost = @CameraHost, CameraPort = @CameraPort, CameraUser = @CameraUser, CameraPassword = @CameraPassword, Channel1 = @Channel1, Channel2 = @Channel2, StreamSubtype = @StreamSubtype, UpdatedOn = GETDATE() WHERE MachineName = @MachineName and  username=@Username END ELSE BEGIN INSERT INTO dbo.tbl_CameraSettings (Username,MachineName, CameraHost, CameraPort, CameraUser, CameraPassword, Channel1, Channel2, StreamSubtype, UpdatedOn) VALUES (@Username,@MachineName, @CameraHost, @CameraPort, @CameraUser, @CameraPassword, @Channel1, @Channel2, @StreamSubtype, GETDATE()) END"
                Using command As New SqlCommand(sql, connection)
                    ' A Nothing username is sent as "" because a SQL comparison with NULL is never
                    ' true, so the update branch could not match it.
                    command.Parameters.AddWithValue("@Username", If(username, ""))
                    command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                    ' DbValue stores blank text as NULL and trims the rest; "  cam1 " is saved as
                    ' "cam1", and "   " loads back as "".
                    command.Parameters.AddWithValue("@CameraHost", DbValue(settings.CameraHost))
                    command.Parameters.AddWithValue("@CameraPort", settings.CameraPort)
                    command.Parameters.AddWithValue("@CameraUser", DbValue(settings.CameraUser))
                    command.Parameters.AddWithValue("@CameraPassword", DbValue(settings.CameraPassword))
                    command.Parameters.AddWithValue("@Channel1", settings.Channel1)
                    command.Parameters.AddWithValue("@Channel2", settings.Channel2)
                    command.Parameters.AddWithValue("@StreamSubtype", settings.StreamSubtype)
                    command.ExecuteNonQuery()
                End Using
            End Using
            ' Set after the Using blocks close, so it is only True when the whole database write
            ' completed.
            saved = True
        Catch
        End Try

        If Not saved Then
            ' Because the file is written only here, an older file can remain after successful
            ' database saves and is what LoadSettings falls back to.
            SaveXml(CameraSettingsFilePath, settings)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same database, XML file, defaults order as LoadSettings. A null IsActive column
    ''' reads as False, while the default object has IsActive True.
    ''' </summary>
    Public Function LoadErawannaSettings() As ErawannaMasterData
        Try
            Using connection As New SqlConnection(CStr(connstr))
                connection.Open()
                EnsureErawannaSettingsTable(connection)
                ' Like the camera read, this one filters by machine name only.
                Using command As New SqlCommand("SELECT TOP 1 WeighbridgeName, WeighbridgeCode, ErawannaUrl, ErawannaUser, ErawannaPassword, IsActive FROM dbo.tbl_WeighbridgeErawannaSettings WHERE MachineName = @MachineName", connection)
                    command.Parameters.AddWithValue("@MachineName", CurrentMachineName)
                    Using reader As SqlDataReader = command.ExecuteReader()
                        If reader.Read() Then
                            Return New ErawannaMasterData With {
                                .WeighbridgeName = DbString(reader("WeighbridgeName")),
                                .WeighbridgeCode = DbString(reader("WeighbridgeCode")),
                                .ErawannaUrl = DbString(reader("ErawannaUrl")),
                                .ErawannaUser = DbString(reader("ErawannaUser")),
                                .ErawannaPassword = DbString(reader("ErawannaPassword")),
                                .IsActive = DbBool(reader("IsActive"))
                            }
                        End If
                    End Using
                End Using
            End Using
        Catch
        End Try

        Dim xmlSettings As ErawannaMasterData = LoadXml(Of ErawannaMasterData)(ErawannaSettingsFilePath)
        If xmlSettings IsNot Nothing Then Return xmlSettings

        ' Its string properties stay Nothing, unlike the database path, which yields "".
        Return New ErawannaMasterData With {.IsActive = True}
    End Function

    Public Sub SaveErawannaSettings(settings As ErawannaMasterData)
    End Sub

    ''' <summary>
    ''' The OBJECT_ID check with type 'U' makes repeat calls do nothing; an existing table with
    ''' other columns is left unchanged.
    ''' </summary>
    Private Sub EnsureCameraSettingsTable(connection As SqlConnection)
        Using command As New SqlCommand("IF OBJECT_ID('dbo.tbl_CameraSettings', 'U') IS NULL BEGIN CREATE TABLE dbo.tbl_CameraSettings (" &
                                        "MachineName varchar(128) NOT NULL PRIMARY KEY, " &
                                        "Username varchar(128) NULL, " &
                                        "CameraHost varchar(100) NULL, " &
                                        "CameraPort int NULL, " &
                                        "CameraUser varchar(100) NULL, " &
                                        "CameraPassword varchar(200) NULL, " &
                                        "Channel1 int NULL, " &
                                        "Channel2 int NULL, " &
                                        "StreamSubtype int NULL, " &
                                        "UpdatedOn datetime NOT NULL DEFAULT GETDATE()) END", connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' IsActive defaults to 1, so rows inserted without that column count as active.
    ''' </summary>
    Private Sub EnsureErawannaSettingsTable(connection As SqlConnection)
        Using command As New SqlCommand("IF OBJECT_ID('dbo.tbl_WeighbridgeErawannaSettings', 'U') IS NULL BEGIN CREATE TABLE dbo.tbl_WeighbridgeErawannaSettings (" &
                                        "MachineName varchar(128) NOT NULL PRIMARY KEY, " &
                                        "WeighbridgeName varchar(150) NULL, " &
                                        "WeighbridgeCode varchar(50) NULL, " &
                                        "ErawannaUrl varchar(300) NULL, " &
                                        "ErawannaUser varchar(100) NULL, " &
                                        "ErawannaPassword varchar(200) NULL, " &
                                        "IsActive bit NOT NULL DEFAULT 1, " &
                                        "UpdatedOn datetime NOT NULL DEFAULT GETDATE()) END", connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' DBNull from the reader or Nothing both become "", so callers never get Nothing from a
    ''' database read.
    ''' </summary>
    Private Function DbString(value As Object) As String
        If value Is DBNull.Value OrElse value Is Nothing Then
            Return ""
        End If
        Return Convert.ToString(value)
    End Function

    ''' <summary>
    ''' A null becomes 0. Convert.ToInt32 throws on non-numeric or out-of-range values, which during
    ''' a load falls through to the XML fallback.
    ''' </summary>
    Private Function DbInt(value As Object) As Integer
        If value Is DBNull.Value OrElse value Is Nothing Then
            Return 0
        End If
        Return Convert.ToInt32(value)
    End Function

    ''' <summary>
    ''' A SQL bit column arrives as Boolean. A null becomes False.
    ''' </summary>
    Private Function DbBool(value As Object) As Boolean
        If value Is DBNull.Value OrElse value Is Nothing Then
            Return False
        End If
        Return Convert.ToBoolean(value)
    End Function

    Private Function DbValue(value As String) As Object
        If String.IsNullOrWhiteSpace(value) Then
            Return DBNull.Value
        End If
        Return value.Trim()
    End Function

    ''' <summary>
    ''' The Class constraint allows Nothing as a result. A missing, locked, malformed or wrong-type
    ''' file all return Nothing, so callers treat a bad file the same as an absent one.
    ''' </summary>
    Private Function LoadXml(Of T As Class)(filePath As String) As T
        Try
            If Not File.Exists(filePath) Then Return Nothing
            Dim serializer As New XmlSerializer(GetType(T))
            Using stream As New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.Read)
                Return CType(serializer.Deserialize(stream), T)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' FileMode.Create truncates any existing file and FileShare.None blocks readers while writing.
    ''' Exceptions reach the caller.
    ''' </summary>
    Private Sub SaveXml(Of T)(filePath As String, value As T)
        Dim serializer As New XmlSerializer(GetType(T))
        Using stream As New FileStream(filePath, FileMode.Create, FileAccess.Write, FileShare.None)
            serializer.Serialize(stream, value)
        End Using
    End Sub
End Module
