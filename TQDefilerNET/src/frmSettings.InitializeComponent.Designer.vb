Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.General = New System.Windows.Forms.TabPage()
        Me.lblRecoverDetect = New System.Windows.Forms.Label()
        Me.cmdRecoverDetect = New System.Windows.Forms.Button()
        Me.fraMiscellaneous = New System.Windows.Forms.GroupBox()
        Me.lblSaveNote = New System.Windows.Forms.Label()
        Me.chkDisableQuote = New System.Windows.Forms.CheckBox()
        Me.chkSaveAsYouChange = New System.Windows.Forms.CheckBox()
        Me.chkDisableOutdated = New System.Windows.Forms.CheckBox()
        Me.chkDisableNewsVersion = New System.Windows.Forms.CheckBox()
        Me.chkDisableTQWarnings = New System.Windows.Forms.CheckBox()
        Me.chkShowITOnly = New System.Windows.Forms.CheckBox()
        Me.fraCharacterTags = New System.Windows.Forms.GroupBox()
        Me.cmdCustomDefault = New System.Windows.Forms.Button()
        Me.cmdMainDefault = New System.Windows.Forms.Button()
        Me.txtCustomITTag = New System.Windows.Forms.TextBox()
        Me.lblCustomITTag = New System.Windows.Forms.Label()
        Me.chkITCustom = New System.Windows.Forms.CheckBox()
        Me.txtCustomTag = New System.Windows.Forms.TextBox()
        Me.lblCustomTag = New System.Windows.Forms.Label()
        Me.chkTQCustom = New System.Windows.Forms.CheckBox()
        Me.txtMainITTag = New System.Windows.Forms.TextBox()
        Me.lblMainITTag = New System.Windows.Forms.Label()
        Me.chkITMain = New System.Windows.Forms.CheckBox()
        Me.txtMainTag = New System.Windows.Forms.TextBox()
        Me.lblMainTag = New System.Windows.Forms.Label()
        Me.chkTQMain = New System.Windows.Forms.CheckBox()
        Me.fraGameVersion = New System.Windows.Forms.GroupBox()
        Me.cmdITAutoDetect = New System.Windows.Forms.Button()
        Me.cmdAutoDetect = New System.Windows.Forms.Button()
        Me.cboIT = New System.Windows.Forms.ComboBox()
        Me.cboTQ = New System.Windows.Forms.ComboBox()
        Me.lblIT = New System.Windows.Forms.Label()
        Me.lblTQ = New System.Windows.Forms.Label()
        Me.AutoBackup = New System.Windows.Forms.TabPage()
        Me.lblExplicitModeDesc = New System.Windows.Forms.Label()
        Me.cboExplicitMinutes = New System.Windows.Forms.ComboBox()
        Me.lblExplicitMinutes = New System.Windows.Forms.Label()
        Me.lstExplicitTemp = New System.Windows.Forms.ListBox()
        Me.lstExplicitDirs = New System.Windows.Forms.ListBox()
        Me.cboExplicitCharacter = New System.Windows.Forms.ComboBox()
        Me.lblExplicitHelp = New System.Windows.Forms.Label()
        Me.chkExplicitMode = New System.Windows.Forms.CheckBox()
        Me.cmdCreateBackup = New System.Windows.Forms.Button()
        Me.cmdRestore = New System.Windows.Forms.Button()
        Me.lstBackupFiles2 = New System.Windows.Forms.ListBox()
        Me.lstBackupFiles = New System.Windows.Forms.ListBox()
        Me.lstABCharacterFiles = New System.Windows.Forms.ListBox()
        Me.lstBackups = New System.Windows.Forms.ListBox()
        Me.lblBackups = New System.Windows.Forms.Label()
        Me.lstABCharacters = New System.Windows.Forms.ListBox()
        Me.lblABCharacters = New System.Windows.Forms.Label()
        Me.lblABDescription = New System.Windows.Forms.Label()
        Me.fraNextBackups = New System.Windows.Forms.GroupBox()
        Me.lblCountDownExplicit = New System.Windows.Forms.Label()
        Me.lblCountDownAll = New System.Windows.Forms.Label()
        Me.lblDisplayCountDownExplicit = New System.Windows.Forms.Label()
        Me.lblDisplayCountDownAll = New System.Windows.Forms.Label()
        Me.lblBackup4 = New System.Windows.Forms.Label()
        Me.cboNumberBackups = New System.Windows.Forms.ComboBox()
        Me.lblBackup3 = New System.Windows.Forms.Label()
        Me.lblBackup2 = New System.Windows.Forms.Label()
        Me.cboABMinutes = New System.Windows.Forms.ComboBox()
        Me.lblBackup = New System.Windows.Forms.Label()
        Me.chkAutoBackup = New System.Windows.Forms.CheckBox()
        Me.Directories = New System.Windows.Forms.TabPage()
        Me.fraImmortalThrone = New System.Windows.Forms.GroupBox()
        Me.lblITIP = New System.Windows.Forms.Label()
        Me.lblITSD = New System.Windows.Forms.Label()
        Me.cmdChangeITG = New System.Windows.Forms.Button()
        Me.cmdChangeITSD = New System.Windows.Forms.Button()
        Me.lblITGame = New System.Windows.Forms.Label()
        Me.lblDisplayITGamePath = New System.Windows.Forms.Label()
        Me.lblITSaveData = New System.Windows.Forms.Label()
        Me.lblDisplayITSaveDataPath = New System.Windows.Forms.Label()
        Me.fraTitanQuest = New System.Windows.Forms.GroupBox()
        Me.lblTQIP = New System.Windows.Forms.Label()
        Me.lblTQSD = New System.Windows.Forms.Label()
        Me.cmdChangeG = New System.Windows.Forms.Button()
        Me.cmdChangeSD = New System.Windows.Forms.Button()
        Me.lblGame = New System.Windows.Forms.Label()
        Me.lblDisplayGamePath = New System.Windows.Forms.Label()
        Me.lblSaveData = New System.Windows.Forms.Label()
        Me.lblDisplaySaveDataPath = New System.Windows.Forms.Label()
        Me.TQVault = New System.Windows.Forms.TabPage()
        Me.fraTQVault = New System.Windows.Forms.GroupBox()
        Me.lblInstallTQVault = New System.Windows.Forms.LinkLabel()
        Me.fraIT = New System.Windows.Forms.GroupBox()
        Me.lblITReminder = New System.Windows.Forms.Label()
        Me.lblITCustomMapEx = New System.Windows.Forms.Label()
        Me.txtITCustomMap = New System.Windows.Forms.TextBox()
        Me.lblITCustomMap = New System.Windows.Forms.Label()
        Me.fraTQ = New System.Windows.Forms.GroupBox()
        Me.lblTQReminder = New System.Windows.Forms.Label()
        Me.lblTQCustomMapEx = New System.Windows.Forms.Label()
        Me.txtTQCustomMap = New System.Windows.Forms.TextBox()
        Me.lblTQCustomMap = New System.Windows.Forms.Label()
        Me.cmdDetectTQV = New System.Windows.Forms.Button()
        Me.lblTQVIP = New System.Windows.Forms.Label()
        Me.cmdChangeTQV = New System.Windows.Forms.Button()
        Me.lblTQVaultPath = New System.Windows.Forms.Label()
        Me.lblDisplayTQVaultPath = New System.Windows.Forms.Label()
        Me.lblRestartNote = New System.Windows.Forms.Label()
        Me.fbDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.tmrAB = New System.Windows.Forms.Timer(Me.components)
        Me.tmrExplicit = New System.Windows.Forms.Timer(Me.components)
        Me.chkTQUseCustom = New System.Windows.Forms.CheckBox()
        Me.chkITUseCustom = New System.Windows.Forms.CheckBox()
        Me.tabSettings.SuspendLayout()
        Me.General.SuspendLayout()
        Me.fraMiscellaneous.SuspendLayout()
        Me.fraCharacterTags.SuspendLayout()
        Me.fraGameVersion.SuspendLayout()
        Me.AutoBackup.SuspendLayout()
        Me.fraNextBackups.SuspendLayout()
        Me.Directories.SuspendLayout()
        Me.fraImmortalThrone.SuspendLayout()
        Me.fraTitanQuest.SuspendLayout()
        Me.TQVault.SuspendLayout()
        Me.fraTQVault.SuspendLayout()
        Me.fraIT.SuspendLayout()
        Me.fraTQ.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(534, 323)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(59, 26)
        Me.cmdExit.TabIndex = 0
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.General)
        Me.tabSettings.Controls.Add(Me.AutoBackup)
        Me.tabSettings.Controls.Add(Me.Directories)
        Me.tabSettings.Controls.Add(Me.TQVault)
        Me.tabSettings.Location = New System.Drawing.Point(1, 2)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.SelectedIndex = 0
        Me.tabSettings.Size = New System.Drawing.Size(603, 319)
        Me.tabSettings.TabIndex = 1
        '
        'General
        '
        Me.General.Controls.Add(Me.lblRecoverDetect)
        Me.General.Controls.Add(Me.cmdRecoverDetect)
        Me.General.Controls.Add(Me.fraMiscellaneous)
        Me.General.Controls.Add(Me.fraCharacterTags)
        Me.General.Controls.Add(Me.fraGameVersion)
        Me.General.Location = New System.Drawing.Point(4, 22)
        Me.General.Name = "General"
        Me.General.Padding = New System.Windows.Forms.Padding(3)
        Me.General.Size = New System.Drawing.Size(595, 293)
        Me.General.TabIndex = 0
        Me.General.Text = "General"
        Me.General.UseVisualStyleBackColor = True
        '
        'lblRecoverDetect
        '
        Me.lblRecoverDetect.Location = New System.Drawing.Point(13, 262)
        Me.lblRecoverDetect.Name = "lblRecoverDetect"
        Me.lblRecoverDetect.Size = New System.Drawing.Size(261, 28)
        Me.lblRecoverDetect.TabIndex = 4
        Me.lblRecoverDetect.Text = "Attempt to recover Defiler registry settings or detect game path and version info" & _
    "rmation using the registry."
        '
        'cmdRecoverDetect
        '
        Me.cmdRecoverDetect.Location = New System.Drawing.Point(16, 239)
        Me.cmdRecoverDetect.Name = "cmdRecoverDetect"
        Me.cmdRecoverDetect.Size = New System.Drawing.Size(232, 24)
        Me.cmdRecoverDetect.TabIndex = 3
        Me.cmdRecoverDetect.Text = "Recover Settings/Auto-Detect All"
        Me.cmdRecoverDetect.UseVisualStyleBackColor = True
        '
        'fraMiscellaneous
        '
        Me.fraMiscellaneous.Controls.Add(Me.lblSaveNote)
        Me.fraMiscellaneous.Controls.Add(Me.chkDisableQuote)
        Me.fraMiscellaneous.Controls.Add(Me.chkSaveAsYouChange)
        Me.fraMiscellaneous.Controls.Add(Me.chkDisableOutdated)
        Me.fraMiscellaneous.Controls.Add(Me.chkDisableNewsVersion)
        Me.fraMiscellaneous.Controls.Add(Me.chkDisableTQWarnings)
        Me.fraMiscellaneous.Controls.Add(Me.chkShowITOnly)
        Me.fraMiscellaneous.Location = New System.Drawing.Point(326, 6)
        Me.fraMiscellaneous.Name = "fraMiscellaneous"
        Me.fraMiscellaneous.Size = New System.Drawing.Size(262, 278)
        Me.fraMiscellaneous.TabIndex = 2
        Me.fraMiscellaneous.TabStop = False
        Me.fraMiscellaneous.Text = "Miscellaneous"
        '
        'lblSaveNote
        '
        Me.lblSaveNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSaveNote.Location = New System.Drawing.Point(6, 223)
        Me.lblSaveNote.Name = "lblSaveNote"
        Me.lblSaveNote.Size = New System.Drawing.Size(222, 46)
        Me.lblSaveNote.TabIndex = 29
        Me.lblSaveNote.Text = "(This has been disabled until further notice...I just don't currently have the ti" & _
    "me to implement the whole undo memory system right now.)"
        '
        'chkDisableQuote
        '
        Me.chkDisableQuote.AutoSize = True
        Me.chkDisableQuote.Location = New System.Drawing.Point(6, 126)
        Me.chkDisableQuote.Name = "chkDisableQuote"
        Me.chkDisableQuote.Size = New System.Drawing.Size(180, 17)
        Me.chkDisableQuote.TabIndex = 28
        Me.chkDisableQuote.Text = "Disable quote of the day scroller."
        Me.chkDisableQuote.UseVisualStyleBackColor = True
        '
        'chkSaveAsYouChange
        '
        Me.chkSaveAsYouChange.Checked = True
        Me.chkSaveAsYouChange.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveAsYouChange.Enabled = False
        Me.chkSaveAsYouChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveAsYouChange.Location = New System.Drawing.Point(6, 194)
        Me.chkSaveAsYouChange.Name = "chkSaveAsYouChange"
        Me.chkSaveAsYouChange.Size = New System.Drawing.Size(212, 33)
        Me.chkSaveAsYouChange.TabIndex = 27
        Me.chkSaveAsYouChange.Text = "Save as you make character changes (old Defiler behavior)."
        Me.chkSaveAsYouChange.UseVisualStyleBackColor = True
        '
        'chkDisableOutdated
        '
        Me.chkDisableOutdated.AutoSize = True
        Me.chkDisableOutdated.Location = New System.Drawing.Point(6, 103)
        Me.chkDisableOutdated.Name = "chkDisableOutdated"
        Me.chkDisableOutdated.Size = New System.Drawing.Size(167, 17)
        Me.chkDisableOutdated.TabIndex = 25
        Me.chkDisableOutdated.Text = "Disable 'outdated' notification."
        Me.chkDisableOutdated.UseVisualStyleBackColor = True
        '
        'chkDisableNewsVersion
        '
        Me.chkDisableNewsVersion.AutoSize = True
        Me.chkDisableNewsVersion.Location = New System.Drawing.Point(6, 80)
        Me.chkDisableNewsVersion.Name = "chkDisableNewsVersion"
        Me.chkDisableNewsVersion.Size = New System.Drawing.Size(192, 17)
        Me.chkDisableNewsVersion.TabIndex = 24
        Me.chkDisableNewsVersion.Text = "Disable latest news/version check."
        Me.chkDisableNewsVersion.UseVisualStyleBackColor = True
        '
        'chkDisableTQWarnings
        '
        Me.chkDisableTQWarnings.AutoSize = True
        Me.chkDisableTQWarnings.Location = New System.Drawing.Point(6, 45)
        Me.chkDisableTQWarnings.Name = "chkDisableTQWarnings"
        Me.chkDisableTQWarnings.Size = New System.Drawing.Size(219, 30)
        Me.chkDisableTQWarnings.TabIndex = 23
        Me.chkDisableTQWarnings.Text = "Disable 'Titan Quest is running' warnings." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Not Recommended!)"
        Me.chkDisableTQWarnings.UseVisualStyleBackColor = True
        '
        'chkShowITOnly
        '
        Me.chkShowITOnly.AutoSize = True
        Me.chkShowITOnly.Location = New System.Drawing.Point(6, 22)
        Me.chkShowITOnly.Name = "chkShowITOnly"
        Me.chkShowITOnly.Size = New System.Drawing.Size(212, 17)
        Me.chkShowITOnly.TabIndex = 22
        Me.chkShowITOnly.Text = "Only Show Immortal Throne characters."
        Me.chkShowITOnly.UseVisualStyleBackColor = True
        '
        'fraCharacterTags
        '
        Me.fraCharacterTags.Controls.Add(Me.cmdCustomDefault)
        Me.fraCharacterTags.Controls.Add(Me.cmdMainDefault)
        Me.fraCharacterTags.Controls.Add(Me.txtCustomITTag)
        Me.fraCharacterTags.Controls.Add(Me.lblCustomITTag)
        Me.fraCharacterTags.Controls.Add(Me.chkITCustom)
        Me.fraCharacterTags.Controls.Add(Me.txtCustomTag)
        Me.fraCharacterTags.Controls.Add(Me.lblCustomTag)
        Me.fraCharacterTags.Controls.Add(Me.chkTQCustom)
        Me.fraCharacterTags.Controls.Add(Me.txtMainITTag)
        Me.fraCharacterTags.Controls.Add(Me.lblMainITTag)
        Me.fraCharacterTags.Controls.Add(Me.chkITMain)
        Me.fraCharacterTags.Controls.Add(Me.txtMainTag)
        Me.fraCharacterTags.Controls.Add(Me.lblMainTag)
        Me.fraCharacterTags.Controls.Add(Me.chkTQMain)
        Me.fraCharacterTags.Location = New System.Drawing.Point(7, 97)
        Me.fraCharacterTags.Name = "fraCharacterTags"
        Me.fraCharacterTags.Size = New System.Drawing.Size(313, 126)
        Me.fraCharacterTags.TabIndex = 1
        Me.fraCharacterTags.TabStop = False
        Me.fraCharacterTags.Text = "Character Tags"
        '
        'cmdCustomDefault
        '
        Me.cmdCustomDefault.Location = New System.Drawing.Point(252, 93)
        Me.cmdCustomDefault.Name = "cmdCustomDefault"
        Me.cmdCustomDefault.Size = New System.Drawing.Size(54, 20)
        Me.cmdCustomDefault.TabIndex = 13
        Me.cmdCustomDefault.Text = "Default"
        Me.cmdCustomDefault.UseVisualStyleBackColor = True
        '
        'cmdMainDefault
        '
        Me.cmdMainDefault.Location = New System.Drawing.Point(252, 42)
        Me.cmdMainDefault.Name = "cmdMainDefault"
        Me.cmdMainDefault.Size = New System.Drawing.Size(54, 20)
        Me.cmdMainDefault.TabIndex = 12
        Me.cmdMainDefault.Text = "Default"
        Me.cmdMainDefault.UseVisualStyleBackColor = True
        '
        'txtCustomITTag
        '
        Me.txtCustomITTag.Location = New System.Drawing.Point(159, 93)
        Me.txtCustomITTag.Name = "txtCustomITTag"
        Me.txtCustomITTag.Size = New System.Drawing.Size(85, 20)
        Me.txtCustomITTag.TabIndex = 11
        '
        'lblCustomITTag
        '
        Me.lblCustomITTag.AutoSize = True
        Me.lblCustomITTag.Location = New System.Drawing.Point(135, 77)
        Me.lblCustomITTag.Name = "lblCustomITTag"
        Me.lblCustomITTag.Size = New System.Drawing.Size(80, 13)
        Me.lblCustomITTag.TabIndex = 10
        Me.lblCustomITTag.Text = "Custom IT Tag:"
        '
        'chkITCustom
        '
        Me.chkITCustom.AutoSize = True
        Me.chkITCustom.Checked = True
        Me.chkITCustom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkITCustom.Location = New System.Drawing.Point(138, 93)
        Me.chkITCustom.Name = "chkITCustom"
        Me.chkITCustom.Size = New System.Drawing.Size(15, 14)
        Me.chkITCustom.TabIndex = 9
        Me.chkITCustom.UseVisualStyleBackColor = True
        '
        'txtCustomTag
        '
        Me.txtCustomTag.Location = New System.Drawing.Point(30, 93)
        Me.txtCustomTag.Name = "txtCustomTag"
        Me.txtCustomTag.Size = New System.Drawing.Size(85, 20)
        Me.txtCustomTag.TabIndex = 8
        '
        'lblCustomTag
        '
        Me.lblCustomTag.AutoSize = True
        Me.lblCustomTag.Location = New System.Drawing.Point(6, 77)
        Me.lblCustomTag.Name = "lblCustomTag"
        Me.lblCustomTag.Size = New System.Drawing.Size(67, 13)
        Me.lblCustomTag.TabIndex = 7
        Me.lblCustomTag.Text = "Custom Tag:"
        '
        'chkTQCustom
        '
        Me.chkTQCustom.AutoSize = True
        Me.chkTQCustom.Checked = True
        Me.chkTQCustom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTQCustom.Location = New System.Drawing.Point(9, 93)
        Me.chkTQCustom.Name = "chkTQCustom"
        Me.chkTQCustom.Size = New System.Drawing.Size(15, 14)
        Me.chkTQCustom.TabIndex = 6
        Me.chkTQCustom.UseVisualStyleBackColor = True
        '
        'txtMainITTag
        '
        Me.txtMainITTag.Location = New System.Drawing.Point(159, 43)
        Me.txtMainITTag.Name = "txtMainITTag"
        Me.txtMainITTag.Size = New System.Drawing.Size(85, 20)
        Me.txtMainITTag.TabIndex = 5
        '
        'lblMainITTag
        '
        Me.lblMainITTag.AutoSize = True
        Me.lblMainITTag.Location = New System.Drawing.Point(135, 27)
        Me.lblMainITTag.Name = "lblMainITTag"
        Me.lblMainITTag.Size = New System.Drawing.Size(68, 13)
        Me.lblMainITTag.TabIndex = 4
        Me.lblMainITTag.Text = "Main IT Tag:"
        '
        'chkITMain
        '
        Me.chkITMain.AutoSize = True
        Me.chkITMain.Checked = True
        Me.chkITMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkITMain.Location = New System.Drawing.Point(138, 43)
        Me.chkITMain.Name = "chkITMain"
        Me.chkITMain.Size = New System.Drawing.Size(15, 14)
        Me.chkITMain.TabIndex = 3
        Me.chkITMain.UseVisualStyleBackColor = True
        '
        'txtMainTag
        '
        Me.txtMainTag.Location = New System.Drawing.Point(30, 43)
        Me.txtMainTag.Name = "txtMainTag"
        Me.txtMainTag.Size = New System.Drawing.Size(85, 20)
        Me.txtMainTag.TabIndex = 2
        '
        'lblMainTag
        '
        Me.lblMainTag.AutoSize = True
        Me.lblMainTag.Location = New System.Drawing.Point(6, 27)
        Me.lblMainTag.Name = "lblMainTag"
        Me.lblMainTag.Size = New System.Drawing.Size(55, 13)
        Me.lblMainTag.TabIndex = 1
        Me.lblMainTag.Text = "Main Tag:"
        '
        'chkTQMain
        '
        Me.chkTQMain.AutoSize = True
        Me.chkTQMain.Checked = True
        Me.chkTQMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTQMain.Location = New System.Drawing.Point(9, 43)
        Me.chkTQMain.Name = "chkTQMain"
        Me.chkTQMain.Size = New System.Drawing.Size(15, 14)
        Me.chkTQMain.TabIndex = 0
        Me.chkTQMain.UseVisualStyleBackColor = True
        '
        'fraGameVersion
        '
        Me.fraGameVersion.Controls.Add(Me.cmdITAutoDetect)
        Me.fraGameVersion.Controls.Add(Me.cmdAutoDetect)
        Me.fraGameVersion.Controls.Add(Me.cboIT)
        Me.fraGameVersion.Controls.Add(Me.cboTQ)
        Me.fraGameVersion.Controls.Add(Me.lblIT)
        Me.fraGameVersion.Controls.Add(Me.lblTQ)
        Me.fraGameVersion.Location = New System.Drawing.Point(7, 6)
        Me.fraGameVersion.Name = "fraGameVersion"
        Me.fraGameVersion.Size = New System.Drawing.Size(313, 85)
        Me.fraGameVersion.TabIndex = 0
        Me.fraGameVersion.TabStop = False
        Me.fraGameVersion.Text = "Game Version"
        '
        'cmdITAutoDetect
        '
        Me.cmdITAutoDetect.Location = New System.Drawing.Point(110, 47)
        Me.cmdITAutoDetect.Name = "cmdITAutoDetect"
        Me.cmdITAutoDetect.Size = New System.Drawing.Size(80, 19)
        Me.cmdITAutoDetect.TabIndex = 5
        Me.cmdITAutoDetect.Text = "Auto-Detect"
        Me.cmdITAutoDetect.UseVisualStyleBackColor = True
        '
        'cmdAutoDetect
        '
        Me.cmdAutoDetect.Location = New System.Drawing.Point(110, 22)
        Me.cmdAutoDetect.Name = "cmdAutoDetect"
        Me.cmdAutoDetect.Size = New System.Drawing.Size(80, 19)
        Me.cmdAutoDetect.TabIndex = 4
        Me.cmdAutoDetect.Text = "Auto-Detect"
        Me.cmdAutoDetect.UseVisualStyleBackColor = True
        '
        'cboIT
        '
        Me.cboIT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIT.FormattingEnabled = True
        Me.cboIT.Items.AddRange(New Object() {"N/A", "1.10"})
        Me.cboIT.Location = New System.Drawing.Point(37, 47)
        Me.cboIT.Name = "cboIT"
        Me.cboIT.Size = New System.Drawing.Size(55, 21)
        Me.cboIT.TabIndex = 3
        '
        'cboTQ
        '
        Me.cboTQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTQ.FormattingEnabled = True
        Me.cboTQ.Items.AddRange(New Object() {"N/A", "1.01", "1.08", "1.11", "1.15", "1.20", "1.30"})
        Me.cboTQ.Location = New System.Drawing.Point(37, 22)
        Me.cboTQ.Name = "cboTQ"
        Me.cboTQ.Size = New System.Drawing.Size(55, 21)
        Me.cboTQ.TabIndex = 2
        '
        'lblIT
        '
        Me.lblIT.AutoSize = True
        Me.lblIT.Location = New System.Drawing.Point(11, 50)
        Me.lblIT.Name = "lblIT"
        Me.lblIT.Size = New System.Drawing.Size(20, 13)
        Me.lblIT.TabIndex = 1
        Me.lblIT.Text = "IT:"
        '
        'lblTQ
        '
        Me.lblTQ.AutoSize = True
        Me.lblTQ.Location = New System.Drawing.Point(6, 25)
        Me.lblTQ.Name = "lblTQ"
        Me.lblTQ.Size = New System.Drawing.Size(25, 13)
        Me.lblTQ.TabIndex = 0
        Me.lblTQ.Text = "TQ:"
        '
        'AutoBackup
        '
        Me.AutoBackup.Controls.Add(Me.lblExplicitModeDesc)
        Me.AutoBackup.Controls.Add(Me.cboExplicitMinutes)
        Me.AutoBackup.Controls.Add(Me.lblExplicitMinutes)
        Me.AutoBackup.Controls.Add(Me.lstExplicitTemp)
        Me.AutoBackup.Controls.Add(Me.lstExplicitDirs)
        Me.AutoBackup.Controls.Add(Me.cboExplicitCharacter)
        Me.AutoBackup.Controls.Add(Me.lblExplicitHelp)
        Me.AutoBackup.Controls.Add(Me.chkExplicitMode)
        Me.AutoBackup.Controls.Add(Me.cmdCreateBackup)
        Me.AutoBackup.Controls.Add(Me.cmdRestore)
        Me.AutoBackup.Controls.Add(Me.lstBackupFiles2)
        Me.AutoBackup.Controls.Add(Me.lstBackupFiles)
        Me.AutoBackup.Controls.Add(Me.lstABCharacterFiles)
        Me.AutoBackup.Controls.Add(Me.lstBackups)
        Me.AutoBackup.Controls.Add(Me.lblBackups)
        Me.AutoBackup.Controls.Add(Me.lstABCharacters)
        Me.AutoBackup.Controls.Add(Me.lblABCharacters)
        Me.AutoBackup.Controls.Add(Me.lblABDescription)
        Me.AutoBackup.Controls.Add(Me.fraNextBackups)
        Me.AutoBackup.Controls.Add(Me.lblBackup4)
        Me.AutoBackup.Controls.Add(Me.cboNumberBackups)
        Me.AutoBackup.Controls.Add(Me.lblBackup3)
        Me.AutoBackup.Controls.Add(Me.lblBackup2)
        Me.AutoBackup.Controls.Add(Me.cboABMinutes)
        Me.AutoBackup.Controls.Add(Me.lblBackup)
        Me.AutoBackup.Controls.Add(Me.chkAutoBackup)
        Me.AutoBackup.Location = New System.Drawing.Point(4, 22)
        Me.AutoBackup.Name = "AutoBackup"
        Me.AutoBackup.Padding = New System.Windows.Forms.Padding(3)
        Me.AutoBackup.Size = New System.Drawing.Size(595, 293)
        Me.AutoBackup.TabIndex = 1
        Me.AutoBackup.Text = "Auto-Backup"
        Me.AutoBackup.UseVisualStyleBackColor = True
        '
        'lblExplicitModeDesc
        '
        Me.lblExplicitModeDesc.Location = New System.Drawing.Point(328, 190)
        Me.lblExplicitModeDesc.Name = "lblExplicitModeDesc"
        Me.lblExplicitModeDesc.Size = New System.Drawing.Size(258, 53)
        Me.lblExplicitModeDesc.TabIndex = 25
        Me.lblExplicitModeDesc.Text = "(Turning this on will allow you to select one character to backup in its entirety" & _
    ", meaning quests/map data and everything else is included.  This works with 2 ba" & _
    "ckups total every X minutes.)"
        '
        'cboExplicitMinutes
        '
        Me.cboExplicitMinutes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExplicitMinutes.FormattingEnabled = True
        Me.cboExplicitMinutes.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55", "60"})
        Me.cboExplicitMinutes.Location = New System.Drawing.Point(381, 166)
        Me.cboExplicitMinutes.MaxDropDownItems = 15
        Me.cboExplicitMinutes.Name = "cboExplicitMinutes"
        Me.cboExplicitMinutes.Size = New System.Drawing.Size(53, 21)
        Me.cboExplicitMinutes.TabIndex = 24
        '
        'lblExplicitMinutes
        '
        Me.lblExplicitMinutes.AutoSize = True
        Me.lblExplicitMinutes.Location = New System.Drawing.Point(328, 169)
        Me.lblExplicitMinutes.Name = "lblExplicitMinutes"
        Me.lblExplicitMinutes.Size = New System.Drawing.Size(47, 13)
        Me.lblExplicitMinutes.TabIndex = 23
        Me.lblExplicitMinutes.Text = "Minutes:"
        '
        'lstExplicitTemp
        '
        Me.lstExplicitTemp.FormattingEnabled = True
        Me.lstExplicitTemp.Location = New System.Drawing.Point(439, 122)
        Me.lstExplicitTemp.Name = "lstExplicitTemp"
        Me.lstExplicitTemp.Size = New System.Drawing.Size(99, 17)
        Me.lstExplicitTemp.TabIndex = 22
        Me.lstExplicitTemp.Visible = False
        '
        'lstExplicitDirs
        '
        Me.lstExplicitDirs.FormattingEnabled = True
        Me.lstExplicitDirs.Location = New System.Drawing.Point(439, 133)
        Me.lstExplicitDirs.Name = "lstExplicitDirs"
        Me.lstExplicitDirs.Size = New System.Drawing.Size(99, 17)
        Me.lstExplicitDirs.TabIndex = 21
        Me.lstExplicitDirs.Visible = False
        '
        'cboExplicitCharacter
        '
        Me.cboExplicitCharacter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExplicitCharacter.FormattingEnabled = True
        Me.cboExplicitCharacter.Location = New System.Drawing.Point(440, 148)
        Me.cboExplicitCharacter.MaxDropDownItems = 15
        Me.cboExplicitCharacter.Name = "cboExplicitCharacter"
        Me.cboExplicitCharacter.Size = New System.Drawing.Size(99, 21)
        Me.cboExplicitCharacter.TabIndex = 20
        '
        'lblExplicitHelp
        '
        Me.lblExplicitHelp.AutoSize = True
        Me.lblExplicitHelp.Cursor = System.Windows.Forms.Cursors.Help
        Me.lblExplicitHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplicitHelp.ForeColor = System.Drawing.Color.Blue
        Me.lblExplicitHelp.Location = New System.Drawing.Point(417, 150)
        Me.lblExplicitHelp.Name = "lblExplicitHelp"
        Me.lblExplicitHelp.Size = New System.Drawing.Size(14, 13)
        Me.lblExplicitHelp.TabIndex = 19
        Me.lblExplicitHelp.Text = "?"
        '
        'chkExplicitMode
        '
        Me.chkExplicitMode.AutoSize = True
        Me.chkExplicitMode.Location = New System.Drawing.Point(331, 149)
        Me.chkExplicitMode.Name = "chkExplicitMode"
        Me.chkExplicitMode.Size = New System.Drawing.Size(89, 17)
        Me.chkExplicitMode.TabIndex = 18
        Me.chkExplicitMode.Text = "E&xplicit Mode"
        Me.chkExplicitMode.UseVisualStyleBackColor = True
        '
        'cmdCreateBackup
        '
        Me.cmdCreateBackup.Location = New System.Drawing.Point(509, 246)
        Me.cmdCreateBackup.Name = "cmdCreateBackup"
        Me.cmdCreateBackup.Size = New System.Drawing.Size(77, 34)
        Me.cmdCreateBackup.TabIndex = 17
        Me.cmdCreateBackup.Text = "&Create Backup(s)"
        Me.cmdCreateBackup.UseVisualStyleBackColor = True
        '
        'cmdRestore
        '
        Me.cmdRestore.Enabled = False
        Me.cmdRestore.Location = New System.Drawing.Point(248, 250)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(54, 27)
        Me.cmdRestore.TabIndex = 16
        Me.cmdRestore.Text = "&Restore"
        Me.cmdRestore.UseVisualStyleBackColor = True
        '
        'lstBackupFiles2
        '
        Me.lstBackupFiles2.FormattingEnabled = True
        Me.lstBackupFiles2.Location = New System.Drawing.Point(141, 122)
        Me.lstBackupFiles2.Name = "lstBackupFiles2"
        Me.lstBackupFiles2.Size = New System.Drawing.Size(99, 17)
        Me.lstBackupFiles2.Sorted = True
        Me.lstBackupFiles2.TabIndex = 15
        Me.lstBackupFiles2.Visible = False
        '
        'lstBackupFiles
        '
        Me.lstBackupFiles.FormattingEnabled = True
        Me.lstBackupFiles.Location = New System.Drawing.Point(141, 136)
        Me.lstBackupFiles.Name = "lstBackupFiles"
        Me.lstBackupFiles.Size = New System.Drawing.Size(99, 17)
        Me.lstBackupFiles.Sorted = True
        Me.lstBackupFiles.TabIndex = 14
        Me.lstBackupFiles.Visible = False
        '
        'lstABCharacterFiles
        '
        Me.lstABCharacterFiles.FormattingEnabled = True
        Me.lstABCharacterFiles.Location = New System.Drawing.Point(11, 136)
        Me.lstABCharacterFiles.Name = "lstABCharacterFiles"
        Me.lstABCharacterFiles.Size = New System.Drawing.Size(99, 17)
        Me.lstABCharacterFiles.TabIndex = 13
        Me.lstABCharacterFiles.Visible = False
        '
        'lstBackups
        '
        Me.lstBackups.FormattingEnabled = True
        Me.lstBackups.Location = New System.Drawing.Point(141, 169)
        Me.lstBackups.Name = "lstBackups"
        Me.lstBackups.Size = New System.Drawing.Size(101, 108)
        Me.lstBackups.Sorted = True
        Me.lstBackups.TabIndex = 12
        '
        'lblBackups
        '
        Me.lblBackups.AutoSize = True
        Me.lblBackups.Location = New System.Drawing.Point(138, 153)
        Me.lblBackups.Name = "lblBackups"
        Me.lblBackups.Size = New System.Drawing.Size(52, 13)
        Me.lblBackups.TabIndex = 11
        Me.lblBackups.Text = "Backups:"
        '
        'lstABCharacters
        '
        Me.lstABCharacters.FormattingEnabled = True
        Me.lstABCharacters.Location = New System.Drawing.Point(10, 169)
        Me.lstABCharacters.Name = "lstABCharacters"
        Me.lstABCharacters.Size = New System.Drawing.Size(101, 108)
        Me.lstABCharacters.TabIndex = 10
        Me.lstABCharacters.Tag = "-1"
        '
        'lblABCharacters
        '
        Me.lblABCharacters.AutoSize = True
        Me.lblABCharacters.Location = New System.Drawing.Point(7, 153)
        Me.lblABCharacters.Name = "lblABCharacters"
        Me.lblABCharacters.Size = New System.Drawing.Size(61, 13)
        Me.lblABCharacters.TabIndex = 9
        Me.lblABCharacters.Text = "Characters:"
        '
        'lblABDescription
        '
        Me.lblABDescription.Location = New System.Drawing.Point(7, 93)
        Me.lblABDescription.Name = "lblABDescription"
        Me.lblABDescription.Size = New System.Drawing.Size(569, 46)
        Me.lblABDescription.TabIndex = 8
        Me.lblABDescription.Text = resources.GetString("lblABDescription.Text")
        '
        'fraNextBackups
        '
        Me.fraNextBackups.Controls.Add(Me.lblCountDownExplicit)
        Me.fraNextBackups.Controls.Add(Me.lblCountDownAll)
        Me.fraNextBackups.Controls.Add(Me.lblDisplayCountDownExplicit)
        Me.fraNextBackups.Controls.Add(Me.lblDisplayCountDownAll)
        Me.fraNextBackups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNextBackups.Location = New System.Drawing.Point(447, 6)
        Me.fraNextBackups.Name = "fraNextBackups"
        Me.fraNextBackups.Size = New System.Drawing.Size(141, 56)
        Me.fraNextBackups.TabIndex = 7
        Me.fraNextBackups.TabStop = False
        Me.fraNextBackups.Text = "Next Backups"
        '
        'lblCountDownExplicit
        '
        Me.lblCountDownExplicit.AutoSize = True
        Me.lblCountDownExplicit.Location = New System.Drawing.Point(92, 38)
        Me.lblCountDownExplicit.Name = "lblCountDownExplicit"
        Me.lblCountDownExplicit.Size = New System.Drawing.Size(37, 13)
        Me.lblCountDownExplicit.TabIndex = 3
        Me.lblCountDownExplicit.Text = "0 min"
        '
        'lblCountDownAll
        '
        Me.lblCountDownAll.AutoSize = True
        Me.lblCountDownAll.Location = New System.Drawing.Point(92, 21)
        Me.lblCountDownAll.Name = "lblCountDownAll"
        Me.lblCountDownAll.Size = New System.Drawing.Size(37, 13)
        Me.lblCountDownAll.TabIndex = 2
        Me.lblCountDownAll.Text = "0 min"
        '
        'lblDisplayCountDownExplicit
        '
        Me.lblDisplayCountDownExplicit.AutoSize = True
        Me.lblDisplayCountDownExplicit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayCountDownExplicit.Location = New System.Drawing.Point(40, 38)
        Me.lblDisplayCountDownExplicit.Name = "lblDisplayCountDownExplicit"
        Me.lblDisplayCountDownExplicit.Size = New System.Drawing.Size(52, 13)
        Me.lblDisplayCountDownExplicit.TabIndex = 1
        Me.lblDisplayCountDownExplicit.Text = "Explicit:"
        '
        'lblDisplayCountDownAll
        '
        Me.lblDisplayCountDownAll.AutoSize = True
        Me.lblDisplayCountDownAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayCountDownAll.Location = New System.Drawing.Point(8, 21)
        Me.lblDisplayCountDownAll.Name = "lblDisplayCountDownAll"
        Me.lblDisplayCountDownAll.Size = New System.Drawing.Size(84, 13)
        Me.lblDisplayCountDownAll.TabIndex = 0
        Me.lblDisplayCountDownAll.Text = "Auto-Backup:"
        '
        'lblBackup4
        '
        Me.lblBackup4.AutoSize = True
        Me.lblBackup4.Location = New System.Drawing.Point(138, 72)
        Me.lblBackup4.Name = "lblBackup4"
        Me.lblBackup4.Size = New System.Drawing.Size(117, 13)
        Me.lblBackup4.TabIndex = 6
        Me.lblBackup4.Text = "backups per character."
        '
        'cboNumberBackups
        '
        Me.cboNumberBackups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumberBackups.FormattingEnabled = True
        Me.cboNumberBackups.Items.AddRange(New Object() {"5", "10", "15"})
        Me.cboNumberBackups.Location = New System.Drawing.Point(86, 69)
        Me.cboNumberBackups.Name = "cboNumberBackups"
        Me.cboNumberBackups.Size = New System.Drawing.Size(46, 21)
        Me.cboNumberBackups.TabIndex = 5
        '
        'lblBackup3
        '
        Me.lblBackup3.AutoSize = True
        Me.lblBackup3.Location = New System.Drawing.Point(37, 72)
        Me.lblBackup3.Name = "lblBackup3"
        Me.lblBackup3.Size = New System.Drawing.Size(43, 13)
        Me.lblBackup3.TabIndex = 4
        Me.lblBackup3.Text = "Limit to "
        '
        'lblBackup2
        '
        Me.lblBackup2.AutoSize = True
        Me.lblBackup2.Location = New System.Drawing.Point(138, 44)
        Me.lblBackup2.Name = "lblBackup2"
        Me.lblBackup2.Size = New System.Drawing.Size(90, 13)
        Me.lblBackup2.TabIndex = 3
        Me.lblBackup2.Text = "minutes (approx.)."
        '
        'cboABMinutes
        '
        Me.cboABMinutes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboABMinutes.FormattingEnabled = True
        Me.cboABMinutes.Items.AddRange(New Object() {"1", "5", "10", "15", "20", "25", "30"})
        Me.cboABMinutes.Location = New System.Drawing.Point(86, 41)
        Me.cboABMinutes.Name = "cboABMinutes"
        Me.cboABMinutes.Size = New System.Drawing.Size(46, 21)
        Me.cboABMinutes.TabIndex = 2
        '
        'lblBackup
        '
        Me.lblBackup.AutoSize = True
        Me.lblBackup.Location = New System.Drawing.Point(7, 44)
        Me.lblBackup.Name = "lblBackup"
        Me.lblBackup.Size = New System.Drawing.Size(73, 13)
        Me.lblBackup.TabIndex = 1
        Me.lblBackup.Text = "Backup every"
        '
        'chkAutoBackup
        '
        Me.chkAutoBackup.AutoSize = True
        Me.chkAutoBackup.Location = New System.Drawing.Point(6, 13)
        Me.chkAutoBackup.Name = "chkAutoBackup"
        Me.chkAutoBackup.Size = New System.Drawing.Size(169, 17)
        Me.chkAutoBackup.TabIndex = 0
        Me.chkAutoBackup.Text = "Turn &On Auto-Backup Feature"
        Me.chkAutoBackup.UseVisualStyleBackColor = True
        '
        'Directories
        '
        Me.Directories.Controls.Add(Me.fraImmortalThrone)
        Me.Directories.Controls.Add(Me.fraTitanQuest)
        Me.Directories.Location = New System.Drawing.Point(4, 22)
        Me.Directories.Name = "Directories"
        Me.Directories.Padding = New System.Windows.Forms.Padding(3)
        Me.Directories.Size = New System.Drawing.Size(595, 293)
        Me.Directories.TabIndex = 2
        Me.Directories.Text = "Directories"
        Me.Directories.UseVisualStyleBackColor = True
        '
        'fraImmortalThrone
        '
        Me.fraImmortalThrone.Controls.Add(Me.lblITIP)
        Me.fraImmortalThrone.Controls.Add(Me.lblITSD)
        Me.fraImmortalThrone.Controls.Add(Me.cmdChangeITG)
        Me.fraImmortalThrone.Controls.Add(Me.cmdChangeITSD)
        Me.fraImmortalThrone.Controls.Add(Me.lblITGame)
        Me.fraImmortalThrone.Controls.Add(Me.lblDisplayITGamePath)
        Me.fraImmortalThrone.Controls.Add(Me.lblITSaveData)
        Me.fraImmortalThrone.Controls.Add(Me.lblDisplayITSaveDataPath)
        Me.fraImmortalThrone.Location = New System.Drawing.Point(7, 148)
        Me.fraImmortalThrone.Name = "fraImmortalThrone"
        Me.fraImmortalThrone.Size = New System.Drawing.Size(581, 136)
        Me.fraImmortalThrone.TabIndex = 1
        Me.fraImmortalThrone.TabStop = False
        Me.fraImmortalThrone.Text = "Immortal Throne"
        '
        'lblITIP
        '
        Me.lblITIP.AutoSize = True
        Me.lblITIP.Location = New System.Drawing.Point(23, 112)
        Me.lblITIP.Name = "lblITIP"
        Me.lblITIP.Size = New System.Drawing.Size(270, 13)
        Me.lblITIP.TabIndex = 13
        Me.lblITIP.Text = "Ex: C:\Program Files\THQ\Titan Quest Immortal Throne"
        '
        'lblITSD
        '
        Me.lblITSD.AutoSize = True
        Me.lblITSD.Location = New System.Drawing.Point(23, 49)
        Me.lblITSD.Name = "lblITSD"
        Me.lblITSD.Size = New System.Drawing.Size(436, 13)
        Me.lblITSD.TabIndex = 12
        Me.lblITSD.Text = "Ex: C:\Users\[username]\Documents\My Games\Titan Quest - Immortal Throne\SaveData"
        '
        'cmdChangeITG
        '
        Me.cmdChangeITG.Location = New System.Drawing.Point(485, 88)
        Me.cmdChangeITG.Name = "cmdChangeITG"
        Me.cmdChangeITG.Size = New System.Drawing.Size(67, 24)
        Me.cmdChangeITG.TabIndex = 11
        Me.cmdChangeITG.Text = "Change..."
        Me.cmdChangeITG.UseVisualStyleBackColor = True
        '
        'cmdChangeITSD
        '
        Me.cmdChangeITSD.Location = New System.Drawing.Point(485, 25)
        Me.cmdChangeITSD.Name = "cmdChangeITSD"
        Me.cmdChangeITSD.Size = New System.Drawing.Size(67, 24)
        Me.cmdChangeITSD.TabIndex = 10
        Me.cmdChangeITSD.Text = "Change..."
        Me.cmdChangeITSD.UseVisualStyleBackColor = True
        '
        'lblITGame
        '
        Me.lblITGame.AutoEllipsis = True
        Me.lblITGame.BackColor = System.Drawing.SystemColors.Window
        Me.lblITGame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblITGame.Location = New System.Drawing.Point(6, 93)
        Me.lblITGame.Name = "lblITGame"
        Me.lblITGame.Size = New System.Drawing.Size(464, 19)
        Me.lblITGame.TabIndex = 9
        '
        'lblDisplayITGamePath
        '
        Me.lblDisplayITGamePath.AutoSize = True
        Me.lblDisplayITGamePath.Location = New System.Drawing.Point(6, 80)
        Me.lblDisplayITGamePath.Name = "lblDisplayITGamePath"
        Me.lblDisplayITGamePath.Size = New System.Drawing.Size(76, 13)
        Me.lblDisplayITGamePath.TabIndex = 8
        Me.lblDisplayITGamePath.Text = "IT Game Path:"
        '
        'lblITSaveData
        '
        Me.lblITSaveData.AutoEllipsis = True
        Me.lblITSaveData.BackColor = System.Drawing.SystemColors.Window
        Me.lblITSaveData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblITSaveData.Location = New System.Drawing.Point(6, 30)
        Me.lblITSaveData.Name = "lblITSaveData"
        Me.lblITSaveData.Size = New System.Drawing.Size(464, 19)
        Me.lblITSaveData.TabIndex = 7
        '
        'lblDisplayITSaveDataPath
        '
        Me.lblDisplayITSaveDataPath.AutoSize = True
        Me.lblDisplayITSaveDataPath.Location = New System.Drawing.Point(6, 17)
        Me.lblDisplayITSaveDataPath.Name = "lblDisplayITSaveDataPath"
        Me.lblDisplayITSaveDataPath.Size = New System.Drawing.Size(151, 13)
        Me.lblDisplayITSaveDataPath.TabIndex = 6
        Me.lblDisplayITSaveDataPath.Text = "IT SaveData (Character) Path:"
        '
        'fraTitanQuest
        '
        Me.fraTitanQuest.Controls.Add(Me.lblTQIP)
        Me.fraTitanQuest.Controls.Add(Me.lblTQSD)
        Me.fraTitanQuest.Controls.Add(Me.cmdChangeG)
        Me.fraTitanQuest.Controls.Add(Me.cmdChangeSD)
        Me.fraTitanQuest.Controls.Add(Me.lblGame)
        Me.fraTitanQuest.Controls.Add(Me.lblDisplayGamePath)
        Me.fraTitanQuest.Controls.Add(Me.lblSaveData)
        Me.fraTitanQuest.Controls.Add(Me.lblDisplaySaveDataPath)
        Me.fraTitanQuest.Location = New System.Drawing.Point(7, 6)
        Me.fraTitanQuest.Name = "fraTitanQuest"
        Me.fraTitanQuest.Size = New System.Drawing.Size(581, 136)
        Me.fraTitanQuest.TabIndex = 0
        Me.fraTitanQuest.TabStop = False
        Me.fraTitanQuest.Text = "Titan Quest"
        '
        'lblTQIP
        '
        Me.lblTQIP.AutoSize = True
        Me.lblTQIP.Location = New System.Drawing.Point(23, 110)
        Me.lblTQIP.Name = "lblTQIP"
        Me.lblTQIP.Size = New System.Drawing.Size(191, 13)
        Me.lblTQIP.TabIndex = 7
        Me.lblTQIP.Text = "Ex: C:\Program Files\THQ\Titan Quest"
        '
        'lblTQSD
        '
        Me.lblTQSD.AutoSize = True
        Me.lblTQSD.Location = New System.Drawing.Point(23, 49)
        Me.lblTQSD.Name = "lblTQSD"
        Me.lblTQSD.Size = New System.Drawing.Size(351, 13)
        Me.lblTQSD.TabIndex = 6
        Me.lblTQSD.Text = "Ex: C:\Users\[username]\Documents\My Games\Titan Quest\SaveData"
        '
        'cmdChangeG
        '
        Me.cmdChangeG.Location = New System.Drawing.Point(485, 86)
        Me.cmdChangeG.Name = "cmdChangeG"
        Me.cmdChangeG.Size = New System.Drawing.Size(67, 24)
        Me.cmdChangeG.TabIndex = 5
        Me.cmdChangeG.Text = "Change..."
        Me.cmdChangeG.UseVisualStyleBackColor = True
        '
        'cmdChangeSD
        '
        Me.cmdChangeSD.Location = New System.Drawing.Point(485, 25)
        Me.cmdChangeSD.Name = "cmdChangeSD"
        Me.cmdChangeSD.Size = New System.Drawing.Size(67, 24)
        Me.cmdChangeSD.TabIndex = 4
        Me.cmdChangeSD.Text = "Change..."
        Me.cmdChangeSD.UseVisualStyleBackColor = True
        '
        'lblGame
        '
        Me.lblGame.AutoEllipsis = True
        Me.lblGame.BackColor = System.Drawing.SystemColors.Window
        Me.lblGame.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGame.Location = New System.Drawing.Point(6, 91)
        Me.lblGame.Name = "lblGame"
        Me.lblGame.Size = New System.Drawing.Size(464, 19)
        Me.lblGame.TabIndex = 3
        '
        'lblDisplayGamePath
        '
        Me.lblDisplayGamePath.AutoSize = True
        Me.lblDisplayGamePath.Location = New System.Drawing.Point(6, 78)
        Me.lblDisplayGamePath.Name = "lblDisplayGamePath"
        Me.lblDisplayGamePath.Size = New System.Drawing.Size(63, 13)
        Me.lblDisplayGamePath.TabIndex = 2
        Me.lblDisplayGamePath.Text = "Game Path:"
        '
        'lblSaveData
        '
        Me.lblSaveData.AutoEllipsis = True
        Me.lblSaveData.BackColor = System.Drawing.SystemColors.Window
        Me.lblSaveData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSaveData.Location = New System.Drawing.Point(6, 30)
        Me.lblSaveData.Name = "lblSaveData"
        Me.lblSaveData.Size = New System.Drawing.Size(464, 19)
        Me.lblSaveData.TabIndex = 1
        '
        'lblDisplaySaveDataPath
        '
        Me.lblDisplaySaveDataPath.AutoSize = True
        Me.lblDisplaySaveDataPath.Location = New System.Drawing.Point(6, 17)
        Me.lblDisplaySaveDataPath.Name = "lblDisplaySaveDataPath"
        Me.lblDisplaySaveDataPath.Size = New System.Drawing.Size(138, 13)
        Me.lblDisplaySaveDataPath.TabIndex = 0
        Me.lblDisplaySaveDataPath.Text = "SaveData (Character) Path:"
        '
        'TQVault
        '
        Me.TQVault.Controls.Add(Me.fraTQVault)
        Me.TQVault.Location = New System.Drawing.Point(4, 22)
        Me.TQVault.Name = "TQVault"
        Me.TQVault.Size = New System.Drawing.Size(595, 293)
        Me.TQVault.TabIndex = 3
        Me.TQVault.Text = "TQ Vault Settings"
        Me.TQVault.UseVisualStyleBackColor = True
        '
        'fraTQVault
        '
        Me.fraTQVault.Controls.Add(Me.lblInstallTQVault)
        Me.fraTQVault.Controls.Add(Me.fraIT)
        Me.fraTQVault.Controls.Add(Me.fraTQ)
        Me.fraTQVault.Controls.Add(Me.cmdDetectTQV)
        Me.fraTQVault.Controls.Add(Me.lblTQVIP)
        Me.fraTQVault.Controls.Add(Me.cmdChangeTQV)
        Me.fraTQVault.Controls.Add(Me.lblTQVaultPath)
        Me.fraTQVault.Controls.Add(Me.lblDisplayTQVaultPath)
        Me.fraTQVault.Location = New System.Drawing.Point(7, 6)
        Me.fraTQVault.Name = "fraTQVault"
        Me.fraTQVault.Size = New System.Drawing.Size(581, 284)
        Me.fraTQVault.TabIndex = 1
        Me.fraTQVault.TabStop = False
        '
        'lblInstallTQVault
        '
        Me.lblInstallTQVault.AutoSize = True
        Me.lblInstallTQVault.Location = New System.Drawing.Point(90, 261)
        Me.lblInstallTQVault.Name = "lblInstallTQVault"
        Me.lblInstallTQVault.Size = New System.Drawing.Size(410, 13)
        Me.lblInstallTQVault.TabIndex = 32
        Me.lblInstallTQVault.TabStop = True
        Me.lblInstallTQVault.Text = "For instructions on setting up TQ Vault and to download the latest version...clic" & _
    "k here!"
        '
        'fraIT
        '
        Me.fraIT.Controls.Add(Me.chkITUseCustom)
        Me.fraIT.Controls.Add(Me.lblITReminder)
        Me.fraIT.Controls.Add(Me.lblITCustomMapEx)
        Me.fraIT.Controls.Add(Me.txtITCustomMap)
        Me.fraIT.Controls.Add(Me.lblITCustomMap)
        Me.fraIT.Location = New System.Drawing.Point(6, 170)
        Me.fraIT.Name = "fraIT"
        Me.fraIT.Size = New System.Drawing.Size(569, 85)
        Me.fraIT.TabIndex = 31
        Me.fraIT.TabStop = False
        Me.fraIT.Text = "Immortal Throne"
        '
        'lblITReminder
        '
        Me.lblITReminder.AutoSize = True
        Me.lblITReminder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblITReminder.Location = New System.Drawing.Point(159, 44)
        Me.lblITReminder.Name = "lblITReminder"
        Me.lblITReminder.Size = New System.Drawing.Size(19, 13)
        Me.lblITReminder.TabIndex = 17
        Me.lblITReminder.Text = "IT"
        '
        'lblITCustomMapEx
        '
        Me.lblITCustomMapEx.AutoSize = True
        Me.lblITCustomMapEx.Location = New System.Drawing.Point(23, 64)
        Me.lblITCustomMapEx.Name = "lblITCustomMapEx"
        Me.lblITCustomMapEx.Size = New System.Drawing.Size(46, 13)
        Me.lblITCustomMapEx.TabIndex = 16
        Me.lblITCustomMapEx.Text = "Ex: Lilith"
        '
        'txtITCustomMap
        '
        Me.txtITCustomMap.Location = New System.Drawing.Point(6, 41)
        Me.txtITCustomMap.Name = "txtITCustomMap"
        Me.txtITCustomMap.Size = New System.Drawing.Size(147, 20)
        Me.txtITCustomMap.TabIndex = 15
        '
        'lblITCustomMap
        '
        Me.lblITCustomMap.AutoSize = True
        Me.lblITCustomMap.Location = New System.Drawing.Point(6, 25)
        Me.lblITCustomMap.Name = "lblITCustomMap"
        Me.lblITCustomMap.Size = New System.Drawing.Size(438, 13)
        Me.lblITCustomMap.TabIndex = 14
        Me.lblITCustomMap.Text = "When TQ Vault is run with a custom quest Immortal Throne character, use this cust" & _
    "om map:"
        '
        'fraTQ
        '
        Me.fraTQ.Controls.Add(Me.chkTQUseCustom)
        Me.fraTQ.Controls.Add(Me.lblTQReminder)
        Me.fraTQ.Controls.Add(Me.lblTQCustomMapEx)
        Me.fraTQ.Controls.Add(Me.txtTQCustomMap)
        Me.fraTQ.Controls.Add(Me.lblTQCustomMap)
        Me.fraTQ.Location = New System.Drawing.Point(6, 79)
        Me.fraTQ.Name = "fraTQ"
        Me.fraTQ.Size = New System.Drawing.Size(569, 85)
        Me.fraTQ.TabIndex = 30
        Me.fraTQ.TabStop = False
        Me.fraTQ.Text = "Titan Quest"
        '
        'lblTQReminder
        '
        Me.lblTQReminder.AutoSize = True
        Me.lblTQReminder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTQReminder.Location = New System.Drawing.Point(159, 44)
        Me.lblTQReminder.Name = "lblTQReminder"
        Me.lblTQReminder.Size = New System.Drawing.Size(24, 13)
        Me.lblTQReminder.TabIndex = 21
        Me.lblTQReminder.Text = "TQ"
        '
        'lblTQCustomMapEx
        '
        Me.lblTQCustomMapEx.AutoSize = True
        Me.lblTQCustomMapEx.Location = New System.Drawing.Point(23, 64)
        Me.lblTQCustomMapEx.Name = "lblTQCustomMapEx"
        Me.lblTQCustomMapEx.Size = New System.Drawing.Size(46, 13)
        Me.lblTQCustomMapEx.TabIndex = 20
        Me.lblTQCustomMapEx.Text = "Ex: Lilith"
        '
        'txtTQCustomMap
        '
        Me.txtTQCustomMap.Location = New System.Drawing.Point(6, 41)
        Me.txtTQCustomMap.Name = "txtTQCustomMap"
        Me.txtTQCustomMap.Size = New System.Drawing.Size(147, 20)
        Me.txtTQCustomMap.TabIndex = 19
        '
        'lblTQCustomMap
        '
        Me.lblTQCustomMap.AutoSize = True
        Me.lblTQCustomMap.Location = New System.Drawing.Point(6, 25)
        Me.lblTQCustomMap.Name = "lblTQCustomMap"
        Me.lblTQCustomMap.Size = New System.Drawing.Size(417, 13)
        Me.lblTQCustomMap.TabIndex = 18
        Me.lblTQCustomMap.Text = "When TQ Vault is run with a custom quest Titan Quest character, use this custom m" & _
    "ap:"
        '
        'cmdDetectTQV
        '
        Me.cmdDetectTQV.Location = New System.Drawing.Point(485, 49)
        Me.cmdDetectTQV.Name = "cmdDetectTQV"
        Me.cmdDetectTQV.Size = New System.Drawing.Size(79, 24)
        Me.cmdDetectTQV.TabIndex = 16
        Me.cmdDetectTQV.Text = "Detect Path"
        Me.cmdDetectTQV.UseVisualStyleBackColor = True
        '
        'lblTQVIP
        '
        Me.lblTQVIP.AutoSize = True
        Me.lblTQVIP.Location = New System.Drawing.Point(23, 49)
        Me.lblTQVIP.Name = "lblTQVIP"
        Me.lblTQVIP.Size = New System.Drawing.Size(150, 13)
        Me.lblTQVIP.TabIndex = 6
        Me.lblTQVIP.Text = "Ex: C:\Program Files\TQ Vault"
        '
        'cmdChangeTQV
        '
        Me.cmdChangeTQV.Location = New System.Drawing.Point(485, 25)
        Me.cmdChangeTQV.Name = "cmdChangeTQV"
        Me.cmdChangeTQV.Size = New System.Drawing.Size(79, 24)
        Me.cmdChangeTQV.TabIndex = 4
        Me.cmdChangeTQV.Text = "Change..."
        Me.cmdChangeTQV.UseVisualStyleBackColor = True
        '
        'lblTQVaultPath
        '
        Me.lblTQVaultPath.AutoEllipsis = True
        Me.lblTQVaultPath.BackColor = System.Drawing.SystemColors.Window
        Me.lblTQVaultPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTQVaultPath.Location = New System.Drawing.Point(6, 30)
        Me.lblTQVaultPath.Name = "lblTQVaultPath"
        Me.lblTQVaultPath.Size = New System.Drawing.Size(464, 19)
        Me.lblTQVaultPath.TabIndex = 1
        '
        'lblDisplayTQVaultPath
        '
        Me.lblDisplayTQVaultPath.AutoSize = True
        Me.lblDisplayTQVaultPath.Location = New System.Drawing.Point(6, 17)
        Me.lblDisplayTQVaultPath.Name = "lblDisplayTQVaultPath"
        Me.lblDisplayTQVaultPath.Size = New System.Drawing.Size(119, 13)
        Me.lblDisplayTQVaultPath.TabIndex = 0
        Me.lblDisplayTQVaultPath.Text = "TQ Vault Program Path:"
        '
        'lblRestartNote
        '
        Me.lblRestartNote.AutoSize = True
        Me.lblRestartNote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRestartNote.Location = New System.Drawing.Point(9, 330)
        Me.lblRestartNote.Name = "lblRestartNote"
        Me.lblRestartNote.Size = New System.Drawing.Size(328, 13)
        Me.lblRestartNote.TabIndex = 2
        Me.lblRestartNote.Text = "(Some changes may only take effect after restarting this application.)"
        '
        'fbDialog
        '
        Me.fbDialog.Description = "Please select the required folder below:"
        Me.fbDialog.ShowNewFolderButton = False
        '
        'tmrAB
        '
        Me.tmrAB.Interval = 60000
        '
        'tmrExplicit
        '
        Me.tmrExplicit.Interval = 60000
        '
        'chkTQUseCustom
        '
        Me.chkTQUseCustom.AutoSize = True
        Me.chkTQUseCustom.Location = New System.Drawing.Point(208, 43)
        Me.chkTQUseCustom.Name = "chkTQUseCustom"
        Me.chkTQUseCustom.Size = New System.Drawing.Size(65, 17)
        Me.chkTQUseCustom.TabIndex = 22
        Me.chkTQUseCustom.Text = "Enabled"
        Me.chkTQUseCustom.UseVisualStyleBackColor = True
        '
        'chkITUseCustom
        '
        Me.chkITUseCustom.AutoSize = True
        Me.chkITUseCustom.Location = New System.Drawing.Point(208, 43)
        Me.chkITUseCustom.Name = "chkITUseCustom"
        Me.chkITUseCustom.Size = New System.Drawing.Size(65, 17)
        Me.chkITUseCustom.TabIndex = 23
        Me.chkITUseCustom.Text = "Enabled"
        Me.chkITUseCustom.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 352)
        Me.Controls.Add(Me.lblRestartNote)
        Me.Controls.Add(Me.tabSettings)
        Me.Controls.Add(Me.cmdExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BelsaRia's TQ Defiler.NET Settings"
        Me.tabSettings.ResumeLayout(False)
        Me.General.ResumeLayout(False)
        Me.fraMiscellaneous.ResumeLayout(False)
        Me.fraMiscellaneous.PerformLayout()
        Me.fraCharacterTags.ResumeLayout(False)
        Me.fraCharacterTags.PerformLayout()
        Me.fraGameVersion.ResumeLayout(False)
        Me.fraGameVersion.PerformLayout()
        Me.AutoBackup.ResumeLayout(False)
        Me.AutoBackup.PerformLayout()
        Me.fraNextBackups.ResumeLayout(False)
        Me.fraNextBackups.PerformLayout()
        Me.Directories.ResumeLayout(False)
        Me.fraImmortalThrone.ResumeLayout(False)
        Me.fraImmortalThrone.PerformLayout()
        Me.fraTitanQuest.ResumeLayout(False)
        Me.fraTitanQuest.PerformLayout()
        Me.TQVault.ResumeLayout(False)
        Me.fraTQVault.ResumeLayout(False)
        Me.fraTQVault.PerformLayout()
        Me.fraIT.ResumeLayout(False)
        Me.fraIT.PerformLayout()
        Me.fraTQ.ResumeLayout(False)
        Me.fraTQ.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
        ldr.PrimaryLoader.load_resources(Me)
        ldr.SecondaryLoader.load_resources(Me)

    End Sub
End Class
