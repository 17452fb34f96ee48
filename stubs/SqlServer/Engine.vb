' Stand-in for SQL Server: the T-SQL engine, running the program's SQL on a SQLite file.
' One SQLite connection under a global lock; a session that begins a transaction owns it until it
' commits or rolls back (other sessions' writes wait for it, their reads go ahead).
Imports System.IO
Imports System.Threading

Partial Public Class Engine
    Friend Conn As SqliteConnection
    Friend Cat As New Catalog
    Friend ReadOnly Gate As New Object
    Friend TxOwner As Session
    Friend Counter As Integer
    ''' <summary>
    ''' A lock wait ends with error 1222 after 20 seconds here, while SQL Server's default
    ''' LOCK_TIMEOUT of -1 waits with no limit.
    ''' </summary>
    Friend Const LockWaitMs As Integer = 20000

    Public Sub New(dataFile As String, schemaFile As String)
        Dim isNew = dataFile = ":memory:" OrElse Not File.Exists(dataFile) OrElse New FileInfo(dataFile).Length = 0
        Conn = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = dataFile, .Pooling = False}.ToString())
        Conn.Open()
        RegisterFunctions()
        Exec("PRAGMA journal_mode=WAL")
        Exec("PRAGMA synchronous=NORMAL")
        Exec("PRAGMA recursive_triggers=OFF")
        Exec("CREATE TABLE IF NOT EXISTS __tsql_obj (name TEXT PRIMARY KEY COLLATE NOCASE, kind TEXT, tbl TEXT, src TEXT)")
        LoadObjects()
        If isNew AndAlso Not String.IsNullOrEmpty(schemaFile) AndAlso File.Exists(schemaFile) Then
            Using s = OpenSession()
                For Each b In Lexer.SplitBatches(File.ReadAllText(schemaFile))
                    Try
                        s.ExecuteBatch(b, New List(Of SqlParam))
                    Catch ex As SqlError
                        Console.Error.WriteLine("schema: error " & ex.Number & ": " & ex.Message & vbLf & "  in batch: " & Left(b.Trim(), 200))
                    End Try
                Next
            End Using
        End If
    End Sub

    Public Function OpenSession() As Session
        Return New Session(Me)
    End Function

    Friend Sub Exec(sql As String)
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Function Scalar(sql As String) As Object
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = sql
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' Procedures, triggers and view types from __tsql_obj, and the table/column catalog.
    Friend Sub LoadObjects()
        Cat.Refresh(Conn)
        Cat.Procs.Clear() : Cat.Triggers.Clear() : Cat.ViewTypes.Clear()
        Dim rows As New List(Of (String, String, String, String))
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "SELECT name, kind, tbl, src FROM __tsql_obj"
            Using r = cmd.ExecuteReader()
                While r.Read()
                    rows.Add((r.GetString(0), r.GetString(1), If(r.IsDBNull(2), "", r.GetString(2)), r.GetString(3)))
                End While
            End Using
        End Using
        For Each row In rows
            Try
                Dim st = StmtParser.Parse(row.Item4)
                If st.Count = 0 Then Continue For
                Select Case row.Item2
                    Case "P" : Dim p = Session.ParseProc(st(0)) : Cat.Procs(p.Name) = p
                    Case "TR" : Dim t = Session.ParseTrigger(st(0)) : Cat.Triggers(t.Name) = t
                    Case "V" : Cat.ViewTypes(row.Item1) = Session.ViewTypesOf(Me, st(0))
                End Select
            Catch ex As SqlError
                Console.Error.WriteLine("engine: cannot load " & row.Item1 & ": " & ex.Message)
            End Try
        Next
    End Sub
End Class

Friend Class ExecCtx
    Public Vars As New Dictionary(Of String, VarInfo)(StringComparer.OrdinalIgnoreCase)
    Public Results As New List(Of StatementResult)
    Public NoCount As Boolean
    Public Pseudo As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Active As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public Depth As Integer
    Public RowCount As Integer
    Public ParamDecl As String = ""
    Public Function Lookup(name As String) As VarInfo
        Dim v As VarInfo = Nothing
        Dim n = name.Trim()
        If n.EndsWith("__raw", StringComparison.OrdinalIgnoreCase) Then n = n.Substring(0, n.Length - 5)
        If Vars.TryGetValue(n, v) Then Return v
        Return Nothing
    End Function
End Class

Friend Class ReturnSignal
    Inherits Exception
End Class

Partial Public Class Session
    Implements IDisposable
    Private ReadOnly _engine As Engine
    Private _inTran As Boolean
    Private _noCount As Boolean
    Private _lastIdentity As Object = DBNull.Value

    Friend Sub New(engine As Engine)
        _engine = engine
    End Sub

    Private ReadOnly Property Conn As SqliteConnection
        Get
            Return _engine.Conn
        End Get
    End Property

    Private ReadOnly Property Cat As Catalog
        Get
            Return _engine.Cat
        End Get
    End Property

    ' ---------------------------------------------------------------- public API
    Public Function ExecuteBatch(sql As String, params As IList(Of SqlParam)) As List(Of StatementResult)
        Dim ctx As New ExecCtx With {.NoCount = _noCount}
        BindParams(ctx, params)
        Dim stmts As List(Of Stmt)
        Try
            stmts = New List(Of Stmt)
            For Each b In Lexer.SplitBatches(If(sql, ""))
                stmts.AddRange(StmtParser.Parse(b))
            Next
        Catch ex As SqlError
            ex.Partial = ctx.Results
            Throw
        End Try
        Enter(stmts.All(Function(s) IsReadOnly(s)))
        Try
            ' Any error stops the rest of the batch here, while SQL Server goes on with the next
            ' statement after many statement-level errors.
            RunList(stmts, ctx)
        Catch ex As ReturnSignal
        Catch ex As SqlError
            ex.Partial = ctx.Results
            Throw
        Catch ex As Exception
            Console.Error.WriteLine("engine: " & ex.ToString())
            Throw New SqlError(50000, ex.Message) With {.Partial = ctx.Results}
        Finally
            _noCount = ctx.NoCount
            Leave()
        End Try
        Return ctx.Results
    End Function

    Public Function ExecuteProcedure(name As String, params As IList(Of SqlParam)) As List(Of StatementResult)
        Dim pn = Catalog.BareName(name)
        Dim proc As ProcInfo = Nothing
        If Not Cat.Procs.TryGetValue(pn, proc) Then Throw New SqlError(2812, "Could not find stored procedure '" & pn & "'.")
        Dim ctx As New ExecCtx With {.NoCount = _noCount}
        Enter(False)
        Try
            For Each sp In If(params, New List(Of SqlParam))
                Dim nm = If(sp.Name, "").Trim()
                If nm = "" OrElse nm.Equals("@RETURN_VALUE", StringComparison.OrdinalIgnoreCase) Then Continue For
                If Not proc.Params.Any(Function(pp) pp.Name.Equals(nm, StringComparison.OrdinalIgnoreCase)) Then
                    Throw New SqlError(8145, nm & " is not a parameter for procedure " & proc.Name & ".")
                End If
            Next
            For Each pp In proc.Params
                Dim sent = If(params, New List(Of SqlParam)).FirstOrDefault(Function(x) x.Name IsNot Nothing AndAlso x.Name.Trim().Equals(pp.Name, StringComparison.OrdinalIgnoreCase))
                Dim vi As New VarInfo With {.Name = pp.Name, .TypeName = pp.TypeName}
                If sent IsNot Nothing AndAlso sent.Value IsNot Nothing Then
                    vi.Value = ForType(ToDb(sent.Value), pp.TypeName)
                ElseIf pp.DefaultToks IsNot Nothing Then
                    vi.Value = ForType(EvalScalar(pp.DefaultToks, ctx), pp.TypeName)
                ElseIf Not pp.IsOutput Then
                    Throw New SqlError(201, "Procedure or function '" & proc.Name & "' expects parameter '" & pp.Name & "', which was not supplied.")
                End If
                ctx.Vars(pp.Name) = vi
            Next
            RunList(proc.Body, ctx)
        Catch ex As ReturnSignal
        Catch ex As SqlError
            ex.Partial = ctx.Results
            Throw
        Catch ex As Exception
            Console.Error.WriteLine("engine: " & ex.ToString())
            Throw New SqlError(50000, ex.Message) With {.Partial = ctx.Results}
        Finally
            Leave()
        End Try
        Return ctx.Results
    End Function

    Public Sub BeginTransaction()
        Enter(False)
        Try
            If _engine.TxOwner Is Me Then Return
            _engine.Exec("BEGIN")
            _engine.TxOwner = Me
            _inTran = True
        Finally
            Leave()
        End Try
    End Sub

    Public Sub Commit()
        EndTran("COMMIT")
    End Sub

    Public Sub Rollback()
        EndTran("ROLLBACK")
    End Sub

    Private Sub EndTran(verb As String)
        SyncLock _engine.Gate
            If _engine.TxOwner Is Me Then
                Try
                    _engine.Exec(verb)
                Catch ex As SqliteException
                    If verb = "COMMIT" Then
                        Try : _engine.Exec("ROLLBACK") : Catch : End Try
                        _engine.TxOwner = Nothing : _inTran = False
                        Monitor.PulseAll(_engine.Gate)
                        Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                    End If
                End Try
                _engine.TxOwner = Nothing
                Monitor.PulseAll(_engine.Gate)
            ElseIf verb = "COMMIT" AndAlso Not _inTran Then
                Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
            End If
            _inTran = False
        End SyncLock
    End Sub

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return _inTran
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If _inTran Then
            Try : Rollback() : Catch : End Try
        End If
    End Sub

    ' ---------------------------------------------------------------- locking
    Private Sub Enter(readOnly_ As Boolean)
        Monitor.Enter(_engine.Gate)
        ' Batches made only of SELECTs without INTO, declarations and SETs skip the wait for
        ' another session's transaction and run on the one shared connection, so they see that
        ' transaction's uncommitted changes, where SQL Server under READ COMMITTED would block
        ' until it ends.
        If readOnly_ Then Return
        Dim deadline = Environment.TickCount64 + Engine.LockWaitMs
        While _engine.TxOwner IsNot Nothing AndAlso _engine.TxOwner IsNot Me
            Dim left_ = deadline - Environment.TickCount64
            If left_ <= 0 OrElse Not Monitor.Wait(_engine.Gate, CInt(left_)) Then
                If _engine.TxOwner IsNot Nothing AndAlso _engine.TxOwner IsNot Me Then
                    Monitor.Exit(_engine.Gate)
                    Throw New SqlError(1222, "Lock request time out period exceeded.")
                End If
            End If
        End While
    End Sub

    Private Sub Leave()
        Monitor.Exit(_engine.Gate)
    End Sub

    Private Shared Function IsReadOnly(s As Stmt) As Boolean
        Select Case s.Kind
            Case StmtKind.Sql
                If s.Toks.Count = 0 Then Return True
                If s.Toks(0).IsKw("SELECT") Then Return Not s.Toks.Any(Function(t) t.IsKw("INTO"))
                Return False
            Case StmtKind.If : Return IsReadOnly(s.ThenS) AndAlso (s.ElseS Is Nothing OrElse IsReadOnly(s.ElseS))
            Case StmtKind.Block : Return s.Body.All(Function(x) IsReadOnly(x))
            Case StmtKind.Declare, StmtKind.SetVar, StmtKind.SetOpt, StmtKind.Return, StmtKind.Noop : Return True
        End Select
        Return False
    End Function

    ' ---------------------------------------------------------------- parameters
    Private Shared Function TypeNameOf(k As ColumnKind) As String
        Select Case k
            Case ColumnKind.Int32 : Return "int"
            Case ColumnKind.Int64 : Return "bigint"
            Case ColumnKind.Bit : Return "bit"
            Case ColumnKind.Float : Return "float"
            Case ColumnKind.DecimalNum : Return "decimal(38,10)"
            Case ColumnKind.DateTime : Return "datetime"
            Case ColumnKind.VarBinary : Return "varbinary"
        End Select
        Return "nvarchar"
    End Function

    Private Sub BindParams(ctx As ExecCtx, params As IList(Of SqlParam))
        If params Is Nothing Then Return
        Dim decl As New List(Of String)
        For Each p In params
            If p Is Nothing OrElse p.Name Is Nothing Then Continue For
            Dim nm = p.Name.Trim()
            If Not nm.StartsWith("@") Then nm = "@" & nm
            Dim vi As New VarInfo With {.Name = nm, .TypeName = TypeNameOf(p.Kind)}
            If p.Value Is Nothing Then
                vi.Missing = True
            Else
                vi.Value = ToDb(p.Value)
                If TypeOf vi.Value Is String AndAlso LooksLikeParamDate(CStr(vi.Value)) Then
                    Dim d As Date
                    If TryParseDate(CStr(vi.Value), d) Then vi.RawValue = CStr(vi.Value) : vi.Value = DateText(d)
                End If
                If TypeOf p.Value Is Date Then vi.TypeName = "datetime"
            End If
            decl.Add(nm & " " & If(vi.TypeName = "nvarchar", "nvarchar(4000)", vi.TypeName))
            ctx.Vars(nm) = vi
        Next
        ctx.ParamDecl = "(" & String.Join(",", decl) & ")"
    End Sub

    ' ---------------------------------------------------------------- interpreter
    Private Sub RunList(stmts As List(Of Stmt), ctx As ExecCtx)
        For Each s In stmts
            RunStmt(s, ctx)
        Next
    End Sub

    Private Sub RunStmt(s As Stmt, ctx As ExecCtx)
        Select Case s.Kind
            Case StmtKind.Sql : ExecSql(s, ctx)
            Case StmtKind.If
                If EvalCond(s.Toks, ctx) Then
                    RunStmt(s.ThenS, ctx)
                ElseIf s.ElseS IsNot Nothing Then
                    RunStmt(s.ElseS, ctx)
                End If
            Case StmtKind.Block : RunList(s.Body, ctx)
            Case StmtKind.Declare : DoDeclare(s.Toks, ctx)
            Case StmtKind.SetVar : DoSetVar(s.Toks, ctx)
            Case StmtKind.SetOpt
                If s.Toks.Count >= 2 AndAlso s.Toks(0).IsKw("NOCOUNT") Then ctx.NoCount = s.Toks(1).IsKw("ON")
            Case StmtKind.Exec : DoExec(s.Toks, ctx)
            Case StmtKind.Tran
                Dim v = s.Toks(0).Up
                If v = "BEGIN" Then
                    ' A nested BEGIN TRAN by the owning session is ignored, here and in
                    ' BeginTransaction, so the first COMMIT commits everything; SQL Server counts
                    ' nesting in @@TRANCOUNT and commits only when the count falls back to zero.
                    If _engine.TxOwner IsNot Me Then _engine.Exec("BEGIN") : _engine.TxOwner = Me : _inTran = True
                ElseIf _engine.TxOwner Is Me Then
                    _engine.Exec(If(v = "COMMIT", "COMMIT", "ROLLBACK"))
                    _engine.TxOwner = Nothing : _inTran = False
                    Monitor.PulseAll(_engine.Gate)
                ElseIf v = "COMMIT" Then
                    Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                Else
                    Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
                End If
            Case StmtKind.CreateProc : CreateProc(s, ctx)
            Case StmtKind.CreateTrigger : CreateTrigger(s, ctx)
            Case StmtKind.Return : Throw New ReturnSignal()
            Case StmtKind.Noop
        End Select
    End Sub

    Friend Function NewTranslator(ctx As ExecCtx) As Translator
        Return New Translator With {.Cat = Cat, .VarLookup = AddressOf ctx.Lookup, .Pseudo = ctx.Pseudo, .RowCount = ctx.RowCount, .LastIdentity = _lastIdentity}
    End Function

    Private Shared Function Tk(kind As TokKind, text As String) As Token
        Return New Token(kind, text)
    End Function

    Private Function EvalCond(cond As List(Of Token), ctx As ExecCtx) As Boolean
        Dim l As New List(Of Token) From {Tk(TokKind.Ident, "SELECT"), Tk(TokKind.Ident, "CASE"), Tk(TokKind.Ident, "WHEN"), Tk(TokKind.Op, "(")}
        l.AddRange(cond)
        l.AddRange({Tk(TokKind.Op, ")"), Tk(TokKind.Ident, "THEN"), Tk(TokKind.Num, "1"), Tk(TokKind.Ident, "ELSE"), Tk(TokKind.Num, "0"), Tk(TokKind.Ident, "END")})
        Dim r = RunQuery(l, ctx)
        Return r.Rows.Count > 0 AndAlso Convert.ToInt64(r.Rows(0)(0)) = 1
    End Function

    Private Function EvalScalar(expr As List(Of Token), ctx As ExecCtx) As Object
        Dim l As New List(Of Token) From {Tk(TokKind.Ident, "SELECT")}
        If expr.Count > 0 AndAlso expr(0).IsKw("SELECT") Then
            l.Add(Tk(TokKind.Op, "(")) : l.AddRange(expr) : l.Add(Tk(TokKind.Op, ")"))
        Else
            l.AddRange(expr)
        End If
        Dim r = RunQuery(l, ctx, raw:=True)
        If r.Rows.Count = 0 Then Return DBNull.Value
        Return r.Rows(0)(0)
    End Function

    Private Sub DoDeclare(toks As List(Of Token), ctx As ExecCtx)
        For Each part In SplitTop(toks)
            If part.Count = 0 OrElse part(0).Kind <> TokKind.Var Then Throw New SqlError(102, "Incorrect syntax near 'DECLARE'.")
            Dim i = 1
            If i < part.Count AndAlso part(i).IsKw("AS") Then i += 1
            Dim eq = part.FindIndex(Function(t) t.IsOp("="))
            Dim typeToks = part.GetRange(i, If(eq < 0, part.Count, eq) - i)
            ' Table variables are refused here, although SQL Server supports DECLARE @name TABLE
            ' (...).
            If typeToks.Count > 0 AndAlso typeToks(0).IsKw("TABLE") Then Throw New SqlError(50000, "Table variables are not supported by this server.")
            Dim vi As New VarInfo With {.Name = part(0).Text, .TypeName = TypeTextOf(typeToks)}
            If eq >= 0 Then vi.Value = ForType(EvalScalar(part.GetRange(eq + 1, part.Count - eq - 1), ctx), vi.TypeName)
            ctx.Vars(vi.Name) = vi
        Next
    End Sub

    Private Shared Function TypeTextOf(toks As List(Of Token)) As String
        Return String.Join("", toks.Select(Function(t) t.Text)).ToLowerInvariant()
    End Function

    Private Sub DoSetVar(toks As List(Of Token), ctx As ExecCtx)
        Dim vi = ctx.Lookup(toks(0).Text)
        If vi Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & toks(0).Text & """.")
        If toks.Count < 3 Then Throw New SqlError(102, "Incorrect syntax near '" & toks(0).Text & "'.")
        Dim op = toks(1).Text
        Dim expr = toks.GetRange(2, toks.Count - 2)
        If op <> "=" Then
            ' += -= : @v = @v op (expr)
            Dim l As New List(Of Token) From {toks(0), Tk(TokKind.Op, op.Substring(0, 1)), Tk(TokKind.Op, "(")}
            l.AddRange(expr) : l.Add(Tk(TokKind.Op, ")"))
            expr = l
        End If
        vi.Value = ForType(EvalScalar(expr, ctx), vi.TypeName)
        vi.RawValue = Nothing
        vi.Missing = False
    End Sub

    Friend Shared Function SplitTop(toks As List(Of Token)) As List(Of List(Of Token))
        Dim res As New List(Of List(Of Token))
        Dim cur As New List(Of Token)
        Dim depth = 0
        For Each t In toks
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t.IsOp(",") Then
                res.Add(cur) : cur = New List(Of Token)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 OrElse res.Count > 0 Then res.Add(cur)
        Return res
    End Function

    ' EXEC proc [@p =] value, ...
    Private Sub DoExec(toks As List(Of Token), ctx As ExecCtx)
        If toks.Count = 0 Then Return
        Dim i = 0
        ' A leading @var = before the procedure name is skipped, so the procedure's RETURN status
        ' is never stored in that variable as SQL Server would store it.
        If toks(0).Kind = TokKind.Var AndAlso i + 1 < toks.Count AndAlso toks(1).IsOp("=") Then i = 2
        Dim nameParts As New List(Of String)
        While i < toks.Count AndAlso (toks(i).IsName OrElse toks(i).IsOp("."))
            If toks(i).IsName Then nameParts.Add(toks(i).Text)
            i += 1
        End While
        Dim pname = If(nameParts.Count > 0, nameParts(nameParts.Count - 1), "")
        Dim proc As ProcInfo = Nothing
        If Not Cat.Procs.TryGetValue(pname, proc) Then Throw New SqlError(2812, "Could not find stored procedure '" & pname & "'.")
        Dim args = SplitTop(toks.GetRange(i, toks.Count - i))
        Dim sent As New List(Of SqlParam)
        Dim pos = 0
        For Each a In args
            If a.Count = 0 Then Continue For
            Dim nm As String
            Dim ex = a
            If a.Count >= 3 AndAlso a(0).Kind = TokKind.Var AndAlso a(1).IsOp("=") Then
                nm = a(0).Text : ex = a.GetRange(2, a.Count - 2)
            Else
                nm = If(pos < proc.Params.Count, proc.Params(pos).Name, "@p" & pos)
            End If
            ' OUTPUT markers are dropped and the procedure's final parameter values are not copied
            ' back into the caller's variables, unlike SQL Server.
            If ex.Count > 0 AndAlso ex(ex.Count - 1).IsKw("OUT", "OUTPUT") Then ex = ex.GetRange(0, ex.Count - 1)
            Dim v = EvalScalar(ex, ctx)
            sent.Add(New SqlParam With {.Name = nm, .Value = v})
            pos += 1
        Next
        Dim child As New ExecCtx With {.NoCount = ctx.NoCount}
        For Each pp In proc.Params
            Dim sp = sent.FirstOrDefault(Function(x) x.Name.Trim().Equals(pp.Name, StringComparison.OrdinalIgnoreCase))
            Dim vi As New VarInfo With {.Name = pp.Name, .TypeName = pp.TypeName}
            If sp IsNot Nothing Then
                vi.Value = ForType(sp.Value, pp.TypeName)
            ElseIf pp.DefaultToks IsNot Nothing Then
                vi.Value = ForType(EvalScalar(pp.DefaultToks, child), pp.TypeName)
            Else
                Throw New SqlError(201, "Procedure or function '" & proc.Name & "' expects parameter '" & pp.Name & "', which was not supplied.")
            End If
            child.Vars(pp.Name) = vi
        Next
        Try
            RunList(proc.Body, child)
        Catch ex As ReturnSignal
        Finally
            ctx.Results.AddRange(child.Results)
        End Try
    End Sub
End Class
