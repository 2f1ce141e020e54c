' Event handlers for the main form's character editing and the Changes and Main menus, all working
' through the shared TQChar object. Waypoint check boxes write one flag per city through
' SetWaypoint for the difficulty held in fraSelectDifficulty.Tag, then refresh the three
' difficulty counts. The character buttons prompt for a level, name, experience, gold or health
' value and check its range. They push the old value onto TQChar's undo buffer as "location:value"
' text, write the new one with SetValue and update the matching label. Renaming rebuilds the save
' file byte by byte and moves its folder, and the Changes menu saves TQChar.fMemoryStream back to
' disk.
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Enable/Disable Check Box Toggle"
    ''' <summary>
    ''' Ticks or unticks one region's block of city boxes in one go. The sender name picks a
    ''' zero-based index range: Greece 0–6 (7 cities), Egypt 7–13 (7), Orient 14–21 (8) and Hades
    ''' 22–29 (8).
    ''' </summary>
    Private Sub chkCheckAll_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckAllHades.MouseUp, chkCheckAllOrient.MouseUp, chkCheckAllEgypt.MouseUp, chkCheckAllGreece.MouseUp
        Dim intStart As Short, intEnd As Short
        Select Case sender.name
            Case "chkCheckAllGreece"
                intStart = 0 : intEnd = 6
            Case "chkCheckAllEgypt"
                intStart = 7 : intEnd = 13
            Case "chkCheckAllOrient"
                intStart = 14 : intEnd = 21
            Case "chkCheckAllHades"
                intStart = 22 : intEnd = 29
        End Select
        For intCtr As Short = intStart To intEnd
            ' colCity is read with index + 1, so index 0 maps to the first box in colCity; each
            ' box's new state is then written as that city's waypoint.
            colCity.Item(intCtr + 1).Checked = sender.Checked
            TQChar.SetWaypoint(fraSelectDifficulty.Tag, intCtr, colCity.Item(intCtr + 1).Checked)
        Next
        ' The counts are re-read from TQChar after every change, so the radio button captions
        ' always show the current total for each difficulty.
        With TQChar
            optWPsNormal.Text = "Норма (" & .NumWaypointsNormal & ")"
            optWPsEpic.Text = "Эпос (" & .NumWaypointsEpic & ")"
            optWPsLegendary.Text = "Легенда (" & .NumWaypointsLegendary & ")"
        End With
    End Sub
    ''' <summary>
    ''' MouseUp of each chkCity box (wired in InitializeCityCollection): sets that one city's
    ''' waypoint for the difficulty in fraSelectDifficulty.Tag; the box number is its index.
    ''' </summary>
    Private Sub colCityMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The city index comes from the control's name: for "chkCity12", Mid from position 8 gives
        ' "12", so waypoint 12 is set to the box's checked state.
        TQChar.SetWaypoint(fraSelectDifficulty.Tag, CInt(Mid(sender.Name, Len("chkCity") + 1)), sender.Checked)
        ' Refreshes the difficulty captions in the same way as the region toggle, so both paths
        ' leave the counts in step.
        With TQChar
            optWPsNormal.Text = "Норма (" & .NumWaypointsNormal & ")"
            optWPsEpic.Text = "Эпос (" & .NumWaypointsEpic & ")"
            optWPsLegendary.Text = "Легенда (" & .NumWaypointsLegendary & ")"
        End With
    End Sub
#End Region

#Region "Buttons and Controls"
    Private Sub mnuModsBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuModsBy.Click
        ' And binds tighter than Or, so this reads as "both paths empty" or "neither path exists
        ' on disk"; either case stops before any mod work.
        If strGameDir = "" And strITGameDir = "" Or Not modOther.Exists(strGameDir) And Not modOther.Exists(strITGameDir) Then
            MsgBox("You either have no game paths set for both TQ and IT, or neither of them exist.  Please make sure you set your game paths under the 'Main'-->'Settings...' menu before attempting to apply mods!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Game Paths Not Set!")
            Exit Sub
        ElseIf TQChar.Version = "N/A" And TQChar.ITVersion = "N/A" Then
            MsgBox("You have no game versions set for either TQ or IT.  Please make sure you set your game versions under the 'Main'-->'Settings...' menu before attempting to apply mods!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Game Versions Not Set!")
            Exit Sub
        End If

        ' One file number is used for both probes, which works because each open is closed on the
        ' same line before the next one starts.
        Dim intFileNum As Integer = FreeFile()
        Try
            ' Opening each game.dll in Binary mode and closing it at once only tests whether the
            ' file can be opened; any exception from either open lands in the Catch below.
            If modOther.Exists(TQChar.Path & "\game.dll") Then
                FileOpen(intFileNum, TQChar.Path & "\game.dll", OpenMode.Binary) : FileClose(intFileNum)
            End If

            If modOther.Exists(TQChar.ITPath & "\game.dll") Then
                FileOpen(intFileNum, TQChar.ITPath & "\game.dll", OpenMode.Binary) : FileClose(intFileNum)
            End If
        Catch fError As Exception
            MsgBox("The Defiler.NET failed to open the files needed for modification successfully.  This occurs when Vista UAC or XP file protection has blocked this program from opening the file.  You must run the Defiler.NET with administrator privileges in order to apply/remove mods!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "File Check Failed!")
            Exit Sub
        End Try

        ' Only when both checks and the file probes pass is the mods form shown, with this form
        ' hidden rather than closed.
        frmMods.Show()
        frmMods.Focus()
        Me.Visible = False
    End Sub

    Private Sub mnuCharacterAdvancedCaravanOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCharacterAdvancedCaravanOptions.Click
    End Sub

    Private Sub lstSkills_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSkills.SelectedIndexChanged
        'The skills list does not have every skill in it, to work around this I add them into a temp
        'list and then programatically select the appropriate one.
        lstSkillsIndex.SelectedIndex = lstSkills.SelectedIndex
        ' The hidden lstSkillsIndex list holds the real skill entry at the same row, and its item
        ' is passed to both GetSkillName and GetSkillValue.
        lblSkillRecord.Text = TQChar.GetSkillName(lstSkillsIndex.Items(lstSkills.SelectedIndex))
        lblSkillLevel.Text = TQChar.GetSkillValue(lstSkillsIndex.Items(lstSkills.SelectedIndex))
        ' A record ending in "0dbr" switches the button to re-add mode and hides the level button;
        ' any other record offers delete and level change. In both cases the delete button is then
        ' enabled.
        If Strings.Right(lblSkillRecord.Text, 4) <> "0dbr" Then
            cmdDeleteSkill.Text = "Delete Skill"
            cmdChangeSkillLevel.Visible = True
        Else
            cmdDeleteSkill.Text = "Re-Add Skill"
            cmdChangeSkillLevel.Visible = False
        End If
        cmdDeleteSkill.Enabled = True
    End Sub

    Private Sub rtfLatestNews_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfLatestNews.LinkClicked
        OpenWeb(e.LinkText)
    End Sub


    Private Sub sysIcon_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysIcon.BalloonTipClicked
        MsgBox("Don't touch me it tickles!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Ahhhhh!")
    End Sub

#Region "Character Tab Buttons"
    ''' <summary>
    ''' Every handler on this tab follows the same steps. It needs an existing character file, then
    ''' runs CheckIsRunning, prompts, validates and records the undo entry. Only then does it write
    ''' through SetValue and update the label, and any runtime error jumps to the labelled
    ''' ErrorEvent call.
    ''' </summary>
    Private Sub cmdChangeLevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeLevel.Click
        On Error GoTo LevelError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        MsgBox("Пожалуйста, обратите внимание, что просто изменение уровня не влияет на опыт персонажа. Если вы хотите увеличить от 1-го до 32 уровня, вы должны получить 31 уровня опыта, чтобы перейти на 32-ой уровень. Пожалуйста, используйте кнопку ""Поднять уровень..."", если вы хотите, чтобы опыт изменился.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Изменение уровня персонажа")
        ' The level cap is 75 when TQChar.IT is set and 65 otherwise.
        Dim intCap As Short = IIf(TQChar.IT, 75, 65)
        ' InputBox returns text that is converted to Integer on assignment. Non-numeric input, or
        ' the empty string from Cancel, fails the conversion and goes to LevelError.
        Dim intLevel As Integer = InputBox("Пожалуйста, введите ваш уровень ниже (от 1-го до " & intCap & "):" & vbCrLf & vbCrLf & "ПРИМЕЧАНИЕ: Если ваше резервная копия персонажа ещё не сделанна, то будет сделанно для безопасности (player.bak). Это очистит папку 'Backup'.", "Уровень", lblLevel.Text)

        If intLevel = CDbl(lblLevel.Text) Then Exit Sub
        If intLevel > intCap Then MsgBox("Уровень не может быть больше чем " & intCap & "!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intLevel < 1 Then MsgBox("Уровень не может быть меньше 1!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        ' All entries record TQChar.Level, which still holds the old level at this point. Entries
        ' are separated by a double-quote character, so with level 10 the buffer gets
        ' "locLevel:10", a quote, then "locMaxLevel:10".
        Dim strUndo As String = TQChar.locLevel & ":" & TQChar.Level
        strUndo &= """" & TQChar.locMaxLevel & ":" & TQChar.Level
        If TQChar.IT Then strUndo &= """" & TQChar.locPlayerLevel & ":" & TQChar.Level
        TQChar.AddUndo(strUndo)

        ' Only the first of the two or three writes passes a backup name ("levelbak"); the other
        ' writes pass an empty string.
        TQChar.SetValue(TQChar.locLevel, intLevel, "levelbak")
        TQChar.SetValue(TQChar.locMaxLevel, intLevel, "")
        If TQChar.IT Then TQChar.SetValue(TQChar.locPlayerLevel, intLevel, "")
        ' TQChar.Level is updated only after all writes, so the undo string above captured the
        ' previous value.
        TQChar.Level = intLevel
        lblLevel.Text = Format(intLevel, "#,##0")
        On Error GoTo 0
        Exit Sub
LevelError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Level Error)")
    End Sub

    Private Sub cmdChangeCharacterName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeCharacterName.Click
        On Error GoTo CharNameError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        Dim strCharacterName As String
        strCharacterName = InputBox("Введите новое имя персонажа ниже, не больше 14 символов, состоящее из букв, цифр, пробелов, и следующих символов (-_'). Возможно плохое влияние на игру, если вы укажите другие значение." & vbCrLf & vbCrLf & "ПРИМЕЧАНИЕ: Это переименование персонажа. Чтобы отменить переименования: оставьте поле пустым. Внимание! Будет удалена резервная копия, если она существует." & vbCrLf & "Резервная копия будет сохранена (player.bak). ", "Имя персонажа", TQChar.Name)
        ' Names longer than 14 characters are refused and empty input (including Cancel) just
        ' exits. An unchanged name also exits before any backup or file work.
        If Len(strCharacterName) > 14 Then
            MsgBox("Имя персонажа слишком длинное, не должно превышать 14 букв", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Ошибка имени")
            Exit Sub
        ElseIf Not Len(strCharacterName) > 0 Then
            Exit Sub
        End If
        If strCharacterName = TQChar.Name Then Exit Sub
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        TQChar.BackupCharacter("namebak")

        Dim intFileNum1 As Integer, intFileNum2 As Integer
        Dim bytSaveFileByte As Byte ' Источник
        Dim Ctr As Long

        tmrFixMe.Enabled = False
        blnHideRefreshMSG = True
        ' FreeFile returns the same free number until it is opened, so the second handle takes
        ' that number plus one to keep the two handles distinct.
        intFileNum1 = FreeFile()
        intFileNum2 = FreeFile() + 1
        FileOpen(intFileNum1, TQChar.File, OpenMode.Binary)
        FileOpen(intFileNum2, TQChar.GetTempFile, OpenMode.Binary)
        ' Start the whole setting of the name
        For Ctr = 1 To TQChar.locCharName
            FileGet(intFileNum1, bytSaveFileByte, Ctr)
            FilePut(intFileNum2, bytSaveFileByte)
        Next

        ' The Integer length is written as four bytes ending at locCharName, overwriting the last
        ' four bytes just copied. For "Bob" the count 3 occupies locCharName-3 to locCharName.
        FilePut(intFileNum2, Len(strCharacterName), TQChar.locCharName - 3)
        Dim intLetterCtr As Integer = 1
        ' Each name character takes two bytes, its character code at the odd offset and a zero at
        ' the even one. "Bob" therefore fills locCharName+1 through locCharName+6.
        For Ctr = 1 To Len(strCharacterName) * 2
            If Ctr Mod 2 = 0 Then
                FilePut(intFileNum2, CByte(&H0), TQChar.locCharName + Ctr)
            Else
                FilePut(intFileNum2, Asc(Mid(strCharacterName, intLetterCtr, 1)), TQChar.locCharName + Ctr)
                intLetterCtr += 1
            End If
        Next

        ' End setting the name (new name is set :O)

        For Ctr = TQChar.locCharName + Len(TQChar.Name) * 2 + 1 To LOF(intFileNum1)
            FileGet(intFileNum1, bytSaveFileByte, Ctr)
            FilePut(intFileNum2, bytSaveFileByte)
        Next

        FileClose(intFileNum2)
        FileClose(intFileNum1)
        ' The old folder is the file path minus "\player.chr". The new folder strips "_" + old
        ' name + "\player.chr" and appends "_" + new name, so "C:\Saves\_Bob\player.chr" becomes
        ' "C:\Saves\_Alice".
        FileIO.FileSystem.MoveDirectory(Strings.Left(TQChar.File, Len(TQChar.File) - Len("player.chr") - 1), Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName)
        ' The temp file moved with the folder as player.tmp; the old player.chr is deleted, the
        ' temp file is copied in its place, and the temp file is removed.
        Kill(Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName & "\player.chr")
        FileCopy(Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName & "\player.tmp", Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName & "\player.chr")
        Kill(Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName & "\player.tmp")
        If TQChar.IT Then
            TQChar.FixCaravanFiles(Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName, False, "", True)
        End If
        ' The timer was disabled before the rewrite and receives the new player.chr path in its
        ' Tag before being enabled again here. The error path below also re-enables it.
        tmrFixMe.Tag = Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName & "\player.chr"
        If Not TQChar.IT Then MsgBox("Последний шаг(только для тех у кого нет дополнения):" & vbCrLf & "1)Открыть игру, закрыть перед загрузкой (не выбирая меню!)." & vbCrLf & "2)Нажмите alt+tab, загрузите Defiler/Defiler.NET (или Defiler.NET) и нажмите загрузить игру, закрыть программы." & vbCrLf & "3)Вернитесь в игру и загрузите любые ваши творения, чтобы сохранить их. этот шаг нужно сделать после каждого изменения существующего персонажа.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Последний шаг!")
        tmrFixMe.Enabled = True
        Exit Sub
CharNameError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Rename Error)")
        tmrFixMe.Enabled = True
    End Sub

    Private Sub cmdChangeExperience_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeExperience.Click
        On Error GoTo ExpError
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        ' The same InputBox-to-Integer conversion applies here, so non-numeric or cancelled input
        ' goes to ExpError. Negative values are refused and an unchanged value exits.
        Dim intExp As Integer = InputBox("Пожалуйста введите количество необходимого опыта (Если вы хотите увеличить опыт относительно уровня, то используйте опцию ""Поднять уровень""; максимум опыта: " & Int32.MaxValue & ").", "Опыт", lblExperience.Text)
        If intExp = CDbl(lblExperience.Text) Then Exit Sub
        If intExp > Int32.MaxValue Then MsgBox("Опыт не может быть больше чем " & Int32.MaxValue & "!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intExp < 0 Then MsgBox("Опыт не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        ' Experience, gold and health each store a single "location:old value" undo entry before
        ' their write.
        TQChar.AddUndo(TQChar.locExperience & ":" & TQChar.Experience)

        TQChar.SetValue(TQChar.locExperience, intExp, "experiencebak") 'Set experience to text in text box.
        TQChar.Experience = intExp
        lblExperience.Text = Format(intExp, "#,##0")
        On Error GoTo 0
        Exit Sub
ExpError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Experience Error)")
    End Sub

    Private Sub cmdChangeGold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeGold.Click
        On Error GoTo GoldError
        If Not modOther.Exists(TQChar.File) Then Exit Sub

        modOther.CheckIsRunning()

        ' Gold uses the same flow as experience, with "goldbak" as the backup name passed to
        ' SetValue.
        Dim intGold As Integer = InputBox("Пожалуйста введите количества золота (не больше " & Int32.MaxValue & "):" & vbCrLf & vbCrLf & "ПРИМИЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Золотой", lblGold.Text)
        If intGold = CDbl(lblGold.Text) Then Exit Sub
        If intGold > Int32.MaxValue Then MsgBox("Золото не может быть больше чем " & Int32.MaxValue & "!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intGold < 0 Then MsgBox("Золото не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locGold & ":" & CStr(TQChar.Gold))

        TQChar.SetValue(TQChar.locGold, intGold, "goldbak") 'Set gold to text in text box.
        TQChar.Gold = intGold
        lblGold.Text = Format(intGold, "#,##0")
        On Error GoTo 0
        Exit Sub
GoldError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Gold Error)")
    End Sub

    Private Sub cmdChangeHealth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeHealth.Click
        On Error GoTo HealthError:
        If Not modOther.Exists(TQChar.File) Then Exit Sub
        modOther.CheckIsRunning()

        ' Health is read into a Single, so fractional input is accepted; values above 100,000,000
        ' or below 0 are refused.
        Dim intHealth As Single = InputBox("Пожалуйста введите # здоровья, максимум можно ввести 100,000,000:" & vbCr & "ПРИМЕЧАНИЕ: Резервная копия персонажа создана (player.bak).", "Количество здоровья", lblHealth.Text)
        If intHealth = CDbl(lblHealth.Text) Then Exit Sub
        If intHealth > 100000000 Then MsgBox("Здоровье не может быть больше 100 000 000!", MsgBoxStyle.OkOnly, "Максимум") : Exit Sub
        If intHealth < 0 Then MsgBox("Здоровье не может быть меньше 0!", MsgBoxStyle.OkOnly, "Минимум") : Exit Sub

        TQChar.AddUndo(TQChar.locHealth & ":" & CStr(TQChar.Health))

        TQChar.SetValue(TQChar.locHealth, intHealth, "healthbak") 'Set health to text in text box.
        TQChar.Health = intHealth
        ' The "#,##0" format rounds any fraction in the label while TQChar.Health keeps the Single
        ' value.
        lblHealth.Text = Format(intHealth, "#,##0")

        On Error GoTo 0
        Exit Sub 'Future modders: exit subs before the error handlers otherwise the error handlers will run.
HealthError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Health Points Error)")
    End Sub
#End Region

#Region "Changes Menu Structure"
    Private Sub mnuChanges_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChanges.DropDownOpened
        ' A non-empty first slot in the undo buffer means at least one change was recorded; that
        ' state alone enables or disables undo, undo all, save and save as together.
        If TQChar.strUndoBuffer(0) <> "" Then
            mnuChangesUndo.Enabled = True
            mnuChangesUndoAll.Enabled = True
            mnuChangesSave.Enabled = True
            mnuChangesSaveAs.Enabled = True
        Else
            mnuChangesUndo.Enabled = False
            mnuChangesUndoAll.Enabled = False
            mnuChangesSave.Enabled = False
            mnuChangesSaveAs.Enabled = False
        End If
    End Sub

    Private Sub mnuChangesUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangesUndo.Click
        MsgBox("This feature is not functional yet, please check back later. :)", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Not Functional")
    End Sub

    Private Sub mnuChangesUndoAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangesUndoAll.Click
        MsgBox("This feature is not functional yet, please check back later. :)", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Not Functional")
    End Sub

    Private Sub mnuMain_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMain.DropDownOpened
        'This only really needs to be done when the menu opens so I don't lag the PC constantly trying to see if these directories exist.
        On Error Resume Next
        If Not modOther.Exists(strGameDir) Then mnuMainDisableIntroVideos.Enabled = False
        If Not modOther.Exists(strITGameDir) Then mnuMainDisableITIntroVideo.Enabled = False
        ' A "Videos" folder means intros are on (item unchecked), a "VideosDis" folder alone means
        ' they are off (checked), and with neither folder the item is disabled. The IT directory
        ' is handled the same way below.
        If modOther.Exists(strGameDir & "\Videos") Then
            mnuMainDisableIntroVideos.Enabled = True
            mnuMainDisableIntroVideos.Checked = False
        ElseIf modOther.Exists(strGameDir & "\VideosDis") Then
            mnuMainDisableIntroVideos.Enabled = True
            mnuMainDisableIntroVideos.Checked = True
        Else
            mnuMainDisableIntroVideos.Enabled = False
        End If
        If modOther.Exists(strITGameDir & "\Videos") Then
            mnuMainDisableITIntroVideo.Enabled = True
            mnuMainDisableITIntroVideo.Checked = False
        ElseIf modOther.Exists(strITGameDir & "\VideosDis") Then
            mnuMainDisableITIntroVideo.Enabled = True
            mnuMainDisableITIntroVideo.Checked = True
        Else
            mnuMainDisableITIntroVideo.Enabled = False
        End If
    End Sub

#End Region
#End Region

    Private Sub optGender_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMale.CheckedChanged, optFemale.CheckedChanged
        On Error GoTo GenderError
        Exit Sub
GenderError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Gender Change Error)")
    End Sub

#Region "Changes Menu"
    Private Sub mnuChangesSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangesSave.Click
        On Error GoTo ErrorSave
        If MsgBox("Вы уверены, что хотите сохранить ваши изменения? Это изменит существующего персонажа, если он ещё существует.", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Точно?") = MsgBoxResult.No Then Exit Sub
        ' Any older "old" copy is deleted first so the current file can be renamed to File & "old"
        ' before the new file is created under the original name.
        If modOther.Exists(TQChar.File) And modOther.Exists(TQChar.File & "old") Then
            Kill(TQChar.File & "old")
        End If
        If modOther.Exists(TQChar.File) Then modOther.Rename(TQChar.File, TQChar.File & "old")

        Dim fFileStream As FileStream
        Dim bytSaveFileByte As Byte
        Dim Ctr As Long
        fFileStream = New FileStream(TQChar.File, FileMode.Create)
        ' Writes the in-memory character one byte at a time, reading positions 1 through the
        ' stream length through GetByte.
        For Ctr = 1 To TQChar.fMemoryStream.Length
            TQChar.fMemoryStream.Position = Ctr
            bytSaveFileByte = TQChar.GetByte(Ctr, Nothing)
            fFileStream.WriteByte(bytSaveFileByte)
        Next
        fFileStream.Close()

        MsgBox("Персонаж сохранен!.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Сохранение выполнено")
        On Error GoTo 0
        Exit Sub
ErrorSave:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Save Error)")
    End Sub

    Private Sub mnuChangesSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangesSaveAs.Click
        On Error GoTo ErrorSave
        ' Writes the same byte loop as Save to a path chosen in the dialog; the original file is
        ' neither renamed nor deleted here. Cancelling the dialog exits without writing.
        Dim dlgSave As New SaveFileDialog()
        dlgSave.Title = "Сохранить персонажа как"
        dlgSave.InitialDirectory = TQChar.File
        dlgSave.Filter = "Файл персонажа (*.chr)|*.chr|Все файлы (*.*)|*.*"
        dlgSave.DefaultExt = "chr"
        dlgSave.OverwritePrompt = True
        If dlgSave.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim fFileStream As FileStream
        Dim bytSaveFileByte As Byte
        Dim Ctr As Long
        fFileStream = New FileStream(dlgSave.FileName, FileMode.Create)
        For Ctr = 1 To TQChar.fMemoryStream.Length
            TQChar.fMemoryStream.Position = Ctr
            bytSaveFileByte = TQChar.GetByte(Ctr, Nothing)
            fFileStream.WriteByte(bytSaveFileByte)
        Next
        fFileStream.Close()

        MsgBox("Персонаж сохранен!.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Сохранение выполнено!")
        On Error GoTo 0
        Exit Sub
ErrorSave:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Save As Error)")
    End Sub
#End Region

End Class
