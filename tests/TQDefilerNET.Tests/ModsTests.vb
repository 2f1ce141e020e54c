Imports System.Drawing
Imports System.Reflection
Imports TQDefilerNET

''' <summary>
''' Main → Mods By…: the mod boxes patch the game's files and show what CheckMods reads back,
''' Clear TQ Mods, profiles. Each test writes a fresh game folder for version 1.30 (Settings.dat).
''' </summary>
Public Class ModsTests
    ' The original 1.30 bytes at the 1-based positions CheckMods and the handlers name.
    Private Shared ReadOnly GameBytes As New Dictionary(Of Integer, String) From {
        {&H93B63, "7D"}, {&H85EBE, "D9"}, {&HDAFC5, "E8"}, {&H752CA, "74"}, {&H19747, "2B442404"},
        {&H2739D, "D8642404"}, {&H27375, "D9442404"}, {&H88E3B, "74"}, {&HB4265, "898678030000"},
        {&HB42CF, "1BC040"}, {&H387CC, "B02D1310"}, {&H38A35, "0F85AD010000"}, {&H38A70, "4C"},
        {&H38AB9, "4C"}, {&H9755B, "741283F8"}, {&H9726D, "0F95C0EB"}, {&H9707D, "32DB"},
        {&H1A55F, "74088D4D"}, {&H38B47, "0F8592000000"}, {&H7AA65, "0F84"}, {&H3C967, "0F85"}}
    ''' <summary>
    ''' All three paths lie in the shared game folder, so the constructor rewrites them before every
    ''' test.
    ''' </summary>
    Private Shared ReadOnly GameDll As String = Path.Combine(GameDir, "Game.dll")
    Private Shared ReadOnly EngineDll As String = Path.Combine(GameDir, "Engine.dll")
    Private Shared ReadOnly GameExe As String = Path.Combine(GameDir, "Titan Quest.exe")

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts from freshly written game
    ''' files.
    ''' </summary>
    Public Sub New()
        Program.Start()
        ' Each file is all zeros of the given size, with only the listed bytes set.
        WriteGame(GameDll, &H121000, GameBytes)
        WriteGame(EngineDll, &H1F000, New Dictionary(Of Integer, String) From {{&H1E434, "8B"}})
        WriteGame(GameExe, &H74000, New Dictionary(Of Integer, String) From {{&H73BDC, "74"}, {&H3CB1, "04"}})
        ' Deleting the .bak files makes the next opening of the mods window a first opening, which
        ' raises the three backup dialogs that OpenMods answers.
        For Each bak In {"Game.bak", "Engine.bak", "Titan Quest.bak"}
            File.Delete(Path.Combine(GameDir, bak))
        Next
    End Sub

    ''' <summary>
    ''' The size must reach past every listed position, e.g. &amp;H120F22, used by the chance
    ''' multiplier, lies inside &amp;H121000 bytes.
    ''' </summary>
    Private Shared Sub WriteGame(ByVal file As String, ByVal size As Integer, ByVal bytes As Dictionary(Of Integer, String))
        Dim data(size - 1) As Byte
        For Each pair As KeyValuePair(Of Integer, String) In bytes
            Patch(data, pair.Key, pair.Value)
        Next
        IO.File.WriteAllBytes(file, data)
    End Sub

    ''' <summary>
    ''' Positions are 1-based as in the table, two hex digits per byte: Patch(data, &amp;H387CC,
    ''' "B02D1310") writes indices &amp;H387CB to &amp;H387CE.
    ''' </summary>
    Private Shared Sub Patch(ByVal data() As Byte, ByVal position As Integer, ByVal hex As String)
        For i As Integer = 0 To hex.Length \ 2 - 1
            data(position - 1 + i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next
    End Sub

    ''' <summary>
    ''' Reads with the same 1-based positions and drops BitConverter's dashes, so "A0-29-17-10"
    ''' becomes "A0291710", comparable to the table strings.
    ''' </summary>
    Private Shared Function Hex(ByVal file As String, ByVal position As Integer, ByVal count As Integer) As String
        Return BitConverter.ToString(IO.File.ReadAllBytes(file), position - 1, count).Replace("-", "")
    End Function

    ''' <summary>Main → Mods By…, answering the .bak dialogs that a first opening raises.</summary>
    Private Shared Sub OpenMods(Optional ByVal backups As Integer = 3)
        ' One "File Backup" reply per .bak file the opening creates; pass 0 when the backups
        ' already exist from an earlier opening.
        Dim answered = Ui.Answer(Enumerable.Repeat(New Reply("File Backup"), backups).ToArray())
        Ui.Run(Sub() Main.mnuModsBy.PerformClick())
        answered.Wait()
    End Sub

    Private Shared Sub CloseMods()
        Ui.Run(Sub()
                   ' Closing only when the window is open lets Finally call this again after a
                   ' test has already closed it.
                   If Application.OpenForms.OfType(Of frmMods)().Any() Then Mods.mnuMainClose.PerformClick()
               End Sub)
    End Sub

    ''' <summary>A click on a mod box: the box flips, then its MouseUp handler runs.</summary>
    Private Shared Sub Click(ByVal box As CheckBox, Optional ByVal handler As String = Nothing)
        ' The box flips first because the handler reads the new Checked state; the handler is
        ' private, hence reflection, and a shared handler name can be passed for boxes without
        ' their own.
        box.Checked = Not box.Checked
        Mods.GetType().GetMethod(If(handler, box.Name & "_MouseUp"), BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Mods, {box, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
    End Sub

    <Fact>
    Public Sub ATitanQuestModRoundTripIsReadBackByCheckMods()
        OpenMods()
        Try
            ' Opening created the .bak copies of Game.dll and the executable.
            Assert.True(File.Exists(Path.Combine(GameDir, "Game.bak")) And File.Exists(Path.Combine(GameDir, "Titan Quest.bak")))
            Ui.Run(Sub()
                       Dim box As CheckBox = Mods.chkBmanFlyingBodies
                       Assert.True(box.Enabled And Not box.Checked)
                       Click(box)
                       ' Switched on, the four bytes at &H387CC differ from the table; switched
                       ' off, they are back to the table value, and the colour tells on from off.
                       Assert.Equal("A0291710", Hex(GameDll, &H387CC, 4))
                       Assert.True(box.Checked)
                       Assert.Equal(Color.Blue, box.ForeColor)
                       Click(box)
                       Assert.Equal("B02D1310", Hex(GameDll, &H387CC, 4))
                       Assert.False(box.Checked)
                       Assert.Equal(Color.Black, box.ForeColor)
                   End Sub)
        Finally
            CloseMods()
        End Try
    End Sub

    <Fact>
    Public Sub AValueModAsksForItsValueWritesItAndShowsIt()
        OpenMods()
        Try
            ' The anchored pattern matches only a dialog with exactly this title.
            Dim answered = Ui.Answer(New Reply("^Freeze Time Of Day$", text:="18"))
            Ui.Run(Sub() Click(Mods.chkMaxSoundFreezeTime))
            ' Pumped once, the closed InputBox leaves the screen.
            Ui.Run(AddressOf Application.DoEvents)
            answered.Wait()
            Ui.Run(Sub()
                       Assert.Equal("B8", Hex(EngineDll, &H1E434, 1))
                       ' The float follows the marker byte, at 0-based index &H1E434, i.e. 1-based
                       ' &H1E435.
                       Assert.Equal(18.0F, BitConverter.ToSingle(IO.File.ReadAllBytes(EngineDll), &H1E435 - 1))
                       Assert.Equal("Freeze Time Of Day <18> (v1.01 to v1.30)", Mods.chkMaxSoundFreezeTime.Text)
                       Assert.True(Mods.chkMaxSoundFreezeTime.Checked)
                   End Sub)
            ' The chance multiplier is stored as (multiplier - 1) * 50 in an Integer.
            answered = Ui.Answer(New Reply("^Unique Chance Multiplier$", text:="3"))
            Ui.Run(Sub() Click(Mods.chkRavenChanceMultiplier))
            Ui.Run(AddressOf Application.DoEvents)
            answered.Wait()
            Ui.Run(Sub()
                       ' 3 gives (3 - 1) * 50 = 100 = &H64, stored little-endian as 64 00 00 00
                       ' where the fresh file had zeros.
                       Assert.Equal("64000000", Hex(GameDll, &H120F22, 4))
                       Assert.StartsWith("Unique Chance Multiplier X3 ", Mods.chkRavenChanceMultiplier.Text)
                       ' Turned off, the marker and the Integer get their original bytes back.
                       Click(Mods.chkMaxSoundFreezeTime)
                       Click(Mods.chkRavenChanceMultiplier)
                       Assert.Equal("8B", Hex(EngineDll, &H1E434, 1))
                       Assert.Equal("00000000", Hex(GameDll, &H120F22, 4))
                       Assert.False(Mods.chkMaxSoundFreezeTime.Checked Or Mods.chkRavenChanceMultiplier.Checked)
                   End Sub)
        Finally
            CloseMods()
        End Try
    End Sub

    <Fact>
    Public Sub ClearTQModsTurnsEveryModOnBackOff()
        ' The fresh files from the constructor are kept to compare with after the clear.
        Dim original() As Byte = File.ReadAllBytes(GameDll), originalExe() As Byte = File.ReadAllBytes(GameExe)
        Dim patched As New Dictionary(Of Integer, String)(GameBytes)
        ' The table is copied and four positions are given modded bytes, one of them a position
        ' outside the table.
        patched(&HB4265) = "909090909090" : patched(&HB42CF) = "33C090" : patched(&H387CC) = "A0291710" : patched(&H120EFD) = "07"
        WriteGame(GameDll, &H121000, patched)
        WriteGame(GameExe, &H74000, New Dictionary(Of Integer, String) From {{&H73BDC, "EB"}, {&H3CB1, "00"}})
        ' The Engine.dll marker is followed by four value bytes, the way the value mod writes
        ' them.
        WriteGame(EngineDll, &H1F000, New Dictionary(Of Integer, String) From {{&H1E434, "B8000040C1"}})
        OpenMods()
        Try
            Ui.Run(Sub()
                       Dim boxes = {Mods.chkBmanPotionStacking, Mods.chkBmanFlyingBodies, Mods.chkRavenStatsPerLevel, Mods.chkSSUndoMasteryAnytime, Mods.chkSSPermanentPatchGame, Mods.chkMaxSoundFreezeTime}
                       ' CheckMods reads the modded bytes back, so each of the six boxes opens
                       ' checked.
                       Assert.All(boxes, Sub(b) Assert.True(b.Checked, b.Name))
                       Mods.mnuMainClearTQMods.PerformClick()
                       Assert.All(boxes, Sub(b) Assert.False(b.Checked, b.Name))
                       ' Clearing must give back Game.dll and the executable byte for byte, plus
                       ' the Engine.dll marker.
                       Assert.Equal(original, File.ReadAllBytes(GameDll))
                       Assert.Equal(originalExe, File.ReadAllBytes(GameExe))
                       Assert.Equal("8B", Hex(EngineDll, &H1E434, 1))
                   End Sub)
        Finally
            CloseMods()
        End Try
    End Sub

    <Fact>
    Public Sub ProfilesAreSavedAndReadBack()
        ' The profiles file lives in the current folder, so it is deleted to start empty, and
        ' again in Finally.
        File.Delete("ModProfiles.dat")
        Ui.Run(Sub() Main.TQChar.ITVersion = "1.10")
        OpenMods()
        Try
            Ui.Run(Sub()
                       Mods.tabMain.SelectedTab = Mods.TQ
                       Click(Mods.chkBmanFlyingBodies)
                   End Sub)
            ' The third name contains the '$' that separates the fields of each saved line, so it
            ' is refused with an error box and only two profiles exist.
            Dim answered = Ui.Answer(New Reply("\[TQ\] Profile Name", text:="Fly"), New Reply("\[Both\] Profile Name", text:="All"),
                                     New Reply("\[Both\] Profile Name", text:="a$b"), New Reply("Profile Name Error!"))
            Ui.Run(Sub()
                       Mods.mnuMain.PerformClick()
                       Mods.mnuMainProfilesAdd.PerformClick()
                       Mods.mnuMainProfilesAddBoth.PerformClick()
                       Mods.mnuMainProfilesAddBoth.PerformClick()
                   End Sub)
            answered.Wait()
            Ui.Run(Sub()
                       Assert.Equal({"Fly (TQ)", "All (Both)"}, Mods.mnuProfile.ComboBox.Items.Cast(Of String).ToArray())
                       ' FlyingBodies is turned off again, so later only the profile can turn it
                       ' back on.
                       Click(Mods.chkBmanFlyingBodies)
                   End Sub)
            CloseMods()
            ' Each line reads kind$name$box names, and the lines are written when the window
            ' closes.
            Assert.Equal({"TQ$Fly$chkBmanFlyingBodies", "Both$All$chkBmanFlyingBodies"}, File.ReadAllLines("ModProfiles.dat"))

            ' The .bak files already exist, so no backup dialog comes.
            OpenMods(0)
            Ui.Run(Sub()
                       Assert.Equal({"Fly (TQ)", "All (Both)"}, Mods.mnuProfile.ComboBox.Items.Cast(Of String).ToArray())
                       ' Selecting a profile turns its mods on in the game files and the others off.
                       Click(Mods.chkBmanRelicsInAll)
                       Mods.mnuProfile.ComboBox.SelectedIndex = 0
                       ' FlyingBodies' bytes are modded, while RelicsInAll's bytes are back to the
                       ' table value.
                       Assert.Equal({"A0291710", "0F95C0EB"}, {Hex(GameDll, &H387CC, 4), Hex(GameDll, &H9726D, 4)})
                       Assert.True(Mods.chkBmanFlyingBodies.Checked And Not Mods.chkBmanRelicsInAll.Checked)
                       ' The first profile removed, the other one still sets its boxes.
                       Mods.mnuMainProfilesRemove.PerformClick()
                       Assert.Equal({"All (Both)"}, Mods.mnuProfile.ComboBox.Items.Cast(Of String).ToArray())
                       Mods.mnuProfile.ComboBox.SelectedIndex = 0
                       Assert.True(Mods.chkBmanFlyingBodies.Checked)
                   End Sub)
            CloseMods()
            ' Closing writes the file again with only the remaining profile.
            Assert.Equal({"Both$All$chkBmanFlyingBodies"}, File.ReadAllLines("ModProfiles.dat"))
        Finally
            CloseMods()
            ' Puts back the shared version and removes the profiles file for the other tests.
            Ui.Run(Sub() Main.TQChar.ITVersion = "N/A")
            File.Delete("ModProfiles.dat")
        End Try
    End Sub

    <Fact>
    Public Sub AProfileSetsTheBoxesOfItsOwnGameWhenTheOtherGameHasNoTab()
        ' A single IT profile that turns on one IT box.
        File.WriteAllLines("ModProfiles.dat", {"IT$It$chkITBmanPotionStacking"})
        Ui.Run(Sub()
                   ' With no version for the first game, opening shows a "Game Version" box and
                   ' the IT tab must end up first.
                   Main.TQChar.Version = "N/A"
                   Main.TQChar.ITVersion = "1.10"
               End Sub)
        Try
            Dim answered = Ui.Answer(New Reply("^Game Version$"))
            Ui.Run(Sub() Main.mnuModsBy.PerformClick())
            answered.Wait()
            Ui.Run(Sub()
                       Assert.Equal(0, Mods.tabMain.TabPages.IndexOf(Mods.IT))
                       ' Selecting the profile checks its box even though the other game's tab is
                       ' absent.
                       Mods.mnuProfile.ComboBox.SelectedIndex = 0
                       Assert.True(Mods.chkITBmanPotionStacking.Checked)
                   End Sub)
        Finally
            CloseMods()
            Ui.Run(Sub()
                       ' Restores the versions the other tests expect.
                       Main.TQChar.Version = "1.30"
                       Main.TQChar.ITVersion = "N/A"
                   End Sub)
            File.Delete("ModProfiles.dat")
        End Try
    End Sub

    <Fact>
    Public Sub AnUnsupportedVersionLeavesTheFilesUntouched()
        OpenMods()
        ' Captured after opening, so only the clicks below can change the files.
        Dim before = {File.ReadAllBytes(GameDll), File.ReadAllBytes(GameExe)}
        Try
            ' Each of the two clicks is refused with its own "Error!" box.
            Dim answered = Ui.Answer(New Reply("Error!"), New Reply("Error!"))
            Ui.Run(Sub()
                       ' 1.15 is set only around the first click and then put back to 1.30.
                       Main.TQChar.Version = "1.15"
                       Click(Mods.chkSSUndoMasteryAnytime)
                       Main.TQChar.Version = "1.30"
                       ' No Immortal Throne version is listed at all.
                       Click(Mods.chkITSSAllBags, "chkIT_MouseUp")
                   End Sub)
            answered.Wait()
            ' Neither file changed.
            Assert.Equal(before, {File.ReadAllBytes(GameDll), File.ReadAllBytes(GameExe)})
        Finally
            Ui.Run(Sub() Main.TQChar.Version = "1.30")
            CloseMods()
        End Try
    End Sub
End Class
