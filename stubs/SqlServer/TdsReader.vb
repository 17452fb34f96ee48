' Stands in for SQL Server: reads TDS 7.4 requests, above all the typed RPC parameter values (TYPE_INFO + value).
Imports System.IO
Imports System.Numerics

Public Class TdsReader
    Public ReadOnly Data As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), pos As Integer)
        Me.Data = data : Me.Pos = pos
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property
    Public Function B() As Byte
        Pos += 1 : Return Data(Pos - 1)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(Data, Pos, r, 0, n) : Pos += n : Return r
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Public Function U64() As ULong
        Pos += 8 : Return BitConverter.ToUInt64(Data, Pos - 8)
    End Function
    Public Function UStr(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function
    Public Function BVarChar() As String
        Return UStr(B())
    End Function

    ' Skips ALL_HEADERS (its first DWORD is its own total length).
    Public Sub SkipAllHeaders()
        If Data.Length - Pos < 4 Then Return
        Dim n = I32()
        Pos += n - 4
    End Sub

    ' Little-endian unsigned integer of n bytes.
    Private Function UInt(n As Integer) As Long
        Dim v As Long = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or Data(Pos + i)
        Next
        Pos += n : Return v
    End Function

    ' Reads TYPE_INFO and the value that follows; returns the value (DBNull.Value for NULL) and its kind.
    Public Function TypedValue(ByRef kind As ColumnKind) As Object
        Dim t = B()
        Select Case t
            Case &H30, &H34, &H38, &H7F, &H32, &H3B, &H3E, &H3D, &H3A, &H3C, &H7A ' fixed-length types
                Return Fixed(t, Select1(t), kind)
            Case &H26, &H68, &H6D, &H6F, &H6E ' INTN, BITN, FLTN, DATETIMN, MONEYN
                Dim max = B(), len = B()
                Dim ft = NFixed(t, If(len = 0, max, len))
                If len = 0 Then Fixed(ft, 0, kind) : Return DBNull.Value
                Return Fixed(ft, len, kind)
            Case &H24 ' GUID
                B() : kind = ColumnKind.NVarChar
                If B() = 0 Then Return DBNull.Value
                Return New Guid(Bytes(16)).ToString()
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                B() : B() : Dim scale = B()
                kind = ColumnKind.DecimalNum
                Dim len = B()
                If len = 0 Then Return DBNull.Value
                Dim positive = B() = 1
                ' The magnitude goes through Decimal here, so a DECIMAL or NUMERIC value wider
                ' than Decimal's range throws OverflowException in this stub, while SQL Server
                ' accepts up to 38 digits.
                Dim m As New BigInteger(Bytes(len - 1).Concat({CByte(0)}).ToArray())
                Dim d = CDec(m) / CDec(BigInteger.Pow(10, scale))
                Return If(positive, d, -d)
            Case &H28, &H29, &H2A, &H2B ' DATEN, TIMEN, DATETIME2N, DATETIMEOFFSETN
                kind = ColumnKind.DateTime
                Dim scale As Integer = If(t = &H28, 0, B())
                Dim len = B()
                If len = 0 Then Return DBNull.Value
                Dim timeLen = If(t = &H28, 0, If(scale <= 2, 3, If(scale <= 4, 4, 5)))
                Dim time = If(timeLen = 0, 0L, UInt(timeLen) * CLng(Math.Pow(10, 7 - scale)))
                ' A TIME parameter comes back as a Date on 1 January 1900, not as a time-of-day
                ' value as in SQL Server.
                If t = &H29 Then Return New Date(1900, 1, 1).AddTicks(time)
                Dim d = New Date(1, 1, 1).AddDays(UInt(3)).AddTicks(time)
                ' A DATETIMEOFFSET value is shifted to its own offset and returned as a plain
                ' Date, so the offset is dropped, unlike SQL Server, which keeps it with the
                ' value.
                If t = &H2B Then d = New DateTimeOffset(d, TimeSpan.Zero).ToOffset(TimeSpan.FromMinutes(CShort(UInt(2)))).DateTime
                Return d
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, BIGVARCHAR, BIGCHAR, BIGVARBIN, BIGBINARY
                Dim max = U16()
                Dim isBin = t = &HA5 OrElse t = &HAD
                ' The collation bytes are skipped, and non-Unicode text is later decoded as
                ' Latin-1 whatever collation was sent, whereas SQL Server decodes by the
                ' collation's code page.
                If Not isBin Then Bytes(5)
                Dim raw As Byte()
                If max = &HFFFF Then
                    raw = Plp()
                Else
                    Dim len = U16()
                    raw = If(len = &HFFFF, Nothing, Bytes(len))
                End If
                Return Blob(raw, If(isBin, 0, If(t = &HE7 OrElse t = &HEF, 2, 1)), kind)
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                I32()
                If t <> &H22 Then Bytes(5)
                Dim len = I32()
                Return Blob(If(len = -1, Nothing, Bytes(len)), If(t = &H22, 0, If(t = &H63, 2, 1)), kind)
            Case Else
                Throw New SqlError(8016, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Parameter type &H" & t.ToString("X2") & " is not supported.")
        End Select
    End Function

    Private Shared Function Select1(t As Byte) As Integer
        Select Case t
            Case &H30, &H32 : Return 1
            Case &H34 : Return 2
            Case &H38, &H3B, &H3A, &H7A : Return 4
            Case Else : Return 8
        End Select
    End Function
    ' The fixed-length type of a nullable type's value of n bytes.
    Private Shared Function NFixed(t As Byte, n As Integer) As Byte
        Select Case t
            Case &H26 : Return If(n = 1, CByte(&H30), If(n = 2, CByte(&H34), If(n = 4, CByte(&H38), CByte(&H7F))))
            Case &H68 : Return &H32
            Case &H6D : Return If(n = 4, CByte(&H3B), CByte(&H3E))
            Case &H6F : Return If(n = 4, CByte(&H3A), CByte(&H3D))
            Case Else : Return If(n = 4, CByte(&H7A), CByte(&H3C))
        End Select
    End Function

    ' A fixed-length value of type t (len 0: only sets the kind).
    Private Function Fixed(t As Byte, len As Integer, ByRef kind As ColumnKind) As Object
        Select Case t
            Case &H30, &H34, &H38 : kind = ColumnKind.Int32
            Case &H7F : kind = ColumnKind.Int64
            Case &H32 : kind = ColumnKind.Bit
            Case &H3B, &H3E : kind = ColumnKind.Float
            Case &H3D, &H3A : kind = ColumnKind.DateTime
            Case Else : kind = ColumnKind.DecimalNum
        End Select
        If len = 0 Then Return Nothing
        Select Case t
            Case &H30 : Return CInt(B())
            Case &H34 : Pos += 2 : Return CInt(BitConverter.ToInt16(Data, Pos - 2))
            Case &H38 : Return I32()
            Case &H7F : Pos += 8 : Return BitConverter.ToInt64(Data, Pos - 8)
            Case &H32 : Return B() <> 0
            Case &H3B : Pos += 4 : Return CDbl(BitConverter.ToSingle(Data, Pos - 4))
            Case &H3E : Pos += 8 : Return BitConverter.ToDouble(Data, Pos - 8)
            Case &H3A : Dim days = U16() : Return New Date(1900, 1, 1).AddDays(days).AddMinutes(U16())
            Case &H3D
                Dim days = I32(), ticks = CUInt(I32() And &HFFFFFFFFL)
                Return New Date(1900, 1, 1).AddDays(days).AddTicks(CLng(Math.Round(ticks * 100000.0 / 3)))
            Case &H7A : Return CDec(I32()) / 10000D
            Case Else
                Dim hi As Long = I32(), lo As Long = I32() And &HFFFFFFFFL
                Return CDec((hi << 32) Or lo) / 10000D
        End Select
    End Function

    ' PLP_BODY: total length (or NULL), then chunks up to a zero-length terminator.
    Private Function Plp() As Byte()
        If U64() = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Data, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function Blob(raw As Byte(), charSize As Integer, ByRef kind As ColumnKind) As Object
        kind = If(charSize = 0, ColumnKind.VarBinary, ColumnKind.NVarChar)
        If raw Is Nothing Then Return DBNull.Value
        If charSize = 0 Then Return raw
        Return If(charSize = 2, Encoding.Unicode, Encoding.Latin1).GetString(raw)
    End Function
End Class
