Imports TQDefilerNET
Imports Microsoft.Win32

''' <summary>The Changes, Character and Main menus, as a user runs them.</summary>
Public Class ExistingMenuTests

    ''' <summary>Runs a menu's DropDownOpened, as opening it does (a shown drop-down would keep the keyboard from the dialogs).</summary>
    Private Shared Sub OpenMenu(ByVal menu As ToolStripMenuItem)
        ' GetMethod looks up the private handler named after the menu. If the names do not match
        ' it returns Nothing, and Invoke then throws. Running the handler directly updates the
        ' items' Enabled and Checked without showing the drop-down.
        Main.GetType().GetMethod(menu.Name & "_DropDownOpened", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {menu, EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a menu item (named on the UI thread, where the forms live); DoEvents takes the last dialog off the screen.</summary>
    Private Shared Sub Click(ByVal item As Func(Of ToolStripMenuItem))
        Ui.Run(Sub()
                   ' The item is looked up inside Ui.Run, so the form's controls are only touched
                   ' on their own thread.
                   item().PerformClick()
                   Application.DoEvents()
               End Sub)
    End Sub

    Private Shared Function Ru(ByVal title As String) As String
        ' This shares the character tests' title conversion so both files match dialogs the same
        ' way.
        Return ExistingCharacterTests.Ru(title)
    End Function

    Private Shared Sub SaveAsYouChange(ByVal value As Boolean)
        Ui.Run(Sub()
                   Settings.chkSaveAsYouChange.Checked = value
                   ' Setting Checked alone does not run the program's logic, which sits in the
                   ' MouseUp handler. So the handler is invoked by reflection with a single left
                   ' click at 0,0.
                   Settings.GetType().GetMethod("chkSaveAsYouChange_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Settings, {Settings.chkSaveAsYouChange, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
               End Sub)
    End Sub

    <Fact>
    Public Sub WithSaveAsYouChangeOffEditsWaitForSaveAndSaveAs()
        Dim file As String = Program.Load(New CharFile With {.Name = "Memo"})
        Dim before() As Byte = IO.File.ReadAllBytes(file), copy As String = Path.Combine(Files.NewFolder(), "copy.chr")
        ' While saving as you change (the default) the menu is off: its Save would put back the file as loaded.
        Ui.Run(Sub() Assert.False(Main.mnuChanges.Enabled))
        ' Turning the option off asks for a confirmation first.
        Dim answered = Ui.Answer(New Reply("^Are You Sure\?$", "y"))
        SaveAsYouChange(False)
        answered.Wait()
        ' Main and Settings are shared by every test, so Finally restores the default even when an
        ' assertion fails.
        Try
            answered = Ui.Answer(New Reply(Ru("Золотой"), text:="777"))
            ExistingCharacterTests.Press("Basic", "cmdChangeGold")
            answered.Wait()
            ' With saving off, the edit changes only what is in memory: the file is untouched and
            ' no goldbak backup appears.
            Assert.Equal(before, IO.File.ReadAllBytes(file))
            Assert.False(IO.File.Exists(Path.ChangeExtension(file, "goldbak")))

            ' The replies cover the boxes raised by Undo and Undo All, Save's question and its
            ' done box, then Save As's name dialog and its done box.
            answered = Ui.Answer(New Reply("^Not Functional$"), New Reply("^Not Functional$"), New Reply(Ru("Точно\?"), "y"), New Reply(Ru("Сохранение выполнено")),
                                 New Reply(Ru("Сохранить персонажа как"), text:=copy), New Reply(Ru("Сохранение выполнено!")))
            Ui.Run(Sub()
                       ' Running DropDownOpened is what enables the items checked next.
                       OpenMenu(Main.mnuChanges)
                       Assert.True(Main.mnuChangesSave.Enabled And Main.mnuChangesSaveAs.Enabled And Main.mnuChangesUndo.Enabled)
                       Main.mnuChangesUndo.PerformClick()
                       Main.mnuChangesUndoAll.PerformClick()
                       Main.mnuChangesSave.PerformClick()
                       Main.mnuChangesSaveAs.PerformClick()
                       Application.DoEvents()
                   End Sub)
            answered.Wait()
            ' Save moved the previous bytes to the same name with "old" appended.
            Assert.Equal(before, IO.File.ReadAllBytes(file & "old"))
            ' Save As wrote the same bytes that Save just wrote.
            Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(copy))
            ExistingCharacterTests.Reload()
            ' The reload reads 777 back from the saved file.
            Ui.Run(Sub() Assert.Equal("777", Main.lblGold.Text))
        Finally
            SaveAsYouChange(True)
        End Try
    End Sub

    <Fact>
    Public Sub DeletesTheOrigBackupsThenTheCharacter()
        Dim file As String = Program.Load(New CharFile With {.Name = "Dele"})
        Dim folder As String = Path.GetDirectoryName(file)
        ' These folders make the first edit also produce folder ORIG copies.
        Directory.CreateDirectory(Path.Combine(folder, "Levels_World_World01.map"))
        Directory.CreateDirectory(Path.Combine(folder, "Backup"))
        ' The first edit makes the ORIG backups.
        Dim answered = Ui.Answer(New Reply(Ru("Золотой"), text:="1"))
        ExistingCharacterTests.Press("Basic", "cmdChangeGold")
        answered.Wait()
        ' The ORIG backups are the file with an ORIG extension and copies named with "-ORIG"
        ' appended. Each one is checked as either a file or a folder.
        Dim origs = {Path.ChangeExtension(file, "ORIG"), Path.Combine(folder, "Backup-ORIG"), Path.Combine(folder, "Levels_World_World01.map-ORIG")}
        Assert.All(origs, Sub(f) Assert.True(IO.File.Exists(f) Or Directory.Exists(f)))
        ' The first delete is confirmed twice and reports success; the second finds nothing left.
        ' Then the character delete is confirmed.
        answered = Ui.Answer(New Reply("^Delete ORIG Backups$", "y"), New Reply("^Delete ORIG Backups$", "y"), New Reply("^Success!$"), New Reply("^No ORIG Backup Found$"),
                             New Reply("^Delete Character\?$", "y"))
        Ui.Run(Sub()
                   Main.mnuCharacterDeleteORIGBackup.PerformClick()
                   Main.mnuCharacterDeleteORIGBackup.PerformClick()
                   Main.mnuCharacterDeleteCharacter.PerformClick()
                   Application.DoEvents()
               End Sub)
        answered.Wait()
        Assert.False(Directory.Exists(folder))
        Program.Tick()
        Ui.Run(Sub()
                   Assert.DoesNotContain(Files.Win(file), Main.lstCharFiles.Items.Cast(Of String))
                   ' With the character deleted, no file stays loaded.
                   Assert.Equal("", Main.TQChar.File)
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteCharacterSaysWhenItsFolderIsGone()
        ' The folder is removed from outside the program before the menu runs.
        Directory.Delete(Path.GetDirectoryName(Program.Load(New CharFile With {.Name = "Gone"})), True)
        Dim answered = Ui.Answer(New Reply("^Character Not Found!$"))
        Click(Function() Main.mnuCharacterDeleteCharacter)
        answered.Wait()
        Program.Tick()
    End Sub

    ''' <summary>Both caravan files have the size (width at path length + 70, height at + 88) and a right checksum.</summary>
    Private Shared Sub AssertCaravans(ByVal folder As String, ByVal col As Byte, ByVal row As Byte)
        For Each f In {"winsys.dxb", "winsys.dxg"}
            Dim data() As Byte = IO.File.ReadAllBytes(Path.Combine(folder, f))
            ' Byte 52 is the stored path's length, so the size bytes move with the path. For
            ' example, a 20-character path puts the width at index 89 and the height at 107.
            Assert.Equal({col, row}, {data(data(52) + 69), data(data(52) + 87)})
            ' The first four bytes hold the checksum, read as an Int32. It must equal a fresh
            ' computation over the written file.
            Assert.Equal(modCaravanCheck.CreateCaravanCheck(Path.Combine(folder, f)), BitConverter.ToInt32(data, 0))
        Next
    End Sub

    <Fact>
    Public Sub ExpandsTheCaravanToEachSizeWithItsChecksum()
        Dim folder As String = Path.GetDirectoryName(Program.Load(New CharFile With {.Name = "Cara"}))
        ' Before the caravan files exist, the feature stops with the missing-files message.
        Dim answered = Ui.Answer(New Reply(Ru("Отсутствуют файлы каравана!")))
        Click(Function() Main.mnuCharacterExpandCaravan)
        answered.Wait()
        For Each f In {"winsys.dxb", "winsys.dxg"}
            IO.File.WriteAllBytes(Path.Combine(folder, f), Files.Caravan(Files.Win(folder) & "\" & f))
        Next
        Dim titles() As String = {"^First Expansion$", "^Second Expansion$", "^Max Size$", "^Starting Size$", "^Cancelled!$"}
        ' The answers to the First, Second, Max and Starting size questions, and the size they give.
        For Each size In {(Keys:="y", Col:=8, Row:=10), (Keys:="ny", Col:=8, Row:=15), (Keys:="nny", Col:=10, Row:=15), (Keys:="nnny", Col:=8, Row:=5), (Keys:="nnnn", Col:=8, Row:=5)}
            ' Each key is paired with the question at its position. For example, "ny" answers n to
            ' First Expansion and y to Second Expansion.
            Dim replies = size.Keys.Select(Function(k, i) New Reply(titles(i), k.ToString())).ToList()
            replies.Insert(0, New Reply("^Expand Caravan Feature$", "y"))
            ' Four n's decline every size and end on Cancelled!. The last two runs both expect 8
            ' by 5: the first resets to the starting size, and the cancel leaves it that way.
            replies.Add(New Reply(If(size.Keys = "nnnn", "^Cancelled!$", "^Success!$")))
            answered = Ui.Answer(replies.ToArray())
            Click(Function() Main.mnuCharacterExpandCaravan)
            answered.Wait()
            AssertCaravans(folder, CByte(size.Col), CByte(size.Row))
        Next
    End Sub

    <Fact>
    Public Sub ExpandsTheSharedStorageAndBack()
        Program.Start()
        Dim sys As String = Path.Combine(ITSaveData, "Sys")
        ' Without a Sys folder the feature ends on Files Not Found!.
        Dim answered = Ui.Answer(New Reply("^Expand Shared Storage Feature$", "y"), New Reply("^Max Size$", "y"), New Reply("^Files Not Found!$"))
        Click(Function() Main.mnuCharacterExpandSS)
        answered.Wait()
        Directory.CreateDirectory(sys)
        Try
            For Each f In {"winsys.dxb", "winsys.dxg"}
                ' The files carry a path from another place, so the expansion has a path to
                ' rewrite.
                IO.File.WriteAllBytes(Path.Combine(sys, f), Files.Caravan("C:\Old\SaveData\Sys\" & f))
            Next
            answered = Ui.Answer(New Reply("^Expand Shared Storage Feature$", "y"), New Reply("^Max Size$", "y"), New Reply("^Success!$"))
            Click(Function() Main.mnuCharacterExpandSS)
            answered.Wait()
            ' The shared storage's max size is 9 by 15; its starting size, checked below, is 6 by
            ' 12.
            AssertCaravans(sys, 9, 15)
            ' A shared file from elsewhere gets its path in the shared form: doubled backslashes before SaveData and after Sys.
            Dim data() As Byte = IO.File.ReadAllBytes(Path.Combine(sys, "winsys.dxg"))
            Assert.Equal(Files.Win(ITSaveData).Replace("SaveData", "\SaveData") & "\Sys\\winsys.dxg", Text.Encoding.Default.GetString(data, 56, data(52)))
            answered = Ui.Answer(New Reply("^Expand Shared Storage Feature$", "y"), New Reply("^Max Size$", "n"), New Reply("^Starting Size$", "y"), New Reply("^Success!$"))
            Click(Function() Main.mnuCharacterExpandSS)
            answered.Wait()
            AssertCaravans(sys, 6, 12)
        Finally
            ' The Sys folder is removed so other tests start without shared files.
            Directory.Delete(sys, True)
        End Try
    End Sub

    <Fact>
    Public Sub RunsTitanQuestWithPvPAndImmortalThrone()
        Program.Start()
        Dim ran As String = Path.Combine(Files.NewFolder(), "ran.txt")
        Dim games = {Path.Combine(GameDir, "Titan Quest.exe"), Path.Combine(ITGameDir, "Tqit.exe")}
        For Each exe In games
            ' Each game executable becomes a shell script. Every launch appends one line to
            ' ran.txt with the working folder, the script's name and its arguments.
            IO.File.WriteAllText(exe, "#!/bin/sh" & vbLf & "echo ""$(pwd)|$(basename ""$0"")|$*"" >> '" & ran & "'" & vbLf)
            ' WaitForExit makes sure the scripts are executable before any menu launches them.
            Process.Start("chmod", "+x '" & exe & "'").WaitForExit()
        Next
        Dim items = {Function() Main.mnuMainRunTQ, Function() Main.mnuMainRunTQPVP, Function() Main.mnuMainRunIT}
        Try
            For i As Integer = 1 To 3
                ' At start-up the game folders held no game, so the items were greyed out.
                Ui.Run(Sub() items(i - 1)().Enabled = True)
                Click(items(i - 1))
                ' The launch does not wait for the game, so this polls for up to 10 seconds until
                ' line i appears. On a timeout the final assertion reports the difference.
                Dim t As Date = Now.AddSeconds(10)
                While Now < t AndAlso (Not IO.File.Exists(ran) OrElse IO.File.ReadAllLines(ran).Length < i)
                    Threading.Thread.Sleep(100)
                End While
            Next
            ' Without PvP the program passes 0 as the parameters.
            Assert.Equal({GameDir & "|Titan Quest.exe|0", GameDir & "|Titan Quest.exe|/pvp", ITGameDir & "|Tqit.exe|0"}, IO.File.ReadAllLines(ran))
        Finally
            For Each exe In games
                IO.File.Delete(exe)
            Next
            ' The items are greyed again so later tests see the start-up state.
            Ui.Run(Sub() Array.ForEach(items, Sub(item) item().Enabled = False))
        End Try
    End Sub

    <Fact>
    Public Sub TurnsTheIntroVideosOffAndOnForBothGames()
        Program.Start()
        ' Each entry pairs a game folder with the menu item that toggles its videos.
        For Each game In {New With {.Dir = GameDir, .Item = Function() Main.mnuMainDisableIntroVideos},
                          New With {.Dir = ITGameDir, .Item = Function() Main.mnuMainDisableITIntroVideo}}
            Dim videos As String = Path.Combine(game.Dir, "Videos"), off As String = Path.Combine(game.Dir, "VideosDis")
            Directory.CreateDirectory(videos)
            Dim state As Boolean()
            ' Reopening the menu recomputes the item. The result is {Enabled, Checked}.
            Dim shown = Function()
                            Ui.Run(Sub()
                                       OpenMenu(Main.mnuMain)
                                       state = {game.Item.Invoke().Enabled, game.Item.Invoke().Checked}
                                   End Sub)
                            Return state
                        End Function
            Assert.Equal({True, False}, shown())
            ' Turning the videos off renames Videos to VideosDis; turning them on renames it back.
            Click(game.Item)
            Assert.True(Directory.Exists(off) And Not Directory.Exists(videos))
            Assert.Equal({True, True}, shown())
            Click(game.Item)
            Assert.True(Directory.Exists(videos) And Not Directory.Exists(off))
            Assert.Equal({True, False}, shown())
            ' A reinstall left both folders: the disabled copy goes, then the videos are turned off.
            Directory.CreateDirectory(off)
            IO.File.WriteAllText(Path.Combine(off, "old.bik"), "")
            Dim answered = Ui.Answer(New Reply("^Duplicate Videos$"))
            Click(game.Item)
            answered.Wait()
            Assert.True(Directory.Exists(off) And Not Directory.Exists(videos) And Not IO.File.Exists(Path.Combine(off, "old.bik")))
            Directory.Delete(off)
            ' With neither folder present, the item is disabled.
            Assert.Equal({False}, shown().Take(1))
        Next
    End Sub

    <Fact>
    Public Sub ChangesTheCDKeyAndRefusesWrongLengths()
        Program.Start()
        Const key As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest"
        ' GetValue gives "" when the value is missing and Nothing when the key is missing; CStr
        ' turns Nothing into "".
        Dim cdKey = Function() CStr(Registry.GetValue(key, "CD Key", ""))
        ' Without a stored key the menu only reports an error.
        Dim answered = Ui.Answer(New Reply("^Error!$"))
        Click(Function() Main.mnuMainChangeCDKey)
        answered.Wait()
        Registry.SetValue(key, "CD Key", "aaaa-bbbb-cccc-dddd-eeee")
        Try
            ' The valid form is 24 characters. The 25- and 23-character keys are refused with a
            ' box titled TQDefilerNET, and empty text ends that try without a box. The last try is
            ' a valid key declined at the confirmation.
            answered = Ui.Answer(New Reply("^Change CD-Key$", text:="aaaa-bbbb-cccc-dddd-eeeee"), New Reply("^TQDefilerNET$"),
                                 New Reply("^Change CD-Key$", text:="aaaa-bbbb-cccc-dddd-eee"), New Reply("^TQDefilerNET$"),
                                 New Reply("^Change CD-Key$", text:=""),
                                 New Reply("^Change CD-Key$", text:="1111-2222-3333-4444-5555"), New Reply("^Confirmation$", "n"))
            For i As Integer = 1 To 4
                Click(Function() Main.mnuMainChangeCDKey)
            Next
            answered.Wait()
            ' None of the four tries changed the stored key.
            Assert.Equal("aaaa-bbbb-cccc-dddd-eeee", cdKey())
            answered = Ui.Answer(New Reply("^Change CD-Key$", text:="1111-2222-3333-4444-5555"), New Reply("^Confirmation$", "y"))
            Click(Function() Main.mnuMainChangeCDKey)
            answered.Wait()
            Assert.Equal("1111-2222-3333-4444-5555", cdKey())
        Finally
            ' DeleteValue with False does not throw when the value is already gone.
            Registry.LocalMachine.OpenSubKey("SOFTWARE\Iron Lore\Titan Quest", True).DeleteValue("CD Key", False)
        End Try
    End Sub
End Class
