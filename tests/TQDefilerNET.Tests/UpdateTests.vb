Imports System.Threading.Tasks

''' <summary>
''' The auto-update as a user runs it: the built programs started with mono in a folder of their
''' own, reading the update-site stand-in through http_proxy; the tests answer their dialogs.
''' </summary>
Public Class UpdateTests
    Private ReadOnly dir As String = Files.NewFolder()

    Private Sub Copy(ByVal ParamArray names() As String)
        For Each name As String In names
            File.Copy(Path.Combine(Site.Bin, name), Path.Combine(dir, name))
        Next
    End Sub

    <Fact>
    Public Sub AutoUpdateReplacesTheFilesAndRestartsTheProgram()
        Copy("TQDefilerNET.exe", "SSUpdate.exe", "libUSER32.so", "libkernel32.so", "libshell32.so")
        File.WriteAllText(Path.Combine(dir, "Settings.dat"), """[disablequote]=True""" & vbLf)
        File.WriteAllText(Path.Combine(dir, "Changes.txt"), "2.0.0")
        ' The new program is the built one with a few bytes more, to tell it from the old one.
        Site.PutCopy(Site.Updates & "TQDefilerNET.tmp", Path.Combine(Site.Bin, "TQDefilerNET.exe"))
        File.AppendAllText(Path.Combine(Site.Root, Site.Updates & "TQDefilerNET.tmp"), "2.0.1")
        Site.Put(Site.Updates & "Changes.tmp", "2.0.1")
        ' The script ends with a blank line, which SSUpdate skips.
        Site.Put(Site.Updates & "script.ss", """[program]=TQ Defiler.NET""" & vbLf &
                 """[file]=http://www.updates.example/apps/tqdefiler/TQDefilerNET.tmp=TQDefilerNET.exe""" & vbLf &
                 """[file]=http://www.updates.example/apps/tqdefiler/Changes.tmp=Changes.txt""" & vbLf & vbLf)
        Site.Put(Site.Updates & "netlatestversion.txt", "2.0.1.0")
        Site.Put(Site.News & "netlatestversion.txt", "2.0.1.0")
        Site.Put(Site.News & "netlatestnews.txt", "2.0.1 @ 2026-12-01$Fixes.")
        Site.Put(Site.Tool & "latestversion.txt", "1.0.0.0")

        ' At start the news find 2.0.1.0 and the outdated prompt asks; Yes runs the auto-update.
        ' (Its title is Cyrillic, which xdotool doesn't match, and a tray balloon bears it too:
        ' the prompt is found by its Yes button.)
        Dim prompt As Task = Ui.Answer(New Reply("^Yes$"))
        Dim program As Process = Site.Run(dir, "TQDefilerNET.exe")
        prompt.Wait()
        Site.Put(Site.News & "netlatestversion.txt", "2.0.0.0")
        ' SSUpdate puts the files in place and restarts the program, whose window is then closed
        ' with its Exit button (its title ends with the empty game versions of this folder).
        Ui.Answer(New Reply("^Success!$"), New Reply("\[\]\[IT \]$", "alt+x")).Wait()
        Assert.True(program.WaitForExit(10000))
        Assert.Equal(File.ReadAllBytes(Path.Combine(Site.Root, Site.Updates & "TQDefilerNET.tmp")), File.ReadAllBytes(Path.Combine(dir, "TQDefilerNET.exe")))
        Assert.Equal("2.0.1", File.ReadAllText(Path.Combine(dir, "Changes.txt")))
        Assert.False(File.Exists(Path.Combine(dir, "script.ss")))
        Assert.False(File.Exists(Path.Combine(dir, "TQDefilerNET.tmp")))
    End Sub

    <Fact>
    Public Sub SSUpdateRefusesToRunAlone()
        Copy("SSUpdate.exe")
        Dim refusal As Task = Ui.Answer(New Reply("^Initialization Error$"))
        Dim tool As Process = Site.Run(dir, "SSUpdate.exe")
        refusal.Wait()
        Assert.True(tool.WaitForExit(10000))
    End Sub

    <Fact>
    Public Sub SSUpdateUpdatesItselfThroughSSUpdate2()
        Copy("SSUpdate.exe")
        Site.Put(Site.Tool & "latestversion.txt", "1.0.0.1")
        Site.PutCopy(Site.Tool & "SSUpdate.tmp", Path.Combine(Site.Bin, "SSUpdate.exe"))
        Dim found As Task = Ui.Answer(New Reply("^Update Found!$"))
        Dim tool As Process = Site.Run(dir, "SSUpdate.exe", "-$" & Path.Combine(dir, "TQDefilerNET.exe"))
        found.Wait()
        ' SSUpdate2 is that version (the site's file now ends with a line end); with no update
        ' script in the folder it says so and stops.
        Site.Put(Site.Tool & "latestversion.txt", "1.0.0.0" & vbCrLf)
        Ui.Answer(New Reply("^Success!$"), New Reply("^No Update Script!$")).Wait()
        Assert.True(tool.WaitForExit(10000))
        Assert.Equal(File.ReadAllBytes(Path.Combine(Site.Bin, "SSUpdate.exe")), File.ReadAllBytes(Path.Combine(dir, "SSUpdate2.exe")))
    End Sub
End Class
