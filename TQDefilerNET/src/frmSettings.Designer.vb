<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents tabSettings As System.Windows.Forms.TabControl
    Friend WithEvents General As System.Windows.Forms.TabPage
    Friend WithEvents fraGameVersion As System.Windows.Forms.GroupBox
    Friend WithEvents lblIT As System.Windows.Forms.Label
    Friend WithEvents lblTQ As System.Windows.Forms.Label
    Friend WithEvents AutoBackup As System.Windows.Forms.TabPage
    Friend WithEvents Directories As System.Windows.Forms.TabPage
    Friend WithEvents cmdITAutoDetect As System.Windows.Forms.Button
    Friend WithEvents cmdAutoDetect As System.Windows.Forms.Button
    Friend WithEvents cboIT As System.Windows.Forms.ComboBox
    Friend WithEvents cboTQ As System.Windows.Forms.ComboBox
    Friend WithEvents fraCharacterTags As System.Windows.Forms.GroupBox
    Friend WithEvents lblMainTag As System.Windows.Forms.Label
    Friend WithEvents chkTQMain As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCustomDefault As System.Windows.Forms.Button
    Friend WithEvents cmdMainDefault As System.Windows.Forms.Button
    Friend WithEvents txtCustomITTag As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomITTag As System.Windows.Forms.Label
    Friend WithEvents chkITCustom As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustomTag As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomTag As System.Windows.Forms.Label
    Friend WithEvents chkTQCustom As System.Windows.Forms.CheckBox
    Friend WithEvents txtMainITTag As System.Windows.Forms.TextBox
    Friend WithEvents lblMainITTag As System.Windows.Forms.Label
    Friend WithEvents chkITMain As System.Windows.Forms.CheckBox
    Friend WithEvents txtMainTag As System.Windows.Forms.TextBox
    Friend WithEvents fraMiscellaneous As System.Windows.Forms.GroupBox
    Friend WithEvents lblRestartNote As System.Windows.Forms.Label
    Friend WithEvents chkDisableOutdated As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableNewsVersion As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableTQWarnings As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowITOnly As System.Windows.Forms.CheckBox
    Friend WithEvents fbDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents fraImmortalThrone As System.Windows.Forms.GroupBox
    Friend WithEvents fraTitanQuest As System.Windows.Forms.GroupBox
    Friend WithEvents lblDisplaySaveDataPath As System.Windows.Forms.Label
    Friend WithEvents cmdChangeITG As System.Windows.Forms.Button
    Friend WithEvents cmdChangeITSD As System.Windows.Forms.Button
    Friend WithEvents lblITGame As System.Windows.Forms.Label
    Friend WithEvents lblDisplayITGamePath As System.Windows.Forms.Label
    Friend WithEvents lblITSaveData As System.Windows.Forms.Label
    Friend WithEvents lblDisplayITSaveDataPath As System.Windows.Forms.Label
    Friend WithEvents cmdChangeG As System.Windows.Forms.Button
    Friend WithEvents cmdChangeSD As System.Windows.Forms.Button
    Friend WithEvents lblGame As System.Windows.Forms.Label
    Friend WithEvents lblDisplayGamePath As System.Windows.Forms.Label
    Friend WithEvents lblSaveData As System.Windows.Forms.Label
    Friend WithEvents lblBackup As System.Windows.Forms.Label
    Friend WithEvents chkAutoBackup As System.Windows.Forms.CheckBox
    Friend WithEvents fraNextBackups As System.Windows.Forms.GroupBox
    Friend WithEvents lblDisplayCountDownAll As System.Windows.Forms.Label
    Friend WithEvents lblBackup4 As System.Windows.Forms.Label
    Friend WithEvents cboNumberBackups As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackup3 As System.Windows.Forms.Label
    Friend WithEvents lblBackup2 As System.Windows.Forms.Label
    Friend WithEvents cboABMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCreateBackup As System.Windows.Forms.Button
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
    Friend WithEvents lstBackupFiles2 As System.Windows.Forms.ListBox
    Friend WithEvents lstBackupFiles As System.Windows.Forms.ListBox
    Friend WithEvents lstABCharacterFiles As System.Windows.Forms.ListBox
    Friend WithEvents lstBackups As System.Windows.Forms.ListBox
    Friend WithEvents lblBackups As System.Windows.Forms.Label
    Friend WithEvents lstABCharacters As System.Windows.Forms.ListBox
    Friend WithEvents lblABCharacters As System.Windows.Forms.Label
    Friend WithEvents lblABDescription As System.Windows.Forms.Label
    Friend WithEvents lblCountDownExplicit As System.Windows.Forms.Label
    Friend WithEvents lblCountDownAll As System.Windows.Forms.Label
    Friend WithEvents lblDisplayCountDownExplicit As System.Windows.Forms.Label
    Friend WithEvents chkExplicitMode As System.Windows.Forms.CheckBox
    Friend WithEvents tmrAB As System.Windows.Forms.Timer
    Friend WithEvents tmrExplicit As System.Windows.Forms.Timer
    Friend WithEvents lblExplicitModeDesc As System.Windows.Forms.Label
    Friend WithEvents cboExplicitMinutes As System.Windows.Forms.ComboBox
    Friend WithEvents lblExplicitMinutes As System.Windows.Forms.Label
    Friend WithEvents lstExplicitTemp As System.Windows.Forms.ListBox
    Friend WithEvents lstExplicitDirs As System.Windows.Forms.ListBox
    Friend WithEvents cboExplicitCharacter As System.Windows.Forms.ComboBox
    Friend WithEvents lblExplicitHelp As System.Windows.Forms.Label
    Friend WithEvents chkSaveAsYouChange As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableQuote As System.Windows.Forms.CheckBox
    Friend WithEvents lblSaveNote As System.Windows.Forms.Label
    Friend WithEvents lblTQSD As System.Windows.Forms.Label
    Friend WithEvents lblITIP As System.Windows.Forms.Label
    Friend WithEvents lblITSD As System.Windows.Forms.Label
    Friend WithEvents lblTQIP As System.Windows.Forms.Label
    Friend WithEvents cmdRecoverDetect As System.Windows.Forms.Button
    Friend WithEvents lblRecoverDetect As System.Windows.Forms.Label
    Friend WithEvents TQVault As System.Windows.Forms.TabPage
    Friend WithEvents fraTQVault As System.Windows.Forms.GroupBox
    Friend WithEvents lblTQVIP As System.Windows.Forms.Label
    Friend WithEvents cmdChangeTQV As System.Windows.Forms.Button
    Friend WithEvents lblTQVaultPath As System.Windows.Forms.Label
    Friend WithEvents lblDisplayTQVaultPath As System.Windows.Forms.Label
    Friend WithEvents cmdDetectTQV As System.Windows.Forms.Button
    Friend WithEvents fraTQ As System.Windows.Forms.GroupBox
    Friend WithEvents lblTQReminder As System.Windows.Forms.Label
    Friend WithEvents lblTQCustomMapEx As System.Windows.Forms.Label
    Friend WithEvents txtTQCustomMap As System.Windows.Forms.TextBox
    Friend WithEvents lblTQCustomMap As System.Windows.Forms.Label
    Friend WithEvents lblInstallTQVault As System.Windows.Forms.LinkLabel
    Friend WithEvents fraIT As System.Windows.Forms.GroupBox
    Friend WithEvents lblITReminder As System.Windows.Forms.Label
    Friend WithEvents lblITCustomMapEx As System.Windows.Forms.Label
    Friend WithEvents txtITCustomMap As System.Windows.Forms.TextBox
    Friend WithEvents lblITCustomMap As System.Windows.Forms.Label
    Friend WithEvents chkITUseCustom As System.Windows.Forms.CheckBox
    Friend WithEvents chkTQUseCustom As System.Windows.Forms.CheckBox

End Class
