' Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): LocalReport, which reads the
' .rdlc file named by ReportPath, binds the data sources by the data set names the file declares,
' and renders pages ("Image": one EMF stream a page, handed out through CreateStreamCallback).
Imports System.Drawing.Drawing2D

Namespace Global.Microsoft.Reporting.WinForms

    Public Class LocalReport
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New ReportDataSourceCollection

        ''' <summary>Reads the definition and binds its data sets; failures come as the renderer's
        ''' LocalProcessingException with the cause inside.</summary>
        Friend Function Process(ByRef definition As ReportDefinition) As Dictionary(Of String, DataRows)
            Dim reportName = If(String.IsNullOrEmpty(ReportPath), "", Path.GetFileNameWithoutExtension(ReportPath))
            Try
                If String.IsNullOrEmpty(ReportPath) OrElse Not File.Exists(ReportPath) Then
                    Throw New ApplicationException("The report definition for report '" & reportName & "' has not been specified",
                                                   New FileNotFoundException("Could not find file '" & ReportPath & "'.", ReportPath))
                End If
                Try
                    definition = ReportDefinition.Load(ReportPath)
                Catch ex As Xml.XmlException
                    Throw New ApplicationException("The definition of the report '" & reportName & "' is invalid.", ex)
                End Try
                Dim bound As New Dictionary(Of String, DataRows)(StringComparer.Ordinal)
                For Each ds In definition.DataSets
                    Dim source = DataSources.FirstOrDefault(Function(s) String.Equals(s.Name, ds.Name, StringComparison.Ordinal))
                    If source Is Nothing Then
                        Throw New ApplicationException("A data source instance has not been supplied for the data source '" & ds.Name & "'.")
                    End If
                    bound(ds.Name) = New DataRows(ds, source.Value)
                Next
                Return bound
            Catch ex As ApplicationException
                Throw New LocalProcessingException("An error occurred during local report processing.", ex)
            End Try
        End Function

        Public Sub Render(format As String, deviceInfo As String, createStream As CreateStreamCallback, ByRef warnings As Warning())
            ' Only Image is rendered in this stub. ReportViewer's LocalReport also renders formats
            ' such as PDF, Excel and Word, which throw NotSupportedException here.
            If Not String.Equals(format, "Image", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("The rendering extension '" & format & "' is not available here; only Image (EMF) is.")
            End If
            Dim definition As ReportDefinition = Nothing
            Dim data = Process(definition)
            ' Of deviceInfo, only PageWidth, PageHeight, MarginLeft, MarginTop and MarginBottom
            ' are read, and malformed XML is quietly ignored. Image settings that ReportViewer
            ' honors, such as StartPage, EndPage, DpiX and OutputFormat, have no effect here, so
            ' every page is rendered.
            Dim layout As New PageLayout(definition, data, deviceInfo)
            Dim pages = layout.Build()
            Dim name = Path.GetFileNameWithoutExtension(ReportPath)
            For i = 0 To pages.Count - 1
                Dim emf As New EmfWriter(layout.PageWidth, layout.PageHeight)
                For Each item In pages(i)
                    item.Draw(emf)
                Next
                Dim bytes = emf.ToBytes()
                ' Each page comes out as EMF whatever OutputFormat is asked for. ReportViewer's
                ' Image rendering gives TIFF unless deviceInfo names EMF.
                Dim stream = createStream(If(i = 0, name, name & "_" & (i + 1)), "EMF", Nothing, "image/x-emf", True)
                stream.Write(bytes, 0, bytes.Length)
            Next
            warnings = data.Values.SelectMany(Function(d) d.Missing.Select(Function(f) New Warning With {
                .Code = "rsErrorReadingDataSetField",
                .Message = "The dataset '" & d.DataSet.Name & "' contains a definition for the Field '" & f & "'. This field is missing from the returned result set from the data source."})).ToArray()
        End Sub
    End Class

    ''' <summary>One text box placed on a page (inches).</summary>
    Friend Class PlacedText
        Public Text As String
        Public Box As RectangleF
        Public Style As RdlTextbox

        Private Shared ReadOnly Padding As Single = 2 / 72.0F

        Public Sub Draw(emf As EmfWriter)
            If Style.Border Then
                Const t As Single = 0.01F
                emf.FillRect(Box.Left, Box.Top, Box.Width, t)
                emf.FillRect(Box.Left, Box.Bottom - t, Box.Width, t)
                emf.FillRect(Box.Left, Box.Top, t, Box.Height)
                emf.FillRect(Box.Right - t, Box.Top, t, Box.Height)
            End If
            If String.IsNullOrEmpty(Text) Then Return
            ' Glyph outlines are taken at 1/1000 inch (libgdiplus gives no outlines for tiny em sizes).
            Using p As New GraphicsPath, sf = Format(Style)
                Dim inner = New RectangleF((Box.Left + Padding) * 1000, (Box.Top + Padding) * 1000, (Box.Width - 2 * Padding) * 1000, (Box.Height - 2 * Padding) * 1000)
                p.AddString(Text, Family(Style), If(Style.Bold, FontStyle.Bold, FontStyle.Regular), Style.FontSize / 72.0F * 1000, inner, sf)
                emf.FillPath(p, 1000)
            End Using
        End Sub

        Friend Shared Function Format(style As RdlTextbox) As StringFormat
            Dim sf As New StringFormat
            Select Case style.TextAlign.ToLowerInvariant()
                Case "right" : sf.Alignment = StringAlignment.Far
                Case "center" : sf.Alignment = StringAlignment.Center
            End Select
            Return sf
        End Function

        Friend Shared Function Family(style As RdlTextbox) As FontFamily
            Try
                Return New FontFamily(style.FontFamily)
            Catch ex As ArgumentException
                Return FontFamily.GenericSansSerif
            End Try
        End Function

        ''' <summary>The height the text needs in its box's width, padding included (inches).</summary>
        Friend Shared Function NeededHeight(text As String, style As RdlTextbox, width As Single) As Single
            If String.IsNullOrEmpty(text) Then Return 0
            Using bmp As New Bitmap(1, 1), g = Graphics.FromImage(bmp), f As New Font(Family(style), style.FontSize, If(style.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Point), sf = Format(style)
                Return g.MeasureString(text, f, New SizeF((width - 2 * Padding) * g.DpiX, 100000), sf).Height / g.DpiY + 2 * Padding
            End Using
        End Function
    End Class

    ''' <summary>Places the body's text boxes and table rows onto pages; tables grow with their rows,
    ''' break onto new pages (repeating header rows marked RepeatOnNewPage) and push what is below them.</summary>
    Friend Class PageLayout
        Public PageWidth As Single, PageHeight As Single
        Private ReadOnly marginLeft As Single, marginTop As Single, marginBottom As Single
        Private ReadOnly definition As ReportDefinition
        Private ReadOnly data As Dictionary(Of String, DataRows)
        Private ReadOnly pages As New List(Of List(Of PlacedText))
        Private y As Single

        Public Sub New(definition As ReportDefinition, data As Dictionary(Of String, DataRows), deviceInfo As String)
            Me.definition = definition
            Me.data = data
            Dim info As XElement = Nothing
            Try
                If Not String.IsNullOrWhiteSpace(deviceInfo) Then info = XElement.Parse(deviceInfo)
            Catch ex As Xml.XmlException
            End Try
            Dim v = Function(name As String, fallback As Single) ReportDefinition.Size(info?.Elements().FirstOrDefault(Function(e) e.Name.LocalName = name), fallback)
            PageWidth = v("PageWidth", definition.PageWidth)
            PageHeight = v("PageHeight", definition.PageHeight)
            marginLeft = v("MarginLeft", definition.MarginLeft)
            marginTop = v("MarginTop", definition.MarginTop)
            marginBottom = v("MarginBottom", definition.MarginBottom)
        End Sub

        Private ReadOnly Property Bottom As Single
            Get
                Return PageHeight - marginBottom
            End Get
        End Property

        Private Sub NewPage()
            pages.Add(New List(Of PlacedText))
            y = marginTop
        End Sub

        Friend Shared Function DataFor(data As Dictionary(Of String, DataRows), definition As ReportDefinition, name As String) As DataRows
            Dim d As DataRows = Nothing
            If name IsNot Nothing AndAlso data.TryGetValue(name, d) Then Return d
            Return If(definition.DataSets.Count > 0, data(definition.DataSets(0).Name), Nothing)
        End Function

        Private Sub Place(box As RdlTextbox, text As String, top As Single, height As Single)
            pages(pages.Count - 1).Add(New PlacedText With {.Text = text, .Style = box, .Box = New RectangleF(marginLeft + box.Left, top, box.Width, height)})
        End Sub

        Public Function Build() As List(Of List(Of PlacedText))
            NewPage()
            Dim anchorY = marginTop, anchorTop = 0.0F
            Dim firstData = DataFor(data, definition, Nothing)
            For Each item In definition.Items
                Dim top = anchorY + (ReportDefinition.TopOf(item) - anchorTop)
                If TypeOf item Is RdlTextbox Then
                    Dim box = DirectCast(item, RdlTextbox)
                    Dim text = ExpressionEvaluator.Show(New ExpressionEvaluator(firstData, 0).Evaluate(box.Value), box.Format)
                    Dim h = Math.Max(box.Height, PlacedText.NeededHeight(text, box, box.Width))
                    If top + h > Bottom AndAlso top > marginTop Then
                        NewPage()
                        anchorY = marginTop : anchorTop = box.Top : top = marginTop
                    End If
                    Place(box, text, top, h)
                Else
                    Dim t = DirectCast(item, RdlTablix)
                    y = top
                    Dim rows = DataFor(data, definition, t.DataSetName)
                    Dim repeat = t.Rows.TakeWhile(Function(r) Not r.IsDetail).Where(Function(r) r.RepeatOnNewPage).ToList()
                    For Each row In t.Rows
                        If row.IsDetail Then
                            For r = 0 To rows.Rows.Count - 1
                                PlaceRow(row, rows, r, repeat)
                            Next
                        Else
                            PlaceRow(row, rows, 0, Nothing)
                        End If
                    Next
                    anchorY = y : anchorTop = t.Top + t.Height
                End If
            Next
            Return pages
        End Function

        Private Sub PlaceRow(row As RdlTablixRow, rows As DataRows, r As Integer, repeat As List(Of RdlTablixRow))
            Dim ev As New ExpressionEvaluator(rows, r)
            Dim texts = row.Cells.Select(Function(c) ExpressionEvaluator.Show(ev.Evaluate(c.Value), c.Format)).ToList()
            Dim h = row.Height
            For i = 0 To row.Cells.Count - 1
                h = Math.Max(h, PlacedText.NeededHeight(texts(i), row.Cells(i), row.Cells(i).Width))
            Next
            If y + h > Bottom AndAlso y > marginTop Then
                NewPage()
                If repeat IsNot Nothing Then
                    For Each hr In repeat
                        PlaceRow(hr, rows, 0, Nothing)
                    Next
                End If
            End If
            For i = 0 To row.Cells.Count - 1
                Place(row.Cells(i), texts(i), y, h)
            Next
            y += h
        End Sub
    End Class

End Namespace
