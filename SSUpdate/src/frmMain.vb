Public Class frmMain

    Public Const strAppTitle As String = "BelsaRia's Update Tool"
    Private strProgramExe As String
    Private strProgram As String

    Private Sub CheckForUpdates()
        'Variables
        Dim strTempVersion As String
        Dim verTemp As Version = Nothing
        lblStatus.Text = "Checking for update tool updates..."
        'Start download...
        Try
            strTempVersion = GetHTTP("http://www.dorvefen.com/apps/ssupdate/latestversion.txt")
        Catch excError As Exception
            ErrorEvent(excError, "Failed to download version data.  Continuing...", "(CheckForUpdates() Function Error)")
            Exit Sub
        End Try
        'Check versions
        If Version.TryParse(strTempVersion, verTemp) AndAlso verTemp > New Version(Application.ProductVersion) Then
            'We need to download the new version
            MsgBox("New version of the update tool found, processing update!", MsgBoxStyle.Information, "Update Found!")
            Try
                My.Computer.Network.DownloadFile("http://www.dorvefen.com/apps/ssupdate/SSUpdate.tmp", "SSUpdate2.exe")
            Catch excError As Exception
                ErrorEvent(excError, "Failed to download updated tool.  Continuing...", "(CheckForUpdates() Function Error)")
                Exit Sub
            End Try
            MsgBox("Update tool downloaded successfully, restarting program!", MsgBoxStyle.Information, "Success!")
            Shell("SSUpdate2.exe -$" & strProgramExe, AppWinStyle.NormalFocus)
            Dispose()
            End
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Variables
        Dim intFile As Integer
        Dim strLine As String
        Dim strSplit() As String
        Dim strUrlParts() As String
        'Get load data
        strSplit = Split(Environment.CommandLine, "-$")
        If UBound(strSplit) = 0 Then
            MsgBox("This program cannot be run by itself.", MsgBoxStyle.Exclamation, "Initialization Error")
            Dispose()
            End
        End If
        strProgramExe = IO.Path.GetFileName(strSplit(UBound(strSplit)))
        'First download any updates for this program
        CheckForUpdates()
        'Check for script file
        If My.Computer.FileSystem.FileExists("script.ss") = False Then
            lblStatus.Text = "Update script not found!"
            MsgBox("Update script not found! Exiting!", MsgBoxStyle.Exclamation, "No Update Script!")
            Dispose()
            End
        End If
        'Parse script file
        intFile = FreeFile()
        lblStatus.Text = "Parsing update script..."
        Try
            FileOpen(intFile, "script.ss", OpenMode.Input)
            While EOF(intFile) = False
                'First get a line
                strLine = LineInput(intFile)
                If strLine = "" Then Continue While
                'Trim it
                strLine = Strings.Left(strLine, Len(strLine) - 1)
                strLine = Strings.Right(strLine, Len(strLine) - 1)
                strSplit = Split(strLine, "=")
                Select Case LCase(strSplit(0))
                    Case "[program]"
                        'Get the name of the program
                        strProgram = strSplit(1)
                        lblProgram.Text = "Updating " & strSplit(1) & "..."
                    Case "[file]"
                        'Get the file data (the URL runs to the last "=")
                        strSplit = New String() {strSplit(0), Mid(strLine, 8, InStrRev(strLine, "=") - 8), Mid(strLine, InStrRev(strLine, "=") + 1)}
                        lblStatus.Text = "Processing file tag for " & strSplit(2) & "."
                        'First build the split data
                        strUrlParts = Split(strSplit(1), "/")
                        'Add the last item to the old files list
                        lstOld.Items.Add(strUrlParts(UBound(strUrlParts)))
                        'Add the current file to the new files list
                        lstNew.Items.Add(strSplit(2))
                        'Show the files to update
                        lblFiles.Text = "Files to update " & lstOld.Items.Count & "."
                        'Download the files
                        lblStatus.Text = "Downloading file " & strSplit(2) & "..."
                        My.Computer.Network.DownloadFile(strSplit(1), strUrlParts(UBound(strUrlParts)))
                        'Tell the user the file was downloaded
                        lblStatus.Text = "Download complete."
                End Select
            End While
            'Close the file
            FileClose(intFile)
        Catch excError As Exception
            ErrorEvent(excError, "Failed to parse script file.  Closing...", "(StartUp Error)")
            Dispose()
            End
        End Try
        'Now put the files into place
        pbProgress.Maximum = lstOld.Items.Count
        For i As Integer = 0 To lstOld.Items.Count - 1
            lblStatus.Text = "Replacing file " & lstNew.Items.Item(i) & "..."
            'If this is the program file, make sure it's deleted cuz it's open!
            Try
                If i = 0 Then
                    'It's the program, so delete the old copy first
                    If My.Computer.FileSystem.FileExists(strProgramExe) = True Then My.Computer.FileSystem.DeleteFile(strProgramExe)
                    My.Computer.FileSystem.RenameFile(lstOld.Items.Item(i), strProgramExe)
                Else
                    'It's not the program, so just perform the update!
                    If My.Computer.FileSystem.FileExists(lstNew.Items.Item(i)) = True Then My.Computer.FileSystem.DeleteFile(lstNew.Items.Item(i))
                    My.Computer.FileSystem.RenameFile(lstOld.Items.Item(i), lstNew.Items.Item(i))
                End If
            Catch excError As Exception
                ErrorEvent(excError, "Failed to replace file " & lstNew.Items.Item(i) & ".  You may need to redownload.  Closing...", "(StartUp Error)")
                Dispose()
                End
            End Try
            pbProgress.Value = pbProgress.Value + 1
        Next
        'Delete the script
        If My.Computer.FileSystem.FileExists("script.ss") = True Then My.Computer.FileSystem.DeleteFile("script.ss")
        'Alert the user that the program has been updated
        MsgBox("Program update was successful!  This tool will now restart the " & strProgram & " application.", MsgBoxStyle.Information, "Success!")
        Shell(strProgramExe, AppWinStyle.NormalFocus)
        Dispose()
        End

    End Sub

    Private Sub ErrorEvent(ByVal ex As System.Exception, ByVal strMessage As String, ByVal strTitleBar As String)
        MsgBox(strMessage & vbNewLine & vbNewLine & "Exception Description:" & vbNewLine & ex.Message & vbNewLine & vbNewLine & "Exception Method:" & vbNewLine & ex.TargetSite.ToString, MsgBoxStyle.Exclamation, strAppTitle & " " & strTitleBar)
    End Sub

    Public Function GetHTTP(ByVal strURL As String) As String
        Dim wrGrab As System.Net.WebRequest = _
            System.Net.HttpWebRequest.Create( _
            strURL)
        Dim strmGrab As System.IO.Stream
        Dim sridata As System.IO.StreamReader
        Dim webresp As System.Net.HttpWebResponse
        'Proxy Info/Authentication
        GetHTTP = ""
        wrGrab.Credentials = System.Net.CredentialCache.DefaultCredentials
        webresp = DirectCast(wrGrab.GetResponse(), Net.HttpWebResponse)
        If webresp.StatusDescription <> "OK" Then
            webresp.Close()
            Exit Function
        Else
            strmGrab = webresp.GetResponseStream
            sridata = New System.IO.StreamReader(strmGrab)
            GetHTTP = sridata.ReadToEnd()
            sridata.Close()
            strmGrab.Close()
            webresp.Close()
        End If
    End Function

End Class
