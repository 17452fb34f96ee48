' Stands in for SQL Server: the stand-in's entry point. Loads the engine and listens for TDS clients on 127.0.0.1.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Sub Main(args As String())
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: SqlServer <data file> [schema file] [port]")
            Environment.Exit(2)
        End If
        Dim schema As String = If(args.Length > 1, args(1), FindSchema())
        Dim port As Integer = If(args.Length > 2, CInt(args(2)), 1433)
        Dim engine As New Engine(args(0), schema)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Do
            Dim conn As New TdsConnection(listener.AcceptTcpClient(), engine)
            Dim t As New Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    ' db/schema.sql below the current directory or the repo root above the program's folder.
    Private Function FindSchema() As String
        For Each start In {Directory.GetCurrentDirectory(), AppContext.BaseDirectory}
            Dim d = New DirectoryInfo(start)
            Do While d IsNot Nothing
                Dim f = Path.Combine(d.FullName, "db", "schema.sql")
                If File.Exists(f) Then Return f
                d = d.Parent
            Loop
        Next
        Return Path.Combine("db", "schema.sql")
    End Function
End Module
