Imports TQDefilerNET

''' <summary>The Character tab's buttons, as a user runs them.</summary>
Public Class ExistingCharacterTests

    ''' <summary>Opens a page of the Character tab (a tab inserted again stays hidden under Mono until another was chosen).</summary>
    Private Shared Sub Open(ByVal page As TabPage)
        ' The first tab is chosen before Character so that setting Character is a change of
        ' selection. That change is the "another was chosen" step; without it a re-inserted
        ' Character tab can stay hidden.
        Main.tabMain.SelectedIndex = 0
        Main.tabMain.SelectedTab = Main.Character
        Main.tabStats.SelectedTab = page
    End Sub

    ''' <summary>Opens the page and clicks the button (names of frmMain's controls); DoEvents takes the last dialog off the screen.</summary>
    Friend Shared Sub Press(ByVal page As String, ByVal button As String)
        Ui.Run(Sub()
                   ' Controls.Find with True also searches nested containers. Taking element 0
                   ' throws when no control has that name, so a misspelt page or button fails the
                   ' test instead of clicking nothing.
                   Open(CType(Main.Controls.Find(page, True)(0), TabPage))
                   ' PerformClick runs the Click handler on the UI thread. Any modal dialog it
                   ' opens holds this call until one of the replies set up beforehand answers it.
                   CType(Main.Controls.Find(button, True)(0), Button).PerformClick()
                   Application.DoEvents()
               End Sub)
    End Sub

    ''' <summary>A Russian dialog title as xdotool sees it: Mono puts its UTF-8 bytes into WM_NAME as Latin-1.</summary>
    Friend Shared Function Ru(ByVal title As String) As String
        ' The title is turned into UTF-8 bytes and read back as Latin-1 (code page 28591), one
        ' char per byte. For example "Я" (bytes D0 AF) becomes "Ð¯". The ^ and $ make the pattern
        ' match the whole title only; callers escape regex characters themselves, as with
        ' "Точно\?".
        Return "^" & Text.Encoding.GetEncoding(28591).GetString(Text.Encoding.UTF8.GetBytes(title)) & "$"
    End Function

    ''' <summary>Selects the loaded character again, so the Character tab shows what the file holds.</summary>
    Friend Shared Sub Reload()
        Ui.Run(Sub()
                   Dim i As Integer = Main.lstCharList.SelectedIndex
                   ' Going through -1 makes both assignments real changes. Setting the same index
                   ' again would raise no change, and the tab would keep showing the values from
                   ' the edit.
                   Main.lstCharList.SelectedIndex = -1
                   Main.lstCharList.SelectedIndex = i
               End Sub)
    End Sub

    <Fact>
    Public Sub RenamesTheCharacterFolderAndFixesTheCaravansOfAnITCharacter()
        Dim file As String = Program.Load(New CharFile With {.Name = "Olda", .IT = True})
        Dim folder As String = Path.GetDirectoryName(file)
        ' The caravan file holds the old folder's path in the Windows form. This gives the rename
        ' a stored path to rewrite, which is read back further down.
        IO.File.WriteAllBytes(Path.Combine(folder, "winsys.dxb"), Files.Caravan(Files.Win(folder) & "\winsys.dxb"))
        ' The reply is set up before Press because the click blocks on the name dialog, matched
        ' here by its Russian title.
        Dim answered = Ui.Answer(New Reply(Ru("Имя персонажа"), text:="Newa Name"))
        Press("Basic", "cmdChangeCharacterName")
        answered.Wait()
        Program.Tick()
        ' The renamed folder sits beside the old one and is named with an underscore before the
        ' new name.
        Dim renamed As String = Path.Combine(Path.GetDirectoryName(folder), "_Newa Name")
        Assert.False(Directory.Exists(folder))
        Assert.True(IO.File.Exists(Path.Combine(renamed, "player.namebak")))
        Dim data() As Byte = IO.File.ReadAllBytes(Path.Combine(renamed, "winsys.dxb"))
        ' Byte 52 holds the path's length and the path starts at byte 56. The text must equal the
        ' new folder's path plus \winsys.dxb, which shows the old path was rewritten.
        Assert.Equal(Files.Win(renamed) & "\winsys.dxb", Text.Encoding.Default.GetString(data, 56, data(52)))
        ' The label and the loaded character's file must both follow the move.
        Ui.Run(Sub() Assert.Equal({"Newa Name", Files.Win(Path.Combine(renamed, "player.chr"))}, {Main.lblName.Text, Main.TQChar.File}))
    End Sub

    <Fact>
    Public Sub RefusesANameOverFourteenLettersThenRenamesWithTheLastStepNote()
        Dim file As String = Program.Load(New CharFile With {.Name = "Tqro"})
        ' The replies come in dialog order. "Fifteen Letters" is 7 + 1 + 7 = 15 characters, one
        ' over the limit, so its error box needs its own reply. A valid name follows on the second
        ' press, then the last-step note.
        Dim answered = Ui.Answer(New Reply(Ru("Имя персонажа"), text:="Fifteen Letters"), New Reply(Ru("Ошибка имени")),
                                 New Reply(Ru("Имя персонажа"), text:="Tqro Two"), New Reply(Ru("Последний шаг!")))
        Press("Basic", "cmdChangeCharacterName")
        ' The refused name must leave the original file where it was.
        Assert.True(IO.File.Exists(file))
        Press("Basic", "cmdChangeCharacterName")
        answered.Wait()
        Program.Tick()
        ' The gold still shows 12,345, the value an unedited character shows, so the rename
        ' carries the rest of the file.
        Ui.Run(Sub() Assert.Equal({"Tqro Two", "12,345"}, {Main.lblName.Text, Main.lblGold.Text}))
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub ChangesLevelExperienceGoldAndHealthAndReadsThemBack()
        Dim file As String = Program.Load(New CharFile With {.Name = "Vals", .IT = True})
        ' The level button shows a confirmation before asking for the value, so its two replies
        ' come first. The rest follow in the order of the presses.
        Dim answered = Ui.Answer(New Reply(Ru("Изменение уровня персонажа")), New Reply(Ru("Уровень"), text:="70"),
                                 New Reply(Ru("Опыт"), text:="123456"), New Reply(Ru("Золотой"), text:="5000"),
                                 New Reply(Ru("Количество здоровья"), text:="1500.5"))
        Press("Basic", "cmdChangeLevel")
        Press("Basic", "cmdChangeExperience")
        Press("Basic", "cmdChangeGold")
        ' Health is on the Stats page; the other three buttons are on Basic.
        Press("Stats", "cmdChangeHealth")
        answered.Wait()
        ' Reload makes the labels come from the file rather than from the edit.
        Reload()
        Ui.Run(Sub()
                   ' The expected health text is built with the same format as the label, so the
                   ' test does not depend on how 1500.5 rounds.
                   Assert.Equal({"70", "123,456", "5,000", Format(1500.5F, "#,##0")}, {Main.lblLevel.Text, Main.lblExperience.Text, Main.lblGold.Text, Main.lblHealth.Text})
                   ' The stored value keeps its fraction, unlike the label.
                   Assert.Equal(1500.5F, Main.TQChar.Health)
               End Sub)
        ' Each edit leaves a backup with its own extension beside the file, and the ORIG copy is
        ' kept as well.
        Assert.All({"levelbak", "experiencebak", "goldbak", "healthbak", "ORIG"}, Sub(b) Assert.True(IO.File.Exists(Path.ChangeExtension(file, b)), b))
    End Sub

    <Fact>
    Public Sub RefusesOutOfRangeLevelGoldAndHealth()
        Dim file As String = Program.Load(New CharFile With {.Name = "Rang"})
        ' This snapshot proves byte for byte that no refused value was written.
        Dim before() As Byte = IO.File.ReadAllBytes(file)
        ' Each refused value is followed by a reply for its Максимум or Минимум error box. Level
        ' 66 is over the top, 0 is under the bottom, experience and gold cannot go negative, and
        ' health is refused at both 200000000 and -1.
        Dim answered = Ui.Answer(New Reply(Ru("Изменение уровня персонажа")), New Reply(Ru("Уровень"), text:="66"), New Reply(Ru("Максимум")),
                                 New Reply(Ru("Изменение уровня персонажа")), New Reply(Ru("Уровень"), text:="0"), New Reply(Ru("Минимум")),
                                 New Reply(Ru("Опыт"), text:="-1"), New Reply(Ru("Минимум")),
                                 New Reply(Ru("Золотой"), text:="-5"), New Reply(Ru("Минимум")),
                                 New Reply(Ru("Количество здоровья"), text:="200000000"), New Reply(Ru("Максимум")),
                                 New Reply(Ru("Количество здоровья"), text:="-1"), New Reply(Ru("Минимум")))
        Press("Basic", "cmdChangeLevel")
        Press("Basic", "cmdChangeLevel")
        Press("Basic", "cmdChangeExperience")
        Press("Basic", "cmdChangeGold")
        Press("Stats", "cmdChangeHealth")
        Press("Stats", "cmdChangeHealth")
        answered.Wait()
        Assert.Equal(before, IO.File.ReadAllBytes(file))
        ' Level 25 and gold 12,345 are the unedited character's values.
        Ui.Run(Sub() Assert.Equal({"25", "12,345"}, {Main.lblLevel.Text, Main.lblGold.Text}))
    End Sub

    <Fact>
    Public Sub LevelMeUpGrantsPointsExperienceAndMasteries()
        Program.Load(New CharFile With {.Name = "Lvup", .Level = 5, .Experience = 1000, .MasteriesAllowed = 1})
        Dim answered = Ui.Answer(New Reply("^Level Me Up$", "y"), New Reply("^Enter Level$", text:="10"))
        Press("Basic", "cmdLevelMeUp")
        answered.Wait()
        Reload()
        ' Level 10 takes 115,667 experience (GetExperience with n = 9); 5 levels give 10 stat and 15 skill points.
        Ui.Run(Sub()
                   ' Levels 5 to 10 grant 10 stat and 15 skill points, so 14 and 21 mean the file
                   ' started with 4 and 6.
                   Assert.Equal({"10", "115,667", "14", "21"}, {Main.lblLevel.Text, Main.lblExperience.Text, Main.lblStatPoints.Text, Main.lblSkillPoints.Text})
                   ' MasteriesAllowed was 1 in the file and ends at index 2, so the level up
                   ' raised the masteries available.
                   Assert.Equal(2, Main.cboMasteriesAvailable.SelectedIndex)
               End Sub)
    End Sub

    <Fact>
    Public Sub LevelMeUpRefusesTheSameALowerOrAnOverCapLevel()
        Dim file As String = Program.Load(New CharFile With {.Name = "Lvno", .Level = 20})
        Dim before() As Byte = IO.File.ReadAllBytes(file)
        ' There are three attempts: the same level 20, the lower 19, and 66, which is over the
        ' cap. Each one ends on an Error! box.
        Dim answered = Ui.Answer(New Reply("^Level Me Up$", "y"), New Reply("^Enter Level$", text:="20"), New Reply("^Error!$"),
                                 New Reply("^Level Me Up$", "y"), New Reply("^Enter Level$", text:="19"), New Reply("^Error!$"),
                                 New Reply("^Level Me Up$", "y"), New Reply("^Enter Level$", text:="66"), New Reply("^Error!$"))
        For i As Integer = 1 To 3
            Press("Basic", "cmdLevelMeUp")
        Next
        answered.Wait()
        Assert.Equal(before, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub ChangesMasteriesAvailableAndHighestDifficulty()
        Dim file As String = Program.Load(New CharFile With {.Name = "Mast"})
        ' Setting the combos' SelectedIndex runs their change handlers, which ask these questions.
        ' The masteries change asks twice.
        Dim answered = Ui.Answer(New Reply("^Change # Of Available Masteries$", "y"), New Reply("^Are You Sure\?$", "y"),
                                 New Reply("^Change Highest Difficulty$", "y"))
        Ui.Run(Sub()
                   Open(Main.Masteries)
                   Main.cboMasteriesAvailable.SelectedIndex = 1
                   ' Open is only needed to reach the Character tab; once it shows, the inner page
                   ' can be chosen directly.
                   Main.tabStats.SelectedTab = Main.DiffWPs
                   Main.cboHighestDifficulty.SelectedIndex = 2
               End Sub)
        answered.Wait()
        Reload()
        Ui.Run(Sub() Assert.Equal({1, 2}, {Main.cboMasteriesAvailable.SelectedIndex, Main.cboHighestDifficulty.SelectedIndex}))
        ' And, unlike AndAlso, runs both existence checks; either missing backup fails the test.
        Assert.True(IO.File.Exists(Path.ChangeExtension(file, "masteriesavailablebak")) And IO.File.Exists(Path.ChangeExtension(file, "difficultybak")))
    End Sub

    <Fact>
    Public Sub DeletesAndReAddsASkillWithItsPointsAndAddsLevelsInTheCalculator()
        Program.Load(New CharFile With {.Name = "Skil"})
        Dim answered = Ui.Answer(New Reply("^Delete Skill\?$", "y"), New Reply("^Add Skill Points\?$", "y"))
        Ui.Run(Sub()
                   Open(Main.SkillsList)
                   ' Clearing first makes the calculator start from 0.
                   Main.cmdClrCalculator.PerformClick()
                   Main.lstSkills.SelectedIndex = 0
                   Main.cmdAddCalculator.PerformClick()
                   Main.lstSkills.SelectedIndex = 1
                   Main.cmdAddCalculator.PerformClick()
                   ' Skill 1 is BattleRage at level 5, so skill 0 contributes 16 of the 21.
                   Assert.Equal("21", Main.lblCalculator.Text)
                   Main.cmdClrCalculator.PerformClick()
                   Assert.Equal("0", Main.lblCalculator.Text)
                   Assert.Equal({"Records\Skills\Warfare\BattleRage.dbr", "5", "Delete Skill"}, {Main.lblSkillRecord.Text, Main.lblSkillLevel.Text, Main.cmdDeleteSkill.Text})
                   Main.cmdDeleteSkill.PerformClick()
               End Sub)
        answered.Wait()
        Reload()
        answered = Ui.Answer(New Reply("^Subtract Skill Points\?$", "y"))
        Ui.Run(Sub()
                   ' The deleted skill's 5 levels came back as points: 11.
                   Assert.Equal("11", Main.lblSkillPoints.Text)
                   Open(Main.SkillsList)
                   Main.lstSkills.SelectedIndex = 1
                   ' A deleted skill's record shows "0dbr" in place of ".dbr". The button turns
                   ' into Re-Add, and the level button is hidden.
                   Assert.Equal({"Records\Skills\Warfare\BattleRage0dbr", "Re-Add Skill"}, {Main.lblSkillRecord.Text, Main.cmdDeleteSkill.Text})
                   Assert.False(Main.cmdChangeSkillLevel.Visible)
                   Main.cmdDeleteSkill.PerformClick()
               End Sub)
        answered.Wait()
        Reload()
        Ui.Run(Sub()
                   ' Re-adding took the 5 points back: 11 - 5 = 6.
                   Assert.Equal("6", Main.lblSkillPoints.Text)
                   Main.lstSkills.SelectedIndex = 1
                   Assert.Equal("Records\Skills\Warfare\BattleRage.dbr", Main.lblSkillRecord.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReAddsAMasteryWithItsTreeAndKeepsThePointsAtZero()
        ' Records ending in "0dbr" are deleted skills. Here the Warfare mastery and BattleRage are
        ' deleted, the Defensive mastery is kept, and Rebuke is deleted.
        Program.Load(New CharFile With {.Name = "Tree", .SkillPoints = 4,
            .Skills = {"Records\Skills\Warfare\WarfareMastery0dbr", "Records\Skills\Warfare\BattleRage0dbr", "Records\Skills\Defensive\DefensiveMastery.dbr", "Records\Skills\Defensive\Rebuke0dbr"}})
        ' Re-adding a mastery first asks about its tree, then about subtracting points.
        Dim answered = Ui.Answer(New Reply("^Re-Add Associated Skills\?$", "y"), New Reply("^Subtract Skill Points\?$", "y"))
        Ui.Run(Sub()
                   Open(Main.SkillsList)
                   Main.lstSkills.SelectedIndex = 0
                   Main.cmdDeleteSkill.PerformClick()
               End Sub)
        answered.Wait()
        Reload()
        Ui.Run(Sub()
                   ' The 4 points end at 0 after the mastery and its tree come back.
                   Assert.Equal("0", Main.lblSkillPoints.Text)
                   Assert.Equal("Warfare", Main.lblMasteryOne.Text)
                   Main.lstSkills.SelectedIndex = 1
                   ' BattleRage, in the Warfare tree, was re-added with its mastery.
                   Assert.Equal("Records\Skills\Warfare\BattleRage.dbr", Main.lblSkillRecord.Text)
                   Main.lstSkills.SelectedIndex = 3
                   ' Rebuke, in the Defensive tree, stays deleted: only the re-added mastery's
                   ' tree comes back.
                   Assert.Equal("Records\Skills\Defensive\Rebuke0dbr", Main.lblSkillRecord.Text)
               End Sub)
    End Sub

End Class
