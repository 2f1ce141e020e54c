Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "TQV Path Change"

    ''' <summary>
    ''' Lets the user pick the TQ Vault folder. The browser opens at the current path if it exists,
    ''' otherwise at VaultDirectory().
    ''' </summary>
    Private Sub cmdChangeTQV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeTQV.Click
        ' Any runtime error from here on jumps to ErrHandler. The stored path is then left as it
        ' was, unless the error comes after the label has already been set.
        On Error GoTo ErrHandler
        ' The label text doubles as the current setting. When it is blank or names a folder that
        ' no longer exists, the browser opens at VaultDirectory() instead.
        If Exists(lblTQVaultPath.Text) Then
            fbDialog.SelectedPath = lblTQVaultPath.Text
        Else
            ' VaultDirectory() is only a starting point for the browser. Nothing is stored unless
            ' the user confirms a folder below.
            fbDialog.SelectedPath = VaultDirectory()
        End If
        ' Cancel keeps the current path.
        If fbDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' VB's And evaluates both sides, so Exists is called even for a blank path. Only a
        ' non-blank folder that exists is accepted; anything else leaves both the label and
        ' frmMain.strTQVaultDir unchanged.
        If fbDialog.SelectedPath <> "" And Exists(fbDialog.SelectedPath) Then
            ' The label and frmMain.strTQVaultDir are set as a pair. The settings tab then shows
            ' the same folder that the main form will use.
            lblTQVaultPath.Text = fbDialog.SelectedPath
            frmMain.strTQVaultDir = fbDialog.SelectedPath
        Else
            'new path not valid or blank so nothing to do here!
        End If

        ' Keeps the normal path from falling through into ErrHandler.
        Exit Sub
ErrHandler:
        ' Reports the error number, description and source through ErrorEvent, with a label naming
        ' this action so the report shows which button failed.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(TQ Vault Program Path Change Error)")
        Exit Sub
    End Sub

#End Region

#Region "TQV Path Detect"

    ''' <summary>
    ''' Checks candidate folders in a fixed order: this program's folder, VaultDirectory(), the
    ''' Immortal Throne folder, the Titan Quest folder, then the two Program Files locations. The
    ''' first folder the user accepts is stored and the search stops. Declining moves on to the next
    ''' candidate.
    ''' </summary>
    Private Sub cmdDetectTQV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetectTQV.Click
        ' Errors anywhere in the search go to ErrHandler. A folder the user has already accepted
        ' stays set.
        On Error GoTo ErrHandler
        ' Each candidate is tested for TQVault.exe itself, not just for the folder. A folder
        ' without the program is skipped with no prompt.
        If Exists(Application.StartupPath & "\TQVault.exe") Then
            ' Answering No falls through to the next candidate. Answering Yes stores the folder,
            ' and the Exit Sub on the next line ends the search, so later candidates are never
            ' offered.
            If MsgBox("TQ Vault was found within the same folder as this program, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & Application.StartupPath, MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = Application.StartupPath
                ' The colon puts Exit Sub on the same line as the label update. The stop happens
                ' only inside the Yes branch.
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        ' VaultDirectory() is called three times for this candidate: in the test, in the message
        ' and in the assignment. It must return the same folder each time for the stored path to
        ' be the one that was shown.
        If Exists(VaultDirectory() & "\TQVault.exe") Then
            If MsgBox("TQ Vault was found within its own install folder, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & VaultDirectory(), MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = VaultDirectory()
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        ' This candidate comes from frmMain.strITGameDir, so it reflects whatever game folder the
        ' main form holds at the moment of the click.
        If Exists(frmMain.strITGameDir & "\TQVault.exe") Then
            If MsgBox("TQ Vault was found within the Immortal Throne game folder, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & frmMain.strITGameDir, MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = frmMain.strITGameDir
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        ' Checked after the IT folder. If both game folders contain the program, the IT one is
        ' offered first.
        If Exists(frmMain.strGameDir & "\TQVault.exe") Then
            If MsgBox("TQ Vault was found within the Titan Quest game folder, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & frmMain.strGameDir, MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = frmMain.strGameDir
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        ' The (x86) Program Files location is tried before the plain Program Files one. Where both
        ' hold a copy, the (x86) copy is offered first.
        If Exists("C:\Program Files (x86)\vaultmaker\TQVault\TQVault.exe") Then
            If MsgBox("TQ Vault was found within its own install folder, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & "C:\Program Files (x86)\vaultmaker\TQVault", MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = "C:\Program Files (x86)\vaultmaker\TQVault"
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        If Exists("C:\Program Files\vaultmaker\TQVault\TQVault.exe") Then
            If MsgBox("TQ Vault was found within its own install folder, use this path as the TQ Vault path?" & vbCrLf & vbCrLf & "C:\Program Files\vaultmaker\TQVault", MsgBoxStyle.YesNo, "TQ Vault Found!") = MsgBoxResult.Yes Then
                frmMain.strTQVaultDir = "C:\Program Files\vaultmaker\TQVault"
                lblTQVaultPath.Text = frmMain.strTQVaultDir : Exit Sub
            End If
        End If
        ' Reached only when no candidate holds TQVault.exe or the user declined every one found.
        MsgBox("Either TQ Vault was not found by this program or you did not choose any of the folders it was found in for a path.  Please select the folder TQ Vault is located in using the button above.", MsgBoxStyle.Exclamation, "Detect TQ Vault Unsuccessful")

        ' Keeps the normal path out of ErrHandler after the failure message.
        Exit Sub
ErrHandler:
        ' Same reporting as the change button, under its own label.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Detect TQ Vault Path Error)")
        Exit Sub
    End Sub
#End Region

#Region "Custom Maps"
    Private Sub lblInstallTQVault_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        MsgBox("After clicking OK you will be directed to a website that will download the latest TQ Vault directly (no install version).  Simply extract these files into the same folder as the Defiler program for the easiest install.  After doing this click the 'Detect' button located on this same screen to auto-detect the TQ Vault path.  After that you're set!", MsgBoxStyle.Information, "TQ Vault Instructions")
        frmMain.mnuDownloadBmansTQVaultNI.PerformClick()
    End Sub
    ''' <summary>
    ''' Shows the setup steps first, then opens the download page once the message is closed.
    ''' </summary>
    Private Sub lblInstallTQVault_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInstallTQVault.LinkClicked
        ' MsgBox is modal, so OpenWeb runs only after the user has closed the setup steps.
        MsgBox("For TQ Vault to run properly you will want to download the latest version (this will direct you to the latest version found on BelsaRia's website) of the program as well as making sure you have the .Net Framework from Microsoft (version 2.0).  After downloading run the setup program and follow the instructions.  After that has completed you should be able to set the TQ Vault path on this tab in the Defiler.NET to setup using TQ Vault with custom maps.", MsgBoxStyle.Information, "TQ Vault Setup Instructions")
        ' Passes the fixed download address to OpenWeb.
        OpenWeb("http://www.defilerhome.example/apps/tqdefiler/downloads/TQVault.zip")
    End Sub
    Private Sub txtTQCustomMap_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtITCustomMap_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

End Class
