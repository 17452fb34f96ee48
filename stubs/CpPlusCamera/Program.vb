' Stands in for a CP Plus camera / NVR: serves rtsp://<user>:<password>@127.0.0.1:<port>/cam/realmonitor
' (any ?channel=N&subtype=M) with a live, moving H.264 test picture through Debian's GStreamer RTSP
' server library (libgstrtspserver-1.0). Usage: CpPlusCamera [port] [user] [password]
' With a user given, clients must answer digest authentication, as the real device asks.
Imports System.Runtime.InteropServices
Imports System.Threading

Module Program
    Private Const Gst As String = "libgstreamer-1.0.so.0"
    Private Const Rtsp As String = "libgstrtspserver-1.0.so.0"
    Private Const GLib As String = "libglib-2.0.so.0"
    Private Const GObject As String = "libgobject-2.0.so.0"
    Private ReadOnly GTypeString As New IntPtr(64) ' G_TYPE_STRING = 16 << 2
    Private Const AuthDigest As Integer = 2 ' GST_RTSP_AUTH_DIGEST

    <DllImport(Gst)> Private Sub gst_init(argc As IntPtr, argv As IntPtr)
    End Sub
    <DllImport(Gst)> Private Function gst_structure_new_from_string(text As String) As IntPtr
    End Function
    <DllImport(Gst)> Private Sub gst_structure_set_value(st As IntPtr, fieldName As String, value As IntPtr)
    End Sub
    <DllImport(GLib)> Private Function g_main_loop_new(context As IntPtr, isRunning As Boolean) As IntPtr
    End Function
    <DllImport(GLib)> Private Sub g_main_loop_run(loopPtr As IntPtr)
    End Sub
    <DllImport(GObject)> Private Sub g_object_unref(obj As IntPtr)
    End Sub
    <DllImport(GObject)> Private Function g_value_init(value As IntPtr, gtype As IntPtr) As IntPtr
    End Function
    <DllImport(GObject)> Private Sub g_value_set_string(value As IntPtr, text As String)
    End Sub
    <DllImport(GObject)> Private Sub g_value_unset(value As IntPtr)
    End Sub
    <DllImport(Rtsp)> Private Function gst_rtsp_server_new() As IntPtr
    End Function
    <DllImport(Rtsp)> Private Sub gst_rtsp_server_set_address(server As IntPtr, address As String)
    End Sub
    <DllImport(Rtsp)> Private Sub gst_rtsp_server_set_service(server As IntPtr, service As String)
    End Sub
    <DllImport(Rtsp)> Private Function gst_rtsp_server_get_mount_points(server As IntPtr) As IntPtr
    End Function
    <DllImport(Rtsp)> Private Function gst_rtsp_server_attach(server As IntPtr, context As IntPtr) As UInteger
    End Function
    <DllImport(Rtsp)> Private Sub gst_rtsp_server_set_auth(server As IntPtr, auth As IntPtr)
    End Sub
    <DllImport(Rtsp)> Private Function gst_rtsp_media_factory_new() As IntPtr
    End Function
    <DllImport(Rtsp)> Private Sub gst_rtsp_media_factory_set_launch(factory As IntPtr, launch As String)
    End Sub
    <DllImport(Rtsp)> Private Sub gst_rtsp_media_factory_add_role_from_structure(factory As IntPtr, st As IntPtr)
    End Sub
    <DllImport(Rtsp)> Private Sub gst_rtsp_mount_points_add_factory(mounts As IntPtr, path As String, factory As IntPtr)
    End Sub
    <DllImport(Rtsp)> Private Function gst_rtsp_auth_new() As IntPtr
    End Function
    <DllImport(Rtsp)> Private Sub gst_rtsp_auth_set_supported_methods(auth As IntPtr, methods As Integer)
    End Sub
    <DllImport(Rtsp)> Private Sub gst_rtsp_auth_add_digest(auth As IntPtr, user As String, pass As String, token As IntPtr)
    End Sub
    <DllImport(Rtsp)> Private Function gst_rtsp_token_new_empty() As IntPtr
    End Function
    <DllImport(Rtsp)> Private Function gst_rtsp_token_writable_structure(token As IntPtr) As IntPtr
    End Function

    ' A scrolling colour-bar picture with the wall clock burnt in, encoded like a camera's main stream.
    Private Const Launch As String =
        "( videotestsrc is-live=true pattern=smpte horizontal-speed=4 ! video/x-raw,width=640,height=360,framerate=15/1 " &
        "! clockoverlay halignment=right valignment=bottom time-format=""%H:%M:%S"" font-desc=""Sans 20"" " &
        "! videoconvert ! x264enc tune=zerolatency speed-preset=ultrafast key-int-max=15 " &
        "! video/x-h264,profile=baseline ! rtph264pay name=pay0 pt=96 config-interval=1 )"

    Function Main(args As String()) As Integer
        Dim port As String = If(args.Length > 0, args(0), "8554")
        Dim user As String = If(args.Length > 1, args(1), "")
        Dim password As String = If(args.Length > 2, args(2), "")

        gst_init(IntPtr.Zero, IntPtr.Zero)
        Dim mainLoop = g_main_loop_new(IntPtr.Zero, False)
        Dim server = gst_rtsp_server_new()
        ' The server binds to loopback only, so unlike a camera on the network it answers only
        ' clients on this same machine.
        gst_rtsp_server_set_address(server, "127.0.0.1")
        gst_rtsp_server_set_service(server, port)

        Dim factory = gst_rtsp_media_factory_new()
        gst_rtsp_media_factory_set_launch(factory, Launch)

        ' With no user argument, every client gets the stream without any login.
        If user <> "" Then
            Dim auth = gst_rtsp_auth_new()
            gst_rtsp_auth_set_supported_methods(auth, AuthDigest)
            Dim token = gst_rtsp_token_new_empty()
            Dim gvalue = Marshal.AllocHGlobal(24)
            For i = 0 To 23
                Marshal.WriteByte(gvalue, i, 0)
            Next
            g_value_init(gvalue, GTypeString)
            g_value_set_string(gvalue, "user")
            gst_structure_set_value(gst_rtsp_token_writable_structure(token), "media.factory.role", gvalue)
            g_value_unset(gvalue)
            Marshal.FreeHGlobal(gvalue)
            gst_rtsp_auth_add_digest(auth, user, password, token)
            gst_rtsp_server_set_auth(server, auth)
            gst_rtsp_media_factory_add_role_from_structure(factory,
                gst_structure_new_from_string("user, media.factory.access=(boolean)true, media.factory.construct=(boolean)true"))
        End If

        Dim mounts = gst_rtsp_server_get_mount_points(server)
        ' The mount matches the path only, so every channel and subtype gets the test picture.
        gst_rtsp_mount_points_add_factory(mounts, "/cam/realmonitor", factory)
        g_object_unref(mounts)

        If gst_rtsp_server_attach(server, IntPtr.Zero) = 0UI Then
            Console.Error.WriteLine("CpPlusCamera: cannot listen on 127.0.0.1:" & port)
            Return 1
        End If
        Console.WriteLine("CpPlusCamera: rtsp://" & If(user = "", "", user & ":***@") & "127.0.0.1:" & port & "/cam/realmonitor?channel=N&subtype=M")
        g_main_loop_run(mainLoop)
        Return 0
    End Function
End Module
