Imports System.Drawing
Imports System.Reflection
Imports System.Threading.Tasks
Imports TQDefilerNET

''' <summary>
''' What TQDefilerNET reads from its update site (the stand-in, see Site): the news, the Download
''' menu's captions, the quote of the day, and what stops the auto-update before SSUpdate.
''' </summary>
Public Class UpdateSiteTests

    <Fact>
    Public Sub GetNewsShowsTheVersionDateAndNewsWithHeadings()
        Program.Start()
        Site.Put(Site.News & "netlatestnews.txt", "2.0.1 @ 2026-12-01$The auto-update again.$$2.0.0 @ 2026-08-01$First release.")
        Site.Put(Site.News & "netlatestversion.txt", "2.0.0.0")
        Site.Put(Site.News & "netlatestdate.txt", "2026-12-01")
        Ui.Run(Sub()
                   ' News are off at start in this run's Settings.
                   Assert.StartsWith("Новости отключены", Main.rtfLatestNews.Text)
                   Settings.chkDisableOutdated.Checked = True
                   Main.tabMain.SelectedTab = Main.Main
                   Main.cmdGetNews.PerformClick()
                   Dim news As RichTextBox = Main.rtfLatestNews
                   Assert.Equal({"Последняя версия: 2.0.0", "Последняя загруженная: 2026-12-01", "", "2.0.1 @ 2026-12-01", "The auto-update again.", "", "2.0.0 @ 2026-08-01", "First release."}, news.Lines)
                   Assert.Equal({Color.CornflowerBlue, Color.BlueViolet, Color.Black, Color.CornflowerBlue}, {ColorAt(news, 3, 0), ColorAt(news, 3, 6), ColorAt(news, 4, 0), ColorAt(news, 6, 0)})
                   Assert.False(Main.btnUpdateNow.Visible)
               End Sub)

        ' A newer version (a two-digit part, and news ending with a blank line) shows Update Now
        ' and (outdated prompt off in Settings) runs the update, which finds no SSUpdate.exe in
        ' this folder.
        Site.Put(Site.News & "netlatestnews.txt", "10.0 @ 2026-12-01$The auto-update again.$")
        Site.Put(Site.News & "netlatestversion.txt", "10.0.0.0")
        InFolder(Sub() Click(Sub() Main.cmdGetNews.PerformClick(), "Update Program Not Found!"))
        Ui.Run(Sub() Assert.True(Main.btnUpdateNow.Visible))

        ' The site down: the error text.
        Site.Put(Site.News & "netlatestnews.txt", Nothing)
        Ui.Run(Sub()
                   Main.cmdGetNews.PerformClick()
                   Assert.Equal("Ошибка при загрузке обновлений/новостей", Main.rtfLatestNews.Text)
                   Assert.Equal(Color.IndianRed, ColorAt(Main.rtfLatestNews, 0, 0))
               End Sub)
    End Sub

    <Fact>
    Public Sub StartShowsTheQuoteScrollingItsLinkAndTheSiteCaptions()
        Program.Start()
        Ui.Run(Sub() Assert.Equal("[Отключено]", Main.lblQOTD.Text))
        Const quote As String = "Know thyself."
        Site.Put(Site.News & "netquoteoftheday.txt", quote & vbLf & "https://example.org/know-thyself")
        Site.Put(Site.News & "netdownloadcaptions.txt", "[autoupdate]=Update to 2.0.1=" & vbLf & "[itemus]=Itemus Module 2=" & vbLf)
        ' The link goes to xdg-open, which hands it to $BROWSER: here a script that notes it.
        Dim browser As String = Path.Combine(Files.NewFolder(), "browser")
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > ""$0.url""" & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim other As frmMain = Nothing
        Try
            Ui.Run(Sub()
                       Settings.chkDisableQuote.Checked = False
                       other = New frmMain()
                       other.Show()
                       Assert.Equal(quote, other.lblQOTD.Text)
                       Assert.Equal("Update to 2.0.1", other.mnuDownloadUpdateNow.Text)
                       Assert.Equal("Itemus Module 2", other.mnuDownloadItemusModule.Text)
                       Dim t As Date = Now.AddSeconds(2.5)
                       While Now < t
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       End While
                       Assert.NotEqual(quote, other.lblQOTD.Text)
                       Assert.EndsWith(other.lblQOTD.Text, quote)
                       GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(other.lblQuoteLink, {New LinkLabelLinkClickedEventArgs(other.lblQuoteLink.Links(0))})
                   End Sub)
            ' xdg-open may hand the link on after it returns.
            Dim until As Date = Now.AddSeconds(5)
            While Not File.Exists(browser & ".url") And Now < until
                Threading.Thread.Sleep(100)
            End While
            Assert.Equal("https://example.org/know-thyself", File.ReadAllText(browser & ".url").Trim())
        Finally
            Environment.SetEnvironmentVariable("BROWSER", Nothing)
            Ui.Run(Sub()
                       Settings.chkDisableQuote.Checked = True
                       If other IsNot Nothing Then other.Dispose()
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub AutoUpdateSaysWhatStopsItBeforeSSUpdate()
        Program.Start()
        InFolder(Sub()
                     Click(Sub() Main.mnuDownloadUpdateNow.PerformClick(), "Update Program Not Found!")
                     File.WriteAllText("SSUpdate.exe", "")
                     Site.Put(Site.Updates & "netlatestversion.txt", Nothing)
                     Click(Sub() Main.mnuDownloadUpdateNow.PerformClick(), "Retrieval Error!")
                     Site.Put(Site.Updates & "netlatestversion.txt", "2.0.0.0")
                     Click(Sub() Main.mnuDownloadUpdateNow.PerformClick(), "No New Version!")
                     Site.Put(Site.Updates & "netlatestversion.txt", "10.0.0.0")
                     Site.Put(Site.Updates & "script.ss", Nothing)
                     Click(Sub() Main.mnuDownloadUpdateNow.PerformClick(), "Auto-Update Error")
                     Assert.False(File.Exists("script.ss"))
                 End Sub)
    End Sub

    ''' <summary>The colour of a character of the box, by line and place in it.</summary>
    Private Shared Function ColorAt(ByVal box As RichTextBox, ByVal line As Integer, ByVal place As Integer) As Color
        box.Select(box.GetFirstCharIndexFromLine(line) + place, 1)
        Return box.SelectionColor
    End Function

    ''' <summary>Does the action on the UI thread and answers the dialog it shows.</summary>
    Private Shared Sub Click(ByVal action As Action, ByVal title As String)
        Dim reply As Task = Ui.Answer(New Reply(title))
        Ui.Run(action)
        reply.Wait()
    End Sub

    ''' <summary>Runs the steps in a new empty current folder (the program's files are relative to it).</summary>
    Private Shared Sub InFolder(ByVal steps As Action)
        Dim before As String = CurDir()
        ChDir(Files.NewFolder())
        Try
            steps()
        Finally
            ChDir(before)
        End Try
    End Sub
End Class
