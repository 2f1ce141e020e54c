Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '--CHAR TAB--
    Private Sub mnuCharacterViewHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterViewHistory.Click
        MsgBox("This was an early release version, this feature will not function yet, sorry!", MsgBoxStyle.Information, "No Functionality")
    End Sub

    Private Sub mnuCharacterDeleteCharacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterDeleteCharacter.Click
        On Error GoTo Err
        'ensure that there is something to delete
        If lstCharList.Items.Count = 0 Then Exit Sub
        'ensure the character folder still exists
        If Not Exists(lstCharFiles.Items(lstCharList.SelectedIndex)) Then
            MsgBox("File no longer exists!", MsgBoxStyle.Exclamation, "Character Not Found!")
        Else
            'ask if sure will really delete
            If MsgBox("Are you sure you want to permanently delete this character?  If you do, the list of characters will refresh after deletion." & vbNewLine & Microsoft.VisualBasic.Left(lstCharFiles.Items(lstCharList.SelectedIndex), Len(lstCharFiles.Items(lstCharList.SelectedIndex)) - Len("\player.chr")), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Delete Character?") = MsgBoxResult.Yes Then
                ' Dropping "\player.chr" (11 characters) from the stored path gives the character
                ' folder, and everything in it is deleted. For example, "...\_Hero\player.chr"
                ' becomes "...\_Hero".
                Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(Microsoft.VisualBasic.Left(lstCharFiles.Items(lstCharList.SelectedIndex), Len(lstCharFiles.Items(lstCharList.SelectedIndex)) - Len("\player.chr")), FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        End If
        ' Exit Sub keeps the normal path from falling into the error handler below it.
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Delete Character Error)")
    End Sub

    Private Sub mnuCharacterDeleteORIGBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterDeleteORIGBackup.Click
        On Error GoTo Err
        'ensure the character has the backup to delete
        If Not Exists(Microsoft.VisualBasic.Left(TQChar.File, Len(TQChar.File) - 3) & "ORIG") Then
            MsgBox("Your character has not been edited yet and does not have an original backup, you are not ready for this feature yet.", MsgBoxStyle.OkOnly, "No ORIG Backup Found")
            Exit Sub
        End If
        'first warning
        If MsgBox("WARNING: This will delete the files used to restore your character to its original state (just before the first time it was edited).  This should only be used if you wish to delete these backups and let the program create new ones for you.  Are you absolutely sure you want to delete these files?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "Delete ORIG Backups") = MsgBoxResult.No Then Exit Sub
        'second warning
        If MsgBox("WARNING: Just checking to see if you know what you are doing, are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Delete ORIG Backups") = MsgBoxResult.No Then Exit Sub
        'delete file (.chr.ORIG)
        If Exists(Microsoft.VisualBasic.Left(TQChar.File, Len(TQChar.File) - 3) & "ORIG") Then Kill(Microsoft.VisualBasic.Left(TQChar.File, Len(TQChar.File) - 3) & "ORIG")
        'delete folder (Levels_World_World01.map-ORIG)
        If Exists(Replace(TQChar.File, "player.chr", "") & "Levels_World_World01.map-ORIG") Then Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(Replace(TQChar.File, "player.chr", "") & "Levels_World_World01.map-ORIG", FileIO.DeleteDirectoryOption.DeleteAllContents)
        'delete folder (Backup-ORIG)
        If Exists(Replace(TQChar.File, "player.chr", "") & "Backup-ORIG") Then Microsoft.VisualBasic.FileIO.FileSystem.DeleteDirectory(Replace(TQChar.File, "player.chr", "") & "Backup-ORIG", FileIO.DeleteDirectoryOption.DeleteAllContents)
        MsgBox("ORIG backup deletion was completed successfully, a new backup will be created the next time you edit this character (" & TQChar.Name & ").", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Delete ORIG Backup Error)")
    End Sub

    Private Sub mnuCharacterExpandCaravan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterExpandCaravan.Click
        On Error GoTo Err
        'variables
        Dim bytPathLength As Byte                                                   'which byte to read
        Dim col As Byte, row As Byte
        'ensure there is a character loaded
        If TQChar.File = "" Then
            MsgBox("A character must be selected before using this option!", MsgBoxStyle.Information, "No Character Selected!")
            Exit Sub
        End If
        'ensure the caravan found
        If Exists(TQChar.GetCaravanFile1) = False And Exists(TQChar.GetCaravanFile2) = False Then
            MsgBox("Файлы каравана для данного персонажа ещё не созданы! Зайдите хотя бы раз в игру!", MsgBoxStyle.Information, "Отсутствуют файлы каравана!")
            Exit Sub
        End If
        'set column then maybe change it
        col = 8
        'use a file number not taken yet for file browsing
        Dim FF As Integer = FreeFile()
        'ask to expand (turn on or off)
        If MsgBox("This feature will allow you to give your character it's first expansion, second expansion, or even max the size of the caravan which normally is not allowed within the game (equivalent to the second expansion plus two extra columns on the right side of the caravan).  It can also be used to ""remove"" the character's expansions to return the caravan to its starting size.  Keep in mind this is character-specific and will only affect this character (" & TQChar.Name & ").  Do you wish to continue?" & vbNewLine & vbNewLine & "Starting Caravan Size=8X5" & vbNewLine & "1st Expansion=8X10" & vbNewLine & "2nd Expansion=8X15" & vbNewLine & "Max Size=10X15", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Expand Caravan Feature") = MsgBoxResult.No Then Exit Sub
        'ask what to do (1st expansion, 2nd expansion or max size)
        If MsgBox("Would you like the character to be given its first expansion?  Select no to see more options.", MsgBoxStyle.YesNo, "First Expansion") = MsgBoxResult.Yes Then
            row = 10
        End If
        ' row is still 0 only if every earlier offer was declined, so each later question is asked
        ' only then.
        If row = 0 Then
            If MsgBox("Would you like the character to be given its second expansion?  Select no to see more options.", MsgBoxStyle.YesNo, "Second Expansion") = MsgBoxResult.Yes Then
                row = 15
            End If
        End If
        If row = 0 Then
            If MsgBox("Would you like the character to be maxed out in size?  Select no to see more options.", MsgBoxStyle.YesNo, "Max Size") = MsgBoxResult.Yes Then
                col = 10
                row = 15
            End If
        End If
        'ask if you wish to remove (return two to normal)
        If row = 0 Then
            'only turn back on if you ask to remove and they say they want to
            If MsgBox("Would you like to return the character's caravan to its starting size?", MsgBoxStyle.YesNo, "Starting Size") = MsgBoxResult.Yes Then
                col = 8
                row = 5
            Else
                MsgBox("You cancelled all actions, nothing was done to the character.", MsgBoxStyle.Information, "Cancelled!")
                Exit Sub
            End If
        End If
        'use A1 if set, then A2
        Dim strFile As String
        For aa As Int16 = 0 To 1
            'either Storage0.chr or Storage1.chr
            If aa = 0 Then
                strFile = TQChar.GetCaravanFile1
            Else
                strFile = TQChar.GetCaravanFile2
            End If
            If Not Exists(strFile) Then Continue For
            'open caravan file
            FileOpen(FF, strFile, OpenMode.Binary)
            'get first byte (where first GRAPHIC is but not the one to set)
            FileGet(FF, bytPathLength, 53)
            'first set the graphic slots so that when it's saved it doesn't reset back to the original 8X5
            FilePut(FF, col, bytPathLength + 70)
            FilePut(FF, row, bytPathLength + 88)
            FileClose(FF)
        Next
        'fix files
        TQChar.FixCaravanFiles("", False, "", True)
        MsgBox("Operation completed successfully!  " & TQChar.Name & "'s new caravan size is now " & col & "X" & row & "!", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        FileClose(FF)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Expand Caravan Error)")
    End Sub

    Private Sub mnuCharacterExpandSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharacterExpandSS.Click
        On Error GoTo Err
        'variables
        Dim bytPathLength As Byte                                                   'which byte to read
        Dim col As Byte, row As Byte
        'set column then maybe change it
        col = 6
        'use a file number not taken yet for file browsing
        Dim FF As Integer = FreeFile()
        'ask to expand (turn on or off)
        If MsgBox("This feature will allow you to max the size of the shared caravan storage which normally is not allowed within the game (gives three extra columns on the right side of the shared storage and three extra rows on the bottom).  It can also be used to ""remove"" this expansion to return the shared caravan storage to its starting size.  Do you wish to continue?" & vbNewLine & vbNewLine & "Starting Shared Storage Size=6X12" & vbNewLine & "Max Size=9X15", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Expand Shared Storage Feature") = MsgBoxResult.No Then Exit Sub
        'ask what to do (IT expansion)
        If MsgBox("Would you like the shared storage to be maxed out in size?  Select no to see more options.", MsgBoxStyle.YesNo, "Max Size") = MsgBoxResult.Yes Then
            'set to 9x15 if wanted
            col = 9
            row = 15
        End If
        'ask if you wish to remove (return two to normal)
        If row = 0 Then
            'only turn back on if you ask to remove and they say they want to
            If MsgBox("Would you like to return the shared storage to its starting size?", MsgBoxStyle.YesNo, "Starting Size") = MsgBoxResult.Yes Then
                col = 6
                row = 12
            Else
                MsgBox("You cancelled all actions, nothing was done to the shared storage files.", MsgBoxStyle.Information, "Cancelled!")
                Exit Sub
            End If
        End If
        'check for files
        If Exists(CleanStr(TQChar.ITPath & "\Sys\winsys.dxb")) = False And Exists(CleanStr(TQChar.ITPath & "\Sys\winsys.dxg")) = False Then
            MsgBox("Shared caravan files were not found!  Cancelling operation!", MsgBoxStyle.Exclamation, "Files Not Found!")
            Exit Sub
        End If
        'use both DXB and DXG
        Dim strFile As String
        ' Both the .dxb and .dxg files are written with the same sizes.
        For aa As Integer = 0 To 1
            'either winsys.dxb or winsys.dxg
            If aa = 0 Then
                strFile = CleanStr(TQChar.ITPath & "\Sys\winsys.dxb")
            Else
                strFile = CleanStr(TQChar.ITPath & "\Sys\winsys.dxg")
            End If
            If Not Exists(strFile) Then Continue For
            'open caravan file
            FileOpen(FF, strFile, OpenMode.Binary)
            'get first byte (where first GRAPHIC is but not the one to set)
            FileGet(FF, bytPathLength, 53)
            'first set the graphic slots so that when it's saved it doesn't reset back to the original size
            FilePut(FF, col, bytPathLength + 70)
            FilePut(FF, row, bytPathLength + 88)
            FileClose(FF)
        Next
        'fix files
        TQChar.FixCaravanFiles(CleanStr(TQChar.ITPath & "\Sys"), True, "", True)
        MsgBox("Operation completed successfully!  New shared storage size is now " & col & "X" & row & "!", MsgBoxStyle.Information, "Success!")
        Exit Sub
Err:
        FileClose(FF)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Expand Shared Storage Error)")
    End Sub

    '--INFO TAB--
    Private Sub GetDownloadCaptions()
        On Error GoTo Err
        Dim arrLines, arrParts
        ' Lines are split on LF only.
        arrLines = Split(GetData("http://www.defiler-updates.example/apps/tqdefiler/netdownloadcaptions.txt"), vbLf)
        For a As Integer = 0 To UBound(arrLines)
            ' Each line is split on every "=", so only the text between the first and second "="
            ' becomes the caption. A line with no "=" raises an error and ends the loop.
            arrParts = Split(arrLines(a), "=")                                   'arrParts(0)="website", arrParts(1)=link
            ' Keys are matched in lower case, so the file may use any case.
            Select Case LCase(arrParts(0)) 'what control is this for?
                Case "[autoupdate]" : Me.mnuDownloadUpdateNow.Text = arrParts(1)
                Case "[defiler]" : Me.mnuDownloadLite.Text = arrParts(1)
                Case "[defilerfull]" : Me.mnuDownloadFull.Text = arrParts(1)
                Case "[bugfixfp]" : Me.mnuDownloadCBFP.Text = arrParts(1)
                Case "[tqvaultfull]" : Me.mnuDownloadBmansTQVault.Text = arrParts(1)
                Case "[tqvaultexe]" : Me.mnuDownloadBmansTQVaultNI.Text = arrParts(1)
                Case "[tqvaultsc]" : Me.mnuDownloadBmansTQVaultS.Text = arrParts(1)
                Case "[tqmercury]" : Me.mnuDownloadRavensTQMercury.Text = arrParts(1)
                Case "[itallskins]" : Me.mnuDownloadAllSkinsIT.Text = arrParts(1)
                Case "[tqallskins]" : Me.mnuDownloadAllSkinsTQ.Text = arrParts(1)
                Case "[itemus]" : Me.mnuDownloadItemusModule.Text = arrParts(1)
            End Select
        Next
        Exit Sub
' Errors here are dropped silently. Captions already set stay, and the rest keep their previous
' text.
Err:
    End Sub
    ''' <summary>
    ''' The quote of the day from the update site: its first line is the quote, shown in lblQOTD
    ''' and left in tmrQOTD.Tag for the scroller; its second line, when there is one, is the quote's
    ''' link, kept in lblQuoteLink.Tag.
    ''' </summary>
    Private Sub GetQuote()
        On Error GoTo Err
        Dim strQuote() As String = Split(GetData("http://www.defiler-updates.example/apps/tqdefiler/netquoteoftheday.txt"), vbCrLf)
        tmrQOTD.Tag = strQuote(0)
        lblQOTD.Text = strQuote(0)
        If UBound(strQuote) > 0 Then lblQuoteLink.Tag = strQuote(1)
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Get Quote Error)")
    End Sub

    Private Sub cmdGetNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetNews.Click
        On Error GoTo Err
        Dim strLatestDate As String
        Dim news As String = GetData("http://www.defiler-updates.example/apps/tqdefiler/netlatestnews.txt")
        Dim newversion As String = GetData("http://www.defiler-updates.example/apps/tqdefiler/netlatestversion.txt")
        strLatestDate = GetData("http://www.defiler-updates.example/apps/tqdefiler/netlatestdate.txt")
        ' A trailing space is added so that the Replace below strips a final ".0" only for
        ' display. For example, "2.0" is shown as "2". Trim restores "2.0" before the comparison.
        If Microsoft.VisualBasic.Right(newversion, 2) = ".0" Then newversion = newversion & " "
        If news = "" Then
            Me.rtfLatestNews.Text = "Ошибка при загрузке обновлений/новостей"
            Me.rtfLatestNews.SelectAll()
            Me.rtfLatestNews.SelectionColor = Color.IndianRed
        Else
            'set news
            Me.rtfLatestNews.Text = "Последняя версия: " & Replace(newversion, ".0 ", "") & vbNewLine & "Последняя загруженная: " & strLatestDate
            Me.rtfLatestNews.SelectAll()
            Me.rtfLatestNews.SelectionColor = Color.BlueViolet
            ' Tag keeps the header length so that only the appended news body is recoloured black
            ' below.
            Me.rtfLatestNews.Tag = Me.rtfLatestNews.TextLength
            ' The news file separates lines with "$", so "$$" gives the blank line that the loop
            ' below treats as a heading marker.
            Me.rtfLatestNews.Text += vbNewLine & vbNewLine & Replace(news, "$", vbNewLine)
            Me.rtfLatestNews.SelectionStart = Me.rtfLatestNews.Tag
            Me.rtfLatestNews.SelectionLength = Me.rtfLatestNews.TextLength - Me.rtfLatestNews.Tag
            Me.rtfLatestNews.SelectionColor = Color.Black
            'format lines black instead of blue unless links
            Me.rtfLatestNews.WordWrap = False
            ' Starting at 2 skips the version and date lines. A blank line marks the next line as
            ' a heading. The two increments plus Next step past the blank, the heading and the
            ' line after it, so a heading is never taken for a blank.
            For aa As Integer = 2 To Me.rtfLatestNews.Lines.Length - 1
                If Me.rtfLatestNews.Lines.GetValue(aa).ToString = Nothing And aa < Me.rtfLatestNews.Lines.Length - 1 Then
                    aa += 1
                    Me.rtfLatestNews.SelectionStart = Me.rtfLatestNews.GetFirstCharIndexFromLine(aa)
                    ' The extra 1 also colours the line break after the heading.
                    Me.rtfLatestNews.SelectionLength = Len(Me.rtfLatestNews.Lines.GetValue(aa).ToString) + 1
                    Me.rtfLatestNews.SelectionColor = Color.CornflowerBlue
                    If InStr(Me.rtfLatestNews.Lines.GetValue(aa).ToString, "@") <> Nothing Then
                        ' InStr is 1-based and the character index is 0-based, hence the -1.
                        Me.rtfLatestNews.SelectionStart = InStr(Me.rtfLatestNews.Lines.GetValue(aa).ToString, "@") + Me.rtfLatestNews.GetFirstCharIndexFromLine(aa) - 1
                        Me.rtfLatestNews.SelectionLength = 1
                        Me.rtfLatestNews.SelectionColor = Color.BlueViolet
                    End If
                    aa += 1
                End If
            Next
            Me.rtfLatestNews.WordWrap = True
            'check version
            newversion = Trim(newversion)
            If IsNewerVersion(newversion) Then
                Me.btnUpdateNow.Visible = True
                ' When this box is checked, the update runs straight away with no prompt.
                If Not frmSettings.chkDisableOutdated.Checked Then
                    DisplayIcon("Доступна новая версия!", "TQ Defiler.NET", ToolTipIcon.Info, 2000)
                    If MsgBox("Your version was found to be outdated...would you like to run auto-update now?  (This will close the Defiler.NET in order to proceed.)", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Доступна новая версия!") = MsgBoxResult.No Then
                        MsgBox("Use the 'Download'-->'Run Auto-Update' menu above to download the latest version at a later date if you wish.", MsgBoxStyle.Information, "Auto-Update Menu")
                    Else
                        Me.mnuDownloadUpdateNow.PerformClick()
                    End If
                Else
                    Me.mnuDownloadUpdateNow.PerformClick()
                End If
            Else
                Me.btnUpdateNow.Visible = False
            End If
        End If
        Exit Sub
Err:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Get News Error)")
    End Sub

End Class
