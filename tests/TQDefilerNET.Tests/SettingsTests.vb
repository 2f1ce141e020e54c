Imports System.Threading
Imports System.Threading.Tasks
Imports TQDefilerNET

''' <summary>The Settings window: paths, versions, tags and options, backups and TQ Vault.</summary>
Public Class SettingsTests

    <Fact>
    Public Sub PathsPickedInTheFolderDialogMoveTheListAndTheRunItems()
        Program.Start()
        Dim home As String = HomeFolder(), tq As String = Nothing, it As String = Nothing
        Saves(home, tq, it)
        Dim game As String = Path.Combine(home, "TQ"), itGame As String = Path.Combine(home, "TQIT")
        Player(tq, "Main", "Pax") : Player(it, "User", "Ino")
        Directory.CreateDirectory(itGame) : Directory.CreateDirectory(game)
        File.WriteAllText(Path.Combine(game, "Titan Quest.exe"), "")
        Dim s As frmSettings = Nothing, m As frmMain = Nothing, before() As String = SavedSettings()
        Ui.Run(Sub()
            s = Settings
            m = Main
        End Sub)
        Try
            OpenSettings("Directories")
            Click(Function() s.cmdChangeSD, Browse(tq))
            Ui.Run(Sub() Assert.Equal({tq, tq, "Pax " & s.txtMainTag.Text, tq & "\Main\_Pax\player.chr"}, {s.lblSaveData.Text, m.TQChar.Path, m.lstCharList.Items(0), m.lstCharFiles.Items(0)}))
            Click(Function() s.cmdChangeITSD, Browse(it))
            Click(Function() s.cmdChangeG, Browse(game))
            Click(Function() s.cmdChangeITG, Browse(itGame))
            Program.Tick()
            Ui.Run(Sub()
                Assert.Equal({it, it}, {s.lblITSaveData.Text, m.TQChar.ITPath})
                Assert.Equal({"Pax " & s.txtMainTag.Text, "Ino " & s.txtCustomITTag.Text}, m.lstCharList.Items.Cast(Of String))
                Assert.Equal({"Pax [TQ]", "Ino [IT]"}, s.lstABCharacters.Items.Cast(Of String))
                ' Titan Quest.exe is in the game folder, Tqit.exe not in the IT one.
                Assert.Equal({game, game, itGame, itGame}, {s.lblGame.Text, m.strGameDir, s.lblITGame.Text, m.strITGameDir})
                Assert.Equal({True, True, False}, {m.mnuMainRunTQ.Enabled, m.mnuMainRunTQPVP.Enabled, m.mnuMainRunIT.Enabled})
                s.lblITSaveData.Text = it & "-gone" : s.lblGame.Text = game & "-gone"
            End Sub)
            ' With the shown path gone and the last pick still in the dialog, Cancel changes nothing.
            Click(Function() s.cmdChangeITSD, Browse(Nothing))
            Click(Function() s.cmdChangeG, Browse(Nothing))
            Ui.Run(Sub() Assert.Equal({it, game}, {m.TQChar.ITPath, m.strGameDir}))
        Finally
            CloseSettings()
            Restart(before)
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
        Dim s As frmSettings = Nothing, m As frmMain = Nothing, title As String = Nothing
        Ui.Run(Sub()
            s = Settings
            m = Main
            title = strAppTitle & " " & m.lblVersion.Text
        End Sub)
        Try
            ' (Settings' "Game Version" frame would share the message's title, so the handler
            ' runs while Settings is closed.)
            Dim answers As Task = Ui.Answer(New Reply("^Version Detection$"), New Reply("^Game Version$"), New Reply("^New Backups Needed$", "y"))
            Ui.Run(Sub() Raise(s, "cmdAutoDetect_Click"))
            answers.Wait()
            Assert.False(File.Exists(bak))
            Ui.Run(Sub()
                Assert.Equal({"N/A", "N/A", title & " [N/A][IT N/A]"}, {m.TQChar.Version, s.cboTQ.Text, m.Text})
                ' Versions chosen by hand.
                s.cboTQ.SelectedIndex = 6 : s.cboIT.SelectedIndex = 1
                Assert.Equal(title & " [1.30][IT 1.10]", m.Text)
                s.cboIT.SelectedIndex = 0
            End Sub)
            ' A tool too short to sum: the error is reported and the version falls back to N/A.
            File.WriteAllBytes(tool, {1, 2, 3})
            answers = Ui.Answer(New Reply("^Version Detection$"), New Reply("Checksum Creation Error"), New Reply("^Game Version$"))
            Ui.Run(Sub() Raise(s, "cmdAutoDetect_Click"))
            answers.Wait()
            Ui.Run(Sub() Assert.Equal({"N/A", title & " [N/A][IT N/A]"}, {m.TQChar.Version, m.Text}))
        Finally
            File.Delete(tool)
            Ui.Run(Sub() s.cboTQ.SelectedIndex = 6)
        End Try
    End Sub

    <Fact>
    Public Sub TagsAndOptionsAreSavedOnExitAndReadBackOnTheNextStart()
        Program.Start()
        Dim dat As String = Path.Combine(Application.StartupPath, "Settings.dat"), hero As String = Player(SaveData, "Main", "Tagg")
        Dim s As frmSettings = Nothing, m As frmMain = Nothing, before() As String = SavedSettings()
        Ui.Run(Sub()
            s = Settings
            m = Main
        End Sub)
        Try
            OpenSettings("General")
            Ui.Run(Sub()
                s.txtMainTag.Text = "[Hero]" : s.txtCustomTag.Text = "[Own]" : s.txtMainITTag.Text = "[Hero IT]" : s.txtCustomITTag.Text = "[Own IT]"
                s.chkTQCustom.Checked = False : s.chkDisableTQWarnings.Checked = True : s.chkDisableOutdated.Checked = True
                s.cboABMinutes.SelectedIndex = 3 : s.cboNumberBackups.SelectedIndex = 1 : s.cboExplicitMinutes.SelectedIndex = 3
                s.txtTQCustomMap.Text = "MapA" : s.chkTQUseCustom.Checked = True : s.txtITCustomMap.Text = "MapB" : s.chkITUseCustom.Checked = True
                m.strTQVaultDir = "\Vault"
            End Sub)
            TurnOnAutoBackup()
            CloseSettings()
            Program.Tick()
            Ui.Run(Sub() Assert.Contains("Tagg [Hero]", m.lstCharList.Items.Cast(Of String)))
            Dim saved() As String = File.ReadAllLines(dat)
            Assert.Equal({"[gamepath]=" & Files.Win(GameDir), "[itgamepath]=" & Files.Win(ITGameDir), "[tqvaultpath]=\Vault", "[tqcustommap]=MapA", "[tqusecustom]=True",
                          "[itcustommap]=MapB", "[itusecustom]=True", "[gameversion]=1.30", "[itgameversion]=N/A", "[characterpath]=" & Files.Win(SaveData),
                          "[itcharacterpath]=" & Files.Win(ITSaveData), "[maintag]=[Hero]", "[hidemain]=True", "[customtag]=[Own]", "[hidecustom]=False",
                          "[mainittag]=[Hero IT]", "[hideitmain]=True", "[customittag]=[Own IT]", "[hideitcustom]=True", "[showitonly]=False",
                          "[disableinternet]=True", "[disableoutdated]=True", "[disablewarning]=True", "[disablequote]=True", "[backupminutes]=15",
                          "[backupnumber]=10", "[enableab]=True", "[explicitminutes]=20", "[enableem]=False"}, saved.Select(Function(l) l.Trim(""""c)))

            ' The next start: with every value other than saved, the window's load reads them all
            ' back, so its Exit writes the same file again.
            Ui.Run(Sub()
                s.txtMainTag.Text = "" : s.txtCustomTag.Text = "" : s.txtMainITTag.Text = "" : s.txtCustomITTag.Text = ""
                s.chkTQMain.Checked = False : s.chkTQCustom.Checked = True : s.chkITMain.Checked = False : s.chkITCustom.Checked = False : s.chkShowITOnly.Checked = True
                s.chkDisableNewsVersion.Checked = False : s.chkDisableTQWarnings.Checked = False : s.chkDisableOutdated.Checked = False : s.chkDisableQuote.Checked = False
                s.cboABMinutes.SelectedIndex = 0 : s.cboNumberBackups.SelectedIndex = 0 : s.cboExplicitMinutes.SelectedIndex = 0 : s.cboTQ.SelectedIndex = 0 : s.cboIT.SelectedIndex = 1
                s.txtTQCustomMap.Text = "" : s.chkTQUseCustom.Checked = False : s.txtITCustomMap.Text = "" : s.chkITUseCustom.Checked = False
                s.chkAutoBackup.Checked = False : s.chkExplicitMode.Checked = True
                m.strTQVaultDir = "" : m.strGameDir = "" : m.strITGameDir = "" : m.TQChar.Path = "" : m.TQChar.ITPath = ""
            End Sub)
            Restart(saved)
            Ui.Run(Sub() Assert.Equal({"[Hero]", "[Own]", "[Hero IT]", "[Own IT]", "True", "False"}, {m.strMainTag, m.strCustomTag, m.strMainITTag, m.strCustomITTag, CStr(s.tmrAB.Enabled), CStr(s.tmrExplicit.Enabled)}))
            Assert.Equal(saved, SavedSettings())
            ' An empty line stops the reading there: the keys after it keep their values.
            Restart({"""[maintag]=[A]""", "", """[customtag]=[B]"""})
            Ui.Run(Sub() Assert.Equal({"[A]", "[Own]"}, {s.txtMainTag.Text, s.txtCustomTag.Text}))
            ' The Default buttons put the tags back.
            OpenSettings("General")
            Ui.Run(Sub()
                s.cmdMainDefault.PerformClick() : s.cmdCustomDefault.PerformClick()
                Assert.Equal({"[Main Quest]", "[Custom Quest]", "[Main IT Quest]", "[Custom IT Quest]"}, {s.txtMainTag.Text, s.txtCustomTag.Text, s.txtMainITTag.Text, s.txtCustomITTag.Text})
            End Sub)
        Finally
            CloseSettings()
            Restart(before)
            Directory.Delete(Path.GetDirectoryName(hero), True)
            Program.Tick()
        End Try
    End Sub

    <Fact>
    Public Sub CreateBackupsCopiesEveryCharacterKeepingTheChosenNumber()
        Program.Start()
        Dim tq As String = Nothing, it As String = Nothing
        Saves(Files.NewFolder(), tq, it)
        Player(tq, "Main", "Alba")
        Dim bera As String = Path.GetDirectoryName(Player(it, "User", "Bera", caravan:=True))
        Dim albaBackups As String = Backups(tq, "Main", "Alba", 6), beraBackups As String = Path.Combine(it, "Defiler Backups", "Custom", "Bera")
        Dim s As frmSettings = Nothing
        Ui.Run(Sub() s = Settings)
        Try
            Program.UseFolders(tq, it)
            OpenSettings("AutoBackup")
            Ui.Run(Sub() s.cboNumberBackups.SelectedIndex = 0)
            Click(Function() s.cmdCreateBackup, Ui.Answer(New Reply("^Success!$")))
            Dim stamp As String = Nothing
            ' Auto-Backup is off, so its timer stays off.
            Ui.Run(Sub()
                stamp = Format(Now.Date, "MM.dd.yyyy") & "." & s.tmrAB.Tag
                Assert.False(s.tmrAB.Enabled)
            End Sub)
            ' At most 5 kept: the two oldest went.
            Assert.Equal({"player 03.01.2020.1200.chr", "player 04.01.2020.1200.chr", "player 05.01.2020.1200.chr", "player 06.01.2020.1200.chr", "player " & stamp & ".chr"},
                         Directory.GetFiles(albaBackups).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
            Assert.Equal({"Alba", "Bera", "Bera dxb", "Bera dxg"}, {Path.Combine(albaBackups, "player " & stamp & ".chr"), Path.Combine(beraBackups, "player " & stamp & ".chr"),
                          Path.Combine(beraBackups, "winsys " & stamp & ".dxb"), Path.Combine(beraBackups, "winsys " & stamp & ".dxg")}.Select(Function(f) File.ReadAllText(f)))
            ' A file where a character's backup folder goes stops the run with an error.
            Directory.Delete(albaBackups, True)
            File.WriteAllText(albaBackups, "")
            Click(Function() s.cmdCreateBackup, Ui.Answer(New Reply("Create Backup Error")))
            Ui.Run(Sub() Assert.False(s.tmrAB.Enabled))
        Finally
            CloseSettings()
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    <Fact>
    Public Sub AutoBackupBacksUpEveryCharacterWhenItsMinutesPass()
        Program.Start()
        Dim tq As String = Nothing, it As String = Nothing
        Saves(Files.NewFolder(), tq, it)
        Player(tq, "Main", "Cato") : Player(it, "Main", "Dora", caravan:=True)
        Dim s As frmSettings = Nothing, stamp As String = Nothing
        Ui.Run(Sub() s = Settings)
        Try
            Program.UseFolders(tq, it)
            ' Explicit mode lists each character's folder beside it, afresh each time it is turned on.
            Ui.Run(Sub()
                For Each value In {True, False, True}
                    s.chkExplicitMode.Checked = value
                Next
                Assert.Equal({Files.Win(tq) & "\Main\_Cato", Files.Win(it) & "\Main\_Dora"}, s.lstExplicitDirs.Items.Cast(Of String))
                s.chkExplicitMode.Checked = False
            End Sub)
            Ui.Run(Sub() s.cboABMinutes.SelectedIndex = 0)
            TurnOnAutoBackup()
            Ui.Run(Sub()
                Assert.True(s.tmrAB.Enabled)
                ' Before its minute has passed a tick only counts down.
                Raise(s, "tmrAB_Tick")
                Assert.Equal({"1 min", "1"}, {s.lblCountDownAll.Text, CStr(s.tabSettings.TabPages.IndexOf(s.AutoBackup))})
                Assert.False(Directory.Exists(Path.Combine(tq, "Defiler Backups", "Main", "Cato")))
                ' A minute after it was turned on.
                s.tmrAB.Tag = CStr(CInt(s.tmrAB.Tag) - 1)
                Raise(s, "tmrAB_Tick")
                stamp = Format(Now.Date, "MM.dd.yyyy") & "." & s.tmrAB.Tag
                Assert.Contains(s.AutoBackup, s.tabSettings.TabPages.Cast(Of TabPage))
                Assert.Equal({"1 min", strAppTitle & " Settings"}, {s.lblCountDownAll.Text, s.Text})
                s.chkAutoBackup.Checked = False
                Assert.Equal({"False", "0 min"}, {CStr(s.tmrAB.Enabled), s.lblCountDownAll.Text})
            End Sub)
            Assert.Equal({"Cato", "Dora", "Dora dxb"}, {Path.Combine(tq, "Defiler Backups", "Main", "Cato", "player " & stamp & ".chr"),
                          Path.Combine(it, "Defiler Backups", "Main", "Dora", "player " & stamp & ".chr"), Path.Combine(it, "Defiler Backups", "Main", "Dora", "winsys " & stamp & ".dxb")}.Select(Function(f) File.ReadAllText(f)))
        Finally
            ' (Under Mono the tab put back leaves the page selected before blank until another tab
            ' is chosen, as a user then does.)
            Ui.Run(Sub()
                s.chkAutoBackup.Checked = False
                s.tabSettings.SelectedTab = s.General
            End Sub)
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    <Fact>
    Public Sub ChoosingACharacterListsItsBackupsAndRestorePutsOneBack()
        Program.Start()
        Dim tq As String = Nothing, it As String = Nothing
        Saves(Files.NewFolder(), tq, it)
        Dim cyra As String = Path.GetDirectoryName(Player(it, "User", "Cyra", caravan:=True)), bak As String = Backups(it, "Custom", "Cyra", 6)
        File.WriteAllText(Path.Combine(bak, "winsys 03.01.2020.1200.dxb"), "backup 3 dxb")
        File.WriteAllText(Path.Combine(bak, "winsys 03.01.2020.1200.dxg"), "backup 3 dxg")
        Dim s As frmSettings = Nothing
        Ui.Run(Sub() s = Settings)
        Try
            Program.UseFolders(tq, it)
            OpenSettings("AutoBackup")
            Ui.Run(Sub()
                s.cboNumberBackups.SelectedIndex = 0
                Assert.Equal({"Cyra [IT]"}, s.lstABCharacters.Items.Cast(Of String))
                s.lstABCharacters.SelectedIndex = 0
                ' Listed by date; past the 5 kept, the oldest went.
                Assert.Equal({"02.01.2020.1200", "03.01.2020.1200", "04.01.2020.1200", "05.01.2020.1200", "06.01.2020.1200"}, s.lstBackups.Items.Cast(Of String))
                Assert.False(s.cmdRestore.Enabled)
                s.lstBackups.SelectedIndex = 1
            End Sub)
            Assert.False(File.Exists(Path.Combine(bak, "player 01.01.2020.1200.chr")))
            ' Answering No leaves the character as it is.
            Click(Function() s.cmdRestore, Ui.Answer(New Reply("^Are You Sure\?$", "n")))
            Assert.Equal("Cyra", File.ReadAllText(Path.Combine(cyra, "player.chr")))
            Click(Function() s.cmdRestore, Ui.Answer(New Reply("^Are You Sure\?$", "y"), New Reply("^Complete!$")))
            Assert.Equal({"backup 3", "Cyra", "backup 3 dxb", "Cyra dxb", "backup 3 dxg", "Cyra dxg"},
                         {"player.chr", "player.restorebak", "winsys.dxb", "winsysdxb.restorebak", "winsys.dxg", "winsysdxg.restorebak"}.Select(Function(f) File.ReadAllText(Path.Combine(cyra, f))))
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
        Dim home As String = HomeFolder(), vault As String = Directory.CreateDirectory(Path.Combine(home, "TQVault")).FullName
        Dim s As frmSettings = Nothing, m As frmMain = Nothing
        Ui.Run(Sub()
            s = Settings
            m = Main
        End Sub)
        Try
            OpenSettings("TQVault")
            ' Found beside the program (declined), then in the IT game folder (taken).
            Click(Function() s.cmdDetectTQV, Ui.Answer(New Reply("^TQ Vault Found!$", "n"), New Reply("^TQ Vault Found!$", "y")))
            Ui.Run(Sub() Assert.Equal({Files.Win(ITGameDir), Files.Win(ITGameDir)}, {m.strTQVaultDir, s.lblTQVaultPath.Text}))
            File.Delete(besideProgram) : File.Delete(inIT)
            Click(Function() s.cmdDetectTQV, Ui.Answer(New Reply("^Detect TQ Vault Unsuccessful$")))
            Click(Function() s.cmdChangeTQV, Browse(vault))
            Ui.Run(Sub() Assert.Equal({vault, vault}, {m.strTQVaultDir, s.lblTQVaultPath.Text}))
            Dim opened() As String = WebAddresses.Opened(Sub()
                Dim steps As Task = Ui.Answer(New Reply("^TQ Vault Setup Instructions$"))
                Ui.Run(Sub() Raise(s, "lblInstallTQVault_LinkClicked_1", New LinkLabelLinkClickedEventArgs(s.lblInstallTQVault.Links(0))))
                steps.Wait()
            End Sub)
            Assert.Equal({"http://www.defilerhome.example/apps/tqdefiler/downloads/TQVault.zip"}, opened)
        Finally
            File.Delete(besideProgram) : File.Delete(inIT)
            Ui.Run(Sub()
                m.strTQVaultDir = ""
                s.lblTQVaultPath.Text = ""
            End Sub)
            CloseSettings()
            Directory.Delete(home, True)
        End Try
    End Sub

    ''' <summary>The SaveData folders of both games under a folder.</summary>
    Private Sub Saves(root As String, ByRef tq As String, ByRef it As String)
        tq = Path.Combine(root, "Titan Quest", "SaveData")
        it = Path.Combine(root, "Titan Quest - Immortal Throne", "SaveData")
    End Sub

    ''' <summary>A character folder "_name" whose player.chr (and caravan files) name it.</summary>
    Private Function Player(saveData As String, kind As String, name As String, Optional ByVal caravan As Boolean = False) As String
        Dim d As String = Directory.CreateDirectory(Path.Combine(saveData, kind, "_" & name)).FullName
        File.WriteAllText(Path.Combine(d, "player.chr"), name)
        If caravan Then File.WriteAllText(Path.Combine(d, "winsys.dxb"), name & " dxb") : File.WriteAllText(Path.Combine(d, "winsys.dxg"), name & " dxg")
        Return Path.Combine(d, "player.chr")
    End Function

    ''' <summary>A character's backup folder with older backups "player 0k.01.2020.1200.chr" (k = 1…n).</summary>
    Private Function Backups(saveData As String, kind As String, name As String, n As Integer) As String
        Dim d As String = Directory.CreateDirectory(Path.Combine(saveData, "Defiler Backups", kind, name)).FullName
        For k As Integer = 1 To n
            File.WriteAllText(Path.Combine(d, "player 0" & k & ".01.2020.1200.chr"), "backup " & k)
        Next
        Return d
    End Function

    ''' <summary>A new folder in the home folder, which Mono's folder dialog shows as "Personal" at the top.</summary>
    Private Function HomeFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "tqd-settings-" & Guid.NewGuid().ToString("N").Substring(0, 8))).FullName
    End Function

    ''' <summary>Settings.dat as Settings' Exit writes it now.</summary>
    Private Function SavedSettings() As String()
        OpenSettings("General")
        CloseSettings()
        Return File.ReadAllLines(Path.Combine(Application.StartupPath, "Settings.dat"))
    End Function

    ''' <summary>The next start as Settings sees it: its load reads these lines from Settings.dat.</summary>
    Private Sub Restart(lines() As String)
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Settings.dat"), lines)
        Ui.Run(Sub() Raise(Settings, "frmSettings_Load"))
    End Sub

    ''' <summary>Ticks "Turn On Auto-Backup"; its notice shows unless the last load had it off.</summary>
    Private Sub TurnOnAutoBackup()
        Dim tag As String = Nothing
        Ui.Run(Sub() tag = CStr(Settings.chkAutoBackup.Tag))
        Dim notice As Task = If(tag = "" OrElse tag = "1", Ui.Answer(New Reply("^Auto-Backup$")), Task.CompletedTask)
        Ui.Run(Sub() Settings.chkAutoBackup.Checked = True)
        notice.Wait()
    End Sub

    ''' <summary>Main → Settings…, then the tab, as a user opens them.</summary>
    Private Sub OpenSettings(page As String)
        Ui.Run(Sub()
            Main.mnuMainSettings.PerformClick()
            Settings.tabSettings.SelectedTab = Settings.tabSettings.TabPages(page)
        End Sub)
    End Sub

    ''' <summary>Settings' Exit, when Settings is open: saves Settings.dat and shows the main window.</summary>
    Private Sub CloseSettings()
        Ui.Run(Sub() If Settings.Visible Then Settings.cmdExit.PerformClick())
    End Sub

    Private Sub Click(button As Func(Of Button), answers As Task)
        Ui.Run(Sub() button().PerformClick())
        answers.Wait()
    End Sub

    ''' <summary>Runs a private handler of a form, as its event does.</summary>
    Private Sub Raise(form As Form, handler As String, Optional ByVal e As EventArgs = Nothing)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Answers Mono's folder dialog, which has no box to type a path into, as a user does: clicks
    ''' the top of its folder tree, opens folder after folder with the arrow keys down to the one
    ''' wanted (reading the tree as the user reads the screen), then clicks OK. With no folder it
    ''' clicks Cancel.
    ''' </summary>
    Private Function Browse(folder As String) As Task
        Dim owner As Form = Nothing
        Ui.Run(Sub() owner = Main)
        Return Task.Run(Sub()
            Dim w As String = Nothing, until As Date = Now.AddSeconds(30)
            While w Is Nothing
                If Now > until Then Throw New TimeoutException("No folder dialog showed.")
                Thread.Sleep(200)
                w = Xdo("search --onlyvisible --name '^Browse For Folder$'").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
            End While
            Thread.Sleep(300)
            Dim dlg As Form = Nothing, tree As TreeView = Nothing, home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            owner.Invoke(New Action(Sub()
                dlg = Application.OpenForms.Cast(Of Form).First(Function(f) f.Visible AndAlso f.Text = "Browse For Folder")
                tree = dlg.Controls.OfType(Of TreeView).First()
            End Sub))
            If folder Is Nothing Then
                Dim cancel As Button = Nothing
                dlg.Invoke(New Action(Sub() cancel = dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel")))
                ClickAt(dlg, cancel, Function() cancel.ClientRectangle)
                Return
            End If
            ' A node is on the way when its folder is the one wanted or holds it.
            Dim onTheWay = Function(n As TreeNode) As Boolean
                Dim p As String = CStr(n.Tag)
                If p.StartsWith("/") Then Return folder = p OrElse folder.StartsWith(p.TrimEnd("/"c) & "/")
                Return p = If(folder.StartsWith(home & "/"), "Personal://", "MyComputer://")
            End Function
            ClickAt(dlg, tree, Function() tree.Nodes(0).Bounds)
            WaitFor(dlg, Function() tree.SelectedNode Is tree.Nodes(0))
            Dim node As TreeNode = tree.Nodes(0)
            While CStr(node.Tag) <> folder
                If Not CBool(dlg.Invoke(New Func(Of Boolean)(Function() node.IsExpanded))) Then Xdo("key --window " & w & " Right") : WaitFor(dlg, Function() node.IsExpanded)
                Dim child As TreeNode = CType(dlg.Invoke(New Func(Of TreeNode)(Function() node.Nodes.Cast(Of TreeNode).Where(onTheWay).OrderByDescending(Function(n) CStr(n.Tag).Length).First())), TreeNode)
                Xdo("key --window " & w & " --repeat " & (child.Index + 1) & " --delay 20 Down")
                WaitFor(dlg, Function() tree.SelectedNode Is child)
                node = child
            End While
            Dim ok As Button = Nothing
            dlg.Invoke(New Action(Sub() ok = dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "OK")))
            ClickAt(dlg, ok, Function() ok.ClientRectangle)
        End Sub)
    End Function

    Private Sub ClickAt(dlg As Form, c As Control, area As Func(Of Drawing.Rectangle))
        Dim p As Drawing.Point
        dlg.Invoke(New Action(Sub() p = c.PointToScreen(New Drawing.Point(area().X + Math.Min(8, area().Width \ 2), area().Y + area().Height \ 2))))
        Xdo("mousemove " & p.X & " " & p.Y & " click 1")
    End Sub

    Private Sub WaitFor(dlg As Form, condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        While Not CBool(dlg.Invoke(condition))
            If Now > until Then Throw New TimeoutException("The folder dialog did not follow.")
            Thread.Sleep(100)
        End While
    End Sub

    Private Function Xdo(args As String) As String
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
    Public Function Opened(action As Action) As String()
        If bin Is Nothing Then
            bin = Files.NewFolder()
            File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$1"" >> """ & Path.Combine(bin, "opened") & """" & vbLf)
            Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        End If
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        File.WriteAllText(Path.Combine(bin, "opened"), "")
        Try
            action()
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
        Return File.ReadAllLines(Path.Combine(bin, "opened"))
    End Function
End Module
