' Stands in for SQL Server: one client connection speaking TDS 7.4 (PRELOGIN without TLS, LOGIN7, SQL batch,
' RPC sp_executesql and stored procedures, transaction-manager requests, attention), run on its own thread.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>
''' Runs one client connection on its own thread. Run reads each whole TDS message and sends it by
''' packet type to the prelogin, login, SQL batch, RPC, transaction or attention handlers. Each
''' handler writes into a fresh TdsWriter, which Send splits into packets of the size negotiated at
''' login. The Session opened at login holds the transaction state, and it is rolled back and
''' disposed when the connection ends.
''' </summary>
Public Class TdsConnection
    Private ReadOnly client As TcpClient, engine As Engine
    Private stream As NetworkStream
    Private session As Session
    Private packetSize As Integer = 4096, packetId As Byte
    Private Shared lastSpid As Integer = 50
    Private ReadOnly spid As Integer = Interlocked.Increment(lastSpid)
    Private tranId As Long

    Public Sub New(client As TcpClient, engine As Engine)
        Me.client = client : Me.engine = engine
    End Sub

    Public Sub Run()
        Try
            client.NoDelay = True
            stream = client.GetStream()
            Do
                Dim type As Byte, status As Byte
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                ' RESETCONNECTION (a pooled connection taken again) ends an open transaction.
                If (status And &H8) <> 0 AndAlso session IsNot Nothing AndAlso session.InTransaction Then session.Rollback()
                Dim w As New TdsWriter()
                Select Case type
                    Case 18 : Prelogin(w)
                    Case 16 : Login(msg, w)
                    Case 1
                        Dim r As New TdsReader(msg, 0)
                        r.SkipAllHeaders()
                        Dim sql = Encoding.Unicode.GetString(msg, r.Pos, msg.Length - r.Pos)
                        Execute(w, Function() session.ExecuteBatch(sql, New List(Of SqlParam)), False, True)
                    Case 3 : Rpc(msg, w)
                    Case 14 : Transaction(msg, w)
                    Case 6 : w.Done(&HFD, &H20, 0, 0)
                    Case Else : Exit Do
                End Select
                Send(w)
            Loop
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
        Catch ex As Exception
            Console.Error.WriteLine("connection " & spid & ": " & ex.ToString())
        Finally
            Try
                If session IsNot Nothing Then
                    If session.InTransaction Then session.Rollback()
                    session.Dispose()
                End If
            Catch
            End Try
            client.Close()
        End Try
    End Sub

    ' A whole message: packets up to the one marked end-of-message.
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim h(7) As Byte
        Do
            If Not ReadFull(h, 8) Then Return Nothing
            type = h(0) : status = status Or h(1)
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadFull(body, len - 8) Then Return Nothing
            ms.Write(body, 0, len - 8)
        Loop Until (h(1) And 1) <> 0
        Return ms.ToArray()
    End Function

    Private Function ReadFull(buf As Byte(), n As Integer) As Boolean
        Dim got = 0
        Do While got < n
            Dim k = stream.Read(buf, got, n - got)
            If k <= 0 Then Return False
            got += k
        Loop
        Return True
    End Function

    ' The response as tabular-result packets of the negotiated size.
    Private Sub Send(w As TdsWriter)
        Dim data = w.Buf.ToArray()
        Dim pos = 0
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(last, CByte(1), CByte(0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
            p(4) = CByte(spid >> 8) : p(5) = CByte(spid And &HFF)
            packetId = CByte((packetId + 1) And &HFF) : p(6) = packetId
            Array.Copy(data, pos, p, 8, n)
            stream.Write(p, 0, p.Length)
            pos += n
            If last Then Exit Do
        Loop
    End Sub

    ' PRELOGIN answer: version 15.0.2000, encryption NOT_SUP (no TLS at all), no instance, no MARS.
    Private Sub Prelogin(w As TdsWriter)
        Dim opts = {New Byte() {0, 15, 0, 7, &HD0, 0, 0}, New Byte() {1, 2}, New Byte() {2, 0}, New Byte() {3}, New Byte() {4, 0}}
        Dim offset = opts.Length * 5 + 1
        For Each o In opts
            w.B(o(0)) : w.B(CByte(offset >> 8)) : w.B(CByte(offset And &HFF)) : w.B(0) : w.B(CByte(o.Length - 1))
            offset += o.Length - 1
        Next
        w.B(&HFF)
        For Each o In opts
            w.Bytes(o.Skip(1).ToArray())
        Next
    End Sub

    ' LOGIN7: any user and password; the database named in the login becomes current.
    Private Sub Login(msg As Byte(), w As TdsWriter)
        Dim r As New TdsReader(msg, 68)
        Dim ib = r.U16(), cch = r.U16()
        Dim db = Encoding.Unicode.GetString(msg, ib, cch * 2)
        If db = "" Then db = "master"
        Dim size = BitConverter.ToInt32(msg, 8)
        ' The database named in LOGIN7 is only echoed back in the ENVCHANGE and is never passed to
        ' the engine, unlike SQL Server, which refuses a login to a database that does not exist.
        session = engine.OpenSession()
        w.EnvString(1, db, "master")
        w.EnvBinary(7, TdsWriter.Collation, {})
        ' The language requested in LOGIN7 is ignored and us_english is always reported, whereas
        ' SQL Server switches the session to the requested language.
        w.EnvString(2, "us_english", "")
        w.LoginAck()
        If (msg(27) And &H10) <> 0 Then w.B(&HAE) : w.B(&HFF) ' FEATUREEXTACK: no features
        Dim newSize = If(size = 0, packetSize, Math.Max(512, Math.Min(32767, size)))
        w.EnvString(4, newSize.ToString(), packetSize.ToString())
        w.Done(&HFD, 0, 0, 0)
        packetSize = newSize
    End Sub

    ' Runs statements and writes their results; a SqlError comes after the results of the statements before it.
    ' In a procedure each statement ends in DONEINPROC and the whole in RETURNSTATUS + DONEPROC.
    Private Sub Execute(w As TdsWriter, run As Func(Of List(Of StatementResult)), inProc As Boolean, final As Boolean)
        Dim results As List(Of StatementResult) = Nothing
        Dim err As Exception = Nothing
        Dim wasInTran = session.InTransaction
        Try
            results = run()
        Catch ex As SqlError
            err = ex : results = ex.Partial
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString())
            err = ex
        End Try
        If session.InTransaction <> wasInTran Then TranEnv(w, session.InTransaction)
        Dim doneToken As Byte = If(inProc, CByte(&HFF), CByte(&HFD))
        Dim items = If(results, New List(Of StatementResult)).Where(Function(x) (x.Columns IsNot Nothing AndAlso x.Columns.Count > 0) OrElse x.RowsAffected >= 0).ToList()
        Dim t As New TdsWriter()
        Try
            For i = 0 To items.Count - 1
                Dim x = items(i)
                Dim more = If(inProc OrElse err IsNot Nothing OrElse i < items.Count - 1 OrElse Not final, 1, 0)
                If x.Columns IsNot Nothing AndAlso x.Columns.Count > 0 Then
                    t.ResultSet(x)
                    t.Done(doneToken, &H10 Or more, &HC1, x.Rows.Count)
                Else
                    t.Done(doneToken, &H10 Or more, &HC3, x.RowsAffected)
                End If
            Next
            w.Bytes(t.Buf.ToArray())
        Catch ex As Exception ' a value that does not fit its column's type
            Console.Error.WriteLine(ex.ToString())
            err = New SqlError(8114, "Error converting data type: " & ex.Message) : items.Clear()
        End Try
        Dim status = If(final, 0, 1)
        If err IsNot Nothing Then
            Dim se = TryCast(err, SqlError)
            If se IsNot Nothing Then w.Error(se.Number, se.State, se.Severity, se.Message) Else w.Error(50000, 1, 16, err.Message)
            status = status Or 2
        End If
        If inProc Then
            w.ReturnStatus(If(err Is Nothing, 0, -6))
            w.Done(&HFE, status, &HE0, 0)
        ElseIf err IsNot Nothing OrElse items.Count = 0 Then
            w.Done(&HFD, status, 0, 0)
        End If
    End Sub

    ' RPC: sp_executesql (ProcID 10 or by name) or a stored procedure by name; several may come in one message.
    Private Sub Rpc(msg As Byte(), w As TdsWriter)
        Dim r As New TdsReader(msg, 0)
        r.SkipAllHeaders()
        Do
            Dim nameLen = r.U16()
            Dim name As String = Nothing, procId = 0
            If nameLen = &HFFFF Then procId = r.U16() Else name = r.UStr(nameLen)
            r.U16() ' option flags
            Dim ps As New List(Of SqlParam)
            Dim err As SqlError = Nothing
            Do Until r.AtEnd OrElse r.Data(r.Pos) = &H80 OrElse r.Data(r.Pos) = &HFF OrElse r.Data(r.Pos) = &HFE
                Dim p As New SqlParam With {.Name = r.BVarChar()}
                Dim flags = r.B()
                p.IsOutput = (flags And 1) <> 0
                Try
                    p.Value = r.TypedValue(p.Kind)
                Catch ex As SqlError
                    err = ex : Exit Do
                End Try
                If (flags And 2) <> 0 Then p.Value = Nothing ' default value: nothing supplied
                ps.Add(p)
            Loop
            Dim final = r.AtEnd OrElse err IsNot Nothing
            If err IsNot Nothing Then
                Execute(w, Function() As List(Of StatementResult)
                               Throw err
                           End Function, True, True)
                Exit Do
            ElseIf procId = 10 OrElse (name IsNot Nothing AndAlso Regex.IsMatch(name, "^((\[?(sys|dbo)\]?|\[?master\]?\.\[?(sys|dbo)\]?)\.)?\[?sp_executesql\]?$", RegexOptions.IgnoreCase)) Then
                Dim sql = If(ps.Count > 0, TryCast(ps(0).Value, String), "")
                Dim args = ps.Skip(2).ToList()
                If ps.Count > 1 Then AddDeclared(TryCast(ps(1).Value, String), args)
                Execute(w, Function() session.ExecuteBatch(sql, args), True, final)
            ElseIf name IsNot Nothing Then
                Execute(w, Function() session.ExecuteProcedure(name, ps), True, final)
            Else
                Execute(w, Function() As List(Of StatementResult)
                               Throw New SqlError(2812, "Could not find stored procedure '" & procId & "'.")
                           End Function, True, final)
            End If
            If r.AtEnd Then Exit Do
            r.B() ' batch flag between RPCs
        Loop
    End Sub

    ' Parameters declared in sp_executesql's @params but not sent: Value Nothing.
    Private Shared Sub AddDeclared(decl As String, args As List(Of SqlParam))
        If String.IsNullOrEmpty(decl) Then Return
        For Each m As Match In Regex.Matches(decl, "(@[\w@#$]+)\s+(\w+)(\s*\([^)]*\))?(\s+(out|output))?", RegexOptions.IgnoreCase)
            Dim n = m.Groups(1).Value
            If args.Any(Function(a) String.Equals(a.Name.Trim(), n, StringComparison.OrdinalIgnoreCase)) Then Continue For
            args.Add(New SqlParam With {.Name = n, .Value = Nothing, .Kind = KindOf(m.Groups(2).Value), .IsOutput = m.Groups(4).Success})
        Next
    End Sub

    Private Shared Function KindOf(typeName As String) As ColumnKind
        Select Case typeName.ToLowerInvariant()
            Case "int", "smallint", "tinyint" : Return ColumnKind.Int32
            Case "bigint" : Return ColumnKind.Int64
            Case "bit" : Return ColumnKind.Bit
            Case "float", "real" : Return ColumnKind.Float
            Case "decimal", "numeric", "money", "smallmoney" : Return ColumnKind.DecimalNum
            Case "datetime", "datetime2", "date", "smalldatetime", "datetimeoffset", "time" : Return ColumnKind.DateTime
            Case "varbinary", "binary", "image" : Return ColumnKind.VarBinary
            Case Else : Return ColumnKind.NVarChar
        End Select
    End Function

    ' Transaction-manager request: begin (5), commit (7), rollback (8), save (9).
    Private Sub Transaction(msg As Byte(), w As TdsWriter)
        Dim r As New TdsReader(msg, 0)
        r.SkipAllHeaders()
        Dim req = r.U16()
        Try
            Select Case req
                Case 5 : session.BeginTransaction() : TranEnv(w, True)
                Case 7, 8
                    If session.InTransaction Then
                        If req = 7 Then session.Commit() Else session.Rollback()
                        TranEnv(w, False, req = 8)
                    End If
                ' A save request is answered with a plain DONE and sets no savepoint, unlike SQL
                ' Server, which records a named savepoint that a later rollback can return to.
                Case 9
                Case Else : Throw New SqlError(8522, "Distributed transactions are not supported.")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            Dim se = TryCast(ex, SqlError)
            w.Error(If(se Is Nothing, 50000, se.Number), 1, 16, ex.Message)
            w.Done(&HFD, 2, 0, 0)
        End Try
    End Sub

    ' ENVCHANGE for a transaction begun (8), committed (9) or rolled back (10), with its 8-byte descriptor.
    Private Sub TranEnv(w As TdsWriter, began As Boolean, Optional rolledBack As Boolean = False)
        If began Then
            tranId += 1
            w.EnvBinary(8, BitConverter.GetBytes(tranId), {})
        Else
            w.EnvBinary(If(rolledBack, CByte(10), CByte(9)), {}, BitConverter.GetBytes(tranId))
        End If
    End Sub
End Class
