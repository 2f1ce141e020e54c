Imports System.IO, System.Math, System.Runtime.CompilerServices, System.Security.Cryptography, System.String, System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Rebirth Fountain Shortcut"
    ''' <summary>
    ''' Sets the character's rebirth fountain for the difficulty shown in lblSLDifficulty. After two
    ''' confirmations and a backup, it writes the chosen shortcut's ID bytes straight into the
    ''' character file. It also selects the matching entry in cboStartingLocation so the form shows
    ''' the new fountain.
    ''' </summary>
    Private Sub cboRFShortcuts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboRFShortcuts.SelectedIndexChanged
        ' Any runtime error jumps to Err, which closes the file if a handle was taken and then
        ' reports the error.
        On Error GoTo Err
        'handle shortcut location gathering here
        CheckIsRunning()
        ' With no character file on disk there is nothing to change.
        If Exists(TQChar.File) = False Then Exit Sub
        If MsgBox("Are you sure you wish to set your character's rebirth fountain to " & cboRFShortcuts.Text & "?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Are You Sure?") = MsgBoxResult.No Then Exit Sub
        'backup character
        If MsgBox("WARNING: This will delete the character's backup folder if it exists.  There will also be a backup of the character created (player.rfbak) if it doesn't already exist.  Continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Continue?") = MsgBoxResult.No Then Exit Sub
        ' The backup is taken before the file is opened, so it holds the bytes from before the
        ' write.
        TQChar.BackupCharacter("rfbak")

        'open file
        Dim handle As Integer = FreeFile()
        FileOpen(handle, TQChar.File, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        'Set the starting position
        Dim lngStartPos As Long
        ' GetLocStartingPoints takes 0, 1 or 2 for Normal, Epic and Legendary, so each
        ' difficulty's fountain is written at its own offset.
        If lblSLDifficulty.Text = "Normal" Then
            lngStartPos = TQChar.GetLocStartingPoints(0)
        ElseIf lblSLDifficulty.Text = "Epic" Then
            lngStartPos = TQChar.GetLocStartingPoints(1)
        ElseIf lblSLDifficulty.Text = "Legendary" Then
            lngStartPos = TQChar.GetLocStartingPoints(2)
        End If
        'Get the bytes of the rebirth fountain ID
        Dim tID As Object
        tID = ""
        ' Each ID is kept as colon-separated byte values. That same text form is compared against
        ' GetRebirthID below and is then split into bytes.
        Select Case cboRFShortcuts.Text
            Case "Act 1 Telkine"
                tID = "69:121:138:153:181:78:212:134:112:74:205:99:180:202:14:86"
            Case "Act 2 Telkine"
                tID = "12:160:253:181:44:156:120:129:157:71:70:118:136:175:204:39"
            Case "Typhon"
                tID = "175:92:37:117:210:25:210:170:87:65:76:73:206:61:161:121"
            Case "Hades"
                tID = "45:44:33:167:170:151:245:180:46:72:133:239:65:151:140:226"
        End Select
        'update the combo box value
        Dim I As Short
        ' Searches table entries 0 to 148 for the chosen ID and selects the first match in
        ' cboStartingLocation.
        For I = 0 To 148
            If tID = TQChar.GetRebirthID(I) Then
                cboStartingLocation.SelectedIndex = I
                Exit For
            End If
        Next

        tID = Strings.Split(tID, ":")
        Dim B As Object
        For Each B In tID
            ' CByte makes each value a single byte, and the position moves on by one after each
            ' write, so the bytes land one after another. For example, with a start of 1000, a
            ' 16-part ID fills positions 1000 to 1015.
            FilePut(handle, CByte(B), lngStartPos)
            lngStartPos += 1
        Next
        FileClose(handle)
        ' Without IT the user is given the extra in-game steps; with it only a success message is
        ' shown.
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
Err:
        ' handle stays zero until FreeFile has returned, so an error before that point skips the
        ' close.
        If handle <> 0 Then FileClose(handle)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Rebirth Fountain Shorcut Error)")
    End Sub
#End Region

    ''' <summary>
    ''' Checks the online latest version, downloads the update script, then starts SSUpdate.exe with
    ''' this program's path and ends this program.
    ''' </summary>
    Private Sub mnuDownloadUpdateNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDownloadUpdateNow.Click
        ' When both updaters exist, the old SSUpdate.exe is deleted and SSUpdate2.exe is renamed
        ' into its place, so the newer one is the one that runs.
        If Exists("SSUpdate.exe") And Exists("SSUpdate2.exe") Then My.Computer.FileSystem.DeleteFile("SSUpdate.exe")
        If Exists("SSUpdate2.exe") Then My.Computer.FileSystem.RenameFile("SSUpdate2.exe", "SSUpdate.exe")

        If Exists("SSUpdate.exe") = False Then
            MsgBox("Program required for updates not found! (SSUpdate.exe)  Please redownload this program from the website!", MsgBoxStyle.Exclamation, "Update Program Not Found!")
            Exit Sub
        End If
        'check the latest version
        Dim latestversion As String = ""
        ' Only an empty reply or a version that IsNewerVersion rejects stops the update. An
        ' exception while reading the version is reported, and the update goes on.
        Try
            latestversion = GetData("http://www.updates.example/apps/tqdefiler/netlatestversion.txt")
            If latestversion = "" Then
                MsgBox("Could not retrieve version information!", MsgBoxStyle.Exclamation, "Retrieval Error!")
                Exit Sub
            Else
                If IsNewerVersion(latestversion) Then
                    'variables check out, there is a newer version, continue
                Else
                    MsgBox("No newer version available!", MsgBoxStyle.Information, "No New Version!")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ErrorEvent2(ex, "Failed to download latest version file.  Continuing attempt to update.", "(Auto-Update Error)")
        End Try
        'check for old updater files that need to be removed
        If Exists("script.ss") Then My.Computer.FileSystem.DeleteFile("script.ss")
        'download update script files
        Try
            ' Any old script.ss was deleted just before this, so the download writes a fresh copy;
            ' a failed download ends the update.
            My.Computer.Network.DownloadFile("http://www.updates.example/apps/tqdefiler/script.ss", "script.ss")
        Catch ex As Exception
            ErrorEvent2(ex, "Failed to download the required update script file.  Update failed.", "(Auto-Update Error)")
            Exit Sub
        End Try
        ' Shell starts the updater without waiting for it. Dispose and End then close this program
        ' while the updater runs.
        Shell("SSUpdate.exe -$" & Application.ExecutablePath, AppWinStyle.NormalFocus, False)
        Me.Dispose()
        End
    End Sub

    ''' <summary>
    ''' The button reuses the menu item's update handler through PerformClick.
    ''' </summary>
    Private Sub btnUpdateNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdateNow.Click
        mnuDownloadUpdateNow.PerformClick()
    End Sub
End Class
