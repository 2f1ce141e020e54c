' Event handlers for the settings form: they raise a character-refresh flag, drive the backup
' restore list, toggle save-as-you-change mode, reload every setting from the registry, and write
' the current settings to Settings.dat. Most option changes only set blnRefreshCharacters, and
' nothing in this file reads it back. The recover routine fills frmMain's paths and versions
' first, then loads the form controls. Setting those controls fires the handlers here: tag boxes
' raise the refresh flag, and version combos overwrite TQChar's versions and the main window
' title. SaveSettings reads the same frmMain fields and controls back out in a fixed key order.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The list's Tag remembers the index last scanned, so the backups are rescanned only when
    ''' another character is picked or the backup list is empty. CInt of an unset Tag gives 0.
    ''' Restore stays disabled until a backup is selected.
    ''' </summary>
    Private Sub lstABCharacters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstABCharacters.SelectedIndexChanged
        cmdRestore.Enabled = False
        If lstABCharacters.SelectedIndex = CInt(lstABCharacters.Tag) And lstBackups.Items.Count > 0 Then Exit Sub
        lstABCharacters.Tag = lstABCharacters.SelectedIndex
        ScanBackups()
    End Sub

    Private Sub lstBackups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBackups.SelectedIndexChanged
        ' Selecting in an empty list leaves Restore disabled, so a restore always has a backup
        ' entry to act on.
        If lstBackups.Items.Count > 0 Then cmdRestore.Enabled = True
    End Sub

    Private Sub chkShowITOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowITOnly.CheckedChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub chkTQMain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTQMain.CheckedChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub chkTQCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTQCustom.CheckedChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub chkITMain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkITMain.CheckedChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub chkITCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkITCustom.CheckedChanged
        blnRefreshCharacters = True
    End Sub

    ''' <summary>
    ''' Checked is read as the state the user just clicked to. Unchecking save-as-you-change enables
    ''' the changes menu, and after confirmation it clears TQChar's undo history. Declining puts the
    ''' box back to checked and keeps the menu disabled.
    ''' </summary>
    Private Sub chkSaveAsYouChange_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSaveAsYouChange.MouseUp
        If chkSaveAsYouChange.Checked Then
            frmMain.mnuChanges.Enabled = False
        Else
            If MsgBox("Are you sure you want to enable this?  You will lose any undo information currently stored.", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Are You Sure?") = MsgBoxResult.Yes Then
                frmMain.mnuChanges.Enabled = True
                frmMain.TQChar.ClearUndos()
            Else
                chkSaveAsYouChange.Checked = True
                frmMain.mnuChanges.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtMainTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainTag.TextChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub txtCustomTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomTag.TextChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub txtMainITTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainITTag.TextChanged
        blnRefreshCharacters = True
    End Sub

    Private Sub txtCustomITTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomITTag.TextChanged
        blnRefreshCharacters = True
    End Sub

    ''' <summary>
    ''' These defaults are the same strings the recover routine falls back to when a tag key is
    ''' empty. Assigning them fires TextChanged, which raises the refresh flag.
    ''' </summary>
    Private Sub cmdMainDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainDefault.Click
        txtMainTag.Text = "[Main Quest]"
        txtMainITTag.Text = "[Main IT Quest]"
    End Sub

    Private Sub cmdCustomDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustomDefault.Click
        txtCustomTag.Text = "[Custom Quest]"
        txtCustomITTag.Text = "[Custom IT Quest]"
    End Sub

    ''' <summary>
    ''' Each setting prefers a value under the Defiler registry key and falls back to a detection
    ''' function only when that value is empty. Paths are resolved before versions because both
    ''' auto-detect prompts depend on a correct game path.
    ''' </summary>
    Private Sub cmdRecoverDetect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecoverDetect.Click
        Dim i As Integer

        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "GameDirectory", "") = "" Then
            frmMain.strGameDir = GameDirectory()
        Else
            frmMain.strGameDir = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "GameDirectory", "")
        End If

        ' A directory counts as the game only if it holds the normal or the D-suffixed executable.
        ' Otherwise it is blanked, and the run menu items are disabled so they cannot launch from
        ' a bad path.
        If Not Exists(frmMain.strGameDir & "\" & "Titan Quest.exe") And Not Exists(frmMain.strGameDir & "\" & "Titan QuestD.exe") Then
            frmMain.strGameDir = ""
            frmMain.mnuMainRunTQ.Enabled = False
            frmMain.mnuMainRunTQPVP.Enabled = False
        End If

        If frmMain.strGameDir <> "" And Exists(frmMain.strGameDir) Then
            lblGame.Text = frmMain.strGameDir
        Else
            MsgBox("Your Titan Quest game directory could not be determined or the set path does not exist.  Please go to the 'Main'-->'Defiler Settings...' menu to set your game path.  (Example: C:\Program Files\THQ\Titan Quest)", MsgBoxStyle.Exclamation, "Titan Quest Game Directory Unknown")
        End If

        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITGameDirectory", "") = "" Then
            frmMain.strITGameDir = ITGameDirectory()
        Else
            frmMain.strITGameDir = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITGameDirectory", "")
        End If

        ' Only the IT run item is disabled here. A blank strITGameDir later suppresses IT version
        ' auto-detection and the IT save-path warning.
        If Not Exists(frmMain.strITGameDir & "\" & "Tqit.exe") And Not Exists(frmMain.strITGameDir & "\" & "TqitD.exe") Then
            frmMain.strITGameDir = ""
            frmMain.mnuMainRunIT.Enabled = False
        End If

        If frmMain.strITGameDir <> "" And Exists(frmMain.strITGameDir) Then
            lblITGame.Text = frmMain.strITGameDir
        Else
            MsgBox("Your Immortal Throne game directory could not be determined or the set path does not exist.  Please go to the 'Main'-->'Defiler Settings...' menu to set your game path.  (Example: C:\Program Files\THQ\Titan Quest Immortal Throne)", MsgBoxStyle.Exclamation, "Immortal Throne Game Directory Unknown")
        End If

        ' A Tag of "1" is set before PerformClick, which raises the click synchronously, so the
        ' auto-detect handler sees it during that call. When a stored version exists, it is copied
        ' straight into TQChar.
        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "GameVersion", "") = "" Then
            MsgBox("No Titan Quest version information was found in the registry, attempting to auto-detect the game version.  Note this may require administrator rights to work correctly as well as the correct game path set.", MsgBoxStyle.Information, "Auto-Detect Titan Quest Version")

            cmdAutoDetect.Tag = "1"
            cmdAutoDetect.PerformClick()
        Else
            frmMain.TQChar.Version = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "GameVersion", "")
        End If

        ' Selecting the combo index fires cboTQ_SelectedIndexChanged, which replaces Version with
        ' the combo's text. The ElseIf is reached only when Version is empty, so the message shows
        ' in that case.
        If frmMain.TQChar.Version <> "" Then
            cboTQ.SelectedIndex = ConvertVersionIndex(frmMain.TQChar.Version)
        ElseIf frmMain.TQChar.Version = "" Or cboTQ.SelectedIndex = 0 Then
            MsgBox("Your Titan Quest game version could not be found or detected.  Please go to the 'Main'-->'Defiler Settings...' menu to set your game's version.  (Example: 1.30)", MsgBoxStyle.Exclamation, "Titan Quest Game Version Unknown")
        End If

        ' IT auto-detection runs only with no stored IT version and a known IT directory. With no
        ' IT directory, the stored value is read even if empty, and the next step turns empty into
        ' "N/A".
        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITGameVersion", "") = "" And frmMain.strITGameDir <> "" Then
            MsgBox("No Immortal Throne version information was found in the registry, attempting to auto-detect the game version.  Note this may require administrator rights to work correctly as well as the correct game path set.", MsgBoxStyle.Information, "Auto-Detect Immortal Throne Version")

            cmdITAutoDetect.Tag = "1"
            cmdITAutoDetect.PerformClick()
        Else
            frmMain.TQChar.ITVersion = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITGameVersion", "")
        End If

        ' "N/A" gives ConvertITVersionIndex a value to map when IT is absent. Setting cboIT then
        ' fires its handler, which copies the combo text back into ITVersion.
        If frmMain.TQChar.ITVersion = "" Then frmMain.TQChar.ITVersion = "N/A"
        cboIT.SelectedIndex = ConvertITVersionIndex(frmMain.TQChar.ITVersion)

        ' A stored CharPath is taken as-is. The detected SaveData path is used only when it
        ' exists, otherwise Path keeps its earlier value. Either way, the check below decides
        ' whether the label is set or a warning shown.
        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CharPath", "") = "" Then
            If Exists(SaveData()) Then
                frmMain.TQChar.Path = SaveData()
            End If
        Else
            frmMain.TQChar.Path = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CharPath", "")
        End If

        If frmMain.TQChar.Path <> "" And Exists(frmMain.TQChar.Path) Then
            lblSaveData.Text = frmMain.TQChar.Path
        Else
            MsgBox("Your Titan Quest character save directory could not be determined or the set path does not exist.  Please go to the 'Main'-->'Defiler Settings...' menu to set your character save path.  (Example: C:\Documents and Settings\[username]\My Documents\My Games\Titan Quest\SaveData)", MsgBoxStyle.Exclamation, "Titan Quest Character Save Directory Unknown")
        End If

        If ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITCharPath", "") = "" Then
            If Exists(ITSaveData()) Then
                frmMain.TQChar.ITPath = ITSaveData()
            End If
        Else
            frmMain.TQChar.ITPath = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ITCharPath", "")
        End If

        If frmMain.TQChar.ITPath <> "" And Exists(frmMain.TQChar.ITPath) Then
            lblITSaveData.Text = frmMain.TQChar.ITPath
        Else
            ' The IT save-path warning is skipped when no IT game directory was found, so users
            ' with only the base game are not warned about IT saves.
            If frmMain.strITGameDir <> "" Then
                MsgBox("Your Immortal Throne character save directory could not be determined or the set path does not exist.  Please go to the 'Main'-->'Defiler Settings...' menu to set your character save path.  (Example: C:\Documents and Settings\[username]\My Documents\My Games\Titan Quest – Immortal Throne\SaveData)", MsgBoxStyle.Exclamation, "Immortal Throne Character Save Directory Unknown")
            End If
        End If

        ' An empty or missing tag falls back to the default text. Writing the text box raises the
        ' refresh flag through its TextChanged handler.
        frmMain.strMainTag = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "MainTag", "")
        If frmMain.strMainTag = "" Then frmMain.strMainTag = "[Main Quest]"
        txtMainTag.Text = frmMain.strMainTag

        ' The default "1" and any value other than "0" or "false" (compared case-insensitively)
        ' leave the checkbox as it already is. This branch can only clear it.
        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowTQMain", "1"))
            Case "0", "false"
                chkTQMain.Checked = False
        End Select

        frmMain.strCustomTag = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CustomTag", "")
        If frmMain.strCustomTag = "" Then frmMain.strCustomTag = "[Custom Quest]"
        txtCustomTag.Text = frmMain.strCustomTag

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowTQCustom", "1"))
            Case "0", "false"
                chkTQCustom.Checked = False
        End Select

        frmMain.strMainITTag = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "MainITTag", "")
        If frmMain.strMainITTag = "" Then frmMain.strMainITTag = "[Main IT Quest]"
        txtMainITTag.Text = frmMain.strMainITTag

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowITMain", "1"))
            Case "0", "false"
                chkITMain.Checked = False
        End Select

        frmMain.strCustomITTag = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CustomITTag", "")
        If frmMain.strCustomITTag = "" Then frmMain.strCustomITTag = "[Custom IT Quest]"
        txtCustomITTag.Text = frmMain.strCustomITTag

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowITCustom", "1"))
            Case "0", "false"
                chkITCustom.Checked = False
        End Select

        ' These keys default to "0" and can only check their boxes, on "1" or "true". Any other
        ' value leaves the current state untouched.
        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowITOnly", "0"))
            Case "1", "true"
                chkShowITOnly.Checked = True
        End Select

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CheckNewsVersion", "0"))
            Case "1", "true"
                chkDisableNewsVersion.Checked = True
        End Select

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ShowUpdates", "0"))
            Case "1", "true"
                chkDisableOutdated.Checked = True
        End Select

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "DisableWarning", "0"))
            Case "1", "true"
                chkDisableTQWarnings.Checked = True
        End Select

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "DisableQuote", "0"))
            Case "1", "true"
                chkDisableQuote.Checked = True
        End Select

        ' The registry value is a combo index, and CInt throws InvalidCastException on non-numeric
        ' text. An out-of-range index falls back to 0: with five items, a stored "7" selects index
        ' 0.
        i = CInt(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "BackupMinutes", "0"))
        If i < 0 Or i > cboABMinutes.Items.Count - 1 Then i = 0
        cboABMinutes.SelectedIndex = i

        i = CInt(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "BackupNumber", "0"))
        If i < 0 Or i > cboNumberBackups.Items.Count - 1 Then i = 0
        cboNumberBackups.SelectedIndex = i

        ' Unlike the other flags, both branches set the state explicitly. The Tag is assigned
        ' before Checked, so any CheckedChanged handler already sees the new Tag.
        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "EnableAB", "0"))
            Case "1", "true"
                chkAutoBackup.Tag = "3"
                chkAutoBackup.Checked = True
            Case Else
                chkAutoBackup.Tag = ""
                chkAutoBackup.Checked = False
        End Select

        ' ExplicitMinutes defaults to index 2, and an out-of-range value also falls back to 2
        ' rather than 0.
        i = CInt(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "ExplicitMinutes", "2"))
        If i < 0 Or i > cboExplicitMinutes.Items.Count - 1 Then i = 2
        cboExplicitMinutes.SelectedIndex = i

        Select Case LCase(ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "EnableEM", "0"))
            Case "1", "true"
                chkExplicitMode.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' FreeFile supplies an unused file number. The existing Settings.dat is deleted before the new
    ''' one is opened for output.
    ''' </summary>
    Public Sub SaveSettings()

        'writes the current settings to a settings file
        Dim intFile As Integer = FreeFile()

        If Exists(Application.StartupPath & "\" & "Settings.dat") Then Kill(Application.StartupPath & "\" & "Settings.dat")

        FileOpen(intFile, Application.StartupPath & "\" & "Settings.dat", OpenMode.Output)

        ' WriteLine from the VB FileSystem module wraps each string in quotation marks, so every
        ' line is stored as a quoted "[key]=value" string. Booleans go through CStr as "True" or
        ' "False".
        WriteLine(intFile, "[gamepath]=" & frmMain.strGameDir)
        WriteLine(intFile, "[itgamepath]=" & frmMain.strITGameDir)
        WriteLine(intFile, "[tqvaultpath]=" & frmMain.strTQVaultDir)
        WriteLine(intFile, "[tqcustommap]=" & txtTQCustomMap.Text)
        WriteLine(intFile, "[tqusecustom]=" & CStr(chkTQUseCustom.Checked))
        WriteLine(intFile, "[itcustommap]=" & txtITCustomMap.Text)
        WriteLine(intFile, "[itusecustom]=" & CStr(chkITUseCustom.Checked))
        WriteLine(intFile, "[gameversion]=" & frmMain.TQChar.Version)
        WriteLine(intFile, "[itgameversion]=" & frmMain.TQChar.ITVersion)
        WriteLine(intFile, "[characterpath]=" & frmMain.TQChar.Path)
        WriteLine(intFile, "[itcharacterpath]=" & frmMain.TQChar.ITPath)
        WriteLine(intFile, "[maintag]=" & txtMainTag.Text)
        ' The hide keys store each checkbox's Checked value unchanged.
        WriteLine(intFile, "[hidemain]=" & CStr(chkTQMain.Checked))
        WriteLine(intFile, "[customtag]=" & txtCustomTag.Text)
        WriteLine(intFile, "[hidecustom]=" & CStr(chkTQCustom.Checked))
        WriteLine(intFile, "[mainittag]=" & txtMainITTag.Text)
        WriteLine(intFile, "[hideitmain]=" & CStr(chkITMain.Checked))
        WriteLine(intFile, "[customittag]=" & txtCustomITTag.Text)
        WriteLine(intFile, "[hideitcustom]=" & CStr(chkITCustom.Checked))
        WriteLine(intFile, "[showitonly]=" & CStr(chkShowITOnly.Checked))
        WriteLine(intFile, "[disableinternet]=" & CStr(chkDisableNewsVersion.Checked))
        WriteLine(intFile, "[disableoutdated]=" & CStr(chkDisableOutdated.Checked))
        WriteLine(intFile, "[disablewarning]=" & CStr(chkDisableTQWarnings.Checked))
        WriteLine(intFile, "[disablequote]=" & CStr(chkDisableQuote.Checked))
        ' Combo boxes are saved by their displayed text, whereas the recover routine reads
        ' registry values as indexes.
        WriteLine(intFile, "[backupminutes]=" & cboABMinutes.Text)
        WriteLine(intFile, "[backupnumber]=" & cboNumberBackups.Text)
        WriteLine(intFile, "[enableab]=" & CStr(chkAutoBackup.Checked))
        WriteLine(intFile, "[explicitminutes]=" & cboExplicitMinutes.Text)
        WriteLine(intFile, "[enableem]=" & CStr(chkExplicitMode.Checked))

        FileClose(intFile)
    End Sub

    ''' <summary>
    ''' The combo text becomes TQChar.Version, and the main title is rebuilt from both versions.
    ''' With "1.30" and IT "N/A", the title ends in " [1.30][IT N/A]".
    ''' </summary>
    Private Sub cboTQ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTQ.SelectedIndexChanged
        frmMain.TQChar.Version = cboTQ.Text
        frmMain.Text = strAppTitle & " " & frmMain.lblVersion.Text & " [" & frmMain.TQChar.Version & "]" & "[IT " & frmMain.TQChar.ITVersion & "]"
    End Sub

    ''' <summary>
    ''' This mirrors the TQ handler, so the title always reflects both current versions whichever
    ''' combo changed.
    ''' </summary>
    Private Sub cboIT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIT.SelectedIndexChanged
        frmMain.TQChar.ITVersion = cboIT.Text
        frmMain.Text = strAppTitle & " " & frmMain.lblVersion.Text & " [" & frmMain.TQChar.Version & "]" & "[IT " & frmMain.TQChar.ITVersion & "]"
    End Sub

End Class
