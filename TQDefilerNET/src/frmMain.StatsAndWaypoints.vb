Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Stats Tab Buttons"
    ''' <summary>
    ''' Each stat handler follows one sequence. It checks that the character file exists, runs
    ''' CheckIsRunning, and asks for the value with the current label text as the default. It leaves
    ''' when the value is unchanged or out of range, then records the undo entry, writes the file,
    ''' and updates the cached TQChar property and the label. Any error raised on the way is passed
    ''' to ErrorEvent with a tag naming the stat, including text that cannot convert to a number.
    ''' </summary>
    Private Sub cmdChangeStrength_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeStrength.Click
        On Error GoTo StrengthError
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        ' InputBox returns text, and assigning it to a Single converts it, so text that is not a
        ' number raises and jumps to StrengthError before anything is written.
        Dim intStrength As Single = InputBox("Пожалуйста введите # силы, максимум можно ввести 100,000,000:" & vbCr & "ПРИМЕЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Количество силы", lblStrength.Text)
        ' The label is formatted with "#,##0", and CDbl reads that grouped text back under the
        ' same culture. So entering the number already shown ends the handler before any undo
        ' entry, backup or write.
        If intStrength = CDbl(lblStrength.Text) Then Exit Sub
        If intStrength > 100000000 Then MsgBox("Сила не может быть больше 100 000 000!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intStrength < 0 Then MsgBox("Сила не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        ' The undo entry is "offset:old value", built from the cached Strength before it is
        ' overwritten. Taking it after the write would record the new value instead of the one to
        ' restore.
        TQChar.AddUndo(TQChar.locStrength & ":" & CStr(TQChar.Strength))

        ' SetValue gets the file offset, the new value and the backup suffix. Strength and the
        ' label change only after it returns, so an error inside it leaves both showing the old
        ' number.
        TQChar.SetValue(TQChar.locStrength, intStrength, "strengthbak")
        TQChar.Strength = intStrength
        lblStrength.Text = Format(intStrength, "#,##0")

        On Error GoTo 0
        Exit Sub
StrengthError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Strength Error)")
    End Sub

    ''' <summary>
    ''' Same sequence as cmdChangeStrength_Click, for locDexterity, the Dexterity property and the
    ''' "dexteritybak" suffix.
    ''' </summary>
    Private Sub cmdChangeDexterity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeDexterity.Click
        On Error GoTo DexterityError
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        Dim intDexterity As Single = InputBox("Пожалуйста введите # ловкости, максимум можно ввести 100,000,000:" & vbCr & "ПРИМЕЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Количество ловкости", lblDexterity.Text)
        If intDexterity = CDbl(lblDexterity.Text) Then Exit Sub
        If intDexterity > 100000000 Then MsgBox("Ловкость не может быть больше 100 000 000!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intDexterity < 0 Then MsgBox("Ловкость не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locDexterity & ":" & CStr(TQChar.Dexterity))

        TQChar.SetValue(TQChar.locDexterity, intDexterity, "dexteritybak")
        TQChar.Dexterity = intDexterity
        lblDexterity.Text = Format(intDexterity, "#,##0")

        On Error GoTo 0
        Exit Sub
DexterityError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Dexterity Error)")
    End Sub

    ''' <summary>
    ''' Same sequence as cmdChangeStrength_Click, for locIntelligence, the Intelligence property and
    ''' the "intelligencebak" suffix.
    ''' </summary>
    Private Sub cmdChangeIntelligence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeIntelligence.Click
        On Error GoTo IntelligenceError
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        Dim intIntelligence As Single = InputBox("Пожалуйста введите # интеллекта, максимум можно ввести 100,000,000:" & vbCr & "ПРИМЕЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Количество интеллекта", lblIntelligence.Text)
        If intIntelligence = CDbl(lblIntelligence.Text) Then Exit Sub
        If intIntelligence > 100000000 Then MsgBox("Интеллект не может быть больше 100 000 000!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intIntelligence < 0 Then MsgBox("Интеллект не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locIntelligence & ":" & CStr(TQChar.Intelligence))

        TQChar.SetValue(TQChar.locIntelligence, intIntelligence, "intelligencebak")
        TQChar.Intelligence = intIntelligence
        lblIntelligence.Text = Format(intIntelligence, "#,##0")

        On Error GoTo 0
        Exit Sub
IntelligenceError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Intelligence Error)")
    End Sub

    ''' <summary>
    ''' Same sequence as cmdChangeStrength_Click, for locEnergy, the Energy property and the
    ''' "energybak" suffix.
    ''' </summary>
    Private Sub cmdChangeEnergy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeEnergy.Click
        On Error GoTo EnergyError
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        Dim intEnergy As Single = InputBox("Пожалуйста введите # энергии, максимум можно ввести 100,000,000:" & vbCr & "ПРИМЕЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Количество энергии", lblEnergy.Text)
        If intEnergy = CDbl(lblEnergy.Text) Then Exit Sub
        If intEnergy > 100000000 Then MsgBox("Энергия не может быть больше 100 000 000!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intEnergy < 0 Then MsgBox("Энергия не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locEnergy & ":" & CStr(TQChar.Energy))

        TQChar.SetValue(TQChar.locEnergy, intEnergy, "energybak")
        TQChar.Energy = intEnergy
        lblEnergy.Text = Format(intEnergy, "#,##0")

        On Error GoTo 0
        Exit Sub
EnergyError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Energy Error)")
    End Sub

    ''' <summary>
    ''' Same sequence as the attribute handlers, but the input is an Integer, so the ceiling is
    ''' Int32.MaxValue rather than 100,000,000. The value is stored at locModifierPoints and cached
    ''' in ModifierPoints.
    ''' </summary>
    Private Sub cmdChangeStatPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeStatPoints.Click
        On Error GoTo StatPointsError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        ' Conversion to Integer rounds a fractional entry to the nearest whole number, with halves
        ' going to even, so 2.5 gives 2. A number beyond Int32.MaxValue overflows the conversion
        ' and lands in StatPointsError.
        Dim intPoints As Integer = InputBox("Пожалуйста введите количество очков характеристик (не больше " & Int32.MaxValue & "):" & vbCrLf & vbCrLf & "ПРИМИЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Очки характеристик", lblStatPoints.Text)
        If intPoints = CDbl(lblStatPoints.Text) Then Exit Sub
        If intPoints > Int32.MaxValue Then MsgBox("Очки характеристик не могут быть больше чем " & Int32.MaxValue & "!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intPoints < 0 Then MsgBox("Очки характеристик не могут быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        ' The undo entry is taken from the cached ModifierPoints before the write, so it holds the
        ' value to restore.
        TQChar.AddUndo(TQChar.locModifierPoints & ":" & CStr(TQChar.ModifierPoints))

        TQChar.SetValue(TQChar.locModifierPoints, intPoints, "statpointsbak")
        TQChar.ModifierPoints = intPoints
        lblStatPoints.Text = Format(intPoints, "#,##0")
        On Error GoTo 0
        Exit Sub
StatPointsError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Stat Points Error)")
    End Sub

    ''' <summary>
    ''' Twin of cmdChangeStatPoints_Click for locSkillPoints, the SkillPoints property and the
    ''' "skillpointsbak" suffix, with the same rounding and overflow behaviour on input.
    ''' </summary>
    Private Sub cmdChangeSkillPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeSkillPoints.Click
        On Error GoTo SkillPointsError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        Dim intPoints As Integer = InputBox("Пожалуйста введите количество очков навыков (не больше " & Int32.MaxValue & "):" & vbCrLf & vbCrLf & "ПРИМИЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Очки навыков", lblSkillPoints.Text)
        If intPoints = CDbl(lblSkillPoints.Text) Then Exit Sub
        If intPoints > Int32.MaxValue Then MsgBox("Очки навыков не могут быть больше чем " & Int32.MaxValue & "!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intPoints < 0 Then MsgBox("Очки навыков не могут быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locSkillPoints & ":" & CStr(TQChar.SkillPoints))

        TQChar.SetValue(TQChar.locSkillPoints, intPoints, "skillpointsbak")
        TQChar.SkillPoints = intPoints
        lblSkillPoints.Text = Format(intPoints, "#,##0")
        On Error GoTo 0
        Exit Sub
SkillPointsError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Skill Points Error)")
    End Sub

    ''' <summary>
    ''' LoadChar reads the reclamation points as one byte, so one byte is written (as the masteries
    ''' allowed byte is), and 255 is the most it can hold.
    ''' </summary>
    Private Sub cmdChangeReclamationPoints_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeReclamationPoints.Click
        On Error GoTo ReclamationError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        Dim intPoints As Integer = InputBox("Пожалуйста введите количество использованных очков возврата (не больше 255):" & vbCrLf & vbCrLf & "ПРИМИЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Очки возврата", lblReclamationPoints.Text)
        If intPoints = CDbl(lblReclamationPoints.Text) Then Exit Sub
        ' The 0 to 255 checks run before CByte below, so the one-byte conversion cannot overflow.
        If intPoints > 255 Then MsgBox("Очки возврата не могут быть больше чем 255!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intPoints < 0 Then MsgBox("Очки возврата не могут быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locReclamationPointsUsed & ":" & CStr(TQChar.ReclamationPointsUsed))

        ' The backup is taken explicitly here because the byte is written directly with FilePut
        ' rather than through SetValue.
        TQChar.BackupCharacter("reclamationbak")
        Dim FileNum As Integer = FreeFile()
        ' Binary mode keeps the existing contents, and FilePut takes 1-based byte positions. So
        ' only the single byte at locReclamationPointsUsed changes.
        FileOpen(FileNum, TQChar.File, OpenMode.Binary)
        FilePut(FileNum, CByte(intPoints), TQChar.locReclamationPointsUsed)
        FileClose(FileNum)
        TQChar.ReclamationPointsUsed = intPoints
        ' No grouping format is needed, since the value never has more than three digits.
        lblReclamationPoints.Text = CStr(intPoints)
        On Error GoTo 0
        Exit Sub
ReclamationError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Reclamation Points Error)")
    End Sub
#End Region

#Region "Skills, Masteries, Damage"
    ''' <summary>
    ''' The level LoadChar reads is the byte 18 past the skill's name length (record + name length
    ''' + 18); one byte is written there, so 255 is the most it can hold.
    ''' </summary>
    Private Sub cmdChangeSkillLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeSkillLevel.Click
        On Error GoTo ErrorHandler
        If Not Exists(TQChar.File) = True Then Exit Sub
        CheckIsRunning()
        ' lstSkillsIndex runs parallel to lstSkills and holds each row's skill number. With no row
        ' selected, SelectedIndex is -1, the lookup raises, and the handler goes to ErrorHandler.
        Dim intSkill As Short = CShort(Me.lstSkillsIndex.Items(Me.lstSkills.SelectedIndex))
        ' Input converts to Integer as in the point handlers, so a fraction is rounded and text
        ' that is not a number goes to ErrorHandler.
        Dim intLevel As Integer = InputBox("Please enter the new level of the skill " & Me.lstSkills.Text & " (0 to 255):" & vbNewLine & vbNewLine & "NOTE: A backup of the character will be created (player.skilllevelbak).", "Skill Level", lblSkillLevel.Text)
        If intLevel = CDbl(lblSkillLevel.Text) Then Exit Sub
        If intLevel > 255 Then MsgBox("Skill level cannot be higher than 255!", MsgBoxStyle.OkOnly, "Error!") : Exit Sub
        If intLevel < 0 Then MsgBox("Skill level cannot be below 0!", MsgBoxStyle.OkOnly, "Error!") : Exit Sub

        ' Example: a skill record at 2000 whose name length is 36 has its level byte at 2000 + 36
        ' + 18 = 2054. That computed offset, rather than a TQChar field, goes into the undo entry
        ' with the old level from GetSkillValue.
        Dim lngLocation As Long = TQChar.GetSkillLocation(intSkill) + TQChar.GetSkillLength(intSkill) + 18
        TQChar.AddUndo(lngLocation & ":" & CStr(TQChar.GetSkillValue(intSkill)))

        ' The backup is made only after the range checks pass, and before the file is opened for
        ' the one-byte write.
        TQChar.BackupCharacter("skilllevelbak")
        Dim FileNum As Integer = FreeFile()
        FileOpen(FileNum, TQChar.File, OpenMode.Binary)
        FilePut(FileNum, CByte(intLevel), lngLocation)
        FileClose(FileNum)
        ' SetSkillValue keeps the cached level in step with the byte just written, so the list and
        ' the label agree without a reload.
        TQChar.SetSkillValue(intSkill, intLevel)
        lblSkillLevel.Text = CStr(intLevel)
        Exit Sub
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Skill Level Error)")
    End Sub

    ''' <summary>
    ''' Resets the greatest damage dealt after a Yes/No confirmation. Only No stops it, and the
    ''' backup and undo follow the same order as the stat handlers.
    ''' </summary>
    Private Sub cmdResetDamageDealt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetDamageDealt.Click
        On Error GoTo ErrorHandler
        If Not Exists(TQChar.File) = True Then Exit Sub
        CheckIsRunning()
        If MsgBox("This will reset your character's greatest damage dealt (" & lblGreatestDamage.Text & ") to 0.  Are you sure you want to do this?" & vbNewLine & vbNewLine & "NOTE: A backup of the character will be created (player.damagebak).", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, MsgBoxStyle), "Reset Damage Dealt?") = MsgBoxResult.No Then Exit Sub

        TQChar.AddUndo(TQChar.locGreatestDamageDealt & ":" & CStr(TQChar.GreatestDamageDealt))

        ' CSng(0) makes SetValue receive a Single, the same type the attribute handlers pass.
        TQChar.SetValue(TQChar.locGreatestDamageDealt, CSng(0), "damagebak")
        TQChar.GreatestDamageDealt = 0
        ' The label is reformatted from the cached value just set, so it reads "0".
        lblGreatestDamage.Text = Format(TQChar.GreatestDamageDealt, "#,##0")
        Exit Sub
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Damage Dealt Reset Error)")
    End Sub

    ''' <summary>
    ''' The twin of cmdResetMasteryOne_Click for the second mastery (MasteryTwoTree,
    ''' MasteryTwoSkillNum, MasteryTwo).
    ''' </summary>
    Private Sub cmdResetMasteryTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetMasteryTwo.Click
        On Error GoTo ErrorHandler
        If Not Exists(TQChar.File) = True Then Exit Sub
        ' The first confirmation comes before CheckIsRunning and the backup, so declining touches
        ' nothing. The backup is then taken once, before either branch writes.
        If MsgBox("This will ""hide"" the current mastery from the game, your current skills will still be in the game and you CAN still use them, if you wish to cheat like this.  After the mastery is reset you will be given the option to remove all skills associated with this mastery and have the skill points refunded and available for use again or just have the points from the reset mastery refunded (if you wish).  After the reset your character will be reloaded.  Are you sure you want to do this?", CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle), "Reset Mastery?") = MsgBoxResult.No Then Exit Sub
        CheckIsRunning()
        Me.TQChar.BackupCharacter("masterytwobak")
        Dim FileNum As Integer
        ' Yes removes every skill of the second mastery's tree and refunds their levels. No only
        ' marks the mastery skill itself and optionally refunds its own level.
        If MsgBox("Do you wish to remove all skills associated with this mastery and have the points that were spent in them (including the points spent in the mastery) added to your character's available skill points?", CType(MsgBoxStyle.Critical + MsgBoxStyle.YesNo, MsgBoxStyle), "IMPORTANT!") = MsgBoxResult.Yes Then
            Dim RefundedSkillPoints As Long
            FileNum = FreeFile()
            FileOpen(FileNum, TQChar.File, OpenMode.Binary)
            Dim x As Integer
            Dim arrSkillPath As Object
            ' The loop bound is inclusive: x runs from 0 through the value TQChar.Skills()
            ' returns.
            For x = 0 To TQChar.Skills()
                If InStr(TQChar.GetSkillName(CType(x, Short)), "\") Then
                    ' Skill names are backslash-separated paths, and names without a backslash are
                    ' passed over. A name with a backslash but fewer than three parts makes
                    ' arrSkillPath(2) raise, which goes to ErrorHandler.
                    arrSkillPath = Split(TQChar.GetSkillName(CType(x, Short)), "\")
                    'arrSkillPath(2) contains the mastery associated with the skill in question.
                    'If it is the second mastery then delete the skill, else not do.
                    If LCase(arrSkillPath(2)) = LCase(TQChar.MasteryTwoTree) Then
                        ' The character "0" is written at the record position plus the name
                        ' length. The mastery skill itself is caught here too when its path names
                        ' the tree, so its level is refunded with the rest.
                        FilePut(FileNum, "0", TQChar.GetSkillLocation(CType(x, Short)) + TQChar.GetSkillLength(CType(x, Short)), False)
                        ' Levels are summed in a Long. For example, three matching skills at
                        ' levels 10, 4 and 1 refund 15 points.
                        RefundedSkillPoints += TQChar.GetSkillValue(CType(x, Short))
                    End If
                End If
            Next
            ' The pool is written as a 4-byte Integer at locSkillPoints: the cached SkillPoints
            ' plus the refund. With 15 refunded and 3 unspent, the file gets 18.
            FilePut(FileNum, CInt(RefundedSkillPoints + TQChar.SkillPoints), TQChar.locSkillPoints)
            MsgBox(RefundedSkillPoints & " skill points were added to your character's skill point pool!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Skill Points Added")
            FileClose(FileNum)
        Else
            FileNum = FreeFile()
            FileOpen(FileNum, TQChar.File, OpenMode.Binary)
            'Replace the second mastery skill's period with a zero.
            FilePut(FileNum, "0", TQChar.GetSkillLocation(TQChar.MasteryTwoSkillNum) + Len(TQChar.GetSkillName(TQChar.MasteryTwoSkillNum)), False)
            ' This branch refunds only the mastery skill's own level, added to the cached pool.
            ' Answering No leaves the pool unchanged while the mastery stays marked.
            If MsgBox("Would you like the skills spent in the " & TQChar.MasteryTwo & " mastery refunded?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                FilePut(FileNum, TQChar.GetSkillValue(TQChar.MasteryTwoSkillNum) + TQChar.SkillPoints, TQChar.locSkillPoints)
            End If
            FileClose(FileNum)
        End If
        ' The path is kept aside and set back after Clear, so LoadChar rereads the modified file
        ' and every tab shows what it now holds.
        Dim theFile As String
        theFile = Me.TQChar.File
        Me.TQChar.Clear()
        Me.TQChar.File = theFile
        Me.TQChar.LoadChar(False)
        Exit Sub
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Mastery Two Reset Error)")
    End Sub
#End Region

#Region "Rebirth Fountain"
    ''' <summary>
    ''' Shows the chosen difficulty in lblSLDifficulty (the text cmdSetRF and the shortcuts read)
    ''' and selects the character's starting location for it; the combo's index is the RebirthID
    ''' table index, so the name is found at that index.
    ''' </summary>
    Private Sub optRF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRFNormal.CheckedChanged, optRFEpic.CheckedChanged, optRFLegendary.CheckedChanged
        On Error GoTo ErrorHandler
        ' The option being unchecked raises this too; only the checked one counts.
        If Not sender.Checked Then Exit Sub
        ' The index 0, 1 or 2 picks the difficulty for GetStartingLocationName here, in the same
        ' order cmdSetRF_Click uses for GetLocStartingPoints.
        Dim intDifficulty As Short
        ' sender is an Object, so Checked and Name are resolved at run time. The three names
        ' matched are the three option buttons this handler is bound to.
        Select Case sender.Name
            Case "optRFNormal"
                intDifficulty = 0 : lblSLDifficulty.Text = "Normal"
            Case "optRFEpic"
                intDifficulty = 1 : lblSLDifficulty.Text = "Epic"
            Case "optRFLegendary"
                intDifficulty = 2 : lblSLDifficulty.Text = "Legendary"
        End Select
        ' A fountain not in the list (a custom map's) has no name: the blank entry at 0 shows.
        cboStartingLocation.SelectedIndex = cboStartingLocation.Items.IndexOf(TQChar.GetStartingLocationName(intDifficulty) & "")
        Exit Sub
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Rebirth Fountain Difficulty Error)")
    End Sub

    ''' <summary>
    ''' Writes the RebirthID of the location chosen in cboStartingLocation as the starting point of
    ''' the difficulty in lblSLDifficulty, as cboRFShortcuts_SelectedIndexChanged writes a
    ''' shortcut's ID. Index 0 is the blank entry and has no ID to write.
    ''' </summary>
    Private Sub cmdSetRF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetRF.Click
        On Error GoTo ErrorHandler
        CheckIsRunning()
        If Exists(TQChar.File) = False Then Exit Sub
        ' A value below 1 covers both no selection (-1) and the blank entry at index 0.
        If cboStartingLocation.SelectedIndex < 1 Then Exit Sub
        If MsgBox("Are you sure you wish to set your character's " & lblSLDifficulty.Text & " rebirth fountain to " & cboStartingLocation.Text & "?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Are You Sure?") = MsgBoxResult.No Then Exit Sub
        If MsgBox("WARNING: This will delete the character's backup folder if it exists.  There will also be a backup of the character created (player.rfbak) if it doesn't already exist.  Continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Continue?") = MsgBoxResult.No Then Exit Sub
        ' The backup is made only after both confirmations, so cancelling at either prompt leaves
        ' every file as it was.
        TQChar.BackupCharacter("rfbak")

        Dim handle As Integer = FreeFile()
        FileOpen(handle, TQChar.File, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        Dim lngStartPos As Long
        ' The difficulty comes from the label text that optRF_CheckedChanged set, not from the
        ' option buttons. Text other than the three names leaves lngStartPos at 0.
        If lblSLDifficulty.Text = "Normal" Then
            lngStartPos = TQChar.GetLocStartingPoints(0)
        ElseIf lblSLDifficulty.Text = "Epic" Then
            lngStartPos = TQChar.GetLocStartingPoints(1)
        ElseIf lblSLDifficulty.Text = "Legendary" Then
            lngStartPos = TQChar.GetLocStartingPoints(2)
        End If
        Dim B As Object
        ' GetRebirthID gives the fountain's ID as colon-separated decimal byte values, written one
        ' byte per part at consecutive positions. For example, "7:0:42" puts 7 at the start
        ' offset, 0 at the next and 42 after it. A part that is not a number from 0 to 255 makes
        ' CByte raise.
        For Each B In Strings.Split(TQChar.GetRebirthID(cboStartingLocation.SelectedIndex), ":")
            FilePut(handle, CByte(B), lngStartPos)
            lngStartPos += 1
        Next
        FileClose(handle)
        ' TQChar.IT chooses which of the two messages follows the write. The final warning after
        ' them is shown in both cases.
        If TQChar.IT = False Then
            MsgBox("Last Step (for those without the expansion):" & vbNewLine & _
            "1)Load up the game, stop when you get to the main menu (do NOT select any of the menus!)." & vbNewLine & _
            "2)Press alt+tab to minimize the game, load the Defiler.NET/Portable.NET and click 'Patch Game', close the program used." & vbNewLine & _
            "3)Go back to the game and load any characters you have modified into the game to resave them.  This only needs to be repeated if you modify a particular character again.", MsgBoxStyle.Information, "Last Step!")
        Else
            MsgBox("Save successful!", MsgBoxStyle.OkOnly, "Success!")
        End If
        MsgBox("IMPORTANT!! Please take note of the following!!  After making this change, you will need to enter the game with that character, exit to the main menu, and enter the game again for it to register the new rebirth fountain!  This is required as the game won't recognize the new rebirth fountain until the character's CRC check matches the character file.  You MAY have to set the fountain and/or re-enter the game multiple times.", MsgBoxStyle.Exclamation, "FINAL STEP! IMPORTANT!")
        Exit Sub
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Rebirth Fountain Error)")
    End Sub
#End Region

#Region "Waypoints"
    ''' <summary>
    ''' Rewrites the three waypoint blocks from the grid in TQChar (GetWaypoint) through
    ''' player.tmp, as the rename does. Each block is the count byte and the three bytes after it,
    ''' then one 31-byte record per city (four zero bytes, the city's Tag bytes, zeros), then the 20
    ''' bytes that led to the next count; everything else is copied as it was. The count written
    ''' is the number of cities set, and the character is reloaded from the new file.
    ''' </summary>
    Private Sub cmdSaveWPData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveWPData.Click
        On Error GoTo WPError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        If MsgBox("This will save the waypoints of all three difficulties as they are ticked now and reload your character.  WARNING: This will delete the character's backup folder if it exists.  There will also be a backup of the character created (player.wpbak).  Continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Save Waypoints?") = MsgBoxResult.No Then Exit Sub
        TQChar.BackupCharacter("wpbak")

        Dim intFileNum1 As Integer, intFileNum2 As Integer
        Dim bytSaveFileByte As Byte, bytOldCount As Byte, bytNewCount As Byte
        Dim Ctr As Long, lngEnd As Long
        Dim arrTag As Object

        ' tmrFixMe stays off while the file is rebuilt. It is turned back on after the reload and
        ' in the error path.
        tmrFixMe.Enabled = False
        intFileNum1 = FreeFile()
        ' FreeFile hands out the lowest unused number, and intFileNum1 is not open yet, so a
        ' second call would return the same number. Adding 1 gives the temp file a different one.
        intFileNum2 = FreeFile() + 1
        FileOpen(intFileNum1, TQChar.File, OpenMode.Binary)
        FileOpen(intFileNum2, TQChar.GetTempFile, OpenMode.Binary)
        ' Everything before the normal waypoint count stays as it is.
        For Ctr = 1 To TQChar.locWaypointsNormal - 1
            FileGet(intFileNum1, bytSaveFileByte, Ctr)
            FilePut(intFileNum2, bytSaveFileByte)
        Next
        For intDifficulty As Short = 0 To 2
            ' The old count is read from the original file so that its records can be skipped
            ' further down.
            FileGet(intFileNum1, bytOldCount, TQChar.GetLocWaypoints(intDifficulty))
            bytNewCount = 0
            ' At most 30 cities can be ticked, so the Byte count cannot overflow.
            For intCity As Short = 0 To 29
                If TQChar.GetWaypoint(intDifficulty, intCity) Then bytNewCount += 1
            Next
            FilePut(intFileNum2, bytNewCount)
            ' The three bytes after each count are copied unchanged from the original.
            For Ctr = TQChar.GetLocWaypoints(intDifficulty) + 1 To TQChar.GetLocWaypoints(intDifficulty) + 3
                FileGet(intFileNum1, bytSaveFileByte, Ctr)
                FilePut(intFileNum2, bytSaveFileByte)
            Next
            For intCity As Short = 0 To 29
                If TQChar.GetWaypoint(intDifficulty, intCity) Then
                    ' colCity is 1-based, hence intCity + 1. Each city's Tag holds its record
                    ' bytes as colon-separated decimals.
                    arrTag = Split(colCity.Item(intCity + 1).Tag, ":")
                    For Ctr = 0 To 30
                        ' Bytes 0 to 3 of the record are zero, bytes 4 onward take the Tag parts
                        ' while they last, and the rest stay zero. A Tag of 12 parts fills bytes 4
                        ' to 15 and leaves 16 to 30 zero; only the first 27 parts fit.
                        If Ctr >= 4 And Ctr - 4 <= UBound(arrTag) Then FilePut(intFileNum2, CByte(arrTag(Ctr - 4))) Else FilePut(intFileNum2, CByte(0))
                    Next
                End If
            Next
            ' The old records are skipped; the bytes after them up to the next count (after the
            ' legendary block, up to the end of the file) follow unchanged.
            If intDifficulty < 2 Then lngEnd = TQChar.GetLocWaypoints(intDifficulty + 1) - 1 Else lngEnd = LOF(intFileNum1)
            ' Old records begin four bytes after the count and take 31 bytes each. With the count
            ' at 5000 and 3 old records, copying resumes at 5000 + 4 + 93 = 5097. All offsets here
            ' come from the original file, so growing or shrinking the new blocks does not shift
            ' them.
            For Ctr = TQChar.GetLocWaypoints(intDifficulty) + 4 + bytOldCount * 31 To lngEnd
                FileGet(intFileNum1, bytSaveFileByte, Ctr)
                FilePut(intFileNum2, bytSaveFileByte)
            Next
        Next
        FileClose(intFileNum2)
        FileClose(intFileNum1)
        ' Both files are closed first. Then the original is deleted, the temp copy takes its name,
        ' and the temp file is removed.
        Kill(TQChar.File)
        FileCopy(TQChar.GetTempFile, TQChar.File)
        Kill(TQChar.GetTempFile)

        ' Reload so the tab shows what the file now holds.
        Dim theFile As String = TQChar.File
        ' As in the mastery reset, the path survives Clear, and LoadChar rereads the rebuilt file
        ' so the grid matches it.
        TQChar.Clear()
        TQChar.File = theFile
        TQChar.LoadChar(False)
        tmrFixMe.Enabled = True
        Exit Sub
WPError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Waypoint Save Error)")
        ' The timer is re-enabled here too, so an error does not leave it off.
        tmrFixMe.Enabled = True
    End Sub
#End Region

End Class
