' Reads the Settings.dat file beside the executable and copies each recognised key into frmMain's
' shared fields and this form's controls. Each line loses its first and last character and is
' split at its first "=". If the file is absent, cmdRecoverDetect is clicked instead. After
' loading, frmMain's title is rebuilt from the stored versions, and backup folders are made under
' each non-empty save path. The save-data button lets the user pick a new folder, stores it in the
' registry and rescans frmMain's character lists.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo LocalError
        blnRefreshCharacters = False
        ' The file number is taken before anything can fail, so the LocalError handler always has
        ' a number to close.
        Dim intFile As Integer = FreeFile()
        Dim strLine As String = ""
        Dim varSplitString As Object = ""

        'Initialize Stuff
        Icon = frmMain.Icon
        Text = strAppTitle & " Settings"

        'If the Settings file exists, then load it
        If Exists(System.Windows.Forms.Application.StartupPath & "\Settings.dat") Then
            FileOpen(intFile, System.Windows.Forms.Application.StartupPath & "\Settings.dat", OpenMode.Input)
            Do Until EOF(intFile)
                strLine = LineInput(intFile)
                ' Each line is assumed to carry one wrapping character at each end. A line such as
                ' "[gamepath]=C:\TQ" with one extra character on each side becomes
                ' [gamepath]=C:\TQ. An empty line gives Left a length of -1, which raises an error
                ' and jumps to LocalError, so the remaining lines are not read.
                strLine = Microsoft.VisualBasic.Left(strLine, Len(strLine) - 1)
                strLine = Microsoft.VisualBasic.Right(strLine, Len(strLine) - 1)
                ' The limit of 2 keeps any further "=" inside the value. A line without "=" yields
                ' one element (UBound 0) and is skipped.
                varSplitString = Split(strLine, "=", 2)
                If UBound((varSplitString)) = 1 Then
                    ' Only the key is lowercased, so values keep their case. Keys not listed below
                    ' are ignored silently.
                    Select Case LCase(varSplitString(0))
                        Case Is = "[gamepath]"
                            frmMain.strGameDir = varSplitString(1)
                            ' The run menu items are only ever disabled here, never re-enabled,
                            ' when neither the normal nor the D executable is found in the folder.
                            If Not Exists(frmMain.strGameDir & "\Titan Quest.exe") And Not Exists(frmMain.strGameDir & "\Titan QuestD.exe") Then
                                frmMain.mnuMainRunTQ.Enabled = False
                                frmMain.mnuMainRunTQPVP.Enabled = False
                            End If
                            lblGame.Text = frmMain.strGameDir
                        Case Is = "[itgamepath]"
                            frmMain.strITGameDir = varSplitString(1)
                            'If ITGameDir is empty or the directory doesn't exist, try to detect it quickly!
                            If varSplitString((1)) = "" Or Not Exists(varSplitString((1))) Then If ITGameDirectory() <> "N/A" Then frmMain.strITGameDir = ITGameDirectory() Else frmMain.strITGameDir = varSplitString((1))
                            If Not Exists(frmMain.strITGameDir & "\Tqit.exe") And Not Exists(frmMain.strITGameDir & "\TqitD.exe") Then
                                frmMain.mnuMainRunIT.Enabled = False
                            End If
                            lblITGame.Text = frmMain.strITGameDir
                        Case Is = "[tqvaultpath]"
                            frmMain.strTQVaultDir = varSplitString(1)
                            lblTQVaultPath.Text = frmMain.strTQVaultDir
                        Case Is = "[tqcustommap]"
                            txtTQCustomMap.Text = varSplitString(1)
                        Case Is = "[tqusecustom]"
                            chkTQUseCustom.Checked = CBool(varSplitString(1))
                        Case Is = "[itcustommap]"
                            txtITCustomMap.Text = varSplitString(1)
                        Case Is = "[itusecustom]"
                            chkITUseCustom.Checked = CBool(varSplitString(1))
                        Case Is = "[gameversion]"
                            frmMain.TQChar.Version = varSplitString(1)
                            cboTQ.SelectedIndex = ConvertVersionIndex(frmMain.TQChar.Version)
                        Case Is = "[itgameversion]"
                            frmMain.TQChar.ITVersion = varSplitString(1)
                            cboIT.SelectedIndex = ConvertITVersionIndex(frmMain.TQChar.ITVersion)
                            ' An IT version index of 0 with a known IT folder triggers
                            ' auto-detection. This relies on [itgamepath] appearing earlier in the
                            ' file, since strITGameDir is read here.
                            If cboIT.SelectedIndex = 0 And frmMain.strITGameDir <> "" Then cmdITAutoDetect.PerformClick()
                        Case Is = "[characterpath]"
                            frmMain.TQChar.Path = varSplitString(1)
                            lblSaveData.Text = frmMain.TQChar.Path
                        Case Is = "[itcharacterpath]"
                            frmMain.TQChar.ITPath = varSplitString(1)
                            'If ITSaveData is empty or the directory doesn't exist, try to detect it quickly!
                            If varSplitString((1)) = "" Or (Not Exists(varSplitString((1))) And Exists(frmMain.strITGameDir)) Then If ITSaveData() <> "N/A" Then If Exists(ITSaveData()) Then frmMain.TQChar.ITPath = ITSaveData() Else frmMain.TQChar.ITPath = varSplitString((1))
                            lblITSaveData.Text = frmMain.TQChar.ITPath
                        Case Is = "[maintag]"
                            frmMain.strMainTag = varSplitString(1)
                            txtMainTag.Text = varSplitString(1)
                        Case Is = "[mainittag]"
                            frmMain.strMainITTag = varSplitString(1)
                            txtMainITTag.Text = varSplitString(1)
                        Case Is = "[customtag]"
                            frmMain.strCustomTag = varSplitString(1)
                            txtCustomTag.Text = varSplitString(1)
                        Case Is = "[customittag]"
                            frmMain.strCustomITTag = varSplitString(1)
                            txtCustomITTag.Text = varSplitString(1)
                        Case Is = "[showitonly]"
                            chkShowITOnly.Checked = CBool(varSplitString(1))
                        Case Is = "[hidemain]"
                            chkTQMain.Checked = CBool(varSplitString(1))
                        Case Is = "[hideitmain]"
                            chkITMain.Checked = CBool(varSplitString(1))
                        Case Is = "[hidecustom]"
                            chkTQCustom.Checked = CBool(varSplitString(1))
                        Case Is = "[hideitcustom]"
                            chkITCustom.Checked = CBool(varSplitString(1))
                        Case Is = "[disableinternet]"
                            chkDisableNewsVersion.Checked = CBool(varSplitString(1))
                        Case Is = "[disableoutdated]"
                            chkDisableOutdated.Checked = CBool(varSplitString(1))
                        Case Is = "[disablewarning]"
                            chkDisableTQWarnings.Checked = CBool(varSplitString(1))
                        Case Is = "[explicitminutes]"
                            ' A value containing "." selects entry 2 instead of being written into
                            ' the combo text. Other values are set as text directly.
                            If InStr(1, varSplitString(1), ".") <> 0 Then cboExplicitMinutes.SelectedIndex = 2 Else cboExplicitMinutes.Text = varSplitString(1)
                        Case Is = "[enableem]"
                            chkExplicitMode.Checked = CBool(varSplitString(1))
                        Case Is = "[enableab]"
                            'I had to do this because vb was acting crazy with the LoadMe code
                            chkAutoBackup.Tag = "2"
                            chkAutoBackup.Checked = CBool(varSplitString(1))
                        Case Is = "[backupminutes]"
                            ' As with the explicit minutes, a value containing "." falls back to
                            ' entry 0.
                            If InStr(1, varSplitString(1), ".") <> 0 Then cboABMinutes.SelectedIndex = 0 Else cboABMinutes.Text = varSplitString(1)
                        Case Is = "[backupnumber]"
                            If InStr(1, varSplitString(1), ".") <> 0 Then cboNumberBackups.SelectedIndex = 0 Else cboNumberBackups.Text = varSplitString(1)
                        Case Is = "[disablequote]"
                            chkDisableQuote.Checked = CBool(varSplitString(1))
                    End Select
                End If
            Loop
            FileClose(intFile)
        Else
            ' Without a settings file, all paths and versions come from the recovery and detection
            ' handler instead.
            cmdRecoverDetect.PerformClick()
        End If

        ' The title is built as app title, version label, then both game versions in brackets, for
        ' example "T 1.2 [a][IT b]" for title T, label 1.2 and versions a and b.
        frmMain.Text = strAppTitle & " " & frmMain.lblVersion.Text & " [" & frmMain.TQChar.Version & "][IT " & frmMain.TQChar.ITVersion & "]"

        If frmMain.TQChar.Path <> "" Then
            ' The parent Defiler Backups folder is checked and created before its Main and Custom
            ' subfolders.
            If Not Exists(frmMain.TQChar.Path & "\Defiler Backups") Then MkDir(CleanStr(frmMain.TQChar.Path & "\Defiler Backups"))
            If Not Exists(frmMain.TQChar.Path & "\Defiler Backups\Main") Then MkDir(CleanStr(frmMain.TQChar.Path & "\Defiler Backups\Main"))
            If Not Exists(frmMain.TQChar.Path & "\Defiler Backups\Custom") Then MkDir(CleanStr(frmMain.TQChar.Path & "\Defiler Backups\Custom"))
        End If
        ' The same folder tree is made for the IT save path, independently of the base game path.
        If frmMain.TQChar.ITPath <> "" Then
            If Not Exists(frmMain.TQChar.ITPath & "\Defiler Backups") Then MkDir(CleanStr(frmMain.TQChar.ITPath & "\Defiler Backups"))
            If Not Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Main") Then MkDir(CleanStr(frmMain.TQChar.ITPath & "\Defiler Backups\Main"))
            If Not Exists(frmMain.TQChar.ITPath & "\Defiler Backups\Custom") Then MkDir(CleanStr(frmMain.TQChar.ITPath & "\Defiler Backups\Custom"))
        End If

        Exit Sub
LocalError:
        ' The file is closed here too, or the Kill in SaveSettings would fail on it later.
        FileClose(intFile)
        ' After an error, any remaining lines and the title and backup-folder steps are skipped;
        ' only the report with its context label is produced.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Settings Initialization Error)")
    End Sub

    Private Sub cmdChangeSD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeSD.Click
        On Error GoTo LocalError
        ' The dialog opens at the current save folder when it still exists, otherwise at the
        ' user's Personal folder.
        If Exists(lblSaveData.Text) Then fbDialog.SelectedPath = lblSaveData.Text Else fbDialog.RootFolder = Environment.SpecialFolder.Personal
        If fbDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' A cancelled dialog, an empty selection or a folder that no longer exists leaves the
        ' current path, the registry and the lists unchanged.
        If fbDialog.SelectedPath <> "" And Exists(fbDialog.SelectedPath) Then
            lblSaveData.Text = fbDialog.SelectedPath
            frmMain.TQChar.Path = fbDialog.SelectedPath
            ' The new path is persisted under HKEY_LOCAL_MACHINE so it is available outside
            ' Settings.dat.
            WriteKey("HKEY_LOCAL_MACHINE\SOFTWARE\DT\Defiler", "CharPath", frmMain.TQChar.Path)
            frmMain.blnHideRefreshMSG = True
            ' The parentheses around ITPath pass it as a temporary copy, so ScanDirs cannot change
            ' frmMain's value even through a ByRef parameter. The refresh-message flag is set just
            ' before this rescan.
            ScanDirs(frmMain.TQChar.Path, (frmMain.TQChar.ITPath), "Main", "User", frmMain.lstCharList, frmMain.lstCharFiles)
        End If
        Exit Sub
LocalError:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(SaveData Path Change Error)")
    End Sub
End Class
