Imports System.Reflection
Imports System.Threading.Tasks
Imports TQDefilerNET

''' <summary>The Character and Main menus, the Main tab's Fix/Patch buttons, the links and downloads.</summary>
Public Class MenuTests

    ''' <summary>Waits for the message box titled title, answers it with Return and gives its text.</summary>
    Private Shared Function Said(ByVal title As String) As Task(Of String)
        ' Polls every open form for up to 30 seconds on a pool thread, so it must be started
        ' before the click that shows the box, because that click blocks inside the modal box
        ' until Ui.Answer closes it. Reading the task's Result waits for the text, and a box that
        ' never appears ends in the TimeoutException below.
        Return Task.Run(Function()
                            Dim t As Date = Now.AddSeconds(30)
                            While Now < t
                                ' ToArray takes a snapshot, because the open-forms collection
                                ' changes as boxes open and close during the loop.
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Text = title Then
                                        ' The box's text is read by reflection from Mono's private
                                        ' msgbox_text field, before the box is answered and
                                        ' closed.
                                        Dim text As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                        Ui.Answer(New Reply(title)).Wait()
                                        Return text
                                    End If
                                Next
                                Threading.Thread.Sleep(100)
                            End While
                            Throw New TimeoutException("No message titled " & title)
                        End Function)
    End Function

    ''' <summary>Calls a handler of the form the way its control raises it (for hidden or disabled buttons).</summary>
    Private Shared Sub Raise(ByVal handler As String)
        ' Passes Main as sender and empty event args, as a Click handler receives them; used where
        ' PerformClick on a disabled button does nothing, as with cmdPatchGame below.
        Main.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The list holds paths in the backslash form, so the path goes through Files.Win before the
    ''' lookup, which runs on the UI thread.
    ''' </summary>
    Private Shared Function Listed(ByVal file As String) As Boolean
        Dim found As Boolean
        Ui.Run(Sub() found = Main.lstCharFiles.Items.Contains(Files.Win(file)))
        Return found
    End Function

    <Fact>
    Public Sub MakesACopyUnderItsNewNameWithItsCaravanPaths()
        ' Gold 4321 comes back later as the formatted label, e.g. "4,321" where the group
        ' separator is a comma.
        Dim file As String = Program.Load(New CharFile With {.Name = "Origo", .IT = True, .Gold = 4321})
        Dim folder As String = Path.GetDirectoryName(file)
        ' The caravan file in the character folder stores the original folder's path, and after
        ' the copy its stored path must name the copy's folder.
        IO.File.WriteAllBytes(Path.Combine(folder, "winsys.dxb"), Files.Caravan(Files.Win(folder) & "\winsys.dxb"))
        ' The copy lands beside the original folder, named with an underscore before the name
        ' typed into the dialog.
        Dim copy As String = Path.Combine(Path.GetDirectoryName(folder), "_Copia")
        ' The answers are queued before the click, since the click opens the name dialog and then
        ' the success box in turn.
        Dim answered = Ui.Answer(New Reply("Make A Copy", text:="Copia"), New Reply("Success!"))
        Ui.Run(Sub() Main.mnuCharacterMakeACopy.PerformClick())
        answered.Wait()
        Program.Tick()
        Assert.True(Listed(Path.Combine(copy, "player.chr")))
        Ui.Run(Sub()
                   ' Making a copy leaves the loaded character as it was, and only selecting the
                   ' copy in the list loads it.
                   Assert.Equal(Files.Win(file), Main.TQChar.File)
                   ' The index of the copy's path in lstCharFiles is used for lstCharList, so the
                   ' two lists are kept in the same order.
                   Main.lstCharList.SelectedIndex = Main.lstCharFiles.Items.IndexOf(Files.Win(Path.Combine(copy, "player.chr")))
                   Assert.Equal("Copia", Main.lblName.Text)
                   Assert.Equal(Format(4321, "#,##0"), Main.lblGold.Text)
               End Sub)
        Dim data() As Byte = IO.File.ReadAllBytes(Path.Combine(copy, "winsys.dxb"))
        ' The stored path is read back with the layout from Files.Caravan: its length at index 52
        ' and its characters from index 56.
        Assert.Equal(Files.Win(copy) & "\winsys.dxb", Text.Encoding.Default.GetString(data, 56, data(52)))
    End Sub

    <Fact>
    Public Sub RefusesACopyNameOver14Characters()
        Dim file As String = Program.Load(New CharFile With {.Name = "Longo"})
        ' "Fifteen_Letters" has 15 characters, one over the limit, so a "Name Error" box follows
        ' instead of a success box.
        Dim answered = Ui.Answer(New Reply("Make A Copy", text:="Fifteen_Letters"), New Reply("Name Error"))
        Ui.Run(Sub() Main.mnuCharacterMakeACopy.PerformClick())
        answered.Wait()
        ' No folder starting with "_Fifteen" may exist beside the character folder, so nothing of
        ' the copy was written.
        Assert.Empty(Directory.GetDirectories(Path.GetDirectoryName(Path.GetDirectoryName(file)), "_Fifteen*"))
    End Sub

    <Fact>
    Public Sub CopiesACustomQuestCharacterToTheMainQuest()
        ' MainQuest 0 with kind "User" gives a custom-quest character, for which this menu item
        ' must be enabled.
        Dim c As New CharFile With {.Name = "Custo", .MainQuest = 0}
        Dim file As String = Program.Load(c, kind:="User")
        Ui.Run(Sub() Assert.True(Main.mnuCharacterCopyToMainQuest.Enabled))
        Dim answered = Ui.Answer(New Reply("Copy To Main Quest", "y"), New Reply("Success!"))
        Ui.Run(Sub() Main.mnuCharacterCopyToMainQuest.PerformClick())
        answered.Wait()
        Program.Tick()
        ' The copy goes into the Main subfolder of the save data, in a folder named with an
        ' underscore and the character name.
        Dim copy As String = Path.Combine(SaveData, "Main", "_Custo", "player.chr")
        Assert.True(Listed(copy))
        Dim data() As Byte = IO.File.ReadAllBytes(copy)
        ' Loc gives a 1-based position, hence the minus one: the copy carries 1 there, while the
        ' source file keeps its 0.
        Assert.Equal(1, data(c.Loc("MainQuest") - 1))
        Assert.Equal(0, IO.File.ReadAllBytes(file)(c.Loc("MainQuest") - 1))
    End Sub

    <Fact>
    Public Sub ResetsTheUniqueIDAfterABackup()
        Dim file As String = Program.Load(New CharFile With {.Name = "Unico"})
        Dim before() As Byte = IO.File.ReadAllBytes(file)
        Dim at As Integer
        ' locUniqueID is 1-based, so at is the 0-based index of the ID's 16 bytes.
        Ui.Run(Sub() at = Main.TQChar.locUniqueID - 1)
        Dim answered = Ui.Answer(New Reply("Reset Unique ID", "y"), New Reply("Success!"))
        Ui.Run(Sub() Main.mnuCharacterResetUniqueID.PerformClick())
        answered.Wait()
        Dim after() As Byte = IO.File.ReadAllBytes(file)
        ' Only the 16 ID bytes may change, and every byte before and after them must stay equal.
        Assert.NotEqual(before.Skip(at).Take(16), after.Skip(at).Take(16))
        Assert.Equal(before.Take(at).Concat(before.Skip(at + 16)), after.Take(at).Concat(after.Skip(at + 16)))
        ' The ORIG file beside the character holds the bytes as they were before the reset.
        Assert.Equal(before, IO.File.ReadAllBytes(Path.ChangeExtension(file, "ORIG")))
    End Sub

    <Fact>
    Public Sub RestoresTheORIGBackupAndReloads()
        Program.Start()
        ' Gold 500 goes into the file that becomes the ORIG backup and the loaded file gets 900,
        ' so the gold label tells which one is shown.
        Dim c As New CharFile With {.Name = "Resto", .Gold = 500, .CityTags = Program.CityTags()}
        Dim file As String = c.WriteTo(SaveData)
        Dim folder As String = Path.GetDirectoryName(file)
        IO.File.Move(file, Path.ChangeExtension(file, "ORIG"))
        ' Each "-ORIG" folder holds the text "orig"; only the map folder also has a current
        ' version, holding "new", while Backup has none yet.
        For Each d In {"Levels_World_World01.map", "Backup"}
            Directory.CreateDirectory(Path.Combine(folder, d & "-ORIG"))
            IO.File.WriteAllText(Path.Combine(folder, d & "-ORIG", "a.txt"), "orig")
        Next
        Directory.CreateDirectory(Path.Combine(folder, "Levels_World_World01.map"))
        IO.File.WriteAllText(Path.Combine(folder, "Levels_World_World01.map", "a.txt"), "new")
        c.Gold = 900
        Program.Load(c)
        Dim answered = Ui.Answer(New Reply("Restore ORIG Backup", "y"), New Reply("Success!"))
        Ui.Run(Sub() Main.mnuCharacterRestoreORIG.PerformClick())
        answered.Wait()
        ' 500 has no group separator, so the label reads "500" once the ORIG file is reloaded.
        Ui.Run(Sub() Assert.Equal("500", Main.lblGold.Text))
        Assert.Equal(IO.File.ReadAllBytes(Path.ChangeExtension(file, "ORIG")), IO.File.ReadAllBytes(file))
        ' Restoring replaces the map folder's contents with its "-ORIG" copy and creates the
        ' Backup folder from its own "-ORIG" copy.
        Assert.Equal("orig", IO.File.ReadAllText(Path.Combine(folder, "Levels_World_World01.map", "a.txt")))
        Assert.Equal("orig", IO.File.ReadAllText(Path.Combine(folder, "Backup", "a.txt")))
    End Sub

    <Fact>
    Public Sub RefusesToRestoreWithoutAnORIGBackup()
        Dim file As String = Program.Load(New CharFile With {.Name = "Nuovo"})
        ' The only box expected says no backup exists, and no confirmation is asked.
        Dim answered = Ui.Answer(New Reply("No ORIG Backup Found"))
        Ui.Run(Sub() Main.mnuCharacterRestoreORIG.PerformClick())
        answered.Wait()
        ' The refusal creates no ORIG file.
        Assert.False(IO.File.Exists(Path.ChangeExtension(file, "ORIG")))
    End Sub

    <Fact>
    Public Sub ViewsACustomQuestCharacterInTQVaultWithTheCustomMap()
        Dim vault As String = Files.NewFolder()
        Dim record As String = Path.Combine(vault, "args.txt")
        ' A shell script under the vault program's file name writes the arguments it gets into
        ' args.txt, and chmod makes it executable so it can be started.
        IO.File.WriteAllText(Path.Combine(vault, "TQVault.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x '" & Path.Combine(vault, "TQVault.exe") & "'").WaitForExit()
        Program.Load(New CharFile With {.Name = "Vaulo", .MainQuest = 0}, kind:="User")
        Try
            Ui.Run(Sub()
                       ' Main and Settings are shared by all tests, so these values are set here
                       ' and put back in Finally.
                       Main.strTQVaultDir = Files.Win(vault)
                       Settings.chkTQUseCustom.Checked = True
                       Settings.txtTQCustomMap.Text = "Lilith"
                       Main.mnuCharacterViewInventory.PerformClick()
                   End Sub)
            ' The program is started without waiting for it, so the test polls up to 10 seconds
            ' for the record and then waits 200 ms more for the script to finish writing.
            Dim t As Date = Now.AddSeconds(10)
            While Not IO.File.Exists(record) And Now < t
                Threading.Thread.Sleep(100)
            End While
            Threading.Thread.Sleep(200)
            ' With the custom-map setting on, the map name is the whole argument text handed over.
            Assert.Equal("Lilith", IO.File.ReadAllText(record).Trim())
        Finally
            Ui.Run(Sub()
                       Main.strTQVaultDir = Nothing
                       Settings.chkTQUseCustom.Checked = False
                       Settings.txtTQCustomMap.Text = ""
                   End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub FixesAllCaravanFilesAndLeavesRightOnesAlone()
        Program.Start()
        ' Both trees are built in fresh temp folders named like the two games' save folders, and
        ' the character and the Sys folder sit only in the second one.
        Dim tq As String = Path.Combine(Files.NewFolder(), "Titan Quest", "SaveData")
        Dim it As String = Path.Combine(Files.NewFolder(), "Titan Quest - Immortal Throne", "SaveData")
        Dim hero As String = Path.GetDirectoryName(New CharFile With {.Name = "Carav", .IT = True, .CityTags = Program.CityTags()}.WriteTo(it))
        Dim sys As String = Path.Combine(it, "Sys")
        Directory.CreateDirectory(sys)
        Dim caravans() As String = {Path.Combine(hero, "winsys.dxb"), Path.Combine(hero, "winsys.dxg"), Path.Combine(sys, "winsys.dxb")}
        For Each f In caravans
            ' All three files store the same wrong path, so each must be rewritten.
            IO.File.WriteAllBytes(f, Files.Caravan("C:\Old\Place\winsys.dxb"))
        Next
        ' The shared storage is written with the special slashes.
        Dim expected() As String = {Files.Win(caravans(0)), Files.Win(caravans(1)), Files.Win(Path.GetDirectoryName(it)) & "\\SaveData\Sys\\winsys.dxb"}
        Try
            ' UseFolders points the program at the new trees, and Finally points it back at the
            ' shared save folders for the other tests.
            Program.UseFolders(tq, it)
            ' The Fix button sits on the first tab, which is selected so the click reaches it.
            Ui.Run(Sub() Main.tabMain.SelectedIndex = 0)
            ' The watcher starts before the click, because the click blocks until the report box
            ' is answered.
            Dim report = Said("Fix All Caravan Files")
            Ui.Run(Sub() Main.cmdFixCaravanFiles.PerformClick())
            ' The report ends with both counts at two, while the loop below checks the stored path
            ' and checksum of all three files.
            Assert.EndsWith("paths fixed: 2" & vbNewLine & "Caravans with their checksums fixed: 2", report.Result)
            Dim fixedFiles = caravans.Select(Function(f) IO.File.ReadAllBytes(f)).ToArray()
            For i As Integer = 0 To 2
                Assert.Equal(expected(i), Text.Encoding.Default.GetString(fixedFiles(i), 56, fixedFiles(i)(52)))
                Dim check As Integer
                ' The checksum in the first four bytes must equal what CreateCaravanCheck computes
                ' from the file as written.
                Ui.Run(Sub() check = modCaravanCheck.CreateCaravanCheck(caravans(i)))
                Assert.Equal(check, BitConverter.ToInt32(fixedFiles(i), 0))
            Next
            ' On the tree that is now right nothing is fixed.
            report = Said("Fix All Caravan Files")
            Ui.Run(Sub() Main.cmdFixCaravanFiles.PerformClick())
            ' A second run over files that are already right reports zero for both counts and
            ' leaves every byte as it was.
            Assert.EndsWith("paths fixed: 0" & vbNewLine & "Caravans with their checksums fixed: 0", report.Result)
            Assert.Equal(fixedFiles, caravans.Select(Function(f) IO.File.ReadAllBytes(f)).ToArray())
        Finally
            Program.UseFolders(SaveData, ITSaveData)
        End Try
    End Sub

    ''' <summary>Sets the IT key in Mono's registry, runs the menu with the answers, and gives the key after.</summary>
    Private Shared Function ChangeITKey(ByVal ParamArray replies() As Reply) As String
        ' Mono keeps registry values in its own store, so SetValue and GetValue work here without
        ' a Windows registry.
        Const key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest Immortal Throne"
        Program.Start()
        ' The seeded key has 24 characters in five groups of four, and the replies decide whether
        ' it is replaced.
        Microsoft.Win32.Registry.SetValue(key, "CD Key", "aaaa-bbbb-cccc-dddd-eeee")
        Dim answered = Ui.Answer(replies)
        Ui.Run(Sub() Main.mnuMainChangeITCDKey.PerformClick())
        answered.Wait()
        Return CStr(Microsoft.Win32.Registry.GetValue(key, "CD Key", ""))
    End Function

    <Fact>
    Public Sub ChangesTheImmortalThroneCDKey()
        ' A key of the same 24-character form is accepted once the confirmation is answered "y".
        Assert.Equal("1234-5678-90ab-cdef-9999", ChangeITKey(New Reply("Change IT CD-Key", text:="1234-5678-90ab-cdef-9999"), New Reply("Confirmation", "y")))
    End Sub

    <Fact>
    Public Sub RefusesACDKeyOfTheWrongLength()
        ' "1234-5678" has 9 characters, so it is refused with a box titled with the program's name
        ' and the seeded key stays in place.
        Assert.Equal("aaaa-bbbb-cccc-dddd-eeee", ChangeITKey(New Reply("Change IT CD-Key", text:="1234-5678"), New Reply("TQDefilerNET")))
    End Sub

    <Fact>
    Public Sub LinksAndDownloadsHandTheirAddressesToXdgOpen()
        Program.Start()
        Dim bin As String = Files.NewFolder()
        Dim record As String = Path.Combine(bin, "opened.txt")
        ' A script named xdg-open in a temp folder appends its first argument as one line to
        ' opened.txt, and putting that folder first on PATH makes it the one that gets started.
        IO.File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & record & "'" & vbLf)
        Process.Start("chmod", "+x '" & Path.Combine(bin, "xdg-open") & "'").WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & oldPath)
        Try
            ' VB keeps WithEvents controls in private fields whose names start with an underscore,
            ' which is trimmed off to get the control's name; the parent menus and the update item
            ' are left out.
            Dim items = GetType(frmMain).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).
                Where(Function(f) f.FieldType Is GetType(ToolStripMenuItem)).Select(Function(f) f.Name.TrimStart("_"c)).
                Where(Function(n) (n.StartsWith("mnuLinks") Or n.StartsWith("mnuDownload") Or n = "mnuIGNWebsite") And n <> "mnuLinks" And n <> "mnuDownload" And n <> "mnuDownloadUpdateNow").ToList()
            ' The count catches a link item being added or lost without the test noticing.
            Assert.Equal(26, items.Count)
            Ui.Run(Sub()
                       For Each n In items
                           ' Each item is clicked through its underscore field in list order, so
                           ' the n-th line of the record belongs to the n-th item.
                           CType(GetType(frmMain).GetField("_" & n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), ToolStripMenuItem).PerformClick()
                       Next
                       For Each l In {Main.lblMyWebsite, Main.lblMyForums, Main.lblEmail}
                           ' The protected OnLinkClicked is invoked directly to raise LinkClicked,
                           ' as a real click on the label would.
                           GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(l, {New LinkLabelLinkClickedEventArgs(New LinkLabel.Link())})
                       Next
                   End Sub)
            Dim opened() As String = IO.File.ReadAllLines(record)
            ' One line per menu item plus one per label.
            Assert.Equal(items.Count + 3, opened.Length)
            For i As Integer = 0 To items.Count - 1
                ' The address must end with a slash and the item name stripped of its menu prefix,
                ' e.g. mnuLinksXyz gives "/Xyz".
                Assert.EndsWith("/" & items(i).Replace("mnuLinks", "").Replace("mnuDownload", "").Replace("mnu", ""), opened(i))
            Next
            ' The three label addresses come after the menu items, in label order.
            Assert.Equal({"http://www.defilerhome.example/links/MyWebsite", "http://www.defilerhome.example/links/MyForums", "mailto:webmaster@savefix.example"}, opened.Skip(items.Count))
            ' No two items may open the same address.
            Assert.Equal(opened.Length, opened.Distinct().Count())
        Finally
            ' PATH is set back so the script serves only this test.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub PatchGameAndByteTestReportNoGameAndCRCTestSumsTheExe()
        Program.Tick()
        ' With no game running the patch button is disabled, so its handler is raised directly.
        Ui.Run(Sub() Assert.False(Main.cmdPatchGame.Enabled))
        Dim shown = Said("Game Not Running!")
        Ui.Run(Sub() Raise("cmdPatchGame_Click"))
        Assert.StartsWith("Titan Quest is not running!", shown.Result)
        ' The two test buttons sit on the Character tab's Misc page.
        Program.Load(New CharFile With {.Name = "Bytes"})
        shown = Said("Byte Test")
        ' The byte test shows the same not-running text as its whole message.
        ExistingCharacterTests.Press("Misc", "cmdByteTest")
        Assert.Equal("Titan Quest is not running!", shown.Result)

        Dim game As String = Files.NewFolder()
        ' A 20-byte executable whose first byte is 5 is written into a fresh game folder.
        Dim exe(19) As Byte
        exe(0) = 5
        IO.File.WriteAllBytes(Path.Combine(game, "Titan Quest.exe"), exe)
        Dim oldDir As String = Nothing
        Try
            Ui.Run(Sub()
                       oldDir = Main.strGameDir
                       Main.strGameDir = Files.Win(game)
                   End Sub)
            shown = Said("CRC Test")
            ExistingCharacterTests.Press("Misc", "cmdCRCTest")
            ' The CRC test reads that file and reports "0:0:20:0".
            Assert.Equal("0:0:20:0", shown.Result)
            ' A fresh empty folder has no executable, so the test reports it missing.
            Ui.Run(Sub() Main.strGameDir = Files.Win(Files.NewFolder()))
            shown = Said("CRC Test")
            ExistingCharacterTests.Press("Misc", "cmdCRCTest")
            Assert.Equal("Titan Quest.exe was not found in the game folder!", shown.Result)
        Finally
            ' strGameDir is shared by all tests, so it is put back whatever happens.
            Ui.Run(Sub() Main.strGameDir = oldDir)
        End Try
    End Sub
End Class
