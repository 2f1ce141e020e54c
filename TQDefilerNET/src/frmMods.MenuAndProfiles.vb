' Shows a fixed information box for each mod label, restores game files from their .bak copies,
' and manages mod profiles for the TQ and IT tab pages. A profile is one string kept in
' strModProfiles: the tab name, the profile name, then the Name of each checked mod box, joined by
' '$', for example "TQ$Run$chkA$chkB". Adding and removing profiles only edit that array and then
' call RefreshProfiles. RefreshProfiles compacts the array and rebuilds the mnuProfile combo, so
' that each combo index equals the array index that the remove and select handlers use. Selecting
' a profile resets the check boxes on the pages its prefix names, and passes each box whose state
' changed to ModMouseUp.
Partial Public Class frmMods
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each label click handler only shows a message box and changes no state. The text before the
    ''' line break says whether the mod changes a DLL, the executable or both, and the text after it
    ''' describes the effect.
    ''' </summary>
    Private Sub lblITBmanRelicsAreRelative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRelicsAreRelative.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to combine relics/charms of any type to complete a relic.  This can be used to help clean up unused or useless relics/charms and complete some good ones that you can use.  The relic/charm you pick up will be converted into the relic/charm you combine it with.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanRelicsInAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRelicsInAll.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to place relics/charms into any item type (except artifacts).", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanRockinCriticals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRockinCriticals.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Causes the screen to shake when you get critical hits on enemies.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanNoArtifactIngredients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanNoArtifactIngredients.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to create artifacts without having the required reagents.  It is recommended that you save your character before and after attempting to create the artifact, as this mod is known to cause crashes sometimes.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanRemoveBrokenItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRemoveBrokenItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Removes the broken (grey) items from both chests and monsters.  This will make the monsters tougher as they will be wearing items of higher quality than normal.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanRemoveCommonItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRemoveCommonItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Removes the broken (grey) and common (white) items from both chests and monsters.  This will make the monsters tougher as they will be wearing items of higher quality than normal.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanRemoveUncommonItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanRemoveUncommonItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Removes the uncommon (yellow) items from both chests and monsters.  This will make the monsters tougher as they will be wearing items of higher quality than normal.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanUniqueChanceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanUniqueChanceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the already existing chance of a unique item being created by the entered value on a monster.  This will make the monsters in the game notably more difficult.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' This mod and the two other "Executable" entries below are the only ones that name the
    ''' executable, not a DLL, as the file they change.
    ''' </summary>
    Private Sub lblITBmanShowItemsToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanShowItemsToggle.Click
        MsgBox("Mod Type: Executable" & vbNewLine & "Description: Turns the in-game 'Show Items' or 'Filter Key' into a toggle.  Simply press it once to always display items, or once to turn it off rather than holding it down.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITBmanShowPetDamage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanShowPetDamage.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: When 'Show Criticals' is checked within the game and both this mod and Quill's 'Show All Damage' mod are active, all pet damage will be shown.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' The lblIT handlers give, for the IT page, the same text as the handlers of the same mod name
    ''' without IT further down. If one of these texts is changed, its twin keeps the old wording
    ''' unless it is edited too.
    ''' </summary>
    Private Sub lblITRavenExperienceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITRavenExperienceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the amount of experience you get from killing monsters and completing quests.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITRavenStatsPerLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITRavenStatsPerLevel.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Changes the # of stat points you gain per level up.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITRavenSkillsPerLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITRavenSkillsPerLevel.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Changes the # of skill points you gain per level up.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITRavenChanceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITRavenChanceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the already existing chance of a unique item being created by the entered value from a chest or monster orb.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITRavenChestItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITRavenChestItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Increases the # of items that are generated in a chest by the entered value.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITMaxSoundFreezeTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITMaxSoundFreezeTime.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Freezes the time of day to the entered value.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITNoGoldDrops_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITNoGoldDrops.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Stops gold from dropping.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' The text refers to a 'Patch Game' action by name, but the handler only shows this message
    ''' and starts nothing.
    ''' </summary>
    Private Sub lblSSPermanentPatchGame_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSPermanentPatchGame.Click
        MsgBox("Mod Type: Executable" & vbNewLine & "Description: A file patch version of the 'Patch Game' memory hack, this makes your game permanently patched so you never have to use TQ Vault Monitor or 'Patch Game' after making changes to your characters.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSUndoMasteryAnytime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSUndoMasteryAnytime.Click
        MsgBox("Mod Type: Executable" & vbNewLine & "Description: Makes the 'Undo Mastery Selection' button always available to use on the skills screen in the game.  This allows you to pick a new mastery at any time you wish, remember to buyback your skills first otherwise they will still be available even after picking a new mastery.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSDisableZeusSpeech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSDisableZeusSpeech.Click
        MsgBox("Тип мода: DLL" & vbNewLine & "Описание: Отключает речь, которую произносит Зевс после победы на Тифоном.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSMoneyNeverGoesDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSMoneyNeverGoesDown.Click
        MsgBox("Тип мода: DLL" & vbNewLine & "Описание: Эта функция позволит сохранить ваши деньги, вне зависимости от того, что вы покупаете.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSUnlimitedHealthPlayerMonsters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSUnlimitedHealthPlayerMonsters.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Makes you and monsters invincible.  A player-only version is planned for a later release.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSUnlimitedEnergyPlayerMonsters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSUnlimitedEnergyPlayerMonsters.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Makes you and monsters never run out of energy.  A player-only version is planned for a later release.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSRemoveSkillCooldown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSRemoveSkillCooldown.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Remove the cooldown for your skills.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSRemoveDeathPenalty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSRemoveDeathPenalty.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Remove experience penalty you receive from dying.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblSSIgnoreItemRequirements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSIgnoreItemRequirements.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Forces the game to ignore item requirements when checking if something can be worn by you.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' This is the only entry whose type names both the executable and a DLL.
    ''' </summary>
    Private Sub lblSSAllowDecreaseMastery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSSAllowDecreaseMastery.Click
        MsgBox("Mod Type: Executable & DLL" & vbNewLine & "Description: Allows you to buyback skills from your mastery.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' The lblBman and lblRaven handlers serve the TQ page's labels. Several of them repeat the
    ''' wording of the lblITBman and lblITRaven handlers above, character for character.
    ''' </summary>
    Private Sub lblBmanPotionStacking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanPotionStacking.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to stack your potions infinitely in one stack for each potion type.  Note that existing stacks must be dropped and picked up again to restack them.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanRelicsInUniques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanRelicsInUniques.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to place relics/charms in epic (blue) and legendary (purple) items.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanShowDamage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanShowDamage.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: When 'Show Criticals' is checked within the game and this mod is active, all damage will be shown whether it was a critical hit or not.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanFlyingBodies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanFlyingBodies.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Makes guys fly when you hit them!", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanRelicsAreRelative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanRelicsAreRelative.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to combine relics/charms of any item to complete a relic.  This can be used to help clean up unused or useless relics/charms and complete some good ones that you can use.  The relic/charm you pick up will be converted into the relic/charm you combine it with.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanRelicsInAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanRelicsInAll.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Allows you to place relics/charms into any item type.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanRockinCriticals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanRockinCriticals.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Causes the screen to shake when you get critical hits on enemies.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanRemoveBrokenItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanRemoveBrokenItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Removes the broken (grey) items from both chests and monsters.  This will make the monsters tougher as they will be wearing items of higher quality than normal.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanShowPetDamage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanShowPetDamage.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: When 'Show Criticals' is checked within the game and both this mod and Quill's 'Show All Damage' mod are active, all pet damage will be shown.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblBmanUniqueChanceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBmanUniqueChanceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the already existing chance of a unique item being created by the entered value on a monster.  This will make the monsters in the game notably more difficult.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblRavenExperienceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRavenExperienceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the amount of experience you get from killing monsters and completing quests.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblRavenStatsPerLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRavenStatsPerLevel.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Changes the # of stat points you gain per level up.", MsgBoxStyle.Information, "Mod Information")
    End Sub
    Private Sub lblRavenSkillsPerLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRavenSkillsPerLevel.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Changes the # of skill points you gain per level up.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblRavenChanceMultiplier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRavenChanceMultiplier.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Multiplies the already existing chance of a unique item being created by the entered value from a chest or monster orb.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblRavenChestItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRavenChestItems.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Increases the # of items that are generated in a chest by the entered value.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblMaxSoundFreezeTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMaxSoundFreezeTime.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Freezes the time of day to the entered value.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblNoGoldDrops_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNoGoldDrops.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Stops gold from dropping.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' Works through seven fixed backup names, four in frmMain.strGameDir and three in
    ''' frmMain.strITGameDir. For each .bak file that exists, it deletes the live file and copies
    ''' the backup over it. The .bak file is never deleted, so the same restore can be run again
    ''' later.
    ''' </summary>
    Private Sub mnuMainRestoreFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainRestoreFiles.Click
        ' Starts at 0 and rises by one only after a delete and a copy have both finished, so it
        ' counts whole restores.
        Dim intFilesRestored As Integer
        ' Any run-time error jumps to ErrHandler, and the remaining files are then skipped. Files
        ' already restored stay restored, and the success message is not shown.
        On Error GoTo ErrHandler
        If Exists(frmMain.strGameDir & "\Game.bak") = True Then
            ' Kill raises an error when the live file is absent. So a .bak with no matching live
            ' file ends the whole run in the error handler, not just this one file.
            Kill(frmMain.strGameDir & "\Game.dll")
            FileCopy(frmMain.strGameDir & "\Game.bak", frmMain.strGameDir & "\Game.dll")
            intFilesRestored += 1
        End If
        If Exists(frmMain.strGameDir & "\Engine.bak") = True Then
            Kill(frmMain.strGameDir & "\Engine.dll")
            FileCopy(frmMain.strGameDir & "\Engine.bak", frmMain.strGameDir & "\Engine.dll")
            intFilesRestored += 1
        End If
        If Exists(frmMain.strGameDir & "\Titan Quest.bak") = True Then
            Kill(frmMain.strGameDir & "\Titan Quest.exe")
            FileCopy(frmMain.strGameDir & "\Titan Quest.bak", frmMain.strGameDir & "\Titan Quest.exe")
            intFilesRestored += 1
        End If
        If Exists(frmMain.strGameDir & "\Titan QuestD.bak") = True Then
            Kill(frmMain.strGameDir & "\Titan QuestD.exe")
            FileCopy(frmMain.strGameDir & "\Titan QuestD.bak", frmMain.strGameDir & "\Titan QuestD.exe")
            intFilesRestored += 1
        End If
        ' The same three steps are repeated for the second game directory, whose executable backup
        ' has a different name.
        If Exists(frmMain.strITGameDir & "\Game.bak") = True Then
            Kill(frmMain.strITGameDir & "\Game.dll")
            FileCopy(frmMain.strITGameDir & "\Game.bak", frmMain.strITGameDir & "\Game.dll")
            intFilesRestored += 1
        End If
        If Exists(frmMain.strITGameDir & "\Engine.bak") = True Then
            Kill(frmMain.strITGameDir & "\Engine.dll")
            FileCopy(frmMain.strITGameDir & "\Engine.bak", frmMain.strITGameDir & "\Engine.dll")
            intFilesRestored += 1
        End If
        If Exists(frmMain.strITGameDir & "\Tqit.bak") = True Then
            Kill(frmMain.strITGameDir & "\Tqit.exe")
            FileCopy(frmMain.strITGameDir & "\Tqit.bak", frmMain.strITGameDir & "\Tqit.exe")
            intFilesRestored += 1
        End If
        ' The count can be 0 when no backup exists, for example "0 files successfully restored!".
        ' The message still reports success then.
        MsgBox(intFilesRestored & " files successfully restored!", MsgBoxStyle.Information, "Success!")
        ' Both the normal path and the error path call the refresh timer's handler directly, so
        ' the form reflects the files as they now are.
        tmrRefresh_Tick(Me, e)
        Exit Sub
ErrHandler:
        ' The last argument tells ErrorEvent which action failed; the other three come straight
        ' from the Err object.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Restore Game Files)")
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The restore form is shown and this form is only hidden, not closed. Coming back to this form
    ''' is left to frmRestore.
    ''' </summary>
    Private Sub mnuMainRestoreAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainRestoreAdvanced.Click
        frmRestore.Show()
        frmRestore.Focus()
        Me.Visible = False
    End Sub

    Private Sub mnuMainClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainClose.Click
        ' Routes the menu item through the Close button's handler, so both give the same close
        ' behaviour.
        cmdClose.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs each time the top menu is opened, so its items reflect the tabs present at that moment.
    ''' A page taken off tabMain gives -1 from IndexOf.
    ''' </summary>
    Private Sub mnuMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMain.Click
        ' The caption uses the selected tab's Tag, while the Add handler decides by the tab's
        ' Name, so the two can show different text.
        mnuMainProfilesAdd.Text = "Add (" & tabMain.SelectedTab.Tag & ")"
        If tabMain.TabPages.IndexOf(TQ) = -1 Then
            mnuMainClearTQMods.Enabled = False
        Else
            mnuMainClearTQMods.Enabled = True
        End If
        If tabMain.TabPages.IndexOf(IT) = -1 Then
            mnuMainClearITMods.Enabled = False
        Else
            mnuMainClearITMods.Enabled = True
        End If
        ' "Add Both" needs both pages on the tab control. If either one is missing, it is
        ' disabled.
        If tabMain.TabPages.IndexOf(TQ) = -1 Or tabMain.TabPages.IndexOf(IT) = -1 Then
            mnuMainProfilesAddBoth.Enabled = False
        Else
            mnuMainProfilesAddBoth.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the profile string for the selected tab and appends it to strModProfiles. It is
    ''' refused for a blank name, a name containing '$', a tab other than TQ or IT, or no checked
    ''' mod.
    ''' </summary>
    Private Sub mnuMainProfilesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainProfilesAdd.Click
        Dim strProfile As String, pagCurrent As TabPage, intIndex As Short
        ' InputBox returns an empty string when the user cancels, so a cancel gets the same
        ' blank-name message as an empty entry.
        strProfile = InputBox("Please enter a name for your mod profile below (cannot contain the '$' character):", "[" & tabMain.SelectedTab.Name & "] Profile Name")
        If strProfile = "" Then
            MsgBox("Profile name cannot be blank!", MsgBoxStyle.Exclamation, "Profile Name Error!")
            Exit Sub
        End If
        ' '$' is the field separator of the stored profile string, so a name containing it would
        ' split into extra fields when RefreshProfiles and the selection handler read it back.
        If InStr(strProfile, "$") <> 0 Then
            MsgBox("Profile cannot contain the character '$'!", MsgBoxStyle.Exclamation, "Profile Name Error!")
            Exit Sub
        End If
        ' The tab's Name chooses the page. Any other tab, such as a user-made one, cannot hold a
        ' profile.
        If tabMain.SelectedTab.Name = "IT" Then
            pagCurrent = IT
        ElseIf tabMain.SelectedTab.Name = "TQ" Then
            pagCurrent = TQ
        Else
            MsgBox("Cannot make a profile with the user-made tab!", MsgBoxStyle.Exclamation, "Profile Tab Error!")
            Exit Sub
        End If
        ' With tab TQ and name "Run", the string is now "TQ$Run". The tab name is always two
        ' characters, which the '$' check after the loop depends on.
        strProfile = tabMain.SelectedTab.Name & "$" & strProfile
        ' Only check boxes that sit directly inside a GroupBox that sits directly on the page are
        ' scanned. Boxes at other depths never enter a profile.
        For intIndex = 0 To pagCurrent.Controls.Count - 1
            ' The test compares the exact type name as a string, so a control of a class derived
            ' from GroupBox or CheckBox does not match.
            If pagCurrent.Controls.Item(intIndex).GetType.ToString = "System.Windows.Forms.GroupBox" Then
                For i As Short = 0 To pagCurrent.Controls.Item(intIndex).Controls.Count - 1
                    If pagCurrent.Controls.Item(intIndex).Controls.Item(i).GetType.ToString = "System.Windows.Forms.CheckBox" Then
                        If CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked = True Then
                            ' Each checked box adds "$" and its Name, so "TQ$Run" with chkA and
                            ' chkB checked becomes "TQ$Run$chkA$chkB".
                            strProfile = strProfile & "$" & pagCurrent.Controls.Item(intIndex).Controls.Item(i).Name
                        End If
                    End If
                Next
            End If
        Next
        ' The search starts at character 4, just past "TQ$" or "IT$". The name cannot contain '$',
        ' so the first '$' found is the one added before a box name. For "TQ$Run" the result is 0
        ' and the profile is rejected; for "TQ$Run$chkA" it is 7.
        If InStr(4, strProfile, "$") = 0 Then
            MsgBox("No mods checked, cannot create profile!", MsgBoxStyle.Exclamation, "No Mods Selected!")
            Exit Sub
        End If
        ' An empty first slot (no profiles yet) is filled before the array grows.
        If strModProfiles(0) = Nothing Then
            strModProfiles(0) = strProfile
        Else
            ' The new upper bound equals the old length, so the array grows by exactly one. For
            ' example, length 3 becomes 4 and the new profile goes to index 3.
            ReDim Preserve strModProfiles(strModProfiles.Length)
            strModProfiles(strModProfiles.Length - 1) = strProfile
        End If
        ' The combo must be rebuilt after every change to the array; otherwise its indexes no
        ' longer match the array indexes.
        RefreshProfiles()
    End Sub

    ''' <summary>
    ''' Brings strModProfiles and the mnuProfile combo back into step and enables the combo only
    ''' when it has entries. It keeps two rules: the array is never zero-length, and entry n of the
    ''' combo is array element n.
    ''' </summary>
    Private Sub RefreshProfiles()
        ' arrFields has no declared type, so it holds the String array that Split returns as an
        ' Object.
        Dim intIndex As Int16, arrFields
        ' Empty slots (a removed profile, the empty last line of ModProfiles.dat) are dropped, so
        ' each combo index is the index of its profile in the array.
        strModProfiles = Array.FindAll(strModProfiles, Function(strSlot) strSlot <> Nothing)
        ' When every profile has been removed, FindAll returns an empty array. A single empty slot
        ' is put back so that the Add handler can still read strModProfiles(0).
        If strModProfiles.Length = 0 Then ReDim strModProfiles(0)
        mnuProfile.ComboBox.Items.Clear()
        For intIndex = 0 To strModProfiles.Length - 1
            ' Only the one empty slot of an empty list is left here; it gets no entry.
            If strModProfiles(intIndex) = Nothing Then
                Continue For
            End If
            ' Field 0 is the tab name, field 1 the profile name, and any further fields are box
            ' names. So "TQ$Run$chkA" is listed as "Run (TQ)".
            arrFields = Split(strModProfiles(intIndex), "$")
            mnuProfile.ComboBox.Items.Add(arrFields(1) & " (" & arrFields(0) & ")")
        Next
        ' With no entries, the combo is disabled, so the select and remove handlers are not
        ' reached through it.
        If mnuProfile.ComboBox.Items.Count > 0 Then
            mnuProfile.Enabled = True
        Else
            mnuProfile.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the profile that is selected in the combo. Nothing else is touched.
    ''' </summary>
    Private Sub mnuMainProfilesRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainProfilesRemove.Click
        ' SelectedIndex is -1 when no entry is selected, and indexing the array with it would
        ' raise an error.
        If mnuProfile.ComboBox.SelectedIndex = -1 Then
            MsgBox("You must select a profile to remove first!", MsgBoxStyle.Exclamation, "No Profile Selected!")
            Exit Sub
        End If
        ' The combo box index is used directly as the array index. The slot is set to Nothing and
        ' RefreshProfiles drops it.
        strModProfiles(mnuProfile.ComboBox.SelectedIndex) = Nothing
        RefreshProfiles()
    End Sub

    ''' <summary>
    ''' Applies the selected profile. Every mod box on the pages it covers is first cleared, then
    ''' checked if the profile lists it.
    ''' </summary>
    Private Sub mnuProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProfile.SelectedIndexChanged
        Dim Start, Finish As Short, intIndex As Short, intPage As Short
        Dim strTabName As String
        ' Returns when no entry is selected, for example after the list has been cleared, because
        ' index -1 cannot be read from the array.
        If mnuProfile.ComboBox.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Only the first two characters decide which tab pages are reset. "TQ" maps to 0 (the TQ
        ' page), "IT" to 1 (the IT page) and "Bo" to both.
        strTabName = Microsoft.VisualBasic.Left(strModProfiles(mnuProfile.ComboBox.SelectedIndex), 2)
        ' When the prefix matches none of the three cases, Start and Finish keep their default of
        ' 0, so only the TQ page is reset.
        If strTabName = "TQ" Then
            Start = 0
            Finish = 0
        ElseIf strTabName = "IT" Then
            Start = 1
            Finish = 1
        ElseIf strTabName = "Bo" Then
            Start = 0
            Finish = 1
        End If
        For intPage = Start To Finish
            ' The array literal fixes the order that the prefix numbers rely on: 0 is TQ and 1 is
            ' IT.
            Dim pagCurrent As TabPage = {TQ, IT}(intPage)
            ' A page taken off the tabs (no version for its game) is left as it is.
            If tabMain.TabPages.IndexOf(pagCurrent) = -1 Then Continue For
            ' This walks the same GroupBox and CheckBox layers that the Add handler scans, so
            ' every box a profile can name is reached here.
            For intIndex = 0 To pagCurrent.Controls.Count - 1
                If pagCurrent.Controls.Item(intIndex).GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    For i As Short = 0 To pagCurrent.Controls.Item(intIndex).Controls.Count - 1
                        If pagCurrent.Controls.Item(intIndex).Controls.Item(i).GetType.ToString = "System.Windows.Forms.CheckBox" Then
                            ' The state before the reset is kept, so that only a real change is
                            ' passed on. A box that is cleared and then checked again ends where
                            ' it began and gets no ModMouseUp call.
                            Dim blnWasChecked As Boolean = CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked
                            CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked = False
                            ' InStr tests the whole profile string as a substring, and a non-zero
                            ' position counts as True. So a box also counts as listed when its
                            ' Name appears inside another listed name, or inside the profile name
                            ' itself.
                            If InStr(strModProfiles(mnuProfile.ComboBox.SelectedIndex), pagCurrent.Controls.Item(intIndex).Controls.Item(i).Name) Then
                                CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked = True
                            End If
                            ' A box the profile turns on or off is then patched as a click on it patches it.
                            If CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked <> blnWasChecked Then ModMouseUp(pagCurrent.Controls.Item(intIndex).Controls.Item(i))
                        End If
                    Next
                End If
            Next
        Next intPage
    End Sub

End Class
