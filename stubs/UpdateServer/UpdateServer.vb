' Stand-in for the maker's update server, the software server that "检查新版本" (AutoUpdate) asks
' for the newest version number; it cannot be had here. A small HTTP server on this machine that
' answers every GET with the newest version number as plain text. By hand:
'     mono stubs/UpdateServer/bin/Debug/UpdateServer.exe 2.40 http://127.0.0.1:8088/
' (both arguments optional; the address is the program's default My.Settings.WebService), then
' "检查新版本" in the main window; Ctrl+C stops it. Tests start it in their own process.

Public Class UpdateServer

    Private ReadOnly mListener As New HttpListener()

    ''' <summary>The newest version number that the server answers with.</summary>
    Public Property Version As String

    ''' <summary>Starts answering at prefix, an address ending in "/".</summary>
    Public Sub New(ByVal prefix As String, ByVal version As String)
        Me.Version = version
        mListener.Prefixes.Add(prefix)
        mListener.Start()
        mListener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Private Sub Answer(ByVal ar As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = mListener.EndGetContext(ar)
        Catch ex As Exception
            Return ' stopped
        End Try
        mListener.BeginGetContext(AddressOf Answer, Nothing)
        Dim body() As Byte = Encoding.UTF8.GetBytes(Version)
        context.Response.ContentType = "text/plain; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    Public Sub [Stop]()
        mListener.Close()
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 1, args(1), "http://127.0.0.1:8088/")
        Dim server As New UpdateServer(prefix, If(args.Length > 0, args(0), "2.40"))
        Console.WriteLine("newest version " & server.Version & " at " & prefix)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Class
