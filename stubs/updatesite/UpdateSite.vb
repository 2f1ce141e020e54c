' Stand-in for the web sites the two programs read their updates from (www.defiler-updates.example,
' www.updates.example and www.dorvefen.com), which can't be had here. It is an HTTP proxy on
' 127.0.0.1: the programs keep their URLs and reach it through http_proxy. It serves the files of
' a folder laid out by host name and path (<folder>/<host>/<path>) and answers 404 for the rest.
'
'   mono UpdateSite.exe [folder (default: the "site" folder beside the exe)] [port (default 8080)]
Imports System.IO
Imports System.Net
Imports System.Reflection

Module UpdateSite
    Sub Main(ByVal args() As String)
        Dim root As String = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site"))
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 8080)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        AcceptEveryHost(listener, port)
        Console.WriteLine("Serving " & root & " on 127.0.0.1:" & port)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim url As Uri = context.Request.Url
            Dim file As String = Path.Combine(root, url.Host, Uri.UnescapeDataString(url.AbsolutePath).TrimStart("/"c))
            Console.WriteLine(context.Request.HttpMethod & " " & context.Request.RawUrl & " -> " & file)
            If IO.File.Exists(file) Then
                Dim data() As Byte = IO.File.ReadAllBytes(file)
                context.Response.ContentLength64 = data.Length
                context.Response.OutputStream.Write(data, 0, data.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Loop
    End Sub

    ' A proxy is asked for whole URLs (GET http://host/path), and Mono's HttpListener routes a
    ' request by the host in its URL; its public way to take any host ("http://*:port/") would
    ' also listen on every interface. So the "*" prefix is added to the 127.0.0.1 endpoint alone,
    ' through Mono's own (non-public) EndPointListener.AddPrefix.
    Private Sub AcceptEveryHost(ByVal listener As HttpListener, ByVal port As Integer)
        Dim net As Assembly = GetType(HttpListener).Assembly
        Dim flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
        Dim endPoint As Object = net.GetType("System.Net.EndPointManager").GetMethod("GetEPListener", flags).Invoke(Nothing, New Object() {"127.0.0.1", port, listener, False})
        Dim prefix As Object = Activator.CreateInstance(net.GetType("System.Net.ListenerPrefix"), flags, Nothing, New Object() {"http://*:" & port & "/"}, Nothing)
        endPoint.GetType().GetMethod("AddPrefix", flags).Invoke(endPoint, New Object() {prefix, listener})
    End Sub
End Module
