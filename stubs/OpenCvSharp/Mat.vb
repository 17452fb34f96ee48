' Stands in for OpenCvSharp's Mat: holds one decoded frame as the BMP bytes ffmpeg wrote.
Namespace OpenCvSharp

    Public Class Mat
        Implements IDisposable

        Friend Data As Byte()

        Public Sub New()
        End Sub

        Public Function Empty() As Boolean
            Return Data Is Nothing OrElse Data.Length = 0
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Data = Nothing
        End Sub
    End Class

End Namespace
