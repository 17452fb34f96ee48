' Stands in for OpenCvSharp's capture enums: only the members the program passes.
Namespace OpenCvSharp

    ''' <summary>Capture backend preference; every value goes to the ffmpeg process.</summary>
    Public Enum VideoCaptureAPIs
        ANY = 0
    End Enum

    ''' <summary>Capture property ids (OpenCV's CAP_PROP_* numbers).</summary>
    Public Enum VideoCaptureProperties
        BufferSize = 38
    End Enum

End Namespace
