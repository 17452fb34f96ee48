' Stand-in for SQL Server: what the engine knows of the database (tables, columns, views, procedures, triggers).

Friend Class ColInfo
    Public Name As String
    Public Decl As String        ' declared type as written, lower case, e.g. "varchar(70)", "decimal(18,2)"
End Class

Friend Class TableInfo
    Public Name As String
    Public IsView As Boolean
    Public Cols As New List(Of ColInfo)
End Class

Friend Class ProcParam
    Public Name As String
    Public TypeName As String
    Public DefaultToks As List(Of Token)
    Public IsOutput As Boolean
End Class

Friend Class ProcInfo
    Public Name As String
    Public Params As New List(Of ProcParam)
    Public Body As List(Of Stmt)
End Class

Friend Class TrigInfo
    Public Name As String
    Public Table As String
    Public Events As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Public Body As List(Of Stmt)
End Class

Friend Class VarInfo
    Public Name As String
    Public Value As Object = DBNull.Value   ' Long, Double, String, Byte(), DBNull
    Public RawValue As String               ' the string as sent, when Value holds its date conversion
    Public TypeName As String = "nvarchar"
    Public Missing As Boolean
    Public ReadOnly Property TypeClass As String
        Get
            Dim c = Catalog.ClassOfDecl(TypeName)
            If c <> "U" Then
                If c = "S" AndAlso RawValue IsNot Nothing Then Return "S"
                Return c
            End If
            If TypeOf Value Is String Then Return "S"
            If TypeOf Value Is Long OrElse TypeOf Value Is Double Then Return "N"
            Return "U"
        End Get
    End Property
End Class

Friend Class Catalog
    Public Tables As New Dictionary(Of String, TableInfo)(StringComparer.OrdinalIgnoreCase)
    Public Procs As New Dictionary(Of String, ProcInfo)(StringComparer.OrdinalIgnoreCase)
    Public Triggers As New Dictionary(Of String, TrigInfo)(StringComparer.OrdinalIgnoreCase)
    Public ViewTypes As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private colDecls As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

    Public Function HasTable(name As String) As Boolean
        Return Tables.ContainsKey(name)
    End Function

    Public Sub Refresh(conn As SqliteConnection)
        Tables.Clear()
        colDecls.Clear()
        Dim names As New List(Of (String, Boolean))
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE '\_\_%' ESCAPE '\' AND name NOT LIKE 'sqlite%'"
            Using r = cmd.ExecuteReader()
                While r.Read()
                    names.Add((r.GetString(0), r.GetString(1) = "view"))
                End While
            End Using
        End Using
        For Each nv In names
            Dim ti As New TableInfo With {.Name = nv.Item1, .IsView = nv.Item2}
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "SELECT name, type FROM pragma_table_xinfo(@t)"
                cmd.Parameters.AddWithValue("@t", nv.Item1)
                Try
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            ti.Cols.Add(New ColInfo With {.Name = r.GetString(0), .Decl = If(r.IsDBNull(1), "", r.GetString(1)).ToLowerInvariant()})
                        End While
                    End Using
                Catch ex As SqliteException
                    ' a view that no longer compiles
                End Try
            End Using
            Tables(ti.Name) = ti
            If Not ti.IsView Then
                For Each c In ti.Cols
                    If Not colDecls.ContainsKey(c.Name) Then colDecls(c.Name) = New List(Of String)
                    colDecls(c.Name).Add(c.Decl)
                Next
            End If
        Next
    End Sub

    Public Shared Function ClassOfDecl(decl As String) As String
        If String.IsNullOrEmpty(decl) Then Return "U"
        Dim d = decl.ToLowerInvariant()
        Dim p = d.IndexOf("("c)
        If p >= 0 Then d = d.Substring(0, p)
        d = d.Trim()
        Select Case d
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "uniqueidentifier", "xml" : Return "S"
            Case "int", "integer", "bigint", "smallint", "tinyint", "bit", "float", "real", "decimal", "numeric", "money", "smallmoney" : Return "N"
            Case "datetime", "date", "datetime2", "smalldatetime", "datetimeoffset", "time" : Return "D"
            Case "varbinary", "binary", "image" : Return "B"
        End Select
        Return "U"
    End Function

    ' S/N/D/U for a column name over every table.
    Public Function ColClass(col As String) As String
        Dim l As List(Of String) = Nothing
        If Not colDecls.TryGetValue(col, l) Then Return "U"
        Dim cls = l.Select(Function(x) ClassOfDecl(x)).Distinct().ToList()
        If cls.Count = 1 Then Return cls(0)
        Return "U"
    End Function

    Public Function ColType(col As String) As String
        Dim l As List(Of String) = Nothing
        If colDecls.TryGetValue(col, l) AndAlso l.Count > 0 Then Return l(0)
        Return Nothing
    End Function

    Public Function DecimalDecl(col As String) As String
        Dim l As List(Of String) = Nothing
        If colDecls.TryGetValue(col, l) Then
            For Each d In l
                If d.StartsWith("decimal") OrElse d.StartsWith("numeric") OrElse d.StartsWith("money") Then Return d
            Next
        End If
        Return Nothing
    End Function

    Public Function Column(table As String, col As String) As ColInfo
        Dim ti As TableInfo = Nothing
        If Not Tables.TryGetValue(table, ti) Then Return Nothing
        Return ti.Cols.FirstOrDefault(Function(c) String.Equals(c.Name, col, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Only the last dot-separated part is kept, so schema and database qualifiers are ignored and
    ''' dbo.x and another schema's x name the same object, unlike in SQL Server.
    ''' </summary>
    Public Shared Function BareName(name As String) As String
        If name Is Nothing Then Return Nothing
        Dim n = name.Trim()
        Dim parts = n.Split("."c)
        n = parts(parts.Length - 1).Trim()
        If n.StartsWith("[") AndAlso n.EndsWith("]") Then n = n.Substring(1, n.Length - 2)
        Return n
    End Function

    ''' <summary>
    ''' OBJECT_ID values here come from the lower-cased name alone and are always positive and odd,
    ''' so a dropped and re-created object keeps its id, whereas SQL Server assigns a new one.
    ''' </summary>
    Public Shared Function IdOf(name As String) As Long
        Dim h As UInteger = 2166136261UI
        For Each c In name.ToLowerInvariant()
            h = CUInt((CULng(h Xor CUInt(AscW(c))) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return CLng(h And &H7FFFFFFFUI) Or 1
    End Function

    Public Function ObjectId(name As String, type As String) As Object
        Dim n = BareName(name)
        If String.IsNullOrEmpty(n) Then Return Nothing
        Dim t = If(type, "").Trim().ToUpperInvariant()
        Dim ti As TableInfo = Nothing
        If Tables.TryGetValue(n, ti) Then
            If t = "" OrElse (t = "U" AndAlso Not ti.IsView) OrElse (t = "V" AndAlso ti.IsView) Then Return IdOf(n)
        End If
        If (t = "" OrElse t = "P") AndAlso Procs.ContainsKey(n) Then Return IdOf(n)
        If (t = "" OrElse t = "TR") AndAlso Triggers.ContainsKey(n) Then Return IdOf(n)
        Return Nothing
    End Function

    Public Function ColLength(table As String, col As String) As Object
        Dim c = Column(BareName(table), BareName(col))
        If c Is Nothing Then Return Nothing
        Dim d = c.Decl
        Dim m = Regex.Match(d, "^(\w+)\s*\(\s*(\w+)")
        Dim baseT = If(m.Success, m.Groups(1).Value, d.Trim())
        Dim arg = If(m.Success, m.Groups(2).Value, "")
        Select Case baseT
            Case "varchar", "char", "varbinary", "binary"
                ' A varchar, char, varbinary or binary declared without a length gives -1 here; in
                ' a SQL Server column definition a missing length means 1, so COL_LENGTH gives 1.
                If arg = "max" OrElse arg = "" Then Return -1L
                Return CLng(arg)
            Case "nvarchar", "nchar"
                If arg = "max" OrElse arg = "" Then Return -1L
                Return CLng(arg) * 2
            Case "int", "integer", "real" : Return 4L
            Case "bigint", "float", "datetime", "money" : Return 8L
            Case "smallint" : Return 2L
            Case "tinyint", "bit" : Return 1L
            Case "date" : Return 3L
            ' Every decimal or numeric column reports 9 bytes here, while SQL Server's COL_LENGTH
            ' gives 5, 9, 13 or 17 by precision, for example 13 for decimal(28,2).
            Case "decimal", "numeric" : Return 9L
        End Select
        Return 16L
    End Function

    Public Function TriggersFor(table As String, ev As String) As List(Of TrigInfo)
        Return Triggers.Values.Where(Function(t) String.Equals(t.Table, table, StringComparison.OrdinalIgnoreCase) AndAlso (ev Is Nothing OrElse t.Events.Contains(ev))).ToList()
    End Function
End Class
