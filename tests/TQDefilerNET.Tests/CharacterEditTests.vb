Imports TQDefilerNET

''' <summary>
''' The Character tab's edit buttons and options, run as a user runs them on a generated
''' character; each result is read back from the file and from the tab after a reload.
''' </summary>
Public Class CharacterEditTests
    ''' <summary>
    ''' Every dialog text below passes through Ru before it becomes a Reply.
    ''' </summary>
    Private Shared ReadOnly Ru As Func(Of String, String) = AddressOf ExistingCharacterTests.Ru

    ''' <summary>Clicks the button on its Character page, answering the dialogs as they show.</summary>
    Private Shared Sub Click(ByVal page As String, ByVal button As String, ByVal ParamArray replies() As Reply)
        ' The answering is set up before the press, so the replies are waiting when the first
        ' dialog opens. Wait holds the test until that answering has finished.
        Dim answered = Ui.Answer(replies)
        ExistingCharacterTests.Press(page, button)
        answered.Wait()
    End Sub

    ''' <summary>Selects the character in the list again, which reloads it from the file.</summary>
    Private Shared Sub Reload(ByVal file As String)
        Program.Tick()
        Ui.Run(Sub()
                   ' The index found in lstCharFiles is used to select in lstCharList, which
                   ' relies on the two lists keeping their entries in the same order.
                   Dim i As Integer = Main.lstCharFiles.Items.IndexOf(Files.Win(file))
                   Assert.True(i >= 0, "The character is not listed: " & file)
                   ' SelectedIndexChanged fires only when the index changes. Clearing the
                   ' selection first makes selecting the same entry again reload the file.
                   Main.lstCharList.SelectedIndex = -1
                   Main.lstCharList.SelectedIndex = i
               End Sub)
    End Sub

    Private Shared Function SingleAt(ByVal data() As Byte, ByVal loc As Integer) As Single
        ' Loc positions are 1-based, hence the -1.
        Return BitConverter.ToSingle(data, loc - 1)
    End Function

    Private Shared Function IntAt(ByVal data() As Byte, ByVal loc As Integer) As Integer
        Return BitConverter.ToInt32(data, loc - 1)
    End Function

    <Fact>
    Public Sub ChangesTheFiveStats()
        Dim c As New CharFile With {.Name = "Stats"}
        ' Program.Load returns the path of the player.chr it loaded.
        Dim file As String = Program.Load(c)
        Click("Stats", "cmdChangeStrength", New Reply(Ru("Количество силы"), text:="200"))
        Click("Stats", "cmdChangeDexterity", New Reply(Ru("Количество ловкости"), text:="210"))
        Click("Stats", "cmdChangeIntelligence", New Reply(Ru("Количество интеллекта"), text:="220"))
        Click("Stats", "cmdChangeEnergy", New Reply(Ru("Количество энергии"), text:="230"))
        Click("Stats", "cmdChangeHealth", New Reply(Ru("Количество здоровья"), text:="900"))
        ' The clicks set Energy before Health, but both arrays list Health before Energy, matching
        ' the field names read at the next check.
        Ui.Run(Sub() Assert.Equal({"200", "210", "220", "900", "230"}, {Main.lblStrength.Text, Main.lblDexterity.Text, Main.lblIntelligence.Text, Main.lblHealth.Text, Main.lblEnergy.Text}))
        Reload(file)
        Dim data() As Byte = IO.File.ReadAllBytes(file)
        ' Each stat is read back as a Single at the position that CharFile recorded.
        Assert.Equal({200.0F, 210.0F, 220.0F, 900.0F, 230.0F}, {"Strength", "Dexterity", "Intelligence", "Health", "Energy"}.Select(Function(f) SingleAt(data, c.Loc(f))).ToArray())
        Ui.Run(Sub()
                   Assert.Equal({"200", "210", "220", "900", "230"}, {Main.lblStrength.Text, Main.lblDexterity.Text, Main.lblIntelligence.Text, Main.lblHealth.Text, Main.lblEnergy.Text})
                   Assert.Equal(Files.Win(file), Main.TQChar.File)
               End Sub)
        ' A successful stat change leaves a backup beside player.chr with the extension
        ' strengthbak.
        Assert.True(IO.File.Exists(Path.ChangeExtension(file, "strengthbak")))
    End Sub

    <Fact>
    Public Sub RefusesAStatOutOfRangeAndWritesNothing()
        Dim c As New CharFile With {.Name = "Refuse"}
        Dim file As String = Program.Load(c)
        Dim before() As Byte = IO.File.ReadAllBytes(file)
        ' 200000000 draws the maximum warning and -5 the minimum warning. Neither value may touch
        ' the file.
        Click("Stats", "cmdChangeDexterity", New Reply(Ru("Количество ловкости"), text:="200000000"), New Reply(Ru("Максимум")))
        Click("Stats", "cmdChangeDexterity", New Reply(Ru("Количество ловкости"), text:="-5"), New Reply(Ru("Минимум")))
        ' Byte-for-byte equality shows that neither refusal wrote anything.
        Assert.Equal(before, IO.File.ReadAllBytes(file))
        Assert.False(IO.File.Exists(Path.ChangeExtension(file, "dexteritybak")))
        ' 120 is CharFile's default Dexterity, so the label kept its loaded value.
        Ui.Run(Sub() Assert.Equal("120", Main.lblDexterity.Text))
    End Sub

    <Fact>
    Public Sub ChangesPointsAndSkillLevelAndTheOldButtonsStillWork()
        Dim c As New CharFile With {.Name = "Points"}
        Dim file As String = Program.Load(c)
        Click("Stats", "cmdChangeStatPoints", New Reply(Ru("Очки характеристик"), text:="10"))
        Click("Masteries", "cmdChangeSkillPoints", New Reply(Ru("Очки навыков"), text:="20"))
        Click("Masteries", "cmdChangeReclamationPoints", New Reply(Ru("Очки возврата"), text:="7"))
        ' Index 1 is BattleRage, which starts at level 5.
        Ui.Run(Sub() Main.lstSkills.SelectedIndex = 1)
        Click("SkillsList", "cmdChangeSkillLevel", New Reply("Skill Level", text:="9"))
        Ui.Run(Sub() Assert.Equal({"10", "20", "7", "9"}, {Main.lblStatPoints.Text, Main.lblSkillPoints.Text, Main.lblReclamationPoints.Text, Main.lblSkillLevel.Text}))
        ' Level Me Up (25 to 30) adds to the points just set: 2 stat and 3 skill points a level.
        Click("Basic", "cmdLevelMeUp", New Reply("^Level Me Up$", "y"), New Reply("Enter Level", text:="30"))
        Reload(file)
        Dim data() As Byte = IO.File.ReadAllBytes(file)
        ' Five levels from 25 to 30 add 2 × 5 to the 10 stat points and 3 × 5 to the 20 skill
        ' points, giving 20 and 35.
        Assert.Equal({20, 35, 30}, {IntAt(data, c.Loc("ModifierPoints")), IntAt(data, c.Loc("SkillPoints")), IntAt(data, c.Loc("Level"))})
        Assert.Equal(7, data(c.Loc("ReclamationPointsUsed") - 1))
        ' The level byte sits at the record position + path length + 18. With BattleRage's
        ' 37-character path that is Skill1 + 55, minus 1 for the array.
        Assert.Equal(9, data(c.Loc("Skill1") + c.Skills(1).Length + 18 - 1))
        Ui.Run(Sub()
                   Assert.Equal({"20", "35", "7", "30"}, {Main.lblStatPoints.Text, Main.lblSkillPoints.Text, Main.lblReclamationPoints.Text, Main.lblLevel.Text})
                   Main.lstSkills.SelectedIndex = 1
                   Assert.Equal("9", Main.lblSkillLevel.Text)
               End Sub)

        ' The existing level, experience, gold and name buttons on the same file.
        Click("Basic", "cmdChangeLevel", New Reply(Ru("Изменение уровня персонажа")), New Reply(Ru("Уровень"), text:="31"))
        Click("Basic", "cmdChangeExperience", New Reply(Ru("Опыт"), text:="400000"))
        Click("Basic", "cmdChangeGold", New Reply(Ru("Золотой"), text:="777"))
        Click("Basic", "cmdChangeCharacterName", New Reply(Ru("Имя персонажа"), text:="Pointy"), New Reply(Ru("Последний шаг!")))
        ' Renaming moves the character into a new _Pointy folder beside the old one, so it is
        ' reloaded from there.
        Dim renamed As String = Path.Combine(Path.GetDirectoryName(Path.GetDirectoryName(file)), "_Pointy", "player.chr")
        Reload(renamed)
        Ui.Run(Sub()
                   Assert.Equal({"Pointy", "31", Format(400000, "#,##0"), "777", "20", "35", "7"}, {Main.lblName.Text, Main.lblLevel.Text, Main.lblExperience.Text, Main.lblGold.Text, Main.lblStatPoints.Text, Main.lblSkillPoints.Text, Main.lblReclamationPoints.Text})
                   ' Strength still shows the default 150, so the edits left the other fields
                   ' alone.
                   Assert.Equal("150", Main.lblStrength.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResetsDamageDealtAndMasteryTwoBothWays()
        Dim c As New CharFile With {.Name = "Reset"}
        Dim file As String = Program.Load(c)
        Click("DeathsKills", "cmdResetDamageDealt", New Reply("Reset Damage Dealt", "y"))
        Ui.Run(Sub() Assert.Equal("0", Main.lblGreatestDamage.Text))
        ' Remove the mastery's skills and refund them: 6 + 8 + 3 skill points.
        Click("Masteries", "cmdResetMasteryTwo", New Reply("Reset Mastery", "y"), New Reply("^IMPORTANT!$", "y"), New Reply("Skill Points Added"))
        Reload(file)
        Dim data() As Byte = IO.File.ReadAllBytes(file)
        Assert.Equal(0.0F, SingleAt(data, c.Loc("GreatestDamageDealt")))
        ' The Defensive mastery's levels 8 and 3 are refunded onto the 6 points already held: 6 +
        ' 8 + 3 = 17.
        Assert.Equal(17, IntAt(data, c.Loc("SkillPoints")))
        ' The name starts at Loc + 4 (1-based), so this reads the last four characters of the
        ' Rebuke record's path. After removal they read "0dbr".
        Assert.Equal("0dbr", Text.Encoding.ASCII.GetString(data, c.Loc("Skill3") + 3 + c.Skills(3).Length - 4, 4))
        Ui.Run(Sub()
                   Assert.Equal({"0", "17", "Warfare", "Defensive <Disabled>"}, {Main.lblGreatestDamage.Text, Main.lblSkillPoints.Text, Main.lblMasteryOne.Text, Main.lblMasteryTwo.Text})
                   ' With the mastery gone, its reset button is hidden.
                   Assert.False(Main.cmdResetMasteryTwo.Visible)
               End Sub)

        ' Only hide the mastery, refunding its own level: 6 + 8; its other skill stays.
        Dim d As New CharFile With {.Name = "Hide"}
        Dim other As String = Program.Load(d)
        ' Answering "n" to the IMPORTANT prompt takes the hide-only branch instead of removal.
        Click("Masteries", "cmdResetMasteryTwo", New Reply("Reset Mastery", "y"), New Reply("^IMPORTANT!$", "n"), New Reply("^TQDefilerNET$", "y"))
        Reload(other)
        data = IO.File.ReadAllBytes(other)
        ' Only the mastery's own level is refunded: 6 + 8 = 14. At 567 the Rebuke record still
        ' ends in ".dbr".
        Assert.Equal(14, IntAt(data, d.Loc("SkillPoints")))
        Assert.Equal(".dbr", Text.Encoding.ASCII.GetString(data, d.Loc("Skill3") + 3 + d.Skills(3).Length - 4, 4))
        Ui.Run(Sub() Assert.Equal({"14", "Defensive <Disabled>"}, {Main.lblSkillPoints.Text, Main.lblMasteryTwo.Text}))
    End Sub

    <Fact>
    Public Sub RebirthFountainShowsEachDifficultyAndSetsTheChosenOne()
        Dim c As New CharFile With {.Name = "Fount"}
        ' The legendary fountain is a custom map's, which the list lacks: the blank entry shows.
        c.StartingPoints(2) = "1:2:3:4:5:6:7:8:9:10:11:12:13:14:15:16"
        Dim file As String = Program.Load(c)
        Dim giza As Integer
        Ui.Run(Sub()
                   Main.tabMain.SelectedTab = Main.Character
                   Main.tabStats.SelectedTab = Main.Rebirth
                   ' Each difficulty option shows its own name and location. Normal maps to index
                   ' 1 and Epic to 2, while the unlisted Legendary id lands on entry 0.
                   For Each opt In {Main.optRFNormal, Main.optRFEpic, Main.optRFLegendary}
                       opt.Checked = True
                       Assert.Equal(opt.Text, Main.lblSLDifficulty.Text)
                       Assert.Equal({1, 2, 0}(Array.IndexOf({Main.optRFNormal, Main.optRFEpic, Main.optRFLegendary}, opt)), Main.cboStartingLocation.SelectedIndex)
                   Next
                   Main.optRFEpic.Checked = True
                   giza = Main.cboStartingLocation.FindStringExact("Giza Plateau")
                   Main.cboStartingLocation.SelectedIndex = giza
               End Sub)
        ' Setting the fountain passes through four dialogs, each answered in turn.
        Click("Rebirth", "cmdSetRF", New Reply("Are You Sure", "y"), New Reply("^Continue\?$", "y"), New Reply("Last Step"), New Reply("FINAL STEP"))
        Reload(file)
        Dim id As String = Nothing
        Ui.Run(Sub()
                   id = Main.TQChar.GetRebirthID(CShort(giza))
                   ' After the reload the tab is back on Normal at index 1. Epic has to be chosen
                   ' again to see Giza Plateau.
                   Assert.Equal("Normal", Main.lblSLDifficulty.Text)
                   Assert.Equal(1, Main.cboStartingLocation.SelectedIndex)
                   Main.optRFEpic.Checked = True
                   Assert.Equal("Giza Plateau", Main.cboStartingLocation.Text)
               End Sub)
        Dim data() As Byte = IO.File.ReadAllBytes(file)
        ' The Epic block now holds the id of the chosen location. At 602 the Normal block stays as
        ' built.
        Assert.Equal(id, String.Join(":", data.Skip(c.Loc("StartingPoint1") - 1).Take(16)))
        Assert.Equal(c.StartingPoints(0), String.Join(":", data.Skip(c.Loc("StartingPoint0") - 1).Take(16)))
    End Sub

    <Fact>
    Public Sub SavesTheWaypointsTickedInEachDifficulty()
        Dim c As New CharFile With {.Name = "Ways", .IT = True, .Waypoints = {New Integer() {0, 1, 23}, New Integer() {3}, New Integer() {}}}
        Dim file As String = Program.Load(c)
        ' The city and region handlers run on MouseUp and are private. Setting Checked alone does
        ' not call them, so the tests invoke them by reflection.
        Dim cityUp = GetType(frmMain).GetMethod("colCityMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim regionUp = GetType(frmMain).GetMethod("chkCheckAll_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Ui.Run(Sub()
                   ' Normal: city 1 removed, city 2 added.
                   Main.optWPsNormal.Checked = True
                   Main.chkCity1.Checked = False : cityUp.Invoke(Main, {Main.chkCity1, mouse})
                   Main.chkCity2.Checked = True : cityUp.Invoke(Main, {Main.chkCity2, mouse})
                   ' Epic: all of Egypt added, then city 3 removed.
                   Main.optWPsEpic.Checked = True
                   Main.chkCheckAllEgypt.Checked = True : regionUp.Invoke(Main, {Main.chkCheckAllEgypt, EventArgs.Empty})
                   Main.chkCity3.Checked = False : cityUp.Invoke(Main, {Main.chkCity3, mouse})
                   ' Legendary: Hades ticked and unticked, then city 29 added.
                   Main.optWPsLegendary.Checked = True
                   ' Ticking and then unticking Hades leaves Legendary with none of its cities
                   ' before city 29 is added.
                   Main.chkCheckAllHades.Checked = True : regionUp.Invoke(Main, {Main.chkCheckAllHades, EventArgs.Empty})
                   Main.chkCheckAllHades.Checked = False : regionUp.Invoke(Main, {Main.chkCheckAllHades, EventArgs.Empty})
                   Main.chkCity29.Checked = True : cityUp.Invoke(Main, {Main.chkCity29, mouse})
               End Sub)
        Click("DiffWPs", "cmdSaveWPData", New Reply("Save Waypoints", "y"))
        Reload(file)

        ' The file is the same character with the new waypoint blocks, and nothing else changed.
        Dim expected As New CharFile With {.Name = "Ways", .IT = True, .CityTags = c.CityTags, .Waypoints = {New Integer() {0, 2, 23}, New Integer() {7, 8, 9, 10, 11, 12, 13}, New Integer() {29}}}
        ' Build is deterministic, so whole-file equality also checks every field after the
        ' waypoints. Those fields shift as the Epic block grows from 1 to 7 entries.
        Assert.Equal(expected.Build(), IO.File.ReadAllBytes(file))
        ' A backup with the extension wpbak is left beside the file.
        Assert.True(IO.File.Exists(Path.ChangeExtension(file, "wpbak")))
        Ui.Run(Sub()
                   Assert.Equal({"Норма (3)", "Эпос (7)", "Легенда (1)"}, {Main.optWPsNormal.Text, Main.optWPsEpic.Text, Main.optWPsLegendary.Text})
                   Assert.True(Main.chkCity0.Checked And Main.chkCity2.Checked And Main.chkCity23.Checked And Not Main.chkCity1.Checked)
                   ' Short indexes match GetWaypoint's signature. Every city from 0 to 29 in every
                   ' difficulty must agree with the expected sets.
                   For d As Short = 0 To 2
                       For city As Short = 0 To 29
                           Assert.Equal(expected.Waypoints(d).Contains(city), Main.TQChar.GetWaypoint(d, city))
                       Next
                   Next
                   ' Gold lies after the grown waypoint blocks. The correct value shows that the
                   ' reload found its shifted position.
                   Assert.Equal(Format(c.Gold, "#,##0"), Main.lblGold.Text)
               End Sub)
    End Sub
End Class
