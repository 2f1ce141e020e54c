Option Explicit On

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub cmdChangeITSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeITSD.Click
        'On Error Detection
        On Error GoTo ErrorHandler
        If Exists(lblITSaveData.Text) Then
            fbDialog.SelectedPath = lblITSaveData.Text
        Else
            ' fbDialog is shared by all three path buttons. When the current path is missing,
            ' SelectedPath can still hold what an earlier pick left in it.
            fbDialog.RootFolder = Environment.SpecialFolder.MyDocuments
        End If
        If fbDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' And does not short-circuit, so Exists also runs on an empty path.
        If fbDialog.SelectedPath <> "" And Exists(fbDialog.SelectedPath) Then
            lblITSaveData.Text = fbDialog.SelectedPath
            ' The label and ITPath change before WriteKey and ScanDirs. If either of those fails,
            ' the new path stays in memory but may not be saved.
            frmMain.TQChar.ITPath = fbDialog.SelectedPath
            WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITCharPath", frmMain.TQChar.ITPath)
            ' Not a change of the user's last char, but the ITCharPath is in that registry key so it qualifies :P
            frmMain.blnHideRefreshMSG = True
            ' blnHideRefreshMSG is set first so it is already in effect while both the main and IT
            ' character folders are rescanned.
            ScanDirs(frmMain.TQChar.Path, frmMain.TQChar.ITPath, "Main", "User", frmMain.lstCharList, frmMain.lstCharFiles)
        End If
        Exit Sub
        'Error Handling
ErrorHandler:
        ' Any runtime error above lands here. Steps already done, such as the label change or the
        ' registry write, are not undone.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(IT SaveData Path Change Error)")
    End Sub

    Private Sub cmdChangeG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeG.Click
        'On Error Detection
        On Error GoTo ErrorHandler
        If Exists(lblGame.Text) Then
            fbDialog.SelectedPath = lblGame.Text
        Else
            fbDialog.RootFolder = Environment.SpecialFolder.MyComputer
        End If
        If fbDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        If fbDialog.SelectedPath <> "" And Exists(fbDialog.SelectedPath) Then
            lblGame.Text = fbDialog.SelectedPath
            frmMain.strGameDir = fbDialog.SelectedPath
            WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "GameDirectory", frmMain.strGameDir)
            ' Check for TQ
            If Not Exists(frmMain.strGameDir & "\Titan Quest.exe") And Not Exists(frmMain.strGameDir & "\Titan QuestD.exe") Then
                ' Disable the TQ Run options if they do not point to TQ
                frmMain.mnuMainRunTQ.Enabled = False
                ' Both Run entries switch together. Either the normal or the D executable is
                ' enough to enable them, and this is rechecked on every accepted pick.
                frmMain.mnuMainRunTQPVP.Enabled = False
            Else
                ' Enable them if they point to TQ
                frmMain.mnuMainRunTQ.Enabled = True
                frmMain.mnuMainRunTQPVP.Enabled = True
            End If
        End If
        Exit Sub
        'Error Handling
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Game Path Change Error)")
    End Sub

    Private Sub cmdChangeITG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeITG.Click
        'On Error Detection
        On Error GoTo ErrorHandler
        If Exists(lblITGame.Text) Then
            fbDialog.SelectedPath = lblITGame.Text
        Else
            fbDialog.RootFolder = Environment.SpecialFolder.MyComputer
        End If
        If fbDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        If fbDialog.SelectedPath <> "" And Exists(fbDialog.SelectedPath) Then
            lblITGame.Text = fbDialog.SelectedPath
            frmMain.strITGameDir = fbDialog.SelectedPath
            WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITGameDirectory", frmMain.strITGameDir)
            ' Check for TQIT
            If Not Exists(frmMain.strITGameDir & "\Tqit.exe") And Not Exists(frmMain.strITGameDir & "\TqitD.exe") Then
                ' Disable the TQ Run options if they do not point to TQ
                frmMain.mnuMainRunIT.Enabled = False
            Else
                ' Enable them if they point to TQ
                frmMain.mnuMainRunIT.Enabled = True
            End If
        End If
        Exit Sub
        'Error Handling
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(IT Game Path Change Error)")
    End Sub

    Private Sub cmdAutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoDetect.Click
        'On Error Detection
        On Error GoTo ErrorHandler
        ' A Tag of "1" skips this notice once. The next line clears it, so later clicks show the
        ' notice again.
        If Not cmdAutoDetect.Tag = "1" Then
            MsgBox("The Defiler will attempt to determine your game's version, note that this may require administrator rights to access the file needed for version detection and that you need to have your game's path set, otherwise this may fail and return 'N/A'.", MsgBoxStyle.Information, "Version Detection")
        End If
        cmdAutoDetect.Tag = ""
        ' don't bug the user repeatedly if they check the version several times
        Dim strCheck As String = CreateChecksum(frmMain.strGameDir)
        ' If the checksum matches the stored version, nothing is asked and no backups are deleted,
        ' but the caption is still rebuilt.
        If strCheck <> frmMain.TQChar.Version Then
            ' Inform the user if the version changed
            MsgBox("Your detected game version has changed to " & strCheck & ".  (May be N/A if you are using an unsupported version or the Defiler didn't have access to the required file or the game's path does not exist.)", MsgBoxStyle.Information, "Game Version")
            ' Update and change the combobox appropriately
            frmMain.TQChar.Version = strCheck
            ' "N/A" and any unrecognised version both end up on index 0, the fallback entry.
            If frmMain.TQChar.Version = "N/A" Then
                cboTQ.SelectedIndex = 0
            Else
                cboTQ.SelectedIndex = ConvertVersionIndex(strCheck)
            End If
            ' Check to see if we need new backups for the new version and inform the user
            If Exists(frmMain.strGameDir & "\Game.bak") Or Exists(frmMain.strGameDir & "\Engine.bak") Or Exists(frmMain.strGameDir & "\Titan Quest.bak") Or Exists(frmMain.strGameDir & "\Titan QuestD.bak") Then
                ' The user is only asked when at least one old backup exists. Nothing is deleted
                ' unless the answer is Yes, and each Kill is guarded so missing files are skipped.
                If MsgBox("Your game version has changed, possibly due to patching the game to a new version.  You will need new backups of your game files that are current, delete the old backups now (new ones will be created automatically)?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "New Backups Needed") = MsgBoxResult.Yes Then
                    ' Tell them that they need new backups and offer to make it convenient
                    If Exists(frmMain.strGameDir & "\Game.bak") Then Kill(frmMain.strGameDir & "\Game.bak")
                    If Exists(frmMain.strGameDir & "\Engine.bak") Then Kill(frmMain.strGameDir & "\Engine.bak")
                    If Exists(frmMain.strGameDir & "\Titan Quest.bak") Then Kill(frmMain.strGameDir & "\Titan Quest.bak")
                    If Exists(frmMain.strGameDir & "\Titan QuestD.bak") Then Kill(frmMain.strGameDir & "\Titan QuestD.bak")
                End If
            End If
        End If
        ' Update the form and MDI caption
        frmMain.Text = strAppTitle & " " & frmMain.lblVersion.Text & " [" & frmMain.TQChar.Version & "][IT " & frmMain.TQChar.ITVersion & "]"
        Exit Sub
        'Error Handling
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(TQ Game Version Auto-Detection Error)")
    End Sub

    Private Sub cmdITAutoDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdITAutoDetect.Click
        'On Error Detection
        On Error GoTo ErrorHandler
        ' Same flow as the TQ check, but against ITVersion, strITGameDir and cmdITAutoDetect.Tag.
        If Not cmdITAutoDetect.Tag = "1" Then
            MsgBox("The Defiler will attempt to determine your game's version, note that this may require administrator rights to access the file needed for version detection and that you need to have your game's path set, otherwise this may fail and return 'N/A'.", MsgBoxStyle.Information, "Version Detection")
        End If
        cmdITAutoDetect.Tag = ""
        ' don't bug the user repeatedly if they check the version several times
        Dim strCheck As String = CreateChecksum(frmMain.strITGameDir)
        If strCheck <> frmMain.TQChar.ITVersion Then
            ' Inform the user if the version changed
            MsgBox("Your detected IT game version has changed to " & strCheck & ".  (May be N/A if you are using an unsupported version.)", MsgBoxStyle.Information, "IT Game Version")
            ' Update and change the combobox appropriately
            frmMain.TQChar.ITVersion = strCheck
            If frmMain.TQChar.ITVersion = "N/A" Then
                cboIT.SelectedIndex = 0
            Else
                cboIT.SelectedIndex = ConvertITVersionIndex(strCheck)
            End If
            ' Check to see if we need new backups for the new version and inform the user
            If Exists(frmMain.strITGameDir & "\Game.bak") Or Exists(frmMain.strITGameDir & "\Engine.bak") Or Exists(frmMain.strITGameDir & "\Tqit.bak") Or Exists(frmMain.strITGameDir & "\TqitD.bak") Then
                If MsgBox("Your game version has changed, possibly due to patching the game to a new version.  You will need new backups of your game files that are current, delete the old backups now (new ones will be created automatically)?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "New Backups Needed") = MsgBoxResult.Yes Then
                    ' Tell them that they need new backups and offer to make it convenient
                    If Exists(frmMain.strITGameDir & "\Game.bak") Then Kill(frmMain.strITGameDir & "\Game.bak")
                    If Exists(frmMain.strITGameDir & "\Engine.bak") Then Kill(frmMain.strITGameDir & "\Engine.bak")
                    If Exists(frmMain.strITGameDir & "\Tqit.bak") Then Kill(frmMain.strITGameDir & "\Tqit.bak")
                    If Exists(frmMain.strITGameDir & "\TqitD.bak") Then Kill(frmMain.strITGameDir & "\TqitD.bak")
                End If
            End If
        End If
        ' Update the form and MDI caption
        frmMain.Text = strAppTitle & " " & frmMain.lblVersion.Text & " [" & frmMain.TQChar.Version & "][IT " & frmMain.TQChar.ITVersion & "]"
        Exit Sub
        'Error Handling
ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(IT Game Version Auto-Detection Error)")
    End Sub

    ''' <summary>
    ''' The returned numbers must match the item order in cboTQ: 0 is the fallback, then 1.01 at 1
    ''' up to 1.30 at 6. Example: "1.15" gives 4, and "1.25" gives 0.
    ''' </summary>
    Private Function ConvertVersionIndex(ByVal strVersion As String) As Integer
        ' This converts the version string to the appropriate index of the combobox
        Select Case strVersion
            Case "1.30"
                Return 6
            Case "1.20"
                Return 5
            Case "1.15"
                Return 4
            Case "1.11"
                Return 3
            Case "1.08"
                Return 2
            Case "1.01"
                Return 1
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Only "1.10" maps to a real entry (index 1). Everything else, including "N/A", gives 0.
    ''' </summary>
    Private Function ConvertITVersionIndex(ByVal strVersion As String) As Integer
        ' This converts the version string to the appropriate index of the combobox
        Select Case strVersion
            Case "1.10"
                Return 1
            Case Else
                Return 0
        End Select
    End Function

    Private Sub frmSettings_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Set visible to false if window is shown, otherwise trapping to alter tab functionality doesn't work
        Visible = False
    End Sub

    ''' <summary>
    ''' Tag rules: "" or "1" shows the backup-folder message. "2" becomes "1" and "3" becomes ""
    ''' with no message. Any other value is left as it is, also with no message. Unchecking never
    ''' changes Tag, so the reason survives an off/on toggle.
    ''' </summary>
    Private Sub chkAutoBackup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoBackup.CheckedChanged
        ' Temper the last tag (if tag = "" or "1", there was no reason for disabling auto backup)
        If chkAutoBackup.Checked = True Then
            ' Try to determine the tag
            If chkAutoBackup.Tag = "" Or chkAutoBackup.Tag = "1" Then
                ' If there was no last reason, inform of auto-backup dirs
                MsgBox("Titan Quest character backups can be found under:" & vbNewLine & frmMain.TQChar.Path & "\Defiler Backups" & vbNewLine & vbNewLine & "IT character backups can be found under:" & vbNewLine & frmMain.TQChar.ITPath & "\Defiler Backups", MsgBoxStyle.OkOnly, "Auto-Backup")
            ElseIf chkAutoBackup.Tag = "2" Then
                ' If the last reason was because settings > backup > auto-backup was disabled, go back to 1
                chkAutoBackup.Tag = "1"
            ElseIf chkAutoBackup.Tag = "3" Then
                ' Enable Defiler backups
                chkAutoBackup.Tag = ""
            End If
            ' Start it counting...
            tmrAB.Enabled = True
            ' Checking the box again overwrites this value, so each enable stores a fresh stamp.
            tmrAB.Tag = ArmyTime("")
            ' Enable the controls
            cboABMinutes.Enabled = True
            cboNumberBackups.Enabled = True
            lblBackup.Enabled = True
            lblBackup2.Enabled = True
            lblBackup3.Enabled = True
            ' The defaults below must be set before lblCountDownAll is filled from
            ' cboABMinutes.Text. Both lists need at least one item, because SelectedIndex = 0 on
            ' an empty list throws and this handler has no error trap.
            lblBackup4.Enabled = True
            ' Set a default cboABMinutes entry if it is blank
            If cboABMinutes.Text = "" Then cboABMinutes.SelectedIndex = 0
            ' Set a default cboNumberBackups if it is blank
            If cboNumberBackups.Text = "" Then cboNumberBackups.SelectedIndex = 0
            ' Set lblCountDownAll.Text to get it going
            lblCountDownAll.Text = cboABMinutes.Text + " min"
        Else
            ' Disable auto backup
            lblCountDownAll.Text = "0 min"
            ' Unchecking only resets the counter text, stops the timer and disables the controls.
            ' The chosen minutes and backup count stay selected for the next enable.
            tmrAB.Enabled = False
            ' Disable the controls
            cboABMinutes.Enabled = False
            cboNumberBackups.Enabled = False
            lblBackup.Enabled = False
            lblBackup2.Enabled = False
            lblBackup3.Enabled = False
            lblBackup4.Enabled = False
        End If
    End Sub

End Class
