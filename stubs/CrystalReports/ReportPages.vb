' Stands in for the Crystal Reports renderer (namespace CrystalDecisions.ReportSource): lays out the e-invoice rows of
' vw_prQrCodeEinvDet (seller, buyer, items, taxes, totals, IRN, ack number, the QR picture in strqrc) on A4 pages, and
' draws them with GDI+ (viewer, printer) or writes them as a small PDF.
Imports System.Drawing.Drawing2D
Imports System.Globalization

Namespace CrystalDecisions.ReportSource

    Public NotInheritable Class ReportPages
        ' Page size in points (A4).
        Public Const PageWidth As Single = 595
        Public Const PageHeight As Single = 842
        Private Const Margin As Single = 30
        Private Const Body As Single = 8.5F

        ' One thing drawn on a page: T = text (Y is the baseline), L = line, I = image (Y is the top).
        Friend Class Mark
            Public Kind As Char
            Public X, Y, X2, Y2 As Single
            Public Size As Single
            Public Bold As Boolean
            Public Text As String
            Public Image As Bitmap
        End Class

        ' Helvetica / Arial advance widths (1/1000 em) of the characters 32 to 126.
        Private Shared ReadOnly Widths As Integer() = {
            278, 278, 355, 556, 556, 889, 667, 191, 333, 333, 389, 584, 278, 333, 278, 278,
            556, 556, 556, 556, 556, 556, 556, 556, 556, 556, 278, 278, 584, 584, 584, 556,
            1015, 667, 667, 722, 722, 667, 611, 778, 722, 278, 500, 667, 556, 833, 722, 778,
            667, 778, 722, 667, 611, 722, 667, 944, 667, 667, 611, 278, 278, 278, 469, 556,
            333, 556, 556, 500, 556, 556, 278, 556, 556, 222, 222, 500, 222, 833, 556, 556,
            556, 556, 333, 500, 278, 556, 500, 722, 500, 500, 500, 334, 260, 334, 584}

        Friend ReadOnly Pages As New List(Of List(Of Mark))
        Private page As List(Of Mark)
        Private y As Single

        ''' <summary>
        ''' The layout below is fixed in code: it reads only these column names and the title.
        ''' Crystal Reports places fields as the report file designs them, but no report design is
        ''' read here.
        ''' </summary>
        Friend Sub New(table As DataTable, title As String)
            If table Is Nothing OrElse table.Rows.Count = 0 Then
                ' No rows: the heading alone, as an empty report prints.
                NewPage()
                Centre(PageWidth / 2, 42, title.ToUpperInvariant(), 14, True)
                Return
            End If
            ' One invoice per snoinv, in the order the rows came.
            Dim groups As New List(Of List(Of DataRow))
            Dim byKey As New Dictionary(Of String, List(Of DataRow))
            For Each row As DataRow In table.Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim key As String = Value(row, "snoinv")
                If Not byKey.ContainsKey(key) Then
                    byKey(key) = New List(Of DataRow)
                    groups.Add(byKey(key))
                End If
                byKey(key).Add(row)
            Next
            For Each rows In groups
                Dim firstPage As Integer = Pages.Count
                LayoutInvoice(rows, title)
                For i As Integer = firstPage To Pages.Count - 1
                    Dim s As String = "Page " & (i - firstPage + 1) & " of " & (Pages.Count - firstPage)
                    Pages(i).Add(New Mark With {.Kind = "T"c, .X = PageWidth - Margin - TextWidth(s, 7, False), .Y = PageHeight - 18, .Size = 7, .Text = s})
                Next
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        ' ---------------------------------------------------------------- layout

        Private Sub LayoutInvoice(rows As List(Of DataRow), title As String)
            Dim r As DataRow = rows(0)
            NewPage()
            Centre(PageWidth / 2, 42, title.ToUpperInvariant(), 14, True)

            ' QR code top right, e-invoice numbers beside it.
            Dim qrSize As Single = 120
            Dim qr As Bitmap = Picture(r, "strqrc")
            If qr IsNot Nothing Then
                page.Add(New Mark With {.Kind = "I"c, .X = PageWidth - Margin - qrSize, .Y = 52, .X2 = qrSize, .Y2 = qrSize, .Image = qr})
            End If
            y = 66
            Dim irn As String = Value(r, "irnnostr")
            If irn = "" Then irn = Value(r, "IRNNo")
            Field(Margin, "IRN", irn, 8)
            Field(Margin, "Ack No", Value(r, "acknostr"), 8)
            Field(Margin, "Ack Date", Value(r, "AckDtchar"), 8)
            y += 8

            ' Seller.
            Text(Margin, y, Value(r, "OurLegalNm"), 11, True) : y += 13
            For Each s In {Value(r, "OurAdd1"), Value(r, "OurAdd2"), Join(" - ", Value(r, "OurLoc"), Value(r, "OurPinCd")),
                           Join("   ", Labelled("GSTIN", Value(r, "OurGStNo")), Labelled("State Code", Value(r, "OurStCd"))),
                           Join("   ", Labelled("Phone", Value(r, "OurPh")), Labelled("Email", Value(r, "OurEmail")))}
                If s <> "" Then Text(Margin, y, s, Body, False) : y += 11
            Next
            y = Math.Max(y, 52 + qrSize) + 6
            Rule(y) : y += 14

            ' Buyer (left) and invoice details (right).
            Dim top As Single = y
            Text(Margin, y, "Buyer (Bill To)", Body, True) : y += 12
            Dim buyer As String = Value(r, "LedgLegalNm")
            If buyer = "" Then buyer = Value(r, "SupFrm")
            Text(Margin, y, buyer, 9.5F, True) : y += 12
            Dim gstin As String = Value(r, "gstcd")
            If gstin = "" Then gstin = Value(r, "BuyGSTCode")
            Dim state As String = Value(r, "gststcd")
            If state = "" Then state = Value(r, "statecd")
            For Each s In {Value(r, "Add1"), Value(r, "Add2"), Value(r, "Add3"), Join(" - ", Value(r, "SupCity"), Value(r, "BuyPinCd")),
                           Join("   ", Value(r, "StateNm"), Labelled("State Code", state)), Labelled("GSTIN", gstin),
                           Join("   ", Labelled("Phone", Value(r, "MobNo")), Labelled("Email", Value(r, "SupEmail")))}
                For Each part In Wrap(s, 270, Body)
                    Text(Margin, y, part, Body, False) : y += 11
                Next
            Next
            Dim leftEnd As Single = y
            y = top
            Dim rx As Single = 330
            Field(rx, "Invoice No", Value(r, "invno"), Body)
            Field(rx, "Invoice Date", Value(r, "invdt"), Body)
            Field(rx, "Vehicle No", Value(r, "vehno"), Body)
            Field(rx, "Token No", Value(r, "tokenno"), Body)
            Field(rx, "Destination", Value(r, "destntn"), Body)
            Field(rx, "Sale Type", Value(r, "SaleTyp"), Body)
            If Value(r, "ShipLegalNm") <> "" Then
                y += 4
                Text(rx, y, "Ship To", Body, True) : y += 11
                For Each s In {Value(r, "ShipLegalNm"), Value(r, "ShippAdd1"), Value(r, "ShippAdd2"), Join(" - ", Value(r, "ShipCity"), Value(r, "ShipPinCd")),
                               Join("   ", Value(r, "shipstatenm"), Labelled("GSTIN", Value(r, "shipgstno")))}
                    For Each part In Wrap(s, PageWidth - Margin - rx, Body)
                        Text(rx, y, part, Body, False) : y += 11
                    Next
                Next
            End If
            y = Math.Max(y, leftEnd) + 8

            ' Items.
            ItemHeader()
            Dim sl As Integer = 0
            Dim taxable, total As Decimal
            For Each row In rows
                If y > PageHeight - 60 Then NewPage() : y = 50 : ItemHeader()
                sl += 1
                Dim qty As Decimal = Number(row, "unetwt")
                If qty = 0 Then qty = Number(row, "netwt")
                If qty = 0 Then qty = Number(row, "wt")
                Dim tax As Decimal = Number(row, "taxamt")
                Text(Margin + 2, y, CStr(sl), Body, False)
                Dim desc = Wrap(Value(row, "itname"), 148, Body)
                Text(Margin + 24, y, If(desc.Count > 0, desc(0), ""), Body, False)
                Text(Margin + 178, y, Value(row, "hsncode"), Body, False)
                Right(305, y, Amount(qty, 3), Body, False)
                Right(355, y, Amount(Number(row, "Rt"), 2), Body, False)
                Right(420, y, Amount(Number(row, "amtaftd"), 2), Body, False)
                Right(460, y, Amount(Number(row, "taxrt"), 2), Body, False)
                Right(510, y, Amount(tax, 2), Body, False)
                Right(PageWidth - Margin - 2, y, Amount(Number(row, "amtafttax"), 2), Body, False)
                For i As Integer = 1 To desc.Count - 1
                    y += 11 : Text(Margin + 24, y, desc(i), Body, False)
                Next
                y += 14
                taxable += Number(row, "amtaftd") : total += Number(row, "amtafttax")
            Next
            Rule(y - 9)

            ' Totals.
            If y > PageHeight - 170 Then NewPage() : y = 60
            If Number(r, "invtotamt") <> 0 Then taxable = Number(r, "invtotamt")
            If Number(r, "invnetamt") <> 0 Then total = Number(r, "invnetamt")
            y += 4
            TotalLine("Taxable Value", taxable, False)
            ' Invoice-level tax amounts; the cgst/sgst/igst columns hold the rates.
            For Each tax In {"CGST", "SGST", "IGST"}
                If Number(r, "Inv" & tax & "Amt") <> 0 Then TotalLine(tax & " @ " & Value(r, tax.ToLowerInvariant()) & "%", Number(r, "Inv" & tax & "Amt"), False)
            Next
            If Number(r, "TCSAmt") <> 0 Then TotalLine("TCS", Number(r, "TCSAmt"), False)
            If Number(r, "roff") <> 0 Then TotalLine("Round Off", Number(r, "roff"), False)
            TotalLine("Invoice Value (Rs.)", total, True)
            y += 6
            Dim words As String = Value(r, "amtinwords")
            If words <> "" Then
                Dim lines = Wrap("Amount in words: " & words, PageWidth - 2 * Margin, Body)
                For Each part In lines
                    Text(Margin, y, part, Body, False) : y += 11
                Next
            End If
            If Value(r, "CrDrRem") <> "" Then
                For Each part In Wrap("Remarks: " & Value(r, "CrDrRem"), PageWidth - 2 * Margin, Body)
                    Text(Margin, y, part, Body, False) : y += 11
                Next
            End If
            y += 30
            Right(PageWidth - Margin, y, "For " & Value(r, "OurLegalNm"), Body, True)
            y += 40
            Right(PageWidth - Margin, y, "Authorised Signatory", Body, False)
        End Sub

        Private Sub ItemHeader()
            Rule(y - 10)
            Text(Margin + 2, y, "Sl", Body, True)
            Text(Margin + 24, y, "Description", Body, True)
            Text(Margin + 178, y, "HSN", Body, True)
            Right(305, y, "Qty", Body, True)
            Right(355, y, "Rate", Body, True)
            Right(420, y, "Taxable", Body, True)
            Right(460, y, "GST %", Body, True)
            Right(510, y, "GST Amt", Body, True)
            Right(PageWidth - Margin - 2, y, "Amount", Body, True)
            Rule(y + 4)
            y += 16
        End Sub

        Private Sub TotalLine(label As String, amount As Decimal, bold As Boolean)
            Right(440, y, label, Body + If(bold, 1, 0), bold)
            Right(PageWidth - Margin - 2, y, Me.Amount(amount, 2), Body + If(bold, 1, 0), bold)
            y += 13
        End Sub

        Private Sub Field(x As Single, label As String, v As String, size As Single)
            If v = "" Then Return
            Text(x, y, label & ":", size, True)
            Text(x + 62, y, v, size, False)
            y += size + 3
        End Sub

        Private Sub NewPage()
            page = New List(Of Mark)
            Pages.Add(page)
        End Sub

        Private Sub Rule(at As Single)
            page.Add(New Mark With {.Kind = "L"c, .X = Margin, .Y = at, .X2 = PageWidth - Margin, .Y2 = at})
        End Sub

        Private Sub Text(x As Single, baseline As Single, s As String, size As Single, bold As Boolean)
            If s <> "" Then page.Add(New Mark With {.Kind = "T"c, .X = x, .Y = baseline, .Size = size, .Bold = bold, .Text = s})
        End Sub

        Private Sub Right(x As Single, baseline As Single, s As String, size As Single, bold As Boolean)
            Text(x - TextWidth(s, size, bold), baseline, s, size, bold)
        End Sub

        Private Sub Centre(x As Single, baseline As Single, s As String, size As Single, bold As Boolean)
            Text(x - TextWidth(s, size, bold) / 2, baseline, s, size, bold)
        End Sub

        Private Shared Function TextWidth(s As String, size As Single, bold As Boolean) As Single
            ' Bold letters run about a tenth wider; bold figures keep their width.
            Dim w As Single = 0
            For Each c As Char In s
                Dim i As Integer = AscW(c) - 32
                w += If(i >= 0 AndAlso i < Widths.Length, Widths(i), 556) * If(bold AndAlso Char.IsLetter(c), 1.1F, 1.0F)
            Next
            Return w * size / 1000.0F
        End Function

        Private Shared Function Wrap(s As String, width As Single, size As Single) As List(Of String)
            Dim lines As New List(Of String)
            Dim line As String = ""
            For Each word In s.Split(" "c)
                Dim tryLine As String = If(line = "", word, line & " " & word)
                If line <> "" AndAlso TextWidth(tryLine, size, False) > width Then
                    lines.Add(line) : line = word
                Else
                    line = tryLine
                End If
            Next
            If line.Trim() <> "" Then lines.Add(line)
            Return lines
        End Function

        Private Shared Function Join(sep As String, a As String, b As String) As String
            If a = "" Then Return b
            If b = "" Then Return a
            Return a & sep & b
        End Function

        Private Shared Function Labelled(label As String, v As String) As String
            Return If(v = "", "", label & ": " & v)
        End Function

        ' A column's text; "" when the column is absent or NULL. Dates as dd/MM/yyyy (with the time when it has one).
        Private Shared Function Value(row As DataRow, column As String) As String
            If Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then Return ""
            Dim v As Object = row(column)
            If TypeOf v Is DateTime Then
                Dim d As DateTime = CDate(v)
                Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss"), CultureInfo.InvariantCulture)
            End If
            If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then
                Return Convert.ToDecimal(v).ToString("0.##", CultureInfo.InvariantCulture)
            End If
            Return Convert.ToString(v, CultureInfo.InvariantCulture).Trim()
        End Function

        Private Shared Function Number(row As DataRow, column As String) As Decimal
            If Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then Return 0
            Dim d As Decimal
            Decimal.TryParse(Convert.ToString(row(column), CultureInfo.InvariantCulture), NumberStyles.Any, CultureInfo.InvariantCulture, d)
            Return d
        End Function

        Private Function Amount(d As Decimal, places As Integer) As String
            Return d.ToString("N" & places, CultureInfo.InvariantCulture)
        End Function

        ' The picture stored in a varbinary column (the e-invoice QR code is a PNG), or Nothing.
        Private Shared Function Picture(row As DataRow, column As String) As Bitmap
            If Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then Return Nothing
            Dim bytes = TryCast(row(column), Byte())
            If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
            Try
                Using ms As New MemoryStream(bytes)
                    Return New Bitmap(Image.FromStream(ms))
                End Using
            Catch ex As ArgumentException
                Return Nothing
            End Try
        End Function

        ' ---------------------------------------------------------------- GDI+

        ' Draws one page scaled into bounds (in the printer graphics' units). The page goes as a 200 dpi picture:
        ' Mono's printer graphics scales text differently from lines and images.
        Friend Sub Draw(g As Graphics, index As Integer, bounds As Rectangle)
            Dim k As Single = 200.0F / 72.0F
            Using bmp As New Bitmap(CInt(PageWidth * k), CInt(PageHeight * k))
                Using pg = Graphics.FromImage(bmp)
                    pg.Clear(Color.White)
                    pg.SmoothingMode = SmoothingMode.AntiAlias
                    pg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    pg.ScaleTransform(k, k)
                    DrawMarks(pg, Pages(index))
                End Using
                Dim scale As Single = Math.Min(bounds.Width / PageWidth, bounds.Height / PageHeight)
                g.DrawImage(bmp, New RectangleF(bounds.X, bounds.Y, PageWidth * scale, PageHeight * scale))
            End Using
        End Sub

        ' All pages one under the other on a grey ground, at the given pixels per point.
        Friend Function ToBitmap(pixelsPerPoint As Single) As Bitmap
            If Pages.Count = 0 Then Return Nothing
            Dim gap As Integer = 10
            Dim w As Integer = CInt(PageWidth * pixelsPerPoint), h As Integer = CInt(PageHeight * pixelsPerPoint)
            Dim bmp As New Bitmap(w + 2 * gap, Pages.Count * (h + gap) + gap)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.Gray)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                For i As Integer = 0 To Pages.Count - 1
                    g.ResetTransform()
                    Dim top As Integer = gap + i * (h + gap)
                    g.FillRectangle(Brushes.White, gap, top, w, h)
                    g.TranslateTransform(gap, top)
                    g.ScaleTransform(pixelsPerPoint, pixelsPerPoint)
                    DrawMarks(g, Pages(i))
                Next
            End Using
            Return bmp
        End Function

        ' Draws in world units of one point each (the caller's transform does the scaling).
        Private Shared Sub DrawMarks(g As Graphics, marks As List(Of Mark))
            Dim family As FontFamily = New Font("Arial", 10).FontFamily
            Using pen As New Pen(Color.Black, 0.6F)
                For Each m In marks
                    Select Case m.Kind
                        Case "L"c
                            g.DrawLine(pen, m.X, m.Y, m.X2, m.Y2)
                        Case "I"c
                            Dim mode = g.InterpolationMode
                            g.InterpolationMode = InterpolationMode.NearestNeighbor
                            g.DrawImage(m.Image, New RectangleF(m.X, m.Y, m.X2, m.Y2))
                            g.InterpolationMode = mode
                        Case "T"c
                            Dim style As FontStyle = If(m.Bold, FontStyle.Bold, FontStyle.Regular)
                            Using f As New Font(family, m.Size, style, GraphicsUnit.Pixel)
                                Dim ascent As Single = m.Size * family.GetCellAscent(style) / family.GetEmHeight(style)
                                g.DrawString(m.Text, f, Brushes.Black, m.X, m.Y - ascent, StringFormat.GenericTypographic)
                            End Using
                    End Select
                Next
            End Using
        End Sub

        ' ---------------------------------------------------------------- PDF

        Friend Sub WritePdf(fileName As String)
            Dim pdf As New PdfWriter()
            For Each marks In Pages
                Dim content As New System.Text.StringBuilder()
                Dim images As New List(Of Bitmap)
                For Each m In marks
                    Select Case m.Kind
                        Case "L"c
                            content.AppendFormat(CultureInfo.InvariantCulture, "0.6 w {0:0.##} {1:0.##} m {2:0.##} {3:0.##} l S" & vbLf,
                                                 m.X, PageHeight - m.Y, m.X2, PageHeight - m.Y2)
                        Case "I"c
                            content.AppendFormat(CultureInfo.InvariantCulture, "q {0:0.##} 0 0 {1:0.##} {2:0.##} {3:0.##} cm /Im{4} Do Q" & vbLf,
                                                 m.X2, m.Y2, m.X, PageHeight - m.Y - m.Y2, images.Count)
                            images.Add(m.Image)
                        Case "T"c
                            content.AppendFormat(CultureInfo.InvariantCulture, "BT /F{0} {1:0.##} Tf 1 0 0 1 {2:0.##} {3:0.##} Tm ({4}) Tj ET" & vbLf,
                                                 If(m.Bold, 2, 1), m.Size, m.X, PageHeight - m.Y, PdfWriter.Escape(m.Text))
                    End Select
                Next
                pdf.AddPage(content.ToString(), images)
            Next
            File.WriteAllBytes(fileName, pdf.Finish())
        End Sub

    End Class

End Namespace
