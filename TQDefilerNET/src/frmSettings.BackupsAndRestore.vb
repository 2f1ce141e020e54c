' Backup listing, pruning and restore handlers for the settings form. ScanBackups works out a
' per-character backup folder from the selected character's save path and creates it if it is
' missing. It then fills lstBackups (display names) and lstBackupFiles (full paths) as
' index-aligned lists and deletes entries from the front of both lists beyond the count in
' cboNumberBackups. cmdRestore_Click depends on that alignment: it uses lstBackups.SelectedIndex
' to pick the path from lstBackupFiles, moves the current files aside as .restorebak and copies
' the backup set in. The explicit-mode checkbox fills cboExplicitCharacter and lstExplicitDirs
' together from frmMain's character lists and starts tmrExplicit.
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form

#Region " Backup Settings "

    ''' <summary>
    ''' Counts files in strPath whose name ends in "chr" in any letter case, for example
    ''' "player.CHR", and lists their paths in lstBackupFiles2; after an error it returns the
    ''' default 0.
    ''' </summary>
    Private Function GetNumberBackups(ByVal strPath As String) As Int64
        On Error GoTo ErrorHandler

        Dim rocItem As ObjectModel.ReadOnlyCollection(Of String)

        rocItem = GetFiles(strPath)

        Dim i As Int64
        Dim intNumberBackups As Int64 = 0

        lstBackupFiles2.Items.Clear()
        For i = 0 To rocItem.Count - 1
            If Strings.Right(LCase(rocItem.Item(i).ToString), 3) = "chr" Then
                lstBackupFiles2.Items.Add(rocItem.Item(i).ToString)
                intNumberBackups += 1
            End If
            Application.DoEvents()
        Next i

        Return intNumberBackups
' The Return above skips this label, so it runs only after an error.
ErrorHandler:  'ErrorHandler
        Call ErrorEvent(Err.Number, Err.Description, Err.Source, "(Get Number Backups Error)")
    End Function

	Private Sub ScanBackups()
		On Error GoTo ErrorHandler
		
		Dim rocItem As ObjectModel.ReadOnlyCollection(Of String)
		
		' lstABCharacterFiles is read at the index selected in lstABCharacters, so the two lists
		' must stay aligned; with no selection the index is -1 and the lookup goes to the handler.
		Dim strCharacter As String = CStr(lstABCharacterFiles.Items(lstABCharacters.SelectedIndex))
		
		' For "...\User\_Hero\player.chr" the last three parts are "User", "_Hero" and
		' "player.chr", giving the backup folder "Defiler Backups\Custom\Hero" under the chosen
		' base path.
		Dim arrSplits = Split(strCharacter, "\")
		
		If InStr(lstABCharacters.Text, "[TQ]") > 0 Then
			' The tag in the character's display text picks TQChar.Path or ITPath; the folder is
			' created first so GetFiles has a directory to read.
			If Not Exists(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) Then
				MkDir(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
			End If
			rocItem = GetFiles(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
		ElseIf InStr(lstABCharacters.Text, "[IT]") > 0 Then
			If Not Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) Then
				MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
			End If
			rocItem = GetFiles(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
		Else
			' With neither tag the lists are left as they were.
			Call ErrorEvent(-1, "Unknown error has occurred!", "None", "(Character Backup Enumeration Error)")
			Exit Sub
		End If
		
		' Short counters cap the scan at 32767 entries; going past that overflows into the
		' handler.
		Dim i As Short
		Dim shtNumberBackups As Short
		
		lstBackups.Items.Clear()
		lstBackupFiles.Items.Clear()
		shtNumberBackups = 0
		For i = 0 To rocItem.Count - 1
			' The test is case-sensitive and checks the whole path, not only the file name; both
			' lists get one entry each so their indexes stay aligned.
			If InStr(rocItem.Item(i).ToString, "player") > 0 Then
				lstBackups.Items.Add(Replace(Replace(IO.Path.GetFileName(rocItem.Item(i).ToString), "player ", ""), ".chr", ""))
				lstBackupFiles.Items.Add(rocItem.Item(i).ToString)
				shtNumberBackups = shtNumberBackups + 1
			End If
			Application.DoEvents()
		Next i
        ' The combo text is converted to a number implicitly. With 7 backups and a limit of 5, the
        ' loop runs twice, each time deleting the file at index 0 and dropping it from both lists.
        If shtNumberBackups > cboNumberBackups.Text Then
            For i = 1 To shtNumberBackups - CShort(cboNumberBackups.Text)
                If Exists(lstBackupFiles.Items.Item(0)) Then Kill(lstBackupFiles.Items.Item(0))
                lstBackupFiles.Items.RemoveAt(0)
                lstBackups.Items.RemoveAt(0)
            Next i
        End If
		
		Exit Sub
ErrorHandler:  'ErrorHandler
		Call ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Backup Enumeration Error)")
	End Sub

#End Region

#Region " Backup Settings "

	''' <summary>
	''' Only while auto backup is on does a new interval restart the countdown, by storing
	''' ArmyTime("") in tmrAB.Tag and resetting the label.
	''' </summary>
	Private Sub cboABMinutes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboABMinutes.SelectedIndexChanged
		If chkAutoBackup.Checked Then
			tmrAB.Tag = ArmyTime("")
			lblCountDownAll.Text = cboABMinutes.Text & " min"
		End If
	End Sub
	
	Private Sub chkExplicitMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExplicitMode.CheckedChanged
		If chkExplicitMode.Checked = True Then
			tmrExplicit.Enabled = True
			cboExplicitCharacter.Enabled = True
			cboExplicitMinutes.Enabled = True
			lblExplicitMinutes.Enabled = True
			If cboExplicitMinutes.Text = "" Then
				' If no interval is chosen yet, the third entry is used.
				cboExplicitMinutes.SelectedIndex = 2
			End If
			Dim i As Integer
			' lstCharFiles is assumed to be aligned with lstCharList; each directory is the file
			' path with "\player.chr" removed. Unchecking clears both lists, so toggling does not
			' add duplicates.
			For i = 0 To frmMain.lstCharList.Items.Count - 1
				cboExplicitCharacter.Items.Add(frmMain.lstCharList.Items.Item(i))
				lstExplicitDirs.Items.Add(Replace(frmMain.lstCharFiles.Items.Item(i), "\player.chr", ""))
			Next i
			If cboExplicitCharacter.Items.Count > 0 Then
				cboExplicitCharacter.SelectedIndex = 0
			Else
				MsgBox("There are no characters to use this mode with!", MsgBoxStyle.Exclamation, "Oops!")
				' Setting Checked to False raises CheckedChanged again, which runs the Else branch
				' and clears the controls.
				chkExplicitMode.Checked = False
				tmrExplicit.Enabled = False
				cboExplicitCharacter.Enabled = False
			End If
		Else
			tmrExplicit.Enabled = False
			cboExplicitCharacter.Enabled = False
			cboExplicitMinutes.Enabled = False
			lblExplicitMinutes.Enabled = False
			cboExplicitCharacter.Items.Clear()
			lstExplicitDirs.Items.Clear()
		End If
		If tmrExplicit.Enabled = True Then
			lblCountDownExplicit.Text = cboExplicitMinutes.Text & " min"
			' tmrExplicit.Tag holds the chosen minute text.
			tmrExplicit.Tag = cboExplicitMinutes.Text
		Else
			lblCountDownExplicit.Text = "0 min"
		End If
	End Sub

    'Purpose: to explain to the user about explicit mode
	Private Sub lblExplicitHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblExplicitHelp.Click
		MsgBox("The backups created by 'Explicit Mode' are saved under the following folder: My Documents\My Games\Titan Quest[ - Immortal Throne]\SaveData\Defiler Backups\Explicit\[Type]\[Character Name]" & vbNewLine & vbNewLine & "Note that you'll have up to two folders under that with a date and time in the name, use the files under the later one if possible.", MsgBoxStyle.Information, "Explicit Mode Help")
	End Sub

    'Purpose: to restore a selected character with the given name and backup with a given date and time
	Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
		On Error GoTo ErrorHandler

        ' Turns the selected character file path into its folder by removing "\Defiler Backups"
        ' and "\player.chr".
        Dim strCharacter As String = Replace(Replace(CStr(lstABCharacterFiles.Items(lstABCharacters.SelectedIndex)), _
                                               "\Defiler Backups", ""), "\player.chr", "")
		
		Dim blnCharacterBackedUp As Boolean = False
		Dim blnCaravanBackedUp As Boolean = False
		Dim blnCharacterRestored As Boolean = False
		Dim blnCaravanRestored As Boolean = False
		
		' The backup's display name is read as a dotted date in its first 10 characters and a time
		' in its last 4; these are used only in the prompt.
		If MsgBox("Are you sure you want to restore character " & lstABCharacters.Text & " with the backup created @ " & NormalTime(Strings.Right(lstBackups.Text, 4)) & " on " & Replace(Strings.Left(lstBackups.Text, 10), ".", "/") & "?" & vbNewLine & vbNewLine & "NOTE: A backup file will be created if the character has a player.chr file currently in its directory.", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Are You Sure?") = MsgBoxResult.No Then Exit Sub
		
		' The current file is copied to .restorebak before it is deleted, so a restore never loses
		' it; any earlier .restorebak is replaced.
		If Exists(strCharacter & "\player.chr") Then
			blnCharacterBackedUp = True
			If Exists(strCharacter & "\player.restorebak") Then DeleteFile(strCharacter & "\player.restorebak")
			FileCopy(strCharacter & "\player.chr", strCharacter & "\player.restorebak")
			DeleteFile(strCharacter & "\player.chr")
		End If
		
		' The backup path is taken from lstBackupFiles at the index selected in lstBackups.
		If Exists(lstBackupFiles.Items.Item(lstBackups.SelectedIndex)) Then
			FileCopy(lstBackupFiles.Items.Item(lstBackups.SelectedIndex), strCharacter & "\player.chr")
			blnCharacterRestored = True
		End If
		
		If Exists(strCharacter & "\winsys.dxb") Then
			blnCaravanBackedUp = True
			If Exists(strCharacter & "\winsysdxb.restorebak") Then DeleteFile(strCharacter & "\winsysdxb.restorebak")
			FileCopy(strCharacter & "\winsys.dxb", strCharacter & "\winsysdxb.restorebak")
			DeleteFile(strCharacter & "\winsys.dxb")
		End If
		
		' The caravan file name is built by replacing every "player" with "winsys" and every "chr"
		' with "dxb" in the full path, so "...\player 1230.chr" becomes "...\winsys 1230.dxb".
		If Exists(Replace(Replace(lstBackupFiles.Items.Item(lstBackups.SelectedIndex), "player", "winsys"), "chr", "dxb")) Then
			FileCopy(Replace(Replace(lstBackupFiles.Items.Item(lstBackups.SelectedIndex), "player", "winsys"), "chr", "dxb"), strCharacter & "\winsys.dxb")
			blnCaravanRestored = True
		End If
		
		If Exists(strCharacter & "\winsys.dxg") Then
			blnCaravanBackedUp = True
			If Exists(strCharacter & "\winsysdxg.restorebak") Then DeleteFile(strCharacter & "\winsysdxg.restorebak")
			FileCopy(strCharacter & "\winsys.dxg", strCharacter & "\winsysdxg.restorebak")
			DeleteFile(strCharacter & "\winsys.dxg")
		End If
		
		' The same renaming with "dxg" gives the second caravan file; either caravan file alone
		' sets blnCaravanRestored.
		If Exists(Replace(Replace(lstBackupFiles.Items.Item(lstBackups.SelectedIndex), "player", "winsys"), "chr", "dxg")) Then
			FileCopy(Replace(Replace(lstBackupFiles.Items.Item(lstBackups.SelectedIndex), "player", "winsys"), "chr", "dxg"), strCharacter & "\winsys.dxg")
			blnCaravanRestored = True
		End If
		
		' This message shows only when no step raised an error; the flags report which steps
		' actually ran.
		MsgBox("Restoration completed with no errors!  The original character file was renamed to player.restorebak if you ever need it, this is deleted and replaced by a new copy each time you restore the character.  The same goes for the caravan files (if they exist).   The following status report was gathered:" & vbNewLine & vbNewLine & "Original Character Backed Up=" & blnCharacterBackedUp & vbNewLine & "Original Caravan Backed Up=" & blnCaravanBackedUp & vbNewLine & "Character Restored=" & blnCharacterRestored & vbNewLine & "Caravan Restored=" & blnCaravanRestored, MsgBoxStyle.Information, "Complete!")
		Exit Sub
' After an error, any steps already done stay in place, including files moved to .restorebak.
ErrorHandler:  'ErrorHandler
		Call ErrorEvent(Err.Number, Err.Description, Err.Source, "(Restore Character Error)")
	End Sub

#End Region

End Class
