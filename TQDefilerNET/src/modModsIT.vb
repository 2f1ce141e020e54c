Module modModsIT

    ''' <summary>
    ''' The Immortal Throne twin of CheckMods: reads the IT game folder for the IT tab. It refuses
    ''' while the game runs, makes the one-time backups of Game.dll, Engine.dll and Tqit.exe, and
    ''' enables each group only when its file exists and the version is known. No Immortal Throne
    ''' version has patch offsets listed, so every mod box takes the branch of a version that is not
    ''' listed: unchecked and disabled.
    ''' </summary>
    Public Sub CheckITMods()
        On Error GoTo ErrorHandler

        Dim lWindow As Long = FindWindow("Titan Quest: Immortal Throne", "Titan Quest: Immortal Throne")
        If Not lWindow = 0 Then
            MsgBox("Titan Quest: Immortal Throne must not be loaded before you try to mod it!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "BelsaRia's TQ Defiler")
            frmMods.IT.Enabled = False
            Exit Sub
        Else
            frmMods.IT.Enabled = True
        End If

        If Not Exists(frmMain.strITGameDir & "\Game.bak") And Exists(frmMain.strITGameDir & "\Game.dll") Then FileCopy(CleanStr(frmMain.strITGameDir & "\Game.dll"), CleanStr(frmMain.strITGameDir & "\Game.bak")) : MsgBox("Резервный файл Game.dll (IT) успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Game.bak).", vbOKOnly, "File Backup")
        If Not Exists(frmMain.strITGameDir & "\Engine.bak") And Exists(frmMain.strITGameDir & "\Engine.dll") Then FileCopy(CleanStr(frmMain.strITGameDir & "\Engine.dll"), CleanStr(frmMain.strITGameDir & "\Engine.bak")) : MsgBox("Резервный файл Engine.dll (IT) успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Engine.bak).", vbOKOnly, "File Backup")
        If Not Exists(frmMain.strITGameDir & "\Tqit.bak") And Exists(frmMain.strITGameDir & "\Tqit.exe") Then FileCopy(CleanStr(frmMain.strITGameDir & "\Tqit.exe"), CleanStr(frmMain.strITGameDir & "\Tqit.bak")) : MsgBox("Резервный файл Tqit.exe успешно создан! Если у вас возникнут проблемы, то просто восстановить резервную копию файла (Tqit.bak).", vbOKOnly, "File Backup")

        Dim blnKnown As Boolean = Not frmMain.TQChar.ITVersion = "N/A"
        Dim blnGame As Boolean = blnKnown And Exists(frmMain.strITGameDir & "\Game.dll")
        frmMods.fraITSoulSeekkor.Enabled = blnGame
        frmMods.fraITBman.Enabled = blnGame
        frmMods.fraITRaven.Enabled = blnGame
        frmMods.fraITTeamAGRU.Enabled = blnGame
        frmMods.fraITMaxSound.Enabled = blnKnown And Exists(frmMain.strITGameDir & "\Engine.dll")

        For Each fraGroup As Control In frmMods.IT.Controls
            For Each chkMod As Control In fraGroup.Controls
                If TypeOf chkMod Is CheckBox Then
                    CType(chkMod, CheckBox).Checked = False
                    chkMod.Enabled = False
                    chkMod.ForeColor = Color.Black
                End If
            Next
        Next

        Exit Sub

ErrorHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(CheckITMods() Error)")
    End Sub

End Module
