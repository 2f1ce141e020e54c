Module modOther

    Public Const strAppTitle As String = "BelsaRia's TQ Defiler.NET"

    Public Sub ErrorEvent(ByVal intNum As Integer, ByVal strDesc As String, ByVal strSource As String, ByVal strTitleBar As String)
        If intNum <> 13 And intNum <> 5 Then MsgBox("Error #" & intNum & ": " & strDesc & vbCrLf & Err.Source, MsgBoxStyle.Exclamation, strAppTitle & " " & strTitleBar)
    End Sub

    Public Sub ErrorEvent2(ByVal ex As Exception, ByVal strMessage As String, ByVal strTitleBar As String)
        MsgBox(strMessage & vbCrLf & vbCrLf & "Exception Description:" & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Exception Method:" & vbCrLf & ex.TargetSite.ToString, MsgBoxStyle.Exclamation, strAppTitle & " " & strTitleBar)
    End Sub

    Public Function GetData(ByVal strURL As String) As String
        Dim strReturn As String = ""
        Dim intFF As Integer = FreeFile()

        If Exists("tmp.tmp") Then FileIO.FileSystem.DeleteFile("tmp.tmp")
        Try
            My.Computer.Network.DownloadFile(strURL, "tmp.tmp")
        Catch ex As Exception
            Return strReturn
        End Try

        Dim strCurLine As String = ""
        FileOpen(intFF, "tmp.tmp", OpenMode.Input)
        Do Until EOF(intFF)
            If strCurLine = "" Then
                strCurLine = LineInput(intFF)
            Else
                strCurLine = strCurLine & vbCrLf & LineInput(intFF)
            End If
        Loop
        FileClose(intFF)
        FileIO.FileSystem.DeleteFile("tmp.tmp")

        Return strCurLine
    End Function

    ''' <summary>
    ''' True when strVersion reads as a version newer than this program's, compared part by part:
    ''' "1.10" is newer than "1.9".
    ''' </summary>
    Public Function IsNewerVersion(ByVal strVersion As String) As Boolean
        Dim verNew As Version = Nothing
        Return Version.TryParse(strVersion, verNew) AndAlso verNew > New Version(Application.ProductVersion)
    End Function

    Public Sub DisplayIcon(ByVal strMessage As String, Optional ByVal strTitle As String = Nothing, Optional ByVal tipIcon As ToolTipIcon = ToolTipIcon.None, Optional ByVal intTimeOut As Integer = 2000)
        If strTitle <> Nothing Then frmMain.sysIcon.BalloonTipTitle = strTitle
        If tipIcon <> ToolTipIcon.None Then frmMain.sysIcon.BalloonTipIcon = tipIcon
        frmMain.sysIcon.BalloonTipText = strMessage
        frmMain.sysIcon.ShowBalloonTip(intTimeOut)
    End Sub

    Public Sub OpenWeb(ByVal strURL As String)
        Dim lngRet As Long
        lngRet = ShellExecute(frmMain.Handle, "open", strURL, CStr(0L), CStr(0L), SW_SHOWNORMAL)
        If lngRet = SE_ERR_NOASSOC Then
            MsgBox("Couldn't load the default web application!")
            Shell("rundll32.exe shell32.dll,OpenAs_RunDLL " & strURL, vbNormalFocus)
        End If
    End Sub

    Public Sub CheckIsRunning()
        Dim intTitan As Integer = FindWindow("Titan Quest", "Titan Quest")
        Dim intIT As Integer = FindWindow("Titan Quest: Immortal Throne", "Titan Quest: Immortal Throne")
        If (intTitan <> 0 Or intIT <> 0) And frmSettings.chkDisableTQWarnings.Checked = False Then
            MsgBox("Titan Quest is currently running, please make sure you do not edit a character that's currently in the game, this will have untested results!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Game Running!")
        End If
    End Sub

    Public Function CleanStr(ByVal strString As String) As String
        On Error GoTo Handler

        If Right(strString, 1) = "\" Then
            strString = Left(strString, Len(strString) - 1)
        End If
        Replace(Right(strString, 15), "//", "/")

        Return strString
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Clean String Error)")
    End Function

    Public Function Exists(ByVal strPath As String) As Boolean
        On Error Resume Next
        Exists = True
        If FileIO.FileSystem.FileExists(strPath) = False And FileIO.FileSystem.DirectoryExists(strPath) = False Then Exists = False
    End Function

    Public Sub Rename(ByVal strOld As String, ByVal strNew As String)
        On Error GoTo Handler
        If Exists(strNew) = True Then
            Kill(strNew)
        End If
        FileCopy(strOld, strNew)
        Kill(strOld)
        Exit Sub
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Rename() Error)")
    End Sub

#Region "Registry"
    Public Function ReadKey(ByVal strKeyName As String, ByVal strValueName As String, Optional ByVal strDefaultValue As String = "") As String
        ' "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\TQVault_is1", "InstallLocation"
        On Error Resume Next
        ReadKey = My.Computer.Registry.GetValue(strKeyName, strValueName, strDefaultValue)
        If ReadKey = Nothing Then ReadKey = ""
    End Function

    Public Sub WriteKey(ByVal strKeyName As String, ByVal strValueName As String, ByVal Value As String)
        On Error Resume Next
        My.Computer.Registry.SetValue(strKeyName, strValueName, Value)
    End Sub
#End Region

#Region "PATH FUNCTIONS"
    Public Function VaultDirectory()
        On Error GoTo Handler
        Dim strData As String = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\TQVault_is1", "InstallLocation")
        If strData = "" Then Return "N/A"
        Return strData

Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(VaultDirectory() Function Error)")
        Exit Function
    End Function

    Public Function GameDirectory() As String
        On Error GoTo Handler
        GameDirectory = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest", "Install Location")
        If GameDirectory = "" Then Return "N/A"

        Exit Function
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(GameDirectory() Function Error)")
        Exit Function
    End Function

    Public Function ITGameDirectory() As String
        On Error GoTo Handler
        ITGameDirectory = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest Immortal Throne", "Install Location")
        If ITGameDirectory = "" Then Return "N/A"

        Exit Function
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(ITGameDirectory() Function Error)")
        Exit Function
    End Function

    Public Function MyDocuments() As String
        On Error GoTo Handler

        MyDocuments = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If MyDocuments = "" Then Return "N/A"

        Exit Function
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(MyDocuments() Function Error)")
        Exit Function
    End Function

    Public Function SaveData() As String
        On Error GoTo Handler

        If MyDocuments() = "N/A" Then Return "N/A"
        Return MyDocuments() & "\My Games\Titan Quest\SaveData"

Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(SaveData() Function Error)")
        Exit Function
    End Function

    Public Function ITSaveData() As String
        On Error GoTo Handler

        If MyDocuments() = "N/A" Then Return "N/A"
        Return MyDocuments() & "\My Games\Titan Quest - Immortal Throne\SaveData"

Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(ITSaveData() Function Error)")
        Exit Function
    End Function

    Public Function GameCDKey() As String
        On Error GoTo Handler
        GameCDKey = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest", "CD Key")
        Exit Function
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(GameCDKey() Function Error)")
        Exit Function
    End Function

    Public Function ITGameCDKey() As String
        On Error GoTo Handler
        ITGameCDKey = ReadKey("HKEY_LOCAL_MACHINE\SOFTWARE\Iron Lore\Titan Quest Immortal Throne", "CD Key")
        Exit Function
Handler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(ITGameCDKey() Function Error)")
        Exit Function
    End Function
#End Region

#Region "CHARACTER LISTS"
    ' The character files on disk at the last ScanDirs, as CharacterFolders joins them.
    Private strScannedFolders As String

    ''' <summary>
    ''' Lists the characters of both save folders (strMain and strUser) of Titan Quest and of Immortal
    ''' Throne: lstList gets the name with its tag from Settings, lstFiles the full path of its
    ''' player.chr at the same index.
    ''' </summary>
    Public Sub ScanDirs(ByVal strPath As String, ByVal strITPath As String, ByVal strMain As String, ByVal strUser As String, ByVal lstList As ListBox, ByVal lstFiles As ListBox)
        Dim strFiles As New List(Of String)
        Dim strNames As List(Of String) = ListCharacters(strPath, strITPath, strMain, strUser, strFiles)
        lstList.Items.Clear()
        lstFiles.Items.Clear()
        lstList.Items.AddRange(strNames.ToArray())
        lstFiles.Items.AddRange(strFiles.ToArray())
        strScannedFolders = CharacterFolders(strPath, strITPath, strMain, strUser)
        ' Settings' Auto-Backup tab lists the same characters, tagged [TQ] or [IT] as its backups
        ' are kept (an "Immortal Throne" path is IT, as Create Backup(s) counts it); the backups
        ' listed for the character chosen before are cleared with them.
        frmSettings.lstABCharacters.Items.Clear()
        frmSettings.lstABCharacterFiles.Items.Clear()
        frmSettings.lstBackups.Items.Clear()
        For Each strFile As String In strFiles
            Dim strParts() As String = Split(strFile, "\")
            frmSettings.lstABCharacters.Items.Add(Mid(strParts(UBound(strParts) - 1), 2) & IIf(InStr(strFile, "Immortal Throne") > 0, " [IT]", " [TQ]"))
            frmSettings.lstABCharacterFiles.Items.Add(strFile)
        Next
    End Sub

    ''' <summary>
    ''' True when the characters on disk are no longer those of the last ScanDirs. The tags and
    ''' show settings play no part: Settings' own edits are refreshed when Settings closes.
    ''' </summary>
    Public Function CheckDirsChanged(ByVal strPath As String, ByVal strITPath As String, ByVal strMain As String, ByVal strUser As String, ByVal lstList As ListBox) As Boolean
        Return CharacterFolders(strPath, strITPath, strMain, strUser) <> strScannedFolders
    End Function

    ''' <summary>
    ''' Every character file in the four save folders, whatever Settings shows.
    ''' </summary>
    Private Function CharacterFolders(ByVal strPath As String, ByVal strITPath As String, ByVal strMain As String, ByVal strUser As String) As String
        Dim strFiles As New List(Of String)
        For Each strFolder As String In {strPath & "\" & strMain, strPath & "\" & strUser, strITPath & "\" & strMain, strITPath & "\" & strUser}
            AddCharacters(strFolder, "", New List(Of String), strFiles)
        Next
        Return Join(strFiles.ToArray(), vbLf)
    End Function

    ''' <summary>
    ''' The characters are the "_name" folders holding a player.chr; the show settings and the four
    ''' tags of Settings decide which are listed and how.
    ''' </summary>
    Private Function ListCharacters(ByVal strPath As String, ByVal strITPath As String, ByVal strMain As String, ByVal strUser As String, ByVal strFiles As List(Of String)) As List(Of String)
        Dim strNames As New List(Of String)
        With frmSettings
            If Not .chkShowITOnly.Checked Then
                If .chkTQMain.Checked Then AddCharacters(strPath & "\" & strMain, .txtMainTag.Text, strNames, strFiles)
                If .chkTQCustom.Checked Then AddCharacters(strPath & "\" & strUser, .txtCustomTag.Text, strNames, strFiles)
            End If
            If .chkITMain.Checked Then AddCharacters(strITPath & "\" & strMain, .txtMainITTag.Text, strNames, strFiles)
            If .chkITCustom.Checked Then AddCharacters(strITPath & "\" & strUser, .txtCustomITTag.Text, strNames, strFiles)
        End With
        Return strNames
    End Function

    Private Sub AddCharacters(ByVal strFolder As String, ByVal strTag As String, ByVal strNames As List(Of String), ByVal strFiles As List(Of String))
        If Not FileIO.FileSystem.DirectoryExists(strFolder) Then Exit Sub
        Dim strDirs As New List(Of String)
        For Each strDir As String In IO.Directory.GetDirectories(strFolder)
            strDirs.Add(IO.Path.GetFileName(strDir))
        Next
        strDirs.Sort(StringComparer.OrdinalIgnoreCase)
        For Each strDir As String In strDirs
            If Left(strDir, 1) = "_" And Exists(strFolder & "\" & strDir & "\player.chr") Then
                strNames.Add(Mid(strDir, 2) & " " & strTag)
                strFiles.Add(strFolder & "\" & strDir & "\player.chr")
            End If
        Next
    End Sub
#End Region

End Module
