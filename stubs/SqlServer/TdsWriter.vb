' Stands in for SQL Server: writes the TDS 7.4 response tokens (LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE, ERROR, ...).
Imports System.IO
Imports System.Globalization
Imports System.Numerics

Public Class TdsWriter
    Public ReadOnly Buf As New MemoryStream()
    ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly Day0 As New Date(1900, 1, 1)

    Public Sub B(v As Byte)
        Buf.WriteByte(v)
    End Sub
    Public Sub Bytes(v As Byte())
        Buf.Write(v, 0, v.Length)
    End Sub
    Public Sub U16(v As Integer)
        Bytes(BitConverter.GetBytes(CUShort(v And &HFFFF)))
    End Sub
    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub BVarChar(s As String)
        B(CByte(s.Length)) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub USVarChar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ' A token with a USHORT length before its body.
    Public Sub Token(type As Byte, body As Action(Of TdsWriter))
        Dim t As New TdsWriter()
        body(t)
        B(type) : U16(CInt(t.Buf.Length)) : Bytes(t.Buf.ToArray())
    End Sub

    Public Sub EnvString(type As Byte, newValue As String, oldValue As String)
        Token(&HE3, Sub(t)
                        t.B(type) : t.BVarChar(newValue) : t.BVarChar(oldValue)
                    End Sub)
    End Sub
    Public Sub EnvBinary(type As Byte, newValue As Byte(), oldValue As Byte())
        Token(&HE3, Sub(t)
                        t.B(type) : t.B(CByte(newValue.Length)) : t.Bytes(newValue) : t.B(CByte(oldValue.Length)) : t.Bytes(oldValue)
                    End Sub)
    End Sub

    Public Sub LoginAck()
        Token(&HAD, Sub(t)
                        ' LOGINACK always carries the same fixed TDS version and server version
                        ' bytes, unlike SQL Server, which reports its own.
                        t.B(1) : t.Bytes({&H74, 0, 0, 4}) : t.BVarChar("Microsoft SQL Server") : t.Bytes({15, 0, 7, &HD0})
                    End Sub)
    End Sub

    Public Sub [Error](number As Integer, state As Byte, severity As Byte, message As String)
        Token(&HAA, Sub(t)
                        t.I32(number) : t.B(state) : t.B(severity) : t.USVarChar(message)
                        ' Server name, procedure name and line number are fixed here, whereas SQL
                        ' Server fills them from the failing statement.
                        t.BVarChar("SqlServer") : t.BVarChar("") : t.I32(1)
                    End Sub)
    End Sub

    ' DONE (&HFD), DONEPROC (&HFE), DONEINPROC (&HFF). status: 1 MORE, 2 ERROR, &H10 COUNT, &H20 ATTN.
    Public Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        B(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Public Sub ReturnStatus(v As Integer)
        B(&H79) : I32(v)
    End Sub

    ' One result set: COLMETADATA and its ROWs. Long text/binary columns go as (max), i.e. PLP.
    Public Sub ResultSet(r As StatementResult)
        ' Column metadata (nullable flag, (max) length, precision) is derived from the values in
        ' the rows, while SQL Server sends each column's declared type.
        Dim cols = r.Columns
        Dim isMax(cols.Count - 1) As Boolean, prec(cols.Count - 1) As Byte
        For i = 0 To cols.Count - 1
            prec(i) = cols(i).Precision
            For Each row In r.Rows
                Dim v = row(i)
                If v Is Nothing OrElse v Is DBNull.Value Then Continue For
                Select Case cols(i).Kind
                    Case ColumnKind.NVarChar : If Text(v).Length > 4000 Then isMax(i) = True
                    Case ColumnKind.VarBinary : If CType(v, Byte()).Length > 8000 Then isMax(i) = True
                    Case ColumnKind.DecimalNum
                        Dim digits = BigInteger.Abs(Mantissa(v, cols(i).Scale)).ToString().Length
                        If digits > prec(i) Then prec(i) = CByte(Math.Min(38, Math.Max(digits, cols(i).Scale)))
                End Select
            Next
        Next
        B(&H81) : U16(cols.Count)
        For i = 0 To cols.Count - 1
            I32(0) : U16(1) ' user type; flags: nullable
            Select Case cols(i).Kind
                Case ColumnKind.Int32 : B(&H26) : B(4)
                Case ColumnKind.Int64 : B(&H26) : B(8)
                Case ColumnKind.Bit : B(&H68) : B(1)
                Case ColumnKind.Float : B(&H6D) : B(8)
                Case ColumnKind.DecimalNum : B(&H6A) : B(17) : B(prec(i)) : B(cols(i).Scale)
                ' Every date goes out as DATETIME, rounded to 1/300 second, whatever type the
                ' source column had.
                Case ColumnKind.DateTime : B(&H6F) : B(8)
                ' Every text column goes out as NVARCHAR with one fixed collation, unlike SQL
                ' Server, which sends each column's own type and collation.
                Case ColumnKind.NVarChar : B(&HE7) : U16(If(isMax(i), &HFFFF, 8000)) : Bytes(Collation)
                Case ColumnKind.VarBinary : B(&HA5) : U16(If(isMax(i), &HFFFF, 8000))
            End Select
            BVarChar(If(cols(i).Name, ""))
        Next
        For Each row In r.Rows
            B(&HD1)
            For i = 0 To cols.Count - 1
                Value(cols(i), isMax(i), row(i))
            Next
        Next
    End Sub

    Private Sub Value(c As ResultColumn, isMax As Boolean, v As Object)
        Dim isNull = v Is Nothing OrElse v Is DBNull.Value
        Select Case c.Kind
            Case ColumnKind.NVarChar, ColumnKind.VarBinary
                Dim data = If(isNull, Nothing, If(c.Kind = ColumnKind.NVarChar, Encoding.Unicode.GetBytes(Text(v)), CType(v, Byte())))
                If Not isMax Then
                    If isNull Then U16(&HFFFF) Else U16(data.Length) : Bytes(data)
                ElseIf isNull Then
                    I64(-1)
                Else
                    I64(data.Length)
                    If data.Length > 0 Then I32(data.Length) : Bytes(data)
                    I32(0)
                End If
            Case Else
                If isNull Then B(0) : Return
                Select Case c.Kind
                    Case ColumnKind.Int32 : B(4) : I32(Convert.ToInt32(v))
                    Case ColumnKind.Int64 : B(8) : I64(Convert.ToInt64(v))
                    Case ColumnKind.Bit : B(1) : B(If(Convert.ToBoolean(v), CByte(1), CByte(0)))
                    Case ColumnKind.Float : B(8) : Bytes(BitConverter.GetBytes(Convert.ToDouble(v, CultureInfo.InvariantCulture)))
                    Case ColumnKind.DecimalNum
                        Dim m = Mantissa(v, c.Scale)
                        B(17) : B(If(m.Sign < 0, CByte(0), CByte(1)))
                        Dim mb = BigInteger.Abs(m).ToByteArray()
                        Array.Resize(mb, 16) : Bytes(mb)
                    Case ColumnKind.DateTime
                        Dim d = Convert.ToDateTime(v, CultureInfo.InvariantCulture)
                        Dim days = CInt(Math.Floor((d.Date - Day0).TotalDays))
                        Dim ticks = CLng(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0))
                        If ticks >= 25920000 Then days += 1 : ticks = 0
                        B(8) : I32(days) : I32(CInt(ticks))
                End Select
        End Select
    End Sub

    Private Shared Function Text(v As Object) As String
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ' The decimal's digits at the column's scale, as an integer.
    Private Shared Function Mantissa(v As Object, scale As Byte) As BigInteger
        Dim d = Math.Round(Convert.ToDecimal(v, CultureInfo.InvariantCulture), Math.Min(CInt(scale), 28), MidpointRounding.AwayFromZero)
        Dim bits = Decimal.GetBits(d)
        Dim m = (New BigInteger(bits(2) And &HFFFFFFFFL) << 64) + (New BigInteger(bits(1) And &HFFFFFFFFL) << 32) + New BigInteger(bits(0) And &HFFFFFFFFL)
        m *= BigInteger.Pow(10, scale - ((bits(3) >> 16) And &HFF))
        Return If(bits(3) < 0, -m, m)
    End Function
End Class
