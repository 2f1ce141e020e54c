' Copies each character save listed on the main form into a "Defiler Backups" folder tree, then
' trims each character's backup folder down to the count chosen in the settings form. Files whose
' path contains "Immortal Throne" go under the Immortal Throne save path along with any winsys map
' files beside them, while all others go under the Titan Quest path as a single player file. Every
' file made in one run shares the date and the stamp kept in the auto-backup timer's Tag. The
' timer is stopped for the run and re-armed only when the run ends without error.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub cmdCreateBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreateBackup.Click
        ' Both counters start at zero and only count characters whose branch was entered, so they
        ' feed the summary message.
        Dim lngITCount As Integer, lngTQCount As Integer
        ' Any runtime error, such as a failed copy or folder creation, abandons the rest of the
        ' list and jumps to the handler at the end.
        On Error GoTo ErrHandler

        ' Empty combo text would make the CDbl and CInt conversions in the pruning checks fail, so
        ' the first entry is picked as a default.
        If cboABMinutes.Text = "" Then cboABMinutes.SelectedIndex = 0
        If cboNumberBackups.Text = "" Then cboNumberBackups.SelectedIndex = 0

        lstBackups.Items.Clear()

        ' Stopping the timer keeps an automatic backup from starting while this one is still
        ' copying files.
        tmrAB.Enabled = False
        ' The stamp is computed once, so every file written in this run carries the same suffix.
        tmrAB.Tag = ArmyTime("")

        ' MkDir creates one level at a time, so the root folder is made before its Main and Custom
        ' children, for both save paths.
        If Exists(frmMain.TQChar.Path & "\Defiler Backups") = False Then MkDir(frmMain.TQChar.Path & "\Defiler Backups")
        If Exists(frmMain.TQChar.Path & "\Defiler Backups\Main") = False Then MkDir(frmMain.TQChar.Path & "\Defiler Backups\Main")
        If Exists(frmMain.TQChar.Path & "\Defiler Backups\Custom") = False Then MkDir(frmMain.TQChar.Path & "\Defiler Backups\Custom")
        If Exists(frmMain.TQChar.ITPath & "\Defiler Backups") = False Then MkDir(frmMain.TQChar.ITPath & "\Defiler Backups")
        If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Main") = False Then MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\Main")
        If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Custom") = False Then MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\Custom")

        For Z As Integer = 0 To frmMain.lstCharFiles.Items.Count - 1
            ' The two folders just above the file name are used: for a path ending in
            ' "User\_Hero\Player.chr", the backup folder becomes "Custom\Hero", and "Main\_Hero"
            ' becomes "Main\Hero". "User" is renamed and underscores are dropped, both
            ' case-sensitively.
            Dim arrSplits As Object = Split(frmMain.lstCharFiles.Items(Z), "\")

            'IT Characters
            If InStr(1, frmMain.lstCharFiles.Items(Z), "Immortal Throne") <> 0 Then
                ' The test is a case-sensitive substring match on the whole path.
                lngITCount = lngITCount + 1

                ' The Main or Custom parent was created above, so only the character's own folder
                ' is added here.
                If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) = False Then MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
                'player.chr
                If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr") Then
                    ' A backup already carrying today's date and this run's stamp is deleted
                    ' before the fresh copy is written to the same name.
                    FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")
                End If

                'winsys.dxb
                If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb") Then
                    FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb")
                End If

                'winsys.dxg
                If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg") Then
                    FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg")
                End If

                ' Backup names are "player " followed by month, day and four-digit year,
                ' dot-separated, then the stamp and the original extension.
                FileCopy(frmMain.lstCharFiles.Items(Z), frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")

                'winsys.dxb
                If Exists(Replace(frmMain.lstCharFiles.Items(Z), "player.chr", "winsys.dxb", , , CompareMethod.Text)) Then
                    ' The name is matched in any case, so "Player.chr" in any casing still maps
                    ' to its winsys file; the rest of the path keeps its case.
                    Dim strWinSys As String = Replace(frmMain.lstCharFiles.Items(Z), "player.chr", "winsys.dxb", , , CompareMethod.Text)
                    ' The winsys files are optional and are copied only when they sit next to the
                    ' player file.
                    FileCopy(strWinSys, frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb")
                End If

                'winsys.dxg
                If Exists(Replace(frmMain.lstCharFiles.Items(Z), "player.chr", "winsys.dxg", , , CompareMethod.Text)) Then
                    Dim strWinSys As String = Replace(frmMain.lstCharFiles.Items(Z), "player.chr", "winsys.dxg", , , CompareMethod.Text)
                    FileCopy(strWinSys, frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg")
                End If

                ' The limit is compared as a number, so the combo text has to be numeric or the
                ' handler takes over.
                If GetNumberBackups(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) > CDbl(cboNumberBackups.Text) Then
                    'remove the additional backup(s)
                    For Q As Integer = 1 To GetNumberBackups(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) - CInt(cboNumberBackups.Text)
                        ' Entries are always taken from the front of lstBackupFiles2; a missing
                        ' file is skipped, but its entry is still removed so the next pass reaches
                        ' the following one.
                        If Exists(lstBackupFiles2.Items(0)) Then
                            Kill(lstBackupFiles2.Items(0))
                        End If
                        lstBackupFiles2.Items.RemoveAt(0)
                    Next
                End If

                'TQ Characters
            Else
                ' Titan Quest characters get only the player file copied, with no winsys files.
                lngTQCount = lngTQCount + 1

                If Exists(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) = False Then MkDir(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
                ' Here the date part of the name comes from the vbMonth, vbDay and vbYear helpers
                ' instead of Format.
                If Exists(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\player " & vbMonth() & "." & vbDay() & "." & vbYear() & "." & tmrAB.Tag & ".chr") Then
                    FileIO.FileSystem.DeleteFile(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                    "\player " & vbMonth() & "." & vbDay() & "." & vbYear() & "." & tmrAB.Tag & ".chr")
                End If

                FileCopy(frmMain.lstCharFiles.Items(Z), frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & _
                "\player " & vbMonth() & "." & vbDay() & "." & vbYear() & "." & tmrAB.Tag & ".chr")

                ' Pruning follows the same rules as the Immortal Throne branch, counted against
                ' this character's folder under the Titan Quest path.
                If GetNumberBackups(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) > CDbl(cboNumberBackups.Text) Then
                    'remove the additional backup(s)
                    For Q As Integer = 1 To GetNumberBackups(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) - CInt(cboNumberBackups.Text)
                        If Exists(lstBackupFiles2.Items(0)) Then
                            Kill(lstBackupFiles2.Items(0))
                        End If
                        lstBackupFiles2.Items.RemoveAt(0)
                    Next
                End If
            End If
        Next Z

        ' The message is shown only when the loop finishes, so its counts cover every listed
        ' character.
        MsgBox("Backup(s) created with no errors!  A total of " & lngTQCount & " Titan Quest characters were backed up and " & lngITCount & " Immortal Throne characters!", MsgBoxStyle.Information, "Success!")
        ' Automatic backups, when turned on, resume only after every character has been copied
        ' without error.
        tmrAB.Enabled = chkAutoBackup.Checked
        ' Exit Sub keeps a successful run from falling into the error handler.
        Exit Sub
ErrHandler:
        ' Files copied before the error stay on disk, and the remaining characters in the list are
        ' not backed up.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Create Backup Error)")
    End Sub

End Class
