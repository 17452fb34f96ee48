' Stand-in for the weighbridge indicator on a serial port. It makes a pty pair with Debian's socat,
' one end linked as the serial device the program opens (default /dev/ttyS10, which Mono lists
' among the port names), and writes indicator frames such as "+0025040k" & CRLF to the other end
' three times a second. The weight in kg is read from the weight file on every frame, so it can
' be changed while it runs. The program's process needs LD_PRELOAD=libfakemodem.so (fakemodem.c)
' so that Mono's SerialPort.Open can set DTR/RTS on the pty.
' Start: dotnet run --project stubs/Scale -- [device] [weight file] [initial kg]
Imports System.IO
Imports System.Threading

Module Program
    Sub Main(args As String())
        Dim device = If(args.Length > 0, args(0), "/dev/ttyS10")
        Dim weightFile = If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "scale-weight.txt"))
        If args.Length > 2 OrElse Not File.Exists(weightFile) Then File.WriteAllText(weightFile, If(args.Length > 2, args(2), "0"))
        Dim feed = Path.Combine(Path.GetTempPath(), Path.GetFileName(device) & ".feed")
        Dim socat = Process.Start("socat", $"pty,raw,echo=0,link={device},mode=666 pty,raw,echo=0,link={feed}")
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not socat.HasExited Then socat.Kill()
        While Not File.Exists(feed)
            If socat.HasExited Then Throw New InvalidOperationException("socat ended with code " & socat.ExitCode)
            Thread.Sleep(50)
        End While
        Console.WriteLine("scale on " & device & ", weight from " & weightFile)
        Using port As New FileStream(feed, FileMode.Open, FileAccess.Write)
            While True
                Dim kg As Integer
                Integer.TryParse(File.ReadAllText(weightFile).Trim(), kg)
                Dim frame = Text.Encoding.ASCII.GetBytes(If(kg < 0, "-", "+") & Math.Abs(kg).ToString("0000000") & "k" & vbCrLf)
                port.Write(frame, 0, frame.Length)   ' one whole frame per write
                port.Flush()
                Thread.Sleep(300)
            End While
        End Using
    End Sub
End Module
