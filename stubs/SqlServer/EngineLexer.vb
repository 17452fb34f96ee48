' Stand-in for SQL Server: T-SQL tokenizer and statement splitter (control flow: IF/ELSE, BEGIN..END, DECLARE, SET).
Imports System.Text.RegularExpressions

Friend Enum TokKind
    Ident      ' name or keyword
    QIdent     ' [bracketed] or "quoted" name
    Str        ' 'string' or N'string'
    Num
    Var        ' @name, @@name
    Op         ' punctuation and operators
    Raw        ' SQLite text produced by the translator
End Enum

Friend Class Token
    Public Kind As TokKind
    Public Text As String
    Public Pos As Integer
    Public Sub New(kind As TokKind, text As String, Optional pos As Integer = 0)
        Me.Kind = kind : Me.Text = text : Me.Pos = pos
    End Sub
    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TokKind.Ident, Text.ToUpperInvariant(), "")
        End Get
    End Property
    Public Function IsKw(ParamArray words As String()) As Boolean
        If Kind <> TokKind.Ident Then Return False
        Dim u = Up
        For Each w In words
            If u = w Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(s As String) As Boolean
        Return Kind = TokKind.Op AndAlso Text = s
    End Function
    ' The name a token stands for (identifier or quoted identifier).
    Public ReadOnly Property Name As String
        Get
            Return If(Kind = TokKind.Ident OrElse Kind = TokKind.QIdent, Text, Nothing)
        End Get
    End Property
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokKind.Ident OrElse Kind = TokKind.QIdent
        End Get
    End Property
    Public Overrides Function ToString() As String
        Select Case Kind
            Case TokKind.QIdent : Return "[" & Text.Replace("]", "]]") & "]"
            Case TokKind.Str : Return "'" & Text.Replace("'", "''") & "'"
            Case TokKind.Var : Return Text.ToLowerInvariant()
            Case TokKind.Ident
                If Text.IndexOfAny("#@$".ToCharArray()) >= 0 Then Return "[" & Text & "]"
                Return Text
            Case Else : Return Text
        End Select
    End Function
End Class

Friend Class Lexer
    Public Shared Function Tokenize(sql As String) As List(Of Token)
        Dim toks As New List(Of Token)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim depth = 1 : i += 2
                While i < n AndAlso depth > 0
                    If sql(i) = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                        depth += 1 : i += 2
                    ElseIf sql(i) = "*"c AndAlso i + 1 < n AndAlso sql(i + 1) = "/"c Then
                        depth -= 1 : i += 2
                    Else
                        i += 1
                    End If
                End While
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                Dim start = i
                If c <> "'"c Then i += 1
                i += 1
                Dim sb As New StringBuilder()
                Do
                    If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit Do
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                Loop
                toks.Add(New Token(TokKind.Str, sb.ToString(), start))
            ElseIf c = "["c Then
                Dim start = i
                i += 1
                Dim sb As New StringBuilder()
                Do
                    If i >= n Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                    If sql(i) = "]"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "]"c Then
                            sb.Append("]"c) : i += 2
                        Else
                            i += 1 : Exit Do
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                Loop
                toks.Add(New Token(TokKind.QIdent, sb.ToString(), start))
            ElseIf c = """"c Then
                Dim start = i
                ' A double-quoted name runs to the next quote, or to the end of the text with no
                ' error if there is none, and a doubled quote inside it is not read as one quote.
                ' SQL Server reports an unclosed quotation mark, reads a doubled quote as a
                ' literal quote, and treats double-quoted text as a string when QUOTED_IDENTIFIER
                ' is OFF.
                Dim j = sql.IndexOf(""""c, i + 1)
                If j < 0 Then j = n
                toks.Add(New Token(TokKind.QIdent, sql.Substring(i + 1, j - i - 1), start))
                i = j + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim start = i
                If c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    i += 2
                    While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                Else
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                    End If
                End If
                toks.Add(New Token(TokKind.Num, sql.Substring(start, i - start), start))
            ElseIf c = "@"c Then
                Dim start = i
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_@#$".IndexOf(sql(i)) >= 0) : i += 1 : End While
                toks.Add(New Token(TokKind.Var, sql.Substring(start, i - start), start))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim start = i
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_@#$".IndexOf(sql(i)) >= 0) : i += 1 : End While
                toks.Add(New Token(TokKind.Ident, sql.Substring(start, i - start), start))
            Else
                Dim start = i
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" OrElse two = "+=" OrElse two = "-=" Then
                    toks.Add(New Token(TokKind.Op, two, start)) : i += 2
                Else
                    toks.Add(New Token(TokKind.Op, c.ToString(), start)) : i += 1
                End If
            End If
        End While
        Return toks
    End Function

    ' Splits a script into batches at lines holding only GO.
    Public Shared Function SplitBatches(script As String) As List(Of String)
        Dim res As New List(Of String)
        Dim sb As New StringBuilder()
        For Each line In script.Replace(vbCrLf, vbLf).Split(vbLf(0))
            ' A GO line followed by a repeat count does not match, so it stays in the batch text;
            ' sqlcmd and SSMS accept such a line and run the batch that many times.
            If Regex.IsMatch(line, "^\s*GO\s*(--.*)?$", RegexOptions.IgnoreCase) Then
                If sb.ToString().Trim() <> "" Then res.Add(sb.ToString())
                sb.Clear()
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        If sb.ToString().Trim() <> "" Then res.Add(sb.ToString())
        Return res
    End Function
End Class

Friend Enum StmtKind
    Sql
    [If]
    Block
    [Declare]
    SetVar
    SetOpt
    Exec
    Tran
    CreateProc
    CreateTrigger
    [Return]
    Noop
End Enum

Friend Class Stmt
    Public Kind As StmtKind
    Public Toks As New List(Of Token)
    Public Body As New List(Of Stmt)
    Public ThenS As Stmt, ElseS As Stmt
    Public SourceText As String   ' CREATE PROC/TRIGGER: the batch text
End Class

Friend Class StmtParser
    Private ReadOnly t As List(Of Token)
    Private p As Integer
    Private ReadOnly src As String

    Private Shared ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "IF", "BEGIN", "END", "DECLARE", "SET",
        "WITH", "ELSE", "EXEC", "EXECUTE", "PRINT", "RETURN", "TRUNCATE", "WHILE", "COMMIT", "ROLLBACK", "MERGE", "RAISERROR", "USE"}

    Public Sub New(toks As List(Of Token), source As String)
        t = toks : src = source
    End Sub

    Public Shared Function Parse(sql As String) As List(Of Stmt)
        Dim toks = Lexer.Tokenize(sql)
        Dim ps As New StmtParser(toks, sql)
        Dim res = ps.ParseList(False)
        If ps.p < ps.t.Count Then Throw New SqlError(156, "Incorrect syntax near the keyword '" & ps.t(ps.p).Text & "'.")
        Return res
    End Function

    Private Function Peek(Optional k As Integer = 0) As Token
        Return If(p + k < t.Count, t(p + k), Nothing)
    End Function

    Private Function ParseList(untilEnd As Boolean) As List(Of Stmt)
        Dim res As New List(Of Stmt)
        Do
            While p < t.Count AndAlso t(p).IsOp(";") : p += 1 : End While
            If p >= t.Count Then Exit Do
            If t(p).IsKw("END") Then
                If untilEnd Then Exit Do
                Throw New SqlError(156, "Incorrect syntax near the keyword 'END'.")
            End If
            If t(p).IsKw("ELSE") Then Throw New SqlError(156, "Incorrect syntax near the keyword 'ELSE'.")
            res.Add(ParseOne())
        Loop
        Return res
    End Function

    Private Function ParseOne() As Stmt
        While p < t.Count AndAlso t(p).IsOp(";") : p += 1 : End While
        If p >= t.Count Then Throw New SqlError(102, "Incorrect syntax near the end of the batch.")
        Dim tk = t(p)
        Dim s As New Stmt()
        Select Case tk.Up
            Case "IF"
                p += 1
                s.Kind = StmtKind.If
                s.Toks = Collect("IF")
                If s.Toks.Count = 0 Then Throw New SqlError(102, "Incorrect syntax near 'IF'.")
                s.ThenS = ParseOne()
                Dim save = p
                While p < t.Count AndAlso t(p).IsOp(";") : p += 1 : End While
                If p < t.Count AndAlso t(p).IsKw("ELSE") Then
                    p += 1
                    s.ElseS = ParseOne()
                Else
                    p = save
                End If
                Return s
            Case "BEGIN"
                Dim nx = Peek(1)
                If nx IsNot Nothing AndAlso nx.IsKw("TRAN", "TRANSACTION") Then
                    s.Kind = StmtKind.Tran : p += 1
                    s.Toks = Collect("BEGIN") : s.Toks.Insert(0, tk)
                    Return s
                End If
                If nx IsNot Nothing AndAlso nx.IsKw("TRY") Then p += 1
                p += 1
                s.Kind = StmtKind.Block
                s.Body = ParseList(True)
                If p >= t.Count Then Throw New SqlError(102, "Incorrect syntax near the end of the batch (missing END).")
                p += 1 ' END
                If p < t.Count AndAlso t(p).IsKw("TRY") Then
                    ' END TRY BEGIN CATCH ... END CATCH: the catch part is skipped
                    p += 1
                    If p + 1 < t.Count AndAlso t(p).IsKw("BEGIN") AndAlso t(p + 1).IsKw("CATCH") Then
                        p += 2
                        ' The CATCH statements are parsed only to move past them and are then
                        ' dropped, so they never run, whereas SQL Server runs them when an error
                        ' occurs in the TRY block.
                        ParseList(True)
                        p += 1
                        If p < t.Count AndAlso t(p).IsKw("CATCH") Then p += 1
                    End If
                End If
                Return s
            Case "DECLARE"
                p += 1 : s.Kind = StmtKind.Declare : s.Toks = Collect("DECLARE") : Return s
            Case "SET"
                p += 1
                If Peek() IsNot Nothing AndAlso Peek().Kind = TokKind.Var Then
                    s.Kind = StmtKind.SetVar
                Else
                    s.Kind = StmtKind.SetOpt
                End If
                s.Toks = Collect("SET") : Return s
            Case "EXEC", "EXECUTE"
                p += 1 : s.Kind = StmtKind.Exec : s.Toks = Collect("EXEC") : Return s
            Case "COMMIT", "ROLLBACK"
                s.Kind = StmtKind.Tran : p += 1 : s.Toks = Collect(tk.Up) : s.Toks.Insert(0, tk) : Return s
            Case "RETURN"
                p += 1 : s.Kind = StmtKind.Return : s.Toks = Collect("RETURN") : Return s
            Case "PRINT", "USE", "RAISERROR"
                p += 1 : s.Kind = StmtKind.Noop : s.Toks = Collect(tk.Up) : Return s
            Case "CREATE", "ALTER"
                Dim k = 1
                If Peek(k) IsNot Nothing AndAlso Peek(k).IsKw("OR") Then k += 2
                Dim what = Peek(k)
                If what IsNot Nothing AndAlso what.IsKw("PROC", "PROCEDURE", "TRIGGER", "VIEW", "FUNCTION") Then
                    s.Kind = If(what.IsKw("TRIGGER"), StmtKind.CreateTrigger, If(what.IsKw("VIEW"), StmtKind.Sql, StmtKind.CreateProc))
                    s.Toks = t.GetRange(p, t.Count - p)
                    s.SourceText = src
                    p = t.Count
                    Return s
                End If
        End Select
        s.Kind = StmtKind.Sql
        p += 1
        s.Toks = Collect(tk.Up)
        s.Toks.Insert(0, tk)
        Return s
    End Function

    ' Tokens of the current statement up to its end (';', or a keyword that starts the next statement).
    Private Function Collect(first As String) As List(Of Token)
        Dim res As New List(Of Token)
        Dim depth = 0, caseDepth = 0
        Dim mainSeen = False, setSeen = False, selSeen = False
        Dim prev As Token = Nothing
        While p < t.Count
            Dim tk = t(p)
            If tk.IsOp("(") Then
                depth += 1
            ElseIf tk.IsOp(")") Then
                If depth = 0 Then Exit While
                depth -= 1
            ElseIf depth = 0 AndAlso tk.IsOp(";") Then
                Exit While
            ElseIf tk.IsKw("CASE") Then
                caseDepth += 1
            ElseIf tk.IsKw("END") AndAlso caseDepth > 0 Then
                caseDepth -= 1
            ElseIf depth = 0 AndAlso caseDepth = 0 AndAlso tk.Kind = TokKind.Ident AndAlso Starters.Contains(tk.Text) Then
                Dim cont = False
                Dim pu = If(prev Is Nothing, "", prev.Up)
                Select Case tk.Up
                    Case "SELECT"
                        If pu = "UNION" OrElse pu = "ALL" OrElse pu = "EXCEPT" OrElse pu = "INTERSECT" Then cont = True
                        If first = "INSERT" AndAlso Not selSeen Then cont = True
                        If first = "WITH" AndAlso Not mainSeen Then cont = True : mainSeen = True
                        If first = "IF" AndAlso prev Is Nothing Then cont = True
                        selSeen = True
                    Case "INSERT", "UPDATE", "DELETE"
                        If first = "WITH" AndAlso Not mainSeen Then cont = True : mainSeen = True
                        If (first = "CREATE" OrElse first = "ALTER") AndAlso pu = "ON" Then cont = True
                        If first = "UPDATE" AndAlso tk.Up = "UPDATE" AndAlso pu = "FOR" Then cont = True
                    Case "SET"
                        If (first = "UPDATE" OrElse (first = "WITH" AndAlso mainSeen)) AndAlso Not setSeen Then cont = True : setSeen = True
                        If (first = "CREATE" OrElse first = "ALTER") AndAlso pu = "ON" Then cont = True
                    Case "WITH"
                        Dim nx = If(p + 1 < t.Count, t(p + 1), Nothing)
                        If nx IsNot Nothing AndAlso (nx.IsOp("(") OrElse nx.IsKw("TIES", "CHECK", "NOCHECK")) Then cont = True
                    Case "DROP"
                        If first = "ALTER" Then cont = True
                End Select
                If Not cont Then Exit While
            End If
            res.Add(tk)
            prev = tk
            p += 1
        End While
        If p < t.Count AndAlso t(p).IsOp(";") Then p += 1
        Return res
    End Function
End Class
