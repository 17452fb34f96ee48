' Stand-in for SQL Server: running translated statements (queries, DML with emulated triggers, DDL) and typing results.

Partial Public Class Session
    ' ---------------------------------------------------------------- dispatch
    Private Sub ExecSql(s As Stmt, ctx As ExecCtx)
        Dim toks = s.Toks
        If toks.Count = 0 Then Return
        Dim first = toks(0).Up
        Select Case first
            Case "SELECT"
                If toks.Count > 2 AndAlso toks(1).Kind = TokKind.Var AndAlso (toks(2).IsOp("=") OrElse toks(2).Text.EndsWith("=")) Then
                    AssignSelect(toks, ctx)
                    Return
                End If
                If toks.Any(Function(t) t.IsKw("INTO")) AndAlso IntoTarget(toks) IsNot Nothing Then
                    SelectInto(toks, ctx) : Return
                End If
                Dim r = RunQuery(toks, ctx)
                ctx.RowCount = r.Rows.Count
                ctx.Results.Add(r)
            Case "WITH"
                Dim verb = MainVerb(toks)
                If verb = "SELECT" Then
                    Dim r = RunQuery(toks, ctx)
                    ctx.RowCount = r.Rows.Count
                    ctx.Results.Add(r)
                Else
                    Dml(CteDml(toks, verb), ctx)
                End If
            Case "INSERT", "UPDATE", "DELETE", "MERGE"
                Dml(toks, ctx)
            Case "TRUNCATE"
                ' TRUNCATE becomes a plain DELETE, so DELETE triggers fire and any identity
                ' counter keeps its position. In SQL Server, TRUNCATE TABLE fires no DELETE
                ' triggers and resets the identity seed.
                Dim l As New List(Of Token) From {Tk(TokKind.Ident, "DELETE"), Tk(TokKind.Ident, "FROM")}
                l.AddRange(toks.Skip(2))
                Dml(l, ctx)
            Case "CREATE", "ALTER", "DROP"
                Ddl(s, ctx)
            Case Else
                Throw New SqlError(156, "Incorrect syntax near the keyword '" & toks(0).Text & "'.")
        End Select
    End Sub

    Private Shared Function MainVerb(toks As List(Of Token)) As String
        Dim depth = 0
        For i = 1 To toks.Count - 1
            Dim t = toks(i)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t.IsKw("SELECT", "INSERT", "UPDATE", "DELETE", "MERGE") Then Return t.Up
        Next
        Return "SELECT"
    End Function

    Private Shared Function IntoTarget(toks As List(Of Token)) As String
        Dim depth = 0
        For i = 0 To toks.Count - 2
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsKw("INTO") AndAlso toks(i + 1).IsName Then Return toks(i + 1).Text
        Next
        Return Nothing
    End Function

    ' SELECT ... INTO t FROM ...: CREATE TABLE t AS SELECT ...
    Private Sub SelectInto(toks As List(Of Token), ctx As ExecCtx)
        Dim depth = 0, at = -1
        For i = 0 To toks.Count - 2
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsKw("INTO") Then at = i : Exit For
        Next
        Dim target = toks(at + 1).Text
        Dim l = New List(Of Token)(toks)
        l.RemoveRange(at, 2)
        Dim tr = NewTranslator(ctx)
        Dim sql = tr.Translate(l)
        Dim tmp = target.StartsWith("#")
        RunNonQuery("CREATE " & If(tmp, "TEMP ", "") & "TABLE [" & target & "] AS " & sql, tr, ctx)
        _engine.Cat.Refresh(Conn)
        Dim n = Convert.ToInt32(_engine.Scalar("SELECT changes()"))
        AddCount(ctx, CInt(_engine.Scalar("SELECT count(*) FROM [" & target & "]")))
    End Sub

    Private Sub AddCount(ctx As ExecCtx, n As Integer)
        ctx.RowCount = n
        ctx.Results.Add(New StatementResult With {.RowsAffected = If(ctx.NoCount, -1, n)})
    End Sub

    ' SELECT @a = expr, @b = expr FROM ...
    Private Sub AssignSelect(toks As List(Of Token), ctx As ExecCtx)
        Dim selEnd = toks.Count
        Dim depth = 0
        For i = 1 To toks.Count - 1
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsKw("FROM", "WHERE", "GROUP", "ORDER", "HAVING", "UNION") Then selEnd = i : Exit For
        Next
        Dim items = SplitTop(toks.GetRange(1, selEnd - 1))
        Dim targets As New List(Of (VarInfo, String))
        Dim l As New List(Of Token) From {Tk(TokKind.Ident, "SELECT")}
        For Each it In items
            If it.Count < 3 OrElse it(0).Kind <> TokKind.Var Then Throw New SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.")
            Dim vi = ctx.Lookup(it(0).Text)
            If vi Is Nothing Then Throw New SqlError(137, "Must declare the scalar variable """ & it(0).Text & """.")
            If l.Count > 1 Then l.Add(Tk(TokKind.Op, ","))
            Dim op = it(1).Text
            If op <> "=" Then
                l.Add(it(0)) : l.Add(Tk(TokKind.Op, op.Substring(0, 1))) : l.Add(Tk(TokKind.Op, "("))
                l.AddRange(it.Skip(2)) : l.Add(Tk(TokKind.Op, ")"))
            Else
                l.AddRange(it.Skip(2))
            End If
            targets.Add((vi, op))
        Next
        l.AddRange(toks.Skip(selEnd))
        Dim r = RunQuery(l, ctx, raw:=True)
        If r.Rows.Count > 0 Then
            Dim last = r.Rows(r.Rows.Count - 1)
            For i = 0 To targets.Count - 1
                targets(i).Item1.Value = ForType(last(i), targets(i).Item1.TypeName)
                targets(i).Item1.RawValue = Nothing
                targets(i).Item1.Missing = False
            Next
        End If
        ctx.RowCount = r.Rows.Count
    End Sub

    ' ---------------------------------------------------------------- SQLite calls
    Private Function MakeCommand(sql As String, tr As Translator, ctx As ExecCtx) As SqliteCommand
        Dim cmd = Conn.CreateCommand()
        cmd.CommandText = sql
        For Each v In tr.UsedVars
            Dim vi = ctx.Lookup(v)
            If vi Is Nothing Then
                cmd.Dispose()
                Throw New SqlError(137, "Must declare the scalar variable """ & v & """.")
            End If
            If vi.Missing Then
                cmd.Dispose()
                Throw New SqlError(8178, "The parameterized query '" & ctx.ParamDecl & "' expects the parameter '" & vi.Name & "', which was not supplied.")
            End If
            cmd.Parameters.AddWithValue(Translator.ParamName(v), If(vi.Value, DBNull.Value))
            If vi.RawValue IsNot Nothing Then cmd.Parameters.AddWithValue(Translator.ParamName(v & "__raw"), vi.RawValue)
        Next
        Return cmd
    End Function

    Private Function RunNonQuery(sql As String, tr As Translator, ctx As ExecCtx) As Integer
        Using cmd = MakeCommand(sql, tr, ctx)
            Try
                Return cmd.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw MapError(ex, sql)
            Catch ex As InvalidOperationException When ex.Message.Contains("TSQLERR:")
                Throw MapMessage(ex.Message, sql)
            End Try
        End Using
    End Function

    Friend Function RunQuery(toks As List(Of Token), ctx As ExecCtx, Optional raw As Boolean = False) As StatementResult
        Dim tr = NewTranslator(ctx)
        Dim sql = tr.Translate(toks, True)
        Dim res As New StatementResult()
        Dim names As New List(Of String), decls As New List(Of String)
        Using cmd = MakeCommand(sql, tr, ctx)
            Try
                Using r = cmd.ExecuteReader()
                    Dim n = r.FieldCount
                    For i = 0 To n - 1
                        names.Add(r.GetName(i))
                        Dim dt As String = Nothing
                        Try : dt = r.GetDataTypeName(i) : Catch : End Try
                        decls.Add(dt)
                    Next
                    While r.Read()
                        Dim row(n - 1) As Object
                        For i = 0 To n - 1
                            row(i) = If(r.IsDBNull(i), DBNull.Value, r.GetValue(i))
                        Next
                        res.Rows.Add(row)
                    End While
                End Using
            Catch ex As SqliteException
                Throw MapError(ex, sql)
            Catch ex As InvalidOperationException When ex.Message.Contains("TSQLERR:")
                Throw MapMessage(ex.Message, sql)
            End Try
        End Using
        If raw Then Return res
        TypeResult(res, names, decls, tr)
        Return res
    End Function

    Private Shared ReadOnly FallbackTypes As New HashSet(Of String)(StringComparer.Ordinal) From {"INTEGER", "REAL", "TEXT", "BLOB", ""}

    ' Column names and kinds as SQL Server would give them; values converted to those kinds.
    Private Sub TypeResult(res As StatementResult, names As List(Of String), decls As List(Of String), tr As Translator)
        Dim n = names.Count
        Dim perCol(n - 1) As SelectItem
        Dim items = tr.Items
        If items IsNot Nothing Then
            Dim stars = items.Where(Function(x) x.IsStar).Count()
            If stars = 0 AndAlso items.Count = n Then
                For i = 0 To n - 1 : perCol(i) = items(i) : Next
            ElseIf stars = 1 AndAlso items.Count - 1 <= n Then
                Dim expand = n - (items.Count - 1)
                Dim c = 0
                For Each it In items
                    If it.IsStar Then
                        c += expand
                    Else
                        perCol(c) = it : c += 1
                    End If
                Next
            End If
        End If
        res.Columns = New List(Of ResultColumn)
        For i = 0 To n - 1
            Dim rc As New ResultColumn()
            Dim it = perCol(i)
            rc.Name = If(it IsNot Nothing AndAlso it.Name IsNot Nothing, it.Name, names(i))
            Dim prec As Byte = 18, scale As Byte = 2
            Dim k As ColumnKind? = Nothing
            Dim decl = decls(i)
            If decl Is Nothing OrElse (res.Rows.Count = 0 AndAlso FallbackTypes.Contains(decl)) Then
                decl = ""
                Dim src = If(it Is Nothing, names(i), it.SourceCol)
                If src IsNot Nothing Then
                For Each t In tr.TablesUsed
                    Dim ci = Cat.Column(t, src)
                    If ci IsNot Nothing AndAlso ci.Decl <> "" Then decl = ci.Decl : Exit For
                Next
                End If
            End If
            If Not FallbackTypes.Contains(decl) Then
                k = KindOfDecl(decl, prec, scale)
                If k = ColumnKind.DecimalNum Then
                    Dim full = Cat.DecimalDecl(names(i))
                    If full IsNot Nothing Then KindOfDecl(full, prec, scale)
                End If
            End If
            If k Is Nothing AndAlso it IsNot Nothing AndAlso it.Kind IsNot Nothing Then k = KindOfDecl(it.Kind, prec, scale)
            If k Is Nothing Then
                For Each t In tr.TablesUsed
                    Dim vt As Dictionary(Of String, String) = Nothing
                    If Cat.ViewTypes.TryGetValue(t, vt) AndAlso vt.ContainsKey(names(i)) Then
                        k = KindOfDecl(vt(names(i)), prec, scale)
                        If k IsNot Nothing Then Exit For
                    End If
                Next
            End If
            If k Is Nothing Then k = InferKind(res.Rows, i)
            If k = ColumnKind.Int32 Then
                For Each row In res.Rows
                    If TypeOf row(i) Is Long AndAlso (CLng(row(i)) > Integer.MaxValue OrElse CLng(row(i)) < Integer.MinValue) Then k = ColumnKind.Int64 : Exit For
                Next
            End If
            rc.Kind = k.Value
            rc.Precision = prec : rc.Scale = scale
            res.Columns.Add(rc)
            For Each row In res.Rows
                row(i) = ToKind(row(i), rc.Kind, rc.Scale)
            Next
        Next
    End Sub

    ' ---------------------------------------------------------------- errors
    Friend Shared Function MapMessage(msg As String, sql As String) As SqlError
        Dim m = Regex.Match(msg, "TSQLERR:(\d+):(.*?)(?:'\.?\s*$|$)", RegexOptions.Singleline)
        If m.Success Then
            Dim text = m.Groups(2).Value
            Dim mm = Regex.Match(msg, "TSQLERR:\d+:(.*)$", RegexOptions.Singleline)
            text = mm.Groups(1).Value.TrimEnd()
            If text.EndsWith("'.") AndAlso Not text.EndsWith("''.") AndAlso text.Count(Function(c) c = "'"c) Mod 2 = 1 Then text = text.Substring(0, text.Length - 2)
            Return New SqlError(CInt(m.Groups(1).Value), text)
        End If
        Return New SqlError(50000, msg)
    End Function

    Friend Shared Function MapError(ex As SqliteException, sql As String) As SqlError
        Dim msg = ex.Message
        Console.Error.WriteLine("sqlite: " & msg & vbLf & "  sql: " & Left(sql, 2000))
        If msg.Contains("TSQLERR:") Then Return MapMessage(msg, sql)
        Dim inner = msg
        Dim q = Regex.Match(msg, "^SQLite Error \d+: '(.*)'\.?$", RegexOptions.Singleline)
        If q.Success Then inner = q.Groups(1).Value
        Dim m As Match
        m = Regex.Match(inner, "no such table: (?:main\.|temp\.)?(\S+)")
        If m.Success Then Return New SqlError(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(inner, "no such column: (\S+)")
        If m.Success Then Return New SqlError(207, "Invalid column name '" & m.Groups(1).Value.Split("."c).Last() & "'.")
        m = Regex.Match(inner, "ambiguous column name: (\S+)")
        If m.Success Then Return New SqlError(209, "Ambiguous column name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(inner, "UNIQUE constraint failed: (\w+)\.(\w+)")
        ' Every SQLite UNIQUE failure, whether from a UNIQUE column, a UNIQUE table constraint or
        ' a unique index, is reported as a PRIMARY KEY violation named PK_ plus the table. SQL
        ' Server names the constraint that actually failed, adds the duplicate key value, and uses
        ' error 2601 for a unique index.
        If m.Success Then Return New SqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & m.Groups(1).Value & "'. Cannot insert duplicate key in object 'dbo." & m.Groups(1).Value & "'.")
        m = Regex.Match(inner, "NOT NULL constraint failed: (\w+)\.(\w+)")
        ' The database name in this message is fixed in this stub, whereas SQL Server puts the
        ' current database's name there.
        If m.Success Then Return New SqlError(515, "Cannot insert the value NULL into column '" & m.Groups(2).Value & "', table 'einvoicing.dbo." & m.Groups(1).Value & "'; column does not allow nulls. INSERT fails.")
        m = Regex.Match(inner, "near ""(.+?)"": syntax error")
        If m.Success Then Return New SqlError(102, "Incorrect syntax near '" & m.Groups(1).Value & "'.")
        If inner.Contains("incomplete input") Then Return New SqlError(102, "Incorrect syntax near the end of the statement.")
        m = Regex.Match(inner, "no such function: (\w+)")
        If m.Success Then Return New SqlError(195, "'" & m.Groups(1).Value & "' is not a recognized built-in function name.")
        m = Regex.Match(inner, "(?:table|view) \[?(\w+)\]? already exists")
        If m.Success Then Return New SqlError(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
        m = Regex.Match(inner, "index \[?(\w+)\]? already exists")
        If m.Success Then Return New SqlError(1913, "The operation failed because an index or statistics with name '" & m.Groups(1).Value & "' already exists.")
        m = Regex.Match(inner, "duplicate column name: (\w+)")
        If m.Success Then Return New SqlError(2705, "Column names in each table must be unique. Column name '" & m.Groups(1).Value & "' is specified more than once.")
        If inner.Contains("database is locked") Then Return New SqlError(1222, "Lock request time out period exceeded.")
        m = Regex.Match(inner, "(\d+) values for (\d+) columns")
        ' A mismatch in either direction maps to error 110 in this stub. SQL Server gives 110 only
        ' when values outnumber columns, and 109 when columns outnumber values.
        If m.Success Then Return New SqlError(110, "There are fewer columns in the INSERT statement than values specified in the VALUES clause.")
        Return New SqlError(50000, inner)
    End Function

    ' ---------------------------------------------------------------- DML
    Private Function Savepoint() As String
        _engine.Counter += 1
        Dim sp = "sp" & _engine.Counter
        _engine.Exec("SAVEPOINT " & sp)
        Return sp
    End Function

    Private Sub ReleaseSp(sp As String, ok As Boolean)
        Try
            If Not ok Then _engine.Exec("ROLLBACK TO " & sp)
            _engine.Exec("RELEASE " & sp)
        Catch ex As SqliteException
        End Try
    End Sub

    ' Target table of INSERT/UPDATE/DELETE, and the event.
    Private Function DmlTarget(toks As List(Of Token), ByRef ev As String) As String
        Dim i = 0
        ev = toks(0).Up
        i = 1
        If ev = "INSERT" AndAlso i < toks.Count AndAlso toks(i).IsKw("INTO") Then i += 1
        If ev = "DELETE" AndAlso i < toks.Count AndAlso toks(i).IsKw("FROM") Then i += 1
        If ev = "UPDATE" OrElse ev = "DELETE" Then
            If i < toks.Count AndAlso toks(i).IsKw("TOP") Then i += 2
        End If
        Return ReadName(toks, i)
    End Function

    Private Sub Dml(toksIn As List(Of Token), ctx As ExecCtx)
        Dim ev As String = Nothing
        Dim toks = toksIn
        Dim target = DmlTarget(toks, ev)
        If ev = "UPDATE" Then toks = UpdateFrom(toks, target)
        If ev = "DELETE" Then toks = DeleteFrom(toks, target)
        Dim tname = ResolveAlias(toksIn, target)
        toks = CoerceParams(toks, tname, ev, ctx)
        Dim trigs = If(tname Is Nothing, New List(Of TrigInfo), Cat.TriggersFor(tname, ev))
        Dim tr = NewTranslator(ctx)
        Dim sql = tr.Translate(toks)
        Dim sp = Savepoint()
        Dim ok = False
        Try
            If trigs.Count > 0 Then ClearShadows(tname)
            Dim n = RunNonQuery(sql, tr, ctx)
            If ev = "INSERT" Then _lastIdentity = _engine.Scalar("SELECT last_insert_rowid()")
            Dim keepId = _lastIdentity
            If trigs.Count > 0 Then FireTriggers(tname, ev, trigs, ctx)
            _lastIdentity = keepId
            ok = True
            AddCount(ctx, n)
        Finally
            ReleaseSp(sp, ok)
        End Try
    End Sub

    ' UPDATE x SET ... FROM t x JOIN ... : SQLite form UPDATE t AS x SET ... FROM <other tables> WHERE <join> AND ...
    Private Function UpdateFrom(toks As List(Of Token), target As String) As List(Of Token)
        Dim depth = 0, fromAt = -1, whereAt = -1, setAt = -1
        For i = 0 To toks.Count - 1
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 Then
                If toks(i).IsKw("SET") AndAlso setAt < 0 Then setAt = i
                If toks(i).IsKw("FROM") AndAlso setAt >= 0 AndAlso fromAt < 0 Then fromAt = i
                If toks(i).IsKw("WHERE") AndAlso fromAt >= 0 AndAlso whereAt < 0 Then whereAt = i
            End If
        Next
        If fromAt < 0 Then Return toks
        Dim fromToks = toks.GetRange(fromAt + 1, If(whereAt < 0, toks.Count, whereAt) - fromAt - 1)
        ' split the FROM clause into table refs: (joinKw, tableTokens, onTokens)
        Dim refs As New List(Of (List(Of Token), List(Of Token), List(Of Token)))
        Dim cur As (List(Of Token), List(Of Token), List(Of Token)) = (New List(Of Token), New List(Of Token), Nothing)
        depth = 0
        For Each t In fromToks
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso (t.IsOp(",") OrElse t.IsKw("JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER")) Then
                If cur.Item2.Count > 0 Then refs.Add(cur) : cur = (New List(Of Token), New List(Of Token), Nothing)
                cur.Item1.Add(t)
                Continue For
            End If
            If depth = 0 AndAlso t.IsKw("ON") AndAlso cur.Item3 Is Nothing Then
                cur.Item3 = New List(Of Token)
                Continue For
            End If
            If cur.Item3 IsNot Nothing Then cur.Item3.Add(t) Else cur.Item2.Add(t)
        Next
        If cur.Item2.Count > 0 Then refs.Add(cur)
        Dim idx = -1
        Dim tableName As String = Nothing, aliasName As String = Nothing
        For r = 0 To refs.Count - 1
            Dim tt = refs(r).Item2.Where(Function(x) x.IsName AndAlso Not x.IsKw("AS")).ToList()
            If tt.Count = 0 Then Continue For
            Dim tn = tt(0).Text
            If tt.Count > 1 AndAlso String.Equals(tt(0).Text, "dbo", StringComparison.OrdinalIgnoreCase) Then tn = tt(1).Text
            Dim al = If(tt.Count > 1, tt(tt.Count - 1).Text, tn)
            If String.Equals(al, target, StringComparison.OrdinalIgnoreCase) OrElse (tt.Count = 1 AndAlso String.Equals(tn, target, StringComparison.OrdinalIgnoreCase)) Then
                idx = r : tableName = tn : aliasName = al : Exit For
            End If
        Next
        Dim res As New List(Of Token)
        Dim setToks = toks.GetRange(setAt, fromAt - setAt)
        Dim extraWhere As New List(Of Token)
        Dim newFrom As New List(Of Token)
        If idx >= 0 Then
            res.Add(toks(0))
            res.Add(New Token(TokKind.QIdent, tableName))
            If Not String.Equals(aliasName, tableName, StringComparison.OrdinalIgnoreCase) Then res.Add(Tk(TokKind.Ident, "AS")) : res.Add(New Token(TokKind.QIdent, aliasName))
            Dim extra As New List(Of List(Of Token))
            If refs(idx).Item3 IsNot Nothing Then extra.Add(refs(idx).Item3)
            Dim firstDone = False
            For r = 0 To refs.Count - 1
                If r = idx Then Continue For
                If Not firstDone Then
                    newFrom.AddRange(refs(r).Item2)
                    If refs(r).Item3 IsNot Nothing Then extra.Add(refs(r).Item3)
                    firstDone = True
                Else
                    Dim joinKw = refs(r).Item1
                    If joinKw.Count = 0 Then joinKw = New List(Of Token) From {Tk(TokKind.Op, ",")}
                    newFrom.AddRange(joinKw) : newFrom.AddRange(refs(r).Item2)
                    If refs(r).Item3 IsNot Nothing Then newFrom.Add(Tk(TokKind.Ident, "ON")) : newFrom.AddRange(refs(r).Item3)
                End If
            Next
            For Each x In extra
                If extraWhere.Count > 0 Then extraWhere.Add(Tk(TokKind.Ident, "AND"))
                extraWhere.Add(Tk(TokKind.Op, "(")) : extraWhere.AddRange(x) : extraWhere.Add(Tk(TokKind.Op, ")"))
            Next
        Else
            Return toks
        End If
        res.AddRange(setToks)
        If newFrom.Count > 0 Then res.Add(Tk(TokKind.Ident, "FROM")) : res.AddRange(newFrom)
        Dim whereToks = If(whereAt < 0, New List(Of Token), toks.GetRange(whereAt + 1, toks.Count - whereAt - 1))
        If extraWhere.Count > 0 OrElse whereToks.Count > 0 Then
            res.Add(Tk(TokKind.Ident, "WHERE"))
            If extraWhere.Count > 0 Then
                res.Add(Tk(TokKind.Op, "(")) : res.AddRange(extraWhere) : res.Add(Tk(TokKind.Op, ")"))
                If whereToks.Count > 0 Then res.Add(Tk(TokKind.Ident, "AND"))
            End If
            If whereToks.Count > 0 Then res.Add(Tk(TokKind.Op, "(")) : res.AddRange(whereToks) : res.Add(Tk(TokKind.Op, ")"))
        End If
        Return res
    End Function

    ' DELETE x FROM t x JOIN ... WHERE ... -> DELETE FROM t WHERE rowid IN (SELECT x.rowid FROM t x JOIN ... WHERE ...)
    Private Function DeleteFrom(toks As List(Of Token), target As String) As List(Of Token)
        If toks.Count < 2 OrElse toks(1).IsKw("FROM") Then Return toks
        Dim depth = 0, fromAt = -1
        For i = 1 To toks.Count - 1
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsKw("FROM") Then fromAt = i : Exit For
        Next
        If fromAt < 0 Then
            Dim l As New List(Of Token) From {toks(0), Tk(TokKind.Ident, "FROM")}
            l.AddRange(toks.Skip(1))
            Return l
        End If
        Dim tableName = ResolveAlias(toks, target)
        Dim res As New List(Of Token) From {toks(0), Tk(TokKind.Ident, "FROM"), New Token(TokKind.QIdent, tableName), Tk(TokKind.Ident, "WHERE"), Tk(TokKind.Ident, "rowid"), Tk(TokKind.Ident, "IN"), Tk(TokKind.Op, "("),
            Tk(TokKind.Ident, "SELECT"), New Token(TokKind.QIdent, target), Tk(TokKind.Op, "."), Tk(TokKind.Ident, "rowid")}
        res.AddRange(toks.Skip(fromAt))
        res.Add(Tk(TokKind.Op, ")"))
        Return res
    End Function

    ' The table an UPDATE/DELETE alias stands for.
    Private Function ResolveAlias(toks As List(Of Token), target As String) As String
        If target Is Nothing Then Return Nothing
        If Cat.HasTable(target) Then Return Cat.Tables(target).Name
        For i = 1 To toks.Count - 1
            If toks(i).IsName AndAlso String.Equals(toks(i).Text, target, StringComparison.OrdinalIgnoreCase) Then
                Dim j = i - 1
                If j >= 0 AndAlso toks(j).IsKw("AS") Then j -= 1
                If j >= 0 AndAlso toks(j).IsName AndAlso Cat.HasTable(toks(j).Text) Then Return Cat.Tables(toks(j).Text).Name
            End If
        Next
        Return target
    End Function

    ' Values bound straight into a column take the column's type (as SQL Server converts them).
    Private Function CoerceParams(toks As List(Of Token), table As String, ev As String, ctx As ExecCtx) As List(Of Token)
        If table Is Nothing OrElse Not Cat.HasTable(table) Then Return toks
        Dim res = New List(Of Token)(toks)
        Dim coerce = Sub(i As Integer, col As String)
                         Dim ci = Cat.Column(table, col)
                         If ci Is Nothing Then Return
                         If res(i).Kind = TokKind.Str Then
                             Dim cls = Catalog.ClassOfDecl(ci.Decl)
                             If cls <> "D" AndAlso cls <> "N" Then Return
                             Dim v = ForType(res(i).Text, ci.Decl)
                             If TypeOf v Is String Then
                                 res(i) = New Token(TokKind.Str, CStr(v))
                             ElseIf v Is DBNull.Value Then
                                 res(i) = New Token(TokKind.Ident, "NULL")
                             Else
                                 res(i) = New Token(TokKind.Num, Convert.ToString(v, CultureInfo.InvariantCulture))
                             End If
                             Return
                         End If
                         Dim vi = ctx.Lookup(res(i).Text)
                         If vi Is Nothing OrElse vi.Missing Then Return
                         _engine.Counter += 1
                         Dim nm = "@__c" & _engine.Counter
                         ctx.Vars(nm) = New VarInfo With {.Name = nm, .TypeName = ci.Decl, .Value = ForType(vi.Value, ci.Decl, vi.RawValue)}
                         res(i) = New Token(TokKind.Var, nm)
                     End Sub
        If ev = "INSERT" Then
            ' INSERT [INTO] t (cols) VALUES (..), (..)
            Dim i = 1
            While i < res.Count AndAlso Not res(i).IsOp("(") AndAlso Not res(i).IsKw("VALUES", "SELECT", "DEFAULT") : i += 1 : End While
            If i >= res.Count OrElse Not res(i).IsOp("(") Then Return res
            Dim cols As New List(Of String)
            Dim j = i + 1
            While j < res.Count AndAlso Not res(j).IsOp(")")
                If res(j).IsName Then cols.Add(res(j).Text)
                j += 1
            End While
            j += 1
            If j >= res.Count OrElse Not res(j).IsKw("VALUES") Then Return res
            j += 1
            While j < res.Count AndAlso res(j).IsOp("(")
                Dim k = j + 1, depth = 0, col = 0, itemStart = k
                While k < res.Count
                    Dim t = res(k)
                    If t.IsOp("(") Then depth += 1
                    If t.IsOp(")") Then
                        If depth = 0 Then Exit While
                        depth -= 1
                    End If
                    If depth = 0 AndAlso t.IsOp(",") Then
                        If k - itemStart = 1 AndAlso (res(itemStart).Kind = TokKind.Var OrElse res(itemStart).Kind = TokKind.Str) AndAlso col < cols.Count Then coerce(itemStart, cols(col))
                        col += 1 : itemStart = k + 1
                    End If
                    k += 1
                End While
                If k - itemStart = 1 AndAlso (res(itemStart).Kind = TokKind.Var OrElse res(itemStart).Kind = TokKind.Str) AndAlso col < cols.Count Then coerce(itemStart, cols(col))
                j = k + 1
                If j < res.Count AndAlso res(j).IsOp(",") Then j += 1
            End While
        ElseIf ev = "UPDATE" Then
            Dim depth = 0
            Dim inSet = False
            For i = 0 To res.Count - 1
                Dim t = res(i)
                If t.IsOp("(") Then depth += 1
                If t.IsOp(")") Then depth -= 1
                If depth <> 0 Then Continue For
                If t.IsKw("SET") Then inSet = True : Continue For
                If t.IsKw("FROM", "WHERE") Then inSet = False
                If inSet AndAlso t.IsOp("=") AndAlso i > 0 AndAlso res(i - 1).IsName AndAlso i + 1 < res.Count AndAlso (res(i + 1).Kind = TokKind.Var OrElse res(i + 1).Kind = TokKind.Str) Then
                    If i + 2 >= res.Count OrElse res(i + 2).IsOp(",") OrElse res(i + 2).IsKw("FROM", "WHERE") Then coerce(i + 1, res(i - 1).Text)
                End If
            Next
        End If
        Return res
    End Function

    ' WITH cte AS (SELECT ... FROM base ...) DELETE FROM cte WHERE ... -> DELETE FROM base WHERE rowid IN (WITH ... SELECT __rid FROM cte WHERE ...)
    Private Function CteDml(toks As List(Of Token), verb As String) As List(Of Token)
        Dim depth = 0, at = -1
        For i = 1 To toks.Count - 1
            If toks(i).IsOp("(") Then depth += 1
            If toks(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(i).IsKw(verb) Then at = i : Exit For
        Next
        Dim withPart = toks.GetRange(0, at)
        Dim dml = toks.GetRange(at, toks.Count - at)
        Dim ev As String = Nothing
        Dim target = DmlTarget(dml, ev)
        ' find the CTE named target
        Dim cteStart = -1
        For i = 1 To withPart.Count - 3
            If withPart(i).IsName AndAlso String.Equals(withPart(i).Text, target, StringComparison.OrdinalIgnoreCase) AndAlso withPart(i + 1).IsKw("AS") AndAlso withPart(i + 2).IsOp("(") Then cteStart = i + 2 : Exit For
        Next
        If cteStart < 0 OrElse verb <> "DELETE" Then
            Throw New SqlError(50000, "This server supports WITH ... " & verb & " only as DELETE FROM a CTE over one table.")
        End If
        ' base table: first name after FROM at the CTE's top level
        Dim baseT As String = Nothing
        depth = 0
        Dim selAt = -1
        For i = cteStart + 1 To withPart.Count - 1
            If withPart(i).IsOp("(") Then depth += 1
            If withPart(i).IsOp(")") Then
                If depth = 0 Then Exit For
                depth -= 1
            End If
            If depth = 0 AndAlso withPart(i).IsKw("SELECT") AndAlso selAt < 0 Then selAt = i
            If depth = 0 AndAlso withPart(i).IsKw("FROM") AndAlso baseT Is Nothing Then
                Dim j = i + 1
                While j + 1 < withPart.Count AndAlso withPart(j + 1).IsOp(".") : j += 2 : End While
                baseT = withPart(j).Text
            End If
        Next
        Dim wp = New List(Of Token)(withPart)
        wp.InsertRange(selAt + 1, {Tk(TokKind.Ident, "rowid"), Tk(TokKind.Ident, "AS"), Tk(TokKind.Ident, "__rid"), Tk(TokKind.Op, ",")})
        Dim res As New List(Of Token) From {Tk(TokKind.Ident, "DELETE"), Tk(TokKind.Ident, "FROM"), New Token(TokKind.QIdent, baseT), Tk(TokKind.Ident, "WHERE"), Tk(TokKind.Ident, "rowid"), Tk(TokKind.Ident, "IN"), Tk(TokKind.Op, "(")}
        res.AddRange(wp)
        res.Add(Tk(TokKind.Ident, "SELECT")) : res.Add(Tk(TokKind.Ident, "__rid"))
        ' FROM cte [WHERE ...]
        Dim k = 1
        If k < dml.Count AndAlso dml(k).IsKw("FROM") Then k += 1
        res.Add(Tk(TokKind.Ident, "FROM"))
        res.AddRange(dml.Skip(k))
        res.Add(Tk(TokKind.Op, ")"))
        Return res
    End Function

    ' ---------------------------------------------------------------- triggers
    Private Shared Function ShadowName(kind As String, table As String) As String
        Return "__sh_" & kind & "_" & table
    End Function

    Private Sub ClearShadows(table As String)
        For Each k In {"ins", "updn", "updo", "del"}
            If ShadowExists(ShadowName(k, table)) Then _engine.Exec("DELETE FROM [" & ShadowName(k, table) & "]")
        Next
    End Sub

    Private Function ShadowExists(name As String) As Boolean
        Return Convert.ToInt64(_engine.Scalar("SELECT count(*) FROM sqlite_master WHERE type='table' AND name='" & name.Replace("'", "''") & "'")) > 0
    End Function

    ' Native SQLite triggers that copy the affected rows (NEW/OLD) into shadow tables.
    Friend Sub RebuildShadows(table As String)
        For Each k In {"ins", "updn", "updo", "del"}
            _engine.Exec("DROP TABLE IF EXISTS [" & ShadowName(k, table) & "]")
        Next
        For Each k In {"ins", "upd", "del"}
            _engine.Exec("DROP TRIGGER IF EXISTS [__cap_" & k & "_" & table & "]")
        Next
        Dim trigs = Cat.TriggersFor(table, Nothing)
        If trigs.Count = 0 Then Return
        Dim ti As TableInfo = Nothing
        If Not Cat.Tables.TryGetValue(table, ti) Then Return
        Dim cols = String.Join(", ", ti.Cols.Select(Function(c) "[" & c.Name & "]"))
        Dim newCols = String.Join(", ", ti.Cols.Select(Function(c) "NEW.[" & c.Name & "]"))
        Dim oldCols = String.Join(", ", ti.Cols.Select(Function(c) "OLD.[" & c.Name & "]"))
        For Each k In {"ins", "updn", "updo", "del"}
            _engine.Exec("CREATE TABLE [" & ShadowName(k, table) & "] AS SELECT " & cols & " FROM [" & ti.Name & "] WHERE 0")
        Next
        Dim evs As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each t In trigs : evs.UnionWith(t.Events) : Next
        If evs.Contains("INSERT") Then _engine.Exec("CREATE TRIGGER [__cap_ins_" & table & "] AFTER INSERT ON [" & ti.Name & "] BEGIN INSERT INTO [" & ShadowName("ins", table) & "] SELECT " & newCols & "; END")
        If evs.Contains("UPDATE") Then _engine.Exec("CREATE TRIGGER [__cap_upd_" & table & "] AFTER UPDATE ON [" & ti.Name & "] BEGIN INSERT INTO [" & ShadowName("updn", table) & "] SELECT " & newCols & "; INSERT INTO [" & ShadowName("updo", table) & "] SELECT " & oldCols & "; END")
        If evs.Contains("DELETE") Then _engine.Exec("CREATE TRIGGER [__cap_del_" & table & "] AFTER DELETE ON [" & ti.Name & "] BEGIN INSERT INTO [" & ShadowName("del", table) & "] SELECT " & oldCols & "; END")
    End Sub

    Private Sub FireTriggers(table As String, ev As String, trigs As List(Of TrigInfo), ctx As ExecCtx)
        ' Trigger nesting stops at depth 16 in this stub, although the message quotes SQL Server's
        ' limit of 32 nesting levels, which SQL Server itself enforces.
        If ctx.Depth >= 16 Then Throw New SqlError(217, "Maximum stored procedure, function, trigger, or view nesting level exceeded (limit 32).")
        _engine.Counter += 1
        Dim ins = "__ins" & _engine.Counter, del = "__del" & _engine.Counter
        Dim insSrc = If(ev = "INSERT", "ins", If(ev = "UPDATE", "updn", Nothing))
        Dim delSrc = If(ev = "DELETE", "del", If(ev = "UPDATE", "updo", Nothing))
        Dim anyShadow = ShadowName("ins", table)
        _engine.Exec("CREATE TEMP TABLE [" & ins & "] AS SELECT * FROM [" & If(insSrc Is Nothing, anyShadow & "] WHERE 0", ShadowName(insSrc, table) & "]"))
        _engine.Exec("CREATE TEMP TABLE [" & del & "] AS SELECT * FROM [" & If(delSrc Is Nothing, anyShadow & "] WHERE 0", ShadowName(delSrc, table) & "]"))
        ClearShadows(table)
        Try
            Dim cnt = Convert.ToInt64(_engine.Scalar("SELECT (SELECT count(*) FROM [" & ins & "]) + (SELECT count(*) FROM [" & del & "])"))
            ' When the statement touched no rows, no trigger body runs in this stub. SQL Server
            ' fires AFTER triggers once per statement even when zero rows are affected.
            If cnt = 0 Then Return
            For Each t In trigs
                If ctx.Active.Contains(t.Name) Then Continue For
                Dim child As New ExecCtx With {.NoCount = True, .Depth = ctx.Depth + 1}
                child.Pseudo("inserted") = ins
                child.Pseudo("deleted") = del
                child.Active.UnionWith(ctx.Active)
                child.Active.Add(t.Name)
                Try
                    RunList(t.Body, child)
                Catch ex As ReturnSignal
                End Try
            Next
        Finally
            _engine.Exec("DROP TABLE IF EXISTS temp.[" & ins & "]")
            _engine.Exec("DROP TABLE IF EXISTS temp.[" & del & "]")
        End Try
    End Sub
End Class
