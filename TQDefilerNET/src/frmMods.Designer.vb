Partial Class frmMods
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRestoreFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRestoreAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainProfiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainProfilesAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainProfilesAddBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainProfilesRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainProfilesImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainProfilesExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainClearTQMods = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainClearITMods = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectProfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProfile = New System.Windows.Forms.ToolStripComboBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TQ = New System.Windows.Forms.TabPage()
        Me.fraBman = New System.Windows.Forms.GroupBox()
        Me.chkBmanPotionStacking = New System.Windows.Forms.CheckBox()
        Me.lblBmanPotionStacking = New System.Windows.Forms.Label()
        Me.chkBmanRelicsInUniques = New System.Windows.Forms.CheckBox()
        Me.lblBmanRelicsInUniques = New System.Windows.Forms.Label()
        Me.chkBmanRelicsInAll = New System.Windows.Forms.CheckBox()
        Me.lblBmanRelicsInAll = New System.Windows.Forms.Label()
        Me.chkBmanRelicsAreRelative = New System.Windows.Forms.CheckBox()
        Me.lblBmanRelicsAreRelative = New System.Windows.Forms.Label()
        Me.chkBmanRemoveBrokenItems = New System.Windows.Forms.CheckBox()
        Me.lblBmanRemoveBrokenItems = New System.Windows.Forms.Label()
        Me.chkBmanUniqueChanceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblBmanUniqueChanceMultiplier = New System.Windows.Forms.Label()
        Me.chkBmanShowDamage = New System.Windows.Forms.CheckBox()
        Me.lblBmanShowDamage = New System.Windows.Forms.Label()
        Me.chkBmanShowPetDamage = New System.Windows.Forms.CheckBox()
        Me.lblBmanShowPetDamage = New System.Windows.Forms.Label()
        Me.chkBmanFlyingBodies = New System.Windows.Forms.CheckBox()
        Me.lblBmanFlyingBodies = New System.Windows.Forms.Label()
        Me.chkBmanRockinCriticals = New System.Windows.Forms.CheckBox()
        Me.lblBmanRockinCriticals = New System.Windows.Forms.Label()
        Me.fraSoulSeekkor = New System.Windows.Forms.GroupBox()
        Me.chkSSPermanentPatchGame = New System.Windows.Forms.CheckBox()
        Me.lblSSPermanentPatchGame = New System.Windows.Forms.Label()
        Me.chkSSUndoMasteryAnytime = New System.Windows.Forms.CheckBox()
        Me.lblSSUndoMasteryAnytime = New System.Windows.Forms.Label()
        Me.chkSSAllowDecreaseMastery = New System.Windows.Forms.CheckBox()
        Me.lblSSAllowDecreaseMastery = New System.Windows.Forms.Label()
        Me.chkSSIgnoreItemRequirements = New System.Windows.Forms.CheckBox()
        Me.lblSSIgnoreItemRequirements = New System.Windows.Forms.Label()
        Me.chkSSRemoveDeathPenalty = New System.Windows.Forms.CheckBox()
        Me.lblSSRemoveDeathPenalty = New System.Windows.Forms.Label()
        Me.chkSSRemoveSkillCooldown = New System.Windows.Forms.CheckBox()
        Me.lblSSRemoveSkillCooldown = New System.Windows.Forms.Label()
        Me.chkSSUnlimitedHealthPlayerMonsters = New System.Windows.Forms.CheckBox()
        Me.lblSSUnlimitedHealthPlayerMonsters = New System.Windows.Forms.Label()
        Me.chkSSUnlimitedEnergyPlayerMonsters = New System.Windows.Forms.CheckBox()
        Me.lblSSUnlimitedEnergyPlayerMonsters = New System.Windows.Forms.Label()
        Me.chkSSMoneyNeverGoesDown = New System.Windows.Forms.CheckBox()
        Me.lblSSMoneyNeverGoesDown = New System.Windows.Forms.Label()
        Me.chkSSDisableZeusSpeech = New System.Windows.Forms.CheckBox()
        Me.lblSSDisableZeusSpeech = New System.Windows.Forms.Label()
        Me.fraTeamAGRU = New System.Windows.Forms.GroupBox()
        Me.chkNoGoldDrops = New System.Windows.Forms.CheckBox()
        Me.lblNoGoldDrops = New System.Windows.Forms.Label()
        Me.fraMaxSound = New System.Windows.Forms.GroupBox()
        Me.chkMaxSoundFreezeTime = New System.Windows.Forms.CheckBox()
        Me.lblMaxSoundFreezeTime = New System.Windows.Forms.Label()
        Me.fraRaven = New System.Windows.Forms.GroupBox()
        Me.chkRavenExperienceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblRavenExperienceMultiplier = New System.Windows.Forms.Label()
        Me.chkRavenStatsPerLevel = New System.Windows.Forms.CheckBox()
        Me.lblRavenStatsPerLevel = New System.Windows.Forms.Label()
        Me.chkRavenSkillsPerLevel = New System.Windows.Forms.CheckBox()
        Me.lblRavenSkillsPerLevel = New System.Windows.Forms.Label()
        Me.chkRavenChanceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblRavenChanceMultiplier = New System.Windows.Forms.Label()
        Me.chkRavenChestItems = New System.Windows.Forms.CheckBox()
        Me.lblRavenChestItems = New System.Windows.Forms.Label()
        Me.IT = New System.Windows.Forms.TabPage()
        Me.fraITBman = New System.Windows.Forms.GroupBox()
        Me.chkITBmanPotionStacking = New System.Windows.Forms.CheckBox()
        Me.lblITBmanPotionStacking = New System.Windows.Forms.Label()
        Me.chkITBmanRelicsInUniques = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRelicsInUniques = New System.Windows.Forms.Label()
        Me.chkITBmanRelicsInAll = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRelicsInAll = New System.Windows.Forms.Label()
        Me.chkITBmanRelicsAreRelative = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRelicsAreRelative = New System.Windows.Forms.Label()
        Me.chkITBmanRemoveBrokenItems = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRemoveBrokenItems = New System.Windows.Forms.Label()
        Me.chkITBmanRemoveCommonItems = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRemoveCommonItems = New System.Windows.Forms.Label()
        Me.chkITBmanRemoveUncommonItems = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRemoveUncommonItems = New System.Windows.Forms.Label()
        Me.chkITBmanUniqueChanceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblITBmanUniqueChanceMultiplier = New System.Windows.Forms.Label()
        Me.chkITBmanNoArtifactIngredients = New System.Windows.Forms.CheckBox()
        Me.lblITBmanNoArtifactIngredients = New System.Windows.Forms.Label()
        Me.chkITBmanShowDamage = New System.Windows.Forms.CheckBox()
        Me.lblITBmanShowDamage = New System.Windows.Forms.Label()
        Me.chkITBmanShowPetDamage = New System.Windows.Forms.CheckBox()
        Me.lblITBmanShowPetDamage = New System.Windows.Forms.Label()
        Me.chkITBmanShowHidden = New System.Windows.Forms.CheckBox()
        Me.lblITBmanShowHidden = New System.Windows.Forms.Label()
        Me.chkITBmanShowItemsToggle = New System.Windows.Forms.CheckBox()
        Me.lblITBmanShowItemsToggle = New System.Windows.Forms.Label()
        Me.lblD2DITBmanShowItemsToggle = New System.Windows.Forms.Label()
        Me.chkITBmanFlyingBodies = New System.Windows.Forms.CheckBox()
        Me.lblITBmanFlyingBodies = New System.Windows.Forms.Label()
        Me.chkITBmanRockinCriticals = New System.Windows.Forms.CheckBox()
        Me.lblITBmanRockinCriticals = New System.Windows.Forms.Label()
        Me.fraITSoulSeekkor = New System.Windows.Forms.GroupBox()
        Me.chkITSSUndoMasteryAnytime = New System.Windows.Forms.CheckBox()
        Me.lblITSSUndoMasteryAnytime = New System.Windows.Forms.Label()
        Me.lblD2DSSITUndoMasteryAnytime = New System.Windows.Forms.Label()
        Me.chkITSSIgnoreItemRequirements = New System.Windows.Forms.CheckBox()
        Me.lblITSSIgnoreItemRequirements = New System.Windows.Forms.Label()
        Me.chkITSSRemoveDeathPenalty = New System.Windows.Forms.CheckBox()
        Me.lblITSSRemoveDeathPenalty = New System.Windows.Forms.Label()
        Me.chkITSSRemoveSkillCooldown = New System.Windows.Forms.CheckBox()
        Me.lblITSSRemoveSkillCooldown = New System.Windows.Forms.Label()
        Me.chkITSSUnlimitedHealthPlayerMonsters = New System.Windows.Forms.CheckBox()
        Me.lblITSSUnlimitedHealthPlayerMonsters = New System.Windows.Forms.Label()
        Me.chkITSSUnlimitedEnergyPlayerMonsters = New System.Windows.Forms.CheckBox()
        Me.lblITSSUnlimitedEnergyPlayerMonsters = New System.Windows.Forms.Label()
        Me.chkITSSMoneyNeverGoesDown = New System.Windows.Forms.CheckBox()
        Me.lblITSSMoneyNeverGoesDown = New System.Windows.Forms.Label()
        Me.chkITSSRemoveGoldCost = New System.Windows.Forms.CheckBox()
        Me.lblITSSRemoveGoldCost = New System.Windows.Forms.Label()
        Me.chkITSSNoArtifactIngredients = New System.Windows.Forms.CheckBox()
        Me.lblITSSNoArtifactIngredients = New System.Windows.Forms.Label()
        Me.lblD2DITSSNoArtifactIngredients = New System.Windows.Forms.Label()
        Me.chkITSSDisableZeusSpeech = New System.Windows.Forms.CheckBox()
        Me.lblITSSDisableZeusSpeech = New System.Windows.Forms.Label()
        Me.chkITSSDisplayAnger = New System.Windows.Forms.CheckBox()
        Me.lblITSSDisplayAnger = New System.Windows.Forms.Label()
        Me.chkITSSLesserFlyingBodies = New System.Windows.Forms.CheckBox()
        Me.lblITSSLesserFlyingBodies = New System.Windows.Forms.Label()
        Me.chkITSSAllBags = New System.Windows.Forms.CheckBox()
        Me.lblITSSAllBags = New System.Windows.Forms.Label()
        Me.lblAllBagsDirections = New System.Windows.Forms.Label()
        Me.fraITTeamAGRU = New System.Windows.Forms.GroupBox()
        Me.chkITNoGoldDrops = New System.Windows.Forms.CheckBox()
        Me.lblITNoGoldDrops = New System.Windows.Forms.Label()
        Me.fraITMaxSound = New System.Windows.Forms.GroupBox()
        Me.chkITMaxSoundFreezeTime = New System.Windows.Forms.CheckBox()
        Me.lblITMaxSoundFreezeTime = New System.Windows.Forms.Label()
        Me.fraITRaven = New System.Windows.Forms.GroupBox()
        Me.chkITRavenExperienceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblITRavenExperienceMultiplier = New System.Windows.Forms.Label()
        Me.chkITRavenStatsPerLevel = New System.Windows.Forms.CheckBox()
        Me.lblITRavenStatsPerLevel = New System.Windows.Forms.Label()
        Me.chkITRavenSkillsPerLevel = New System.Windows.Forms.CheckBox()
        Me.lblITRavenSkillsPerLevel = New System.Windows.Forms.Label()
        Me.chkITRavenChanceMultiplier = New System.Windows.Forms.CheckBox()
        Me.lblITRavenChanceMultiplier = New System.Windows.Forms.Label()
        Me.chkITRavenChestItems = New System.Windows.Forms.CheckBox()
        Me.lblITRavenChestItems = New System.Windows.Forms.Label()
        Me.UserMade = New System.Windows.Forms.TabPage()
        Me.lblGameNote = New System.Windows.Forms.Label()
        Me.lblD2DCompatible = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStripMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TQ.SuspendLayout()
        Me.fraBman.SuspendLayout()
        Me.fraSoulSeekkor.SuspendLayout()
        Me.fraTeamAGRU.SuspendLayout()
        Me.fraMaxSound.SuspendLayout()
        Me.fraRaven.SuspendLayout()
        Me.IT.SuspendLayout()
        Me.fraITBman.SuspendLayout()
        Me.fraITSoulSeekkor.SuspendLayout()
        Me.fraITTeamAGRU.SuspendLayout()
        Me.fraITMaxSound.SuspendLayout()
        Me.fraITRaven.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMain, Me.mnuSelectProfile})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(830, 24)
        Me.MenuStripMain.TabIndex = 0
        '
        'mnuMain
        '
        Me.mnuMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainRestoreFiles, Me.mnuMainRestoreAdvanced, Me.ToolStripMenuItem1, Me.mnuMainProfiles, Me.ToolStripMenuItem5, Me.mnuMainClearTQMods, Me.mnuMainClearITMods, Me.ToolStripMenuItem2, Me.mnuMainClose})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Text = "&Main"
        '
        'mnuMainRestoreFiles
        '
        Me.mnuMainRestoreFiles.Enabled = False
        Me.mnuMainRestoreFiles.Name = "mnuMainRestoreFiles"
        Me.mnuMainRestoreFiles.Text = "&Restore Game Files"
        '
        'mnuMainRestoreAdvanced
        '
        Me.mnuMainRestoreAdvanced.Name = "mnuMainRestoreAdvanced"
        Me.mnuMainRestoreAdvanced.Text = "&Advanced Restore..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'mnuMainProfiles
        '
        Me.mnuMainProfiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainProfilesAdd, Me.mnuMainProfilesAddBoth, Me.mnuMainProfilesRemove, Me.ToolStripMenuItem3, Me.mnuMainProfilesImport, Me.mnuMainProfilesExport})
        Me.mnuMainProfiles.Name = "mnuMainProfiles"
        Me.mnuMainProfiles.Text = "&Profiles"
        '
        'mnuMainProfilesAdd
        '
        Me.mnuMainProfilesAdd.Name = "mnuMainProfilesAdd"
        Me.mnuMainProfilesAdd.Text = "&Add"
        '
        'mnuMainProfilesAddBoth
        '
        Me.mnuMainProfilesAddBoth.Name = "mnuMainProfilesAddBoth"
        Me.mnuMainProfilesAddBoth.Text = "Add &Both"
        '
        'mnuMainProfilesRemove
        '
        Me.mnuMainProfilesRemove.Name = "mnuMainProfilesRemove"
        Me.mnuMainProfilesRemove.Text = "&Remove Selected"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'mnuMainProfilesImport
        '
        Me.mnuMainProfilesImport.Name = "mnuMainProfilesImport"
        Me.mnuMainProfilesImport.Text = "&Import..."
        '
        'mnuMainProfilesExport
        '
        Me.mnuMainProfilesExport.Name = "mnuMainProfilesExport"
        Me.mnuMainProfilesExport.Text = "&Export..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'mnuMainClearTQMods
        '
        Me.mnuMainClearTQMods.Name = "mnuMainClearTQMods"
        Me.mnuMainClearTQMods.Text = "Clear &TQ Mods"
        '
        'mnuMainClearITMods
        '
        Me.mnuMainClearITMods.Name = "mnuMainClearITMods"
        Me.mnuMainClearITMods.Text = "Clear &IT Mods"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'mnuMainClose
        '
        Me.mnuMainClose.Name = "mnuMainClose"
        Me.mnuMainClose.Text = "&Close"
        '
        'mnuSelectProfile
        '
        Me.mnuSelectProfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProfile})
        Me.mnuSelectProfile.Name = "mnuSelectProfile"
        Me.mnuSelectProfile.Text = "&Select Profile"
        '
        'mnuProfile
        '
        Me.mnuProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mnuProfile.Enabled = False
        Me.mnuProfile.Name = "mnuProfile"
        Me.mnuProfile.Size = New System.Drawing.Size(220, 23)
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TQ)
        Me.tabMain.Controls.Add(Me.IT)
        Me.tabMain.Controls.Add(Me.UserMade)
        Me.tabMain.Location = New System.Drawing.Point(0, 30)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(830, 379)
        Me.tabMain.TabIndex = 1
        '
        'TQ
        '
        Me.TQ.Controls.Add(Me.fraBman)
        Me.TQ.Controls.Add(Me.fraSoulSeekkor)
        Me.TQ.Controls.Add(Me.fraTeamAGRU)
        Me.TQ.Controls.Add(Me.fraMaxSound)
        Me.TQ.Controls.Add(Me.fraRaven)
        Me.TQ.Location = New System.Drawing.Point(4, 22)
        Me.TQ.Name = "TQ"
        Me.TQ.Size = New System.Drawing.Size(822, 353)
        Me.TQ.TabIndex = 0
        Me.TQ.Tag = "Titan Quest"
        Me.TQ.Text = "Titan Quest"
        Me.TQ.UseVisualStyleBackColor = True
        '
        'fraBman
        '
        Me.fraBman.Controls.Add(Me.chkBmanPotionStacking)
        Me.fraBman.Controls.Add(Me.lblBmanPotionStacking)
        Me.fraBman.Controls.Add(Me.chkBmanRelicsInUniques)
        Me.fraBman.Controls.Add(Me.lblBmanRelicsInUniques)
        Me.fraBman.Controls.Add(Me.chkBmanRelicsInAll)
        Me.fraBman.Controls.Add(Me.lblBmanRelicsInAll)
        Me.fraBman.Controls.Add(Me.chkBmanRelicsAreRelative)
        Me.fraBman.Controls.Add(Me.lblBmanRelicsAreRelative)
        Me.fraBman.Controls.Add(Me.chkBmanRemoveBrokenItems)
        Me.fraBman.Controls.Add(Me.lblBmanRemoveBrokenItems)
        Me.fraBman.Controls.Add(Me.chkBmanUniqueChanceMultiplier)
        Me.fraBman.Controls.Add(Me.lblBmanUniqueChanceMultiplier)
        Me.fraBman.Controls.Add(Me.chkBmanShowDamage)
        Me.fraBman.Controls.Add(Me.lblBmanShowDamage)
        Me.fraBman.Controls.Add(Me.chkBmanShowPetDamage)
        Me.fraBman.Controls.Add(Me.lblBmanShowPetDamage)
        Me.fraBman.Controls.Add(Me.chkBmanFlyingBodies)
        Me.fraBman.Controls.Add(Me.lblBmanFlyingBodies)
        Me.fraBman.Controls.Add(Me.chkBmanRockinCriticals)
        Me.fraBman.Controls.Add(Me.lblBmanRockinCriticals)
        Me.fraBman.Location = New System.Drawing.Point(6, 6)
        Me.fraBman.Name = "fraBman"
        Me.fraBman.Size = New System.Drawing.Size(266, 235)
        Me.fraBman.TabIndex = 0
        Me.fraBman.TabStop = False
        Me.fraBman.Text = "Bman"
        '
        'chkBmanPotionStacking
        '
        Me.chkBmanPotionStacking.Location = New System.Drawing.Point(6, 19)
        Me.chkBmanPotionStacking.Name = "chkBmanPotionStacking"
        Me.chkBmanPotionStacking.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanPotionStacking.TabIndex = 0
        Me.chkBmanPotionStacking.Text = "Potion Stacking"
        '
        'lblBmanPotionStacking
        '
        Me.lblBmanPotionStacking.Location = New System.Drawing.Point(208, 21)
        Me.lblBmanPotionStacking.Name = "lblBmanPotionStacking"
        Me.lblBmanPotionStacking.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanPotionStacking.TabIndex = 1
        Me.lblBmanPotionStacking.Text = "[?]"
        '
        'chkBmanRelicsInUniques
        '
        Me.chkBmanRelicsInUniques.Location = New System.Drawing.Point(6, 40)
        Me.chkBmanRelicsInUniques.Name = "chkBmanRelicsInUniques"
        Me.chkBmanRelicsInUniques.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanRelicsInUniques.TabIndex = 2
        Me.chkBmanRelicsInUniques.Text = "Relics In Uniques"
        '
        'lblBmanRelicsInUniques
        '
        Me.lblBmanRelicsInUniques.Location = New System.Drawing.Point(208, 42)
        Me.lblBmanRelicsInUniques.Name = "lblBmanRelicsInUniques"
        Me.lblBmanRelicsInUniques.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanRelicsInUniques.TabIndex = 3
        Me.lblBmanRelicsInUniques.Text = "[?]"
        '
        'chkBmanRelicsInAll
        '
        Me.chkBmanRelicsInAll.Location = New System.Drawing.Point(6, 61)
        Me.chkBmanRelicsInAll.Name = "chkBmanRelicsInAll"
        Me.chkBmanRelicsInAll.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanRelicsInAll.TabIndex = 4
        Me.chkBmanRelicsInAll.Text = "Relics In All Items"
        '
        'lblBmanRelicsInAll
        '
        Me.lblBmanRelicsInAll.Location = New System.Drawing.Point(208, 63)
        Me.lblBmanRelicsInAll.Name = "lblBmanRelicsInAll"
        Me.lblBmanRelicsInAll.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanRelicsInAll.TabIndex = 5
        Me.lblBmanRelicsInAll.Text = "[?]"
        '
        'chkBmanRelicsAreRelative
        '
        Me.chkBmanRelicsAreRelative.Location = New System.Drawing.Point(6, 82)
        Me.chkBmanRelicsAreRelative.Name = "chkBmanRelicsAreRelative"
        Me.chkBmanRelicsAreRelative.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanRelicsAreRelative.TabIndex = 6
        Me.chkBmanRelicsAreRelative.Text = "Relics Are Relative"
        '
        'lblBmanRelicsAreRelative
        '
        Me.lblBmanRelicsAreRelative.Location = New System.Drawing.Point(208, 84)
        Me.lblBmanRelicsAreRelative.Name = "lblBmanRelicsAreRelative"
        Me.lblBmanRelicsAreRelative.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanRelicsAreRelative.TabIndex = 7
        Me.lblBmanRelicsAreRelative.Text = "[?]"
        '
        'chkBmanRemoveBrokenItems
        '
        Me.chkBmanRemoveBrokenItems.Location = New System.Drawing.Point(6, 103)
        Me.chkBmanRemoveBrokenItems.Name = "chkBmanRemoveBrokenItems"
        Me.chkBmanRemoveBrokenItems.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanRemoveBrokenItems.TabIndex = 8
        Me.chkBmanRemoveBrokenItems.Text = "Remove Broken (Grey) Items"
        '
        'lblBmanRemoveBrokenItems
        '
        Me.lblBmanRemoveBrokenItems.Location = New System.Drawing.Point(208, 105)
        Me.lblBmanRemoveBrokenItems.Name = "lblBmanRemoveBrokenItems"
        Me.lblBmanRemoveBrokenItems.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanRemoveBrokenItems.TabIndex = 9
        Me.lblBmanRemoveBrokenItems.Text = "[?]"
        '
        'chkBmanUniqueChanceMultiplier
        '
        Me.chkBmanUniqueChanceMultiplier.Location = New System.Drawing.Point(6, 124)
        Me.chkBmanUniqueChanceMultiplier.Name = "chkBmanUniqueChanceMultiplier"
        Me.chkBmanUniqueChanceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanUniqueChanceMultiplier.TabIndex = 10
        Me.chkBmanUniqueChanceMultiplier.Text = "Unique Chance Multiplier"
        '
        'lblBmanUniqueChanceMultiplier
        '
        Me.lblBmanUniqueChanceMultiplier.Location = New System.Drawing.Point(208, 126)
        Me.lblBmanUniqueChanceMultiplier.Name = "lblBmanUniqueChanceMultiplier"
        Me.lblBmanUniqueChanceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanUniqueChanceMultiplier.TabIndex = 11
        Me.lblBmanUniqueChanceMultiplier.Text = "[?]"
        '
        'chkBmanShowDamage
        '
        Me.chkBmanShowDamage.Location = New System.Drawing.Point(6, 145)
        Me.chkBmanShowDamage.Name = "chkBmanShowDamage"
        Me.chkBmanShowDamage.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanShowDamage.TabIndex = 12
        Me.chkBmanShowDamage.Text = "Show All Damage"
        '
        'lblBmanShowDamage
        '
        Me.lblBmanShowDamage.Location = New System.Drawing.Point(208, 147)
        Me.lblBmanShowDamage.Name = "lblBmanShowDamage"
        Me.lblBmanShowDamage.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanShowDamage.TabIndex = 13
        Me.lblBmanShowDamage.Text = "[?]"
        '
        'chkBmanShowPetDamage
        '
        Me.chkBmanShowPetDamage.Location = New System.Drawing.Point(6, 166)
        Me.chkBmanShowPetDamage.Name = "chkBmanShowPetDamage"
        Me.chkBmanShowPetDamage.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanShowPetDamage.TabIndex = 14
        Me.chkBmanShowPetDamage.Text = "Show Pet Damage"
        '
        'lblBmanShowPetDamage
        '
        Me.lblBmanShowPetDamage.Location = New System.Drawing.Point(208, 168)
        Me.lblBmanShowPetDamage.Name = "lblBmanShowPetDamage"
        Me.lblBmanShowPetDamage.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanShowPetDamage.TabIndex = 15
        Me.lblBmanShowPetDamage.Text = "[?]"
        '
        'chkBmanFlyingBodies
        '
        Me.chkBmanFlyingBodies.Location = New System.Drawing.Point(6, 187)
        Me.chkBmanFlyingBodies.Name = "chkBmanFlyingBodies"
        Me.chkBmanFlyingBodies.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanFlyingBodies.TabIndex = 16
        Me.chkBmanFlyingBodies.Text = "Flying Bodies"
        '
        'lblBmanFlyingBodies
        '
        Me.lblBmanFlyingBodies.Location = New System.Drawing.Point(208, 189)
        Me.lblBmanFlyingBodies.Name = "lblBmanFlyingBodies"
        Me.lblBmanFlyingBodies.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanFlyingBodies.TabIndex = 17
        Me.lblBmanFlyingBodies.Text = "[?]"
        '
        'chkBmanRockinCriticals
        '
        Me.chkBmanRockinCriticals.Location = New System.Drawing.Point(6, 208)
        Me.chkBmanRockinCriticals.Name = "chkBmanRockinCriticals"
        Me.chkBmanRockinCriticals.Size = New System.Drawing.Size(200, 17)
        Me.chkBmanRockinCriticals.TabIndex = 18
        Me.chkBmanRockinCriticals.Text = "Rockin' Criticals"
        '
        'lblBmanRockinCriticals
        '
        Me.lblBmanRockinCriticals.Location = New System.Drawing.Point(208, 210)
        Me.lblBmanRockinCriticals.Name = "lblBmanRockinCriticals"
        Me.lblBmanRockinCriticals.Size = New System.Drawing.Size(24, 13)
        Me.lblBmanRockinCriticals.TabIndex = 19
        Me.lblBmanRockinCriticals.Text = "[?]"
        '
        'fraSoulSeekkor
        '
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSPermanentPatchGame)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSPermanentPatchGame)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSUndoMasteryAnytime)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSUndoMasteryAnytime)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSAllowDecreaseMastery)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSAllowDecreaseMastery)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSIgnoreItemRequirements)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSIgnoreItemRequirements)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSRemoveDeathPenalty)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSRemoveDeathPenalty)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSRemoveSkillCooldown)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSRemoveSkillCooldown)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSUnlimitedHealthPlayerMonsters)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSUnlimitedHealthPlayerMonsters)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSUnlimitedEnergyPlayerMonsters)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSUnlimitedEnergyPlayerMonsters)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSMoneyNeverGoesDown)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSMoneyNeverGoesDown)
        Me.fraSoulSeekkor.Controls.Add(Me.chkSSDisableZeusSpeech)
        Me.fraSoulSeekkor.Controls.Add(Me.lblSSDisableZeusSpeech)
        Me.fraSoulSeekkor.Location = New System.Drawing.Point(278, 6)
        Me.fraSoulSeekkor.Name = "fraSoulSeekkor"
        Me.fraSoulSeekkor.Size = New System.Drawing.Size(266, 235)
        Me.fraSoulSeekkor.TabIndex = 1
        Me.fraSoulSeekkor.TabStop = False
        Me.fraSoulSeekkor.Text = "SoulSeekkor"
        '
        'chkSSPermanentPatchGame
        '
        Me.chkSSPermanentPatchGame.Location = New System.Drawing.Point(6, 19)
        Me.chkSSPermanentPatchGame.Name = "chkSSPermanentPatchGame"
        Me.chkSSPermanentPatchGame.Size = New System.Drawing.Size(200, 17)
        Me.chkSSPermanentPatchGame.TabIndex = 0
        Me.chkSSPermanentPatchGame.Text = "Permanent Patch Game"
        '
        'lblSSPermanentPatchGame
        '
        Me.lblSSPermanentPatchGame.Location = New System.Drawing.Point(208, 21)
        Me.lblSSPermanentPatchGame.Name = "lblSSPermanentPatchGame"
        Me.lblSSPermanentPatchGame.Size = New System.Drawing.Size(24, 13)
        Me.lblSSPermanentPatchGame.TabIndex = 1
        Me.lblSSPermanentPatchGame.Text = "[?]"
        '
        'chkSSUndoMasteryAnytime
        '
        Me.chkSSUndoMasteryAnytime.Location = New System.Drawing.Point(6, 40)
        Me.chkSSUndoMasteryAnytime.Name = "chkSSUndoMasteryAnytime"
        Me.chkSSUndoMasteryAnytime.Size = New System.Drawing.Size(200, 17)
        Me.chkSSUndoMasteryAnytime.TabIndex = 2
        Me.chkSSUndoMasteryAnytime.Text = "Undo Mastery Anytime"
        '
        'lblSSUndoMasteryAnytime
        '
        Me.lblSSUndoMasteryAnytime.Location = New System.Drawing.Point(208, 42)
        Me.lblSSUndoMasteryAnytime.Name = "lblSSUndoMasteryAnytime"
        Me.lblSSUndoMasteryAnytime.Size = New System.Drawing.Size(24, 13)
        Me.lblSSUndoMasteryAnytime.TabIndex = 3
        Me.lblSSUndoMasteryAnytime.Text = "[?]"
        '
        'chkSSAllowDecreaseMastery
        '
        Me.chkSSAllowDecreaseMastery.Location = New System.Drawing.Point(6, 61)
        Me.chkSSAllowDecreaseMastery.Name = "chkSSAllowDecreaseMastery"
        Me.chkSSAllowDecreaseMastery.Size = New System.Drawing.Size(200, 17)
        Me.chkSSAllowDecreaseMastery.TabIndex = 4
        Me.chkSSAllowDecreaseMastery.Text = "Allow Decrease Mastery"
        '
        'lblSSAllowDecreaseMastery
        '
        Me.lblSSAllowDecreaseMastery.Location = New System.Drawing.Point(208, 63)
        Me.lblSSAllowDecreaseMastery.Name = "lblSSAllowDecreaseMastery"
        Me.lblSSAllowDecreaseMastery.Size = New System.Drawing.Size(24, 13)
        Me.lblSSAllowDecreaseMastery.TabIndex = 5
        Me.lblSSAllowDecreaseMastery.Text = "[?]"
        '
        'chkSSIgnoreItemRequirements
        '
        Me.chkSSIgnoreItemRequirements.Location = New System.Drawing.Point(6, 82)
        Me.chkSSIgnoreItemRequirements.Name = "chkSSIgnoreItemRequirements"
        Me.chkSSIgnoreItemRequirements.Size = New System.Drawing.Size(200, 17)
        Me.chkSSIgnoreItemRequirements.TabIndex = 6
        Me.chkSSIgnoreItemRequirements.Text = "Ignore Item Requirements"
        '
        'lblSSIgnoreItemRequirements
        '
        Me.lblSSIgnoreItemRequirements.Location = New System.Drawing.Point(208, 84)
        Me.lblSSIgnoreItemRequirements.Name = "lblSSIgnoreItemRequirements"
        Me.lblSSIgnoreItemRequirements.Size = New System.Drawing.Size(24, 13)
        Me.lblSSIgnoreItemRequirements.TabIndex = 7
        Me.lblSSIgnoreItemRequirements.Text = "[?]"
        '
        'chkSSRemoveDeathPenalty
        '
        Me.chkSSRemoveDeathPenalty.Location = New System.Drawing.Point(6, 103)
        Me.chkSSRemoveDeathPenalty.Name = "chkSSRemoveDeathPenalty"
        Me.chkSSRemoveDeathPenalty.Size = New System.Drawing.Size(200, 17)
        Me.chkSSRemoveDeathPenalty.TabIndex = 8
        Me.chkSSRemoveDeathPenalty.Text = "Remove Death Penalty"
        '
        'lblSSRemoveDeathPenalty
        '
        Me.lblSSRemoveDeathPenalty.Location = New System.Drawing.Point(208, 105)
        Me.lblSSRemoveDeathPenalty.Name = "lblSSRemoveDeathPenalty"
        Me.lblSSRemoveDeathPenalty.Size = New System.Drawing.Size(24, 13)
        Me.lblSSRemoveDeathPenalty.TabIndex = 9
        Me.lblSSRemoveDeathPenalty.Text = "[?]"
        '
        'chkSSRemoveSkillCooldown
        '
        Me.chkSSRemoveSkillCooldown.Location = New System.Drawing.Point(6, 124)
        Me.chkSSRemoveSkillCooldown.Name = "chkSSRemoveSkillCooldown"
        Me.chkSSRemoveSkillCooldown.Size = New System.Drawing.Size(200, 17)
        Me.chkSSRemoveSkillCooldown.TabIndex = 10
        Me.chkSSRemoveSkillCooldown.Text = "Remove Skill Cooldown"
        '
        'lblSSRemoveSkillCooldown
        '
        Me.lblSSRemoveSkillCooldown.Location = New System.Drawing.Point(208, 126)
        Me.lblSSRemoveSkillCooldown.Name = "lblSSRemoveSkillCooldown"
        Me.lblSSRemoveSkillCooldown.Size = New System.Drawing.Size(24, 13)
        Me.lblSSRemoveSkillCooldown.TabIndex = 11
        Me.lblSSRemoveSkillCooldown.Text = "[?]"
        '
        'chkSSUnlimitedHealthPlayerMonsters
        '
        Me.chkSSUnlimitedHealthPlayerMonsters.Location = New System.Drawing.Point(6, 145)
        Me.chkSSUnlimitedHealthPlayerMonsters.Name = "chkSSUnlimitedHealthPlayerMonsters"
        Me.chkSSUnlimitedHealthPlayerMonsters.Size = New System.Drawing.Size(200, 17)
        Me.chkSSUnlimitedHealthPlayerMonsters.TabIndex = 12
        Me.chkSSUnlimitedHealthPlayerMonsters.Text = "Unlimited Health (Player/Monsters)"
        '
        'lblSSUnlimitedHealthPlayerMonsters
        '
        Me.lblSSUnlimitedHealthPlayerMonsters.Location = New System.Drawing.Point(208, 147)
        Me.lblSSUnlimitedHealthPlayerMonsters.Name = "lblSSUnlimitedHealthPlayerMonsters"
        Me.lblSSUnlimitedHealthPlayerMonsters.Size = New System.Drawing.Size(24, 13)
        Me.lblSSUnlimitedHealthPlayerMonsters.TabIndex = 13
        Me.lblSSUnlimitedHealthPlayerMonsters.Text = "[?]"
        '
        'chkSSUnlimitedEnergyPlayerMonsters
        '
        Me.chkSSUnlimitedEnergyPlayerMonsters.Location = New System.Drawing.Point(6, 166)
        Me.chkSSUnlimitedEnergyPlayerMonsters.Name = "chkSSUnlimitedEnergyPlayerMonsters"
        Me.chkSSUnlimitedEnergyPlayerMonsters.Size = New System.Drawing.Size(200, 17)
        Me.chkSSUnlimitedEnergyPlayerMonsters.TabIndex = 14
        Me.chkSSUnlimitedEnergyPlayerMonsters.Text = "Unlimited Energy (Player/Monsters)"
        '
        'lblSSUnlimitedEnergyPlayerMonsters
        '
        Me.lblSSUnlimitedEnergyPlayerMonsters.Location = New System.Drawing.Point(208, 168)
        Me.lblSSUnlimitedEnergyPlayerMonsters.Name = "lblSSUnlimitedEnergyPlayerMonsters"
        Me.lblSSUnlimitedEnergyPlayerMonsters.Size = New System.Drawing.Size(24, 13)
        Me.lblSSUnlimitedEnergyPlayerMonsters.TabIndex = 15
        Me.lblSSUnlimitedEnergyPlayerMonsters.Text = "[?]"
        '
        'chkSSMoneyNeverGoesDown
        '
        Me.chkSSMoneyNeverGoesDown.Location = New System.Drawing.Point(6, 187)
        Me.chkSSMoneyNeverGoesDown.Name = "chkSSMoneyNeverGoesDown"
        Me.chkSSMoneyNeverGoesDown.Size = New System.Drawing.Size(200, 17)
        Me.chkSSMoneyNeverGoesDown.TabIndex = 16
        Me.chkSSMoneyNeverGoesDown.Text = "Money Never Goes Down"
        '
        'lblSSMoneyNeverGoesDown
        '
        Me.lblSSMoneyNeverGoesDown.Location = New System.Drawing.Point(208, 189)
        Me.lblSSMoneyNeverGoesDown.Name = "lblSSMoneyNeverGoesDown"
        Me.lblSSMoneyNeverGoesDown.Size = New System.Drawing.Size(24, 13)
        Me.lblSSMoneyNeverGoesDown.TabIndex = 17
        Me.lblSSMoneyNeverGoesDown.Text = "[?]"
        '
        'chkSSDisableZeusSpeech
        '
        Me.chkSSDisableZeusSpeech.Location = New System.Drawing.Point(6, 208)
        Me.chkSSDisableZeusSpeech.Name = "chkSSDisableZeusSpeech"
        Me.chkSSDisableZeusSpeech.Size = New System.Drawing.Size(200, 17)
        Me.chkSSDisableZeusSpeech.TabIndex = 18
        Me.chkSSDisableZeusSpeech.Text = "Disable Zeus Speech"
        '
        'lblSSDisableZeusSpeech
        '
        Me.lblSSDisableZeusSpeech.Location = New System.Drawing.Point(208, 210)
        Me.lblSSDisableZeusSpeech.Name = "lblSSDisableZeusSpeech"
        Me.lblSSDisableZeusSpeech.Size = New System.Drawing.Size(24, 13)
        Me.lblSSDisableZeusSpeech.TabIndex = 19
        Me.lblSSDisableZeusSpeech.Text = "[?]"
        '
        'fraTeamAGRU
        '
        Me.fraTeamAGRU.Controls.Add(Me.chkNoGoldDrops)
        Me.fraTeamAGRU.Controls.Add(Me.lblNoGoldDrops)
        Me.fraTeamAGRU.Location = New System.Drawing.Point(550, 6)
        Me.fraTeamAGRU.Name = "fraTeamAGRU"
        Me.fraTeamAGRU.Size = New System.Drawing.Size(266, 46)
        Me.fraTeamAGRU.TabIndex = 2
        Me.fraTeamAGRU.TabStop = False
        Me.fraTeamAGRU.Text = "TeamAGRU"
        '
        'chkNoGoldDrops
        '
        Me.chkNoGoldDrops.Location = New System.Drawing.Point(6, 19)
        Me.chkNoGoldDrops.Name = "chkNoGoldDrops"
        Me.chkNoGoldDrops.Size = New System.Drawing.Size(200, 17)
        Me.chkNoGoldDrops.TabIndex = 0
        Me.chkNoGoldDrops.Text = "No Gold Drops"
        '
        'lblNoGoldDrops
        '
        Me.lblNoGoldDrops.Location = New System.Drawing.Point(208, 21)
        Me.lblNoGoldDrops.Name = "lblNoGoldDrops"
        Me.lblNoGoldDrops.Size = New System.Drawing.Size(24, 13)
        Me.lblNoGoldDrops.TabIndex = 1
        Me.lblNoGoldDrops.Text = "[?]"
        '
        'fraMaxSound
        '
        Me.fraMaxSound.Controls.Add(Me.chkMaxSoundFreezeTime)
        Me.fraMaxSound.Controls.Add(Me.lblMaxSoundFreezeTime)
        Me.fraMaxSound.Location = New System.Drawing.Point(550, 59)
        Me.fraMaxSound.Name = "fraMaxSound"
        Me.fraMaxSound.Size = New System.Drawing.Size(266, 46)
        Me.fraMaxSound.TabIndex = 3
        Me.fraMaxSound.TabStop = False
        Me.fraMaxSound.Text = "MaxSound"
        '
        'chkMaxSoundFreezeTime
        '
        Me.chkMaxSoundFreezeTime.Location = New System.Drawing.Point(6, 19)
        Me.chkMaxSoundFreezeTime.Name = "chkMaxSoundFreezeTime"
        Me.chkMaxSoundFreezeTime.Size = New System.Drawing.Size(200, 17)
        Me.chkMaxSoundFreezeTime.TabIndex = 0
        Me.chkMaxSoundFreezeTime.Text = "Freeze Time"
        '
        'lblMaxSoundFreezeTime
        '
        Me.lblMaxSoundFreezeTime.Location = New System.Drawing.Point(208, 21)
        Me.lblMaxSoundFreezeTime.Name = "lblMaxSoundFreezeTime"
        Me.lblMaxSoundFreezeTime.Size = New System.Drawing.Size(24, 13)
        Me.lblMaxSoundFreezeTime.TabIndex = 1
        Me.lblMaxSoundFreezeTime.Text = "[?]"
        '
        'fraRaven
        '
        Me.fraRaven.Controls.Add(Me.chkRavenExperienceMultiplier)
        Me.fraRaven.Controls.Add(Me.lblRavenExperienceMultiplier)
        Me.fraRaven.Controls.Add(Me.chkRavenStatsPerLevel)
        Me.fraRaven.Controls.Add(Me.lblRavenStatsPerLevel)
        Me.fraRaven.Controls.Add(Me.chkRavenSkillsPerLevel)
        Me.fraRaven.Controls.Add(Me.lblRavenSkillsPerLevel)
        Me.fraRaven.Controls.Add(Me.chkRavenChanceMultiplier)
        Me.fraRaven.Controls.Add(Me.lblRavenChanceMultiplier)
        Me.fraRaven.Controls.Add(Me.chkRavenChestItems)
        Me.fraRaven.Controls.Add(Me.lblRavenChestItems)
        Me.fraRaven.Location = New System.Drawing.Point(550, 112)
        Me.fraRaven.Name = "fraRaven"
        Me.fraRaven.Size = New System.Drawing.Size(266, 130)
        Me.fraRaven.TabIndex = 4
        Me.fraRaven.TabStop = False
        Me.fraRaven.Text = "Raven"
        '
        'chkRavenExperienceMultiplier
        '
        Me.chkRavenExperienceMultiplier.Location = New System.Drawing.Point(6, 19)
        Me.chkRavenExperienceMultiplier.Name = "chkRavenExperienceMultiplier"
        Me.chkRavenExperienceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkRavenExperienceMultiplier.TabIndex = 0
        Me.chkRavenExperienceMultiplier.Text = "Experience Multiplier"
        '
        'lblRavenExperienceMultiplier
        '
        Me.lblRavenExperienceMultiplier.Location = New System.Drawing.Point(208, 21)
        Me.lblRavenExperienceMultiplier.Name = "lblRavenExperienceMultiplier"
        Me.lblRavenExperienceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblRavenExperienceMultiplier.TabIndex = 1
        Me.lblRavenExperienceMultiplier.Text = "[?]"
        '
        'chkRavenStatsPerLevel
        '
        Me.chkRavenStatsPerLevel.Location = New System.Drawing.Point(6, 40)
        Me.chkRavenStatsPerLevel.Name = "chkRavenStatsPerLevel"
        Me.chkRavenStatsPerLevel.Size = New System.Drawing.Size(200, 17)
        Me.chkRavenStatsPerLevel.TabIndex = 2
        Me.chkRavenStatsPerLevel.Text = "Stats Per Level"
        '
        'lblRavenStatsPerLevel
        '
        Me.lblRavenStatsPerLevel.Location = New System.Drawing.Point(208, 42)
        Me.lblRavenStatsPerLevel.Name = "lblRavenStatsPerLevel"
        Me.lblRavenStatsPerLevel.Size = New System.Drawing.Size(24, 13)
        Me.lblRavenStatsPerLevel.TabIndex = 3
        Me.lblRavenStatsPerLevel.Text = "[?]"
        '
        'chkRavenSkillsPerLevel
        '
        Me.chkRavenSkillsPerLevel.Location = New System.Drawing.Point(6, 61)
        Me.chkRavenSkillsPerLevel.Name = "chkRavenSkillsPerLevel"
        Me.chkRavenSkillsPerLevel.Size = New System.Drawing.Size(200, 17)
        Me.chkRavenSkillsPerLevel.TabIndex = 4
        Me.chkRavenSkillsPerLevel.Text = "Skills Per Level"
        '
        'lblRavenSkillsPerLevel
        '
        Me.lblRavenSkillsPerLevel.Location = New System.Drawing.Point(208, 63)
        Me.lblRavenSkillsPerLevel.Name = "lblRavenSkillsPerLevel"
        Me.lblRavenSkillsPerLevel.Size = New System.Drawing.Size(24, 13)
        Me.lblRavenSkillsPerLevel.TabIndex = 5
        Me.lblRavenSkillsPerLevel.Text = "[?]"
        '
        'chkRavenChanceMultiplier
        '
        Me.chkRavenChanceMultiplier.Location = New System.Drawing.Point(6, 82)
        Me.chkRavenChanceMultiplier.Name = "chkRavenChanceMultiplier"
        Me.chkRavenChanceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkRavenChanceMultiplier.TabIndex = 6
        Me.chkRavenChanceMultiplier.Text = "Chance Multiplier"
        '
        'lblRavenChanceMultiplier
        '
        Me.lblRavenChanceMultiplier.Location = New System.Drawing.Point(208, 84)
        Me.lblRavenChanceMultiplier.Name = "lblRavenChanceMultiplier"
        Me.lblRavenChanceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblRavenChanceMultiplier.TabIndex = 7
        Me.lblRavenChanceMultiplier.Text = "[?]"
        '
        'chkRavenChestItems
        '
        Me.chkRavenChestItems.Location = New System.Drawing.Point(6, 103)
        Me.chkRavenChestItems.Name = "chkRavenChestItems"
        Me.chkRavenChestItems.Size = New System.Drawing.Size(200, 17)
        Me.chkRavenChestItems.TabIndex = 8
        Me.chkRavenChestItems.Text = "Chest Items"
        '
        'lblRavenChestItems
        '
        Me.lblRavenChestItems.Location = New System.Drawing.Point(208, 105)
        Me.lblRavenChestItems.Name = "lblRavenChestItems"
        Me.lblRavenChestItems.Size = New System.Drawing.Size(24, 13)
        Me.lblRavenChestItems.TabIndex = 9
        Me.lblRavenChestItems.Text = "[?]"
        '
        'IT
        '
        Me.IT.Controls.Add(Me.fraITBman)
        Me.IT.Controls.Add(Me.fraITSoulSeekkor)
        Me.IT.Controls.Add(Me.fraITTeamAGRU)
        Me.IT.Controls.Add(Me.fraITMaxSound)
        Me.IT.Controls.Add(Me.fraITRaven)
        Me.IT.Location = New System.Drawing.Point(4, 22)
        Me.IT.Name = "IT"
        Me.IT.Size = New System.Drawing.Size(822, 353)
        Me.IT.TabIndex = 1
        Me.IT.Tag = "Immortal Throne"
        Me.IT.Text = "Immortal Throne"
        Me.IT.UseVisualStyleBackColor = True
        '
        'fraITBman
        '
        Me.fraITBman.Controls.Add(Me.chkITBmanPotionStacking)
        Me.fraITBman.Controls.Add(Me.lblITBmanPotionStacking)
        Me.fraITBman.Controls.Add(Me.chkITBmanRelicsInUniques)
        Me.fraITBman.Controls.Add(Me.lblITBmanRelicsInUniques)
        Me.fraITBman.Controls.Add(Me.chkITBmanRelicsInAll)
        Me.fraITBman.Controls.Add(Me.lblITBmanRelicsInAll)
        Me.fraITBman.Controls.Add(Me.chkITBmanRelicsAreRelative)
        Me.fraITBman.Controls.Add(Me.lblITBmanRelicsAreRelative)
        Me.fraITBman.Controls.Add(Me.chkITBmanRemoveBrokenItems)
        Me.fraITBman.Controls.Add(Me.lblITBmanRemoveBrokenItems)
        Me.fraITBman.Controls.Add(Me.chkITBmanRemoveCommonItems)
        Me.fraITBman.Controls.Add(Me.lblITBmanRemoveCommonItems)
        Me.fraITBman.Controls.Add(Me.chkITBmanRemoveUncommonItems)
        Me.fraITBman.Controls.Add(Me.lblITBmanRemoveUncommonItems)
        Me.fraITBman.Controls.Add(Me.chkITBmanUniqueChanceMultiplier)
        Me.fraITBman.Controls.Add(Me.lblITBmanUniqueChanceMultiplier)
        Me.fraITBman.Controls.Add(Me.chkITBmanNoArtifactIngredients)
        Me.fraITBman.Controls.Add(Me.lblITBmanNoArtifactIngredients)
        Me.fraITBman.Controls.Add(Me.chkITBmanShowDamage)
        Me.fraITBman.Controls.Add(Me.lblITBmanShowDamage)
        Me.fraITBman.Controls.Add(Me.chkITBmanShowPetDamage)
        Me.fraITBman.Controls.Add(Me.lblITBmanShowPetDamage)
        Me.fraITBman.Controls.Add(Me.chkITBmanShowHidden)
        Me.fraITBman.Controls.Add(Me.lblITBmanShowHidden)
        Me.fraITBman.Controls.Add(Me.chkITBmanShowItemsToggle)
        Me.fraITBman.Controls.Add(Me.lblITBmanShowItemsToggle)
        Me.fraITBman.Controls.Add(Me.lblD2DITBmanShowItemsToggle)
        Me.fraITBman.Controls.Add(Me.chkITBmanFlyingBodies)
        Me.fraITBman.Controls.Add(Me.lblITBmanFlyingBodies)
        Me.fraITBman.Controls.Add(Me.chkITBmanRockinCriticals)
        Me.fraITBman.Controls.Add(Me.lblITBmanRockinCriticals)
        Me.fraITBman.Location = New System.Drawing.Point(6, 6)
        Me.fraITBman.Name = "fraITBman"
        Me.fraITBman.Size = New System.Drawing.Size(266, 341)
        Me.fraITBman.TabIndex = 0
        Me.fraITBman.TabStop = False
        Me.fraITBman.Text = "Bman"
        '
        'chkITBmanPotionStacking
        '
        Me.chkITBmanPotionStacking.Location = New System.Drawing.Point(6, 19)
        Me.chkITBmanPotionStacking.Name = "chkITBmanPotionStacking"
        Me.chkITBmanPotionStacking.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanPotionStacking.TabIndex = 0
        Me.chkITBmanPotionStacking.Text = "Potion Stacking"
        '
        'lblITBmanPotionStacking
        '
        Me.lblITBmanPotionStacking.Location = New System.Drawing.Point(208, 21)
        Me.lblITBmanPotionStacking.Name = "lblITBmanPotionStacking"
        Me.lblITBmanPotionStacking.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanPotionStacking.TabIndex = 1
        Me.lblITBmanPotionStacking.Text = "[?]"
        '
        'chkITBmanRelicsInUniques
        '
        Me.chkITBmanRelicsInUniques.Location = New System.Drawing.Point(6, 40)
        Me.chkITBmanRelicsInUniques.Name = "chkITBmanRelicsInUniques"
        Me.chkITBmanRelicsInUniques.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRelicsInUniques.TabIndex = 2
        Me.chkITBmanRelicsInUniques.Text = "Relics In Uniques"
        '
        'lblITBmanRelicsInUniques
        '
        Me.lblITBmanRelicsInUniques.Location = New System.Drawing.Point(208, 42)
        Me.lblITBmanRelicsInUniques.Name = "lblITBmanRelicsInUniques"
        Me.lblITBmanRelicsInUniques.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRelicsInUniques.TabIndex = 3
        Me.lblITBmanRelicsInUniques.Text = "[?]"
        '
        'chkITBmanRelicsInAll
        '
        Me.chkITBmanRelicsInAll.Location = New System.Drawing.Point(6, 61)
        Me.chkITBmanRelicsInAll.Name = "chkITBmanRelicsInAll"
        Me.chkITBmanRelicsInAll.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRelicsInAll.TabIndex = 4
        Me.chkITBmanRelicsInAll.Text = "Relics In All Items"
        '
        'lblITBmanRelicsInAll
        '
        Me.lblITBmanRelicsInAll.Location = New System.Drawing.Point(208, 63)
        Me.lblITBmanRelicsInAll.Name = "lblITBmanRelicsInAll"
        Me.lblITBmanRelicsInAll.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRelicsInAll.TabIndex = 5
        Me.lblITBmanRelicsInAll.Text = "[?]"
        '
        'chkITBmanRelicsAreRelative
        '
        Me.chkITBmanRelicsAreRelative.Location = New System.Drawing.Point(6, 82)
        Me.chkITBmanRelicsAreRelative.Name = "chkITBmanRelicsAreRelative"
        Me.chkITBmanRelicsAreRelative.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRelicsAreRelative.TabIndex = 6
        Me.chkITBmanRelicsAreRelative.Text = "Relics Are Relative"
        '
        'lblITBmanRelicsAreRelative
        '
        Me.lblITBmanRelicsAreRelative.Location = New System.Drawing.Point(208, 84)
        Me.lblITBmanRelicsAreRelative.Name = "lblITBmanRelicsAreRelative"
        Me.lblITBmanRelicsAreRelative.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRelicsAreRelative.TabIndex = 7
        Me.lblITBmanRelicsAreRelative.Text = "[?]"
        '
        'chkITBmanRemoveBrokenItems
        '
        Me.chkITBmanRemoveBrokenItems.Location = New System.Drawing.Point(6, 103)
        Me.chkITBmanRemoveBrokenItems.Name = "chkITBmanRemoveBrokenItems"
        Me.chkITBmanRemoveBrokenItems.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRemoveBrokenItems.TabIndex = 8
        Me.chkITBmanRemoveBrokenItems.Text = "Remove Broken (Grey) Items"
        '
        'lblITBmanRemoveBrokenItems
        '
        Me.lblITBmanRemoveBrokenItems.Location = New System.Drawing.Point(208, 105)
        Me.lblITBmanRemoveBrokenItems.Name = "lblITBmanRemoveBrokenItems"
        Me.lblITBmanRemoveBrokenItems.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRemoveBrokenItems.TabIndex = 9
        Me.lblITBmanRemoveBrokenItems.Text = "[?]"
        '
        'chkITBmanRemoveCommonItems
        '
        Me.chkITBmanRemoveCommonItems.Location = New System.Drawing.Point(6, 124)
        Me.chkITBmanRemoveCommonItems.Name = "chkITBmanRemoveCommonItems"
        Me.chkITBmanRemoveCommonItems.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRemoveCommonItems.TabIndex = 10
        Me.chkITBmanRemoveCommonItems.Text = "Remove Common (White) Items"
        '
        'lblITBmanRemoveCommonItems
        '
        Me.lblITBmanRemoveCommonItems.Location = New System.Drawing.Point(208, 126)
        Me.lblITBmanRemoveCommonItems.Name = "lblITBmanRemoveCommonItems"
        Me.lblITBmanRemoveCommonItems.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRemoveCommonItems.TabIndex = 11
        Me.lblITBmanRemoveCommonItems.Text = "[?]"
        '
        'chkITBmanRemoveUncommonItems
        '
        Me.chkITBmanRemoveUncommonItems.Location = New System.Drawing.Point(6, 145)
        Me.chkITBmanRemoveUncommonItems.Name = "chkITBmanRemoveUncommonItems"
        Me.chkITBmanRemoveUncommonItems.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRemoveUncommonItems.TabIndex = 12
        Me.chkITBmanRemoveUncommonItems.Text = "Remove Uncommon (Yellow) Items"
        '
        'lblITBmanRemoveUncommonItems
        '
        Me.lblITBmanRemoveUncommonItems.Location = New System.Drawing.Point(208, 147)
        Me.lblITBmanRemoveUncommonItems.Name = "lblITBmanRemoveUncommonItems"
        Me.lblITBmanRemoveUncommonItems.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRemoveUncommonItems.TabIndex = 13
        Me.lblITBmanRemoveUncommonItems.Text = "[?]"
        '
        'chkITBmanUniqueChanceMultiplier
        '
        Me.chkITBmanUniqueChanceMultiplier.Location = New System.Drawing.Point(6, 166)
        Me.chkITBmanUniqueChanceMultiplier.Name = "chkITBmanUniqueChanceMultiplier"
        Me.chkITBmanUniqueChanceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanUniqueChanceMultiplier.TabIndex = 14
        Me.chkITBmanUniqueChanceMultiplier.Text = "Unique Chance Multiplier"
        '
        'lblITBmanUniqueChanceMultiplier
        '
        Me.lblITBmanUniqueChanceMultiplier.Location = New System.Drawing.Point(208, 168)
        Me.lblITBmanUniqueChanceMultiplier.Name = "lblITBmanUniqueChanceMultiplier"
        Me.lblITBmanUniqueChanceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanUniqueChanceMultiplier.TabIndex = 15
        Me.lblITBmanUniqueChanceMultiplier.Text = "[?]"
        '
        'chkITBmanNoArtifactIngredients
        '
        Me.chkITBmanNoArtifactIngredients.Location = New System.Drawing.Point(6, 187)
        Me.chkITBmanNoArtifactIngredients.Name = "chkITBmanNoArtifactIngredients"
        Me.chkITBmanNoArtifactIngredients.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanNoArtifactIngredients.TabIndex = 16
        Me.chkITBmanNoArtifactIngredients.Text = "No Artifact Ingredients"
        '
        'lblITBmanNoArtifactIngredients
        '
        Me.lblITBmanNoArtifactIngredients.Location = New System.Drawing.Point(208, 189)
        Me.lblITBmanNoArtifactIngredients.Name = "lblITBmanNoArtifactIngredients"
        Me.lblITBmanNoArtifactIngredients.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanNoArtifactIngredients.TabIndex = 17
        Me.lblITBmanNoArtifactIngredients.Text = "[?]"
        '
        'chkITBmanShowDamage
        '
        Me.chkITBmanShowDamage.Location = New System.Drawing.Point(6, 208)
        Me.chkITBmanShowDamage.Name = "chkITBmanShowDamage"
        Me.chkITBmanShowDamage.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanShowDamage.TabIndex = 18
        Me.chkITBmanShowDamage.Text = "Show All Damage"
        '
        'lblITBmanShowDamage
        '
        Me.lblITBmanShowDamage.Location = New System.Drawing.Point(208, 210)
        Me.lblITBmanShowDamage.Name = "lblITBmanShowDamage"
        Me.lblITBmanShowDamage.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanShowDamage.TabIndex = 19
        Me.lblITBmanShowDamage.Text = "[?]"
        '
        'chkITBmanShowPetDamage
        '
        Me.chkITBmanShowPetDamage.Location = New System.Drawing.Point(6, 229)
        Me.chkITBmanShowPetDamage.Name = "chkITBmanShowPetDamage"
        Me.chkITBmanShowPetDamage.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanShowPetDamage.TabIndex = 20
        Me.chkITBmanShowPetDamage.Text = "Show Pet Damage"
        '
        'lblITBmanShowPetDamage
        '
        Me.lblITBmanShowPetDamage.Location = New System.Drawing.Point(208, 231)
        Me.lblITBmanShowPetDamage.Name = "lblITBmanShowPetDamage"
        Me.lblITBmanShowPetDamage.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanShowPetDamage.TabIndex = 21
        Me.lblITBmanShowPetDamage.Text = "[?]"
        '
        'chkITBmanShowHidden
        '
        Me.chkITBmanShowHidden.Location = New System.Drawing.Point(6, 250)
        Me.chkITBmanShowHidden.Name = "chkITBmanShowHidden"
        Me.chkITBmanShowHidden.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanShowHidden.TabIndex = 22
        Me.chkITBmanShowHidden.Text = "Show Hidden"
        '
        'lblITBmanShowHidden
        '
        Me.lblITBmanShowHidden.Location = New System.Drawing.Point(208, 252)
        Me.lblITBmanShowHidden.Name = "lblITBmanShowHidden"
        Me.lblITBmanShowHidden.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanShowHidden.TabIndex = 23
        Me.lblITBmanShowHidden.Text = "[?]"
        '
        'chkITBmanShowItemsToggle
        '
        Me.chkITBmanShowItemsToggle.Location = New System.Drawing.Point(6, 271)
        Me.chkITBmanShowItemsToggle.Name = "chkITBmanShowItemsToggle"
        Me.chkITBmanShowItemsToggle.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanShowItemsToggle.TabIndex = 24
        Me.chkITBmanShowItemsToggle.Text = "Show Items Toggle"
        '
        'lblITBmanShowItemsToggle
        '
        Me.lblITBmanShowItemsToggle.Location = New System.Drawing.Point(208, 273)
        Me.lblITBmanShowItemsToggle.Name = "lblITBmanShowItemsToggle"
        Me.lblITBmanShowItemsToggle.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanShowItemsToggle.TabIndex = 25
        Me.lblITBmanShowItemsToggle.Text = "[?]"
        '
        'lblD2DITBmanShowItemsToggle
        '
        Me.lblD2DITBmanShowItemsToggle.ForeColor = System.Drawing.Color.Red
        Me.lblD2DITBmanShowItemsToggle.Location = New System.Drawing.Point(232, 273)
        Me.lblD2DITBmanShowItemsToggle.Name = "lblD2DITBmanShowItemsToggle"
        Me.lblD2DITBmanShowItemsToggle.Size = New System.Drawing.Size(28, 13)
        Me.lblD2DITBmanShowItemsToggle.TabIndex = 26
        Me.lblD2DITBmanShowItemsToggle.Text = "D2D"
        '
        'chkITBmanFlyingBodies
        '
        Me.chkITBmanFlyingBodies.Location = New System.Drawing.Point(6, 292)
        Me.chkITBmanFlyingBodies.Name = "chkITBmanFlyingBodies"
        Me.chkITBmanFlyingBodies.Size = New System.Drawing.Size(100, 17)
        Me.chkITBmanFlyingBodies.TabIndex = 27
        Me.chkITBmanFlyingBodies.Text = "Flying Bodies"
        '
        'lblITBmanFlyingBodies
        '
        Me.lblITBmanFlyingBodies.Location = New System.Drawing.Point(108, 294)
        Me.lblITBmanFlyingBodies.Name = "lblITBmanFlyingBodies"
        Me.lblITBmanFlyingBodies.Size = New System.Drawing.Size(150, 13)
        Me.lblITBmanFlyingBodies.TabIndex = 28
        Me.lblITBmanFlyingBodies.Text = "[?] (Lesser Flying Bodies)"
        '
        'chkITBmanRockinCriticals
        '
        Me.chkITBmanRockinCriticals.Location = New System.Drawing.Point(6, 313)
        Me.chkITBmanRockinCriticals.Name = "chkITBmanRockinCriticals"
        Me.chkITBmanRockinCriticals.Size = New System.Drawing.Size(200, 17)
        Me.chkITBmanRockinCriticals.TabIndex = 29
        Me.chkITBmanRockinCriticals.Text = "Rockin' Criticals"
        '
        'lblITBmanRockinCriticals
        '
        Me.lblITBmanRockinCriticals.Location = New System.Drawing.Point(208, 315)
        Me.lblITBmanRockinCriticals.Name = "lblITBmanRockinCriticals"
        Me.lblITBmanRockinCriticals.Size = New System.Drawing.Size(24, 13)
        Me.lblITBmanRockinCriticals.TabIndex = 30
        Me.lblITBmanRockinCriticals.Text = "[?]"
        '
        'fraITSoulSeekkor
        '
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSUndoMasteryAnytime)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSUndoMasteryAnytime)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblD2DSSITUndoMasteryAnytime)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSIgnoreItemRequirements)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSIgnoreItemRequirements)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSRemoveDeathPenalty)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSRemoveDeathPenalty)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSRemoveSkillCooldown)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSRemoveSkillCooldown)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSUnlimitedHealthPlayerMonsters)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSUnlimitedHealthPlayerMonsters)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSUnlimitedEnergyPlayerMonsters)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSUnlimitedEnergyPlayerMonsters)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSMoneyNeverGoesDown)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSMoneyNeverGoesDown)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSRemoveGoldCost)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSRemoveGoldCost)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSNoArtifactIngredients)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSNoArtifactIngredients)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblD2DITSSNoArtifactIngredients)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSDisableZeusSpeech)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSDisableZeusSpeech)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSDisplayAnger)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSDisplayAnger)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSLesserFlyingBodies)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSLesserFlyingBodies)
        Me.fraITSoulSeekkor.Controls.Add(Me.chkITSSAllBags)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblITSSAllBags)
        Me.fraITSoulSeekkor.Controls.Add(Me.lblAllBagsDirections)
        Me.fraITSoulSeekkor.Location = New System.Drawing.Point(278, 6)
        Me.fraITSoulSeekkor.Name = "fraITSoulSeekkor"
        Me.fraITSoulSeekkor.Size = New System.Drawing.Size(266, 341)
        Me.fraITSoulSeekkor.TabIndex = 1
        Me.fraITSoulSeekkor.TabStop = False
        Me.fraITSoulSeekkor.Text = "SoulSeekkor"
        '
        'chkITSSUndoMasteryAnytime
        '
        Me.chkITSSUndoMasteryAnytime.Location = New System.Drawing.Point(6, 19)
        Me.chkITSSUndoMasteryAnytime.Name = "chkITSSUndoMasteryAnytime"
        Me.chkITSSUndoMasteryAnytime.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSUndoMasteryAnytime.TabIndex = 0
        Me.chkITSSUndoMasteryAnytime.Text = "Undo Mastery Anytime"
        '
        'lblITSSUndoMasteryAnytime
        '
        Me.lblITSSUndoMasteryAnytime.Location = New System.Drawing.Point(208, 21)
        Me.lblITSSUndoMasteryAnytime.Name = "lblITSSUndoMasteryAnytime"
        Me.lblITSSUndoMasteryAnytime.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSUndoMasteryAnytime.TabIndex = 1
        Me.lblITSSUndoMasteryAnytime.Text = "[?]"
        '
        'lblD2DSSITUndoMasteryAnytime
        '
        Me.lblD2DSSITUndoMasteryAnytime.ForeColor = System.Drawing.Color.Red
        Me.lblD2DSSITUndoMasteryAnytime.Location = New System.Drawing.Point(232, 21)
        Me.lblD2DSSITUndoMasteryAnytime.Name = "lblD2DSSITUndoMasteryAnytime"
        Me.lblD2DSSITUndoMasteryAnytime.Size = New System.Drawing.Size(28, 13)
        Me.lblD2DSSITUndoMasteryAnytime.TabIndex = 2
        Me.lblD2DSSITUndoMasteryAnytime.Text = "D2D"
        '
        'chkITSSIgnoreItemRequirements
        '
        Me.chkITSSIgnoreItemRequirements.Location = New System.Drawing.Point(6, 40)
        Me.chkITSSIgnoreItemRequirements.Name = "chkITSSIgnoreItemRequirements"
        Me.chkITSSIgnoreItemRequirements.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSIgnoreItemRequirements.TabIndex = 3
        Me.chkITSSIgnoreItemRequirements.Text = "Ignore Item Requirements"
        '
        'lblITSSIgnoreItemRequirements
        '
        Me.lblITSSIgnoreItemRequirements.Location = New System.Drawing.Point(208, 42)
        Me.lblITSSIgnoreItemRequirements.Name = "lblITSSIgnoreItemRequirements"
        Me.lblITSSIgnoreItemRequirements.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSIgnoreItemRequirements.TabIndex = 4
        Me.lblITSSIgnoreItemRequirements.Text = "[?]"
        '
        'chkITSSRemoveDeathPenalty
        '
        Me.chkITSSRemoveDeathPenalty.Location = New System.Drawing.Point(6, 61)
        Me.chkITSSRemoveDeathPenalty.Name = "chkITSSRemoveDeathPenalty"
        Me.chkITSSRemoveDeathPenalty.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSRemoveDeathPenalty.TabIndex = 5
        Me.chkITSSRemoveDeathPenalty.Text = "Remove Death Penalty"
        '
        'lblITSSRemoveDeathPenalty
        '
        Me.lblITSSRemoveDeathPenalty.Location = New System.Drawing.Point(208, 63)
        Me.lblITSSRemoveDeathPenalty.Name = "lblITSSRemoveDeathPenalty"
        Me.lblITSSRemoveDeathPenalty.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSRemoveDeathPenalty.TabIndex = 6
        Me.lblITSSRemoveDeathPenalty.Text = "[?]"
        '
        'chkITSSRemoveSkillCooldown
        '
        Me.chkITSSRemoveSkillCooldown.Location = New System.Drawing.Point(6, 82)
        Me.chkITSSRemoveSkillCooldown.Name = "chkITSSRemoveSkillCooldown"
        Me.chkITSSRemoveSkillCooldown.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSRemoveSkillCooldown.TabIndex = 7
        Me.chkITSSRemoveSkillCooldown.Text = "Remove Skill Cooldown"
        '
        'lblITSSRemoveSkillCooldown
        '
        Me.lblITSSRemoveSkillCooldown.Location = New System.Drawing.Point(208, 84)
        Me.lblITSSRemoveSkillCooldown.Name = "lblITSSRemoveSkillCooldown"
        Me.lblITSSRemoveSkillCooldown.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSRemoveSkillCooldown.TabIndex = 8
        Me.lblITSSRemoveSkillCooldown.Text = "[?]"
        '
        'chkITSSUnlimitedHealthPlayerMonsters
        '
        Me.chkITSSUnlimitedHealthPlayerMonsters.Location = New System.Drawing.Point(6, 103)
        Me.chkITSSUnlimitedHealthPlayerMonsters.Name = "chkITSSUnlimitedHealthPlayerMonsters"
        Me.chkITSSUnlimitedHealthPlayerMonsters.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSUnlimitedHealthPlayerMonsters.TabIndex = 9
        Me.chkITSSUnlimitedHealthPlayerMonsters.Text = "Unlimited Health (Player/Monsters)"
        '
        'lblITSSUnlimitedHealthPlayerMonsters
        '
        Me.lblITSSUnlimitedHealthPlayerMonsters.Location = New System.Drawing.Point(208, 105)
        Me.lblITSSUnlimitedHealthPlayerMonsters.Name = "lblITSSUnlimitedHealthPlayerMonsters"
        Me.lblITSSUnlimitedHealthPlayerMonsters.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSUnlimitedHealthPlayerMonsters.TabIndex = 10
        Me.lblITSSUnlimitedHealthPlayerMonsters.Text = "[?]"
        '
        'chkITSSUnlimitedEnergyPlayerMonsters
        '
        Me.chkITSSUnlimitedEnergyPlayerMonsters.Location = New System.Drawing.Point(6, 124)
        Me.chkITSSUnlimitedEnergyPlayerMonsters.Name = "chkITSSUnlimitedEnergyPlayerMonsters"
        Me.chkITSSUnlimitedEnergyPlayerMonsters.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSUnlimitedEnergyPlayerMonsters.TabIndex = 11
        Me.chkITSSUnlimitedEnergyPlayerMonsters.Text = "Unlimited Energy (Player/Monsters)"
        '
        'lblITSSUnlimitedEnergyPlayerMonsters
        '
        Me.lblITSSUnlimitedEnergyPlayerMonsters.Location = New System.Drawing.Point(208, 126)
        Me.lblITSSUnlimitedEnergyPlayerMonsters.Name = "lblITSSUnlimitedEnergyPlayerMonsters"
        Me.lblITSSUnlimitedEnergyPlayerMonsters.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSUnlimitedEnergyPlayerMonsters.TabIndex = 12
        Me.lblITSSUnlimitedEnergyPlayerMonsters.Text = "[?]"
        '
        'chkITSSMoneyNeverGoesDown
        '
        Me.chkITSSMoneyNeverGoesDown.Location = New System.Drawing.Point(6, 145)
        Me.chkITSSMoneyNeverGoesDown.Name = "chkITSSMoneyNeverGoesDown"
        Me.chkITSSMoneyNeverGoesDown.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSMoneyNeverGoesDown.TabIndex = 13
        Me.chkITSSMoneyNeverGoesDown.Text = "Money Never Goes Down"
        '
        'lblITSSMoneyNeverGoesDown
        '
        Me.lblITSSMoneyNeverGoesDown.Location = New System.Drawing.Point(208, 147)
        Me.lblITSSMoneyNeverGoesDown.Name = "lblITSSMoneyNeverGoesDown"
        Me.lblITSSMoneyNeverGoesDown.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSMoneyNeverGoesDown.TabIndex = 14
        Me.lblITSSMoneyNeverGoesDown.Text = "[?]"
        '
        'chkITSSRemoveGoldCost
        '
        Me.chkITSSRemoveGoldCost.Location = New System.Drawing.Point(6, 166)
        Me.chkITSSRemoveGoldCost.Name = "chkITSSRemoveGoldCost"
        Me.chkITSSRemoveGoldCost.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSRemoveGoldCost.TabIndex = 15
        Me.chkITSSRemoveGoldCost.Text = "Remove Gold Cost"
        '
        'lblITSSRemoveGoldCost
        '
        Me.lblITSSRemoveGoldCost.Location = New System.Drawing.Point(208, 168)
        Me.lblITSSRemoveGoldCost.Name = "lblITSSRemoveGoldCost"
        Me.lblITSSRemoveGoldCost.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSRemoveGoldCost.TabIndex = 16
        Me.lblITSSRemoveGoldCost.Text = "[?]"
        '
        'chkITSSNoArtifactIngredients
        '
        Me.chkITSSNoArtifactIngredients.Location = New System.Drawing.Point(6, 187)
        Me.chkITSSNoArtifactIngredients.Name = "chkITSSNoArtifactIngredients"
        Me.chkITSSNoArtifactIngredients.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSNoArtifactIngredients.TabIndex = 17
        Me.chkITSSNoArtifactIngredients.Text = "No Artifact Ingredients"
        '
        'lblITSSNoArtifactIngredients
        '
        Me.lblITSSNoArtifactIngredients.Location = New System.Drawing.Point(208, 189)
        Me.lblITSSNoArtifactIngredients.Name = "lblITSSNoArtifactIngredients"
        Me.lblITSSNoArtifactIngredients.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSNoArtifactIngredients.TabIndex = 18
        Me.lblITSSNoArtifactIngredients.Text = "[?]"
        '
        'lblD2DITSSNoArtifactIngredients
        '
        Me.lblD2DITSSNoArtifactIngredients.ForeColor = System.Drawing.Color.Red
        Me.lblD2DITSSNoArtifactIngredients.Location = New System.Drawing.Point(232, 189)
        Me.lblD2DITSSNoArtifactIngredients.Name = "lblD2DITSSNoArtifactIngredients"
        Me.lblD2DITSSNoArtifactIngredients.Size = New System.Drawing.Size(28, 13)
        Me.lblD2DITSSNoArtifactIngredients.TabIndex = 19
        Me.lblD2DITSSNoArtifactIngredients.Text = "D2D"
        '
        'chkITSSDisableZeusSpeech
        '
        Me.chkITSSDisableZeusSpeech.Location = New System.Drawing.Point(6, 208)
        Me.chkITSSDisableZeusSpeech.Name = "chkITSSDisableZeusSpeech"
        Me.chkITSSDisableZeusSpeech.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSDisableZeusSpeech.TabIndex = 20
        Me.chkITSSDisableZeusSpeech.Text = "Disable Zeus Speech"
        '
        'lblITSSDisableZeusSpeech
        '
        Me.lblITSSDisableZeusSpeech.Location = New System.Drawing.Point(208, 210)
        Me.lblITSSDisableZeusSpeech.Name = "lblITSSDisableZeusSpeech"
        Me.lblITSSDisableZeusSpeech.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSDisableZeusSpeech.TabIndex = 21
        Me.lblITSSDisableZeusSpeech.Text = "[?]"
        '
        'chkITSSDisplayAnger
        '
        Me.chkITSSDisplayAnger.Location = New System.Drawing.Point(6, 229)
        Me.chkITSSDisplayAnger.Name = "chkITSSDisplayAnger"
        Me.chkITSSDisplayAnger.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSDisplayAnger.TabIndex = 22
        Me.chkITSSDisplayAnger.Text = "Display Anger"
        '
        'lblITSSDisplayAnger
        '
        Me.lblITSSDisplayAnger.Location = New System.Drawing.Point(208, 231)
        Me.lblITSSDisplayAnger.Name = "lblITSSDisplayAnger"
        Me.lblITSSDisplayAnger.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSDisplayAnger.TabIndex = 23
        Me.lblITSSDisplayAnger.Text = "[?]"
        '
        'chkITSSLesserFlyingBodies
        '
        Me.chkITSSLesserFlyingBodies.Location = New System.Drawing.Point(6, 250)
        Me.chkITSSLesserFlyingBodies.Name = "chkITSSLesserFlyingBodies"
        Me.chkITSSLesserFlyingBodies.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSLesserFlyingBodies.TabIndex = 24
        Me.chkITSSLesserFlyingBodies.Text = "Lesser Flying Bodies"
        '
        'lblITSSLesserFlyingBodies
        '
        Me.lblITSSLesserFlyingBodies.Location = New System.Drawing.Point(208, 252)
        Me.lblITSSLesserFlyingBodies.Name = "lblITSSLesserFlyingBodies"
        Me.lblITSSLesserFlyingBodies.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSLesserFlyingBodies.TabIndex = 25
        Me.lblITSSLesserFlyingBodies.Text = "[?]"
        '
        'chkITSSAllBags
        '
        Me.chkITSSAllBags.Location = New System.Drawing.Point(6, 271)
        Me.chkITSSAllBags.Name = "chkITSSAllBags"
        Me.chkITSSAllBags.Size = New System.Drawing.Size(200, 17)
        Me.chkITSSAllBags.TabIndex = 26
        Me.chkITSSAllBags.Text = "All Bags"
        '
        'lblITSSAllBags
        '
        Me.lblITSSAllBags.Location = New System.Drawing.Point(208, 273)
        Me.lblITSSAllBags.Name = "lblITSSAllBags"
        Me.lblITSSAllBags.Size = New System.Drawing.Size(24, 13)
        Me.lblITSSAllBags.TabIndex = 27
        Me.lblITSSAllBags.Text = "[?]"
        '
        'lblAllBagsDirections
        '
        Me.lblAllBagsDirections.Location = New System.Drawing.Point(6, 294)
        Me.lblAllBagsDirections.Name = "lblAllBagsDirections"
        Me.lblAllBagsDirections.Size = New System.Drawing.Size(254, 28)
        Me.lblAllBagsDirections.TabIndex = 28
        Me.lblAllBagsDirections.Text = "All Bags: directions [?]"
        '
        'fraITTeamAGRU
        '
        Me.fraITTeamAGRU.Controls.Add(Me.chkITNoGoldDrops)
        Me.fraITTeamAGRU.Controls.Add(Me.lblITNoGoldDrops)
        Me.fraITTeamAGRU.Location = New System.Drawing.Point(550, 6)
        Me.fraITTeamAGRU.Name = "fraITTeamAGRU"
        Me.fraITTeamAGRU.Size = New System.Drawing.Size(266, 46)
        Me.fraITTeamAGRU.TabIndex = 2
        Me.fraITTeamAGRU.TabStop = False
        Me.fraITTeamAGRU.Text = "TeamAGRU"
        '
        'chkITNoGoldDrops
        '
        Me.chkITNoGoldDrops.Location = New System.Drawing.Point(6, 19)
        Me.chkITNoGoldDrops.Name = "chkITNoGoldDrops"
        Me.chkITNoGoldDrops.Size = New System.Drawing.Size(200, 17)
        Me.chkITNoGoldDrops.TabIndex = 0
        Me.chkITNoGoldDrops.Text = "No Gold Drops"
        '
        'lblITNoGoldDrops
        '
        Me.lblITNoGoldDrops.Location = New System.Drawing.Point(208, 21)
        Me.lblITNoGoldDrops.Name = "lblITNoGoldDrops"
        Me.lblITNoGoldDrops.Size = New System.Drawing.Size(24, 13)
        Me.lblITNoGoldDrops.TabIndex = 1
        Me.lblITNoGoldDrops.Text = "[?]"
        '
        'fraITMaxSound
        '
        Me.fraITMaxSound.Controls.Add(Me.chkITMaxSoundFreezeTime)
        Me.fraITMaxSound.Controls.Add(Me.lblITMaxSoundFreezeTime)
        Me.fraITMaxSound.Location = New System.Drawing.Point(550, 59)
        Me.fraITMaxSound.Name = "fraITMaxSound"
        Me.fraITMaxSound.Size = New System.Drawing.Size(266, 46)
        Me.fraITMaxSound.TabIndex = 3
        Me.fraITMaxSound.TabStop = False
        Me.fraITMaxSound.Text = "MaxSound"
        '
        'chkITMaxSoundFreezeTime
        '
        Me.chkITMaxSoundFreezeTime.Location = New System.Drawing.Point(6, 19)
        Me.chkITMaxSoundFreezeTime.Name = "chkITMaxSoundFreezeTime"
        Me.chkITMaxSoundFreezeTime.Size = New System.Drawing.Size(200, 17)
        Me.chkITMaxSoundFreezeTime.TabIndex = 0
        Me.chkITMaxSoundFreezeTime.Text = "Freeze Time"
        '
        'lblITMaxSoundFreezeTime
        '
        Me.lblITMaxSoundFreezeTime.Location = New System.Drawing.Point(208, 21)
        Me.lblITMaxSoundFreezeTime.Name = "lblITMaxSoundFreezeTime"
        Me.lblITMaxSoundFreezeTime.Size = New System.Drawing.Size(24, 13)
        Me.lblITMaxSoundFreezeTime.TabIndex = 1
        Me.lblITMaxSoundFreezeTime.Text = "[?]"
        '
        'fraITRaven
        '
        Me.fraITRaven.Controls.Add(Me.chkITRavenExperienceMultiplier)
        Me.fraITRaven.Controls.Add(Me.lblITRavenExperienceMultiplier)
        Me.fraITRaven.Controls.Add(Me.chkITRavenStatsPerLevel)
        Me.fraITRaven.Controls.Add(Me.lblITRavenStatsPerLevel)
        Me.fraITRaven.Controls.Add(Me.chkITRavenSkillsPerLevel)
        Me.fraITRaven.Controls.Add(Me.lblITRavenSkillsPerLevel)
        Me.fraITRaven.Controls.Add(Me.chkITRavenChanceMultiplier)
        Me.fraITRaven.Controls.Add(Me.lblITRavenChanceMultiplier)
        Me.fraITRaven.Controls.Add(Me.chkITRavenChestItems)
        Me.fraITRaven.Controls.Add(Me.lblITRavenChestItems)
        Me.fraITRaven.Location = New System.Drawing.Point(550, 112)
        Me.fraITRaven.Name = "fraITRaven"
        Me.fraITRaven.Size = New System.Drawing.Size(266, 130)
        Me.fraITRaven.TabIndex = 4
        Me.fraITRaven.TabStop = False
        Me.fraITRaven.Text = "Raven"
        '
        'chkITRavenExperienceMultiplier
        '
        Me.chkITRavenExperienceMultiplier.Location = New System.Drawing.Point(6, 19)
        Me.chkITRavenExperienceMultiplier.Name = "chkITRavenExperienceMultiplier"
        Me.chkITRavenExperienceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkITRavenExperienceMultiplier.TabIndex = 0
        Me.chkITRavenExperienceMultiplier.Text = "Experience Multiplier"
        '
        'lblITRavenExperienceMultiplier
        '
        Me.lblITRavenExperienceMultiplier.Location = New System.Drawing.Point(208, 21)
        Me.lblITRavenExperienceMultiplier.Name = "lblITRavenExperienceMultiplier"
        Me.lblITRavenExperienceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblITRavenExperienceMultiplier.TabIndex = 1
        Me.lblITRavenExperienceMultiplier.Text = "[?]"
        '
        'chkITRavenStatsPerLevel
        '
        Me.chkITRavenStatsPerLevel.Location = New System.Drawing.Point(6, 40)
        Me.chkITRavenStatsPerLevel.Name = "chkITRavenStatsPerLevel"
        Me.chkITRavenStatsPerLevel.Size = New System.Drawing.Size(200, 17)
        Me.chkITRavenStatsPerLevel.TabIndex = 2
        Me.chkITRavenStatsPerLevel.Text = "Stats Per Level"
        '
        'lblITRavenStatsPerLevel
        '
        Me.lblITRavenStatsPerLevel.Location = New System.Drawing.Point(208, 42)
        Me.lblITRavenStatsPerLevel.Name = "lblITRavenStatsPerLevel"
        Me.lblITRavenStatsPerLevel.Size = New System.Drawing.Size(24, 13)
        Me.lblITRavenStatsPerLevel.TabIndex = 3
        Me.lblITRavenStatsPerLevel.Text = "[?]"
        '
        'chkITRavenSkillsPerLevel
        '
        Me.chkITRavenSkillsPerLevel.Location = New System.Drawing.Point(6, 61)
        Me.chkITRavenSkillsPerLevel.Name = "chkITRavenSkillsPerLevel"
        Me.chkITRavenSkillsPerLevel.Size = New System.Drawing.Size(200, 17)
        Me.chkITRavenSkillsPerLevel.TabIndex = 4
        Me.chkITRavenSkillsPerLevel.Text = "Skills Per Level"
        '
        'lblITRavenSkillsPerLevel
        '
        Me.lblITRavenSkillsPerLevel.Location = New System.Drawing.Point(208, 63)
        Me.lblITRavenSkillsPerLevel.Name = "lblITRavenSkillsPerLevel"
        Me.lblITRavenSkillsPerLevel.Size = New System.Drawing.Size(24, 13)
        Me.lblITRavenSkillsPerLevel.TabIndex = 5
        Me.lblITRavenSkillsPerLevel.Text = "[?]"
        '
        'chkITRavenChanceMultiplier
        '
        Me.chkITRavenChanceMultiplier.Location = New System.Drawing.Point(6, 82)
        Me.chkITRavenChanceMultiplier.Name = "chkITRavenChanceMultiplier"
        Me.chkITRavenChanceMultiplier.Size = New System.Drawing.Size(200, 17)
        Me.chkITRavenChanceMultiplier.TabIndex = 6
        Me.chkITRavenChanceMultiplier.Text = "Chance Multiplier"
        '
        'lblITRavenChanceMultiplier
        '
        Me.lblITRavenChanceMultiplier.Location = New System.Drawing.Point(208, 84)
        Me.lblITRavenChanceMultiplier.Name = "lblITRavenChanceMultiplier"
        Me.lblITRavenChanceMultiplier.Size = New System.Drawing.Size(24, 13)
        Me.lblITRavenChanceMultiplier.TabIndex = 7
        Me.lblITRavenChanceMultiplier.Text = "[?]"
        '
        'chkITRavenChestItems
        '
        Me.chkITRavenChestItems.Location = New System.Drawing.Point(6, 103)
        Me.chkITRavenChestItems.Name = "chkITRavenChestItems"
        Me.chkITRavenChestItems.Size = New System.Drawing.Size(200, 17)
        Me.chkITRavenChestItems.TabIndex = 8
        Me.chkITRavenChestItems.Text = "Chest Items"
        '
        'lblITRavenChestItems
        '
        Me.lblITRavenChestItems.Location = New System.Drawing.Point(208, 105)
        Me.lblITRavenChestItems.Name = "lblITRavenChestItems"
        Me.lblITRavenChestItems.Size = New System.Drawing.Size(24, 13)
        Me.lblITRavenChestItems.TabIndex = 9
        Me.lblITRavenChestItems.Text = "[?]"
        '
        'UserMade
        '
        Me.UserMade.Location = New System.Drawing.Point(4, 22)
        Me.UserMade.Name = "UserMade"
        Me.UserMade.Size = New System.Drawing.Size(822, 353)
        Me.UserMade.TabIndex = 2
        Me.UserMade.Tag = "User Made"
        Me.UserMade.Text = "User Made"
        Me.UserMade.UseVisualStyleBackColor = True
        '
        'lblGameNote
        '
        Me.lblGameNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGameNote.Location = New System.Drawing.Point(6, 415)
        Me.lblGameNote.Name = "lblGameNote"
        Me.lblGameNote.Size = New System.Drawing.Size(520, 30)
        Me.lblGameNote.TabIndex = 2
        Me.lblGameNote.Text = "NOTE: The game must be closed while mods are applied or removed.  Blue = mod is active; greyed out = not available for your game version."
        '
        'lblD2DCompatible
        '
        Me.lblD2DCompatible.ForeColor = System.Drawing.Color.Red
        Me.lblD2DCompatible.Location = New System.Drawing.Point(540, 424)
        Me.lblD2DCompatible.Name = "lblD2DCompatible"
        Me.lblD2DCompatible.Size = New System.Drawing.Size(170, 13)
        Me.lblD2DCompatible.TabIndex = 3
        Me.lblD2DCompatible.Text = "D2D = Direct2Drive compatible"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(759, 417)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(65, 27)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 5000
        '
        'frmMods
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 451)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblD2DCompatible)
        Me.Controls.Add(Me.lblGameNote)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.MenuStripMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStripMain
        Me.MaximizeBox = False
        Me.Name = "frmMods"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mods By The Community"
        Me.tabMain.ResumeLayout(False)
        Me.TQ.ResumeLayout(False)
        Me.fraBman.ResumeLayout(False)
        Me.fraSoulSeekkor.ResumeLayout(False)
        Me.fraTeamAGRU.ResumeLayout(False)
        Me.fraMaxSound.ResumeLayout(False)
        Me.fraRaven.ResumeLayout(False)
        Me.IT.ResumeLayout(False)
        Me.fraITBman.ResumeLayout(False)
        Me.fraITSoulSeekkor.ResumeLayout(False)
        Me.fraITTeamAGRU.ResumeLayout(False)
        Me.fraITMaxSound.ResumeLayout(False)
        Me.fraITRaven.ResumeLayout(False)
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents TQ As System.Windows.Forms.TabPage
    Friend WithEvents IT As System.Windows.Forms.TabPage
    Friend WithEvents UserMade As System.Windows.Forms.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents lblGameNote As System.Windows.Forms.Label
    Friend WithEvents fraITSoulSeekkor As System.Windows.Forms.GroupBox
    Friend WithEvents chkITSSUndoMasteryAnytime As System.Windows.Forms.CheckBox
    Friend WithEvents lblD2DSSITUndoMasteryAnytime As System.Windows.Forms.Label
    Friend WithEvents lblITSSUnlimitedEnergyPlayerMonsters As System.Windows.Forms.Label
    Friend WithEvents chkITSSUnlimitedEnergyPlayerMonsters As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSUnlimitedHealthPlayerMonsters As System.Windows.Forms.Label
    Friend WithEvents chkITSSUnlimitedHealthPlayerMonsters As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSMoneyNeverGoesDown As System.Windows.Forms.Label
    Friend WithEvents chkITSSMoneyNeverGoesDown As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSDisableZeusSpeech As System.Windows.Forms.Label
    Friend WithEvents chkITSSDisableZeusSpeech As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSUndoMasteryAnytime As System.Windows.Forms.Label
    Friend WithEvents lblITSSRemoveSkillCooldown As System.Windows.Forms.Label
    Friend WithEvents chkITSSRemoveSkillCooldown As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSRemoveDeathPenalty As System.Windows.Forms.Label
    Friend WithEvents chkITSSRemoveDeathPenalty As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSRemoveGoldCost As System.Windows.Forms.Label
    Friend WithEvents chkITSSRemoveGoldCost As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSNoArtifactIngredients As System.Windows.Forms.Label
    Friend WithEvents chkITSSNoArtifactIngredients As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSIgnoreItemRequirements As System.Windows.Forms.Label
    Friend WithEvents chkITSSIgnoreItemRequirements As System.Windows.Forms.CheckBox
    Friend WithEvents fraITBman As System.Windows.Forms.GroupBox
    Friend WithEvents lblITBmanShowItemsToggle As System.Windows.Forms.Label
    Friend WithEvents chkITBmanShowItemsToggle As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanUniqueChanceMultiplier As System.Windows.Forms.Label
    Friend WithEvents chkITBmanUniqueChanceMultiplier As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanRemoveUncommonItems As System.Windows.Forms.Label
    Friend WithEvents chkITBmanRemoveUncommonItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanRemoveCommonItems As System.Windows.Forms.Label
    Friend WithEvents chkITBmanRemoveCommonItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanRemoveBrokenItems As System.Windows.Forms.Label
    Friend WithEvents chkITBmanRemoveBrokenItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanRelicsInAll As System.Windows.Forms.Label
    Friend WithEvents chkITBmanRelicsInAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblITBmanRelicsAreRelative As System.Windows.Forms.Label
    Friend WithEvents chkITBmanRelicsAreRelative As System.Windows.Forms.CheckBox
End Class
