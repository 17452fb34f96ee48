' Stands in for OpenCvSharp.Extensions' BitmapConverter: turns a frame into a GDI+ Bitmap.
Imports System.Drawing

Namespace OpenCvSharp.Extensions

    Public Module BitmapConverter

        Public Function ToBitmap(src As Mat) As Bitmap
            If src Is Nothing OrElse src.Empty() Then Throw New ArgumentException("Mat is empty.", "src")
            ' A Bitmap read from a stream needs the stream for its lifetime, so the frame is copied.
            Using stream As New MemoryStream(src.Data, False)
                Using decoded As New Bitmap(stream)
                    Return New Bitmap(decoded)
                End Using
            End Using
        End Function

    End Module

End Namespace
