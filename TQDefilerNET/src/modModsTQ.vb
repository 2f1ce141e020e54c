''' <summary>
''' Detects which Titan Quest mods are already applied in the game folder and shows that state on
''' the checkboxes of frmMods. CheckMods first refuses to continue while a window with the game's
''' class and title exists. It then makes one-time .bak copies and removes an old item-requirements
''' patch from game.dll on disk. Next it loads game.dll, engine.dll and the main executable, one
''' after another, into one shared memory stream. For each mod it picks an offset from
''' frmMain.TQChar.Version, reads a byte, a four-byte Integer or a Single there, and maps the value
''' to checked, unchecked or disabled. It reads frmMain.strGameDir and frmMain.TQChar.Version, so
''' both must hold the game folder and detected version before it is called.
''' </summary>
Module modModsTQ

    ''' <summary>
    ''' Reads game.dll, engine.dll and the main executable in the game folder, then sets every mod
    ''' checkbox from the bytes it finds. It also makes a one-time backup of each file and removes
    ''' one outdated patch from game.dll. Any runtime error goes to ErrorHandler, and controls
    ''' already updated keep their new state.
    ''' </summary>
    Public Sub CheckMods()
        ' From here on, any runtime error jumps to the ErrorHandler label at the end instead of
        ' reaching the caller. That includes a failed FileCopy, a file FileOpen cannot open, or a
        ' failed TQChar read.
        On Error GoTo ErrorHandler

        ' bValue is scratch space shared by every single-byte check. objMemoryStream holds whichever file is
        ' being read at the moment.
        Dim bValue As Byte, objMemoryStream As New IO.MemoryStream()

        ' FindWindow returns 0 when no top-level window matches both the class and the title. Any
        ' nonzero handle means the game is running.
        Dim lWindow As Long = FindWindow("Titan Quest", "Titan Quest")
        ' The game must be closed before anything is read or written. This check comes before the
        ' backups, so a running game never gets copied.
        If Not lWindow = 0 Then
            ' MsgBox is modal, so the tab page keeps its previous Enabled state until the user
            ' dismisses the warning.
            MsgBox("Titan Quest must not be loaded before you try to mod it!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "BelsaRia's TQ Defiler")
            ' Disabling the first tab page blocks every patch option. Exit Sub also skips the
            ' backups and all reads until the user runs the check again with the game closed.
            frmMods.tabMain.TabPages(0).Enabled = False
            Exit Sub
        Else
            ' The page is re-enabled here so that an earlier refusal does not stay in force once
            ' the game is closed.
            frmMods.tabMain.TabPages(0).Enabled = True
        End If

        ' Each backup is made only when no .bak exists yet, so the first copy is never overwritten
        ' by a later, possibly patched, file. The backups run before the outdated-patch removal
        ' below writes to game.dll.
        If Not Exists(frmMain.strGameDir & "\Game.bak") And Exists(frmMain.strGameDir & "\Game.dll") Then FileCopy(CleanStr(frmMain.strGameDir & "\Game.dll"), CleanStr(frmMain.strGameDir & "\Game.bak")) : MsgBox("Резервный файл game.dll успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (game.bak).", vbOKOnly, "File Backup")
        ' Each backup line tests its own pair of files. A missing Engine.dll therefore skips only
        ' this copy and does not stop the other three.
        If Not Exists(frmMain.strGameDir & "\Engine.bak") And Exists(frmMain.strGameDir & "\Engine.dll") Then FileCopy(CleanStr(frmMain.strGameDir & "\Engine.dll"), CleanStr(frmMain.strGameDir & "\Engine.bak")) : MsgBox("Резервный файл Engine.dll успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Engine.bak).", vbOKOnly, "File Backup")
        ' The executable's backup replaces the .exe extension with .bak. Only the existence of
        ' Titan Quest.bak prevents a second copy, so renaming or deleting that .bak would let the
        ' next run copy the current, possibly patched, executable.
        If Not Exists(frmMain.strGameDir & "\Titan Quest.bak") And Exists(frmMain.strGameDir & "\Titan Quest.exe") Then FileCopy(CleanStr(frmMain.strGameDir & "\Titan Quest.exe"), CleanStr(frmMain.strGameDir & "\Titan Quest.bak")) : MsgBox("Резервный файл Titan Quest.exe успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Titan Quest.bak).", vbOKOnly, "File Backup")
        ' This file gets the same one-time backup rule. Of the four files copied here, it is the
        ' only one that no check below opens.
        If Not Exists(frmMain.strGameDir & "\Titan QuestD.bak") And Exists(frmMain.strGameDir & "\Titan QuestD.exe") Then FileCopy(CleanStr(frmMain.strGameDir & "\Titan QuestD.exe"), CleanStr(frmMain.strGameDir & "\Titan QuestD.bak")) : MsgBox("Резервный файл Titan QuestD.exe успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Titan QuestD.bak).", vbOKOnly, "File Backup")

        ' A version of "N/A" means the version was not recognised. No offsets apply then, so all
        ' game.dll frames are disabled in the Else branch instead.
        If Exists(frmMain.strGameDir & "\Game.dll") And Not frmMain.TQChar.Version = "N/A" Then
            ' The four game.dll frames are enabled first, because the Else branch of an earlier
            ' call may have disabled them. The individual checkboxes inside them are then set
            ' block by block.
            frmMods.fraSoulSeekkor.Enabled = True
            frmMods.fraBman.Enabled = True
            frmMods.fraRaven.Enabled = True
            frmMods.fraTeamAGRU.Enabled = True

            ' OpenFile is given the full path and the shared stream. Every GetByte and GetInteger
            ' call up to the next Close uses objMemoryStream with an offset counted within
            ' game.dll.
            frmMain.TQChar.OpenFile(frmMain.strGameDir & "\Game.dll", objMemoryStream)

            ' Only 1.30 and 1.20 have the outdated item-requirements patch. The byte checked is
            ' the same position that the two FilePut calls below restore.
            If frmMain.TQChar.Version = "1.30" Then
                ' 485220 is a decimal literal, unlike the hex offsets used everywhere else in this
                ' method. In hex it is &H76764.
                bValue = frmMain.TQChar.GetByte(485220, objMemoryStream)
                ' Only &HEB at the first position triggers the removal. Any other byte there
                ' leaves game.dll on disk untouched.
                If bValue = &HEB Then
                    ' FreeFile returns a file number that is not currently in use, so this handle
                    ' cannot collide with another open Visual Basic file.
                    Dim FileNumber As Integer = FreeFile()
                    ' FileOpen in Binary mode opens game.dll on disk. FilePut can then write raw
                    ' values at a given position without reading or rewriting the rest of the
                    ' file.
                    FileOpen(FileNumber, frmMain.strGameDir & "\Game.dll", OpenMode.Binary)
                    MsgBox("An outdated version of the 'Ignore Item Requirements' mod was found, removing!", MsgBoxStyle.Exclamation, "Outdated Mod!")
                    ' Two bytes are written back at consecutive positions. The file is opened only
                    ' after the byte check matched, so an unpatched file is never opened for
                    ' writing.
                    FilePut(FileNumber, CByte(&H74), 485220)
                    ' As with the line above, CByte limits the write to one byte. Without it, &H4
                    ' would be an Integer and FilePut would write four bytes, overwriting the
                    ' three bytes after position 485221.
                    FilePut(FileNumber, CByte(&H4), 485221)
                    ' FileClose releases the number obtained from FreeFile before the checks
                    ' continue. That number can then be handed out again.
                    FileClose(FileNumber)
                End If
            ElseIf frmMain.TQChar.Version = "1.20" Then
                ' 485136 is &H76710, which is 84 (&H54) bytes before the 1.30 position 485220.
                bValue = frmMain.TQChar.GetByte(485136, objMemoryStream)
                If bValue = &HEB Then
                    ' Same removal as for 1.30, at the 1.20 position.
                    Dim FileNumber As Integer = FreeFile()
                    FileOpen(FileNumber, frmMain.strGameDir & "\Game.dll", OpenMode.Binary)
                    MsgBox("An outdated version of the 'Ignore Item Requirements' mod was found, removing!", MsgBoxStyle.Exclamation, "Outdated Mod!")
                    ' The bytes written match the 1.30 case, &H74 followed by &H4. Only the two
                    ' positions differ.
                    FilePut(FileNumber, CByte(&H74), 485136)
                    FilePut(FileNumber, CByte(&H4), 485137)
                    FileClose(FileNumber)
                End If
            End If

            ' Each feature block follows the same pattern: pick the offset for the detected
            ' version, read the bytes there, then set the checkbox. An offset of 0 means the
            ' feature has no entry for this version, and the read is skipped.
            Dim iOffset As Integer = 0

            ' Versions not listed in a block only get Enabled = False, so that feature cannot be
            ' chosen on them.
            If frmMain.TQChar.Version = "1.30" Then
                ' When reading these offset tables, note the gap between 1.30 and 1.20. For most
                ' features the 1.30 offset is the 1.20 offset plus &H64, &H54 or &HE, or the two
                ' are equal. Here &H93B63 - &H93AFF = &H64.
                iOffset = &H93B63
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H93AFF
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H93421
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H9471C
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H949EE
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H94D69
                frmMods.chkSSIgnoreItemRequirements.Enabled = True
            Else
                ' A version outside the six listed leaves iOffset at 0. The read below is then
                ' skipped, and Checked keeps whatever value an earlier call left.
                frmMods.chkSSIgnoreItemRequirements.Enabled = False
            End If

            ' The bytes have three outcomes. The patched value gives checked, enabled and blue.
            ' The original value gives unchecked, enabled and black. Anything else gives unchecked
            ' and disabled, so the user cannot toggle a patch over bytes this code does not
            ' recognise. Enabled is set again in each branch because the bytes, not the version
            ' list, decide the final state.
            If iOffset <> 0 Then
                ' GetByte returns the single byte at iOffset from the game.dll stream. On 1.30,
                ' for example, that is the byte at &H93B63.
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                If bValue = &H90 Then
                    frmMods.chkSSIgnoreItemRequirements.Checked = True
                    frmMods.chkSSIgnoreItemRequirements.Enabled = True
                    ' Blue is the only visual marker for an applied patch. Every other branch sets
                    ' Black.
                    frmMods.chkSSIgnoreItemRequirements.ForeColor = Color.Blue
                ElseIf bValue = &H7D Then
                    ' Setting Black here undoes the blue left by an earlier call that found the
                    ' feature applied.
                    frmMods.chkSSIgnoreItemRequirements.Checked = False
                    frmMods.chkSSIgnoreItemRequirements.Enabled = True
                    frmMods.chkSSIgnoreItemRequirements.ForeColor = Color.Black
                Else
                    ' Checked is cleared as well as Enabled. Otherwise a tick from an earlier call
                    ' could remain on a box the user can no longer change.
                    frmMods.chkSSIgnoreItemRequirements.Checked = False
                    frmMods.chkSSIgnoreItemRequirements.Enabled = False
                    frmMods.chkSSIgnoreItemRequirements.ForeColor = Color.Black
                End If
            End If

            ' Resetting to 0 before each block keeps a version missing from this block from
            ' reusing the previous feature's offset.
            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Death penalty has the same &H64 gap between 1.30 and 1.20: &H85EBE - &H85E5A.
                iOffset = &H85EBE
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H85E5A
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H85371
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H84C9E
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H84FE5
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H8531A
                frmMods.chkSSRemoveDeathPenalty.Enabled = True
            Else
                ' Versions outside the list disable the box without clearing Checked, as in the
                ' block above.
                frmMods.chkSSRemoveDeathPenalty.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' The original byte for this feature is &HD9 rather than &H7D. Only the applied
                ' value &H90 is shared with the item-requirements check.
                If bValue = &H90 Then
                    frmMods.chkSSRemoveDeathPenalty.Checked = True
                    frmMods.chkSSRemoveDeathPenalty.Enabled = True
                    frmMods.chkSSRemoveDeathPenalty.ForeColor = Color.Blue
                ElseIf bValue = &HD9 Then
                    frmMods.chkSSRemoveDeathPenalty.Checked = False
                    frmMods.chkSSRemoveDeathPenalty.Enabled = True
                    frmMods.chkSSRemoveDeathPenalty.ForeColor = Color.Black
                Else
                    frmMods.chkSSRemoveDeathPenalty.Checked = False
                    frmMods.chkSSRemoveDeathPenalty.Enabled = False
                    frmMods.chkSSRemoveDeathPenalty.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' &HDAFC5 - &HDAF61 = &H64, the same gap between 1.30 and 1.20 as in the two
                ' blocks above.
                iOffset = &HDAFC5
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &HDAF61
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &HDA366
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &HDA3F1
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &HDA406
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &HDA26F
                frmMods.chkSSRemoveSkillCooldown.Enabled = True
            Else
                frmMods.chkSSRemoveSkillCooldown.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' Applied is &H90 again, and the original byte here is &HE8.
                If bValue = &H90 Then
                    frmMods.chkSSRemoveSkillCooldown.Checked = True
                    frmMods.chkSSRemoveSkillCooldown.Enabled = True
                    frmMods.chkSSRemoveSkillCooldown.ForeColor = Color.Blue
                ElseIf bValue = &HE8 Then
                    frmMods.chkSSRemoveSkillCooldown.Checked = False
                    frmMods.chkSSRemoveSkillCooldown.Enabled = True
                    frmMods.chkSSRemoveSkillCooldown.ForeColor = Color.Black
                Else
                    frmMods.chkSSRemoveSkillCooldown.Checked = False
                    frmMods.chkSSRemoveSkillCooldown.Enabled = False
                    frmMods.chkSSRemoveSkillCooldown.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' This feature's gap between 1.30 and 1.20 is &H54 (&H752CA - &H75276). That is
                ' the same 84 bytes that separate the two outdated-patch positions above.
                iOffset = &H752CA
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H75276
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H7494D
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H74217
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H745E5
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H749B4
                frmMods.chkSSDisableZeusSpeech.Enabled = True
            Else
                frmMods.chkSSDisableZeusSpeech.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' The states use a different pair from the &H90 features: &HEB means applied and
                ' &H74 means original. The same pair is used for AllowDecreaseMastery and
                ' UndoMasteryAnytime.
                If bValue = &HEB Then
                    frmMods.chkSSDisableZeusSpeech.Checked = True
                    frmMods.chkSSDisableZeusSpeech.Enabled = True
                    frmMods.chkSSDisableZeusSpeech.ForeColor = Color.Blue
                ElseIf bValue = &H74 Then
                    frmMods.chkSSDisableZeusSpeech.Checked = False
                    frmMods.chkSSDisableZeusSpeech.Enabled = True
                    frmMods.chkSSDisableZeusSpeech.ForeColor = Color.Black
                Else
                    frmMods.chkSSDisableZeusSpeech.Checked = False
                    frmMods.chkSSDisableZeusSpeech.Enabled = False
                    frmMods.chkSSDisableZeusSpeech.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' 1.20 and 1.30 share this offset. Keep both entries when either one changes.
                iOffset = &H19747
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H19747
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                ' From 1.15 downward each version has its own offset. Only 1.20 and 1.30 coincide.
                iOffset = &H193F3
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H196C6
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H19465
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H19493
                frmMods.chkSSMoneyNeverGoesDown.Enabled = True
            Else
                frmMods.chkSSMoneyNeverGoesDown.Enabled = False
            End If

            ' This feature compares four bytes at once, read as one Integer. A partial or mixed
            ' patch then matches neither value and ends up disabled.
            If iOffset <> 0 Then
                ' The four bytes start at iOffset. A 1.30 read therefore covers &H19747 through
                ' &H1974A.
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' An unsuffixed hex literal above &H7FFFFFFF is a negative Integer in VB, so it
                ' compares correctly with the signed value GetInteger returns.
                If iValue = &H90909090 Then
                    frmMods.chkSSMoneyNeverGoesDown.Checked = True
                    frmMods.chkSSMoneyNeverGoesDown.Enabled = True
                    frmMods.chkSSMoneyNeverGoesDown.ForeColor = Color.Blue
                ElseIf iValue = &H424442B Then
                    frmMods.chkSSMoneyNeverGoesDown.Checked = False
                    frmMods.chkSSMoneyNeverGoesDown.Enabled = True
                    frmMods.chkSSMoneyNeverGoesDown.ForeColor = Color.Black
                Else
                    frmMods.chkSSMoneyNeverGoesDown.Checked = False
                    frmMods.chkSSMoneyNeverGoesDown.Enabled = False
                    frmMods.chkSSMoneyNeverGoesDown.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Unlimited health sits &HE (14) bytes further on 1.30 than on 1.20: &H2739D -
                ' &H2738F.
                iOffset = &H2739D
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H2738F
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H27017
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H26F1C
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H26EB6
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H26F2D
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
            Else
                frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' Applied is the repeated &H90 word, as in the money check. &H42464D8 is the only
                ' original word accepted.
                If iValue = &H90909090 Then
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Checked = True
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.ForeColor = Color.Blue
                ElseIf iValue = &H42464D8 Then
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Checked = False
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = True
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.ForeColor = Color.Black
                Else
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Checked = False
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.Enabled = False
                    frmMods.chkSSUnlimitedHealthPlayerMonsters.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' In every listed version this offset is &H28 (40) bytes before the
                ' unlimited-health offset. For 1.30, for example, &H2739D - &H28 = &H27375.
                iOffset = &H27375
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H27367
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H26FEF
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H26EF4
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H26E8E
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H26F05
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
            Else
                frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' Only the applied value is shared with the health block. The original words
                ' differ: &H42444D9 here and &H42464D8 there.
                If iValue = &H90909090 Then
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Checked = True
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.ForeColor = Color.Blue
                ElseIf iValue = &H42444D9 Then
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Checked = False
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = True
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.ForeColor = Color.Black
                Else
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Checked = False
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.Enabled = False
                    frmMods.chkSSUnlimitedEnergyPlayerMonsters.ForeColor = Color.Black
                End If
            End If

            ' This mod exists only for 1.20 and 1.30. Every other version disables it.
            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' &H88E3B - &H88DD7 = &H64, the usual gap for this part of game.dll.
                iOffset = &H88E3B
                frmMods.chkSSAllowDecreaseMastery.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H88DD7
                frmMods.chkSSAllowDecreaseMastery.Enabled = True
            Else
                ' 1.15 and older versions land here. The checkbox is disabled, its Checked value
                ' is left as it was, and no byte is read.
                frmMods.chkSSAllowDecreaseMastery.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                If bValue = &HEB Then
                    frmMods.chkSSAllowDecreaseMastery.Checked = True
                    frmMods.chkSSAllowDecreaseMastery.Enabled = True
                    frmMods.chkSSAllowDecreaseMastery.ForeColor = Color.Blue
                ElseIf bValue = &H74 Then
                    frmMods.chkSSAllowDecreaseMastery.Checked = False
                    frmMods.chkSSAllowDecreaseMastery.Enabled = True
                    frmMods.chkSSAllowDecreaseMastery.ForeColor = Color.Black
                Else
                    frmMods.chkSSAllowDecreaseMastery.Checked = False
                    frmMods.chkSSAllowDecreaseMastery.Enabled = False
                    frmMods.chkSSAllowDecreaseMastery.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Potion stacking is another &H64 gap: &HB4265 - &HB4201.
                iOffset = &HB4265
                frmMods.chkBmanPotionStacking.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &HB4201
                frmMods.chkBmanPotionStacking.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &HB3B1C
                frmMods.chkBmanPotionStacking.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &HB4AC2
                frmMods.chkBmanPotionStacking.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &HB4E52
                frmMods.chkBmanPotionStacking.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &HB5063
                frmMods.chkBmanPotionStacking.Enabled = True
            Else
                frmMods.chkBmanPotionStacking.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' &H3788689 is the original word. Any other word, including one where only some of
                ' the four bytes are &H90, disables the option.
                If iValue = &H90909090 Then
                    frmMods.chkBmanPotionStacking.Checked = True
                    frmMods.chkBmanPotionStacking.Enabled = True
                    frmMods.chkBmanPotionStacking.ForeColor = Color.Blue
                ElseIf iValue = &H3788689 Then
                    frmMods.chkBmanPotionStacking.Checked = False
                    frmMods.chkBmanPotionStacking.Enabled = True
                    frmMods.chkBmanPotionStacking.ForeColor = Color.Black
                Else
                    frmMods.chkBmanPotionStacking.Checked = False
                    frmMods.chkBmanPotionStacking.Enabled = False
                    frmMods.chkBmanPotionStacking.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Flying bodies has a &HE gap between 1.30 and 1.20 (&H387CC - &H387BE), like the
                ' health and energy features.
                iOffset = &H387CC
                frmMods.chkBmanFlyingBodies.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H387BE
                frmMods.chkBmanFlyingBodies.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H38727
                frmMods.chkBmanFlyingBodies.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H38324
                frmMods.chkBmanFlyingBodies.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H383D7
                frmMods.chkBmanFlyingBodies.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H38544
                frmMods.chkBmanFlyingBodies.Enabled = True
            Else
                frmMods.chkBmanFlyingBodies.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' Here the expected values differ per version, so each value is paired with its
                ' version. A value valid for one version does not count as applied on another.
                ' 1.08, 1.20 and 1.30 share the applied value, but all six versions have different
                ' original values.
                If (iValue = &H101729A0 And frmMain.TQChar.Version = "1.08") Or (iValue = &H10171AA0 And frmMain.TQChar.Version = "1.01") Or (iValue = &H10170B58 And frmMain.TQChar.Version = "1.11") Or (iValue = &H10173200 And frmMain.TQChar.Version = "1.15") Or (iValue = &H101729A0 And frmMain.TQChar.Version = "1.20") Or (iValue = &H101729A0 And frmMain.TQChar.Version = "1.30") Then
                    ' For example, a 1.20 file holding &H101729A0 is checked. The same word in a
                    ' 1.11 file matches neither list and disables the option.
                    frmMods.chkBmanFlyingBodies.Checked = True
                    frmMods.chkBmanFlyingBodies.Enabled = True
                    frmMods.chkBmanFlyingBodies.ForeColor = Color.Blue
                ElseIf (iValue = &H10131B48 And frmMain.TQChar.Version = "1.08") Or (iValue = &H10130AB0 And frmMain.TQChar.Version = "1.01") Or (iValue = &H10131B70 And frmMain.TQChar.Version = "1.11") Or (iValue = &H10131C18 And frmMain.TQChar.Version = "1.15") Or (iValue = &H10132BB0 And frmMain.TQChar.Version = "1.20") Or (iValue = &H10132DB0 And frmMain.TQChar.Version = "1.30") Then
                    ' For example, 1.30 counts as original only with &H10132DB0. &H10132BB0, the
                    ' 1.20 original, does not match on 1.30.
                    frmMods.chkBmanFlyingBodies.Checked = False
                    frmMods.chkBmanFlyingBodies.Enabled = True
                    frmMods.chkBmanFlyingBodies.ForeColor = Color.Black
                Else
                    frmMods.chkBmanFlyingBodies.Checked = False
                    frmMods.chkBmanFlyingBodies.Enabled = False
                    frmMods.chkBmanFlyingBodies.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' In every listed version, show damage lies &H269 bytes after flying bodies. For
                ' 1.30, for example, &H387CC + &H269 = &H38A35.
                iOffset = &H38A35
                frmMods.chkBmanShowDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H38A27
                frmMods.chkBmanShowDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H38990
                frmMods.chkBmanShowDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H3858D
                frmMods.chkBmanShowDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H38640
                frmMods.chkBmanShowDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H387AD
                frmMods.chkBmanShowDamage.Enabled = True
            Else
                frmMods.chkBmanShowDamage.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' &H1AD850F is the only original word accepted. Applied is the repeated &H90 word.
                If iValue = &H90909090 Then
                    frmMods.chkBmanShowDamage.Checked = True
                    frmMods.chkBmanShowDamage.Enabled = True
                    frmMods.chkBmanShowDamage.ForeColor = Color.Blue
                ElseIf iValue = &H1AD850F Then
                    frmMods.chkBmanShowDamage.Checked = False
                    frmMods.chkBmanShowDamage.Enabled = True
                    frmMods.chkBmanShowDamage.ForeColor = Color.Black
                Else
                    frmMods.chkBmanShowDamage.Checked = False
                    frmMods.chkBmanShowDamage.Enabled = False
                    frmMods.chkBmanShowDamage.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            ' Only 1.08 has an offset for this mod.
            If frmMain.TQChar.Version = "1.08" Then
                ' This offset lies between the 1.08 show-damage offset &H38640 and the 1.08
                ' pet-damage offset &H38752.
                iOffset = &H386B5
                frmMods.chkBmanRockinCriticals.Enabled = True
            Else
                ' Every other version, including 1.20 and 1.30, disables this checkbox and skips
                ' the read.
                frmMods.chkBmanRockinCriticals.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' Neither state here is the repeated filler word used by other features, so both
                ' values must match exactly.
                If iValue = &H11A1EE9 Then
                    frmMods.chkBmanRockinCriticals.Checked = True
                    frmMods.chkBmanRockinCriticals.Enabled = True
                    frmMods.chkBmanRockinCriticals.ForeColor = Color.Blue
                ElseIf iValue = &H516B4D8D Then
                    frmMods.chkBmanRockinCriticals.Checked = False
                    frmMods.chkBmanRockinCriticals.Enabled = True
                    frmMods.chkBmanRockinCriticals.ForeColor = Color.Black
                Else
                    frmMods.chkBmanRockinCriticals.Checked = False
                    frmMods.chkBmanRockinCriticals.Enabled = False
                    frmMods.chkBmanRockinCriticals.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Relics in uniques also has a &H64 gap between 1.30 and 1.20: &H9755B - &H974F7.
                iOffset = &H9755B
                frmMods.chkBmanRelicsInUniques.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H974F7
                frmMods.chkBmanRelicsInUniques.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H96E19
                frmMods.chkBmanRelicsInUniques.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H98114
                frmMods.chkBmanRelicsInUniques.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H983E6
                frmMods.chkBmanRelicsInUniques.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H986F4
                frmMods.chkBmanRelicsInUniques.Enabled = True
            Else
                frmMods.chkBmanRelicsInUniques.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' The applied and original values differ only in their low 16 bits. Both checks
                ' therefore also confirm that the neighbouring bytes are unchanged.
                If iValue = &HF8839090 Then
                    ' Both literals here are above &H7FFFFFFF, so, as noted at the money check,
                    ' they are negative Integers. That matches the signed value from GetInteger.
                    frmMods.chkBmanRelicsInUniques.Checked = True
                    frmMods.chkBmanRelicsInUniques.Enabled = True
                    frmMods.chkBmanRelicsInUniques.ForeColor = Color.Blue
                ElseIf iValue = &HF8831274 Then
                    frmMods.chkBmanRelicsInUniques.Checked = False
                    frmMods.chkBmanRelicsInUniques.Enabled = True
                    frmMods.chkBmanRelicsInUniques.ForeColor = Color.Black
                Else
                    frmMods.chkBmanRelicsInUniques.Checked = False
                    frmMods.chkBmanRelicsInUniques.Enabled = False
                    frmMods.chkBmanRelicsInUniques.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' From 1.08 to 1.30 this offset is &H2EE below the relics-in-uniques offset. For
                ' 1.01 the gap is &H2E2 (&H986F4 - &H98412), so the versions do not share one
                ' fixed distance.
                iOffset = &H9726D
                frmMods.chkBmanRelicsInAll.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H97209
                frmMods.chkBmanRelicsInAll.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H96B2B
                frmMods.chkBmanRelicsInAll.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H97E26
                frmMods.chkBmanRelicsInAll.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H980F8
                frmMods.chkBmanRelicsInAll.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H98412
                frmMods.chkBmanRelicsInAll.Enabled = True
            Else
                frmMods.chkBmanRelicsInAll.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' The applied and original values share only their top byte. The other three bytes
                ' decide the state.
                If iValue = &HEB9001B0 Then
                    ' &HEB9001B0 and &HEBC0950F are both negative Integers, for the same reason as
                    ' the relics-in-uniques values.
                    frmMods.chkBmanRelicsInAll.Checked = True
                    frmMods.chkBmanRelicsInAll.Enabled = True
                    frmMods.chkBmanRelicsInAll.ForeColor = Color.Blue
                ElseIf iValue = &HEBC0950F Then
                    frmMods.chkBmanRelicsInAll.Checked = False
                    frmMods.chkBmanRelicsInAll.Enabled = True
                    frmMods.chkBmanRelicsInAll.ForeColor = Color.Black
                Else
                    frmMods.chkBmanRelicsInAll.Checked = False
                    frmMods.chkBmanRelicsInAll.Enabled = False
                    frmMods.chkBmanRelicsInAll.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' In every listed version this offset is &H1F0 below the relics-in-all offset. For
                ' 1.30, for example, &H9726D - &H1F0 = &H9707D.
                iOffset = &H9707D
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H97019
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H9693B
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H97C36
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H97F08
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H98222
                frmMods.chkBmanRelicsAreRelative.Enabled = True
            Else
                frmMods.chkBmanRelicsAreRelative.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' A single byte at this offset tells the two states apart.
                If bValue = &HB3 Then
                    frmMods.chkBmanRelicsAreRelative.Checked = True
                    frmMods.chkBmanRelicsAreRelative.Enabled = True
                    frmMods.chkBmanRelicsAreRelative.ForeColor = Color.Blue
                ElseIf bValue = &H32 Then
                    frmMods.chkBmanRelicsAreRelative.Checked = False
                    frmMods.chkBmanRelicsAreRelative.Enabled = True
                    frmMods.chkBmanRelicsAreRelative.ForeColor = Color.Black
                Else
                    frmMods.chkBmanRelicsAreRelative.Checked = False
                    frmMods.chkBmanRelicsAreRelative.Enabled = False
                    frmMods.chkBmanRelicsAreRelative.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' As with money never goes down, 1.20 and 1.30 share this offset. In every version
                ' it is &HE18 after that feature's offset, for example &H19747 + &HE18 = &H1A55F.
                iOffset = &H1A55F
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H1A55F
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H1A20B
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H1A4DE
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H1A27D
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H1A2AB
                frmMods.chkBmanRemoveBrokenItems.Enabled = True
            Else
                frmMods.chkBmanRemoveBrokenItems.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' As with the relic check, only the low 16 bits differ. The matching high half
                ' confirms the surrounding code is as expected.
                If iValue = &H4D8D9090 Then
                    frmMods.chkBmanRemoveBrokenItems.Checked = True
                    frmMods.chkBmanRemoveBrokenItems.Enabled = True
                    frmMods.chkBmanRemoveBrokenItems.ForeColor = Color.Blue
                ElseIf iValue = &H4D8D0874 Then
                    frmMods.chkBmanRemoveBrokenItems.Checked = False
                    frmMods.chkBmanRemoveBrokenItems.Enabled = True
                    frmMods.chkBmanRemoveBrokenItems.ForeColor = Color.Black
                Else
                    frmMods.chkBmanRemoveBrokenItems.Checked = False
                    frmMods.chkBmanRemoveBrokenItems.Enabled = False
                    frmMods.chkBmanRemoveBrokenItems.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Pet damage lies &H112 bytes after show damage in every listed version. For 1.30,
                ' for example, &H38A35 + &H112 = &H38B47.
                iOffset = &H38B47
                frmMods.chkBmanShowPetDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H38B39
                frmMods.chkBmanShowPetDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H38AA2
                frmMods.chkBmanShowPetDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H3869F
                frmMods.chkBmanShowPetDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H38752
                frmMods.chkBmanShowPetDamage.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H388BF
                frmMods.chkBmanShowPetDamage.Enabled = True
            Else
                frmMods.chkBmanShowPetDamage.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' Applied is the repeated &H90 word, and &H92850F is the only original word
                ' accepted.
                If iValue = &H90909090 Then
                    frmMods.chkBmanShowPetDamage.Checked = True
                    frmMods.chkBmanShowPetDamage.Enabled = True
                    frmMods.chkBmanShowPetDamage.ForeColor = Color.Blue
                ElseIf iValue = &H92850F Then
                    frmMods.chkBmanShowPetDamage.Checked = False
                    frmMods.chkBmanShowPetDamage.Enabled = True
                    frmMods.chkBmanShowPetDamage.ForeColor = Color.Black
                Else
                    frmMods.chkBmanShowPetDamage.Checked = False
                    frmMods.chkBmanShowPetDamage.Enabled = False
                    frmMods.chkBmanShowPetDamage.ForeColor = Color.Black
                End If
            End If

            iOffset = 0

            ' The next four settings are only known for 1.20 and 1.30. On those versions each
            ' offset is exactly &H100 higher on 1.30 than on 1.20, for example &H120DE0 becomes
            ' &H120EE0.
            If frmMain.TQChar.Version = "1.30" Then
                iOffset = &H120EE0
                frmMods.chkRavenExperienceMultiplier.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H120DE0
                frmMods.chkRavenExperienceMultiplier.Enabled = True
            Else
                frmMods.chkRavenExperienceMultiplier.Enabled = False
            End If

            If iOffset <> 0 Then
                ' GetByte reads the stored amount at &H120EE0 on 1.30 or at &H120DE0 on 1.20.
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' This byte stores the chosen amount itself, not an on/off marker. Values 1 to 250
                ' count as applied, 0 as not applied, and 251 to 255 as unrecognised, which
                ' disables the option.
                If bValue >= 1 And bValue <= 250 Then
                    frmMods.chkRavenExperienceMultiplier.Checked = True
                    frmMods.chkRavenExperienceMultiplier.Enabled = True
                    frmMods.chkRavenExperienceMultiplier.ForeColor = Color.Blue
                    ' The label shows the stored amount. For example, a byte of 3 gives
                    ' "Experience Multiplier X3".
                    frmMods.chkRavenExperienceMultiplier.Text = "Experience Multiplier X" & bValue & " (v1.20 to v1.30)"
                ElseIf bValue = 0 Then
                    frmMods.chkRavenExperienceMultiplier.Checked = False
                    frmMods.chkRavenExperienceMultiplier.Enabled = True
                    frmMods.chkRavenExperienceMultiplier.ForeColor = Color.Black
                    ' The text is reset here because the applied branch may have written a number
                    ' into it on an earlier call.
                    frmMods.chkRavenExperienceMultiplier.Text = "Увеличение опыта (v1.20 до v1.30)"
                Else
                    frmMods.chkRavenExperienceMultiplier.Checked = False
                    frmMods.chkRavenExperienceMultiplier.Enabled = False
                    frmMods.chkRavenExperienceMultiplier.ForeColor = Color.Black
                    ' The disabled branch resets the text too, so an unrecognised byte never
                    ' leaves an old multiplier on the label.
                    frmMods.chkRavenExperienceMultiplier.Text = "Увеличение опыта (v1.20 до v1.30)"
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' On both versions the stat-points byte is &H1D after the experience byte:
                ' &H120EE0 + &H1D = &H120EFD.
                iOffset = &H120EFD
                frmMods.chkRavenStatsPerLevel.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H120DFD
                frmMods.chkRavenStatsPerLevel.Enabled = True
            Else
                frmMods.chkRavenStatsPerLevel.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' Same range rule as the experience byte: 1 to 250 is applied, 0 is not applied,
                ' anything higher is unrecognised.
                If bValue >= 1 And bValue <= 250 Then
                    frmMods.chkRavenStatsPerLevel.Checked = True
                    frmMods.chkRavenStatsPerLevel.Enabled = True
                    frmMods.chkRavenStatsPerLevel.ForeColor = Color.Blue
                    ' The label embeds the byte, so a byte of 5 reads "Stat Points Gained Per
                    ' Level Is 5".
                    frmMods.chkRavenStatsPerLevel.Text = "Stat Points Gained Per Level Is " & bValue & " (v1.20 to v1.30)"
                ElseIf bValue = 0 Then
                    frmMods.chkRavenStatsPerLevel.Checked = False
                    frmMods.chkRavenStatsPerLevel.Enabled = True
                    frmMods.chkRavenStatsPerLevel.ForeColor = Color.Black
                    ' As with the experience label, the unapplied text replaces any number shown
                    ' by an earlier call.
                    frmMods.chkRavenStatsPerLevel.Text = "Очки характеристик за уровень (v1.20 до v1.30)"
                Else
                    frmMods.chkRavenStatsPerLevel.Checked = False
                    frmMods.chkRavenStatsPerLevel.Enabled = False
                    frmMods.chkRavenStatsPerLevel.ForeColor = Color.Black
                    frmMods.chkRavenStatsPerLevel.Text = "Очки характеристик за уровень (v1.20 до v1.30)"
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' Skill points sit &HA after stat points: &H120EFD + &HA = &H120F07.
                iOffset = &H120F07
                frmMods.chkRavenSkillsPerLevel.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H120E07
                frmMods.chkRavenSkillsPerLevel.Enabled = True
            Else
                frmMods.chkRavenSkillsPerLevel.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' Same range rule again for the skill points byte.
                If bValue >= 1 And bValue <= 250 Then
                    frmMods.chkRavenSkillsPerLevel.Checked = True
                    frmMods.chkRavenSkillsPerLevel.Enabled = True
                    frmMods.chkRavenSkillsPerLevel.ForeColor = Color.Blue
                    frmMods.chkRavenSkillsPerLevel.Text = "Skill Points Gained Per Level Is " & bValue & " (v1.20 to v1.30)"
                ElseIf bValue = 0 Then
                    frmMods.chkRavenSkillsPerLevel.Checked = False
                    frmMods.chkRavenSkillsPerLevel.Enabled = True
                    frmMods.chkRavenSkillsPerLevel.ForeColor = Color.Black
                    frmMods.chkRavenSkillsPerLevel.Text = "Очки умений за уровень (v1.20 до v1.30)"
                Else
                    frmMods.chkRavenSkillsPerLevel.Checked = False
                    frmMods.chkRavenSkillsPerLevel.Enabled = False
                    frmMods.chkRavenSkillsPerLevel.ForeColor = Color.Black
                    frmMods.chkRavenSkillsPerLevel.Text = "Очки умений за уровень (v1.20 до v1.30)"
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' The chance value is a four-byte Integer at &H120F22 on 1.30, &H1B after the
                ' skill-points byte.
                iOffset = &H120F22
                frmMods.chkRavenChanceMultiplier.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H120E22
                frmMods.chkRavenChanceMultiplier.Enabled = True
            Else
                frmMods.chkRavenChanceMultiplier.Enabled = False
            End If

            If iOffset <> 0 Then
                Dim iValue As Integer = frmMain.TQChar.GetInteger(iOffset, objMemoryStream)
                ' This value must be a nonzero multiple of 50. The multiplier is 1 plus the value
                ' divided by 50. For example, 100 gives 1 + 2 = 3, so the label reads "X3" and Tag
                ' holds 3. The Mod test keeps the result a whole number.
                If iValue <> 0 And iValue Mod 50 = 0 Then
                    frmMods.chkRavenChanceMultiplier.Checked = True
                    frmMods.chkRavenChanceMultiplier.Enabled = True
                    frmMods.chkRavenChanceMultiplier.ForeColor = Color.Blue
                    ' The / operator gives a Double. Once the Mod test has passed, it prints
                    ' without a fraction: 250 gives 1 + 5 = 6, so the label reads "X6".
                    frmMods.chkRavenChanceMultiplier.Text = "Unique Chance Multiplier X" & (1 + (iValue / 50)) & " (Chests) (v1.20 to v1.30)"
                    ' Tag carries the current multiplier for use outside this method. It is reset
                    ' to 1 in both other branches, meaning no multiplier.
                    frmMods.chkRavenChanceMultiplier.Tag = 1 + (iValue / 50)
                ElseIf iValue = 0 Then
                    frmMods.chkRavenChanceMultiplier.Checked = False
                    frmMods.chkRavenChanceMultiplier.Enabled = True
                    frmMods.chkRavenChanceMultiplier.ForeColor = Color.Black
                    frmMods.chkRavenChanceMultiplier.Text = "Unique Chance Multiplier (Chests) (v1.20 to v1.30)"
                    ' The value 0 means not applied. A nonzero value that is not a multiple of 50
                    ' falls to the disabled branch.
                    frmMods.chkRavenChanceMultiplier.Tag = 1
                Else
                    frmMods.chkRavenChanceMultiplier.Checked = False
                    frmMods.chkRavenChanceMultiplier.Enabled = False
                    frmMods.chkRavenChanceMultiplier.ForeColor = Color.Black
                    frmMods.chkRavenChanceMultiplier.Text = "Unique Chance Multiplier (Chests) (v1.20 to v1.30)"
                    frmMods.chkRavenChanceMultiplier.Tag = 1
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' The chest-items byte is &HE before the chance value: &H120F22 - &HE = &H120F14.
                iOffset = &H120F14
                frmMods.chkRavenChestItems.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H120E14
                frmMods.chkRavenChestItems.Enabled = True
            Else
                frmMods.chkRavenChestItems.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' Any nonzero byte counts as applied and is taken as the item count. For example,
                ' 5 gives "+5" and Tag 5.
                If bValue <> 0 Then
                    frmMods.chkRavenChestItems.Checked = True
                    frmMods.chkRavenChestItems.Enabled = True
                    frmMods.chkRavenChestItems.ForeColor = Color.Blue
                    ' Tag keeps the raw byte, so any code reading it gets the same number the
                    ' label shows.
                    frmMods.chkRavenChestItems.Text = "Increase Chest Items +" & bValue & " (v1.20 to v1.30)"
                    frmMods.chkRavenChestItems.Tag = bValue
                ElseIf bValue = 0 Then
                    frmMods.chkRavenChestItems.Checked = False
                    frmMods.chkRavenChestItems.Enabled = True
                    frmMods.chkRavenChestItems.ForeColor = Color.Black
                    frmMods.chkRavenChestItems.Text = "Увел. количество вещей в сундуках на # (v1.20 до v1.30)"
                    ' Tag 0 means no extra chest items.
                    frmMods.chkRavenChestItems.Tag = 0
                Else
                    frmMods.chkRavenChestItems.Checked = False
                    frmMods.chkRavenChestItems.Enabled = False
                    frmMods.chkRavenChestItems.ForeColor = Color.Black
                    frmMods.chkRavenChestItems.Text = "Увел. количество вещей в сундуках на # (v1.20 до v1.30)"
                    frmMods.chkRavenChestItems.Tag = 0
                End If
            End If

            iOffset = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' No gold drops has a &H54 gap between 1.30 and 1.20 (&H7AA65 - &H7AA11), like the
                ' Zeus speech feature.
                iOffset = &H7AA65
                frmMods.chkNoGoldDrops.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H7AA11
                frmMods.chkNoGoldDrops.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H7A138
                frmMods.chkNoGoldDrops.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H79A1E
                frmMods.chkNoGoldDrops.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H79D8E
                frmMods.chkNoGoldDrops.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H7A0F0
                frmMods.chkNoGoldDrops.Enabled = True
            Else
                frmMods.chkNoGoldDrops.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' A single byte decides the state for this mod.
                If bValue = &H90 Then
                    ' &H90 means applied and &HF is the original byte.
                    frmMods.chkNoGoldDrops.Checked = True
                    frmMods.chkNoGoldDrops.Enabled = True
                    frmMods.chkNoGoldDrops.ForeColor = Color.Blue
                ElseIf bValue = &HF Then
                    frmMods.chkNoGoldDrops.Checked = False
                    frmMods.chkNoGoldDrops.Enabled = True
                    frmMods.chkNoGoldDrops.ForeColor = Color.Black
                Else
                    frmMods.chkNoGoldDrops.Checked = False
                    frmMods.chkNoGoldDrops.Enabled = False
                    frmMods.chkNoGoldDrops.ForeColor = Color.Black
                End If
            End If

            ' game.dll is finished. The same variable objMemoryStream is used next for engine.dll.
            objMemoryStream.Close()
        Else
            ' Reached when game.dll is missing or the version is "N/A". The whole group of
            ' game.dll frames is disabled rather than each checkbox.
            frmMods.fraSoulSeekkor.Enabled = False
            frmMods.fraBman.Enabled = False
            frmMods.fraRaven.Enabled = False
            frmMods.fraTeamAGRU.Enabled = False
        End If

        ' engine.dll has only the time-of-day mod. Its frame is handled separately, so a missing
        ' engine.dll does not affect the game.dll frames.
        If Exists(frmMain.strGameDir & "\Engine.dll") And Not frmMain.TQChar.Version = "N/A" Then
            ' fraMaxSound is enabled again here, so a disable from an earlier call does not leave
            ' the frame greyed.
            frmMods.fraMaxSound.Enabled = True

            ' OpenFile now loads engine.dll into the variable that held game.dll. All offsets
            ' below count within engine.dll.
            frmMain.TQChar.OpenFile(frmMain.strGameDir & "\Engine.dll", objMemoryStream)

            ' This iOffset is declared inside this If and is separate from the one in the game.dll
            ' block. It starts at 0.
            Dim iOffset As Integer = 0

            If frmMain.TQChar.Version = "1.30" Then
                ' This engine.dll offset differs by &H50 between 1.30 and 1.20 (&H1E434 -
                ' &H1E3E4). The 1.15 offset &H1E584 is higher than both.
                iOffset = &H1E434
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.20" Then
                iOffset = &H1E3E4
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.15" Then
                iOffset = &H1E584
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.11" Then
                iOffset = &H1D6E4
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.08" Then
                iOffset = &H1D4B4
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            ElseIf frmMain.TQChar.Version = "1.01" Then
                iOffset = &H1DDF4
                frmMods.chkMaxSoundFreezeTime.Enabled = True
            Else
                ' An unlisted version skips the read, so the checkbox text and Checked value stay
                ' as an earlier call left them.
                frmMods.chkMaxSoundFreezeTime.Enabled = False
            End If

            If iOffset <> 0 Then
                bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                ' When this byte shows the mod is applied, the value stored right after it is read
                ' for display.
                If bValue = &HB8 Then
                    ' &HB8 means applied and &H8B means original. Only the applied branch reads a
                    ' second value.
                    frmMods.chkMaxSoundFreezeTime.Checked = True
                    frmMods.chkMaxSoundFreezeTime.Enabled = True
                    frmMods.chkMaxSoundFreezeTime.ForeColor = Color.Blue
                    ' For every version, iTimeOffset is iOffset + 1. For example, 1.30 uses &H1E434 for the
                    ' marker byte and &H1E435 for the stored Single.
                    Dim iTimeOffset As Integer = 0

                    If frmMain.TQChar.Version = "1.30" Then
                        iTimeOffset = &H1E435
                    ElseIf frmMain.TQChar.Version = "1.20" Then
                        iTimeOffset = &H1E3E5
                    ElseIf frmMain.TQChar.Version = "1.15" Then
                        iTimeOffset = &H1E585
                    ElseIf frmMain.TQChar.Version = "1.11" Then
                        iTimeOffset = &H1D6E5
                    ElseIf frmMain.TQChar.Version = "1.08" Then
                        iTimeOffset = &H1D4B5
                    ElseIf frmMain.TQChar.Version = "1.01" Then
                        iTimeOffset = &H1DDF5
                    End If

                    ' iTimeOffset stays 0 only for a version missing from the list above. In that case the
                    ' label keeps its previous text.
                    If iTimeOffset > 0 Then
                        ' GetSingle reads the value at iTimeOffset from the engine.dll stream.
                        ' Concatenating it into the label uses the default string form of a
                        ' Single.
                        Dim sVal As Single = frmMain.TQChar.GetSingle(iTimeOffset, objMemoryStream)
                        ' The label shows the frozen time value read from the file.
                        frmMods.chkMaxSoundFreezeTime.Text = "Freeze Time Of Day <" & sVal & "> (v1.01 to v1.30)"
                    End If
                ElseIf bValue = &H8B Then
                    ' The text is reset here so a frozen time shown by an earlier call no longer
                    ' appears.
                    frmMods.chkMaxSoundFreezeTime.Checked = False
                    frmMods.chkMaxSoundFreezeTime.Enabled = True
                    frmMods.chkMaxSoundFreezeTime.ForeColor = Color.Black
                    frmMods.chkMaxSoundFreezeTime.Text = "Остановить время суток (v1.01 до v1.30)"
                Else
                    frmMods.chkMaxSoundFreezeTime.Checked = False
                    frmMods.chkMaxSoundFreezeTime.Enabled = False
                    frmMods.chkMaxSoundFreezeTime.ForeColor = Color.Black
                    frmMods.chkMaxSoundFreezeTime.Text = "Остановить время суток (v1.01 до v1.30)"
                End If
            End If

            ' engine.dll is closed before the executable is loaded into the same variable.
            objMemoryStream.Close()
        Else
            ' Only the engine frame is disabled here. The game.dll frames keep whatever state the
            ' blocks above gave them.
            frmMods.fraMaxSound.Enabled = False
        End If

        ' The executable holds two mods, both known only for 1.20 and 1.30. Other recognised
        ' versions end up with both options disabled in the blocks below.
        If Exists(frmMain.strGameDir & "\Titan Quest.exe") And Not frmMain.TQChar.Version = "N/A" Then
            ' Both executable checkboxes are enabled first. The version blocks below disable them
            ' again on versions other than 1.20 and 1.30.
            frmMods.chkSSUndoMasteryAnytime.Enabled = True
            frmMods.chkSSPermanentPatchGame.Enabled = True

            If Exists(frmMain.strGameDir & "\Titan Quest.exe") Then
                ' The main executable is loaded into the shared stream, and both offsets below
                ' count within it.
                frmMain.TQChar.OpenFile(frmMain.strGameDir & "\Titan Quest.exe", objMemoryStream)

                Dim iOffset As Integer = 0

                If frmMain.TQChar.Version = "1.30" Then
                    ' The gap between 1.30 and 1.20 here is &H1B0: &H73BDC - &H73A2C.
                    iOffset = &H73BDC
                    frmMods.chkSSUndoMasteryAnytime.Enabled = True
                ElseIf frmMain.TQChar.Version = "1.20" Then
                    iOffset = &H73A2C
                    frmMods.chkSSUndoMasteryAnytime.Enabled = True
                Else
                    frmMods.chkSSUndoMasteryAnytime.Enabled = False
                End If

                If iOffset <> 0 Then
                    bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                    ' This is the same &HEB applied and &H74 original pair as the mastery check in
                    ' game.dll.
                    If bValue = &HEB Then
                        frmMods.chkSSUndoMasteryAnytime.Checked = True
                        frmMods.chkSSUndoMasteryAnytime.Enabled = True
                        frmMods.chkSSUndoMasteryAnytime.ForeColor = Color.Blue
                    ElseIf bValue = &H74 Then
                        frmMods.chkSSUndoMasteryAnytime.Checked = False
                        frmMods.chkSSUndoMasteryAnytime.Enabled = True
                        frmMods.chkSSUndoMasteryAnytime.ForeColor = Color.Black
                    Else
                        frmMods.chkSSUndoMasteryAnytime.Checked = False
                        frmMods.chkSSUndoMasteryAnytime.Enabled = False
                        frmMods.chkSSUndoMasteryAnytime.ForeColor = Color.Black
                    End If
                End If

                iOffset = 0

                ' 1.20 and 1.30 share this offset.
                If frmMain.TQChar.Version = "1.30" Then
                    iOffset = &H3CB1
                    frmMods.chkSSPermanentPatchGame.Enabled = True
                ElseIf frmMain.TQChar.Version = "1.20" Then
                    iOffset = &H3CB1
                    frmMods.chkSSPermanentPatchGame.Enabled = True
                Else
                    frmMods.chkSSPermanentPatchGame.Enabled = False
                End If

                If iOffset <> 0 Then
                    bValue = frmMain.TQChar.GetByte(iOffset, objMemoryStream)
                    ' Here a zero byte means applied, unlike the other settings above where 0
                    ' means not applied.
                    If bValue = &H0 Then
                        ' For example, a byte of &H4 reads as not applied, while a byte of &H1
                        ' disables the checkbox.
                        frmMods.chkSSPermanentPatchGame.Checked = True
                        frmMods.chkSSPermanentPatchGame.Enabled = True
                        frmMods.chkSSPermanentPatchGame.ForeColor = Color.Blue
                    ElseIf bValue = &H4 Then
                        frmMods.chkSSPermanentPatchGame.Checked = False
                        frmMods.chkSSPermanentPatchGame.Enabled = True
                        frmMods.chkSSPermanentPatchGame.ForeColor = Color.Black
                    Else
                        frmMods.chkSSPermanentPatchGame.Checked = False
                        frmMods.chkSSPermanentPatchGame.Enabled = False
                        frmMods.chkSSPermanentPatchGame.ForeColor = Color.Black
                    End If
                End If
            End If

            ' The executable's stream is closed here. This is reached only when Titan Quest.exe
            ' existed and the version was not "N/A".
            objMemoryStream.Close()
        Else
            ' Without the executable or a known version, both options are disabled and their
            ' Checked values are left unchanged.
            frmMods.chkSSUndoMasteryAnytime.Enabled = False
            frmMods.chkSSPermanentPatchGame.Enabled = False
        End If

        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub

' Every runtime error after the On Error line lands here, whether it came from FileCopy, FileOpen,
' FilePut, OpenFile or a TQChar read.
ErrorHandler:
        ' The error is passed on with a tag naming this method. No cleanup runs here, so objMemoryStream may
        ' still be open, and controls set before the failure keep their state.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(CheckMods() Error)")
    End Sub

End Module
