Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'TQChar is the character object.


#Region " Atribs, Skills, Masteries tab functions etc. "

''' <summary>
''' Either deletes or re-adds the selected skill, depending on the button caption. lstSkillsIndex
''' holds the character's skill numbers in step with lstSkills, so both lists are indexed by
''' lstSkills.SelectedIndex. Deleting writes "0" just after the skill's name and re-adding writes
''' "." there, so that one character marks the skill as off or on.
''' </summary>
Private Sub cmdDeleteSkill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteSkill.Click
    'If the character file does not exist don't do anything.
    If Not Exists(TQChar.File) = True Then Exit Sub
    'If the character file exists, check if the game is running now, if it is
    'don't let the user continue until they exit it.
    'If the game is running and the user attempts to save without exiting the game
    'the game will overwrite the changes when it is closed.
    CheckIsRunning()
    Dim arrSkillPath As Object
    Dim x As Integer
    Dim lngReAddedSkillPoints As Long
    Dim theFile As String
    'If the player wants to delete the selected skill then...
    If Me.cmdDeleteSkill.Text = "Delete Skill" Then
        If MsgBox("Are you sure you want to delete skill " & Me.lstSkills.Text & "?  You can reverse this as long as you do not enter the game by simply clicking the 'Re-Add Skill' button.  This will reload your character after the skill has been deleted, this change will not take effect until you enter the game.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Delete Skill?") = MsgBoxResult.Yes Then
            'Replace the selected skill with a zero, backing up the character first.
            Me.TQChar.SetValue(Me.TQChar.GetSkillLocation(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)) + Len(Me.TQChar.GetSkillName(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short))), "0", "skilldeletebak")
            ' The skill's level is added to the available points with no upper limit, and only if
            ' the user says yes. The deletion itself has already been written.
            If MsgBox("The selected skill has been deleted from your character.  Would you like to add this skill's current level (" & CType(Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), String) & ") to your character's available skill points (" & CType(Me.TQChar.SkillPoints, String) & ")?", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Add Skill Points?") = MsgBoxResult.Yes Then
                'Slap the available skillpoints down with what that skill is spent at.
                Me.TQChar.SetValue(Me.TQChar.locSkillPoints, Me.TQChar.SkillPoints + Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), "")
            End If
        Else
            'Exit b/c the user chose no.
            Exit Sub
        End If
    Else
        'Else the skill is being re-added.  This also may be a mastery skill, if so the user
        'will have a chance to re-add all other associated skills from that mastery and the
        'skill points spent on them will be subtracted from the available skill points.
        'Backup the character
        Me.TQChar.BackupCharacter("skilladdbak")
        'Get the skill name stuff and parse it looking for backslashes.  If the skill is
        'a mastery skill then the third part of the name is the mastery it belongs to.
        If Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex) = Me.TQChar.MasteryOneSkillNum Or Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex) = Me.TQChar.MasteryTwoSkillNum Then
            ' A skill counts as a mastery skill only when its number equals MasteryOneSkillNum or
            ' MasteryTwoSkillNum.
            If MsgBox("The skill you are re-adding is a mastery skill, do you wish to re-add all other skills that are associated with this mastery?", CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle), "Re-Add Associated Skills?") = MsgBoxResult.Yes Then
                'Figure out which mastery they are re-adding and re-add all skills in that mastery tree.
                If Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex) = Me.TQChar.MasteryOneSkillNum Then
                    'First one.
                    theFile = LCase(Me.TQChar.MasteryOneTree)
                Else
                    theFile = LCase(Me.TQChar.MasteryTwoTree)
                End If
                'Loop through the skills until the character has no more skills
                For x = 0 To Me.TQChar.Skills()
                    'If the skill in question has a backslash in the word, then....
                    If InStr(Me.TQChar.GetSkillName(CType(x, Short)), "\") Then
                        'Put the string into an array so we can read it here.
                        arrSkillPath = Split(Me.TQChar.GetSkillName(CType(x, Short)), "\")
                        'arrSkillPath(2) contains the mastery associated with the skill in question.
                        'If it is the mastery being re-added then re-add the skill, else not do.
                        If LCase(arrSkillPath(2)) = theFile Then
                            'Re-add the skill itself.
                            Me.TQChar.SetValue(Me.TQChar.GetSkillLocation(CType(x, Short)) + Me.TQChar.GetSkillLength(CType(x, Short)), ".", "")
                            ' Adds up the levels of every re-added skill in the tree, so the total
                            ' can be subtracted once in the prompt below.
                            lngReAddedSkillPoints += Me.TQChar.GetSkillValue(CType(x, Short))
                        End If
                    End If
                Next
                'Ask if they want to subtract the skill points spent in the mastery tree from the
                'available skill points.
                If MsgBox("The mastery skill and all associated skills has been re-added to your character.  Would you like to subtract their skill's points level (" & CStr(lngReAddedSkillPoints) & ") from your character's available skill points (" & CType(Me.TQChar.SkillPoints, String) & ")?  (If this would lower the available points below zero, the available skill points will be zero.)", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Subtract Skill Points?") = MsgBoxResult.Yes Then
                    ' The result is clamped at zero. For example, with 5 available points and 12
                    ' to remove, 0 is written instead of -7. An exact result of 0 takes the else
                    ' branch, which gives the same value.
                    If Me.TQChar.SkillPoints - lngReAddedSkillPoints > 0 Then
                        'Slap the available skillpoints down with what that skill is spent at.
                        Me.TQChar.SetValue(Me.TQChar.locSkillPoints, CInt(Me.TQChar.SkillPoints - lngReAddedSkillPoints), "")
                    Else
                        Me.TQChar.SetValue(Me.TQChar.locSkillPoints, 0, "")
                    End If
                End If
            Else
                ' Only the chosen mastery skill gets its "." back, and the other skills in its
                ' tree stay deleted.
                Me.TQChar.SetValue(Me.TQChar.GetSkillLocation(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)) + Me.TQChar.GetSkillLength(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), ".", "")
                If MsgBox("The selected skill has been re-added to your character.  Would you like to subtract this skill's current level (" & CType(Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), String) & ") from your character's available skill points (" & CType(Me.TQChar.SkillPoints, String) & ")?  (If this would lower the available points below zero, the available skill points will be zero.)", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Subtract Skill Points?") = MsgBoxResult.Yes Then
                    ' The same zero clamp is used here, this time for a single skill's level.
                    If Me.TQChar.SkillPoints - Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)) > 0 Then
                        'Slap the available skillpoints down with what that skill is spent at.
                        Me.TQChar.SetValue(Me.TQChar.locSkillPoints, Me.TQChar.SkillPoints - Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), "")
                    Else
                        'Slap the available skillpoints down with what that skill is spent at.
                        Me.TQChar.SetValue(Me.TQChar.locSkillPoints, 0, "")
                    End If
                End If
            End If
        Else
            'Else the skill isn't a mastery skill.
            'Re-add the skill
            Me.TQChar.SetValue(Me.TQChar.GetSkillLocation(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)) + Me.TQChar.GetSkillLength(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), ".", "")
            If MsgBox("The selected skill has been re-added to your character.  Would you like to subtract this skill's current level (" & CType(Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), String) & ") from your character's available skill points (" & CType(Me.TQChar.SkillPoints, String) & ")?  (If this would lower the available points below zero, the available skill points will be zero.)", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Subtract Skill Points?") = MsgBoxResult.Yes Then
                If Me.TQChar.SkillPoints - Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)) > 0 Then
                    'Slap the available skillpoints down with what that skill is spent at.
                    Me.TQChar.SetValue(Me.TQChar.locSkillPoints, Me.TQChar.SkillPoints - Me.TQChar.GetSkillValue(CType(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex), Short)), "")
                Else
                    'Slap the available skillpoints down with what that skill is spent at.
                    Me.TQChar.SetValue(Me.TQChar.locSkillPoints, 0, "")
                End If
            End If
        End If
    End If

    'Set the filename (with the path) back into TQChar.File, then delete the character.
    'We need the filename so we can reload the character.
    theFile = Me.TQChar.File
    ' theFile held the tree name earlier and now holds the path. The reload makes the list, the
    ' points and the button caption come from the file as it now stands.
    Me.TQChar.Clear()
    'Put the file back that we grabbed before.
    Me.TQChar.File = theFile
    'Reload the character
    Me.TQChar.LoadChar(False)
End Sub

Private Sub cboTunicColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTunicColor.SelectedIndexChanged
    On Error GoTo ErrorHandler
    Exit Sub
ErrorHandler:
    ErrorEvent(Err.Number, Err.Description, Err.Source, "(Tunic Color Change Error)")
End Sub

''' <summary>
''' Grants 2 stat points and 3 skill points for each level gained, then sets the level and
''' experience for the new level. It writes straight into the open file at TQChar's stored offsets
''' and keeps the in-memory fields and labels in step. Only upward moves up to the level cap are
''' accepted.
''' </summary>
Private Sub cmdLevelMeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLevelMeUp.Click
    'Set up our handler.
    On Error GoTo ErrorHandler
    'If the character file does not exist don't do anything.
    If Not Exists(TQChar.File) = True Then Exit Sub
    'If the character file exists, check if the game is running now, if it is
    'don't let the user continue until they exit it.
    'If the game is running and the user attempts to save without exiting the game
    'the game will overwrite the changes when it is closed.
    CheckIsRunning()
    'Let's ask them if really want to do what we are about to do...
    If MsgBox("This will take the level you enter and pump up your experience and available stat and skill points based on what you enter, are you sure you want to do this?" & vbNewLine & vbNewLine & "NOTE: This does NOT affect your attributes!  Attributes rise with the number of skill points you spend in masteries (not the skills)!", vbInformation + vbYesNo, "Level Me Up") = MsgBoxResult.No Then Exit Sub
    'If they said yes then lets see what the *new* level they want after checking if they are using IT or not.
    Dim FileNum As Integer
    Dim MaximumLevel As Integer
    Dim NewLevel As Integer
    If TQChar.IT Then
        'They are using IT so level cap is 75 now instead of 65.
        MaximumLevel = 75
    Else
        MaximumLevel = 65
    End If
    ' An empty reply or a non-numeric entry makes CInt raise an error, which jumps to ErrorHandler
    ' before anything is written.
    NewLevel = CInt(InputBox("Please enter the level you wish to be below:", "Enter Level", CStr(Me.TQChar.Level)))
    'If the new level is the same as the old level don't let the user do that.
    'They can only do this if they are choosing a higher level or if they want
    'to make a just created character jump right to a specific level.
    If NewLevel = TQChar.Level Then MsgBox("Level cannot equal to your current level!", MsgBoxStyle.OkOnly, "Error!") : Exit Sub
    'If the new level is beneath the current level don't let the user do that.
    If NewLevel < TQChar.Level Then MsgBox("Level cannot be BELOW your current level!", MsgBoxStyle.OkOnly, "Error!") : Exit Sub
    'If the new level is higher than the max player-obtainable level for the character don't let them
    If NewLevel > MaximumLevel Then MsgBox("Level cannot be higher than the max level of " & CStr(MaximumLevel) & "!", MsgBoxStyle.OkOnly, "Error!") : Exit Sub
    'Backup the character first
    TQChar.BackupCharacter("levelmeupbak")
    'Ok this is really sweet.  Get a file number and open the file now, this way
    'we don't have to mess around with The Set Value call, just plain old VB6 calls
    '(that actually work properly).
    FileNum = FreeFile()
    ' Binary mode overwrites bytes in place and leaves the rest of the file as it was.
    FileOpen(FileNum, TQChar.File, OpenMode.Binary)
    'We need to go up to the new level.
    'Since we go 2 available stat points per level add two * the difference between the live and new level.
    TQChar.ModifierPoints = TQChar.ModifierPoints + (NewLevel - TQChar.Level) * 2
    ' Both point grants use TQChar.Level as the old level, so they must run before Level is
    ' overwritten below; otherwise the difference is zero. For example, going from level 10 to 15
    ' adds 10 stat points and 15 skill points.
    FilePut(FileNum, TQChar.ModifierPoints, TQChar.locModifierPoints)
    lblStatPoints.Text = CStr(TQChar.ModifierPoints)
    'Since we go 3 available skill points per level add three * the difference between the live and new level.
    TQChar.SkillPoints = TQChar.SkillPoints + (NewLevel - TQChar.Level) * 3
    ' In Binary mode FilePut writes the value at the given 1-based byte position, using the width
    ' of the value's own type, so changing the type of ModifierPoints, SkillPoints, Level or
    ' Experience changes how many bytes land in the file.
    FilePut(FileNum, TQChar.SkillPoints, TQChar.locSkillPoints)
    lblSkillPoints.Text = CStr(TQChar.SkillPoints)
    'Finally, set the level to the new level that we okayed above.
    TQChar.Level = NewLevel
    FilePut(FileNum, TQChar.Level, TQChar.locLevel)
    ' The level is written to both the current and maximum level fields so they stay equal.
    FilePut(FileNum, TQChar.Level, TQChar.locMaxLevel)
    If TQChar.IT Then
        ' The player level field is written only when IT is set.
        FilePut(FileNum, TQChar.Level, TQChar.locPlayerLevel)
    End If
    lblLevel.Text = CStr(TQChar.Level)
    'Get the experience of the new level set that this is.
    TQChar.Experience = TQChar.GetExperience(CShort(NewLevel))
    ' Experience is replaced by the table value for the new level, not added to.
    FilePut(FileNum, TQChar.Experience, TQChar.locExperience)
    lblExperience.Text = CStr(TQChar.Experience)
    'If the new level is 8 or higher and masteries allowed is < 2 then
    'set masteries allowed to 2, for level 2 to 7 set it to 1.
    If NewLevel > 7 And TQChar.MasteriesAllowed < 2 Then
        ' CByte forces a single-byte write for the masteries-allowed field, which is why the combo
        ' handler also writes CByte.
        FilePut(FileNum, CByte(2), TQChar.locMasteriesAllowed)
        'Set the value locally.
        TQChar.MasteriesAllowed = 2
        'Just in case set the tag to "1" so the next line won't run the CheckIsRunning message.
        Me.cboMasteriesAvailable.Tag = "1"
        'Put the value we need into the combo box.
        Me.cboMasteriesAvailable.SelectedIndex = 2
    ElseIf NewLevel > 1 And NewLevel < 8 And TQChar.MasteriesAllowed < 1 Then
        ' Levels 2 to 7 raise the allowance to at least 1. Level 1 changes nothing, and a higher
        ' existing allowance is never lowered.
        FilePut(FileNum, CByte(1), TQChar.locMasteriesAllowed)
        'Set the value locally.
        TQChar.MasteriesAllowed = 1
        'Just in case set the tag to "1" so the next line won't run the CheckIsRunning message.
        Me.cboMasteriesAvailable.Tag = "1"
        'Put the value we need into the combo box.
        Me.cboMasteriesAvailable.SelectedIndex = 1
    End If
    FileClose(FileNum)
    ' Exit Sub keeps normal flow from falling into ErrorHandler.
    Exit Sub
    'Set the error handler event.
ErrorHandler:
    ErrorEvent(Err.Number, Err.Description, Err.Source, "(Level Me Up Error)")
End Sub

''' <summary>
''' The combo box index is the number of masteries allowed (index 0 means none). A change made by
''' code sets Tag to "1" first so that this handler skips its prompt and write. Choosing the current
''' value also does nothing.
''' </summary>
Private Sub cboMasteriesAvailable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMasteriesAvailable.SelectedIndexChanged
    'Set up our handler.
    On Error GoTo ErrorHandler
    'If the character file does not exist don't do anything.
    If Not Exists(TQChar.File) = True Then Exit Sub
    'If we are doing this because we set the tag in the other sub from above then get out of here.
    If Me.cboMasteriesAvailable.Tag = "1" Then Me.cboMasteriesAvailable.Tag = "" : Exit Sub
    'If the new index is the same as the current number of masteries allowed
    'then don't continue.
    If Me.cboMasteriesAvailable.SelectedIndex = CInt(TQChar.MasteriesAllowed) Then Exit Sub
    'If the character file exists, check if the game is running now, if it is
    'don't let the user continue until they exit it.
    'If the game is running and the user attempts to save without exiting the game
    'the game will overwrite the changes when it is closed.
    CheckIsRunning()
    'Let's ask them if really want to do what we are about to do...
    If MsgBox("This will change the available # of masteries to " & Me.cboMasteriesAvailable.Items(Me.cboMasteriesAvailable.SelectedIndex) & "!  The main purpose of this is two allow new characters to choose their initial masteries.  Are you sure you want to do this?" & vbNewLine & vbNewLine & "NOTE: This will delete your character's 'Backup' folder if it exists!", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Change # Of Available Masteries") = MsgBoxResult.No Then Exit Sub
    ' Lowering the count needs a second confirmation, while raising it needs only one.
    If Me.cboMasteriesAvailable.SelectedIndex < Me.TQChar.MasteriesAllowed Then
        If MsgBox("This will DROP the number of mastery tabs your character has (currently " & CType(Me.TQChar.MasteriesAllowed, String) & ")!!  Are you sure you want to do this?", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Are You Sure?") = MsgBoxResult.No Then
            Exit Sub
        End If
    End If
    'If they said yes then backup the character, then set the new number of maseries available value
    'inside the character's file.
    TQChar.BackupCharacter("masteriesavailablebak")
    Dim FileNum As Integer
    FileNum = FreeFile()
    FileOpen(FileNum, TQChar.File, OpenMode.Binary)
    FilePut(FileNum, CByte(Me.cboMasteriesAvailable.SelectedIndex), TQChar.locMasteriesAllowed)
    FileClose(FileNum)
    'Change the RAM number to the new number
    Me.TQChar.MasteriesAllowed = CShort(Me.cboMasteriesAvailable.SelectedIndex)
    Exit Sub
    'Set the error handler event.
ErrorHandler:
    ErrorEvent(Err.Number, Err.Description, Err.Source, "(Masteries Available Error)")
End Sub

    ''' <summary>
    ''' Resets the first mastery in one of two ways. The full way writes "0" after every skill whose
    ''' third backslash-separated name part matches MasteryOneTree, then refunds their levels. The
    ''' light way turns off only the mastery skill, with an optional refund of its own level.
    ''' </summary>
    Private Sub cmdResetMasteryOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetMasteryOne.Click
        'Set up our handler.
        On Error GoTo ErrorHandler
        'If the character file does not exist don't do anything.
        If Not Exists(TQChar.File) = True Then Exit Sub
        'Warn the user how this works and if they still want to do it then do it.
        If MsgBox("This will ""hide"" the current mastery from the game, your current skills will still be in the game and you CAN still use them, if you wish to cheat like this.  After the mastery is reset you will be given the option to remove all skills associated with this mastery and have the skill points refunded and available for use again or just have the points from the reset mastery refunded (if you wish).  After the reset your character will be reloaded.  Are you sure you want to do this?", CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle), "Reset Mastery?") = MsgBoxResult.No Then Exit Sub
        'They said YES! Lets get started then.  If the character file exists, check if the game is running now, if it is
        'don't let the user continue until they exit it.
        'If the game is running and the user attempts to save without exiting the game
        'the game will overwrite the changes when it is closed.
        CheckIsRunning()
        'Backup the character
        Me.TQChar.BackupCharacter("masteryonebak")
        'Then delete the mastery
        Dim FileNum As Integer
        If MsgBox("Do you wish to remove all skills associated with this mastery and have the points that were spent in them (including the points spent in the mastery) added to your character's available skill points?", CType(MsgBoxStyle.Critical + MsgBoxStyle.YesNo, MsgBoxStyle), "IMPORTANT!") = MsgBoxResult.Yes Then
            'If the user wants to remove all of the mastery's skills and have those points (including the
            'points spent in the mastery itself) added to the available skill points then grab all of the skills
            'from the mastery tree, look thru them all.
            'Create a long for the total skill points that will be refunded.
            Dim RefundedSkillPoints As Long
            'Open the file first.
            FileNum = FreeFile()
            FileOpen(FileNum, TQChar.File, OpenMode.Binary)
            'Get the skill name stuff and parse it looking for backslashes.  If the skill is
            'a mastery skill then the third part of the name is the mastery it belongs to.
            Dim x As Integer
            Dim arrSkillPath As Object
            ' Skill names without a backslash are skipped, so Split is only indexed on names that
            ' have at least one backslash.
            For x = 0 To TQChar.Skills()
                'If the skill in question has a backslash in the word, then....
                If InStr(TQChar.GetSkillName(CType(x, Short)), "\") Then
                    'Put the string into an array so we can read it here.
                    arrSkillPath = Split(TQChar.GetSkillName(CType(x, Short)), "\")
                    'arrSkillPath(2) contains the mastery associated with the skill in question.
                    'If it is the first mastery then delete the skill, else not do.
                    If LCase(arrSkillPath(2)) = LCase(TQChar.MasteryOneTree) Then
                        'Delete the skill (don't forget it has a troublesome .)
                        FilePut(FileNum, "0", TQChar.GetSkillLocation(CType(x, Short)) + TQChar.GetSkillLength(CType(x, Short)), False)
                        ' The sum is later passed through CInt before it is written, so the
                        ' skill-points field is written as a 4-byte Integer on this path.
                        RefundedSkillPoints += TQChar.GetSkillValue(CType(x, Short))
                    End If
                End If
            Next
            'Add the skill points spent on this mastery and its skills to the skill point pool.
            FilePut(FileNum, CInt(RefundedSkillPoints + TQChar.SkillPoints), TQChar.locSkillPoints)
            ' The refunded points are added to the pool with no upper limit.
            MsgBox(RefundedSkillPoints & " skill points were added to your character's skill point pool!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Skill Points Added")
            'Close and reload the character
            FileClose(FileNum)
        Else
            'Open the file first.
            FileNum = FreeFile()
            FileOpen(FileNum, TQChar.File, OpenMode.Binary)
            'If the user does not want their mastery points to be added back the available skill points
            'then just delete the mastery skill itself.
            'Replace the first mastery skill's period with a zero.
            FilePut(FileNum, "0", TQChar.GetSkillLocation(TQChar.MasteryOneSkillNum) + Len(TQChar.GetSkillName(TQChar.MasteryOneSkillNum)), False)
            'Ask if the user wants the points spent in the mastery they are about to delete added back
            If MsgBox("Would you like the skills spent in the " & TQChar.MasteryOne & " mastery refunded?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                FilePut(FileNum, TQChar.GetSkillValue(TQChar.MasteryOneSkillNum) + TQChar.SkillPoints, TQChar.locSkillPoints)
            End If
            'Close and reload the character
            FileClose(FileNum)
        End If
        'Set the filename (with the path) back into TQChar.File, then delete the character.
        'We need the filename so we can reload the character.
        Dim theFile As String
        ' Both branches close the file before this point, so the reload reads the bytes just
        ' written rather than a file that is still open.
        theFile = Me.TQChar.File
        Me.TQChar.Clear()
        'Put the file back that we grabbed before.
        Me.TQChar.File = theFile
        'Reload the character
        Me.TQChar.LoadChar(False)
        Exit Sub
ErrorHandler:
        If FileNum <> 0 Then FileClose(FileNum)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Mastery One Reset Error)")
    End Sub


#End Region

End Class
