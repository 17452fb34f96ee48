' Stands in for OpenCvSharp's VideoCapture: runs Debian's ffmpeg on the stream or file and reads
' the decoded frames it writes to stdout as a sequence of BMP images.
Imports System.Diagnostics

Namespace OpenCvSharp

    Public Class VideoCapture
        Implements IDisposable

        Private process As Process
        Private output As Stream
        Private grabbed As Byte()
        Private pending As Byte()

        ''' <summary>Blocks like OpenCV's open: until the first frame arrives or ffmpeg gives up.</summary>
        Public Sub New(fileName As String, Optional apiPreference As VideoCaptureAPIs = VideoCaptureAPIs.ANY)
            Dim args As String = "-nostdin -hide_banner -loglevel error "
            If fileName.StartsWith("rtsp://", StringComparison.OrdinalIgnoreCase) Then
                ' TCP interleaving, and a socket timeout (microseconds) so a silent camera ends the read.
                args &= "-rtsp_transport tcp -timeout 10000000 "
            End If
            args &= "-i """ & fileName & """ -an -f image2pipe -vcodec bmp -"
            Dim info As New ProcessStartInfo("ffmpeg", args)
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            info.RedirectStandardInput = False
            info.CreateNoWindow = True
            Try
                process = System.Diagnostics.Process.Start(info)
                output = process.StandardOutput.BaseStream
                pending = ReadFrame()
            Catch
                pending = Nothing
            End Try
            If pending Is Nothing Then Release()
        End Sub

        Public Function IsOpened() As Boolean
            Return process IsNot Nothing
        End Function

        ''' <summary>ffmpeg's pipe has no adjustable buffer, so no property is taken.</summary>
        Public Function [Set](propertyId As VideoCaptureProperties, value As Double) As Boolean
            Return False
        End Function

        Public Function Grab() As Boolean
            If process Is Nothing Then Return False
            If pending IsNot Nothing Then
                grabbed = pending
                pending = Nothing
            Else
                grabbed = ReadFrame()
            End If
            Return grabbed IsNot Nothing
        End Function

        ''' <summary>Grabs the next frame and hands it over; an ended stream leaves the Mat empty.</summary>
        Public Function Read(image As Mat) As Boolean
            If Not Grab() Then
                image.Data = Nothing
                Return False
            End If
            image.Data = grabbed
            grabbed = Nothing
            Return True
        End Function

        ''' <summary>One BMP: the 14-byte file header holds the whole file's length at offset 2.</summary>
        Private Function ReadFrame() As Byte()
            Dim header(13) As Byte
            If Not ReadExactly(header, 0, 14) Then Return Nothing
            If header(0) <> AscW("B"c) OrElse header(1) <> AscW("M"c) Then Return Nothing
            Dim size As Integer = BitConverter.ToInt32(header, 2)
            If size <= 14 Then Return Nothing
            Dim frame(size - 1) As Byte
            Buffer.BlockCopy(header, 0, frame, 0, 14)
            If Not ReadExactly(frame, 14, size - 14) Then Return Nothing
            Return frame
        End Function

        Private Function ReadExactly(buffer As Byte(), offset As Integer, count As Integer) As Boolean
            While count > 0
                Dim n As Integer = output.Read(buffer, offset, count)
                If n <= 0 Then Return False
                offset += n
                count -= n
            End While
            Return True
        End Function

        Private Sub Release()
            If process Is Nothing Then Return
            Try
                If Not process.HasExited Then process.Kill()
            Catch
            End Try
            Try
                process.WaitForExit(2000)
                process.Dispose()
            Catch
            End Try
            process = Nothing
            output = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Release()
            pending = Nothing
            grabbed = Nothing
        End Sub
    End Class

End Namespace
