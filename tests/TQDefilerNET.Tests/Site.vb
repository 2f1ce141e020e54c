Imports System.Net

''' <summary>
''' The update-site stand-in (stubs/updatesite, as built), started once for the run on a folder of
''' the tests' own, laid out by host name and path. This process reaches it as its web proxy, the
''' programs it starts through http_proxy; the programs keep their URLs.
''' </summary>
Public Module Site
    Public Const News As String = "www.defiler-updates.example/apps/tqdefiler/"
    Public Const Updates As String = "www.updates.example/apps/tqdefiler/"
    Public Const Tool As String = "www.dorvefen.com/apps/ssupdate/"
    Public ReadOnly Root As String = Files.NewFolder()
    Public ReadOnly Proxy As String = Start()
    ''' <summary>The folder of the built programs (TQDefilerNET.exe, SSUpdate.exe and the stand-ins).</summary>
    Public ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory

    Private Function Start() As String
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim url As String = "http://127.0.0.1:" & CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory.Replace(Path.Combine("tests", "TQDefilerNET.Tests"), Path.Combine("stubs", "updatesite")), "UpdateSite.exe")
        ' A shell starts it and stops it (by its id) once this process is gone and its input ends.
        Dim server As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""mono \""$0\"" \""$1\"" $2 & read x; kill $!"" """ & exe & """ """ & Root & """ " & url.Split(":"c)(2)) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Dim listening As New Threading.ManualResetEventSlim()
        AddHandler server.OutputDataReceived, Sub(s, e) listening.Set()
        server.BeginOutputReadLine()
        Assert.True(listening.Wait(30000), "The update-site stand-in did not start.")
        WebRequest.DefaultWebProxy = New WebProxy(url)
        Return url
    End Function

    ''' <summary>Puts a file on the site (Nothing takes it off), e.g. Put(News &amp; "netlatestdate.txt", "...").</summary>
    Public Sub Put(ByVal url As String, ByVal text As String)
        Dim file As String = Path.Combine(Root, url)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        If text Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, text)
    End Sub

    ''' <summary>Puts a copy of a file on the site.</summary>
    Public Sub PutCopy(ByVal url As String, ByVal source As String)
        Put(url, "")
        IO.File.Copy(source, Path.Combine(Root, url), True)
    End Sub

    ''' <summary>Starts a program of Bin with mono in the folder, as a user starts it, reaching the site through http_proxy.</summary>
    Public Function Run(ByVal folder As String, ByVal exe As String, Optional ByVal args As String = "") As Process
        Dim info As New ProcessStartInfo("mono", exe & " " & args) With {.WorkingDirectory = folder, .UseShellExecute = False}
        info.EnvironmentVariables("http_proxy") = Proxy
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(info)
    End Function
End Module
