' Closing by the exit button or the window's close box saves the settings, then hides this form
' and shows and focuses the main form.
Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        'call save
        SaveSettings()
        'hide settings
        If blnRefreshCharacters Then frmMain.blnHideRefreshMSG = True
        frmMain.Visible = True
        frmMain.Focus()
        Me.Visible = False
    End Sub

    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close keeps this form instance alive, so the exit handler can hide it for
        ' reuse.
        e.Cancel = True
        'lazy but effective
        cmdExit_Click(Me, e)
    End Sub
End Class
