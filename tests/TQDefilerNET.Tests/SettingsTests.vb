Imports System.Threading
Imports System.Threading.Tasks
Imports TQDefilerNET

''' <summary>The Settings window: paths, versions, tags and options, backups and TQ Vault.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub PathsPickedInTheFolderDialogMoveTheListAndTheRunItems()
        Program.Start()
        Dim home As String = HomeFolder()
        Dim tq As String = Path.Combine(home, "Titan Quest", "SaveData"), it As String = Path.Combine(home, "Titan Quest - Immortal Throne", "SaveData")
        Dim game As String = Path.Combine(home, "TQ"), itGame As String = Path.Combine(home, "TQIT")
        Player(tq, "Main", "Pax") : Player(it, "User", "Ino")
        Directory.CreateDirectory(game) : Directory.CreateDirectory(itGame)
        File.WriteAllText(Path.Combine(game, "Titan Quest.exe"), "")
        Dim runItems() As Boolean = Nothing
        Ui.Run(Sub() runItems = {Main.mnuMainRunTQ.Enabled, Main.mnuMainRunTQPVP.Enabled, Main.mnuMainRunIT.Enabled})
        Try
            OpenSettings("Directories")
            Click(Function() Settings.cmdChangeSD, Browse(tq))
            Ui.Run(Sub()
                       Assert.Equal({tq, tq}, {Settings.lblSaveData.Text, Main.TQChar.Path})
                       Assert.Equal("Pax " & Settings.txtMainTag.Text, Main.lstCharList.Items(0))
                       Assert.Equal(tq & "\Main\_Pax\player.chr", Main.lstCharFiles.Items(0))
                   End Sub)
            Click(Function() Settings.cmdChangeITSD, Browse(it))
            Click(Function() Settings.cmdChangeG, Browse(game))
            Click(Function() Settings.cmdChangeITG, Browse(itGame))
            Program.Tick()
            Ui.Run(Sub()
                       Assert.Equal({it, it}, {Settings.lblITSaveData.Text, Main.TQChar.ITPath})
                       Assert.Equal({"Pax " & Settings.txtMainTag.Text, "Ino " & Settings.txtCustomITTag.Text}, Main.lstCharList.Items.Cast(Of String).ToArray())
                       Assert.Equal({"Pax [TQ]", "Ino [IT]"}, Settings.lstABCharacters.Items.Cast(Of String).ToArray())
                       ' Titan Quest.exe is in the game folder, Tqit.exe not in the IT one.
                       Assert.Equal({game, game, itGame, itGame}, {Settings.lblGame.Text, Main.strGameDir, Settings.lblITGame.Text, Main.strITGameDir})
                       Assert.Equal({True, True, False}, {Main.mnuMainRunTQ.Enabled, Main.mnuMainRunTQPVP.Enabled, Main.mnuMainRunIT.Enabled})
                   End Sub)
        Finally
            Ui.Run(Sub()
                       Main.strGameDir = Files.Win(GameDir) : Main.strITGameDir = Files.Win(ITGameDir)
                       Settings.lblGame.Text = Main.strGameDir : Settings.lblITGame.Text = Main.strITGameDir
                       Settings.lblSaveData.Text = Files.Win(SaveData) : Settings.lblITSaveData.Text = Files.Win(ITSaveData)
                       Main.mnuMainRunTQ.Enabled = runItems(0) : Main.mnuMainRunTQPVP.Enabled = runItems(1) : Main.mnuMainRunIT.Enabled = runItems(2)
                   End Sub)
            CloseSettings()
            Program.UseFolders(SaveData, ITSaveData)
            Directory.Delete(home, True)
        End Try
    End Sub

    <Fact>
    Public Sub AutoDetectOfAnUnknownArchiveToolGivesNAAndTheTitleShowsBothVersions()
        Program.Start()
        Dim tool As String = Path.Combine(GameDir, "ArchiveTool.exe"), bak As String = Path.Combine(GameDir, "Game.bak")
        File.WriteAllBytes(tool, Enumerable.Range(1, 64).Select(Function(i) CByte(i)).ToArray())
        File.WriteAllText(bak, "")
        Dim title As String = Nothing
        Ui.Run(Sub() title = strAppTitle & " " & Main.lblVersion.Text)
        Try
            ' (The button's "Game Version" frame would share its title with the message, so the
            ' handler runs while Settings is closed.)
            Dim answers As Task = Ui.Answer(New Reply("^Version Detection$"), New Reply("^Game Version$"), New Reply("^New Backups Needed$", "y"))
            Ui.Run(Sub() Raise(Settings, "cmdAutoDetect_Click"))
            answers.Wait()
            Assert.False(File.Exists(bak))
            Ui.Run(Sub()
                       Assert.Equal({"N/A", "N/A"}, {Main.TQChar.Version, Settings.cboTQ.Text})
                       Assert.Equal(title & " [N/A][IT N/A]", Main.Text)
                       ' Versions chosen by hand.
                       Settings.cboTQ.SelectedIndex = 6
                       Settings.cboIT.SelectedIndex = 1
                       Assert.Equal(title & " [1.30][IT 1.10]", Main.Text)
                       Settings.cboIT.SelectedIndex = 0
                   End Sub)

            ' A tool too short to sum: the error is reported and the version falls back to N/A.
            File.WriteAllBytes(tool, {1, 2, 3})
            answers = Ui.Answer(New Reply("^Version Detection$"), New Reply("Checksum Creation Error"), New Reply("^Game Version$"))
            Ui.Run(Sub() Raise(Settings, "cmdAutoDetect_Click"))
            answers.Wait()
            Ui.Run(Sub() Assert.Equal({"N/A", title & " [N/A][IT N/A]"}, {Main.TQChar.Version, Main.Text}))
        Finally
            File.Delete(tool)
            Ui.Run(Sub() Settings.cboTQ.SelectedIndex = 6)
        End Try
    End Sub

    <Fact>
    Public Sub TagsAndOptionsAreSavedOnExitAndReadBackOnTheNextStart()
        Program.Start()
        Dim dat As String = Path.Combine(Application.StartupPath, "Settings.dat")
        Dim hero As String = Player(SaveData, "Main", "Tagg")
        Dim s As frmSettings = Nothing
        Ui.Run(Sub() s = Settings)
        Try
            OpenSettings("General")
            Dim autoBackup As Task = Ui.Answer(New Reply("^Auto-Backup$"))
            Ui.Run(Sub()
                       s.txtMainTag.Text = "[Hero]" : s.txtCustomTag.Text = "[Own]" : s.txtMainITTag.Text = "[Hero IT]" : s.txtCustomITTag.Text = "[Own IT]"
                       s.chkTQCustom.Checked = False : s.chkDisableTQWarnings.Checked = True : s.chkDisableOutdated.Checked = True
                       s.cboABMinutes.SelectedIndex = 3 : s.cboNumberBackups.SelectedIndex = 1 : s.cboExplicitMinutes.SelectedIndex = 3
                       s.txtTQCustomMap.Text = "MapA" : s.chkTQUseCustom.Checked = True : s.txtITCustomMap.Text = "MapB" : s.chkITUseCustom.Checked = True
                       Main.strTQVaultDir = "\Vault"
                       s.chkAutoBackup.Checked = True
                   End Sub)
            autoBackup.Wait()
            CloseSettings()
            Program.Tick()
            Ui.Run(Sub() Assert.Contains("Tagg [Hero]", Main.lstCharList.Items.Cast(Of String)))

            Dim saved As New Dictionary(Of String, String)
            For Each line As String In File.ReadAllLines(dat)
                saved(Split(line.Trim(""""c), "=", 2)(0)) = Split(line.Trim(""""c), "=", 2)(1)
            Next
            Dim expected As New Dictionary(Of String, String) From {
                {"[gamepath]", Files.Win(GameDir)}, {"[itgamepath]", Files.Win(ITGameDir)}, {"[tqvaultpath]", "\Vault"},
                {"[tqcustommap]", "MapA"}, {"[tqusecustom]", "True"}, {"[itcustommap]", "MapB"}, {"[itusecustom]", "True"},
                {"[gameversion]", "1.30"}, {"[itgameversion]", "N/A"}, {"[characterpath]", Files.Win(SaveData)}, {"[itcharacterpath]", Files.Win(ITSaveData)},
                {"[maintag]", "[Hero]"}, {"[hidemain]", "True"}, {"[customtag]", "[Own]"}, {"[hidecustom]", "False"},
                {"[mainittag]", "[Hero IT]"}, {"[hideitmain]", "True"}, {"[customittag]", "[Own IT]"}, {"[hideitcustom]", "True"},
                {"[showitonly]", "False"}, {"[disableinternet]", "True"}, {"[disableoutdated]", "True"}, {"[disablewarning]", "True"},
                {"[disablequote]", "True"}, {"[backupminutes]", "15"}, {"[backupnumber]", "10"}, {"[enableab]", "True"},
                {"[explicitminutes]", "20"}, {"[enableem]", "False"}}
            Assert.Equal(expected.OrderBy(Function(p) p.Key), saved.OrderBy(Function(p) p.Key))

            ' The next start: the window's load reads every key back.
            Ui.Run(Sub()
                       s.txtMainTag.Text = "" : s.txtCustomTag.Text = "" : s.txtMainITTag.Text = "" : s.txtCustomITTag.Text = ""
                       Main.strMainTag = "" : Main.strCustomTag = "" : Main.strMainITTag = "" : Main.strCustomITTag = ""
                       s.chkTQCustom.Checked = True : s.chkDisableTQWarnings.Checked = False : s.chkDisableOutdated.Checked = False : s.chkDisableQuote.Checked = False
                       s.cboABMinutes.SelectedIndex = 0 : s.cboNumberBackups.SelectedIndex = 0 : s.cboExplicitMinutes.SelectedIndex = 0
                       s.txtTQCustomMap.Text = "" : s.chkTQUseCustom.Checked = False : s.txtITCustomMap.Text = "" : s.chkITUseCustom.Checked = False
                       Main.strTQVaultDir = "" : s.chkAutoBackup.Checked = False
                       Raise(s, "frmSettings_Load")
                       Assert.Equal({"[Hero]", "[Own]", "[Hero IT]", "[Own IT]"}, {s.txtMainTag.Text, s.txtCustomTag.Text, s.txtMainITTag.Text, s.txtCustomITTag.Text})
                       Assert.Equal({"[Hero]", "[Own]", "[Hero IT]", "[Own IT]"}, {Main.strMainTag, Main.strCustomTag, Main.strMainITTag, Main.strCustomITTag})
                       Assert.Equal({True, False, True, True, False}, {s.chkTQMain.Checked, s.chkTQCustom.Checked, s.chkITMain.Checked, s.chkITCustom.Checked, s.chkShowITOnly.Checked})
                       Assert.Equal({True, True, True, True}, {s.chkDisableNewsVersion.Checked, s.chkDisableOutdated.Checked, s.chkDisableTQWarnings.Checked, s.chkDisableQuote.Checked})
                       Assert.Equal({"15", "10", "20"}, {s.cboABMinutes.Text, s.cboNumberBackups.Text, s.cboExplicitMinutes.Text})
                       Assert.Equal({True, True, False}, {s.chkAutoBackup.Checked, s.tmrAB.Enabled, s.chkExplicitMode.Checked})
                       Assert.Equal({"MapA", "MapB", "\Vault", "\Vault"}, {s.txtTQCustomMap.Text, s.txtITCustomMap.Text, Main.strTQVaultDir, s.lblTQVaultPath.Text})
                       Assert.Equal({True, True}, {s.chkTQUseCustom.Checked, s.chkITUseCustom.Checked})
                       Assert.Equal({Files.Win(GameDir), Files.Win(ITGameDir), Files.Win(SaveData), Files.Win(ITSaveData), "1.30", "N/A"},
                                    {Main.strGameDir, Main.strITGameDir, Main.TQChar.Path, Main.TQChar.ITPath, s.cboTQ.Text, s.cboIT.Text})
                   End Sub)

            ' An empty line stops the reading there: the keys after it keep their values.
            File.WriteAllLines(dat, {"""[maintag]=[A]""", "", """[customtag]=[B]"""})
            Ui.Run(Sub()
                       Raise(s, "frmSettings_Load")
                       Assert.Equal({"[A]", "[Own]"}, {s.txtMainTag.Text, s.txtCustomTag.Text})
                   End Sub)

            ' The Default buttons put the tags back.
            OpenSettings("General")
            Ui.Run(Sub()
                       s.cmdMainDefault.PerformClick() : s.cmdCustomDefault.PerformClick()
                       Assert.Equal({"[Main Quest]", "[Custom Quest]", "[Main IT Quest]", "[Custom IT Quest]"}, {s.txtMainTag.Text, s.txtCustomTag.Text, s.txtMainITTag.Text, s.txtCustomITTag.Text})
                   End Sub)
        Finally
            Ui.Run(Sub()
                       s.txtMainTag.Text = "[Main Quest]" : s.txtCustomTag.Text = "[Custom Quest]" : s.txtMainITTag.Text = "[Main IT Quest]" : s.txtCustomITTag.Text = "[Custom IT Quest]"
                       s.chkTQCustom.Checked = True : s.chkDisableTQWarnings.Checked = False : s.chkDisableOutdated.Checked = False
                       s.txtTQCustomMap.Text = "" : s.chkTQUseCustom.Checked = False : s.txtITCustomMap.Text = "" : s.chkITUseCustom.Checked = False
                       s.chkAutoBackup.Checked = False : Main.strTQVaultDir = "" : s.lblTQVaultPath.Text = ""
                   End Sub)
            CloseSettings()
            Directory.Delete(Path.GetDirectoryName(hero), True)
            Program.Tick()
        End Try
    End Sub

    <Fact>
    Public Sub CreateBackupsCopiesEveryCharacterKeepingTheChosenNumber()
        Program.Start()
        Dim root As String = Files.NewFolder()
        Dim tq As String = Path.Combine(root, "Titan Quest", "SaveData"), it As String = Path.Combine(root, "Titan Quest - Immortal Throne", "SaveData")
        Player(tq, "Main", "Alba")
        Dim bera As String = Player(it, "User", "Bera", caravan:=True)
        Dim albaBackups As String = Path.Combine(tq, "Defiler Backups", "Main", "Alba"), beraBackups As String = Path.Combine(it, "Defiler Backups", "Custom", "Bera")
        Directory.CreateDirectory(albaBackups)
        For k As Integer = 1 To 6
            File.WriteAllText(Path.Combine(albaBackups, "player 0" & k & ".01.2020.1200.chr"), "old")
        Next
        Try
            Program.UseFolders(tq, it)
            OpenSettings("AutoBackup")
            Ui.Run(Sub() Settings.cboNumberBackups.SelectedIndex = 0)
            Click(Function() Settings.cmdCreateBackup, Ui.Answer(New Reply("^Success!$")))
            Dim stamp As String = Nothing
            Ui.Run(Sub()
                       stamp = Format(Now.Date, "MM.dd.yyyy") & "." & Settings.tmrAB.Tag
                       ' Auto-Backup is off, so its timer stays off.
                       Assert.False(Settings.tmrAB.Enabled)
                   End Sub)
            ' At most 5 kept: the two oldest went.
            Assert.Equal({"player 03.01.2020.1200.chr", "player 04.01.2020.1200.chr", "player 05.01.2020.1200.chr", "player 06.01.2020.1200.chr", "player " & stamp & ".chr"},
                         Directory.GetFiles(albaBackups).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
            Assert.Equal("Alba", File.ReadAllText(Path.Combine(albaBackups, "player " & stamp & ".chr")))
            For Each f As String In {"player.chr|player " & stamp & ".chr", "winsys.dxb|winsys " & stamp & ".dxb", "winsys.dxg|winsys " & stamp & ".dxg"}
                Assert.Equal(File.ReadAllText(Path.Combine(Path.GetDirectoryName(bera), Split(f, "|")(0))), File.ReadAllText(Path.Combine(beraBackups, Split(f, "|")(1))))
            Next

            ' A file where a character's backup folder goes stops the run with an error.
            Directory.Delete(albaBackups, True)
            File.WriteAllText(albaBackups, "")
            Click(Function() Settings.cmdCreateBackup, Ui.Answer(New Reply("Create Backup Error")))
            Ui.Run(Sub() Assert.False(Settings.tmrAB.Enabled))
        Finally
            CloseSettings()
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    <Fact>
    Public Sub AutoBackupBacksUpEveryCharacterWhenItsMinutesPass()
        Program.Start()
        Dim root As String = Files.NewFolder()
        Dim tq As String = Path.Combine(root, "Titan Quest", "SaveData"), it As String = Path.Combine(root, "Titan Quest - Immortal Throne", "SaveData")
        Player(tq, "Main", "Cato") : Player(it, "Main", "Dora", caravan:=True)
        Try
            Program.UseFolders(tq, it)
            Dim notice As Task = Ui.Answer(New Reply("^Auto-Backup$"))
            Ui.Run(Sub()
                       Settings.cboABMinutes.SelectedIndex = 0
                       Settings.chkAutoBackup.Checked = True
                   End Sub)
            notice.Wait()
            Dim stamp As String = Nothing
            Ui.Run(Sub()
                       Assert.True(Settings.tmrAB.Enabled)
                       ' Before its minute has passed a tick only counts down.
                       Raise(Settings, "tmrAB_Tick")
                       Assert.Equal("1 min", Settings.lblCountDownAll.Text)
                       Assert.Equal(1, Settings.tabSettings.TabPages.IndexOf(Settings.AutoBackup))
                       Assert.False(Directory.Exists(Path.Combine(tq, "Defiler Backups", "Main", "Cato")))
                       ' A minute after it was turned on.
                       Settings.tmrAB.Tag = CStr(CInt(Settings.tmrAB.Tag) - 1)
                       Raise(Settings, "tmrAB_Tick")
                       stamp = Format(Now.Date, "MM.dd.yyyy") & "." & Settings.tmrAB.Tag
                       Assert.Contains(Settings.AutoBackup, Settings.tabSettings.TabPages.Cast(Of TabPage))
                       Assert.Equal({"1 min", strAppTitle & " Settings"}, {Settings.lblCountDownAll.Text, Settings.Text})
                       Settings.chkAutoBackup.Checked = False
                       Assert.Equal({"False", "0 min"}, {CStr(Settings.tmrAB.Enabled), Settings.lblCountDownAll.Text})
                   End Sub)
            Assert.Equal("Cato", File.ReadAllText(Path.Combine(tq, "Defiler Backups", "Main", "Cato", "player " & stamp & ".chr")))
            Assert.Equal("Dora", File.ReadAllText(Path.Combine(it, "Defiler Backups", "Main", "Dora", "player " & stamp & ".chr")))
            Assert.Equal("Dora dxb", File.ReadAllText(Path.Combine(it, "Defiler Backups", "Main", "Dora", "winsys " & stamp & ".dxb")))
        Finally
            ' (Under Mono the tab put back leaves the page selected before it blank until another
            ' tab is chosen, as a user then does.)
            Ui.Run(Sub()
                       Settings.chkAutoBackup.Checked = False
                       Settings.tabSettings.SelectedTab = Settings.General
                   End Sub)
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    <Fact>
    Public Sub ChoosingACharacterListsItsBackupsAndRestorePutsOneBack()
        Program.Start()
        Dim root As String = Files.NewFolder()
        Dim tq As String = Path.Combine(root, "Titan Quest", "SaveData"), it As String = Path.Combine(root, "Titan Quest - Immortal Throne", "SaveData")
        Dim cyra As String = Path.GetDirectoryName(Player(it, "User", "Cyra", caravan:=True))
        Dim backups As String = Path.Combine(it, "Defiler Backups", "Custom", "Cyra")
        Directory.CreateDirectory(backups)
        For k As Integer = 1 To 6
            File.WriteAllText(Path.Combine(backups, "player 0" & k & ".01.2020.1200.chr"), "backup " & k)
        Next
        File.WriteAllText(Path.Combine(backups, "winsys 03.01.2020.1200.dxb"), "backup 3 dxb")
        File.WriteAllText(Path.Combine(backups, "winsys 03.01.2020.1200.dxg"), "backup 3 dxg")
        Try
            Program.UseFolders(tq, it)
            OpenSettings("AutoBackup")
            Ui.Run(Sub()
                       Settings.cboNumberBackups.SelectedIndex = 0
                       Assert.Equal({"Cyra [IT]"}, Settings.lstABCharacters.Items.Cast(Of String).ToArray())
                       Settings.lstABCharacters.SelectedIndex = 0
                       ' Listed by date; past the 5 kept, the oldest went.
                       Assert.Equal({"02.01.2020.1200", "03.01.2020.1200", "04.01.2020.1200", "05.01.2020.1200", "06.01.2020.1200"}, Settings.lstBackups.Items.Cast(Of String).ToArray())
                       Assert.False(Settings.cmdRestore.Enabled)
                       Settings.lstBackups.SelectedIndex = 1
                   End Sub)
            Assert.False(File.Exists(Path.Combine(backups, "player 01.01.2020.1200.chr")))

            ' Answering No leaves the character as it is.
            Click(Function() Settings.cmdRestore, Ui.Answer(New Reply("^Are You Sure\?$", "n")))
            Assert.Equal("Cyra", File.ReadAllText(Path.Combine(cyra, "player.chr")))

            Click(Function() Settings.cmdRestore, Ui.Answer(New Reply("^Are You Sure\?$", "y"), New Reply("^Complete!$")))
            Assert.Equal({"backup 3", "Cyra", "backup 3 dxb", "Cyra dxb", "backup 3 dxg", "Cyra dxg"},
                         {"player.chr", "player.restorebak", "winsys.dxb", "winsysdxb.restorebak", "winsys.dxg", "winsysdxg.restorebak"}.Select(Function(f) File.ReadAllText(Path.Combine(cyra, f))).ToArray())
        Finally
            CloseSettings()
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    <Fact>
    Public Sub TQVaultIsDetectedOrChangedAndItsHelpLinkOpensItsPage()
        Program.Start()
        Dim besideProgram As String = Path.Combine(Application.StartupPath, "TQVault.exe"), inIT As String = Path.Combine(ITGameDir, "TQVault.exe")
        File.WriteAllText(besideProgram, "") : File.WriteAllText(inIT, "")
        Dim home As String = HomeFolder()
        Dim vault As String = Directory.CreateDirectory(Path.Combine(home, "TQVault")).FullName
        Try
            OpenSettings("TQVault")
            ' Found beside the program (declined), then in the IT game folder (taken).
            Click(Function() Settings.cmdDetectTQV, Ui.Answer(New Reply("^TQ Vault Found!$", "n"), New Reply("^TQ Vault Found!$", "y")))
            Ui.Run(Sub() Assert.Equal({Files.Win(ITGameDir), Files.Win(ITGameDir)}, {Main.strTQVaultDir, Settings.lblTQVaultPath.Text}))
            File.Delete(besideProgram) : File.Delete(inIT)
            Click(Function() Settings.cmdDetectTQV, Ui.Answer(New Reply("^Detect TQ Vault Unsuccessful$")))

            Click(Function() Settings.cmdChangeTQV, Browse(vault))
            Ui.Run(Sub() Assert.Equal({vault, vault}, {Main.strTQVaultDir, Settings.lblTQVaultPath.Text}))

            Dim opened() As String = WebAddresses.Opened(Sub()
                                                             Dim steps As Task = Ui.Answer(New Reply("^TQ Vault Setup Instructions$"))
                                                             Ui.Run(Sub() Raise(Settings, "lblInstallTQVault_LinkClicked_1", New LinkLabelLinkClickedEventArgs(Settings.lblInstallTQVault.Links(0))))
                                                             steps.Wait()
                                                         End Sub)
            Assert.Equal({"http://www.defilerhome.example/apps/tqdefiler/downloads/TQVault.zip"}, opened)
        Finally
            File.Delete(besideProgram) : File.Delete(inIT)
            Ui.Run(Sub()
                       Main.strTQVaultDir = ""
                       Settings.lblTQVaultPath.Text = ""
                   End Sub)
            CloseSettings()
            Directory.Delete(home, True)
        End Try
    End Sub

    ''' <summary>A character folder "_name" holding a player.chr (and its caravan files) that name it.</summary>
    Private Function Player(ByVal saveData As String, ByVal kind As String, ByVal name As String, Optional ByVal caravan As Boolean = False) As String
        Dim d As String = Directory.CreateDirectory(Path.Combine(saveData, kind, "_" & name)).FullName
        File.WriteAllText(Path.Combine(d, "player.chr"), name)
        If caravan Then File.WriteAllText(Path.Combine(d, "winsys.dxb"), name & " dxb") : File.WriteAllText(Path.Combine(d, "winsys.dxg"), name & " dxg")
        Return Path.Combine(d, "player.chr")
    End Function

    ''' <summary>
    ''' A new folder in the home folder: Mono's folder dialog shows it as "Personal" at the top of
    ''' its tree, so the folders picked in these tests are a few steps down from there.
    ''' </summary>
    Private Function HomeFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "tqd-settings-" & Guid.NewGuid().ToString("N").Substring(0, 8))).FullName
    End Function

    ''' <summary>Main → Settings…, then the tab, as a user opens them.</summary>
    Private Sub OpenSettings(ByVal page As String)
        Ui.Run(Sub()
                   Main.mnuMainSettings.PerformClick()
                   Settings.tabSettings.SelectedTab = Settings.tabSettings.TabPages(page)
               End Sub)
    End Sub

    ''' <summary>Settings' Exit (when Settings is open): saves Settings.dat and shows the main window.</summary>
    Private Sub CloseSettings()
        Ui.Run(Sub() If Settings.Visible Then Settings.cmdExit.PerformClick())
    End Sub

    Private Sub Click(ByVal button As Func(Of Button), ByVal answers As Task)
        Ui.Run(Sub() button().PerformClick())
        answers.Wait()
    End Sub

    ''' <summary>Runs a private handler of a form, as its event does.</summary>
    Friend Shared Sub Raise(ByVal form As Form, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Answers Mono's folder dialog, which has no box to type a path into, as a user does: clicks
    ''' the top of its folder tree, then opens folder after folder with the arrow keys down to the
    ''' wanted one (reading the tree as the user reads the screen) and clicks OK.
    ''' </summary>
    Private Function Browse(ByVal folder As String) As Task
        Dim owner As Form = Nothing
        Ui.Run(Sub() owner = Main)
        Return Task.Run(Sub()
                            Dim w As String = "", until As Date = Now.AddSeconds(30)
                            While w = ""
                                If Now > until Then Throw New TimeoutException("No folder dialog showed.")
                                Thread.Sleep(200)
                                w = Xdo("search --onlyvisible --name '^Browse For Folder$'").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
                            End While
                            Thread.Sleep(300)
                            Dim dlg As Form = Nothing, tree As TreeView = Nothing
                            owner.Invoke(New Action(Sub()
                                                       dlg = Application.OpenForms.Cast(Of Form).First(Function(f) f.Visible AndAlso f.Text = "Browse For Folder")
                                                       tree = dlg.Controls.OfType(Of TreeView).First()
                                                   End Sub))
                            Dim home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                            ' The folder a node stands for: its own path, or the path the way down goes through.
                            Dim onTheWay = Function(n As TreeNode) As Boolean
                                               Dim p As String = CStr(n.Tag)
                                               If p.StartsWith("/") Then Return folder = p OrElse folder.StartsWith(p.TrimEnd("/"c) & "/")
                                               Return p = If(folder.StartsWith(home & "/"), "Personal://", "MyComputer://")
                                           End Function
                            ClickAt(dlg, tree, Function() tree.Nodes(0).Bounds)
                            WaitFor(dlg, Function() tree.SelectedNode Is tree.Nodes(0))
                            Do
                                Dim node As TreeNode = Nothing
                                dlg.Invoke(New Action(Sub() node = tree.SelectedNode))
                                If CStr(node.Tag) = folder Then Exit Do
                                If Not CBool(dlg.Invoke(New Func(Of Boolean)(Function() node.IsExpanded))) Then
                                    Xdo("key --window " & w & " Right")
                                    WaitFor(dlg, Function() node.IsExpanded)
                                End If
                                Dim child As TreeNode = CType(dlg.Invoke(New Func(Of TreeNode)(Function() node.Nodes.Cast(Of TreeNode).Where(onTheWay).OrderByDescending(Function(n) CStr(n.Tag).Length).First())), TreeNode)
                                Xdo("key --window " & w & " --repeat " & (child.Index + 1) & " --delay 20 Down")
                                WaitFor(dlg, Function() tree.SelectedNode Is child)
                            Loop
                            Dim ok As Button = Nothing
                            dlg.Invoke(New Action(Sub() ok = dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "OK")))
                            ClickAt(dlg, ok, Function() ok.ClientRectangle)
                        End Sub)
    End Function

    Private Sub ClickAt(ByVal dlg As Form, ByVal c As Control, ByVal area As Func(Of Drawing.Rectangle))
        Dim p As Drawing.Point
        dlg.Invoke(New Action(Sub()
                                  Dim r As Drawing.Rectangle = area()
                                  p = c.PointToScreen(New Drawing.Point(r.X + Math.Min(8, r.Width \ 2), r.Y + r.Height \ 2))
                              End Sub))
        Xdo("mousemove " & p.X & " " & p.Y & " click 1")
    End Sub

    Private Sub WaitFor(ByVal dlg As Form, ByVal condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        While Not CBool(dlg.Invoke(condition))
            If Now > until Then Throw New TimeoutException("The folder dialog did not follow.")
            Thread.Sleep(100)
        End While
    End Sub

    Private Function Xdo(ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("/bin/sh", "-c ""xdotool " & args & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim out As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return out
    End Function
End Class

''' <summary>A stand-in xdg-open, first on PATH, that notes each address the program hands it.</summary>
Public Module WebAddresses
    Private bin As String

    ''' <summary>Runs the action and returns the addresses opened meanwhile, in order.</summary>
    Public Function Opened(ByVal action As Action) As String()
        If bin Is Nothing Then
            bin = Files.NewFolder()
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> """ & Path.Combine(bin, "opened") & """" & vbLf)
            Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        End If
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(bin & ":") Then Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        File.WriteAllText(Path.Combine(bin, "opened"), "")
        action()
        Return File.ReadAllLines(Path.Combine(bin, "opened"))
    End Function
End Module
