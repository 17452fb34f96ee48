' Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): reads a plain .rdlc file
' (data sets with their fields, text boxes and tables in the body, the page) and evaluates the
' simple expressions such a file holds.
Imports System.Globalization

Namespace Global.Microsoft.Reporting.WinForms

    Friend Class RdlTextbox
        Public Name As String
        Public Value As String = ""
        Public Top As Single, Left As Single, Width As Single, Height As Single
        Public FontFamily As String = "Arial"
        Public FontSize As Single = 10
        Public Bold As Boolean
        Public Format As String
        Public TextAlign As String = ""
        Public Border As Boolean
    End Class

    Friend Class RdlTablixRow
        Public Height As Single
        Public Cells As New List(Of RdlTextbox)
        Public IsDetail As Boolean
        Public RepeatOnNewPage As Boolean
    End Class

    Friend Class RdlTablix
        Public Name As String
        Public DataSetName As String
        Public Top As Single, Left As Single, Width As Single, Height As Single
        Public ColumnWidths As New List(Of Single)
        Public Rows As New List(Of RdlTablixRow)
    End Class

    Friend Class RdlDataSet
        Public Name As String
        ''' <summary>Field name → column of the data handed over.</summary>
        Public Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Class

    Friend Class ReportDefinition
        Public DataSets As New List(Of RdlDataSet)
        ''' <summary>Text boxes and tables of the body, in the order of their Top.</summary>
        Public Items As New List(Of Object)
        Public PageWidth As Single = 8.5F, PageHeight As Single = 11.0F
        Public MarginLeft As Single = 0.5F, MarginTop As Single = 0.5F, MarginRight As Single = 0.5F, MarginBottom As Single = 0.5F

        Public Shared Function Load(path As String) As ReportDefinition
            Dim doc = XDocument.Load(path)
            Dim def As New ReportDefinition
            For Each ds In Elements(doc.Root, "DataSets", "DataSet")
                Dim d As New RdlDataSet With {.Name = CStr(ds.Attribute("Name"))}
                For Each f In Elements(ds, "Fields", "Field")
                    Dim dataField = Child(f, "DataField")
                    d.Fields(CStr(f.Attribute("Name"))) = If(dataField Is Nothing, CStr(f.Attribute("Name")), dataField.Value)
                Next
                def.DataSets.Add(d)
            Next
            Dim body = doc.Root.Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "Body")
            If body IsNot Nothing Then
                ' Only Textbox and Tablix elements placed directly in the body are read here.
                ' Rectangles with their nested items, images, charts, subreports and the page
                ' header and footer are dropped, though the real viewer renders them.
                For Each item In Elements(body, "ReportItems")
                    Select Case item.Name.LocalName
                        Case "Textbox" : def.Items.Add(ReadTextbox(item))
                        Case "Tablix" : def.Items.Add(ReadTablix(item))
                    End Select
                Next
            End If
            def.Items.Sort(Function(a, b) TopOf(a).CompareTo(TopOf(b)))
            Dim page = doc.Root.Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "Page")
            If page IsNot Nothing Then
                def.PageWidth = Size(Child(page, "PageWidth"), def.PageWidth)
                def.PageHeight = Size(Child(page, "PageHeight"), def.PageHeight)
                def.MarginLeft = Size(Child(page, "LeftMargin"), def.MarginLeft)
                def.MarginTop = Size(Child(page, "TopMargin"), def.MarginTop)
                def.MarginRight = Size(Child(page, "RightMargin"), def.MarginRight)
                def.MarginBottom = Size(Child(page, "BottomMargin"), def.MarginBottom)
            End If
            Return def
        End Function

        Friend Shared Function TopOf(item As Object) As Single
            Return If(TypeOf item Is RdlTablix, DirectCast(item, RdlTablix).Top, DirectCast(item, RdlTextbox).Top)
        End Function

        Private Shared Function Child(e As XElement, name As String) As XElement
            Return e.Elements().FirstOrDefault(Function(c) c.Name.LocalName = name)
        End Function

        ''' <summary>The children of the child named <paramref name="outer"/> (all if <paramref name="inner"/> is Nothing).</summary>
        Private Shared Function Elements(e As XElement, outer As String, Optional inner As String = Nothing) As IEnumerable(Of XElement)
            Dim o = Child(e, outer)
            If o Is Nothing Then Return Enumerable.Empty(Of XElement)()
            Return o.Elements().Where(Function(c) inner Is Nothing OrElse c.Name.LocalName = inner)
        End Function

        Private Shared Function Path(e As XElement, ParamArray names As String()) As XElement
            For Each n In names
                If e Is Nothing Then Return Nothing
                e = Child(e, n)
            Next
            Return e
        End Function

        ''' <summary>An RDL size ("1.5in", "2cm", "25mm", "10pt") in inches.</summary>
        Friend Shared Function Size(e As XElement, fallback As Single) As Single
            If e Is Nothing Then Return fallback
            Return Size(e.Value, fallback)
        End Function

        Friend Shared Function Size(text As String, fallback As Single) As Single
            If String.IsNullOrWhiteSpace(text) Then Return fallback
            text = text.Trim().ToLowerInvariant()
            Dim units As New Dictionary(Of String, Double) From {{"in", 1}, {"cm", 1 / 2.54}, {"mm", 1 / 25.4}, {"pt", 1 / 72.0}, {"pc", 1 / 6.0}}
            For Each u In units
                If text.EndsWith(u.Key) Then
                    Dim n As Double
                    If Double.TryParse(text.Substring(0, text.Length - u.Key.Length), NumberStyles.Float, CultureInfo.InvariantCulture, n) Then Return CSng(n * u.Value)
                End If
            Next
            Return fallback
        End Function

        Private Shared Function ReadTextbox(e As XElement) As RdlTextbox
            Dim t As New RdlTextbox With {.Name = CStr(e.Attribute("Name"))}
            Dim values As New List(Of String)
            Dim runStyle As XElement = Nothing
            For Each p In Elements(e, "Paragraphs", "Paragraph")
                Dim runs = Elements(p, "TextRuns", "TextRun").ToList()
                Dim parts = runs.Select(Function(r) If(Child(r, "Value")?.Value, "")).ToList()
                values.Add(If(parts.Count = 1, parts(0), String.Join("", parts)))
                ' Only the first run's style is kept for the whole box, and only the first
                ' paragraph's alignment, whereas the real viewer styles each text run and
                ' paragraph on its own.
                If runStyle Is Nothing AndAlso runs.Count > 0 Then runStyle = Child(runs(0), "Style")
                Dim align = Path(p, "Style", "TextAlign")
                If align IsNot Nothing AndAlso t.TextAlign = "" Then t.TextAlign = align.Value
            Next
            t.Value = String.Join(vbLf, values)
            If runStyle IsNot Nothing Then
                t.FontFamily = If(Child(runStyle, "FontFamily")?.Value, t.FontFamily)
                t.FontSize = Size(Child(runStyle, "FontSize"), 10 / 72.0F) * 72
                t.Bold = String.Equals(Child(runStyle, "FontWeight")?.Value, "Bold", StringComparison.OrdinalIgnoreCase)
                t.Format = Child(runStyle, "Format")?.Value
            End If
            Dim border = Path(e, "Style", "Border", "Style")
            t.Border = border IsNot Nothing AndAlso Not String.Equals(border.Value, "None", StringComparison.OrdinalIgnoreCase)
            t.Top = Size(Child(e, "Top"), 0) : t.Left = Size(Child(e, "Left"), 0)
            t.Width = Size(Child(e, "Width"), 1) : t.Height = Size(Child(e, "Height"), 0.25F)
            Return t
        End Function

        Private Shared Function ReadTablix(e As XElement) As RdlTablix
            Dim t As New RdlTablix With {.Name = CStr(e.Attribute("Name")), .DataSetName = Child(e, "DataSetName")?.Value}
            t.Top = Size(Child(e, "Top"), 0) : t.Left = Size(Child(e, "Left"), 0)
            t.Width = Size(Child(e, "Width"), 1) : t.Height = Size(Child(e, "Height"), 0.25F)
            Dim tb = Child(e, "TablixBody")
            For Each c In Elements(tb, "TablixColumns", "TablixColumn")
                t.ColumnWidths.Add(Size(Child(c, "Width"), 1))
            Next
            ' Rows are paired by index with the top-level members of the row hierarchy only.
            ' Nested members, column groups and group expressions are not read, unlike the real
            ' viewer, which lays out the full hierarchies.
            Dim members = Elements(Path(e, "TablixRowHierarchy"), "TablixMembers", "TablixMember").ToList()
            Dim i = 0
            For Each r In Elements(tb, "TablixRows", "TablixRow")
                Dim row As New RdlTablixRow With {.Height = Size(Child(r, "Height"), 0.25F)}
                If i < members.Count Then
                    row.IsDetail = Child(members(i), "Group") IsNot Nothing
                    row.RepeatOnNewPage = String.Equals(Child(members(i), "RepeatOnNewPage")?.Value, "true", StringComparison.OrdinalIgnoreCase)
                End If
                Dim left = t.Left
                Dim col = 0
                For Each cell In Elements(r, "TablixCells", "TablixCell")
                    Dim box = Path(cell, "CellContents", "Textbox")
                    Dim tx = If(box Is Nothing, New RdlTextbox, ReadTextbox(box))
                    tx.Left = left
                    tx.Width = If(col < t.ColumnWidths.Count, t.ColumnWidths(col), 1)
                    tx.Height = row.Height
                    left += tx.Width
                    col += 1
                    row.Cells.Add(tx)
                Next
                t.Rows.Add(row)
                i += 1
            Next
            Return t
        End Function
    End Class

    ''' <summary>The rows of one data source, read by field name.</summary>
    Friend Class DataRows
        Public ReadOnly Rows As New List(Of Func(Of String, Object))
        Public ReadOnly DataSet As RdlDataSet
        Public ReadOnly Missing As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(dataSet As RdlDataSet, value As Object)
            Me.DataSet = dataSet
            Dim view As DataView = Nothing
            If TypeOf value Is DataTable Then view = DirectCast(value, DataTable).DefaultView
            If TypeOf value Is DataView Then view = DirectCast(value, DataView)
            If view IsNot Nothing Then
                For Each rv As DataRowView In view
                    Dim row = rv
                    Rows.Add(Function(col) If(view.Table.Columns.Contains(col), row(col), MissingField(col)))
                Next
            ElseIf TypeOf value Is IEnumerable Then
                For Each o In DirectCast(value, IEnumerable)
                    Dim item = o
                    Rows.Add(Function(col)
                                 Dim p = ComponentModel.TypeDescriptor.GetProperties(item).Find(col, True)
                                 Return If(p Is Nothing, MissingField(col), p.GetValue(item))
                             End Function)
                Next
            End If
        End Sub

        ''' <summary>A declared field the data does not have reads as Nothing, with a warning.</summary>
        Private Function MissingField(col As String) As Object
            Missing.Add(col)
            Return Nothing
        End Function

        Public Shared ReadOnly ErrorValue As New Object

        Public Function Field(row As Integer, name As String) As Object
            If row < 0 OrElse row >= Rows.Count Then Return Nothing
            Dim col As String = Nothing
            If Not DataSet.Fields.TryGetValue(name, col) Then Return ErrorValue
            Return Rows(row)(col)
        End Function
    End Class

    ''' <summary>Evaluates the expressions of a plain report: literals, "=..." with string literals,
    ''' numbers, Fields!X.Value, &amp;, Globals!PageNumber/TotalPages/ExecutionTime and the aggregates
    ''' Sum, First, Last, Count, Max, Min, plus Format(value, "fmt") and Left(text, n).</summary>
    Friend Class ExpressionEvaluator
        Private ReadOnly data As DataRows
        Private ReadOnly row As Integer
        Private text As String, pos As Integer
        Public PageNumber As Integer = 1, TotalPages As Integer = 1

        Public Sub New(data As DataRows, row As Integer)
            Me.data = data
            Me.row = row
        End Sub

        Public Function Evaluate(expression As String) As Object
            If expression Is Nothing OrElse Not expression.StartsWith("=") Then Return expression
            text = expression.Substring(1)
            pos = 0
            Dim v = Concat()
            SkipSpace()
            If pos < text.Length Then Throw New FormatException("The Value expression '" & expression & "' cannot be read.")
            Return v
        End Function

        ''' <summary>The displayed text of a value under an RDL Format.</summary>
        Public Shared Function Show(value As Object, format As String) As String
            If value Is Nothing OrElse value Is DBNull.Value Then Return ""
            If value Is DataRows.ErrorValue Then Return "#Error"
            If Not String.IsNullOrEmpty(format) AndAlso TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(format, CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        Private Sub SkipSpace()
            While pos < text.Length AndAlso Char.IsWhiteSpace(text(pos))
                pos += 1
            End While
        End Sub

        Private Function Concat() As Object
            Dim v = Term()
            SkipSpace()
            While pos < text.Length AndAlso text(pos) = "&"c
                pos += 1
                Dim r = Term()
                v = Show(v, Nothing) & Show(r, Nothing)
                SkipSpace()
            End While
            Return v
        End Function

        Private Function Identifier() As String
            Dim start = pos
            While pos < text.Length AndAlso (Char.IsLetterOrDigit(text(pos)) OrElse text(pos) = "_"c)
                pos += 1
            End While
            Return text.Substring(start, pos - start)
        End Function

        Private Sub Expect(c As Char)
            SkipSpace()
            If pos >= text.Length OrElse text(pos) <> c Then Throw New FormatException("'" & c & "' expected in expression '=" & text & "'.")
            pos += 1
        End Sub

        Private Function Term() As Object
            SkipSpace()
            If pos >= text.Length Then Throw New FormatException("Expression '=" & text & "' ends early.")
            Dim c = text(pos)
            If c = """"c Then
                Dim sb As New Text.StringBuilder
                pos += 1
                Do
                    If pos >= text.Length Then Throw New FormatException("Unclosed string in '=" & text & "'.")
                    If text(pos) = """"c Then
                        If pos + 1 < text.Length AndAlso text(pos + 1) = """"c Then
                            sb.Append(""""c) : pos += 2
                        Else
                            pos += 1 : Exit Do
                        End If
                    Else
                        sb.Append(text(pos)) : pos += 1
                    End If
                Loop
                Return sb.ToString()
            End If
            If c = "("c Then
                pos += 1
                Dim v = Concat()
                Expect(")"c)
                Return v
            End If
            If Char.IsDigit(c) Then
                Dim start = pos
                While pos < text.Length AndAlso (Char.IsDigit(text(pos)) OrElse text(pos) = "."c)
                    pos += 1
                End While
                ' A numeric literal always becomes Decimal here, whereas a Visual Basic expression
                ' types 3 as Integer and 1.5 as Double.
                Return Decimal.Parse(text.Substring(start, pos - start), CultureInfo.InvariantCulture)
            End If
            Dim name = Identifier()
            If name = "" Then Throw New FormatException("Unexpected '" & c & "' in expression '=" & text & "'.")
            SkipSpace()
            If pos < text.Length AndAlso text(pos) = "!"c Then
                pos += 1
                Dim member = Identifier()
                If String.Equals(name, "Fields", StringComparison.OrdinalIgnoreCase) Then
                    If pos < text.Length AndAlso text(pos) = "."c Then pos += 1 : Identifier()
                    Return data?.Field(row, member)
                End If
                If String.Equals(name, "Globals", StringComparison.OrdinalIgnoreCase) Then
                    Select Case member.ToLowerInvariant()
                        Case "pagenumber" : Return PageNumber
                        Case "totalpages" : Return TotalPages
                        ' Each evaluation takes the current time, so boxes can show different
                        ' times; the real Globals!ExecutionTime is the single moment the report
                        ' run began.
                        Case "executiontime" : Return Date.Now
                    End Select
                End If
                Throw New FormatException("Unknown '" & name & "!" & member & "' in expression.")
            End If
            Expect("("c)
            Dim argStart = pos
            Select Case name.ToLowerInvariant()
                Case "format"
                    Dim v = Concat()
                    Expect(","c)
                    Dim f = Show(Concat(), Nothing)
                    Expect(")"c)
                    Return Show(v, f)
                Case "left"
                    Dim v = Show(Concat(), Nothing)
                    Expect(","c)
                    Dim n = CInt(Convert.ToDecimal(Concat(), CultureInfo.InvariantCulture))
                    Expect(")"c)
                    Return If(v.Length > n, v.Substring(0, n), v)
                Case "sum", "first", "last", "count", "max", "min"
                    ' The argument is read once per row of the data set; a scope argument is ignored.
                    Dim values As New List(Of Object)
                    Dim endPos = pos
                    Dim count = If(data Is Nothing, 0, data.Rows.Count)
                    For r = 0 To count - 1
                        Dim inner As New ExpressionEvaluator(data, r) With {.text = text, .pos = argStart}
                        values.Add(inner.Concat())
                        endPos = inner.pos
                    Next
                    If count = 0 Then
                        Dim inner As New ExpressionEvaluator(Nothing, -1) With {.text = text, .pos = argStart}
                        inner.Concat()
                        endPos = inner.pos
                    End If
                    pos = endPos
                    SkipSpace()
                    If pos < text.Length AndAlso text(pos) = ","c Then pos += 1 : Concat()
                    Expect(")"c)
                    Dim present = values.Where(Function(v) v IsNot Nothing AndAlso v IsNot DBNull.Value AndAlso v IsNot DataRows.ErrorValue).ToList()
                    Select Case name.ToLowerInvariant()
                        Case "first" : Return values.FirstOrDefault()
                        Case "last" : Return values.LastOrDefault()
                        Case "count" : Return present.Count
                        Case "sum" : Return present.Aggregate(0D, Function(a, v) a + Convert.ToDecimal(v, CultureInfo.InvariantCulture))
                        Case "max" : Return If(present.Count = 0, Nothing, present.Max())
                        Case Else : Return If(present.Count = 0, Nothing, present.Min())
                    End Select
            End Select
            ' Any function other than Format, Left and the six aggregates fails here, while the
            ' real viewer evaluates full Visual Basic expressions, including the other built-in
            ' functions.
            Throw New FormatException("Unknown function '" & name & "' in expression.")
        End Function
    End Class

End Namespace
