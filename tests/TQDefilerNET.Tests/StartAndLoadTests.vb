Imports TQDefilerNET

''' <summary>Start-up, the character list and loading a character into the Character tab.</summary>
Public Class StartAndLoadTests

    ''' <summary>
    ''' After Program.Start, the main window must be visible with exactly two tab pages, Main and
    ''' About, a title carrying [1.30][IT N/A] and a visible tray icon. The Settings label must show
    ''' SaveData in the form Files.Win gives. The reflection call raises LinkLabel's protected
    ''' OnLinkClicked directly, so the click handler runs without a mouse.
    ''' </summary>
    <Fact>
    Public Sub StartsWithItsTabsMenusAndTrayIcon()
        Program.Start()
        Ui.Run(Sub()
                   Assert.True(Main.Visible)
                   Assert.Equal({"Main", "About"}, Main.tabMain.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray())
                   Assert.Contains("[1.30][IT N/A]", Main.Text)
                   Assert.True(Main.sysIcon.Visible)
                   Assert.Equal(Files.Win(SaveData), Settings.lblSaveData.Text)
                   ' Quotes are off in this run's Settings: the quote's link has nothing to open.
                   GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main.lblQuoteLink, {New LinkLabelLinkClickedEventArgs(Main.lblQuoteLink.Links(0))})
               End Sub)
    End Sub

    <Fact>
    Public Sub TheTrayMenusQuitEndsTheProgramSavingItsSettings()
        ' Quit ends the process it runs in, so the program runs on its own here, on a screen of its
        ' own with its icon in a tray (trayer) at the top left; the tray menu opens at the mouse.
        Dim folder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        ' This Settings.dat sits beside the built assembly, where the started program reads it.
        ' The finally block deletes it so later runs don't pick it up.
        Dim dat As String = Path.Combine(folder, "Settings.dat")
        ' Each line is a quoted "[key]=value" pair. None of them is enableab, so finding an
        ' "[enableab]=" line after exit shows the program itself rewrote the file.
        File.WriteAllLines(dat, {"""[gameversion]=1.20""", """[disableinternet]=True""", """[disablequote]=True"""})
        Dim screen As Process = Start("Xvfb", "-displayfd 1 -screen 0 1280x1024x24")
        ' With -displayfd 1, Xvfb prints the number of the display it chose on its standard
        ' output, which Start redirects. A first line of 99 becomes ":99" for DISPLAY.
        Dim display As String = ":" & screen.StandardOutput.ReadLine()
        Dim tray As Process = Start("trayer", "--edge top --align left --widthtype request --height 24", display)
        Dim program As Process = Nothing
        Try
            ' The --sync search blocks until a window named panel exists, so the tray is up before
            ' the program starts. The 30-second bound turns a tray that never shows into a failure
            ' rather than a hang.
            Assert.True(Start("xdotool", "search --sync --name ^panel$", display).WaitForExit(30000))
            program = Start("mono", "TQDefilerNET.exe", display, folder)
            ' The title regex, with its brackets and dot escaped for xdotool, matches the 1.20
            ' written to Settings.dat. A match therefore also shows the settings were read.
            Assert.True(Start("xdotool", "search --sync --onlyvisible --name ""\[1\.20\]""", display).WaitForExit(30000))
            ' With the tray at the top left, 12,12 lands on the icon. The right click opens the
            ' tray menu at the mouse, and the left click at 60,24 picks the entry there. The
            ' sleeps let each step show.
            Start("xdotool", "sleep 1 mousemove 12 12 click 3 sleep 1 mousemove 60 24 click 1", display).WaitForExit()
            ' Ending within 20 seconds on its own, with nothing killed, is what shows the menu
            ' entry ended the process.
            Assert.True(program.WaitForExit(20000))
            ' Its settings were saved on the way out.
            Assert.Contains(File.ReadAllLines(dat), Function(l) l.StartsWith("""[enableab]="))
        Finally
            ' Program stays Nothing if a wait failed before it started, hence the check. Each
            ' process still running is killed so no display or tray outlives the test.
            For Each p As Process In {program, tray, screen}
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Next
            File.Delete(dat)
        End Try
    End Sub

    ''' <summary>
    ''' Standard output is always redirected because the Xvfb display number is read from it. A
    ''' Nothing display leaves DISPLAY inherited, and the empty default folder leaves the working
    ''' directory as the current one.
    ''' </summary>
    Private Shared Function Start(ByVal file As String, ByVal args As String, Optional ByVal display As String = Nothing, Optional ByVal folder As String = "") As Process
        Dim info As New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = folder}
        If display IsNot Nothing Then info.EnvironmentVariables("DISPLAY") = display
        Return Process.Start(info)
    End Function

    ''' <summary>
    ''' Two fresh game folders each get one character in Main and one in User. The expected tags
    ''' pair Main with Main Quest and User with Custom Quest, adding IT for the Immortal Throne
    ''' folder. The _Empty folder holds no character, so the list must stay at four.
    ''' </summary>
    <Fact>
    Public Sub ListsBothGamesAndFolderKindsWithTheirTags()
        Program.Start()
        Dim tq As String = Path.Combine(Files.NewFolder(), "Titan Quest", "SaveData")
        Dim it As String = Path.Combine(Files.NewFolder(), "Titan Quest - Immortal Throne", "SaveData")
        Dim tags() As String = Program.CityTags()
        Call New CharFile With {.Name = "Ajax", .CityTags = tags}.WriteTo(tq, "Main")
        Call New CharFile With {.Name = "Bion", .CityTags = tags}.WriteTo(tq, "User")
        Call New CharFile With {.Name = "Cleo", .IT = True, .CityTags = tags}.WriteTo(it, "Main")
        Call New CharFile With {.Name = "Dion", .IT = True, .CityTags = tags}.WriteTo(it, "User")
        Directory.CreateDirectory(Path.Combine(tq, "Main", "_Empty"))
        Try
            Program.UseFolders(tq, it)
            Ui.Run(Sub()
                       Assert.Equal({"Ajax [Main Quest]", "Bion [Custom Quest]", "Cleo [Main IT Quest]", "Dion [Custom IT Quest]"}, Main.lstCharList.Items.Cast(Of String).ToArray())
                       ' lstCharFiles lines up by index with lstCharList, so item 3, Dion, maps to
                       ' the player.chr under User\_Dion.
                       Assert.Equal(Files.Win(Path.Combine(it, "User", "_Dion", "player.chr")), Main.lstCharFiles.Items(3))
                   End Sub)

            ' A character folder added on disk shows on the next tick.
            Call New CharFile With {.Name = "Eris", .CityTags = tags}.WriteTo(tq, "Main")
            Program.Tick()
            ' Eris sorts between Ajax and Bion, so it lands at index 1. Deleting its folder and
            ' ticking again brings the count back to four.
            Ui.Run(Sub() Assert.Equal("Eris [Main Quest]", Main.lstCharList.Items(1)))
            Directory.Delete(Path.Combine(tq, "Main", "_Eris"), True)
            Program.Tick()
            Ui.Run(Sub() Assert.Equal(4, Main.lstCharList.Items.Count))

            ' "Only show Immortal Throne characters" hides the others once Settings closes; while it
            ' is open, nothing changed on disk, so the tick reloads nothing.
            Ui.Run(Sub()
                       Main.mnuMainSettings.PerformClick()
                       Settings.chkShowITOnly.Checked = True
                   End Sub)
            Program.Tick()
            Ui.Run(Sub()
                       Assert.Equal(4, Main.lstCharList.Items.Count)
                       ' The tick before this, with Settings still open, must leave all four.
                       ' Closing through cmdExit lets the next tick apply the filter.
                       Settings.cmdExit.PerformClick()
                   End Sub)
            Program.Tick()
            Ui.Run(Sub() Assert.Equal({"Cleo [Main IT Quest]", "Dion [Custom IT Quest]"}, Main.lstCharList.Items.Cast(Of String).ToArray()))
        Finally
            ' The forms' default instances outlive this test, so the box is unchecked and the
            ' run's own folders restored. Otherwise later tests would see a filtered list of
            ' deleted folders.
            Ui.Run(Sub() Settings.chkShowITOnly.Checked = False)
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    ''' <summary>
    ''' Only Name, Gold and Level are set here, so the other expected values, such as 250000
    ''' experience, come from CharFile's defaults. Amounts go through "#,##0", so the expected text
    ''' follows the current culture: 98765 reads 98,765 in en-US. The Character tab must be inserted
    ''' at index 1.
    ''' </summary>
    <Fact>
    Public Sub LoadsATitanQuestCharacterIntoTheCharacterTab()
        Dim c As New CharFile With {.Name = "Tiro", .Gold = 98765, .Level = 31}
        Program.Load(c)
        Ui.Run(Sub()
                   Assert.Equal(1, Main.tabMain.TabPages.IndexOf(Main.Character))
                   Assert.Equal("Tiro", Main.lblName.Text)
                   Assert.Equal("31", Main.lblLevel.Text)
                   Assert.Equal(Format(250000, "#,##0"), Main.lblExperience.Text)
                   Assert.Equal(Format(98765, "#,##0"), Main.lblGold.Text)
                   Assert.Equal({"150", "120", "90", "800", "400"}, {Main.lblStrength.Text, Main.lblDexterity.Text, Main.lblIntelligence.Text, Main.lblHealth.Text, Main.lblEnergy.Text})
                   Assert.Equal({"4", "6", "3"}, {Main.lblStatPoints.Text, Main.lblSkillPoints.Text, Main.lblReclamationPoints.Text})
                   Assert.Equal({"Warfare", "Defensive"}, {Main.lblMasteryOne.Text, Main.lblMasteryTwo.Text})
                   Assert.Equal({"WarfareMastery", "BattleRage", "DefensiveMastery", "Rebuke"}, Main.lstSkills.Items.Cast(Of String).ToArray())
                   Assert.Equal(2, Main.cboMasteriesAvailable.SelectedIndex)
                   Assert.Equal(1, Main.cboHighestDifficulty.SelectedIndex)
                   ' Each difficulty's count matches its waypoints, and normal's 2 agrees with
                   ' chkCity0 and chkCity1 checked and chkCity2 not.
                   Assert.Equal({"Норма (2)", "Эпос (0)", "Легенда (0)"}, {Main.optWPsNormal.Text, Main.optWPsEpic.Text, Main.optWPsLegendary.Text})
                   Assert.True(Main.chkCity0.Checked And Main.chkCity1.Checked And Not Main.chkCity2.Checked)
                   Assert.Equal({"2", "1", "0"}, {Main.lblRFNormal.Text, Main.lblRFEpic.Text, Main.lblRFLegendary.Text})
                   Assert.Equal({"2", Format(1500, "#,##0"), "33", "44"}, {Main.lblNumberOfDeaths.Text, Main.lblNumberOfKills.Text, Main.lblHealthPotions.Text, Main.lblManaPotions.Text})
                   Assert.Equal({"555", "666", "321", "77", "88"}, {Main.lblHitsReceived.Text, Main.lblHitsInflicted.Text, Main.lblGreatestDamage.Text, Main.lblCriticalHitsInflicted.Text, Main.lblCriticalHitsReceived.Text})
                   Assert.Equal("Boar [12]", Main.lblMonsterNormal.Text)
                   Assert.Equal({"1", "5"}, {Main.lblHeaderVersion.Text, Main.lblPlayerVersion.Text})
                   Assert.Equal("Blue", Main.cboTunicColor.Text)
                   Assert.StartsWith("Tiro [Main Quest]", Main.lblCharacterName.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadsAnImmortalThroneCharacterWithItsHadesCities()
        ' Waypoints lists the cities set per difficulty: 0 and 23 in the first, 3 in the second,
        ' none in the third. That gives the labels 2 and 1, and city 23's box must be enabled as
        ' well as checked.
        Dim c As New CharFile With {.Name = "Iona", .IT = True, .MainQuest = 0, .ClassName = "Sorceress", .Waypoints = {New Integer() {0, 23}, New Integer() {3}, New Integer() {}}}
        Program.Load(c, kind:="User")
        Ui.Run(Sub()
                   Assert.True(Main.TQChar.IT)
                   Assert.Equal("Iona", Main.lblName.Text)
                   Assert.True(Main.optFemale.Checked)
                   Assert.Equal("2", Main.lblHeaderVersion.Text)
                   Assert.True(Main.chkCity23.Enabled And Main.chkCity23.Checked And Main.chkCity0.Checked)
                   Assert.Equal({"Норма (2)", "Эпос (1)"}, {Main.optWPsNormal.Text, Main.optWPsEpic.Text})
                   Assert.StartsWith("Iona [Custom IT Quest]", Main.lblCharacterName.Text)
               End Sub)
    End Sub

    ''' <summary>
    ''' The file is overwritten with as many zero bytes as the built character has. Answer starts
    ''' before the selection because the selection blocks the UI thread until its dialog closes. The
    ''' Reply default presses Return.
    ''' </summary>
    <Fact>
    Public Sub RefusesAZeroedFileAndLoadsNothing()
        Program.Start()
        Dim c As New CharFile With {.Name = "Zero", .CityTags = Program.CityTags()}
        Dim file As String = c.WriteTo(SaveData)
        IO.File.WriteAllBytes(file, New Byte(c.Build().Length - 1) {})
        Program.UseFolders(SaveData, ITSaveData)
        Dim answered = Ui.Answer(New Reply("Possible Zeroed Character"))
        Ui.Run(Sub() Main.lstCharList.SelectedIndex = Main.lstCharFiles.Items.IndexOf(Files.Win(file)))
        answered.Wait()
        Ui.Run(Sub()
                   ' After the refusal, no file is held, the Character tab is absent, and the main
                   ' window and list are enabled again.
                   Assert.Equal("", Main.TQChar.File)
                   Assert.Equal(-1, Main.tabMain.TabPages.IndexOf(Main.Character))
                   Assert.True(Main.Enabled And Main.lstCharList.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub RecoversAMissingTextureAndAnOutOfRangeDifficulty()
        ' A wrong class first: repaired, the load stops there and leaves the window usable.
        Dim answered = Ui.Answer(New Reply("^Invalid Class Value$", "y"), New Reply("^Success!$"), New Reply("^Data Not Found Or Data Corrupted$", "n"))
        ' Replies are taken in order with anchored titles. Here y repairs the class, Success is
        ' acknowledged, and n to the data dialog ends the load.
        Program.Load(New CharFile With {.Name = "Klass", .ClassName = "Warlord"})
        answered.Wait()
        Ui.Run(Sub() Assert.True(Main.Enabled And Main.lstCharList.Enabled))
        Program.Tick()

        ' The texture: the next tick loads the character again, with the default texture.
        answered = Ui.Answer(New Reply("^Data Not Found Or Data Corrupted$", "y"), New Reply("^Success!$"))
        ' An empty texture raises the data dialog. Answered y, it leaves the default texture in
        ' place once the tick reloads.
        Program.Load(New CharFile With {.Name = "Pale", .Texture = ""})
        answered.Wait()
        Program.Tick()
        Ui.Run(Sub()
                   Assert.Equal({"Creatures\PC\Male\MalePC01_White.tex", "Pale"}, {Main.TQChar.CharacterTexture, Main.lblName.Text})
                   Assert.True(Main.Enabled And Main.lstCharList.Enabled)
               End Sub)

        ' The difficulty, all four bytes out of range: a value over 2 is refused, 2 is written.
        Dim c As New CharFile With {.Name = "Wild", .Difficulty = -1}
        Dim file As String = Nothing
        For Each value In {"5", "2"}
            ' The same CharFile is loaded twice. The first pass types 5 and expects Invalid Value;
            ' the second types 2 and expects Success, which writes the file.
            answered = Ui.Answer(New Reply("^Data Not Found Or Data Corrupted$", "y"), New Reply("^Difficulty Value$", text:=value), New Reply(If(value = "5", "^Invalid Value$", "^Success!$")))
            file = Program.Load(c)
            answered.Wait()
            Ui.Run(Sub() Assert.True(Main.Enabled And Main.lstCharList.Enabled))
        Next
        ' Loc is one-based, hence the minus 1 before Skip. The bytes 2,0,0,0 read 2 as a
        ' little-endian 32-bit value, replacing all four out-of-range bytes.
        Assert.Equal({2, 0, 0, 0}, IO.File.ReadAllBytes(file).Skip(c.Loc("Difficulty") - 1).Take(4).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub CityAndRegionBoxesMoveTheWaypointCounts()
        Program.Load(New CharFile With {.Name = "Wayp"})
        Ui.Run(Sub()
                   Main.optWPsEpic.Checked = True
                   Main.chkCity5.Checked = True
                   ' Setting Checked raises no mouse event, so the private MouseUp handler is
                   ' invoked by reflection to run the waypoint update. This moves the epic count
                   ' to 1 and sets waypoint 1,5.
                   Main.GetType().GetMethod("colCityMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Main.chkCity5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                   Assert.Equal("Эпос (1)", Main.optWPsEpic.Text)
                   Assert.True(Main.TQChar.GetWaypoint(1, 5))
                   Main.chkCheckAllEgypt.Checked = True
                   ' Check-all goes through its own MouseUp handler the same way. It lifts the
                   ' epic count from 1 to 8 while normal stays at 2.
                   Main.GetType().GetMethod("chkCheckAll_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Main.chkCheckAllEgypt, EventArgs.Empty})
                   Assert.Equal("Эпос (8)", Main.optWPsEpic.Text)
                   Assert.Equal("Норма (2)", Main.optWPsNormal.Text)
               End Sub)
    End Sub
End Class
