' Stand-in for SQL Server: translates one T-SQL statement (tokens) into SQLite text.
' Token-level rewrites: TOP -> LIMIT, alias = expr, string + -> ||, ISNULL/LEN/LEFT/CAST/CONVERT/dates -> functions, dbo. and sys.*.

Friend Class Node
    Public Tok As Token               ' a token
    Public Kids As List(Of Node)      ' a (parenthesised) group when IsGroup, else an inline sequence
    Public IsGroup As Boolean
    Public TypeHint As String         ' for sequences made by the translator: S, N, D, U
    Public Sub New(t As Token)
        Tok = t
    End Sub
    Public Sub New(kids As List(Of Node), group As Boolean, Optional hint As String = Nothing)
        Me.Kids = kids : IsGroup = group : TypeHint = hint
    End Sub
    Public ReadOnly Property IsTok As Boolean
        Get
            Return Tok IsNot Nothing
        End Get
    End Property
    Public Function IsKw(ParamArray w As String()) As Boolean
        Return Tok IsNot Nothing AndAlso Tok.IsKw(w)
    End Function
    Public Function IsOp(s As String) As Boolean
        Return Tok IsNot Nothing AndAlso Tok.IsOp(s)
    End Function
    Public Shared Function Raw(s As String) As Node
        Return New Node(New Token(TokKind.Raw, s))
    End Function
    Public Shared Function Seq(hint As String, ParamArray parts As Object()) As Node
        Dim l As New List(Of Node)
        For Each p In parts
            If TypeOf p Is String Then
                l.Add(Raw(CStr(p)))
            ElseIf TypeOf p Is Node Then
                l.Add(CType(p, Node))
            ElseIf TypeOf p Is List(Of Node) Then
                l.AddRange(CType(p, List(Of Node)))
            End If
        Next
        Return New Node(l, False, hint)
    End Function
End Class

' What the result column of a top-level select item is.
Friend Class SelectItem
    Public IsStar As Boolean
    Public Name As String          ' alias or column name; "" for an unnamed expression
    Public Kind As String          ' T-SQL type name hint (e.g. "bigint", "decimal(18,2)") or Nothing
    Public VarName As String       ' item is a lone @variable
    Public SourceCol As String     ' item is a plain column reference (possibly aliased)
End Class

Friend Class Translator
    Public Cat As Catalog
    Public VarLookup As Func(Of String, VarInfo)
    Public Pseudo As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public UsedVars As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public Items As List(Of SelectItem)      ' top-level select list (when the statement has one)
    Public RowCount As Integer
    Public LastIdentity As Object = DBNull.Value
    Public TablesUsed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Private Shared ReadOnly ExprKw As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "IS", "IN", "LIKE", "BETWEEN", "AS", "ON", "JOIN", "INNER", "LEFT", "RIGHT",
        "OUTER", "FULL", "CROSS", "GROUP", "ORDER", "BY", "HAVING", "UNION", "ALL", "DISTINCT", "TOP", "WHEN", "THEN", "ELSE", "END",
        "SET", "VALUES", "INTO", "INSERT", "UPDATE", "DELETE", "ASC", "DESC", "LIMIT", "OVER", "PARTITION", "EXISTS", "ESCAPE",
        "COLLATE", "EXCEPT", "INTERSECT", "WITH", "CASE", "OFFSET", "ROWS", "FETCH", "NEXT", "ONLY", "USING", "APPLY", "PERCENT", "TIES"}

    Public Function Translate(toks As List(Of Token), Optional wantItems As Boolean = False) As String
        Dim pre = PrePass(toks)
        Dim tree = BuildTree(pre)
        Rewrite(tree, True, wantItems)
        Dim sb As New StringBuilder()
        Emit(tree, sb)
        Return sb.ToString()
    End Function

    ' ---------------------------------------------------------------- flat pre-pass
    Private Function PrePass(toks As List(Of Token)) As List(Of Token)
        Dim r As New List(Of Token)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            Dim nx = If(i + 1 < toks.Count, toks(i + 1), Nothing)
            ' dbo. / [dbo]. / master.dbo.
            If t.IsName AndAlso nx IsNot Nothing AndAlso nx.IsOp(".") AndAlso (String.Equals(t.Text, "dbo", StringComparison.OrdinalIgnoreCase)) AndAlso Not (r.Count > 0 AndAlso r(r.Count - 1).IsOp(".")) Then
                i += 2 : Continue While
            End If
            If t.IsName AndAlso nx IsNot Nothing AndAlso nx.IsOp(".") AndAlso i + 2 < toks.Count AndAlso String.Equals(t.Text, "sys", StringComparison.OrdinalIgnoreCase) Then
                Dim what = toks(i + 2).Text.ToLowerInvariant()
                Dim sub_ As String = Nothing
                Select Case what
                    ' Each replacement gives only name, object_id and, for indexes and objects,
                    ' type. Every index is reported with type 2, which marks a nonclustered index
                    ' in SQL Server. SQL Server's catalog views have many more columns, and there
                    ' sys.indexes also has rows for heaps and clustered indexes.
                    Case "indexes" : sub_ = "(SELECT name AS name, tsql_object_id(tbl_name) AS object_id, 2 AS type FROM sqlite_master WHERE type='index')"
                    Case "tables" : sub_ = "(SELECT name AS name, tsql_object_id(name) AS object_id FROM sqlite_master WHERE type='table')"
                    Case "views" : sub_ = "(SELECT name AS name, tsql_object_id(name) AS object_id FROM sqlite_master WHERE type='view')"
                    Case "objects" : sub_ = "(SELECT name AS name, tsql_object_id(name) AS object_id, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'X' END AS type FROM sqlite_master WHERE type IN ('table','view'))"
                    Case "columns" : sub_ = "(SELECT p.name AS name, tsql_object_id(m.name) AS object_id FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type IN ('table','view'))"
                End Select
                If sub_ IsNot Nothing Then
                    r.Add(New Token(TokKind.Raw, sub_))
                    i += 3 : Continue While
                End If
            End If
            If t.Kind = TokKind.Var AndAlso t.Text.StartsWith("@@") Then
                Select Case t.Text.ToUpperInvariant()
                    Case "@@ROWCOUNT" : r.Add(New Token(TokKind.Raw, RowCount.ToString()))
                    Case "@@IDENTITY" : r.Add(New Token(TokKind.Raw, LitOf(LastIdentity)))
                    ' These three always read 0 here. SQL Server gives the last statement's error
                    ' number, the number of open transactions and the current nesting level.
                    Case "@@ERROR", "@@TRANCOUNT", "@@NESTLEVEL" : r.Add(New Token(TokKind.Raw, "0"))
                    Case "@@VERSION" : r.Add(New Token(TokKind.Raw, "'Microsoft SQL Server (stand-in)'"))
                    ' Any other @@ name becomes NULL. In SQL Server, system functions such as
                    ' @@SPID or @@SERVERNAME return real values.
                    Case Else : r.Add(New Token(TokKind.Raw, "NULL"))
                End Select
                i += 1 : Continue While
            End If
            ' Both functions give the same last identity value, and anything inside the
            ' parentheses is skipped. SQL Server limits SCOPE_IDENTITY to the current scope, so a
            ' trigger's insert does not count, and IDENT_CURRENT returns the last identity of the
            ' named table in any session.
            If t.IsKw("SCOPE_IDENTITY", "IDENT_CURRENT") AndAlso nx IsNot Nothing AndAlso nx.IsOp("(") Then
                Dim j = i + 2
                While j < toks.Count AndAlso Not toks(j).IsOp(")") : j += 1 : End While
                r.Add(New Token(TokKind.Raw, LitOf(LastIdentity)))
                i = j + 1 : Continue While
            End If
            If t.IsKw("CURRENT_TIMESTAMP") Then
                r.Add(New Token(TokKind.Raw, "tsql_getdate()")) : i += 1 : Continue While
            End If
            ' WITH (NOLOCK) table hints
            If t.IsKw("WITH") AndAlso nx IsNot Nothing AndAlso nx.IsOp("(") AndAlso i + 2 < toks.Count AndAlso toks(i + 2).IsKw("NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "NOWAIT", "READPAST", "TABLOCK", "TABLOCKX", "XLOCK", "PAGLOCK") Then
                Dim j = i + 2
                While j < toks.Count AndAlso Not toks(j).IsOp(")") : j += 1 : End While
                i = j + 1 : Continue While
            End If
            If t.Kind = TokKind.Ident AndAlso Pseudo.Count > 0 AndAlso Pseudo.ContainsKey(t.Text) AndAlso Not (r.Count > 0 AndAlso r(r.Count - 1).IsOp(".")) AndAlso Not (nx IsNot Nothing AndAlso nx.IsOp("(")) Then
                r.Add(New Token(TokKind.QIdent, Pseudo(t.Text), t.Pos)) : i += 1 : Continue While
            End If
            If t.IsName AndAlso Cat IsNot Nothing AndAlso Cat.HasTable(t.Text) Then TablesUsed.Add(t.Text)
            r.Add(t)
            i += 1
        End While
        Return r
    End Function

    Public Shared Function ParamName(v As String) As String
        Dim sb As New StringBuilder("@p_")
        For Each c In v.ToLowerInvariant()
            If Char.IsLetterOrDigit(c) OrElse c = "_"c Then sb.Append(c) Else If c <> "@"c Then sb.Append("_"c)
        Next
        Return sb.ToString()
    End Function

    Public Shared Function LitOf(v As Object) As String
        If v Is Nothing OrElse v Is DBNull.Value Then Return "NULL"
        If TypeOf v Is String Then Return "'" & CStr(v).Replace("'", "''") & "'"
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Public Shared Function BuildTree(toks As List(Of Token)) As List(Of Node)
        Dim stack As New Stack(Of List(Of Node))
        Dim cur As New List(Of Node)
        For Each t In toks
            If t.IsOp("(") Then
                stack.Push(cur) : cur = New List(Of Node)
            ElseIf t.IsOp(")") Then
                If stack.Count = 0 Then Throw New SqlError(102, "Incorrect syntax near ')'.")
                Dim g As New Node(cur, True)
                cur = stack.Pop() : cur.Add(g)
            Else
                cur.Add(New Node(t))
            End If
        Next
        If stack.Count > 0 Then Throw New SqlError(102, "Incorrect syntax near '('.")
        Return cur
    End Function

    ' ---------------------------------------------------------------- emit
    Private Sub Emit(nodes As List(Of Node), sb As StringBuilder)
        For Each n In nodes
            If n.IsTok Then
                Dim t = n.Tok
                If t.Kind = TokKind.Var Then
                    Dim nm = t.Text.ToLowerInvariant()
                    If nm.EndsWith("__raw") Then
                        UsedVars.Add(nm.Substring(0, nm.Length - 5))
                    Else
                        UsedVars.Add(nm)
                    End If
                    sb.Append(ParamName(nm)).Append(" "c)
                Else
                    sb.Append(t.ToString()).Append(" "c)
                End If
            ElseIf n.IsGroup Then
                sb.Append("( ")
                Emit(n.Kids, sb)
                sb.Append(") ")
            Else
                Emit(n.Kids, sb)
            End If
        Next
    End Sub

    ' ---------------------------------------------------------------- rewrites
    Private Sub Rewrite(list As List(Of Node), top As Boolean, wantItems As Boolean)
        For Each n In list
            If n.Kids IsNot Nothing Then Rewrite(n.Kids, False, False)
        Next
        SelectAliases(list, top AndAlso wantItems)
        TopToLimit(list)
        Functions(list)
        CaseBlocks(list)
        PlusChains(list)
        If top AndAlso wantItems AndAlso Items IsNot Nothing Then FillItemKinds(list)
    End Sub

    ' CASE ... END at this level becomes one node (its inside rewritten), typed by its results.
    Private Sub CaseBlocks(list As List(Of Node))
        Dim i = 0
        While i < list.Count
            If list(i).IsKw("CASE") Then
                Dim depth = 0, e = i
                While e < list.Count
                    If list(e).IsKw("CASE") Then depth += 1
                    If list(e).IsKw("END") Then
                        depth -= 1
                        If depth = 0 Then Exit While
                    End If
                    e += 1
                End While
                If e >= list.Count Then Exit Sub
                Dim inner = list.GetRange(i + 1, e - i - 1)
                CaseBlocks(inner)
                PlusChains(inner)
                Dim kids As New List(Of Node) From {list(i)}
                kids.AddRange(inner)
                kids.Add(list(e))
                Dim hint = ExprType(kids)
                list.RemoveRange(i, e - i + 1)
                list.Insert(i, New Node(kids, False, hint))
            End If
            i += 1
        End While
    End Sub

    ' Date-typed expressions in the top-level select list (values alone cannot tell when all are NULL).
    Private Sub FillItemKinds(list As List(Of Node))
        Dim s = list.FindIndex(Function(n) n.IsKw("SELECT"))
        If s < 0 Then Return
        s += 1
        If s < list.Count AndAlso list(s).IsKw("DISTINCT", "ALL") Then s += 1
        Dim e = SelectListEnd(list, s)
        Dim parts = SplitCommas(list.GetRange(s, e - s))
        If parts.Count <> Items.Count Then Return
        For k = 0 To parts.Count - 1
            Dim it = Items(k)
            If it.Kind IsNot Nothing OrElse it.IsStar OrElse it.VarName IsNot Nothing Then Continue For
            Dim ex = parts(k)
            If ex.Count >= 2 AndAlso ex(ex.Count - 2).IsTok AndAlso ex(ex.Count - 2).Tok.Kind = TokKind.Raw AndAlso ex(ex.Count - 2).Tok.Text = "AS" Then
                ex = ex.GetRange(0, ex.Count - 2)
            ElseIf ex.Count >= 2 AndAlso ex(ex.Count - 2).IsKw("AS") Then
                ex = ex.GetRange(0, ex.Count - 2)
            End If
            If ex.Count = 0 Then Continue For
            If ExprType(ex) = "D" Then it.Kind = "datetime"
        Next
    End Sub

    Private Shared Function SelectListEnd(list As List(Of Node), start As Integer) As Integer
        Dim j = start
        While j < list.Count
            Dim n = list(j)
            If n.IsKw("FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "LIMIT") OrElse n.IsOp(";") Then Exit While
            j += 1
        End While
        Return j
    End Function

    ' alias = expr -> expr AS alias; records the top-level select list.
    Private Sub SelectAliases(list As List(Of Node), record As Boolean)
        Dim i = 0
        While i < list.Count
            If list(i).IsKw("SELECT") Then
                Dim s = i + 1
                If s < list.Count AndAlso list(s).IsKw("DISTINCT", "ALL") Then s += 1
                If s < list.Count AndAlso list(s).IsKw("TOP") Then
                    s += 2
                    If s < list.Count AndAlso list(s).IsKw("PERCENT") Then s += 1
                    If s + 1 < list.Count AndAlso list(s).IsKw("WITH") AndAlso list(s + 1).IsKw("TIES") Then s += 2
                End If
                Dim e = SelectListEnd(list, s)
                ' split items
                Dim parts As New List(Of List(Of Node))
                Dim cur As New List(Of Node)
                For k = s To e - 1
                    If list(k).IsOp(",") Then
                        parts.Add(cur) : cur = New List(Of Node)
                    Else
                        cur.Add(list(k))
                    End If
                Next
                parts.Add(cur)
                Dim rebuilt As New List(Of Node)
                Dim infos As New List(Of SelectItem)
                For idx = 0 To parts.Count - 1
                    Dim it = parts(idx)
                    If it.Count >= 3 AndAlso it(0).IsTok AndAlso it(0).Tok.IsName AndAlso it(1).IsOp("=") Then
                        Dim alias_ = it(0)
                        it = it.GetRange(2, it.Count - 2)
                        it.Add(Node.Raw("AS"))
                        it.Add(New Node(New Token(TokKind.QIdent, alias_.Tok.Text)))
                    End If
                    If record AndAlso infos IsNot Nothing Then infos.Add(Describe(it))
                    If idx > 0 Then rebuilt.Add(New Node(New Token(TokKind.Op, ",")))
                    rebuilt.AddRange(it)
                Next
                list.RemoveRange(s, e - s)
                list.InsertRange(s, rebuilt)
                If record AndAlso Items Is Nothing Then Items = infos
                i = s + rebuilt.Count
            Else
                i += 1
            End If
        End While
    End Sub

    Private Function Describe(it As List(Of Node)) As SelectItem
        Dim si As New SelectItem()
        If it.Count = 0 Then Return si
        Dim last = it(it.Count - 1)
        If last.IsOp("*") Then si.IsStar = True : Return si
        Dim expr = it
        If it.Count >= 2 AndAlso last.IsTok AndAlso (last.Tok.Kind = TokKind.QIdent OrElse (last.Tok.Kind = TokKind.Ident AndAlso Not ExprKw.Contains(last.Tok.Text)) OrElse last.Tok.Kind = TokKind.Str) Then
            Dim prev = it(it.Count - 2)
            If prev.IsKw("AS") Then
                si.Name = last.Tok.Text : expr = it.GetRange(0, it.Count - 2)
            ElseIf Not prev.IsOp(".") AndAlso Not (prev.IsTok AndAlso prev.Tok.Kind = TokKind.Op) AndAlso Not prev.IsKw("CASE", "WHEN", "THEN", "ELSE", "AND", "OR", "NOT", "IS", "DISTINCT") Then
                si.Name = last.Tok.Text : expr = it.GetRange(0, it.Count - 1)
            End If
        ElseIf it.Count >= 2 AndAlso last.IsTok AndAlso last.Tok.Kind = TokKind.Raw AndAlso it(it.Count - 2).IsKw("AS") Then
        End If
        ' unwrap (col)
        Dim e = expr
        While e.Count = 1 AndAlso e(0).IsGroup
            e = e(0).Kids
        End While
        If e.Count = 1 AndAlso e(0).IsTok AndAlso e(0).Tok.IsName Then
            si.SourceCol = e(0).Tok.Text
        ElseIf e.Count >= 3 AndAlso e(e.Count - 1).IsTok AndAlso e(e.Count - 1).Tok.IsName AndAlso e(e.Count - 2).IsOp(".") AndAlso AllNameDots(e) Then
            si.SourceCol = e(e.Count - 1).Tok.Text
        End If
        If si.Name Is Nothing Then
            If e.Count = 1 AndAlso e(0).IsTok AndAlso e(0).Tok.IsName Then
                si.Name = e(0).Tok.Text
            ElseIf e.Count >= 3 AndAlso e(e.Count - 1).IsTok AndAlso e(e.Count - 1).Tok.IsName AndAlso e(e.Count - 2).IsOp(".") AndAlso AllNameDots(e) Then
                si.Name = e(e.Count - 1).Tok.Text
            Else
                si.Name = ""
            End If
        End If
        ' kind hints
        If e.Count = 1 AndAlso e(0).IsTok AndAlso e(0).Tok.Kind = TokKind.Var Then
            si.VarName = e(0).Tok.Text
            Dim vi = If(VarLookup Is Nothing, Nothing, VarLookup(e(0).Tok.Text))
            If vi IsNot Nothing Then
                si.Kind = vi.TypeName
                If vi.RawValue IsNot Nothing Then e(0).Tok = New Token(TokKind.Var, e(0).Tok.Text & "__raw")
            End If
        ElseIf e.Count = 1 AndAlso e(0).IsTok AndAlso e(0).Tok.Kind = TokKind.Str Then
            si.Kind = "varchar"
        ElseIf e.Count >= 2 AndAlso e(0).IsTok AndAlso e(0).Tok.Kind = TokKind.Ident AndAlso e(1).IsGroup Then
            Select Case e(0).Tok.Up
                Case "ROW_NUMBER", "RANK", "DENSE_RANK", "NTILE", "COUNT_BIG" : si.Kind = "bigint"
                Case "COUNT" : si.Kind = "int"
                Case "LEN", "CHARINDEX", "DATEDIFF", "YEAR", "MONTH", "DAY", "DATEPART" : si.Kind = "int"
                Case "CAST", "TRY_CAST"
                    If e.Count = 2 Then
                        Dim k = e(1).Kids
                        For q = k.Count - 1 To 0 Step -1
                            If k(q).IsKw("AS") Then si.Kind = TypeText(k.GetRange(q + 1, k.Count - q - 1)) : Exit For
                        Next
                    End If
                Case "CONVERT", "TRY_CONVERT"
                    If e.Count = 2 Then
                        Dim k = e(1).Kids
                        Dim c = k.FindIndex(Function(x) x.IsOp(","))
                        If c > 0 Then si.Kind = TypeText(k.GetRange(0, c))
                    End If
                Case "GETDATE", "DATEADD", "SYSDATETIME" : si.Kind = "datetime"
                Case "ISNULL", "COALESCE"
                    Dim k = e(1).Kids
                    If k.Count > 0 AndAlso k(0).IsTok AndAlso k(0).Tok.IsName Then
                        Dim c = k.FindIndex(Function(x) x.IsOp(","))
                        If c = 1 OrElse (c = 3 AndAlso k(1).IsOp(".")) Then si.Kind = Cat.ColType(k(c - 1).Tok.Text)
                    End If
            End Select
        End If
        Return si
    End Function

    Private Shared Function AllNameDots(e As List(Of Node)) As Boolean
        For i = 0 To e.Count - 1
            If i Mod 2 = 0 Then
                If Not (e(i).IsTok AndAlso e(i).Tok.IsName) Then Return False
            ElseIf Not e(i).IsOp(".") Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Shared Function TypeText(nodes As List(Of Node)) As String
        Dim sb As New StringBuilder()
        For Each n In nodes
            If n.IsTok Then
                sb.Append(n.Tok.Text)
            ElseIf n.IsGroup Then
                sb.Append("(")
                For Each k In n.Kids
                    If k.IsTok Then sb.Append(k.Tok.Text)
                Next
                sb.Append(")")
            End If
        Next
        Return sb.ToString().ToLowerInvariant()
    End Function

    Private Sub TopToLimit(list As List(Of Node))
        For i = 0 To list.Count - 1
            If Not list(i).IsKw("SELECT") Then Continue For
            Dim s = i + 1
            If s < list.Count AndAlso list(s).IsKw("DISTINCT", "ALL") Then s += 1
            If s + 1 < list.Count AndAlso list(s).IsKw("TOP") Then
                Dim cnt = list(s + 1)
                Dim removeN = 2
                ' PERCENT and WITH TIES are dropped, so TOP 10 PERCENT becomes LIMIT 10, which
                ' returns ten rows. SQL Server returns ten percent of the rows, and with WITH TIES
                ' it also returns rows that tie with the last one on the ORDER BY values.
                If s + 2 < list.Count AndAlso list(s + 2).IsKw("PERCENT") Then removeN += 1
                If s + removeN + 1 < list.Count AndAlso list(s + removeN).IsKw("WITH") AndAlso list(s + removeN + 1).IsKw("TIES") Then removeN += 2
                list.RemoveRange(s, removeN)
                Dim j = s
                While j < list.Count AndAlso Not list(j).IsKw("UNION", "EXCEPT", "INTERSECT") AndAlso Not list(j).IsOp(";")
                    j += 1
                End While
                list.Insert(j, Node.Raw("LIMIT"))
                list.Insert(j + 1, cnt)
            End If
        Next
    End Sub

    ' ---------------------------------------------------------------- functions
    Private Sub Functions(list As List(Of Node))
        Dim i = 0
        While i < list.Count
            Dim n = list(i)
            If n.IsTok AndAlso n.Tok.Kind = TokKind.Ident AndAlso i + 1 < list.Count AndAlso list(i + 1).IsGroup AndAlso Not (i > 0 AndAlso list(i - 1).IsOp(".")) Then
                Dim g = list(i + 1)
                Dim repl As Node = Nothing
                Select Case n.Tok.Up
                    Case "ISNULL" : n.Tok = New Token(TokKind.Raw, "IFNULL")
                    Case "GETDATE", "SYSDATETIME" : n.Tok = New Token(TokKind.Raw, "tsql_getdate")
                    Case "GETUTCDATE", "SYSUTCDATETIME" : n.Tok = New Token(TokKind.Raw, "tsql_getutcdate")
                    Case "LEN" : n.Tok = New Token(TokKind.Raw, "tsql_len")
                    ' SQLite length counts characters in text and bytes only in blobs. SQL
                    ' Server's DATALENGTH counts bytes, so an nvarchar value reports two bytes per
                    ' character there.
                    Case "DATALENGTH" : n.Tok = New Token(TokKind.Raw, "length")
                    Case "LEFT" : n.Tok = New Token(TokKind.Raw, "tsql_left")
                    Case "RIGHT" : n.Tok = New Token(TokKind.Raw, "tsql_right")
                    Case "CHARINDEX" : n.Tok = New Token(TokKind.Raw, "tsql_charindex")
                    Case "YEAR" : n.Tok = New Token(TokKind.Raw, "tsql_year")
                    Case "MONTH" : n.Tok = New Token(TokKind.Raw, "tsql_month")
                    Case "DAY" : n.Tok = New Token(TokKind.Raw, "tsql_day")
                    Case "OBJECT_ID" : n.Tok = New Token(TokKind.Raw, "tsql_object_id")
                    Case "COL_LENGTH" : n.Tok = New Token(TokKind.Raw, "tsql_col_length")
                    Case "COUNT_BIG" : n.Tok = New Token(TokKind.Raw, "count")
                    Case "SPACE" : n.Tok = New Token(TokKind.Raw, "tsql_space")
                    Case "REPLICATE" : n.Tok = New Token(TokKind.Raw, "tsql_replicate")
                    Case "STR" : n.Tok = New Token(TokKind.Raw, "tsql_strn")
                    Case "CEILING" : n.Tok = New Token(TokKind.Raw, "tsql_ceiling")
                    Case "FLOOR" : n.Tok = New Token(TokKind.Raw, "tsql_floor")
                    Case "SQUARE" : repl = Node.Seq("N", "(", g, "*", g, ")")
                    ' This gives 32 lowercase hex digits without hyphens. SQL Server's NEWID
                    ' returns a uniqueidentifier, which converts to text as uppercase hex grouped
                    ' 8-4-4-4-12 by hyphens.
                    Case "NEWID" : repl = Node.Raw("lower(hex(randomblob(16)))")
                    ' This gives one fixed name whatever the argument is. SQL Server returns the
                    ' current database's name, or the name of the database whose id is passed.
                    Case "DB_NAME" : repl = Node.Raw("'einvoicing'")
                    Case "EOMONTH" : n.Tok = New Token(TokKind.Raw, "tsql_eomonth")
                    Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                        n.Tok = New Token(TokKind.Raw, "tsql_" & n.Tok.Text.ToLowerInvariant())
                        If g.Kids.Count > 0 AndAlso g.Kids(0).IsTok AndAlso g.Kids(0).Tok.Kind = TokKind.Ident Then
                            g.Kids(0) = New Node(New Token(TokKind.Str, g.Kids(0).Tok.Text.ToLowerInvariant()))
                        End If
                    Case "CAST", "TRY_CAST"
                        Dim k = g.Kids
                        For q = k.Count - 1 To 0 Step -1
                            If k(q).IsKw("AS") Then
                                repl = CastTo(TypeText(k.GetRange(q + 1, k.Count - q - 1)), k.GetRange(0, q), Nothing)
                                Exit For
                            End If
                        Next
                    Case "CONVERT", "TRY_CONVERT"
                        Dim parts = SplitCommas(g.Kids)
                        If parts.Count >= 2 Then repl = CastTo(TypeText(parts(0)), parts(1), If(parts.Count > 2, parts(2), Nothing))
                End Select
                If repl IsNot Nothing Then
                    list(i) = repl
                    list.RemoveAt(i + 1)
                End If
            End If
            i += 1
        End While
    End Sub

    Public Shared Function SplitCommas(kids As List(Of Node)) As List(Of List(Of Node))
        Dim res As New List(Of List(Of Node))
        Dim cur As New List(Of Node)
        For Each k In kids
            If k.IsOp(",") Then
                res.Add(cur) : cur = New List(Of Node)
            Else
                cur.Add(k)
            End If
        Next
        res.Add(cur)
        Return res
    End Function

    Private Function CastTo(typeName As String, expr As List(Of Node), style As List(Of Node)) As Node
        Dim baseT = typeName
        Dim pi = baseT.IndexOf("("c)
        Dim args = ""
        If pi >= 0 Then args = baseT.Substring(pi + 1).TrimEnd(")"c) : baseT = baseT.Substring(0, pi)
        Dim styleNodes As Object = If(style Is Nothing, CObj("NULL"), CObj(style))
        Select Case baseT
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname"
                Dim n = If(args = "" OrElse args = "max", "0", args)
                If baseT = "char" OrElse baseT = "nchar" Then Return Node.Seq("S", "CAST(tsql_char(", expr, ",", n, ",", styleNodes, ") AS TEXT)")
                Return Node.Seq("S", "CAST(tsql_varchar(", expr, ",", n, ",", styleNodes, ") AS TEXT)")
            Case "int", "integer", "smallint", "tinyint", "bigint"
                Return Node.Seq("N", "tsql_int(", expr, ")")
            Case "float", "real"
                Return Node.Seq("N", "tsql_float(", expr, ")")
            Case "decimal", "numeric", "money", "smallmoney"
                Dim sc = 0
                If baseT.EndsWith("money") Then sc = 4
                If args.Contains(",") Then Integer.TryParse(args.Split(","c)(1).Trim(), sc)
                Return Node.Seq("N", "tsql_decimal(", expr, ",", sc.ToString(), ")")
            Case "date"
                Return Node.Seq("D", "tsql_date(", expr, ",", styleNodes, ")")
            Case "datetime", "datetime2", "smalldatetime", "datetimeoffset"
                Return Node.Seq("D", "tsql_datetime(", expr, ",", styleNodes, ")")
            Case "bit"
                Return Node.Seq("N", "tsql_bit(", expr, ")")
            Case "varbinary", "binary", "image"
                Return Node.Seq("U", "CAST(", expr, " AS BLOB)")
            Case Else
                Return Node.Seq("S", "CAST(", expr, " AS TEXT)")
        End Select
    End Function

    ' ---------------------------------------------------------------- string +
    Private Class Atom
        Public Nodes As New List(Of Node)
        Public Op As String    ' operator before this atom (Nothing for the first)
    End Class

    Private Sub PlusChains(list As List(Of Node))
        Dim i = 0
        While i < list.Count
            ' find a segment: atom (op atom)*
            Dim segStart = i
            Dim atoms As New List(Of Atom)
            Dim j = i
            Dim pendingOp As String = Nothing
            Do
                Dim a = ReadAtom(list, j)
                If a Is Nothing Then Exit Do
                a.Op = pendingOp
                atoms.Add(a)
                j += a.Nodes.Count
                If j < list.Count AndAlso list(j).IsTok AndAlso list(j).Tok.Kind = TokKind.Op AndAlso "+-*/%".Contains(list(j).Tok.Text) AndAlso list(j).Tok.Text.Length = 1 AndAlso j + 1 < list.Count Then
                    Dim a2 = ReadAtom(list, j + 1)
                    If a2 Is Nothing Then Exit Do
                    pendingOp = list(j).Tok.Text
                    j += 1
                Else
                    Exit Do
                End If
            Loop
            If atoms.Count >= 2 AndAlso atoms.Any(Function(x) x.Op = "+") Then
                Dim repl = RewriteChain(atoms)
                If repl IsNot Nothing Then
                    list.RemoveRange(segStart, j - segStart)
                    list.Insert(segStart, repl)
                    i = segStart + 1
                    Continue While
                End If
            End If
            i = If(j > i, j, i + 1)
        End While
    End Sub

    ' One operand: [unary -] CASE..END | name[.name][(..)][OVER(..)] | literal | @var | (group) | sequence.
    Private Function ReadAtom(list As List(Of Node), j As Integer) As Atom
        If j >= list.Count Then Return Nothing
        Dim a As New Atom()
        Dim k = j
        If list(k).IsOp("-") OrElse list(k).IsOp("+") OrElse list(k).IsOp("~") Then
            a.Nodes.Add(list(k)) : k += 1
            If k >= list.Count Then Return Nothing
        End If
        Dim n = list(k)
        If n.IsKw("CASE") Then
            Dim depth = 0
            Dim e = k
            While e < list.Count
                If list(e).IsKw("CASE") Then depth += 1
                If list(e).IsKw("END") Then
                    depth -= 1
                    If depth = 0 Then Exit While
                End If
                e += 1
            End While
            If e >= list.Count Then Return Nothing
            a.Nodes.AddRange(list.GetRange(k, e - k + 1))
            Return a
        End If
        If n.IsTok Then
            Select Case n.Tok.Kind
                Case TokKind.Str, TokKind.Num, TokKind.Var
                    a.Nodes.Add(n) : Return a
                Case TokKind.Raw
                    If n.Tok.Text.StartsWith("(") OrElse n.Tok.Text.Contains("(") OrElse n.Tok.Text = "NULL" OrElse Char.IsDigit(n.Tok.Text(0)) OrElse n.Tok.Text.StartsWith("'") Then
                        a.Nodes.Add(n)
                        If k + 1 < list.Count AndAlso list(k + 1).IsGroup Then a.Nodes.Add(list(k + 1))
                        Return a
                    End If
                    If k + 1 < list.Count AndAlso list(k + 1).IsGroup Then
                        a.Nodes.Add(n) : a.Nodes.Add(list(k + 1)) : Return a
                    End If
                    Return Nothing
                Case TokKind.Ident, TokKind.QIdent
                    If n.Tok.Kind = TokKind.Ident AndAlso ExprKw.Contains(n.Tok.Text) Then Return Nothing
                    a.Nodes.Add(n) : k += 1
                    While k + 1 < list.Count AndAlso list(k).IsOp(".") AndAlso list(k + 1).IsTok AndAlso (list(k + 1).Tok.IsName OrElse list(k + 1).IsOp("*"))
                        a.Nodes.Add(list(k)) : a.Nodes.Add(list(k + 1)) : k += 2
                    End While
                    If k < list.Count AndAlso list(k).IsGroup Then
                        a.Nodes.Add(list(k)) : k += 1
                        If k + 1 < list.Count AndAlso list(k).IsKw("OVER") AndAlso list(k + 1).IsGroup Then
                            a.Nodes.Add(list(k)) : a.Nodes.Add(list(k + 1))
                        End If
                    End If
                    Return a
                Case Else
                    Return Nothing
            End Select
        End If
        a.Nodes.Add(n)
        Return a
    End Function

    Private Function RewriteChain(atoms As List(Of Atom)) As Node
        ' terms: split at + and -; * / % bind tighter
        Dim terms As New List(Of List(Of Node))
        Dim termOps As New List(Of String)
        Dim termMul As New List(Of Boolean)
        For Each a In atoms
            If a.Op Is Nothing OrElse a.Op = "+" OrElse a.Op = "-" Then
                terms.Add(New List(Of Node)(a.Nodes)) : termOps.Add(a.Op) : termMul.Add(False)
            Else
                Dim t = terms(terms.Count - 1)
                t.Add(Node.Raw(a.Op)) : t.AddRange(a.Nodes)
                termMul(termMul.Count - 1) = True
            End If
        Next
        Dim types As New List(Of String)
        For q = 0 To terms.Count - 1
            types.Add(If(termMul(q), "N", ExprType(terms(q))))
        Next
        If types.All(Function(x) x = "N") Then Return Nothing
        Dim hasMinus = termOps.Contains("-")
        ' Any string term turns the whole chain into concatenation, so 'a' + 1 gives text here.
        ' SQL Server converts the string to int because int has higher type precedence, so it
        ' returns 2 for '1' + 1 and raises a conversion error for non-numeric text.
        If types.Contains("S") AndAlso Not hasMinus Then
            Dim parts As New List(Of Object)
            For q = 0 To terms.Count - 1
                If q > 0 Then parts.Add("||")
                parts.Add("(") : parts.Add(terms(q)) : parts.Add(")")
            Next
            Dim l As New List(Of Object) From {"("}
            l.AddRange(parts) : l.Add(")")
            Return Node.Seq("S", l.ToArray())
        End If
        Dim acc As Node = Node.Seq(types(0), "(", terms(0), ")")
        Dim accT = types(0)
        For q = 1 To terms.Count - 1
            If termOps(q) = "+" Then
                acc = Node.Seq(If(accT = "S" OrElse types(q) = "S", "S", "U"), "tsql_add(", acc, ",", terms(q), ")")
            Else
                acc = Node.Seq(If(accT = "D", "D", "N"), "tsql_sub(", acc, ",", terms(q), ")")
            End If
            accT = acc.TypeHint
        Next
        Return acc
    End Function

    ' S (string), N (number), D (date) or U (unknown) for an operand.
    Private Function ExprType(nodes As List(Of Node)) As String
        Dim k = 0
        If nodes.Count = 0 Then Return "U"
        If nodes(0).IsOp("-") OrElse nodes(0).IsOp("+") Then Return "N"
        Dim n = nodes(k)
        If n.TypeHint IsNot Nothing AndAlso nodes.Count = 1 Then Return n.TypeHint
        If n.IsGroup Then
            If nodes.Count = 1 Then
                Dim kids = n.Kids
                If kids.Count > 0 AndAlso kids(0).IsKw("SELECT") Then
                    Dim e = SelectListEnd(kids, 1)
                    Return ExprType(kids.GetRange(1, e - 1))
                End If
                Return ExprType(kids)
            End If
            Return "U"
        End If
        If n.IsKw("CASE") Then
            Dim res As New List(Of String)
            Dim depth = 0
            Dim q = 0
            While q < nodes.Count
                If nodes(q).IsKw("CASE") Then depth += 1
                If nodes(q).IsKw("END") Then depth -= 1
                If depth = 1 AndAlso nodes(q).IsKw("THEN", "ELSE") Then
                    Dim e = q + 1
                    Dim d2 = 0
                    While e < nodes.Count
                        If nodes(e).IsKw("CASE") Then d2 += 1
                        If nodes(e).IsKw("END") Then
                            If d2 = 0 Then Exit While
                            d2 -= 1
                        End If
                        If d2 = 0 AndAlso nodes(e).IsKw("WHEN", "ELSE") Then Exit While
                        e += 1
                    End While
                    Dim part = nodes.GetRange(q + 1, e - q - 1)
                    If Not (part.Count = 1 AndAlso part(0).IsKw("NULL")) Then res.Add(ExprType(part))
                    q = e
                    Continue While
                End If
                q += 1
            End While
            If res.Contains("S") Then Return "S"
            If res.Count > 0 AndAlso res.All(Function(x) x = "N") Then Return "N"
            If res.Count > 0 AndAlso res.All(Function(x) x = "D") Then Return "D"
            Return "U"
        End If
        ' a chain already rewritten, or operators inside
        For Each x In nodes
            If x.IsTok AndAlso x.Tok.Kind = TokKind.Op AndAlso "*/%".Contains(x.Tok.Text) Then Return "N"
            If x.IsTok AndAlso x.Tok.Kind = TokKind.Raw AndAlso "*/%".Contains(x.Tok.Text) Then Return "N"
        Next
        If Not n.IsTok Then Return If(n.TypeHint, "U")
        Dim t = n.Tok
        Select Case t.Kind
            Case TokKind.Str : Return "S"
            Case TokKind.Num : Return "N"
            Case TokKind.Var
                Dim vi = If(VarLookup Is Nothing, Nothing, VarLookup(t.Text))
                If vi Is Nothing Then Return "U"
                Return vi.TypeClass
            Case TokKind.Ident, TokKind.QIdent, TokKind.Raw
                If nodes.Count >= 2 AndAlso nodes(nodes.Count - 1).IsGroup AndAlso (t.Kind <> TokKind.QIdent) Then
                    Return FuncType(t.Text, nodes(nodes.Count - 1).Kids)
                End If
                If nodes.Count >= 2 AndAlso nodes(nodes.Count - 2).IsKw("OVER") Then
                    Return "N"
                End If
                If t.Kind = TokKind.Raw Then Return "U"
                If t.Kind = TokKind.Ident AndAlso t.IsKw("NULL") Then Return "U"
                Dim last = nodes(nodes.Count - 1)
                If last.IsTok AndAlso last.Tok.IsName AndAlso Cat IsNot Nothing Then Return Cat.ColClass(last.Tok.Text)
                Return "U"
        End Select
        Return "U"
    End Function

    Private Function FuncType(name As String, args As List(Of Node)) As String
        Select Case name.ToLowerInvariant()
            Case "tsql_left", "tsql_right", "substring", "substr", "ltrim", "rtrim", "trim", "upper", "lower", "replace", "concat",
                 "tsql_space", "tsql_replicate", "tsql_strn", "format", "left", "right", "reverse", "quotename", "char", "nchar", "stuff", "tsql_datename"
                Return "S"
            Case "count", "sum", "avg", "round", "abs", "tsql_len", "len", "tsql_year", "tsql_month", "tsql_day", "tsql_datediff", "tsql_datepart",
                 "tsql_charindex", "tsql_ceiling", "tsql_floor", "length", "power", "sqrt", "sign", "row_number", "rank", "dense_rank", "tsql_object_id", "tsql_col_length"
                Return "N"
            Case "tsql_getdate", "tsql_getutcdate", "tsql_dateadd", "tsql_eomonth"
                Return "D"
            Case "ifnull", "isnull", "coalesce", "max", "min", "nullif", "iif"
                Dim parts = SplitCommas(args)
                Dim res As New List(Of String)
                For Each p In parts
                    If Not (p.Count = 1 AndAlso p(0).IsKw("NULL")) Then res.Add(ExprType(p))
                Next
                If name.ToLowerInvariant() = "iif" AndAlso res.Count > 0 Then res.RemoveAt(0)
                If res.Count = 0 Then Return "U"
                If res(0) <> "U" Then Return res(0)
                If res.Contains("S") Then Return "S"
                Return "U"
        End Select
        Return "U"
    End Function
End Class
