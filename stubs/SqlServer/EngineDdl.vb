' Stand-in for SQL Server: CREATE/ALTER/DROP of tables, views, indexes, procedures and triggers.

Partial Public Class Session
    Private Const NowDefault As String = "(strftime('%Y-%m-%d %H:%M:%f','now','localtime'))"

    Private Shared Function ReadName(toks As List(Of Token), ByRef i As Integer) As String
        Dim name As String = Nothing
        While i < toks.Count AndAlso toks(i).IsName
            name = toks(i).Text
            i += 1
            If i < toks.Count AndAlso toks(i).IsOp(".") Then i += 1 Else Exit While
        End While
        Return name
    End Function

    ' Index of the ')' closing the '(' at position i.
    Private Shared Function Closing(toks As List(Of Token), i As Integer) As Integer
        Dim depth = 0
        For j = i To toks.Count - 1
            If toks(j).IsOp("(") Then depth += 1
            If toks(j).IsOp(")") Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Throw New SqlError(102, "Incorrect syntax near '('.")
    End Function

    Private Sub Ddl(s As Stmt, ctx As ExecCtx)
        Dim toks = s.Toks
        Dim verb = toks(0).Up
        Dim i = 1
        If i < toks.Count AndAlso toks(i).IsKw("OR") Then i += 2
        Dim what = If(i < toks.Count, toks(i).Up, "")
        Select Case True
            Case verb = "CREATE" AndAlso what = "TABLE" : CreateTable(toks, i + 1, ctx)
            Case verb = "ALTER" AndAlso what = "TABLE" : AlterTable(toks, i + 1, ctx)
            Case (verb = "CREATE" OrElse verb = "ALTER") AndAlso what = "VIEW" : CreateView(s, i + 1, ctx, verb = "ALTER" OrElse toks(1).IsKw("OR"))
            Case verb = "CREATE" AndAlso (what = "INDEX" OrElse what = "UNIQUE" OrElse what = "CLUSTERED" OrElse what = "NONCLUSTERED") : CreateIndex(toks, ctx)
            Case verb = "DROP" : Drop(toks, ctx)
            Case Else : Throw New SqlError(343, "Unknown object type '" & what & "' used in a CREATE, DROP, or ALTER statement.")
        End Select
        _engine.Cat.Refresh(Conn)
    End Sub

    Private Function ColumnDef(item As List(Of Token), ByRef identity As Boolean, ByRef pk As Boolean, ctx As ExecCtx, forAlter As Boolean, ByRef postFill As String) As String
        Dim name = item(0).Text
        Dim sb As New StringBuilder("[" & name & "]")
        identity = False : pk = False : postFill = Nothing
        If item.Count > 2 AndAlso item(1).IsKw("AS") Then
            ' computed column
            Dim e = item.GetRange(2, item.Count - 2)
            While e.Count > 0 AndAlso e(e.Count - 1).IsKw("PERSISTED", "NULL", "NOT")
                e.RemoveAt(e.Count - 1)
            End While
            Dim inner = e
            While inner.Count >= 2 AndAlso inner(0).IsOp("(") AndAlso Closing(inner, 0) = inner.Count - 1
                inner = inner.GetRange(1, inner.Count - 2)
            End While
            Dim decl = ""
            If inner.Count > 3 AndAlso inner(0).IsKw("CAST", "CONVERT") AndAlso inner(1).IsOp("(") AndAlso Closing(inner, 1) = inner.Count - 1 Then
                If inner(0).IsKw("CAST") Then
                    Dim asAt = inner.FindLastIndex(Function(t) t.IsKw("AS"))
                    decl = TypeTextOf(inner.GetRange(asAt + 1, inner.Count - asAt - 2))
                Else
                    Dim c = inner.FindIndex(Function(t) t.IsOp(","))
                    If c > 2 Then decl = TypeTextOf(inner.GetRange(2, c - 2))
                End If
            End If
            Dim tr = NewTranslator(ctx)
            Dim sql = tr.Translate(e)
            If decl = "" Then
                Select Case ClassOfExpr(e, ctx)
                    Case "S" : decl = "varchar"
                    Case "N" : decl = "float"
                    Case "D" : decl = "datetime"
                End Select
            End If
            decl = decl.Replace("(max)", "")
            sb.Append(" " & decl & " GENERATED ALWAYS AS (" & sql & ") VIRTUAL")
            If Catalog.ClassOfDecl(decl) = "S" Then sb.Append(" COLLATE TSQL")
            Return sb.ToString()
        End If
        Dim i = 1
        Dim typeToks As New List(Of Token)
        If i < item.Count AndAlso item(i).IsName Then
            typeToks.Add(item(i)) : i += 1
            If i < item.Count AndAlso item(i).IsOp("(") Then
                Dim c = Closing(item, i)
                typeToks.AddRange(item.GetRange(i, c - i + 1))
                i = c + 1
            End If
        End If
        Dim declType = TypeTextOf(typeToks).Replace("(max)", "")
        If declType = "" Then declType = "varchar"
        Dim notNull = False, nullable = False, uniq = False
        Dim defSql As String = Nothing
        Dim isNowDefault = False
        While i < item.Count
            Dim t = item(i)
            If t.IsKw("IDENTITY") Then
                identity = True : i += 1
                ' The seed and increment inside IDENTITY(...) are stepped over, so this stub
                ' numbers from 1 by 1. SQL Server honours both values.
                If i < item.Count AndAlso item(i).IsOp("(") Then i = Closing(item, i) + 1
            ElseIf t.IsKw("NOT") AndAlso i + 1 < item.Count AndAlso item(i + 1).IsKw("NULL") Then
                notNull = True : i += 2
            ElseIf t.IsKw("NULL") Then
                nullable = True : i += 1
            ElseIf t.IsKw("PRIMARY") Then
                pk = True : i += 2
                If i < item.Count AndAlso item(i).IsKw("CLUSTERED", "NONCLUSTERED") Then i += 1
            ElseIf t.IsKw("UNIQUE") Then
                uniq = True : i += 1
                If i < item.Count AndAlso item(i).IsKw("CLUSTERED", "NONCLUSTERED") Then i += 1
            ElseIf t.IsKw("CONSTRAINT") Then
                i += 2
            ElseIf t.IsKw("DEFAULT") Then
                i += 1
                Dim st = i
                If i < item.Count AndAlso item(i).IsOp("(") Then
                    i = Closing(item, i) + 1
                ElseIf i + 1 < item.Count AndAlso item(i).IsName AndAlso item(i + 1).IsOp("(") Then
                    i = Closing(item, i + 1) + 1
                Else
                    If i < item.Count AndAlso (item(i).IsOp("-") OrElse item(i).IsOp("+")) Then i += 1
                    i += 1
                End If
                Dim dt = item.GetRange(st, i - st)
                ' A default that mentions any of these functions, even inside a larger expression
                ' such as an added interval, becomes the plain local current time in this stub.
                ' SQL Server evaluates the whole expression, and its GETUTCDATE gives UTC rather
                ' than local time.
                If dt.Any(Function(x) x.IsKw("GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP", "GETUTCDATE")) Then
                    defSql = NowDefault : isNowDefault = True
                Else
                    Dim tr = NewTranslator(ctx)
                    defSql = "(" & tr.Translate(dt) & ")"
                End If
            ElseIf t.IsKw("COLLATE") Then
                i += 2
            ElseIf t.IsKw("REFERENCES") Then
                ' REFERENCES is only read past and no foreign key is created, so this stub accepts
                ' child rows that have no matching parent. SQL Server rejects such rows.
                i += 1
                ReadName(item, i)
                If i < item.Count AndAlso item(i).IsOp("(") Then i = Closing(item, i) + 1
            ElseIf t.IsKw("CHECK") Then
                ' Column CHECK constraints are skipped and never enforced in this stub. SQL Server
                ' rejects rows that fail them.
                i += 1
                If i < item.Count AndAlso item(i).IsOp("(") Then i = Closing(item, i) + 1
            Else
                i += 1 ' ROWGUIDCOL, SPARSE, ...
            End If
        End While
        If identity AndAlso pk Then
            sb.Append(" integer PRIMARY KEY AUTOINCREMENT")
            Return sb.ToString()
        End If
        sb.Append(" " & declType)
        If forAlter AndAlso isNowDefault Then
            ' SQLite cannot add a column with a non-constant default: filled now and by a trigger later
            postFill = "now"
            Return sb.ToString() & If(Catalog.ClassOfDecl(declType) = "S", " COLLATE TSQL", "")
        End If
        If pk Then sb.Append(" PRIMARY KEY")
        If notNull Then sb.Append(" NOT NULL")
        If uniq Then sb.Append(" UNIQUE")
        If Catalog.ClassOfDecl(declType) = "S" Then sb.Append(" COLLATE TSQL")
        If defSql IsNot Nothing Then sb.Append(" DEFAULT " & defSql)
        Return sb.ToString()
    End Function

    Private Function ClassOfExpr(e As List(Of Token), ctx As ExecCtx) As String
        Dim tr = NewTranslator(ctx)
        Dim sql = tr.Translate(New List(Of Token)(New Token() {New Token(TokKind.Ident, "SELECT")}.Concat(e)), True)
        If tr.Items IsNot Nothing AndAlso tr.Items.Count = 1 AndAlso tr.Items(0).Kind IsNot Nothing Then Return Catalog.ClassOfDecl(tr.Items(0).Kind)
        If sql.Contains("||") Then Return "S"
        If Regex.IsMatch(sql, "^\s*SELECT\s+\(?\s*CASE", RegexOptions.IgnoreCase) AndAlso Regex.IsMatch(sql, "THEN\s+'") Then Return "S"
        If sql.Contains("tsql_date") Then Return "D"
        Return "N"
    End Function

    Private Sub CreateTable(toks As List(Of Token), i As Integer, ctx As ExecCtx)
        Dim name = ReadName(toks, i)
        If name Is Nothing OrElse i >= toks.Count OrElse Not toks(i).IsOp("(") Then Throw New SqlError(102, "Incorrect syntax near 'TABLE'.")
        Dim c = Closing(toks, i)
        Dim items = SplitTop(toks.GetRange(i + 1, c - i - 1))
        Dim tmp = name.StartsWith("#")
        Dim defs As New List(Of String)
        Dim post As New List(Of String)
        Dim tablePk As List(Of String) = Nothing
        Dim colDefs As New List(Of (String, List(Of Token)))
        For Each it In items
            If it.Count = 0 Then Continue For
            Dim k = 0
            If it(0).IsKw("CONSTRAINT") Then k = 2
            If k < it.Count AndAlso it(k).IsKw("PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") AndAlso it(0).Kind = TokKind.Ident Then
                ' Table-level FOREIGN KEY, CHECK and INDEX items reach Continue For without any
                ' effect in this stub. SQL Server creates and enforces them.
                If it(k).IsKw("PRIMARY", "UNIQUE") Then
                    Dim g = it.FindIndex(Function(t) t.IsOp("("))
                    Dim cols = it.GetRange(g + 1, Closing(it, g) - g - 1).Where(Function(t) t.IsName AndAlso Not t.IsKw("ASC", "DESC")).Select(Function(t) t.Text).ToList()
                    If it(k).IsKw("PRIMARY") Then
                        tablePk = cols
                    Else
                        defs.Add("UNIQUE (" & String.Join(", ", cols.Select(Function(x) "[" & x & "]")) & ")")
                    End If
                End If
                Continue For
            End If
            colDefs.Add((it(0).Text, it))
        Next
        Dim pkDone = False
        For Each cd In colDefs
            Dim identity = False, pk = False, postFill As String = Nothing
            Dim it = cd.Item2
            If tablePk IsNot Nothing AndAlso tablePk.Count = 1 AndAlso String.Equals(tablePk(0), cd.Item1, StringComparison.OrdinalIgnoreCase) AndAlso it.Any(Function(t) t.IsKw("IDENTITY")) Then
                it = New List(Of Token)(it) From {New Token(TokKind.Ident, "PRIMARY"), New Token(TokKind.Ident, "KEY")}
                pkDone = True
            End If
            Dim def = ColumnDef(it, identity, pk, ctx, False, postFill)
            defs.Insert(colDefs.IndexOf(cd), def)
            If identity AndAlso Not pk Then
                ' An IDENTITY column that is not the primary key gets MAX+1 from this trigger.
                ' After the highest row is deleted, its value is handed out again. SQL Server does
                ' not reuse identity values this way unless the table is reseeded.
                post.Add("CREATE TRIGGER [__id_" & name & "_" & cd.Item1 & "] AFTER INSERT ON [" & name & "] WHEN NEW.[" & cd.Item1 & "] IS NULL BEGIN UPDATE [" & name & "] SET [" & cd.Item1 & "] = (SELECT IFNULL(MAX([" & cd.Item1 & "]),0)+1 FROM [" & name & "]) WHERE rowid = NEW.rowid; END")
            End If
        Next
        If tablePk IsNot Nothing AndAlso Not pkDone Then defs.Add("PRIMARY KEY (" & String.Join(", ", tablePk.Select(Function(x) "[" & x & "]")) & ")")
        Dim sql = "CREATE " & If(tmp, "TEMP ", "") & "TABLE [" & name & "] (" & String.Join(", ", defs) & ")"
        Try
            _engine.Exec(sql)
            For Each p In post : _engine.Exec(p) : Next
        Catch ex As SqliteException
            Throw MapError(ex, sql)
        End Try
    End Sub

    Private Sub AlterTable(toks As List(Of Token), i As Integer, ctx As ExecCtx)
        Dim name = ReadName(toks, i)
        If name Is Nothing OrElse Not Cat.HasTable(name) Then Throw New SqlError(4902, "Cannot find the object """ & name & """ because it does not exist or you do not have permissions.")
        name = Cat.Tables(name).Name
        If i >= toks.Count Then Throw New SqlError(102, "Incorrect syntax near '" & name & "'.")
        Dim act = toks(i).Up
        i += 1
        Try
            Select Case act
                Case "ADD"
                    If i < toks.Count AndAlso toks(i).IsKw("COLUMN") Then i += 1
                    For Each it In SplitTop(toks.GetRange(i, toks.Count - i))
                        ' Constraint and DEFAULT items after ALTER TABLE ... ADD are skipped and
                        ' add nothing in this stub. SQL Server adds them to the table.
                        If it.Count = 0 OrElse it(0).IsKw("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "DEFAULT") Then Continue For
                        Dim identity = False, pk = False, postFill As String = Nothing
                        Dim def = ColumnDef(it, identity, pk, ctx, True, postFill)
                        _engine.Exec("ALTER TABLE [" & name & "] ADD COLUMN " & def)
                        If postFill = "now" Then
                            Dim col = it(0).Text
                            _engine.Exec("UPDATE [" & name & "] SET [" & col & "] = tsql_getdate()")
                            _engine.Exec("CREATE TRIGGER IF NOT EXISTS [__def_" & name & "_" & col & "] AFTER INSERT ON [" & name & "] WHEN NEW.[" & col & "] IS NULL BEGIN UPDATE [" & name & "] SET [" & col & "] = " & NowDefault & " WHERE rowid = NEW.rowid; END")
                        End If
                    Next
                Case "DROP"
                    ' Any ALTER TABLE ... DROP other than DROP COLUMN, such as DROP CONSTRAINT,
                    ' does nothing in this stub. SQL Server removes the named object.
                    If i < toks.Count AndAlso toks(i).IsKw("COLUMN") Then
                        i += 1
                        ' IF EXISTS is only stepped over, so dropping a missing column still fails
                        ' in this stub. SQL Server's DROP COLUMN IF EXISTS succeeds silently in
                        ' that case.
                        If i + 1 < toks.Count AndAlso toks(i).IsKw("IF") Then i += 2
                        For Each it In SplitTop(toks.GetRange(i, toks.Count - i))
                            If it.Count > 0 Then _engine.Exec("ALTER TABLE [" & name & "] DROP COLUMN [" & it(0).Text & "]")
                        Next
                    End If
                Case Else
                    ' ALTER COLUMN / constraints: types are not enforced by this server
            End Select
        Catch ex As SqliteException
            Throw MapError(ex, "ALTER TABLE " & name)
        End Try
        _engine.Cat.Refresh(Conn)
        If Cat.TriggersFor(name, Nothing).Count > 0 Then RebuildShadows(name)
    End Sub

    Private Sub CreateIndex(toks As List(Of Token), ctx As ExecCtx)
        Dim i = 1
        Dim uniq = False
        While i < toks.Count AndAlso Not toks(i).IsKw("INDEX")
            If toks(i).IsKw("UNIQUE") Then uniq = True
            i += 1
        End While
        i += 1
        Dim ixName = ReadName(toks, i)
        If i >= toks.Count OrElse Not toks(i).IsKw("ON") Then Throw New SqlError(102, "Incorrect syntax near '" & ixName & "'.")
        i += 1
        Dim tbl = ReadName(toks, i)
        If tbl Is Nothing OrElse Not Cat.HasTable(tbl) Then Throw New SqlError(1088, "Cannot find the object """ & tbl & """ because it does not exist or you do not have permissions.")
        Dim c = Closing(toks, i)
        Dim cols = SplitTop(toks.GetRange(i + 1, c - i - 1)).Select(Function(p) "[" & p(0).Text & "]" & If(p.Count > 1 AndAlso p(1).IsKw("DESC"), " DESC", "")).ToList()
        Dim sql = "CREATE " & If(uniq, "UNIQUE ", "") & "INDEX [" & ixName & "] ON [" & Cat.Tables(tbl).Name & "] (" & String.Join(", ", cols) & ")"
        Try
            _engine.Exec(sql)
        Catch ex As SqliteException
            Throw MapError(ex, sql)
        End Try
    End Sub

    Private Sub CreateView(s As Stmt, i As Integer, ctx As ExecCtx, replace As Boolean)
        Dim toks = s.Toks
        Dim name = ReadName(toks, i)
        If i < toks.Count AndAlso toks(i).IsOp("(") Then i = Closing(toks, i) + 1
        While i < toks.Count AndAlso Not toks(i).IsKw("AS") : i += 1 : End While
        Dim body = toks.GetRange(i + 1, toks.Count - i - 1)
        While body.Count > 0 AndAlso body(body.Count - 1).IsOp(";") : body.RemoveAt(body.Count - 1) : End While
        Dim tr = NewTranslator(ctx)
        Dim sql = tr.Translate(body, True)
        If replace Then _engine.Exec("DROP VIEW IF EXISTS [" & name & "]")
        Try
            _engine.Exec("CREATE VIEW [" & name & "] AS " & sql)
        Catch ex As SqliteException
            Throw MapError(ex, sql)
        End Try
        SaveObject(name, "V", Nothing, "CREATE VIEW [" & name & "] AS " & s.SourceTextOr(toks, i + 1))
        _engine.Cat.Refresh(Conn)
        Cat.ViewTypes(name) = TypesFromItems(tr)
    End Sub

    Private Function TypesFromItems(tr As Translator) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If tr.Items Is Nothing Then Return d
        For Each it In tr.Items
            If it.IsStar Then
                For Each t In tr.TablesUsed
                    Dim vt As Dictionary(Of String, String) = Nothing
                    If Cat.ViewTypes.TryGetValue(t, vt) Then
                        For Each kv In vt
                            If Not d.ContainsKey(kv.Key) Then d(kv.Key) = kv.Value
                        Next
                    End If
                Next
            ElseIf Not String.IsNullOrEmpty(it.Name) AndAlso it.Kind IsNot Nothing AndAlso Not d.ContainsKey(it.Name) Then
                d(it.Name) = it.Kind
            End If
        Next
        Return d
    End Function

    Friend Shared Function ViewTypesOf(engine As Engine, s As Stmt) As Dictionary(Of String, String)
        Dim ses = New Session(engine)
        Dim toks = s.Toks
        Dim i = 2
        ReadName(toks, i)
        If i < toks.Count AndAlso toks(i).IsOp("(") Then i = Closing(toks, i) + 1
        While i < toks.Count AndAlso Not toks(i).IsKw("AS") : i += 1 : End While
        Dim tr = ses.NewTranslator(New ExecCtx())
        tr.Translate(toks.GetRange(i + 1, toks.Count - i - 1), True)
        Return ses.TypesFromItems(tr)
    End Function

    Private Sub SaveObject(name As String, kind As String, tbl As String, src As String)
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "INSERT OR REPLACE INTO __tsql_obj (name, kind, tbl, src) VALUES (@n, @k, @t, @s)"
            cmd.Parameters.AddWithValue("@n", name)
            cmd.Parameters.AddWithValue("@k", kind)
            cmd.Parameters.AddWithValue("@t", If(CObj(tbl), DBNull.Value))
            cmd.Parameters.AddWithValue("@s", src)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub DeleteObject(name As String)
        Using cmd = Conn.CreateCommand()
            cmd.CommandText = "DELETE FROM __tsql_obj WHERE name = @n"
            cmd.Parameters.AddWithValue("@n", name)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub Drop(toks As List(Of Token), ctx As ExecCtx)
        Dim what = toks(1).Up
        Dim i = 2
        Dim ifExists = False
        If i + 1 < toks.Count AndAlso toks(i).IsKw("IF") AndAlso toks(i + 1).IsKw("EXISTS") Then ifExists = True : i += 2
        For Each part In SplitTop(toks.GetRange(i, toks.Count - i))
            Dim k = 0
            Dim name = ReadName(part, k)
            If name Is Nothing Then Continue For
            Select Case what
                Case "TABLE", "VIEW"
                    If Not Cat.HasTable(name) Then
                        If ifExists Then Continue For
                        Throw New SqlError(3701, "Cannot drop the " & what.ToLowerInvariant() & " '" & name & "', because it does not exist or you do not have permission.")
                    End If
                    _engine.Exec("DROP " & what & " [" & Cat.Tables(name).Name & "]")
                    If what = "VIEW" Then DeleteObject(name) : Cat.ViewTypes.Remove(name)
                    If what = "TABLE" Then
                        For Each t In Cat.TriggersFor(name, Nothing)
                            DeleteObject(t.Name) : Cat.Triggers.Remove(t.Name)
                        Next
                        For Each sk In {"ins", "updn", "updo", "del"}
                            _engine.Exec("DROP TABLE IF EXISTS [" & ShadowName(sk, name) & "]")
                        Next
                    End If
                Case "PROC", "PROCEDURE", "FUNCTION"
                    If Not Cat.Procs.ContainsKey(name) Then
                        If ifExists Then Continue For
                        ' DROP FUNCTION on a missing name also gets this message, which calls it a
                        ' procedure. SQL Server's message names it as a function.
                        Throw New SqlError(3701, "Cannot drop the procedure '" & name & "', because it does not exist or you do not have permission.")
                    End If
                    Cat.Procs.Remove(name) : DeleteObject(name)
                Case "TRIGGER"
                    Dim t As TrigInfo = Nothing
                    If Not Cat.Triggers.TryGetValue(name, t) Then
                        If ifExists Then Continue For
                        Throw New SqlError(3701, "Cannot drop the trigger '" & name & "', because it does not exist or you do not have permission.")
                    End If
                    Cat.Triggers.Remove(name) : DeleteObject(name)
                    RebuildShadows(t.Table)
                Case "INDEX"
                    Dim ix = name
                    If k < part.Count AndAlso part(k).IsKw("ON") Then
                    ElseIf part.Count >= 3 Then
                        ix = part(part.Count - 1).Text
                    End If
                    Try
                        _engine.Exec("DROP INDEX " & If(ifExists, "IF EXISTS ", "") & "[" & ix & "]")
                    Catch ex As SqliteException
                        Throw New SqlError(3701, "Cannot drop the index '" & ix & "', because it does not exist or you do not have permission.")
                    End Try
            End Select
        Next
    End Sub

    ' ---------------------------------------------------------------- procedures and triggers
    Friend Shared Function ParseProc(s As Stmt) As ProcInfo
        Dim toks = s.Toks
        Dim i = 1
        If toks(i).IsKw("OR") Then i += 2
        i += 1 ' PROC
        Dim p As New ProcInfo With {.Name = ReadName(toks, i)}
        Dim asAt = -1
        Dim depth = 0
        For j = i To toks.Count - 1
            If toks(j).IsOp("(") Then depth += 1
            If toks(j).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(j).IsKw("AS") AndAlso (j + 1 >= toks.Count OrElse toks(j + 1).Kind <> TokKind.Ident OrElse Not (j > 0 AndAlso toks(j - 1).Kind = TokKind.Var)) Then asAt = j : Exit For
        Next
        If asAt < 0 Then Throw New SqlError(102, "Incorrect syntax near '" & p.Name & "'.")
        Dim ptoks = toks.GetRange(i, asAt - i)
        If ptoks.Count > 0 AndAlso ptoks(0).IsOp("(") Then ptoks = ptoks.GetRange(1, ptoks.Count - 2)
        Dim withAt = ptoks.FindIndex(Function(t) t.IsKw("WITH"))
        If withAt >= 0 Then ptoks = ptoks.GetRange(0, withAt)
        For Each part In SplitTop(ptoks)
            If part.Count = 0 OrElse part(0).Kind <> TokKind.Var Then Continue For
            Dim pp As New ProcParam With {.Name = part(0).Text}
            Dim k = 1
            If k < part.Count AndAlso part(k).IsKw("AS") Then k += 1
            Dim eq = part.FindIndex(Function(t) t.IsOp("="))
            Dim e = If(eq < 0, part.Count, eq)
            Dim typeToks = part.GetRange(k, e - k).Where(Function(t) Not t.IsKw("OUT", "OUTPUT", "READONLY")).ToList()
            pp.IsOutput = part.Any(Function(t) t.IsKw("OUT", "OUTPUT"))
            pp.TypeName = TypeTextOf(typeToks)
            If eq >= 0 Then pp.DefaultToks = part.GetRange(eq + 1, part.Count - eq - 1).Where(Function(t) Not t.IsKw("OUT", "OUTPUT", "READONLY")).ToList()
            p.Params.Add(pp)
        Next
        p.Body = StmtParser.Parse(s.SourceText.Substring(toks(asAt).Pos + 2))
        Return p
    End Function

    Private Sub CreateProc(s As Stmt, ctx As ExecCtx)
        Dim p = ParseProc(s)
        If s.Toks(0).IsKw("CREATE") AndAlso Not s.Toks(1).IsKw("OR") AndAlso Cat.Procs.ContainsKey(p.Name) Then
            Throw New SqlError(2714, "There is already an object named '" & p.Name & "' in the database.")
        End If
        Cat.Procs(p.Name) = p
        SaveObject(p.Name, "P", Nothing, s.SourceText.Substring(s.Toks(0).Pos))
    End Sub

    Friend Shared Function ParseTrigger(s As Stmt) As TrigInfo
        Dim toks = s.Toks
        Dim i = 1
        If toks(i).IsKw("OR") Then i += 2
        i += 1 ' TRIGGER
        Dim t As New TrigInfo With {.Name = ReadName(toks, i)}
        If i >= toks.Count OrElse Not toks(i).IsKw("ON") Then Throw New SqlError(102, "Incorrect syntax near '" & t.Name & "'.")
        i += 1
        t.Table = ReadName(toks, i)
        Dim asAt = -1
        While i < toks.Count
            If toks(i).IsKw("INSERT", "UPDATE", "DELETE") Then t.Events.Add(toks(i).Up)
            ' SQL Server supports INSTEAD OF triggers; this stub refuses every such trigger with
            ' error 50000.
            If toks(i).IsKw("INSTEAD") Then Throw New SqlError(50000, "INSTEAD OF triggers are not supported by this server.")
            If toks(i).IsKw("AS") Then asAt = i : Exit While
            i += 1
        End While
        If asAt < 0 Then Throw New SqlError(102, "Incorrect syntax near '" & t.Table & "'.")
        t.Body = StmtParser.Parse(s.SourceText.Substring(toks(asAt).Pos + 2))
        Return t
    End Function

    Private Sub CreateTrigger(s As Stmt, ctx As ExecCtx)
        Dim t = ParseTrigger(s)
        If Not Cat.HasTable(t.Table) OrElse Cat.Tables(t.Table).IsView Then Throw New SqlError(8197, "The object '" & t.Table & "' does not exist or is invalid for this operation.")
        t.Table = Cat.Tables(t.Table).Name
        Cat.Triggers(t.Name) = t
        SaveObject(t.Name, "TR", t.Table, s.SourceText.Substring(s.Toks(0).Pos))
        RebuildShadows(t.Table)
    End Sub
End Class

Friend Module StmtHelpers
    ' The original text of a CREATE VIEW body from token index i on.
    <System.Runtime.CompilerServices.Extension>
    Public Function SourceTextOr(s As Stmt, toks As List(Of Token), i As Integer) As String
        If s.SourceText IsNot Nothing AndAlso i < toks.Count Then Return s.SourceText.Substring(toks(i).Pos)
        Return String.Join(" ", toks.Skip(i).Select(Function(t) t.ToString()))
    End Function
End Module
