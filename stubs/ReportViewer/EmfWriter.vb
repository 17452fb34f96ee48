' Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): writes one EMF page.
' Mono's libgdiplus plays polygon records but no text records and cannot record an EMF, so the
' page is written byte by byte and text is drawn as filled glyph outlines (EMR_POLYGON16).
Imports System.Drawing.Drawing2D

Namespace Global.Microsoft.Reporting.WinForms

    Friend Class EmfWriter
        ' Logical units: 1/1200 inch (MM_TEXT, one unit a device pixel of a 1200 dpi device).
        Public Const Dpi As Integer = 1200
        Private Const EMR_HEADER As Integer = 1, EMR_EOF As Integer = 14, EMR_SETPOLYFILLMODE As Integer = 19
        Private Const EMR_SETMAPMODE As Integer = 17, EMR_SELECTOBJECT As Integer = 37
        Private Const EMR_POLYGON16 As Integer = 86
        Private Const STOCK_WHITE_BRUSH As Integer = &H80000000, STOCK_BLACK_BRUSH As Integer = &H80000004, STOCK_NULL_PEN As Integer = &H80000008

        Private ReadOnly body As New MemoryStream
        Private ReadOnly w As New BinaryWriter(body)
        Private records As Integer
        Private ReadOnly widthUnits As Integer, heightUnits As Integer

        ''' <summary>A page of the given size in inches.</summary>
        Public Sub New(pageWidthIn As Double, pageHeightIn As Double)
            widthUnits = CInt(Math.Round(pageWidthIn * Dpi))
            heightUnits = CInt(Math.Round(pageHeightIn * Dpi))
            Record(EMR_SETMAPMODE, 1)          ' MM_TEXT
            Record(EMR_SETPOLYFILLMODE, 1)     ' ALTERNATE: counters of glyphs stay open
            Record(EMR_SELECTOBJECT, STOCK_NULL_PEN)
        End Sub

        Private Sub Record(type As Integer, ParamArray values As Integer())
            w.Write(type)
            w.Write(8 + 4 * values.Length)
            For Each v In values
                w.Write(v)
            Next
            records += 1
        End Sub

        ''' <summary>Fills a path (given in 1/<paramref name="unitsPerInch"/> inch), alternate rule. libgdiplus fills each polygon of a
        ''' played metafile on its own, so the figures lying inside an odd number of others (the
        ''' counters of glyphs) are filled white after the others are filled black.</summary>
        Public Sub FillPath(path As GraphicsPath, Optional unitsPerInch As Single = 1)
            If path.PointCount = 0 Then Return
            ' libgdiplus flattens with a floor on the flatness, so curves are flattened at a large scale.
            path.Flatten(Nothing, 0.25F)
            Dim scale = Dpi / unitsPerInch
            Dim pts = path.PathPoints
            Dim types = path.PathTypes
            Dim figures As New List(Of Point())
            Dim current As New List(Of Point)
            For i = 0 To pts.Length - 1
                If (types(i) And 7) = 0 AndAlso current.Count > 0 Then figures.Add(current.ToArray()) : current.Clear()
                Dim p As New Point(CInt(Math.Round(pts(i).X * scale)), CInt(Math.Round(pts(i).Y * scale)))
                If current.Count = 0 OrElse current(current.Count - 1) <> p Then current.Add(p)
                ' A flattened path may carry the next figure's start as a line point: the close mark ends a figure.
                If (types(i) And &H80) <> 0 Then figures.Add(current.ToArray()) : current.Clear()
            Next
            If current.Count > 0 Then figures.Add(current.ToArray())
            figures.RemoveAll(Function(f) f.Length < 3)
            Dim holes = figures.Select(Function(f) figures.Where(Function(o) o IsNot f AndAlso Inside(f(0), o)).Count() Mod 2 = 1).ToList()
            For pass = 0 To 1
                Dim hole = (pass = 1)
                If hole AndAlso Not holes.Contains(True) Then Exit For
                Record(EMR_SELECTOBJECT, If(hole, STOCK_WHITE_BRUSH, STOCK_BLACK_BRUSH))
                For i = 0 To figures.Count - 1
                    If holes(i) = hole Then Polygon(figures(i))
                Next
            Next
        End Sub

        Private Shared Function Inside(p As Point, poly As Point()) As Boolean
            Dim result = False
            Dim j = poly.Length - 1
            For i = 0 To poly.Length - 1
                If (poly(i).Y > p.Y) <> (poly(j).Y > p.Y) AndAlso
                   p.X < (poly(j).X - poly(i).X) * CDbl(p.Y - poly(i).Y) / (poly(j).Y - poly(i).Y) + poly(i).X Then result = Not result
                j = i
            Next
            Return result
        End Function

        Private Sub Polygon(f As Point())
            w.Write(EMR_POLYGON16)
            w.Write(8 + 16 + 4 + 4 * f.Length)
            w.Write(f.Min(Function(p) p.X)) : w.Write(f.Min(Function(p) p.Y)) : w.Write(f.Max(Function(p) p.X)) : w.Write(f.Max(Function(p) p.Y))
            w.Write(f.Length)
            For Each p In f
                w.Write(CShort(p.X)) : w.Write(CShort(p.Y))
            Next
            records += 1
        End Sub

        ''' <summary>Fills a rectangle given in inches.</summary>
        Public Sub FillRect(x As Single, y As Single, width As Single, height As Single)
            Using p As New GraphicsPath
                p.AddRectangle(New RectangleF(x, y, width, height))
                FillPath(p)
            End Using
        End Sub

        ''' <summary>The whole metafile: header, the records, EOF.</summary>
        Public Function ToBytes() As Byte()
            w.Flush()
            Dim bodyBytes = body.ToArray()
            Const headerSize As Integer = 88
            Const eofSize As Integer = 20
            Using ms As New MemoryStream
                Using h As New BinaryWriter(ms)
                    h.Write(EMR_HEADER) : h.Write(headerSize)
                    h.Write(0) : h.Write(0) : h.Write(widthUnits - 1) : h.Write(heightUnits - 1)    ' rclBounds, device units
                    ' rclFrame in 0.01 mm
                    h.Write(0) : h.Write(0)
                    h.Write(CInt(Math.Round(widthUnits * 2540.0 / Dpi))) : h.Write(CInt(Math.Round(heightUnits * 2540.0 / Dpi)))
                    h.Write(&H464D4520)                  ' " EMF"
                    h.Write(&H10000)                     ' version
                    h.Write(headerSize + bodyBytes.Length + eofSize)
                    h.Write(records + 2)
                    h.Write(CShort(1)) : h.Write(CShort(0))   ' handles, reserved
                    h.Write(0) : h.Write(0) : h.Write(0)      ' description, palette
                    h.Write(Dpi * 10) : h.Write(Dpi * 10)     ' szlDevice: 10 inches of pixels
                    h.Write(254) : h.Write(254)               ' szlMillimeters: 10 inches
                    h.Write(bodyBytes)
                    h.Write(EMR_EOF) : h.Write(eofSize) : h.Write(0) : h.Write(16) : h.Write(eofSize)
                End Using
                Return ms.ToArray()
            End Using
        End Function
    End Class

End Namespace
