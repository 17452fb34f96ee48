' Stands in for the Crystal Reports PDF export: writes a minimal PDF (Helvetica text, lines, grey-scale images).
Imports System.Drawing.Imaging
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text

Namespace CrystalDecisions.ReportSource

    Friend NotInheritable Class PdfWriter
        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
        Private ReadOnly body As New MemoryStream()
        Private ReadOnly offsets As New Dictionary(Of Integer, Long)
        Private ReadOnly pageIds As New List(Of Integer)
        Private nextId As Integer = 5   ' 1 catalog, 2 page tree, 3 and 4 the fonts

        Public Sub New()
            Write("%PDF-1.4" & vbLf & "%" & ChrW(&HE2) & ChrW(&HE3) & ChrW(&HCF) & ChrW(&HD3) & vbLf)
            AddObject(3, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
            AddObject(4, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>")
        End Sub

        Public Shared Function Escape(s As String) As String
            Dim sb As New StringBuilder()
            For Each c As Char In s
                Select Case c
                    Case "\"c, "("c, ")"c : sb.Append("\"c).Append(c)
                    ' Any character below code 32 or above 255 is written as "?", so text outside
                    ' Latin-1 is lost here, unlike the Crystal PDF export, which can embed fonts
                    ' for such text.
                    Case Else : sb.Append(If(AscW(c) < 32 OrElse AscW(c) > 255, "?"c, c))
                End Select
            Next
            Return sb.ToString()
        End Function

        Public Sub AddPage(content As String, images As List(Of Bitmap))
            Dim xobjects As New StringBuilder()
            For i As Integer = 0 To images.Count - 1
                Dim id As Integer = nextId : nextId += 1
                Dim bmp = images(i)
                Dim data = Zlib(GreyPixels(bmp))
                AddStream(id, String.Format("/Type /XObject /Subtype /Image /Width {0} /Height {1} /ColorSpace /DeviceGray /BitsPerComponent 8 /Filter /FlateDecode",
                                            bmp.Width, bmp.Height), data)
                xobjects.AppendFormat("/Im{0} {1} 0 R ", i, id)
            Next
            Dim contentId As Integer = nextId : nextId += 1
            AddStream(contentId, "", Latin1.GetBytes(content))
            Dim pageId As Integer = nextId : nextId += 1
            AddObject(pageId, String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Contents {2} 0 R /Resources << /Font << /F1 3 0 R /F2 4 0 R >> /XObject << {3}>> >> >>",
                                            ReportPages.PageWidth, ReportPages.PageHeight, contentId, xobjects))
            pageIds.Add(pageId)
        End Sub

        Public Function Finish() As Byte()
            AddObject(1, "<< /Type /Catalog /Pages 2 0 R >>")
            Dim kids As New StringBuilder()
            For Each id In pageIds : kids.Append(id).Append(" 0 R ") : Next
            AddObject(2, String.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", kids, pageIds.Count))
            Dim xref As Long = body.Length
            Dim sb As New StringBuilder()
            sb.Append("xref" & vbLf & "0 " & nextId & vbLf & "0000000000 65535 f " & vbLf)
            For id As Integer = 1 To nextId - 1
                sb.Append(offsets(id).ToString("0000000000")).Append(" 00000 n " & vbLf)
            Next
            sb.Append("trailer" & vbLf & "<< /Size " & nextId & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            Write(sb.ToString())
            Return body.ToArray()
        End Function

        Private Sub AddObject(id As Integer, text As String)
            offsets(id) = body.Length
            Write(id & " 0 obj" & vbLf & text & vbLf & "endobj" & vbLf)
        End Sub

        Private Sub AddStream(id As Integer, dict As String, data As Byte())
            offsets(id) = body.Length
            Write(id & " 0 obj" & vbLf & "<< " & dict & " /Length " & data.Length & " >>" & vbLf & "stream" & vbLf)
            body.Write(data, 0, data.Length)
            Write(vbLf & "endstream" & vbLf & "endobj" & vbLf)
        End Sub

        Private Sub Write(s As String)
            Dim b = Latin1.GetBytes(s)
            body.Write(b, 0, b.Length)
        End Sub

        ' One grey byte per pixel, rows top to bottom; transparent pixels count as white.
        Private Shared Function GreyPixels(bmp As Bitmap) As Byte()
            Dim w As Integer = bmp.Width, h As Integer = bmp.Height
            Dim bits = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Dim argb(bits.Stride * h - 1) As Byte
            Marshal.Copy(bits.Scan0, argb, 0, argb.Length)
            bmp.UnlockBits(bits)
            Dim grey(w * h - 1) As Byte
            For yy As Integer = 0 To h - 1
                For xx As Integer = 0 To w - 1
                    Dim p As Integer = yy * bits.Stride + xx * 4
                    Dim a As Integer = argb(p + 3)
                    Dim v As Integer = (argb(p) * 114 + argb(p + 1) * 587 + argb(p + 2) * 299) \ 1000
                    grey(yy * w + xx) = CByte((v * a + 255 * (255 - a)) \ 255)
                Next
            Next
            Return grey
        End Function

        ' zlib wrapping (header + deflate + Adler-32), as FlateDecode expects.
        Private Shared Function Zlib(data As Byte()) As Byte()
            Using ms As New MemoryStream()
                ms.WriteByte(&H78) : ms.WriteByte(&H9C)
                Using z As New DeflateStream(ms, CompressionLevel.Optimal, True)
                    z.Write(data, 0, data.Length)
                End Using
                Dim a As UInteger = 1, b As UInteger = 0
                For Each x In data
                    a = (a + x) Mod 65521UI
                    b = (b + a) Mod 65521UI
                Next
                Dim adler As UInteger = (b << 16) Or a
                ms.WriteByte(CByte(adler >> 24)) : ms.WriteByte(CByte((adler >> 16) And &HFF))
                ms.WriteByte(CByte((adler >> 8) And &HFF)) : ms.WriteByte(CByte(adler And &HFF))
                Return ms.ToArray()
            End Using
        End Function

    End Class

End Namespace
