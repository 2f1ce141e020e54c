Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each tick of tmrFixMe. The timer is switched off while the body runs, so a
    ''' message box cannot let a second tick re-enter, and every exit path, including the error
    ''' handler, switches it back on.
    ''' </summary>
    Public Sub FixMe()
        On Error GoTo errHandler

        tmrFixMe.Interval = 1000
        tmrFixMe.Enabled = False
        Dim lngTQHwnd As Long
        Dim lngITHwnd As Long
        Dim i As Integer

        ' FindWindow returns 0 when no window matches both the class name and the title.
        ' Patching needs a running game, so the button is enabled only while one of the two
        ' windows exists.
        lngTQHwnd = FindWindow("Titan Quest", "Titan Quest")
        lngITHwnd = FindWindow("Titan Quest: Immortal Throne", "Titan Quest: Immortal Throne")
        If lngTQHwnd = 0& And lngITHwnd = 0& Then
            cmdPatchGame.Enabled = False
        Else
            cmdPatchGame.Enabled = True
        End If

        ' blnHideRefreshMSG forces a rescan even when the folders are unchanged. In that case
        ' the reload message is not shown, and the flag is cleared before scanning.
        If CheckDirsChanged(TQChar.Path, TQChar.ITPath, "Main", "User", lstCharList) Or blnHideRefreshMSG Then
            If lstCharList.Items.Count > 0 And Not blnHideRefreshMSG Then
                ' The timer stays off while the message box is open. That stops a tick from
                ' starting another rescan underneath it.
                tmrFixMe.Enabled = False
                MsgBox("The list of available characters for this game has changed, reloading list.", MsgBoxStyle.Information, "Reloading Characters")
                tmrFixMe.Enabled = True
            End If
            TQChar.Clear()
            lstCharList.Items.Clear()
            lstCharFiles.Items.Clear()
            blnHideRefreshMSG = False
            ScanDirs(TQChar.Path, TQChar.ITPath, "Main", "User", lstCharList, lstCharFiles)
        End If

        ' A non-empty Tag holds a character file path handed over after a repair. This tick
        ' only reselects that file and skips the label refresh. The next tick does the
        ' refresh.
        If Not tmrFixMe.Tag = "" Then
            ' lstCharFiles runs parallel to lstCharList, so the index that matches in one
            ' selects the same character in the other.
            For i = 0 To lstCharFiles.Items.Count - 1
                If lstCharFiles.Items.Item(i) = tmrFixMe.Tag Then
                    lstCharList.Tag = "1"
                    ' Setting SelectedIndex raises lstCharList_SelectedIndexChanged, which
                    ' reloads the character from disk.
                    lstCharList.SelectedIndex = i
                    Exit For
                End If
            Next
            tmrFixMe.Tag = ""
            tmrFixMe.Enabled = True
            Exit Sub
        End If

        ' An empty TQChar.File means no character is loaded. Every per-character menu item is
        ' disabled so none of them acts on a blank path.
        If TQChar.File = "" Then
            lblCharacterName.Text = ""
            mnuCharacterExpandCaravan.Enabled = False
            mnuCharacterViewHistory.Enabled = False
            mnuCharacterMakeACopy.Enabled = False
            mnuCharacterDeleteCharacter.Enabled = False
            mnuCharacterResetUniqueID.Enabled = False
            mnuCharacterRestoreORIG.Enabled = False
            mnuCharacterDeleteORIGBackup.Enabled = False
        Else
            mnuCharacterExpandCaravan.Enabled = True
            mnuCharacterViewHistory.Enabled = True
            mnuCharacterMakeACopy.Enabled = True
            mnuCharacterDeleteCharacter.Enabled = True
            mnuCharacterResetUniqueID.Enabled = True
            mnuCharacterRestoreORIG.Enabled = True
            mnuCharacterDeleteORIGBackup.Enabled = True

            If TQChar.MainQuest = True Then
                If TQChar.IT = True Then
                    lblCharacterName.Text = TQChar.Name & " " & frmSettings.txtMainITTag.Text
                Else
                    lblCharacterName.Text = TQChar.Name & " " & frmSettings.txtMainTag.Text
                End If
            Else
                If TQChar.IT = True Then
                    lblCharacterName.Text = TQChar.Name & " " & frmSettings.txtCustomITTag.Text
                Else
                    lblCharacterName.Text = TQChar.Name & " " & frmSettings.txtCustomTag.Text
                End If
            End If
            lblCharacterName.Text = lblCharacterName.Text & " (" & TQChar.FormatFileSize() & ")"
        End If

        tmrFixMe.Enabled = True
        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Fix Me Timer Error)")
        tmrFixMe.Enabled = True

    End Sub

    Private Sub cmdAddCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddCalculator.Click
        ' CInt raises an error if either label holds non-numeric text.
        lblCalculator.Text = CInt(lblCalculator.Text) + CInt(lblSkillLevel.Text)
    End Sub

    Private Sub cmdClrCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClrCalculator.Click
        lblCalculator.Text = 0
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing the form goes through the same routine as the Exit button, so both paths
        ' shut down the same way.
        cmdExit_Click(Me, e)

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errHandler

        lblVersion.Text = "[v" & Microsoft.VisualBasic.Left(Application.ProductVersion, Len(Application.ProductVersion) - 2) & " " & lblVersion.Text

        frmSettings.Show()
        ' The Character tab stays hidden until a character loads successfully and it is
        ' inserted back at index 1.
        tabMain.TabPages.Remove(Character)
        'Retrieves city information
        InitializeCityCollection()

        'sets the system tray icon
        sysIcon.Icon = Me.Icon
        sysIcon.Visible = True

        If frmSettings.chkDisableNewsVersion.Checked = False Then
            cmdGetNews_Click(Me, e)
        Else
            rtfLatestNews.Text = "Новости отключены, для включения новостей необходимо войти в настройки программы и включить их."
            rtfLatestNews.SelectAll()
            rtfLatestNews.SelectionColor = Color.IndianRed
        End If

        If frmSettings.chkDisableQuote.Checked = False Then
            GetQuote()
            ' The QOTD timer is started only when GetQuote has left something in its Tag.
            If Not tmrQOTD.Tag = "" Then
                tmrQOTD.Enabled = True
            End If
        Else
            lblQOTD.Text = "[Отключено]"
            lblQOTD.ForeColor = Color.Red
        End If

        GetDownloadCaptions()

        mnuCharacterCopyToMainQuest.Enabled = False
        tmrFixMe.Enabled = True
        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Initialization Error)")

    End Sub

    'Difficulty Tab Click
    'completes waypoints or un-does them
    Public Sub optWPs_CheckedChanged(ByVal sender As Object, Optional ByVal e As System.EventArgs = Nothing) Handles optWPsNormal.CheckedChanged, optWPsEpic.CheckedChanged, optWPsLegendary.CheckedChanged
        On Error GoTo errHandler

        Dim i As Short

        ' A radio button without a Tag is ignored. The Tag holds the difficulty number whose
        ' waypoints are shown.
        If sender.Tag = "" Then
            Exit Sub
        End If

        fraSelectDifficulty.Tag = CInt(sender.Tag)
        ' Waypoints are read with 0-based indexes, but colCity is 1-based, hence i + 1.
        For i = 0 To colCity.Count - 1
            If TQChar.GetWaypoint(sender.Tag, i) = True Then
                colCity.Item(i + 1).Checked = True
            Else
                colCity.Item(i + 1).Checked = False
            End If
        Next i
        ' The per-region "check all" boxes are cleared, so the boxes show only what was just
        ' read from the file.
        chkCheckAllGreece.Checked = False
        chkCheckAllEgypt.Checked = False
        chkCheckAllOrient.Checked = False
        chkCheckAllHades.Checked = False

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Difficulty Tab Click Error)")

    End Sub

    Private Sub cboHighestDifficulty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHighestDifficulty.SelectedIndexChanged
        On Error GoTo errHandler

        ' Setting SelectedIndex from code (on "No" and after a repair) raises this event
        ' again. The equal-value check makes that re-entry return without writing. A
        ' difficulty of -1 means it could not be read, and nothing is written then.
        If Exists(TQChar.File) = False Or cboHighestDifficulty.SelectedIndex = TQChar.Difficulty Or TQChar.Difficulty = -1 Or cboHighestDifficulty.Text = "" Then
            Exit Sub
        End If

        CheckIsRunning()
        If MsgBox("This will change the highest difficulty to " & cboHighestDifficulty.Items.Item(cboHighestDifficulty.SelectedIndex) & "!  Are you sure you want to do this?" & vbNewLine & vbNewLine & "NOTE: This will delete your character's 'Backup' folder if it exists!", vbYesNo + vbQuestion + vbCritical, "Change Highest Difficulty") = vbNo Then
            cboHighestDifficulty.SelectedIndex = TQChar.Difficulty
            Exit Sub
        Else
            ' A backup is taken before the file is modified in place.
            TQChar.BackupCharacter("difficultybak")
            Dim filenum As Integer = FreeFile()
            FileOpen(filenum, TQChar.File, OpenMode.Binary)
            ' In Binary mode the record number is a 1-based byte position. This writes the
            ' selected index as an Integer at locDifficulty.
            FilePut(filenum, cboHighestDifficulty.SelectedIndex, TQChar.locDifficulty)
            FileClose(filenum)
            TQChar.Difficulty = cboHighestDifficulty.SelectedIndex
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Highest Difficulty Error)")

    End Sub

    Private Sub lstCharList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCharList.SelectedIndexChanged
        On Error GoTo errHandler

        Dim byteTemp As Byte
        Dim charFileNum As Integer
        Dim fileNum As Integer
        Dim i As Long

        ' An empty selection text means nothing is selected, so nothing is loaded.
        If lstCharList.Text = "" Then
            Exit Sub
        End If

        ' The list and the form are disabled while the file loads, so a second selection
        ' cannot start a load mid-way.
        lstCharList.Enabled = False
        lstCharFiles.SelectedIndex = lstCharList.SelectedIndex

        tabMain.TabPages.Remove(Character)
        TQChar.Clear()
        TQChar.File = lstCharFiles.Text

        Me.Enabled = False
        If Exists(TQChar.File) = False Then
            MsgBox("Character no longer exists or folder is empty!", vbExclamation, "Character Missing!")
        Else
            TQChar.LoadChar(False)

            ' LoadChar can leave File empty. The Character tab is then not shown.
            If TQChar.File = "" Then
                lstCharList.Enabled = True
                Me.Enabled = True
                Exit Sub
            End If

            tabMain.TabPages.Insert(1, Character)

            If TQChar.CharacterTexture = "" Then
                If MsgBox("Your character texture was not found.  Do you wish to attempt a recovery?  (A backup will be made before the attempt.)", vbYesNo, "Data Not Found Or Data Corrupted") = vbYes Then
                    TQChar.BackupCharacter("texturefixbak")
                    If TQChar.Gender = 9 Then
                        TQChar.CharacterTexture = "Creatures\PC\Female\FemalePC01_White.tex"
                    Else
                        TQChar.CharacterTexture = "Creatures\PC\Male\MalePC01_White.tex"
                    End If
                    ' The character file and the temporary file are open together, so each
                    ' needs its own file number.
                    fileNum = FreeFile() + 1
                    charFileNum = FreeFile()
                    FileOpen(charFileNum, TQChar.File, OpenMode.Binary)
                    FileOpen(fileNum, TQChar.GetTempFile(), OpenMode.Binary)
                    ' All bytes before locCharacterTexture are copied unchanged. A new length
                    ' prefix and the default texture path are written next. The copy then
                    ' resumes 4 bytes past locCharacterTexture. With the male path (36
                    ' characters), 36 bytes of text are inserted after the new length field.
                    For i = 1 To TQChar.locCharacterTexture - 1
                        FileGet(charFileNum, byteTemp, i)
                        FilePut(fileNum, byteTemp)
                    Next
                    FilePut(fileNum, Len(TQChar.CharacterTexture))
                    FilePut(fileNum, TQChar.CharacterTexture, , False)
                    For i = TQChar.locCharacterTexture + 4 To LOF(charFileNum)
                        FileGet(charFileNum, byteTemp, i)
                        FilePut(fileNum, byteTemp)
                    Next
                    FileClose(fileNum)
                    FileClose(charFileNum)
                    ' The original is deleted only after the temporary file has been fully
                    ' written and closed. The temporary file is copied over it and then
                    ' removed.
                    Kill(TQChar.File)
                    FileCopy(TQChar.GetTempFile, TQChar.File)
                    Kill(TQChar.GetTempFile)
                    tmrFixMe.Tag = TQChar.File
                    ' With no selection, the tick's selecting it again is a change, which reloads it.
                    lstCharList.SelectedIndex = -1
                    MsgBox("New character texture saved.  Recovery successful.", vbOKOnly, "Success!")
                    Exit Sub
                End If
            End If
            If TQChar.Difficulty = -1 Then
                If MsgBox("The character's difficulty is out of range.  Do you wish to attempt a recovery?  (A backup will be made before the attempt.)", vbYesNo, "Data Not Found Or Data Corrupted") = vbYes Then
                    byteTemp = InputBox("Please enter a value for the difficulty below:" & vbNewLine & "0=Normal    1=Epic    2=Legendary", "Difficulty Value")
                    ' Only 0, 1 and 2 are accepted, matching Normal, Epic and Legendary in the
                    ' prompt.
                    If byteTemp < 0 Or byteTemp > 2 Then
                        MsgBox("Invalid value, cancelling.", vbExclamation, "Invalid Value")
                        lstCharList.Enabled = True
                        Exit Sub
                    End If
                    TQChar.BackupCharacter("difficultyfixbak")
                    fileNum = FreeFile() + 1
                    FileOpen(fileNum, TQChar.File, OpenMode.Binary)
                    ' This writes the entered value as the four-byte difficulty field. The combo
                    ' box is then set to match, and the equal-value guard in its handler stops a
                    ' second write.
                    FilePut(fileNum, CInt(byteTemp), TQChar.locDifficulty)
                    FileClose(fileNum)
                    TQChar.Difficulty = byteTemp
                    cboHighestDifficulty.SelectedIndex = byteTemp
                    MsgBox("New difficulty saved.  Recovery successful.", vbOKOnly, "Success!")
                End If
            End If

            lstCharList.Enabled = True
            Me.Enabled = True

            Exit Sub

errHandler:
            ErrorEvent(Err.Number, Err.Description, Err.Source, "(Open Error)")
        End If

        ' This is reached when the file is missing, or by falling through from the error
        ' handler. Both paths remove the tab, clear the character and re-enable the list and
        ' the form.
        tabMain.TabPages.Remove(Character)
        TQChar.Clear()
        lblCharacterName.Visible = True
        lstCharList.Enabled = True
        Me.Enabled = True

    End Sub

    Private Sub mnuMainSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainSettings.Click

        frmSettings.Show()
        frmSettings.Focus()
        ' The main form is hidden while Settings is shown.
        Me.Visible = False

    End Sub

    Private Sub mnuMainExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainExit.Click

        cmdExit.PerformClick()

    End Sub

    Private Sub lblPatchGameInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPatchGameInformation.Click

        MsgBox("This program's primary means of fixing characters after they have been corrupted or edited for Titan Quest, the 'Patch Game' feature works by patching the game's memory and blocking its ability to authenticate changes made to character files as well as the CD-Keys linked to them, allowing you to enter the game and resave the character with the newly made changes or new CD-Key linked.  To use it, simply run the game and stop at the main menu, after the game is running alt-tab back to this program and click 'Patch Game' and you're done!  Any changes you make to characters will not be recognized by the game.  (Make sure you are patching the correct version of Titan Quest.)  This is only a temporary patch to the memory, not to the files themselves, so if you close Titan Quest you will need to patch it again if you make changes after closing the game.  Also, to save changes to your characters, you must enter the game with them so the game resaves them." & vbNewLine & vbNewLine & "NOTE: This feature is not used for Immortal Throne!", MsgBoxStyle.Information, "Patch Game Information")

    End Sub

    Private Sub lblFixAllInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFixAllInformation.Click

        MsgBox("This program's primary means of fixing caravan files, the 'Fix All Caravan Files' will check every caravan file of every character to make sure the correct path is entered, fix it if it isn't, and recalculate the integrity check so the game does not wipe the file out.  It also checks the same criteria for the shared caravan storage.  This is extremely useful if you have reinstalled a new OS or even an old OS with a new username, or moved the character from another computer.  You do not have to use this feature after renaming or copying characters as the Defiler does this automatically.", MsgBoxStyle.Information, "Fix All Caravan Files Information")

    End Sub

    Private Sub mnuMainRunTQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainRunTQ.Click
        On Error GoTo errHandler

        ' When both executables are present, "Titan QuestD.exe" takes precedence over "Titan
        ' Quest.exe". The game folder is passed as the working directory.
        If Exists(strGameDir & "\Titan QuestD.exe") Then
            ShellExecute(0&, "Open", CleanStr(strGameDir & "\Titan QuestD.exe"), 0, strGameDir, 0)
        ElseIf Exists(strGameDir & "\Titan Quest.exe") Then
            ShellExecute(0&, "Open", CleanStr(strGameDir & "\Titan Quest.exe"), 0, strGameDir, 0)
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Run Titan Quest Error)")

    End Sub

    Private Sub mnuMainRunTQPVP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainRunTQPVP.Click
        On Error GoTo errHandler

        If Exists(strGameDir & "\Titan QuestD.exe") Then
            ' This is the same launch as the menu item above, with " /pvp" passed as the
            ' command-line argument.
            ShellExecute(0&, "Open", CleanStr(strGameDir & "\Titan QuestD.exe"), " /pvp", strGameDir, 0)
        ElseIf Exists(strGameDir & "\Titan Quest.exe") Then
            ShellExecute(0&, "Open", CleanStr(strGameDir & "\Titan Quest.exe"), " /pvp", strGameDir, 0)
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Run Titan Quest With PvP Error)")

    End Sub

    Private Sub mnuMainRunIT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainRunIT.Click
        On Error GoTo errHandler

        ' When both executables are present, "TqitD.exe" takes precedence over "Tqit.exe".
        If Exists(strITGameDir & "\TqitD.exe") Then
            ShellExecute(0&, "Open", CleanStr(strITGameDir & "\TqitD.exe"), 0, strITGameDir, 0)
        ElseIf Exists(strITGameDir & "\Tqit.exe") Then
            ShellExecute(0&, "Open", CleanStr(strITGameDir & "\Tqit.exe"), 0, strITGameDir, 0)
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Run Immortal Throne Error)")

    End Sub

    Private Sub mnuMainDisableIntroVideos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainDisableIntroVideos.Click
        On Error GoTo errHandler

        If Exists(strGameDir) = False Then
            MsgBox("The given game directory does not exist!  Please change your game directory via the 'Settings...' menu!", vbExclamation, "Error!")
            Exit Sub
        End If

        ' With both folders present, the renames below would collide. "Videos" is kept and
        ' "VideosDis" is deleted.
        If Exists(strGameDir & "\Videos") = True And Exists(strGameDir & "\VideosDis") = True Then
            MsgBox("Duplicate video folders found, deleting duplicate.  This is commonly caused by uninstalling and then reinstalling the game when you previously had videos disabled.", vbInformation, "Duplicate Videos")
            FileIO.FileSystem.DeleteDirectory(strGameDir & "\VideosDis", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        ' The intro videos are toggled by renaming the folder: "Videos" becomes "VideosDis",
        ' and a second click renames it back.
        If Exists(strGameDir & "\Videos") = True Then
            FileIO.FileSystem.RenameDirectory(strGameDir & "\Videos", "VideosDis")
        ElseIf Exists(strGameDir & "\VideosDis") = True Then
            FileIO.FileSystem.RenameDirectory(strGameDir & "\VideosDis", "Videos")
        Else
            MsgBox("Videos directory does not exist or was already renamed/deleted by something else!", vbInformation, "Error!")
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Ошибка отключения роликов)")

    End Sub

    Private Sub mnuMainDisableITIntroVideo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainDisableITIntroVideo.Click
        On Error GoTo errHandler

        If Exists(strITGameDir) = False Then
            MsgBox("The given game directory does not exist!  Please change your game directory via the 'Settings...' menu!", vbExclamation, "Error!")
            Exit Sub
        End If

        ' This has the same duplicate handling as the base game, applied to the Immortal
        ' Throne folder.
        If Exists(strITGameDir & "\Videos") = True And Exists(strITGameDir & "\VideosDis") = True Then
            MsgBox("Duplicate video folders found, deleting duplicate.  This is commonly caused by uninstalling and then reinstalling the game when you previously had videos disabled.", vbInformation, "Duplicate Videos")
            FileIO.FileSystem.DeleteDirectory(strITGameDir & "\VideosDis", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        If Exists(strITGameDir & "\Videos") = True Then
            FileIO.FileSystem.RenameDirectory(strITGameDir & "\Videos", "VideosDis")
        ElseIf Exists(strITGameDir & "\VideosDis") = True Then
            FileIO.FileSystem.RenameDirectory(strITGameDir & "\VideosDis", "Videos")
        Else
            MsgBox("Videos directory does not exist or was already renamed/deleted by something else!", vbInformation, "Error!")
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Ошибка отключения роликов в IT)")

    End Sub

    Private Sub mnuMainChangeCDKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainChangeCDKey.Click
        On Error GoTo errHandler

        Dim newCDKey As String
        ' An empty key means it could not be read from the registry, or none is set. Nothing
        ' is changed then.
        If GameCDKey() = "" Then
            MsgBox("Your game's CD-Key cannot be read or you have no CD-Key entered for the game right now; this feature only works with permission to read/write to the registry!", MsgBoxStyle.Exclamation, "Error!")
        Else
            newCDKey = InputBox("Please enter the new CD-Key below in all lowercase in this format xxxx-xxxx-xxxx-xxxx-xxxx, leave blank to cancel:", "Change CD-Key", GameCDKey)
            ' InputBox returns an empty string on Cancel, so a blank entry cancels the change.
            If newCDKey = "" Then
            Else
                ' A key has five groups of 4 characters and four dashes: 5 × 4 + 4 = 24. Only
                ' a length of exactly 24 reaches the confirmation.
                If Len(newCDKey) > 24 Then
                    MsgBox("CD-Key entered is too long!")
                ElseIf Len(newCDKey) < 24 Then
                    MsgBox("CD-Key entered is too short!")
                Else
                    If MsgBox("You wish to change your game's current cd-key to " & newCDKey & ".  Is this correct?", vbYesNo, "Confirmation") = vbYes Then
                        ' The key is stored under HKEY_LOCAL_MACHINE, so writing it needs
                        ' registry write permission.
                        WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest", "CD Key", newCDKey)
                    End If
                End If
            End If
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Change CD-Key Error)")

    End Sub

End Class
