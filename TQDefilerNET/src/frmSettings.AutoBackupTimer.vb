' Runs the settings form's auto-backup from a timer. Each tick checks whether the chosen number of
' minutes has passed since the time stored in tmrAB.Tag. If it has, every character file listed on
' frmMain is copied into a dated backup folder: classic characters go under TQChar.Path, and
' Immortal Throne characters go under TQChar.ITPath along with any winsys.dxb and winsys.dxg
' beside them. After each copy, the folder's backup count is checked against the keep limit and
' entries are deleted from the front of lstBackupFiles2. On ticks between runs, only the countdown
' label changes.
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub tmrAB_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAB.Tick
        ' Any failure in a tick jumps to ErrHandler, which puts the tab and title back before
        ' reporting, so one bad file ends the whole run early.
        On Error GoTo ErrHandler
        ' An empty combo box gets its first item, so the CInt conversions below always have text
        ' to work on.
        If cboABMinutes.Text = "" Then
            cboABMinutes.SelectedIndex = 0
        End If
        If cboNumberBackups.Text = "" Then
            cboNumberBackups.SelectedIndex = 0
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''
        lstBackups.Items.Clear()
        ''''''''''''''''''''''''''''''''''''''''''''''
        If (CInt(ArmyTime("")) - CInt(tmrAB.Tag)) >= CInt(cboABMinutes.Text) Then
            ' The tag is set before any copy. That way every file name in this run, and the next
            ' countdown, uses the same start time.
            tmrAB.Tag = ArmyTime("")
            ' The AutoBackup tab is taken off for the length of the run and added back at the end,
            ' or in ErrHandler.
            tabSettings.TabPages.Remove(AutoBackup)
            Me.Text = "(Auto-Backup) Creating Backups..."
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If Exists(frmMain.TQChar.Path & "\Defiler Backups") = False Then
                MkDir(frmMain.TQChar.Path & "\Defiler Backups")
            End If
            If Exists(frmMain.TQChar.Path & "\Defiler Backups\Main") = False Then
                MkDir(frmMain.TQChar.Path & "\Defiler Backups\Main")
            End If
            If Exists(frmMain.TQChar.Path & "\Defiler Backups\Custom") = False Then
                MkDir(frmMain.TQChar.Path & "\Defiler Backups\Custom")
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Dim arrSplits
            Dim X As Long
            Dim lngSurplus As Long
            For Y As Integer = 0 To (frmMain.lstCharFiles.Items.Count - 1)
                ' The two folders above the file name pick the backup folder. For
                ' "...\User\_Hero\Player.chr", the last three parts are "User", "_Hero" and
                ' "Player.chr".
                arrSplits = Split(frmMain.lstCharFiles.Items(Y), "\")
                ''''''''''' If Character is in the Classic Throne ''''''''''''''''''''''''''''
                If InStr(1, frmMain.lstCharFiles.Items(Y), "Immortal Throne") = 0 Then
                    ' With the example parts, "User" becomes "Custom" and "_Hero" becomes "Hero",
                    ' giving Defiler Backups\Custom\Hero. A part without "User" or "_" keeps its
                    ' name.
                    If Exists(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "") = False Then
                        MkDir(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
                    End If
                    ' Backup names have the form "player <date>.<tag>.chr". Replace turns any "/"
                    ' in the date into "." so the name holds no extra path separator. Any file
                    ' already using this date and tag is removed before the copy.
                    If Exists(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr") Then
                        FileIO.FileSystem.DeleteFile(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")
                    End If
                    ' The source is the listed file itself, copied under the dated name into the
                    ' folder built above.
                    FileCopy(frmMain.lstCharFiles.Items(Y), frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")
                    ' The keep limit is compared after the new copy is in place, so the fresh
                    ' backup counts toward it.
                    If GetNumberBackups(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) > cboNumberBackups.Text Then
                        ''''''''''''''''''
                        ' lngSurplus is how many backups to drop. For example, 7 found with 5 kept gives 2
                        ' deletions.
                        lngSurplus = GetNumberBackups(frmMain.TQChar.Path & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) - CInt(cboNumberBackups.Text)
                        ' The loop runs once per surplus backup and does nothing when lngSurplus
                        ' is 0 or less.
                        For X = 1 To lngSurplus
                            ' Each pass deletes the file named by the first entry of
                            ' lstBackupFiles2 and then drops that entry, even if the file was
                            ' already gone. This keeps the list and the deletions in step.
                            If Exists(lstBackupFiles2.Items(0)) = True Then
                                Kill(lstBackupFiles2.Items(0))
                            End If
                            lstBackupFiles2.Items.RemoveAt(0)
                        Next X
                        '''''''''''''''''''
                    End If
                End If
            Next Y
            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            If Exists(frmMain.TQChar.ITPath & "\Defiler Backups") = False Then
                ' The same folder set is built under ITPath for Immortal Throne characters.
                MkDir(frmMain.TQChar.ITPath & "\Defiler Backups")
            End If
            If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Main") = False Then
                MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\Main")
            End If
            If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Custom") = False Then
                MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\Custom")
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            For Y As Integer = 0 To (frmMain.lstCharFiles.Items.Count - 1)
                arrSplits = Split(frmMain.lstCharFiles.Items(Y), "\")
                ' This is the opposite of the earlier test, so this loop takes only paths that
                ' contain "Immortal Throne". Each listed file is backed up under exactly one of
                ' the two roots.
                If Not InStr(1, frmMain.lstCharFiles.Items(Y), "Immortal Throne") = 0 Then
                    ' The folder is built from the same two path parts as in the classic loop, but
                    ' under ITPath.
                    If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "") = False Then
                        MkDir(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", ""))
                    End If
                    ''''''''''''''''''''' Character '''''''''''''''''''''''''''
                    If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr") Then
                        FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")
                    End If
                    ''''''''''''''''' Winsys (Skill Bar) '''''''''''''''''''''''''''
                    If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb") Then
                        FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb")
                    End If
                    ''''''''''''''''' Winsys Utility '''''''''''''''''''''''''''
                    If Exists(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg") Then
                        FileIO.FileSystem.DeleteFile(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg")
                    End If
                    ''''''''''''''''''''' Copy Files '''''''''''''''''''''''''''
                    FileCopy(frmMain.lstCharFiles.Items(Y), frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\player " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".chr")
                    ' The name is matched in any case, so "Player.chr" maps too; the rest of the
                    ' path keeps its case.
                    If Exists(Replace(frmMain.lstCharFiles.Items(Y), "player.chr", "winsys.dxb", , , CompareMethod.Text)) Then
                        Dim strWinSys As String
                        strWinSys = Replace(frmMain.lstCharFiles.Items(Y), "player.chr", "winsys.dxb", , , CompareMethod.Text)
                        FileCopy(strWinSys, frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxb")
                    End If
                    ' The .dxg is handled like the .dxb. It is copied only when a winsys.dxg sits
                    ' in the same folder as player.chr.
                    If Exists(Replace(frmMain.lstCharFiles.Items(Y), "player.chr", "winsys.dxg", , , CompareMethod.Text)) Then
                        Dim strWinSys As String
                        strWinSys = Replace(frmMain.lstCharFiles.Items(Y), "player.chr", "winsys.dxg", , , CompareMethod.Text)
                        FileCopy(strWinSys, frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "") & "\winsys " & Replace(Format(Now.Date, "MM.dd.yyyy"), "/", ".") & "." & tmrAB.Tag & ".dxg")
                    End If
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If GetNumberBackups(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) > cboNumberBackups.Text Then
                        ''''''''''''''''''
                        lngSurplus = GetNumberBackups(frmMain.TQChar.ITPath & "\Defiler Backups\" & Replace(arrSplits(UBound(arrSplits) - 2), "User", "Custom") & "\" & Replace(arrSplits(UBound(arrSplits) - 1), "_", "")) - CInt(cboNumberBackups.Text)
                        ' Surplus entries are deleted from the front of lstBackupFiles2, the same
                        ' way as in the classic loop.
                        For X = 1 To lngSurplus
                            If Exists(lstBackupFiles2.Items(0)) = True Then
                                Kill(lstBackupFiles2.Items(0))
                            End If
                            lstBackupFiles2.Items.RemoveAt(0)
                        Next X
                        '''''''''''''''''''
                    End If
                End If
            Next
            ' After a run the countdown restarts at the full interval.
            lblCountDownAll.Text = cboABMinutes.Text & " min"
            ' The tab comes back only after both loops finish.
            tabSettings.TabPages.Add(AutoBackup)
        Else
            ' The remaining time is the interval minus the ArmyTime difference since the tag. For
            ' example, an interval of 10 with a difference of 7 shows "3 min".
            lblCountDownAll.Text = CInt(cboABMinutes.Text) - (CInt(ArmyTime("")) - CInt(tmrAB.Tag)) & " min"
        End If
        '''''''''''''''''''''''''''''''''''''''
        Me.Text = strAppTitle & " Settings"
        ' Exit Sub stops a successful tick from falling through into ErrHandler.
        Exit Sub
ErrHandler:
        ' The tab is added back and the title restored before the error is reported, so the form
        ' is usable again.
        tabSettings.TabPages.Add(AutoBackup)
        Me.Text = strAppTitle & " Settings"
        ' ErrorEvent gets the error number, description and source, tagged "(Auto-Backup Error)".
        Call ErrorEvent(Err.Number, Err.Description, Err.Source, "(Auto-Backup Error)")
    End Sub

End Class
