Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Character Menu"
    ''' <summary>
    ''' Copies the character's folder to "_" plus the new name beside it, then writes the new name
    ''' into the copy's player.chr the same way cmdChangeCharacterName_Click renames a character.
    ''' </summary>
    Private Sub mnuCharacterMakeACopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterMakeACopy.Click
        ' Any run-time error jumps to Err. Err reports it and turns tmrFixMe back on, so a copy
        ' that fails part way does not leave the timer switched off.
        On Error GoTo Err
        ' If no character is loaded, or its player.chr no longer exists, the menu item returns
        ' without doing anything.
        If Not Exists(TQChar.File) Then Exit Sub
        CheckIsRunning()
        Dim strCharacterName As String
        ' The current name is offered as the default. Cancel returns an empty string, which the
        ' length check below treats as cancelling.
        strCharacterName = InputBox("Please enter the name of the copy below (no more than 14 characters), leave blank to cancel:", "Make A Copy", TQChar.Name)
        'same rules as renaming: at most 14 characters, empty cancels
        If Len(strCharacterName) > 14 Then
            MsgBox("Character name is too long, it must not exceed 14 characters!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Name Error")
            Exit Sub
        ElseIf Not Len(strCharacterName) > 0 Then
            Exit Sub
        End If
        'the folder of the character and the folder of its copy beside it
        Dim strFolder As String = Strings.Left(TQChar.File, Len(TQChar.File) - Len("player.chr") - 1)
        ' Example: File "C:\S\_Bob\player.chr" (20 characters) with Name "Bob". strFolder drops 11
        ' characters and gives "C:\S\_Bob". strCopy drops 3+2+10 = 15 and gives "C:\S\", then
        ' appends "_Ann". This only works when the folder is named "_" plus TQChar.Name.
        Dim strCopy As String = Strings.Left(TQChar.File, Len(TQChar.File) - (Len(TQChar.Name) + 2) - Len("player.chr")) & "_" & strCharacterName
        ' If a folder with the new name already exists, the copy stops before anything is written,
        ' so no existing character is overwritten.
        If Exists(strCopy) Then
            MsgBox("A character with this name already exists, please choose another name!", MsgBoxStyle.Exclamation, "Name Error")
            Exit Sub
        End If
        ' The timer stays off from the folder copy until the copy's player.chr has been rebuilt
        ' and its caravan files fixed.
        tmrFixMe.Enabled = False
        ' The whole folder is copied, so the copy starts as a duplicate of the source. Below, only
        ' its player.chr is rewritten and its caravan paths fixed.
        FileIO.FileSystem.CopyDirectory(strFolder, strCopy)
        'write the new name into the copy (the same layout the rename writes)
        Dim intFileNum1 As Integer = FreeFile()
        Dim intFileNum2 As Integer = FreeFile() + 1
        Dim bytSaveFileByte As Byte
        Dim Ctr As Long
        ' The copy's untouched player.chr is read while the renamed version is built in
        ' player.tmp. Binary positions here count from 1.
        FileOpen(intFileNum1, strCopy & "\player.chr", OpenMode.Binary)
        FileOpen(intFileNum2, strCopy & "\player.tmp", OpenMode.Binary)
        ' Copies every byte up to and including locCharName. This includes the old four-byte name
        ' length, which is overwritten next.
        For Ctr = 1 To TQChar.locCharName
            FileGet(intFileNum1, bytSaveFileByte, Ctr)
            FilePut(intFileNum2, bytSaveFileByte)
        Next
        ' Len returns an Integer, so four bytes are written at locCharName - 3 through
        ' locCharName. They hold the new character count.
        FilePut(intFileNum2, Len(strCharacterName), TQChar.locCharName - 3)
        Dim intLetterCtr As Integer = 1
        ' Each character takes two bytes: its code, then a zero. For "Ann" with locCharName = L,
        ' bytes L+1 to L+6 become 'A', 0, 'n', 0, 'n', 0.
        For Ctr = 1 To Len(strCharacterName) * 2
            If Ctr Mod 2 = 0 Then
                FilePut(intFileNum2, CByte(&H0), TQChar.locCharName + Ctr)
            Else
                ' Asc returns an Integer, so this write puts four bytes. The zero written next,
                ' and after the last letter the tail copy, land over the extra bytes.
                FilePut(intFileNum2, Asc(Mid(strCharacterName, intLetterCtr, 1)), TQChar.locCharName + Ctr)
                intLetterCtr += 1
            End If
        Next
        ' Skips the old name (two bytes per character of TQChar.Name) and appends the rest of the
        ' file at the current write position. A 3-letter name replacing a 5-letter one makes the
        ' file 4 bytes shorter.
        For Ctr = TQChar.locCharName + Len(TQChar.Name) * 2 + 1 To LOF(intFileNum1)
            FileGet(intFileNum1, bytSaveFileByte, Ctr)
            FilePut(intFileNum2, bytSaveFileByte)
        Next
        ' Both files must be closed before Kill and FileCopy can replace player.chr with
        ' player.tmp.
        FileClose(intFileNum2)
        FileClose(intFileNum1)
        ' Only the copy's folder is changed; the source character's files are never opened for
        ' writing here.
        Kill(strCopy & "\player.chr")
        FileCopy(strCopy & "\player.tmp", strCopy & "\player.chr")
        Kill(strCopy & "\player.tmp")
        'fix the copy's caravan paths
        TQChar.FixCaravanFiles(strCopy, False, "", True)
        'reload the list so the copy shows, and keep this character selected
        blnHideRefreshMSG = True
        tmrFixMe.Tag = TQChar.File
        tmrFixMe.Enabled = True
        ' TQChar still describes the source character, so TQChar.Name is the old name and
        ' strCharacterName the copy's.
        MsgBox("The copy of " & TQChar.Name & " was made successfully (" & strCharacterName & ").", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Make A Copy Error)")
        tmrFixMe.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies a custom quest character into the Main folder of its save folder, with the main
    ''' quest byte of the copy set to 1.
    ''' </summary>
    Private Sub mnuCharacterCopyToMainQuest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterCopyToMainQuest.Click
        ' Errors go to Err, which reports them and re-enables tmrFixMe.
        On Error GoTo Err
        If Not Exists(TQChar.File) Then Exit Sub
        CheckIsRunning()
        Dim strCopy As String
        ' IT characters go under ITPath and the others under Path. Either way the copy keeps the
        ' same "_" plus name folder, so no name needs to be rewritten.
        If TQChar.IT Then strCopy = TQChar.ITPath & "\Main\_" & TQChar.Name Else strCopy = TQChar.Path & "\Main\_" & TQChar.Name
        If Exists(strCopy) Then
            MsgBox("A main quest character with this name already exists!", MsgBoxStyle.Exclamation, "Character Exists!")
            Exit Sub
        End If
        ' Answering No leaves everything as it was, because nothing has been copied yet.
        If MsgBox("This will copy " & TQChar.Name & " into the main quest as a new character, the custom quest character stays as it is.  Continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Copy To Main Quest") = MsgBoxResult.No Then Exit Sub
        tmrFixMe.Enabled = False
        ' The source folder is player.chr's folder, found by dropping "\player.chr" as in
        ' mnuCharacterMakeACopy_Click.
        FileIO.FileSystem.CopyDirectory(Strings.Left(TQChar.File, Len(TQChar.File) - Len("player.chr") - 1), strCopy)
        'set the main quest byte of the copy
        Dim FF As Integer = FreeFile()
        FileOpen(FF, strCopy & "\player.chr", OpenMode.Binary)
        ' Only the single byte at locMainQuest changes in the copy. Every other byte stays as it
        ' was in the source file.
        FilePut(FF, CByte(1), TQChar.locMainQuest)
        FileClose(FF)
        'fix the copy's caravan paths
        TQChar.FixCaravanFiles(strCopy, False, "", True)
        blnHideRefreshMSG = True
        ' Tag holds the source file's path, as in mnuCharacterMakeACopy_Click, so the custom quest
        ' character stays selected after the reload.
        tmrFixMe.Tag = TQChar.File
        tmrFixMe.Enabled = True
        MsgBox(TQChar.Name & " was copied to the main quest successfully!", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Copy To Main Quest Error)")
        tmrFixMe.Enabled = True
    End Sub

    ''' <summary>
    ''' Overwrites the 16 bytes at locUniqueID in the loaded player.chr with random values, after a
    ''' confirmation and a backup.
    ''' </summary>
    Private Sub mnuCharacterResetUniqueID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterResetUniqueID.Click
        On Error GoTo Err
        If Not Exists(TQChar.File) Then Exit Sub
        CheckIsRunning()
        If MsgBox("This will give " & TQChar.Name & " a new random unique ID.  A backup of the character will be made first.  Continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Reset Unique ID") = MsgBoxResult.No Then Exit Sub
        ' The backup tagged "uniqueidbak" is taken before the file is opened, so the old ID is
        ' saved before any byte changes.
        TQChar.BackupCharacter("uniqueidbak")
        'write 16 random bytes over the unique ID
        Randomize()
        Dim FF As Integer = FreeFile()
        FileOpen(FF, TQChar.File, OpenMode.Binary)
        For I As Integer = 0 To 15
            ' Rnd is in [0, 1), so Int(Rnd * 256) ranges from 0 to 255 and CByte never overflows.
            ' Positions locUniqueID through locUniqueID + 15 are written.
            FilePut(FF, CByte(Int(Rnd() * 256)), TQChar.locUniqueID + I)
        Next
        FileClose(FF)
        MsgBox("The unique ID of " & TQChar.Name & " was reset successfully!", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Reset Unique ID Error)")
    End Sub

    ''' <summary>
    ''' Puts back the set BackupCharacter saved the first time: player.ORIG over player.chr, and the
    ''' Levels_World_World01.map-ORIG and Backup-ORIG folders over their live ones.
    ''' </summary>
    Private Sub mnuCharacterRestoreORIG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterRestoreORIG.Click
        On Error GoTo Err
        'ensure the character has the backup to restore
        If Not Exists(Microsoft.VisualBasic.Left(TQChar.File, Len(TQChar.File) - 3) & "ORIG") Then
            MsgBox("Your character has not been edited yet and does not have an original backup, there is nothing to restore.", MsgBoxStyle.OkOnly, "No ORIG Backup Found")
            Exit Sub
        End If
        ' The backup check comes first, so a character with nothing to restore never reaches the
        ' warning.
        CheckIsRunning()
        If MsgBox("WARNING: This will restore your character to its original state (just before the first time it was edited), every change made since will be lost.  Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Restore ORIG Backup") = MsgBoxResult.No Then Exit Sub
        ' strFolder keeps its trailing backslash, so folder names are appended to it directly.
        Dim strFolder As String = Replace(TQChar.File, "player.chr", "")
        'restore file (.chr.ORIG)
        FileCopy(Microsoft.VisualBasic.Left(TQChar.File, Len(TQChar.File) - 3) & "ORIG", TQChar.File)
        'restore folder (Levels_World_World01.map-ORIG)
        If Exists(strFolder & "Levels_World_World01.map-ORIG") Then
            ' The live folder is deleted before the copy, so files added since the backup do not
            ' remain. Afterwards it holds only what the ORIG folder holds.
            If Exists(strFolder & "Levels_World_World01.map") Then Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(strFolder & "Levels_World_World01.map", FileIO.DeleteDirectoryOption.DeleteAllContents)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(strFolder & "Levels_World_World01.map-ORIG", strFolder & "Levels_World_World01.map")
        End If
        'restore folder (Backup-ORIG)
        If Exists(strFolder & "Backup-ORIG") Then
            ' Same delete-then-copy as for the map folder, so Backup ends up matching Backup-ORIG.
            If Exists(strFolder & "Backup") Then Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(strFolder & "Backup", FileIO.DeleteDirectoryOption.DeleteAllContents)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyDirectory(strFolder & "Backup-ORIG", strFolder & "Backup")
        End If
        'reload the character
        Dim theFile As String = TQChar.File
        ' The path is kept in theFile and set again after Clear, so LoadChar rereads the restored
        ' file.
        TQChar.Clear()
        TQChar.File = theFile
        TQChar.LoadChar(False)
        MsgBox("The ORIG backup was restored successfully (" & TQChar.Name & ").", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Restore ORIG Backup Error)")
    End Sub

    ''' <summary>
    ''' Starts TQ Vault from the path in Settings, with the custom map of Settings for a custom
    ''' quest character when that map is switched on.
    ''' </summary>
    Private Sub mnuCharacterViewInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterViewInventory.Click
        On Error GoTo Err
        ' Only the presence of TQVault.exe in strTQVaultDir is checked before starting it.
        If Not Exists(strTQVaultDir & "\TQVault.exe") Then
            MsgBox("TQ Vault was not found!  Please set the TQ Vault path via the 'Settings...' menu (TQ Vault Settings).", MsgBoxStyle.Exclamation, "TQ Vault Not Found!")
            Exit Sub
        End If
        Dim strMap As String = ""
        ' A map argument is passed only when a custom quest character is loaded. With a main quest
        ' character, or none, the program starts with no arguments.
        If TQChar.File <> "" And TQChar.MainQuest = False Then
            ' The map path is wrapped in quotes so a path with spaces arrives as one argument. The
            ' IT and non-IT tests exclude each other, so at most one of them sets strMap.
            If TQChar.IT And frmSettings.chkITUseCustom.Checked Then strMap = """" & frmSettings.txtITCustomMap.Text & """"
            If Not TQChar.IT And frmSettings.chkTQUseCustom.Checked Then strMap = """" & frmSettings.txtTQCustomMap.Text & """"
        End If
        ' strTQVaultDir is also given as the working folder.
        ShellExecute(0&, "Open", CleanStr(strTQVaultDir & "\TQVault.exe"), strMap, strTQVaultDir, SW_SHOWNORMAL)
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(View Inventory Error)")
    End Sub
#End Region

#Region "Main Menu and Main Tab"
    ''' <summary>
    ''' Replaces the IT CD-Key in the registry, but only if the current key can be read and the new
    ''' entry is exactly 24 characters long.
    ''' </summary>
    Private Sub mnuMainChangeITCDKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainChangeITCDKey.Click
        On Error GoTo errHandler

        Dim newCDKey As String
        ' An empty current key, whether it is missing or cannot be read, blocks the change
        ' entirely.
        If ITGameCDKey() = "" Then
            MsgBox("Your Immortal Throne CD-Key cannot be read or you have no CD-Key entered for Immortal Throne right now; this feature only works with permission to read/write to the registry!", MsgBoxStyle.Exclamation, "Error!")
        Else
            newCDKey = InputBox("Please enter the new Immortal Throne CD-Key below in all lowercase in this format xxxx-xxxx-xxxx-xxxx-xxxx, leave blank to cancel:", "Change IT CD-Key", ITGameCDKey)
            ' An empty entry, including Cancel, falls through this empty branch and changes
            ' nothing.
            If newCDKey = "" Then
            Else
                ' 24 is five groups of four plus four dashes. Only the length is checked, not the
                ' characters or where the dashes are.
                If Len(newCDKey) > 24 Then
                    MsgBox("CD-Key entered is too long!")
                ElseIf Len(newCDKey) < 24 Then
                    MsgBox("CD-Key entered is too short!")
                Else
                    If MsgBox("You wish to change your Immortal Throne's current cd-key to " & newCDKey & ".  Is this correct?", vbYesNo, "Confirmation") = vbYes Then
                        ' The key is written under HKEY_LOCAL_MACHINE only after the user confirms
                        ' with Yes.
                        WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest Immortal Throne", "CD Key", newCDKey)
                    End If
                End If
            End If
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Change IT CD-Key Error)")

    End Sub

    ''' <summary>
    ''' Fixes the caravan files of every listed character that has them, then the shared storage
    ''' of Immortal Throne, and reports how many paths and checksums were fixed.
    ''' </summary>
    Private Sub cmdFixCaravanFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFixCaravanFiles.Click
        On Error GoTo errHandler

        ' intPaths and intChecksums start at 0. intResult is reused for every folder.
        Dim intPaths As Integer, intChecksums As Integer, intResult As Short
        CheckIsRunning()
        ' FixCaravanFiles gives 1 when a path was rewritten (its checksum with it) and 2 when only
        ' a checksum was; a folder without caravan files gives 3.
        For i As Integer = 0 To lstCharFiles.Items.Count - 1
            ' Each list item is a player.chr path, and removing "\player.chr" from it gives the
            ' character's folder.
            intResult = TQChar.FixCaravanFiles(Replace(lstCharFiles.Items(i), "\player.chr", ""), False, "", True)
            If intResult = 1 Then intPaths += 1
            ' A rewritten path counts toward both totals, so intChecksums is never below intPaths.
            If intResult = 1 Or intResult = 2 Then intChecksums += 1
        Next
        'the shared storage is stored with special slashes
        intResult = TQChar.FixCaravanFiles(CleanStr(TQChar.ITPath & "\Sys"), True, "", True)
        If intResult = 1 Then intPaths += 1
        If intResult = 1 Or intResult = 2 Then intChecksums += 1
        ' Each character's caravan (winsys.dxb and winsys.dxg) and the shared storage count once.
        MsgBox("All caravan files were checked." & vbNewLine & vbNewLine & "Caravans with their paths fixed: " & intPaths & vbNewLine & "Caravans with their checksums fixed: " & intChecksums, MsgBoxStyle.Information, "Fix All Caravan Files")

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Fix All Caravan Files Error)")

    End Sub

    ''' <summary>
    ''' The address where the running game holds the byte of Titan Quest.exe that the "Permanent
    ''' Patch Game" mod changes (position &amp;H3CB1 as CheckMods counts, from 1): ImageBase plus
    ''' the byte's RVA, read from the exe's PE headers. 0 when the version or the file is unknown.
    ''' </summary>
    Private Function GetPatchGameAddress() As Integer
        ' Any version string other than these two gives 0, which cmdPatchGame_Click reports as
        ' unsupported.
        If TQChar.Version <> "1.30" And TQChar.Version <> "1.20" Then Return 0
        If Not Exists(strGameDir & "\Titan Quest.exe") Then Return 0
        Dim s As New IO.MemoryStream()
        ' The whole exe is read into the MemoryStream s, and every header value below is read from
        ' that stream.
        TQChar.OpenFile(CleanStr(strGameDir & "\Titan Quest.exe"), s)
        ' GetInteger/GetShort count from 1, so each PE offset (from 0) is read at offset + 1.
        Dim lngOffset As Integer = &H3CB1 - 1
        ' By the PE layout, offset &H3C of the DOS header holds the file offset of the "PE"
        ' signature.
        Dim lngPE As Integer = TQChar.GetInteger(&H3C + 1, s)
        ' The file header follows the four-byte signature. The section count is at +6 and the
        ' optional header size at +20.
        Dim intSections As Short = TQChar.GetShort(lngPE + 6 + 1, s)
        Dim intOptionalSize As Short = TQChar.GetShort(lngPE + 20 + 1, s)
        ' The optional header starts at lngPE + 24, and ImageBase sits 28 bytes into a 32-bit
        ' optional header.
        Dim lngImageBase As Integer = TQChar.GetInteger(lngPE + 24 + 28 + 1, s)
        Dim lngSection As Integer
        For i As Integer = 0 To intSections - 1
            ' Section headers are 40 bytes each and come straight after the optional header.
            lngSection = lngPE + 24 + intOptionalSize + i * 40
            ' VirtualAddress at +12, SizeOfRawData at +16, PointerToRawData at +20
            If lngOffset >= TQChar.GetInteger(lngSection + 20 + 1, s) And lngOffset < TQChar.GetInteger(lngSection + 20 + 1, s) + TQChar.GetInteger(lngSection + 16 + 1, s) Then
                ' Example: ImageBase &H400000, VirtualAddress &H1000 and PointerToRawData &H400
                ' give &H400000 + &H1000 + &H3CB0 - &H400 = &H4048B0.
                GetPatchGameAddress = lngImageBase + TQChar.GetInteger(lngSection + 12 + 1, s) + lngOffset - TQChar.GetInteger(lngSection + 20 + 1, s)
                s.Close()
                Exit Function
            End If
        Next
        s.Close()
        ' Reached when no section's raw data contains the offset.
        Return 0
    End Function

    ''' <summary>
    ''' Writes one zero byte into the running game's memory at GetPatchGameAddress. The exe on disk
    ''' is left as it is, so the change lasts only for that game process.
    ''' </summary>
    Private Sub cmdPatchGame_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPatchGame.Click
        On Error GoTo errHandler

        Dim lngHwnd As Integer, lngProcessID As Integer, lngProcess As Integer, lngAddress As Integer, lngWritten As Integer
        Dim bytPatch As Byte = &H0
        ' The window is looked up by both class and title. A result of 0 means the game is not
        ' running.
        lngHwnd = FindWindow("Titan Quest", "Titan Quest")
        If lngHwnd = 0 Then
            MsgBox("Titan Quest is not running!  Run the game and stop at the main menu, then click 'Patch Game'.", MsgBoxStyle.Exclamation, "Game Not Running!")
            Exit Sub
        End If
        ' The address is found before the process is opened, so an unsupported version never opens
        ' a handle.
        lngAddress = GetPatchGameAddress()
        If lngAddress = 0 Then
            MsgBox("The game's version is not supported by 'Patch Game' or Titan Quest.exe was not found!  (Only versions 1.20 and 1.30 can be patched.)", MsgBoxStyle.Exclamation, "Patch Failed!")
            Exit Sub
        End If
        GetWindowThreadProcessId(lngHwnd, lngProcessID)
        lngProcess = OpenProcess(&H1F0FFF, 0, lngProcessID)
        ' 04 becomes 00, as the "Permanent Patch Game" mod changes it in the file.
        If lngProcess <> 0 AndAlso WriteProcessMemory(lngProcess, lngAddress, bytPatch, 1, lngWritten) <> 0 And lngWritten = 1 Then
            CloseHandle(lngProcess)
            MsgBox("The game was patched successfully!  You may now load your changed characters in the game to resave them.", MsgBoxStyle.Information, "Success!")
        Else
            ' The handle is closed on the failure path too, whenever one was opened.
            If lngProcess <> 0 Then CloseHandle(lngProcess)
            MsgBox("The game could not be patched!  Make sure you have the rights to change the game's memory.", MsgBoxStyle.Exclamation, "Patch Failed!")
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Patch Game Error)")

    End Sub

    ''' <summary>
    ''' Reads the byte at the same address cmdPatchGame_Click writes and shows it in hex.
    ''' </summary>
    Private Sub cmdByteTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdByteTest.Click
        On Error GoTo errHandler

        Dim lngHwnd As Integer, lngProcessID As Integer, lngProcess As Integer, lngAddress As Integer, lngRead As Integer
        ' Only one byte is read into shtByte, which starts at 0, and And &HFF keeps the display to
        ' that byte.
        Dim shtByte As Short
        lngHwnd = FindWindow("Titan Quest", "Titan Quest")
        If lngHwnd = 0 Then
            MsgBox("Titan Quest is not running!", MsgBoxStyle.Exclamation, "Byte Test")
            Exit Sub
        End If
        lngAddress = GetPatchGameAddress()
        GetWindowThreadProcessId(lngHwnd, lngProcessID)
        lngProcess = OpenProcess(&H1F0FFF, 0, lngProcessID)
        ' An address of 0 (unsupported version or missing exe) is reported as unreadable, and no
        ' read is attempted.
        If lngProcess <> 0 AndAlso lngAddress <> 0 AndAlso ReadProcessMemory(lngProcess, lngAddress, shtByte, 1, lngRead) <> 0 Then
            MsgBox("Byte at &H" & Hex(lngAddress) & ": " & Hex(shtByte And &HFF), MsgBoxStyle.Information, "Byte Test")
        Else
            MsgBox("The byte could not be read!", MsgBoxStyle.Exclamation, "Byte Test")
        End If
        ' The handle is closed whether the read worked or not.
        If lngProcess <> 0 Then CloseHandle(lngProcess)

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Byte Test Error)")

    End Sub

    ''' <summary>
    ''' Shows the character codes of the first four characters returned by CreateGameChecksum,
    ''' separated by colons.
    ''' </summary>
    Private Sub cmdCRCTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCRCTest.Click
        On Error GoTo errHandler

        Dim strChecksum As String = CreateGameChecksum()
        ' An empty result is reported as the exe being missing.
        If strChecksum = "" Then
            MsgBox("Titan Quest.exe was not found in the game folder!", MsgBoxStyle.Exclamation, "CRC Test")
        Else
            ' This needs at least four characters. A shorter result makes Asc of an empty string
            ' raise an error, which goes to errHandler.
            MsgBox(Asc(Mid(strChecksum, 1, 1)) & ":" & Asc(Mid(strChecksum, 2, 1)) & ":" & Asc(Mid(strChecksum, 3, 1)) & ":" & Asc(Mid(strChecksum, 4, 1)), MsgBoxStyle.Information, "CRC Test")
        End If

        Exit Sub

errHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(CRC Test Error)")

    End Sub

    ''' <summary>
    ''' Handles both the main menu's Quit item and the tray icon's Quit item.
    ''' </summary>
    Private Sub QuitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuitToolStripMenuItem.Click, mnuSysIconQuit.Click
        ' The button may be hidden with the form, so its handler is called directly.
        cmdExit_Click(sender, e)
    End Sub
#End Region

#Region "Links"
    ''' <summary>
    ''' Each handler in this region passes one fixed address to OpenWeb and does nothing else.
    ''' </summary>
    Private Sub mnuLinksMyTQWebsite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksMyTQWebsite.Click
        OpenWeb("http://www.defilerhome.example/links/MyTQWebsite")
    End Sub
    Private Sub mnuLinksMyWebsiteForums_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksMyWebsiteForums.Click
        OpenWeb("http://www.defilerhome.example/links/MyWebsiteForums")
    End Sub
    Private Sub mnuLinksWordsFromTheSoul_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksWordsFromTheSoul.Click
        OpenWeb("http://www.defilerhome.example/links/WordsFromTheSoul")
    End Sub
    Private Sub mnuLinksTitanQuestNet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksTitanQuestNet.Click
        OpenWeb("http://www.defilerhome.example/links/TitanQuestNet")
    End Sub
    Private Sub mnuLinksTQITWiki_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksTQITWiki.Click
        OpenWeb("http://www.defilerhome.example/links/TQITWiki")
    End Sub
    Private Sub mnuLinksRavensModsDownloads_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksRavensModsDownloads.Click
        OpenWeb("http://www.defilerhome.example/links/RavensModsDownloads")
    End Sub
    Private Sub mnuLinksCommunityPatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinksCommunityPatch.Click
        OpenWeb("http://www.defilerhome.example/links/CommunityPatch")
    End Sub
    Private Sub mnuIGNWebsite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIGNWebsite.Click
        OpenWeb("http://www.defilerhome.example/links/IGNWebsite")
    End Sub
    Private Sub lblMyWebsite_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMyWebsite.LinkClicked
        OpenWeb("http://www.defilerhome.example/links/MyWebsite")
    End Sub
    Private Sub lblMyForums_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMyForums.LinkClicked
        OpenWeb("http://www.defilerhome.example/links/MyForums")
    End Sub
    ''' <summary>
    ''' The mailto: address goes through OpenWeb in the same way as the web addresses above.
    ''' </summary>
    Private Sub lblEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblEmail.LinkClicked
        OpenWeb("mailto:webmaster@savefix.example")
    End Sub
#End Region

#Region "Downloads"
    ''' <summary>
    ''' Each download item opens one fixed address under the same downloads path, ending in the
    ''' item's own name.
    ''' </summary>
    Private Sub mnuDownloadLite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadLite.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/Lite")
    End Sub
    Private Sub mnuDownloadFull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadFull.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/Full")
    End Sub
    Private Sub mnuDownloadCBFP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadCBFP.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/CBFP")
    End Sub
    Private Sub mnuDownloadOriginalGameFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadOriginalGameFiles.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/OriginalGameFiles")
    End Sub
    Private Sub mnuDownloadTQLoot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadTQLoot.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/TQLoot")
    End Sub
    Private Sub mnuDownloadITLoot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadITLoot.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/ITLoot")
    End Sub
    Private Sub mnuDownloadBmansTQVault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadBmansTQVault.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/BmansTQVault")
    End Sub
    Private Sub mnuDownloadBmansTQVaultNI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadBmansTQVaultNI.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/BmansTQVaultNI")
    End Sub
    Private Sub mnuDownloadBmansTQVaultS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadBmansTQVaultS.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/BmansTQVaultS")
    End Sub
    Private Sub mnuDownloadRavensTQMercury_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadRavensTQMercury.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/RavensTQMercury")
    End Sub
    ''' <summary>
    ''' The two camera mod items differ only in the IT or TQ part of the address.
    ''' </summary>
    Private Sub mnuDownloadDeighvydsITCameraMod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadDeighvydsITCameraMod.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/DeighvydsITCameraMod")
    End Sub
    Private Sub mnuDownloadDeighvydsTQCameraMod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadDeighvydsTQCameraMod.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/DeighvydsTQCameraMod")
    End Sub
    Private Sub mnuDownloadMaxMcGuiresTextureViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadMaxMcGuiresTextureViewer.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/MaxMcGuiresTextureViewer")
    End Sub
    Private Sub mnuDownloadBenjaminHaischArcExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadBenjaminHaischArcExplorer.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/BenjaminHaischArcExplorer")
    End Sub
    Private Sub mnuDownloadPreedsGetItAllModule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadPreedsGetItAllModule.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/PreedsGetItAllModule")
    End Sub
    Private Sub mnuDownloadItemusModule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadItemusModule.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/ItemusModule")
    End Sub
    ''' <summary>
    ''' The two skins items differ only in the IT or TQ ending, like the camera mod pair.
    ''' </summary>
    Private Sub mnuDownloadAllSkinsIT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadAllSkinsIT.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/AllSkinsIT")
    End Sub
    Private Sub mnuDownloadAllSkinsTQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDownloadAllSkinsTQ.Click
        OpenWeb("http://www.downloads.example/apps/tqdefiler/downloads/AllSkinsTQ")
    End Sub
#End Region

End Class
