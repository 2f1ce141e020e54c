Partial Class frmMain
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    'City boxes chkCity0..29 (Greece 0-6, Egypt 7-13, Orient 14-21, Hades 22-29): each Tag is
    'the waypoint id that LoadWaypoints looks for, written as colon-separated decimal character
    'codes. The id is a region prefix plus the two-digit box number, e.g. chkCity7 = "EGY07" =
    '"69:71:89:48:55". All ids have the same length, so none is contained in another.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunTQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunTQPVP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainRunIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainGameOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainDisableIntroVideos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainDisableITIntroVideo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainChangeCDKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainChangeITCDKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMainGameSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMainExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterExpandCaravan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterExpandSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterAdvancedCaravanOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharacterViewHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterViewInventory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharacterCopyToMainQuest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterMakeACopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharacterRestoreORIG = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharacterResetUniqueID = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharacterDeleteCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCharacterDeleteORIGBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangesUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangesUndoAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChangesSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChangesSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModsBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinksMyTQWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinksMyWebsiteForums = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLinksWordsFromTheSoul = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLinksTitanQuestNet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinksTQITWiki = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLinksRavensModsDownloads = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIGNWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLinksCommunityPatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadUpdateNow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadLite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadFull = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadCBFP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadOriginalGameFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadTQLoot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadITLoot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadBmansTQVault = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadBmansTQVaultNI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadBmansTQVaultS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadRavensTQMercury = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadDeighvydsITCameraMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadDeighvydsTQCameraMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadMaxMcGuiresTextureViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadBenjaminHaischArcExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadPreedsGetItAllModule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadItemusModule = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownloadAllSkinsIT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDownloadAllSkinsTQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.Main = New System.Windows.Forms.TabPage()
        Me.lblCharacters = New System.Windows.Forms.Label()
        Me.lblCharTotal = New System.Windows.Forms.Label()
        Me.lstCharList = New System.Windows.Forms.ListBox()
        Me.lstCharFiles = New System.Windows.Forms.ListBox()
        Me.cmdPatchGame = New System.Windows.Forms.Button()
        Me.lblPatchGameInformation = New System.Windows.Forms.Label()
        Me.cmdFixCaravanFiles = New System.Windows.Forms.Button()
        Me.lblFixAllInformation = New System.Windows.Forms.Label()
        Me.picDefilerLogo = New System.Windows.Forms.PictureBox()
        Me.lblLatestNews = New System.Windows.Forms.Label()
        Me.btnUpdateNow = New System.Windows.Forms.Button()
        Me.cmdGetNews = New System.Windows.Forms.Button()
        Me.rtfLatestNews = New System.Windows.Forms.RichTextBox()
        Me.lblQuoteOfTheDay = New System.Windows.Forms.Label()
        Me.lblQuoteLink = New System.Windows.Forms.LinkLabel()
        Me.lblQOTD = New System.Windows.Forms.Label()
        Me.Character = New System.Windows.Forms.TabPage()
        Me.tabStats = New System.Windows.Forms.TabControl()
        Me.Basic = New System.Windows.Forms.TabPage()
        Me.lblDisplayName = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmdChangeCharacterName = New System.Windows.Forms.Button()
        Me.lblDisplayLevel = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.cmdChangeLevel = New System.Windows.Forms.Button()
        Me.lblDisplayExperience = New System.Windows.Forms.Label()
        Me.lblExperience = New System.Windows.Forms.Label()
        Me.cmdChangeExperience = New System.Windows.Forms.Button()
        Me.lblDisplayGold = New System.Windows.Forms.Label()
        Me.lblGold = New System.Windows.Forms.Label()
        Me.cmdChangeGold = New System.Windows.Forms.Button()
        Me.lblGender = New System.Windows.Forms.Label()
        Me.optMale = New System.Windows.Forms.RadioButton()
        Me.optFemale = New System.Windows.Forms.RadioButton()
        Me.lblTunicColor = New System.Windows.Forms.Label()
        Me.cboTunicColor = New System.Windows.Forms.ComboBox()
        Me.cmdLevelMeUp = New System.Windows.Forms.Button()
        Me.lblLevelMeUp = New System.Windows.Forms.Label()
        Me.Stats = New System.Windows.Forms.TabPage()
        Me.lblCurrentStats = New System.Windows.Forms.Label()
        Me.lblDisplayStrength = New System.Windows.Forms.Label()
        Me.lblStrength = New System.Windows.Forms.Label()
        Me.cmdChangeStrength = New System.Windows.Forms.Button()
        Me.lblDisplayDexterity = New System.Windows.Forms.Label()
        Me.lblDexterity = New System.Windows.Forms.Label()
        Me.cmdChangeDexterity = New System.Windows.Forms.Button()
        Me.lblDisplayIntelligence = New System.Windows.Forms.Label()
        Me.lblIntelligence = New System.Windows.Forms.Label()
        Me.cmdChangeIntelligence = New System.Windows.Forms.Button()
        Me.lblDisplayHealth = New System.Windows.Forms.Label()
        Me.lblHealth = New System.Windows.Forms.Label()
        Me.cmdChangeHealth = New System.Windows.Forms.Button()
        Me.lblDisplayEnergy = New System.Windows.Forms.Label()
        Me.lblEnergy = New System.Windows.Forms.Label()
        Me.cmdChangeEnergy = New System.Windows.Forms.Button()
        Me.lblDisplayStatPoints = New System.Windows.Forms.Label()
        Me.lblStatPoints = New System.Windows.Forms.Label()
        Me.cmdChangeStatPoints = New System.Windows.Forms.Button()
        Me.lblBaseNote = New System.Windows.Forms.Label()
        Me.Masteries = New System.Windows.Forms.TabPage()
        Me.fraSkillPoints = New System.Windows.Forms.GroupBox()
        Me.lblDisplaySkillPoints = New System.Windows.Forms.Label()
        Me.lblSkillPoints = New System.Windows.Forms.Label()
        Me.cmdChangeSkillPoints = New System.Windows.Forms.Button()
        Me.lblDisplayReclamationPoints = New System.Windows.Forms.Label()
        Me.lblReclamationPoints = New System.Windows.Forms.Label()
        Me.cmdChangeReclamationPoints = New System.Windows.Forms.Button()
        Me.lblReclamationNote = New System.Windows.Forms.Label()
        Me.fraMasteries = New System.Windows.Forms.GroupBox()
        Me.lblDisplayMasteryOne = New System.Windows.Forms.Label()
        Me.lblMasteryOne = New System.Windows.Forms.Label()
        Me.cmdResetMasteryOne = New System.Windows.Forms.Button()
        Me.lblDisplayMasteryTwo = New System.Windows.Forms.Label()
        Me.lblMasteryTwo = New System.Windows.Forms.Label()
        Me.cmdResetMasteryTwo = New System.Windows.Forms.Button()
        Me.lblMasteryNote = New System.Windows.Forms.Label()
        Me.lblMasteriesAvailable = New System.Windows.Forms.Label()
        Me.cboMasteriesAvailable = New System.Windows.Forms.ComboBox()
        Me.lblMasteryCheat = New System.Windows.Forms.Label()
        Me.SkillsList = New System.Windows.Forms.TabPage()
        Me.lblYourSkills = New System.Windows.Forms.Label()
        Me.lstSkills = New System.Windows.Forms.ListBox()
        Me.lstSkillsIndex = New System.Windows.Forms.ListBox()
        Me.lblTotalSkills = New System.Windows.Forms.Label()
        Me.lblSkillsOrderNote = New System.Windows.Forms.Label()
        Me.lblDisplaySkillRecord = New System.Windows.Forms.Label()
        Me.lblSkillRecord = New System.Windows.Forms.Label()
        Me.lblDisplaySkillLevel = New System.Windows.Forms.Label()
        Me.lblSkillLevel = New System.Windows.Forms.Label()
        Me.cmdChangeSkillLevel = New System.Windows.Forms.Button()
        Me.cmdDeleteSkill = New System.Windows.Forms.Button()
        Me.fraCalculator = New System.Windows.Forms.GroupBox()
        Me.lblDisplayCalculator = New System.Windows.Forms.Label()
        Me.lblCalculator = New System.Windows.Forms.Label()
        Me.cmdAddCalculator = New System.Windows.Forms.Button()
        Me.cmdClrCalculator = New System.Windows.Forms.Button()
        Me.lblCalculatorNote = New System.Windows.Forms.Label()
        Me.DiffWPs = New System.Windows.Forms.TabPage()
        Me.lblHighestOpen = New System.Windows.Forms.Label()
        Me.cboHighestDifficulty = New System.Windows.Forms.ComboBox()
        Me.fraSelectDifficulty = New System.Windows.Forms.GroupBox()
        Me.optWPsNormal = New System.Windows.Forms.RadioButton()
        Me.optWPsEpic = New System.Windows.Forms.RadioButton()
        Me.optWPsLegendary = New System.Windows.Forms.RadioButton()
        Me.lblGreece = New System.Windows.Forms.Label()
        Me.chkCheckAllGreece = New System.Windows.Forms.CheckBox()
        Me.chkCity0 = New System.Windows.Forms.CheckBox()
        Me.chkCity1 = New System.Windows.Forms.CheckBox()
        Me.chkCity2 = New System.Windows.Forms.CheckBox()
        Me.chkCity3 = New System.Windows.Forms.CheckBox()
        Me.chkCity4 = New System.Windows.Forms.CheckBox()
        Me.chkCity5 = New System.Windows.Forms.CheckBox()
        Me.chkCity6 = New System.Windows.Forms.CheckBox()
        Me.lblEgypt = New System.Windows.Forms.Label()
        Me.chkCheckAllEgypt = New System.Windows.Forms.CheckBox()
        Me.chkCity7 = New System.Windows.Forms.CheckBox()
        Me.chkCity8 = New System.Windows.Forms.CheckBox()
        Me.chkCity9 = New System.Windows.Forms.CheckBox()
        Me.chkCity10 = New System.Windows.Forms.CheckBox()
        Me.chkCity11 = New System.Windows.Forms.CheckBox()
        Me.chkCity12 = New System.Windows.Forms.CheckBox()
        Me.chkCity13 = New System.Windows.Forms.CheckBox()
        Me.lblOrient = New System.Windows.Forms.Label()
        Me.chkCheckAllOrient = New System.Windows.Forms.CheckBox()
        Me.chkCity14 = New System.Windows.Forms.CheckBox()
        Me.chkCity15 = New System.Windows.Forms.CheckBox()
        Me.chkCity16 = New System.Windows.Forms.CheckBox()
        Me.chkCity17 = New System.Windows.Forms.CheckBox()
        Me.chkCity18 = New System.Windows.Forms.CheckBox()
        Me.chkCity19 = New System.Windows.Forms.CheckBox()
        Me.chkCity20 = New System.Windows.Forms.CheckBox()
        Me.chkCity21 = New System.Windows.Forms.CheckBox()
        Me.lblHades = New System.Windows.Forms.Label()
        Me.chkCheckAllHades = New System.Windows.Forms.CheckBox()
        Me.chkCity22 = New System.Windows.Forms.CheckBox()
        Me.chkCity23 = New System.Windows.Forms.CheckBox()
        Me.chkCity24 = New System.Windows.Forms.CheckBox()
        Me.chkCity25 = New System.Windows.Forms.CheckBox()
        Me.chkCity26 = New System.Windows.Forms.CheckBox()
        Me.chkCity27 = New System.Windows.Forms.CheckBox()
        Me.chkCity28 = New System.Windows.Forms.CheckBox()
        Me.chkCity29 = New System.Windows.Forms.CheckBox()
        Me.cmdSaveWPData = New System.Windows.Forms.Button()
        Me.Rebirth = New System.Windows.Forms.TabPage()
        Me.fraRebirths = New System.Windows.Forms.GroupBox()
        Me.optRFNormal = New System.Windows.Forms.RadioButton()
        Me.lblRFNormal = New System.Windows.Forms.Label()
        Me.optRFEpic = New System.Windows.Forms.RadioButton()
        Me.lblRFEpic = New System.Windows.Forms.Label()
        Me.optRFLegendary = New System.Windows.Forms.RadioButton()
        Me.lblRFLegendary = New System.Windows.Forms.Label()
        Me.lblStartingLocation = New System.Windows.Forms.Label()
        Me.lblSLDifficulty = New System.Windows.Forms.Label()
        Me.cboStartingLocation = New System.Windows.Forms.ComboBox()
        Me.cmdSetRF = New System.Windows.Forms.Button()
        Me.lblRFShorcuts = New System.Windows.Forms.Label()
        Me.cboRFShortcuts = New System.Windows.Forms.ComboBox()
        Me.lblRebirthNote = New System.Windows.Forms.Label()
        Me.DeathsKills = New System.Windows.Forms.TabPage()
        Me.lblDisplayNumberOfDeaths = New System.Windows.Forms.Label()
        Me.lblNumberOfDeaths = New System.Windows.Forms.Label()
        Me.lblDisplayNumberOfKills = New System.Windows.Forms.Label()
        Me.lblNumberOfKills = New System.Windows.Forms.Label()
        Me.lblDisplayKillToDeathRatio = New System.Windows.Forms.Label()
        Me.lblKillToDeathRatio = New System.Windows.Forms.Label()
        Me.lblDisplayKillToLevelRatio = New System.Windows.Forms.Label()
        Me.lblKillToLevelRatio = New System.Windows.Forms.Label()
        Me.lblDisplayXPToLevelRatio = New System.Windows.Forms.Label()
        Me.lblXPToLevelRatio = New System.Windows.Forms.Label()
        Me.lblDisplayExperienceFromKills = New System.Windows.Forms.Label()
        Me.lblExperienceFromKills = New System.Windows.Forms.Label()
        Me.lblDisplayPlayerScore = New System.Windows.Forms.Label()
        Me.lblPlayerScore = New System.Windows.Forms.Label()
        Me.lblDisplayHitsReceived = New System.Windows.Forms.Label()
        Me.lblHitsReceived = New System.Windows.Forms.Label()
        Me.lblDisplayHitsInflicted = New System.Windows.Forms.Label()
        Me.lblHitsInflicted = New System.Windows.Forms.Label()
        Me.lblDisplayCriticalHitsReceived = New System.Windows.Forms.Label()
        Me.lblCriticalHitsReceived = New System.Windows.Forms.Label()
        Me.lblDisplayCriticalHitsInflicted = New System.Windows.Forms.Label()
        Me.lblCriticalHitsInflicted = New System.Windows.Forms.Label()
        Me.lblGreatestDamageDealt = New System.Windows.Forms.Label()
        Me.lblGreatestDamage = New System.Windows.Forms.Label()
        Me.cmdResetDamageDealt = New System.Windows.Forms.Button()
        Me.lblDisplayDeathPenalty = New System.Windows.Forms.Label()
        Me.lblDeathPenalty = New System.Windows.Forms.Label()
        Me.lblMonsterKilledNormal = New System.Windows.Forms.Label()
        Me.lblMonsterNormal = New System.Windows.Forms.Label()
        Me.lblMonsterKilledEpic = New System.Windows.Forms.Label()
        Me.lblMonsterEpic = New System.Windows.Forms.Label()
        Me.lblMonsterKilledLegendary = New System.Windows.Forms.Label()
        Me.lblMonsterLegendary = New System.Windows.Forms.Label()
        Me.Misc = New System.Windows.Forms.TabPage()
        Me.lblDisplayPlayTimeInSeconds = New System.Windows.Forms.Label()
        Me.lblPlayTimeInSeconds = New System.Windows.Forms.Label()
        Me.lblPotionsUsed = New System.Windows.Forms.Label()
        Me.lblDisplayHealthPotions = New System.Windows.Forms.Label()
        Me.lblHealthPotions = New System.Windows.Forms.Label()
        Me.lblDisplayManaPotions = New System.Windows.Forms.Label()
        Me.lblManaPotions = New System.Windows.Forms.Label()
        Me.lblDisplayHeaderVersion = New System.Windows.Forms.Label()
        Me.lblHeaderVersion = New System.Windows.Forms.Label()
        Me.lblDisplayPlayerVersion = New System.Windows.Forms.Label()
        Me.lblPlayerVersion = New System.Windows.Forms.Label()
        Me.lblDisplayTeleportDataVersion = New System.Windows.Forms.Label()
        Me.lblTeleportDataVersion = New System.Windows.Forms.Label()
        Me.lblDisplayRebirthDataVersion = New System.Windows.Forms.Label()
        Me.lblRebirthDataVersion = New System.Windows.Forms.Label()
        Me.lblDisplayRespawnDataVersion = New System.Windows.Forms.Label()
        Me.lblRespawnDataVersion = New System.Windows.Forms.Label()
        Me.cmdByteTest = New System.Windows.Forms.Button()
        Me.cmdCRCTest = New System.Windows.Forms.Button()
        Me.About = New System.Windows.Forms.TabPage()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.lblProgram = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblBETA = New System.Windows.Forms.Label()
        Me.lblVersionUpload = New System.Windows.Forms.Label()
        Me.lblVersionUpload2 = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.LinkLabel()
        Me.lblMyWebsite = New System.Windows.Forms.LinkLabel()
        Me.lblMyForums = New System.Windows.Forms.LinkLabel()
        Me.lblCharacterName = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.mnuSysIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSysIconQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sysIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmrFixMe = New System.Windows.Forms.Timer(Me.components)
        Me.tmrQOTD = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStripMain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.Main.SuspendLayout()
        Me.Character.SuspendLayout()
        Me.tabStats.SuspendLayout()
        Me.Basic.SuspendLayout()
        Me.Stats.SuspendLayout()
        Me.Masteries.SuspendLayout()
        Me.fraSkillPoints.SuspendLayout()
        Me.fraMasteries.SuspendLayout()
        Me.SkillsList.SuspendLayout()
        Me.fraCalculator.SuspendLayout()
        Me.DiffWPs.SuspendLayout()
        Me.fraSelectDifficulty.SuspendLayout()
        Me.Rebirth.SuspendLayout()
        Me.fraRebirths.SuspendLayout()
        Me.DeathsKills.SuspendLayout()
        Me.Misc.SuspendLayout()
        Me.About.SuspendLayout()
        Me.mnuSysIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripMain
        '
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMain, Me.mnuCharacter, Me.mnuChanges, Me.mnuModsBy, Me.mnuLinks, Me.mnuDownload})
        Me.MenuStripMain.Location = New Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New Size(640, 24)
        Me.MenuStripMain.TabIndex = 0
        Me.MenuStripMain.Text = "MenuStripMain"
        '
        'mnuMain
        '
        Me.mnuMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainRunTQ, Me.mnuMainRunTQPVP, Me.mnuMainRunIT, Me.mnuMainGameOptions, Me.ToolStripMenuItem1, Me.mnuMainSettings, Me.ToolStripMenuItem2, Me.mnuMainExit})
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Text = "&Main"
        '
        'mnuMainRunTQ
        '
        Me.mnuMainRunTQ.Name = "mnuMainRunTQ"
        Me.mnuMainRunTQ.Text = "Run &Titan Quest"
        '
        'mnuMainRunTQPVP
        '
        Me.mnuMainRunTQPVP.Name = "mnuMainRunTQPVP"
        Me.mnuMainRunTQPVP.Text = "Run Titan Quest (&PvP)"
        '
        'mnuMainRunIT
        '
        Me.mnuMainRunIT.Name = "mnuMainRunIT"
        Me.mnuMainRunIT.Text = "Run &Immortal Throne"
        '
        'mnuMainGameOptions
        '
        Me.mnuMainGameOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMainDisableIntroVideos, Me.mnuMainDisableITIntroVideo, Me.mnuMainChangeCDKey, Me.mnuMainChangeITCDKey, Me.mnuMainGameSettings})
        Me.mnuMainGameOptions.Name = "mnuMainGameOptions"
        Me.mnuMainGameOptions.Text = "&Game Options"
        '
        'mnuMainDisableIntroVideos
        '
        Me.mnuMainDisableIntroVideos.Name = "mnuMainDisableIntroVideos"
        Me.mnuMainDisableIntroVideos.Text = "Disable Intro &Videos"
        '
        'mnuMainDisableITIntroVideo
        '
        Me.mnuMainDisableITIntroVideo.Name = "mnuMainDisableITIntroVideo"
        Me.mnuMainDisableITIntroVideo.Text = "Disable &IT Intro Video"
        '
        'mnuMainChangeCDKey
        '
        Me.mnuMainChangeCDKey.Name = "mnuMainChangeCDKey"
        Me.mnuMainChangeCDKey.Text = "Change &CD-Key..."
        '
        'mnuMainChangeITCDKey
        '
        Me.mnuMainChangeITCDKey.Name = "mnuMainChangeITCDKey"
        Me.mnuMainChangeITCDKey.Text = "Change IT CD-&Key..."
        '
        'mnuMainGameSettings
        '
        Me.mnuMainGameSettings.Name = "mnuMainGameSettings"
        Me.mnuMainGameSettings.Text = "Game &Settings..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'mnuMainSettings
        '
        Me.mnuMainSettings.Name = "mnuMainSettings"
        Me.mnuMainSettings.Text = "&Settings..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'mnuMainExit
        '
        Me.mnuMainExit.Name = "mnuMainExit"
        Me.mnuMainExit.Text = "E&xit"
        '
        'mnuCharacter
        '
        Me.mnuCharacter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCharacterExpandCaravan, Me.mnuCharacterExpandSS, Me.mnuCharacterAdvancedCaravanOptions, Me.ToolStripMenuItem3, Me.mnuCharacterViewHistory, Me.mnuCharacterViewInventory, Me.ToolStripSeparator2, Me.mnuCharacterCopyToMainQuest, Me.mnuCharacterMakeACopy, Me.ToolStripMenuItem4, Me.mnuCharacterRestoreORIG, Me.mnuCharacterResetUniqueID, Me.ToolStripMenuItem5, Me.mnuCharacterDeleteCharacter, Me.ToolStripMenuItem6, Me.mnuCharacterDeleteORIGBackup})
        Me.mnuCharacter.Name = "mnuCharacter"
        Me.mnuCharacter.Text = "&Character"
        '
        'mnuCharacterExpandCaravan
        '
        Me.mnuCharacterExpandCaravan.Name = "mnuCharacterExpandCaravan"
        Me.mnuCharacterExpandCaravan.Text = "Expand &Caravan..."
        '
        'mnuCharacterExpandSS
        '
        Me.mnuCharacterExpandSS.Name = "mnuCharacterExpandSS"
        Me.mnuCharacterExpandSS.Text = "Expand &Shared Storage..."
        '
        'mnuCharacterAdvancedCaravanOptions
        '
        Me.mnuCharacterAdvancedCaravanOptions.Name = "mnuCharacterAdvancedCaravanOptions"
        Me.mnuCharacterAdvancedCaravanOptions.Text = "&Advanced Caravan Options..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'mnuCharacterViewHistory
        '
        Me.mnuCharacterViewHistory.Name = "mnuCharacterViewHistory"
        Me.mnuCharacterViewHistory.Text = "View &History"
        '
        'mnuCharacterViewInventory
        '
        Me.mnuCharacterViewInventory.Name = "mnuCharacterViewInventory"
        Me.mnuCharacterViewInventory.Text = "View &Inventory"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuCharacterCopyToMainQuest
        '
        Me.mnuCharacterCopyToMainQuest.Name = "mnuCharacterCopyToMainQuest"
        Me.mnuCharacterCopyToMainQuest.Text = "Copy To &Main Quest"
        '
        'mnuCharacterMakeACopy
        '
        Me.mnuCharacterMakeACopy.Name = "mnuCharacterMakeACopy"
        Me.mnuCharacterMakeACopy.Text = "Make A C&opy"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'mnuCharacterRestoreORIG
        '
        Me.mnuCharacterRestoreORIG.Name = "mnuCharacterRestoreORIG"
        Me.mnuCharacterRestoreORIG.Text = "&Restore ORIG Backup"
        '
        'mnuCharacterResetUniqueID
        '
        Me.mnuCharacterResetUniqueID.Name = "mnuCharacterResetUniqueID"
        Me.mnuCharacterResetUniqueID.Text = "Reset &Unique ID"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'mnuCharacterDeleteCharacter
        '
        Me.mnuCharacterDeleteCharacter.Name = "mnuCharacterDeleteCharacter"
        Me.mnuCharacterDeleteCharacter.Text = "&Delete Character"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'mnuCharacterDeleteORIGBackup
        '
        Me.mnuCharacterDeleteORIGBackup.Name = "mnuCharacterDeleteORIGBackup"
        Me.mnuCharacterDeleteORIGBackup.Text = "Delete ORIG &Backup"
        '
        'mnuChanges
        '
        Me.mnuChanges.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChangesUndo, Me.mnuChangesUndoAll, Me.ToolStripMenuItem12, Me.mnuChangesSave, Me.mnuChangesSaveAs})
        Me.mnuChanges.Name = "mnuChanges"
        Me.mnuChanges.Enabled = False
        Me.mnuChanges.Text = "Ch&anges"
        '
        'mnuChangesUndo
        '
        Me.mnuChangesUndo.Name = "mnuChangesUndo"
        Me.mnuChangesUndo.Text = "&Undo"
        '
        'mnuChangesUndoAll
        '
        Me.mnuChangesUndoAll.Name = "mnuChangesUndoAll"
        Me.mnuChangesUndoAll.Text = "Undo &All"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        '
        'mnuChangesSave
        '
        Me.mnuChangesSave.Name = "mnuChangesSave"
        Me.mnuChangesSave.Text = "&Save"
        '
        'mnuChangesSaveAs
        '
        Me.mnuChangesSaveAs.Name = "mnuChangesSaveAs"
        Me.mnuChangesSaveAs.Text = "Save &As..."
        '
        'mnuModsBy
        '
        Me.mnuModsBy.Name = "mnuModsBy"
        Me.mnuModsBy.Text = "M&ods"
        '
        'mnuLinks
        '
        Me.mnuLinks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLinksMyTQWebsite, Me.mnuLinksMyWebsiteForums, Me.ToolStripMenuItem7, Me.mnuLinksWordsFromTheSoul, Me.ToolStripMenuItem8, Me.mnuLinksTitanQuestNet, Me.mnuLinksTQITWiki, Me.mnuLinksRavensModsDownloads, Me.mnuIGNWebsite, Me.ToolStripSeparator1, Me.mnuLinksCommunityPatch})
        Me.mnuLinks.Name = "mnuLinks"
        Me.mnuLinks.Text = "&Links"
        '
        'mnuLinksMyTQWebsite
        '
        Me.mnuLinksMyTQWebsite.Name = "mnuLinksMyTQWebsite"
        Me.mnuLinksMyTQWebsite.Text = "Author's TQ &Website"
        '
        'mnuLinksMyWebsiteForums
        '
        Me.mnuLinksMyWebsiteForums.Name = "mnuLinksMyWebsiteForums"
        Me.mnuLinksMyWebsiteForums.Text = "Author's Website &Forums"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'mnuLinksWordsFromTheSoul
        '
        Me.mnuLinksWordsFromTheSoul.Name = "mnuLinksWordsFromTheSoul"
        Me.mnuLinksWordsFromTheSoul.Text = "Words From The Soul"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        '
        'mnuLinksTitanQuestNet
        '
        Me.mnuLinksTitanQuestNet.Name = "mnuLinksTitanQuestNet"
        Me.mnuLinksTitanQuestNet.Text = "TitanQuest.net"
        '
        'mnuLinksTQITWiki
        '
        Me.mnuLinksTQITWiki.Name = "mnuLinksTQITWiki"
        Me.mnuLinksTQITWiki.Text = "TQ/IT Wiki"
        '
        'mnuLinksRavensModsDownloads
        '
        Me.mnuLinksRavensModsDownloads.Name = "mnuLinksRavensModsDownloads"
        Me.mnuLinksRavensModsDownloads.Text = "Raven's Mods Downloads"
        '
        'mnuIGNWebsite
        '
        Me.mnuIGNWebsite.Name = "mnuIGNWebsite"
        Me.mnuIGNWebsite.Text = "IGN Website"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnuLinksCommunityPatch
        '
        Me.mnuLinksCommunityPatch.Name = "mnuLinksCommunityPatch"
        Me.mnuLinksCommunityPatch.Text = "Community Patch"
        '
        'mnuDownload
        '
        Me.mnuDownload.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDownloadUpdateNow, Me.ToolStripSeparator8, Me.mnuDownloadLite, Me.mnuDownloadFull, Me.ToolStripSeparator7, Me.mnuDownloadCBFP, Me.ToolStripSeparator5, Me.mnuDownloadOriginalGameFiles, Me.ToolStripMenuItem9, Me.mnuDownloadTQLoot, Me.mnuDownloadITLoot, Me.ToolStripMenuItem10, Me.mnuDownloadBmansTQVault, Me.mnuDownloadBmansTQVaultNI, Me.mnuDownloadBmansTQVaultS, Me.ToolStripSeparator3, Me.mnuDownloadRavensTQMercury, Me.mnuDownloadDeighvydsITCameraMod, Me.mnuDownloadDeighvydsTQCameraMod, Me.ToolStripMenuItem11, Me.mnuDownloadMaxMcGuiresTextureViewer, Me.mnuDownloadBenjaminHaischArcExplorer, Me.ToolStripSeparator4, Me.mnuDownloadPreedsGetItAllModule, Me.mnuDownloadItemusModule, Me.ToolStripSeparator6, Me.mnuDownloadAllSkinsIT, Me.mnuDownloadAllSkinsTQ})
        Me.mnuDownload.Name = "mnuDownload"
        Me.mnuDownload.Text = "&Download"
        '
        'mnuDownloadUpdateNow
        '
        Me.mnuDownloadUpdateNow.Name = "mnuDownloadUpdateNow"
        Me.mnuDownloadUpdateNow.Text = "Run &Auto-Update"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'mnuDownloadLite
        '
        Me.mnuDownloadLite.Name = "mnuDownloadLite"
        Me.mnuDownloadLite.Text = "Defiler.NET (Lite)"
        '
        'mnuDownloadFull
        '
        Me.mnuDownloadFull.Name = "mnuDownloadFull"
        Me.mnuDownloadFull.Text = "Defiler.NET (Full)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'mnuDownloadCBFP
        '
        Me.mnuDownloadCBFP.Name = "mnuDownloadCBFP"
        Me.mnuDownloadCBFP.Text = "Community Bug Fix Patch"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'mnuDownloadOriginalGameFiles
        '
        Me.mnuDownloadOriginalGameFiles.Name = "mnuDownloadOriginalGameFiles"
        Me.mnuDownloadOriginalGameFiles.Text = "Original Game Files"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        '
        'mnuDownloadTQLoot
        '
        Me.mnuDownloadTQLoot.Name = "mnuDownloadTQLoot"
        Me.mnuDownloadTQLoot.Text = "TQ Loot Tables"
        '
        'mnuDownloadITLoot
        '
        Me.mnuDownloadITLoot.Name = "mnuDownloadITLoot"
        Me.mnuDownloadITLoot.Text = "IT Loot Tables"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        '
        'mnuDownloadBmansTQVault
        '
        Me.mnuDownloadBmansTQVault.Name = "mnuDownloadBmansTQVault"
        Me.mnuDownloadBmansTQVault.Text = "Bman's TQVault (Full)"
        '
        'mnuDownloadBmansTQVaultNI
        '
        Me.mnuDownloadBmansTQVaultNI.Name = "mnuDownloadBmansTQVaultNI"
        Me.mnuDownloadBmansTQVaultNI.Text = "Bman's TQVault (No Installer)"
        '
        'mnuDownloadBmansTQVaultS
        '
        Me.mnuDownloadBmansTQVaultS.Name = "mnuDownloadBmansTQVaultS"
        Me.mnuDownloadBmansTQVaultS.Text = "Bman's TQVault (Source)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'mnuDownloadRavensTQMercury
        '
        Me.mnuDownloadRavensTQMercury.Name = "mnuDownloadRavensTQMercury"
        Me.mnuDownloadRavensTQMercury.Text = "Raven's TQ Mercury"
        '
        'mnuDownloadDeighvydsITCameraMod
        '
        Me.mnuDownloadDeighvydsITCameraMod.Name = "mnuDownloadDeighvydsITCameraMod"
        Me.mnuDownloadDeighvydsITCameraMod.Text = "Deighvyd's IT Camera Mod"
        '
        'mnuDownloadDeighvydsTQCameraMod
        '
        Me.mnuDownloadDeighvydsTQCameraMod.Name = "mnuDownloadDeighvydsTQCameraMod"
        Me.mnuDownloadDeighvydsTQCameraMod.Text = "Deighvyd's TQ Camera Mod"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        '
        'mnuDownloadMaxMcGuiresTextureViewer
        '
        Me.mnuDownloadMaxMcGuiresTextureViewer.Name = "mnuDownloadMaxMcGuiresTextureViewer"
        Me.mnuDownloadMaxMcGuiresTextureViewer.Text = "Max McGuire's Texture Viewer"
        '
        'mnuDownloadBenjaminHaischArcExplorer
        '
        Me.mnuDownloadBenjaminHaischArcExplorer.Name = "mnuDownloadBenjaminHaischArcExplorer"
        Me.mnuDownloadBenjaminHaischArcExplorer.Text = "Benjamin Haisch's ARC Explorer"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'mnuDownloadPreedsGetItAllModule
        '
        Me.mnuDownloadPreedsGetItAllModule.Name = "mnuDownloadPreedsGetItAllModule"
        Me.mnuDownloadPreedsGetItAllModule.Text = "Preed's Get-It-All Module"
        '
        'mnuDownloadItemusModule
        '
        Me.mnuDownloadItemusModule.Name = "mnuDownloadItemusModule"
        Me.mnuDownloadItemusModule.Text = "Itemus Module"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'mnuDownloadAllSkinsIT
        '
        Me.mnuDownloadAllSkinsIT.Name = "mnuDownloadAllSkinsIT"
        Me.mnuDownloadAllSkinsIT.Text = "All Skins (IT)"
        '
        'mnuDownloadAllSkinsTQ
        '
        Me.mnuDownloadAllSkinsTQ.Name = "mnuDownloadAllSkinsTQ"
        Me.mnuDownloadAllSkinsTQ.Text = "All Skins (TQ)"
        '
        'tabMain
        '
        Me.tabMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.Main, Me.Character, Me.About})
        Me.tabMain.Location = New Point(4, 27)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New Size(632, 433)
        Me.tabMain.TabIndex = 1
        '
        'Main
        '
        Me.Main.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCharacters, Me.lblCharTotal, Me.lstCharList, Me.lstCharFiles, Me.cmdPatchGame, Me.lblPatchGameInformation, Me.cmdFixCaravanFiles, Me.lblFixAllInformation, Me.picDefilerLogo, Me.lblLatestNews, Me.btnUpdateNow, Me.cmdGetNews, Me.rtfLatestNews, Me.lblQuoteOfTheDay, Me.lblQuoteLink, Me.lblQOTD})
        Me.Main.Location = New Point(4, 22)
        Me.Main.Name = "Main"
        Me.Main.Padding = New System.Windows.Forms.Padding(3)
        Me.Main.Size = New Size(624, 407)
        Me.Main.TabIndex = 0
        Me.Main.Text = "Main"
        '
        'lblCharacters
        '
        Me.lblCharacters.AutoSize = True
        Me.lblCharacters.Location = New Point(8, 8)
        Me.lblCharacters.Name = "lblCharacters"
        Me.lblCharacters.Text = "Characters:"
        '
        'lblCharTotal
        '
        Me.lblCharTotal.AutoSize = True
        Me.lblCharTotal.Location = New Point(150, 8)
        Me.lblCharTotal.Name = "lblCharTotal"
        '
        'lstCharList
        '
        Me.lstCharList.FormattingEnabled = True
        Me.lstCharList.Location = New Point(8, 26)
        Me.lstCharList.Name = "lstCharList"
        Me.lstCharList.Size = New Size(220, 290)
        Me.lstCharList.TabIndex = 0
        '
        'lstCharFiles
        '
        Me.lstCharFiles.FormattingEnabled = True
        Me.lstCharFiles.Location = New Point(8, 300)
        Me.lstCharFiles.Name = "lstCharFiles"
        Me.lstCharFiles.Size = New Size(220, 17)
        Me.lstCharFiles.TabIndex = 1
        Me.lstCharFiles.Visible = False
        '
        'cmdPatchGame
        '
        Me.cmdPatchGame.Location = New Point(8, 324)
        Me.cmdPatchGame.Name = "cmdPatchGame"
        Me.cmdPatchGame.Size = New Size(190, 27)
        Me.cmdPatchGame.TabIndex = 2
        Me.cmdPatchGame.Text = "&Patch Game"
        '
        'lblPatchGameInformation
        '
        Me.lblPatchGameInformation.AutoSize = True
        Me.lblPatchGameInformation.ForeColor = System.Drawing.Color.Blue
        Me.lblPatchGameInformation.Location = New Point(206, 331)
        Me.lblPatchGameInformation.Name = "lblPatchGameInformation"
        Me.lblPatchGameInformation.Text = "(?)"
        '
        'cmdFixCaravanFiles
        '
        Me.cmdFixCaravanFiles.Location = New Point(8, 357)
        Me.cmdFixCaravanFiles.Name = "cmdFixCaravanFiles"
        Me.cmdFixCaravanFiles.Size = New Size(190, 27)
        Me.cmdFixCaravanFiles.TabIndex = 3
        Me.cmdFixCaravanFiles.Text = "&Fix All Caravan Files"
        '
        'lblFixAllInformation
        '
        Me.lblFixAllInformation.AutoSize = True
        Me.lblFixAllInformation.ForeColor = System.Drawing.Color.Blue
        Me.lblFixAllInformation.Location = New Point(206, 364)
        Me.lblFixAllInformation.Name = "lblFixAllInformation"
        Me.lblFixAllInformation.Text = "(?)"
        '
        'picDefilerLogo
        '
        Me.picDefilerLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picDefilerLogo.Location = New Point(240, 8)
        Me.picDefilerLogo.Name = "picDefilerLogo"
        Me.picDefilerLogo.Size = New Size(376, 58)
        Me.picDefilerLogo.TabIndex = 4
        Me.picDefilerLogo.TabStop = False
        '
        'lblLatestNews
        '
        Me.lblLatestNews.AutoSize = True
        Me.lblLatestNews.Location = New Point(240, 76)
        Me.lblLatestNews.Name = "lblLatestNews"
        Me.lblLatestNews.Text = "Latest news:"
        '
        'btnUpdateNow
        '
        Me.btnUpdateNow.Location = New Point(390, 71)
        Me.btnUpdateNow.Name = "btnUpdateNow"
        Me.btnUpdateNow.Size = New Size(110, 23)
        Me.btnUpdateNow.TabIndex = 5
        Me.btnUpdateNow.Text = "&Update Now"
        Me.btnUpdateNow.Visible = False
        '
        'cmdGetNews
        '
        Me.cmdGetNews.Location = New Point(506, 71)
        Me.cmdGetNews.Name = "cmdGetNews"
        Me.cmdGetNews.Size = New Size(110, 23)
        Me.cmdGetNews.TabIndex = 6
        Me.cmdGetNews.Text = "&Refresh News"
        '
        'rtfLatestNews
        '
        Me.rtfLatestNews.Location = New Point(240, 98)
        Me.rtfLatestNews.Name = "rtfLatestNews"
        Me.rtfLatestNews.ReadOnly = True
        Me.rtfLatestNews.Size = New Size(376, 220)
        Me.rtfLatestNews.TabIndex = 7
        '
        'lblQuoteOfTheDay
        '
        Me.lblQuoteOfTheDay.AutoSize = True
        Me.lblQuoteOfTheDay.Location = New Point(240, 326)
        Me.lblQuoteOfTheDay.Name = "lblQuoteOfTheDay"
        Me.lblQuoteOfTheDay.Text = "Quote of the day:"
        '
        'lblQuoteLink
        '
        Me.lblQuoteLink.AutoSize = True
        Me.lblQuoteLink.Location = New Point(540, 326)
        Me.lblQuoteLink.Name = "lblQuoteLink"
        Me.lblQuoteLink.TabIndex = 8
        Me.lblQuoteLink.TabStop = True
        Me.lblQuoteLink.Text = "Source"
        '
        'lblQOTD
        '
        Me.lblQOTD.Location = New Point(240, 344)
        Me.lblQOTD.Name = "lblQOTD"
        Me.lblQOTD.Size = New Size(376, 56)
        '
        'Character
        '
        Me.Character.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabStats})
        Me.Character.Location = New Point(4, 22)
        Me.Character.Name = "Character"
        Me.Character.Padding = New System.Windows.Forms.Padding(3)
        Me.Character.Size = New Size(624, 407)
        Me.Character.TabIndex = 1
        Me.Character.Text = "Character"
        '
        'tabStats
        '
        Me.tabStats.Controls.AddRange(New System.Windows.Forms.Control() {Me.Basic, Me.Stats, Me.Masteries, Me.SkillsList, Me.DiffWPs, Me.Rebirth, Me.DeathsKills, Me.Misc})
        Me.tabStats.Location = New Point(3, 3)
        Me.tabStats.Name = "tabStats"
        Me.tabStats.SelectedIndex = 0
        Me.tabStats.Size = New Size(618, 401)
        Me.tabStats.TabIndex = 0
        '
        'Basic
        '
        Me.Basic.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplayName, Me.lblName, Me.cmdChangeCharacterName, Me.lblDisplayLevel, Me.lblLevel, Me.cmdChangeLevel, Me.lblDisplayExperience, Me.lblExperience, Me.cmdChangeExperience, Me.lblDisplayGold, Me.lblGold, Me.cmdChangeGold, Me.lblGender, Me.optMale, Me.optFemale, Me.lblTunicColor, Me.cboTunicColor, Me.cmdLevelMeUp, Me.lblLevelMeUp})
        Me.Basic.Location = New Point(4, 22)
        Me.Basic.Name = "Basic"
        Me.Basic.Padding = New System.Windows.Forms.Padding(3)
        Me.Basic.Size = New Size(610, 375)
        Me.Basic.TabIndex = 0
        Me.Basic.Text = "Basic"
        '
        'lblDisplayName
        '
        Me.lblDisplayName.AutoSize = True
        Me.lblDisplayName.Location = New Point(12, 17)
        Me.lblDisplayName.Name = "lblDisplayName"
        Me.lblDisplayName.Text = "Name:"
        '
        'lblName
        '
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.Location = New Point(170, 14)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New Size(140, 20)
        '
        'cmdChangeCharacterName
        '
        Me.cmdChangeCharacterName.Location = New Point(320, 12)
        Me.cmdChangeCharacterName.Name = "cmdChangeCharacterName"
        Me.cmdChangeCharacterName.Size = New Size(100, 23)
        Me.cmdChangeCharacterName.TabIndex = 0
        Me.cmdChangeCharacterName.Text = "Change..."
        '
        'lblDisplayLevel
        '
        Me.lblDisplayLevel.AutoSize = True
        Me.lblDisplayLevel.Location = New Point(12, 49)
        Me.lblDisplayLevel.Name = "lblDisplayLevel"
        Me.lblDisplayLevel.Text = "Level:"
        '
        'lblLevel
        '
        Me.lblLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLevel.Location = New Point(170, 46)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New Size(140, 20)
        '
        'cmdChangeLevel
        '
        Me.cmdChangeLevel.Location = New Point(320, 44)
        Me.cmdChangeLevel.Name = "cmdChangeLevel"
        Me.cmdChangeLevel.Size = New Size(100, 23)
        Me.cmdChangeLevel.TabIndex = 1
        Me.cmdChangeLevel.Text = "Change..."
        '
        'lblDisplayExperience
        '
        Me.lblDisplayExperience.AutoSize = True
        Me.lblDisplayExperience.Location = New Point(12, 81)
        Me.lblDisplayExperience.Name = "lblDisplayExperience"
        Me.lblDisplayExperience.Text = "Experience:"
        '
        'lblExperience
        '
        Me.lblExperience.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExperience.Location = New Point(170, 78)
        Me.lblExperience.Name = "lblExperience"
        Me.lblExperience.Size = New Size(140, 20)
        '
        'cmdChangeExperience
        '
        Me.cmdChangeExperience.Location = New Point(320, 76)
        Me.cmdChangeExperience.Name = "cmdChangeExperience"
        Me.cmdChangeExperience.Size = New Size(100, 23)
        Me.cmdChangeExperience.TabIndex = 2
        Me.cmdChangeExperience.Text = "Change..."
        '
        'lblDisplayGold
        '
        Me.lblDisplayGold.AutoSize = True
        Me.lblDisplayGold.Location = New Point(12, 113)
        Me.lblDisplayGold.Name = "lblDisplayGold"
        Me.lblDisplayGold.Text = "Gold:"
        '
        'lblGold
        '
        Me.lblGold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGold.Location = New Point(170, 110)
        Me.lblGold.Name = "lblGold"
        Me.lblGold.Size = New Size(140, 20)
        '
        'cmdChangeGold
        '
        Me.cmdChangeGold.Location = New Point(320, 108)
        Me.cmdChangeGold.Name = "cmdChangeGold"
        Me.cmdChangeGold.Size = New Size(100, 23)
        Me.cmdChangeGold.TabIndex = 3
        Me.cmdChangeGold.Text = "Change..."
        '
        'lblGender
        '
        Me.lblGender.AutoSize = True
        Me.lblGender.Location = New Point(12, 145)
        Me.lblGender.Name = "lblGender"
        Me.lblGender.Text = "Gender:"
        '
        'optMale
        '
        Me.optMale.AutoSize = True
        Me.optMale.Location = New Point(170, 143)
        Me.optMale.Name = "optMale"
        Me.optMale.Size = New Size(65, 20)
        Me.optMale.TabIndex = 4
        Me.optMale.Text = "Male"
        '
        'optFemale
        '
        Me.optFemale.AutoSize = True
        Me.optFemale.Location = New Point(245, 143)
        Me.optFemale.Name = "optFemale"
        Me.optFemale.Size = New Size(75, 20)
        Me.optFemale.TabIndex = 5
        Me.optFemale.Text = "Female"
        '
        'lblTunicColor
        '
        Me.lblTunicColor.AutoSize = True
        Me.lblTunicColor.Location = New Point(12, 177)
        Me.lblTunicColor.Name = "lblTunicColor"
        Me.lblTunicColor.Text = "Tunic color:"
        '
        'cboTunicColor
        '
        Me.cboTunicColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTunicColor.FormattingEnabled = True
        Me.cboTunicColor.Items.AddRange(New Object() {"White", "Black", "Blue", "Green", "Red", "Yellow", "Purple", "Brown"})
        Me.cboTunicColor.Location = New Point(170, 174)
        Me.cboTunicColor.Name = "cboTunicColor"
        Me.cboTunicColor.Size = New Size(140, 21)
        Me.cboTunicColor.TabIndex = 6
        '
        'cmdLevelMeUp
        '
        Me.cmdLevelMeUp.Location = New Point(170, 210)
        Me.cmdLevelMeUp.Name = "cmdLevelMeUp"
        Me.cmdLevelMeUp.Size = New Size(140, 27)
        Me.cmdLevelMeUp.TabIndex = 7
        Me.cmdLevelMeUp.Text = "Level Me Up..."
        '
        'lblLevelMeUp
        '
        Me.lblLevelMeUp.Location = New Point(12, 246)
        Me.lblLevelMeUp.Name = "lblLevelMeUp"
        Me.lblLevelMeUp.Size = New Size(580, 40)
        Me.lblLevelMeUp.Text = "Level Me Up raises the level to the one you enter and adds the experience, stat points (2 per level) and skill points (3 per level) that go with it. Attributes are not changed."
        '
        'Stats
        '
        Me.Stats.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCurrentStats, Me.lblDisplayStrength, Me.lblStrength, Me.cmdChangeStrength, Me.lblDisplayDexterity, Me.lblDexterity, Me.cmdChangeDexterity, Me.lblDisplayIntelligence, Me.lblIntelligence, Me.cmdChangeIntelligence, Me.lblDisplayHealth, Me.lblHealth, Me.cmdChangeHealth, Me.lblDisplayEnergy, Me.lblEnergy, Me.cmdChangeEnergy, Me.lblDisplayStatPoints, Me.lblStatPoints, Me.cmdChangeStatPoints, Me.lblBaseNote})
        Me.Stats.Location = New Point(4, 22)
        Me.Stats.Name = "Stats"
        Me.Stats.Padding = New System.Windows.Forms.Padding(3)
        Me.Stats.Size = New Size(610, 375)
        Me.Stats.TabIndex = 1
        Me.Stats.Text = "Stats"
        '
        'lblCurrentStats
        '
        Me.lblCurrentStats.AutoSize = True
        Me.lblCurrentStats.Location = New Point(12, 10)
        Me.lblCurrentStats.Name = "lblCurrentStats"
        Me.lblCurrentStats.Text = "Current attributes:"
        '
        'lblDisplayStrength
        '
        Me.lblDisplayStrength.AutoSize = True
        Me.lblDisplayStrength.Location = New Point(12, 39)
        Me.lblDisplayStrength.Name = "lblDisplayStrength"
        Me.lblDisplayStrength.Text = "Strength:"
        '
        'lblStrength
        '
        Me.lblStrength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStrength.Location = New Point(170, 36)
        Me.lblStrength.Name = "lblStrength"
        Me.lblStrength.Size = New Size(140, 20)
        '
        'cmdChangeStrength
        '
        Me.cmdChangeStrength.Location = New Point(320, 34)
        Me.cmdChangeStrength.Name = "cmdChangeStrength"
        Me.cmdChangeStrength.Size = New Size(100, 23)
        Me.cmdChangeStrength.TabIndex = 0
        Me.cmdChangeStrength.Text = "Change..."
        '
        'lblDisplayDexterity
        '
        Me.lblDisplayDexterity.AutoSize = True
        Me.lblDisplayDexterity.Location = New Point(12, 71)
        Me.lblDisplayDexterity.Name = "lblDisplayDexterity"
        Me.lblDisplayDexterity.Text = "Dexterity:"
        '
        'lblDexterity
        '
        Me.lblDexterity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDexterity.Location = New Point(170, 68)
        Me.lblDexterity.Name = "lblDexterity"
        Me.lblDexterity.Size = New Size(140, 20)
        '
        'cmdChangeDexterity
        '
        Me.cmdChangeDexterity.Location = New Point(320, 66)
        Me.cmdChangeDexterity.Name = "cmdChangeDexterity"
        Me.cmdChangeDexterity.Size = New Size(100, 23)
        Me.cmdChangeDexterity.TabIndex = 1
        Me.cmdChangeDexterity.Text = "Change..."
        '
        'lblDisplayIntelligence
        '
        Me.lblDisplayIntelligence.AutoSize = True
        Me.lblDisplayIntelligence.Location = New Point(12, 103)
        Me.lblDisplayIntelligence.Name = "lblDisplayIntelligence"
        Me.lblDisplayIntelligence.Text = "Intelligence:"
        '
        'lblIntelligence
        '
        Me.lblIntelligence.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIntelligence.Location = New Point(170, 100)
        Me.lblIntelligence.Name = "lblIntelligence"
        Me.lblIntelligence.Size = New Size(140, 20)
        '
        'cmdChangeIntelligence
        '
        Me.cmdChangeIntelligence.Location = New Point(320, 98)
        Me.cmdChangeIntelligence.Name = "cmdChangeIntelligence"
        Me.cmdChangeIntelligence.Size = New Size(100, 23)
        Me.cmdChangeIntelligence.TabIndex = 2
        Me.cmdChangeIntelligence.Text = "Change..."
        '
        'lblDisplayHealth
        '
        Me.lblDisplayHealth.AutoSize = True
        Me.lblDisplayHealth.Location = New Point(12, 135)
        Me.lblDisplayHealth.Name = "lblDisplayHealth"
        Me.lblDisplayHealth.Text = "Health:"
        '
        'lblHealth
        '
        Me.lblHealth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHealth.Location = New Point(170, 132)
        Me.lblHealth.Name = "lblHealth"
        Me.lblHealth.Size = New Size(140, 20)
        '
        'cmdChangeHealth
        '
        Me.cmdChangeHealth.Location = New Point(320, 130)
        Me.cmdChangeHealth.Name = "cmdChangeHealth"
        Me.cmdChangeHealth.Size = New Size(100, 23)
        Me.cmdChangeHealth.TabIndex = 3
        Me.cmdChangeHealth.Text = "Change..."
        '
        'lblDisplayEnergy
        '
        Me.lblDisplayEnergy.AutoSize = True
        Me.lblDisplayEnergy.Location = New Point(12, 167)
        Me.lblDisplayEnergy.Name = "lblDisplayEnergy"
        Me.lblDisplayEnergy.Text = "Energy:"
        '
        'lblEnergy
        '
        Me.lblEnergy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEnergy.Location = New Point(170, 164)
        Me.lblEnergy.Name = "lblEnergy"
        Me.lblEnergy.Size = New Size(140, 20)
        '
        'cmdChangeEnergy
        '
        Me.cmdChangeEnergy.Location = New Point(320, 162)
        Me.cmdChangeEnergy.Name = "cmdChangeEnergy"
        Me.cmdChangeEnergy.Size = New Size(100, 23)
        Me.cmdChangeEnergy.TabIndex = 4
        Me.cmdChangeEnergy.Text = "Change..."
        '
        'lblDisplayStatPoints
        '
        Me.lblDisplayStatPoints.AutoSize = True
        Me.lblDisplayStatPoints.Location = New Point(12, 199)
        Me.lblDisplayStatPoints.Name = "lblDisplayStatPoints"
        Me.lblDisplayStatPoints.Text = "Stat points:"
        '
        'lblStatPoints
        '
        Me.lblStatPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatPoints.Location = New Point(170, 196)
        Me.lblStatPoints.Name = "lblStatPoints"
        Me.lblStatPoints.Size = New Size(140, 20)
        '
        'cmdChangeStatPoints
        '
        Me.cmdChangeStatPoints.Location = New Point(320, 194)
        Me.cmdChangeStatPoints.Name = "cmdChangeStatPoints"
        Me.cmdChangeStatPoints.Size = New Size(100, 23)
        Me.cmdChangeStatPoints.TabIndex = 5
        Me.cmdChangeStatPoints.Text = "Change..."
        '
        'lblBaseNote
        '
        Me.lblBaseNote.Location = New Point(12, 236)
        Me.lblBaseNote.Name = "lblBaseNote"
        Me.lblBaseNote.Size = New Size(580, 40)
        Me.lblBaseNote.Text = "These are the base values stored in the character file; bonuses from items and skills are not included."
        '
        'Masteries
        '
        Me.Masteries.Controls.AddRange(New System.Windows.Forms.Control() {Me.fraSkillPoints, Me.fraMasteries, Me.lblMasteriesAvailable, Me.cboMasteriesAvailable, Me.lblMasteryCheat})
        Me.Masteries.Location = New Point(4, 22)
        Me.Masteries.Name = "Masteries"
        Me.Masteries.Padding = New System.Windows.Forms.Padding(3)
        Me.Masteries.Size = New Size(610, 375)
        Me.Masteries.TabIndex = 2
        Me.Masteries.Text = "Masteries"
        '
        'fraSkillPoints
        '
        Me.fraSkillPoints.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplaySkillPoints, Me.lblSkillPoints, Me.cmdChangeSkillPoints, Me.lblDisplayReclamationPoints, Me.lblReclamationPoints, Me.cmdChangeReclamationPoints, Me.lblReclamationNote})
        Me.fraSkillPoints.Location = New Point(8, 8)
        Me.fraSkillPoints.Name = "fraSkillPoints"
        Me.fraSkillPoints.Size = New Size(594, 112)
        Me.fraSkillPoints.TabIndex = 0
        Me.fraSkillPoints.TabStop = False
        Me.fraSkillPoints.Text = "Skill points"
        '
        'lblDisplaySkillPoints
        '
        Me.lblDisplaySkillPoints.AutoSize = True
        Me.lblDisplaySkillPoints.Location = New Point(12, 25)
        Me.lblDisplaySkillPoints.Name = "lblDisplaySkillPoints"
        Me.lblDisplaySkillPoints.Text = "Skill points:"
        '
        'lblSkillPoints
        '
        Me.lblSkillPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSkillPoints.Location = New Point(170, 22)
        Me.lblSkillPoints.Name = "lblSkillPoints"
        Me.lblSkillPoints.Size = New Size(140, 20)
        '
        'cmdChangeSkillPoints
        '
        Me.cmdChangeSkillPoints.Location = New Point(320, 20)
        Me.cmdChangeSkillPoints.Name = "cmdChangeSkillPoints"
        Me.cmdChangeSkillPoints.Size = New Size(100, 23)
        Me.cmdChangeSkillPoints.TabIndex = 0
        Me.cmdChangeSkillPoints.Text = "Change..."
        '
        'lblDisplayReclamationPoints
        '
        Me.lblDisplayReclamationPoints.AutoSize = True
        Me.lblDisplayReclamationPoints.Location = New Point(12, 55)
        Me.lblDisplayReclamationPoints.Name = "lblDisplayReclamationPoints"
        Me.lblDisplayReclamationPoints.Text = "Reclamation points used:"
        '
        'lblReclamationPoints
        '
        Me.lblReclamationPoints.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReclamationPoints.Location = New Point(170, 52)
        Me.lblReclamationPoints.Name = "lblReclamationPoints"
        Me.lblReclamationPoints.Size = New Size(140, 20)
        '
        'cmdChangeReclamationPoints
        '
        Me.cmdChangeReclamationPoints.Location = New Point(320, 50)
        Me.cmdChangeReclamationPoints.Name = "cmdChangeReclamationPoints"
        Me.cmdChangeReclamationPoints.Size = New Size(100, 23)
        Me.cmdChangeReclamationPoints.TabIndex = 1
        Me.cmdChangeReclamationPoints.Text = "Change..."
        '
        'lblReclamationNote
        '
        Me.lblReclamationNote.Location = New Point(12, 80)
        Me.lblReclamationNote.Name = "lblReclamationNote"
        Me.lblReclamationNote.Size = New Size(570, 26)
        Me.lblReclamationNote.Text = "Reclamation points count the skill points already refunded by the mystic."
        '
        'fraMasteries
        '
        Me.fraMasteries.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplayMasteryOne, Me.lblMasteryOne, Me.cmdResetMasteryOne, Me.lblDisplayMasteryTwo, Me.lblMasteryTwo, Me.cmdResetMasteryTwo, Me.lblMasteryNote})
        Me.fraMasteries.Location = New Point(8, 126)
        Me.fraMasteries.Name = "fraMasteries"
        Me.fraMasteries.Size = New Size(594, 124)
        Me.fraMasteries.TabIndex = 1
        Me.fraMasteries.TabStop = False
        Me.fraMasteries.Text = "Masteries"
        '
        'lblDisplayMasteryOne
        '
        Me.lblDisplayMasteryOne.AutoSize = True
        Me.lblDisplayMasteryOne.Location = New Point(12, 25)
        Me.lblDisplayMasteryOne.Name = "lblDisplayMasteryOne"
        Me.lblDisplayMasteryOne.Text = "Mastery 1:"
        '
        'lblMasteryOne
        '
        Me.lblMasteryOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMasteryOne.Location = New Point(170, 22)
        Me.lblMasteryOne.Name = "lblMasteryOne"
        Me.lblMasteryOne.Size = New Size(140, 20)
        Me.lblMasteryOne.Text = "<None>"
        '
        'cmdResetMasteryOne
        '
        Me.cmdResetMasteryOne.Enabled = False
        Me.cmdResetMasteryOne.Location = New Point(320, 20)
        Me.cmdResetMasteryOne.Name = "cmdResetMasteryOne"
        Me.cmdResetMasteryOne.Size = New Size(100, 23)
        Me.cmdResetMasteryOne.TabIndex = 0
        Me.cmdResetMasteryOne.Text = "Reset..."
        '
        'lblDisplayMasteryTwo
        '
        Me.lblDisplayMasteryTwo.AutoSize = True
        Me.lblDisplayMasteryTwo.Location = New Point(12, 57)
        Me.lblDisplayMasteryTwo.Name = "lblDisplayMasteryTwo"
        Me.lblDisplayMasteryTwo.Text = "Mastery 2:"
        '
        'lblMasteryTwo
        '
        Me.lblMasteryTwo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMasteryTwo.Location = New Point(170, 54)
        Me.lblMasteryTwo.Name = "lblMasteryTwo"
        Me.lblMasteryTwo.Size = New Size(140, 20)
        Me.lblMasteryTwo.Text = "<None>"
        '
        'cmdResetMasteryTwo
        '
        Me.cmdResetMasteryTwo.Enabled = False
        Me.cmdResetMasteryTwo.Location = New Point(320, 52)
        Me.cmdResetMasteryTwo.Name = "cmdResetMasteryTwo"
        Me.cmdResetMasteryTwo.Size = New Size(100, 23)
        Me.cmdResetMasteryTwo.TabIndex = 1
        Me.cmdResetMasteryTwo.Text = "Reset..."
        '
        'lblMasteryNote
        '
        Me.lblMasteryNote.Location = New Point(12, 84)
        Me.lblMasteryNote.Name = "lblMasteryNote"
        Me.lblMasteryNote.Size = New Size(570, 34)
        Me.lblMasteryNote.Text = "Resetting a mastery hides it from the game. Its skills can be removed as well, with their points refunded."
        '
        'lblMasteriesAvailable
        '
        Me.lblMasteriesAvailable.AutoSize = True
        Me.lblMasteriesAvailable.Location = New Point(20, 263)
        Me.lblMasteriesAvailable.Name = "lblMasteriesAvailable"
        Me.lblMasteriesAvailable.Text = "Masteries available:"
        '
        'cboMasteriesAvailable
        '
        Me.cboMasteriesAvailable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMasteriesAvailable.FormattingEnabled = True
        Me.cboMasteriesAvailable.Items.AddRange(New Object() {"0", "1", "2"})
        Me.cboMasteriesAvailable.Location = New Point(178, 260)
        Me.cboMasteriesAvailable.Name = "cboMasteriesAvailable"
        Me.cboMasteriesAvailable.Size = New Size(60, 21)
        Me.cboMasteriesAvailable.TabIndex = 2
        '
        'lblMasteryCheat
        '
        Me.lblMasteryCheat.Location = New Point(20, 292)
        Me.lblMasteryCheat.Name = "lblMasteryCheat"
        Me.lblMasteryCheat.Size = New Size(570, 34)
        Me.lblMasteryCheat.Text = "Raising the number of available masteries lets a new character pick its masteries early."
        '
        'SkillsList
        '
        Me.SkillsList.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblYourSkills, Me.lstSkills, Me.lstSkillsIndex, Me.lblTotalSkills, Me.lblSkillsOrderNote, Me.lblDisplaySkillRecord, Me.lblSkillRecord, Me.lblDisplaySkillLevel, Me.lblSkillLevel, Me.cmdChangeSkillLevel, Me.cmdDeleteSkill, Me.fraCalculator})
        Me.SkillsList.Location = New Point(4, 22)
        Me.SkillsList.Name = "SkillsList"
        Me.SkillsList.Padding = New System.Windows.Forms.Padding(3)
        Me.SkillsList.Size = New Size(610, 375)
        Me.SkillsList.TabIndex = 3
        Me.SkillsList.Text = "Skills"
        '
        'lblYourSkills
        '
        Me.lblYourSkills.AutoSize = True
        Me.lblYourSkills.Location = New Point(8, 8)
        Me.lblYourSkills.Name = "lblYourSkills"
        Me.lblYourSkills.Text = "Your skills:"
        '
        'lstSkills
        '
        Me.lstSkills.FormattingEnabled = True
        Me.lstSkills.Location = New Point(8, 26)
        Me.lstSkills.Name = "lstSkills"
        Me.lstSkills.Size = New Size(250, 290)
        Me.lstSkills.TabIndex = 0
        '
        'lstSkillsIndex
        '
        Me.lstSkillsIndex.FormattingEnabled = True
        Me.lstSkillsIndex.Location = New Point(160, 320)
        Me.lstSkillsIndex.Name = "lstSkillsIndex"
        Me.lstSkillsIndex.Size = New Size(98, 17)
        Me.lstSkillsIndex.TabIndex = 1
        Me.lstSkillsIndex.Visible = False
        '
        'lblTotalSkills
        '
        Me.lblTotalSkills.AutoSize = True
        Me.lblTotalSkills.Location = New Point(8, 322)
        Me.lblTotalSkills.Name = "lblTotalSkills"
        Me.lblTotalSkills.Text = "Всего навыков: 0"
        '
        'lblSkillsOrderNote
        '
        Me.lblSkillsOrderNote.Location = New Point(8, 342)
        Me.lblSkillsOrderNote.Name = "lblSkillsOrderNote"
        Me.lblSkillsOrderNote.Size = New Size(594, 28)
        Me.lblSkillsOrderNote.Text = "Skills are listed in the order they are stored in the character file; reward and default skills are not shown."
        '
        'lblDisplaySkillRecord
        '
        Me.lblDisplaySkillRecord.AutoSize = True
        Me.lblDisplaySkillRecord.Location = New Point(270, 26)
        Me.lblDisplaySkillRecord.Name = "lblDisplaySkillRecord"
        Me.lblDisplaySkillRecord.Text = "Skill record:"
        '
        'lblSkillRecord
        '
        Me.lblSkillRecord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSkillRecord.Location = New Point(270, 44)
        Me.lblSkillRecord.Name = "lblSkillRecord"
        Me.lblSkillRecord.Size = New Size(330, 36)
        '
        'lblDisplaySkillLevel
        '
        Me.lblDisplaySkillLevel.AutoSize = True
        Me.lblDisplaySkillLevel.Location = New Point(270, 93)
        Me.lblDisplaySkillLevel.Name = "lblDisplaySkillLevel"
        Me.lblDisplaySkillLevel.Text = "Skill level:"
        '
        'lblSkillLevel
        '
        Me.lblSkillLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSkillLevel.Location = New Point(360, 90)
        Me.lblSkillLevel.Name = "lblSkillLevel"
        Me.lblSkillLevel.Size = New Size(80, 20)
        '
        'cmdChangeSkillLevel
        '
        Me.cmdChangeSkillLevel.Location = New Point(450, 88)
        Me.cmdChangeSkillLevel.Name = "cmdChangeSkillLevel"
        Me.cmdChangeSkillLevel.Size = New Size(100, 23)
        Me.cmdChangeSkillLevel.TabIndex = 2
        Me.cmdChangeSkillLevel.Text = "Change..."
        '
        'cmdDeleteSkill
        '
        Me.cmdDeleteSkill.Enabled = False
        Me.cmdDeleteSkill.Location = New Point(270, 120)
        Me.cmdDeleteSkill.Name = "cmdDeleteSkill"
        Me.cmdDeleteSkill.Size = New Size(120, 27)
        Me.cmdDeleteSkill.TabIndex = 3
        Me.cmdDeleteSkill.Text = "Delete Skill"
        '
        'fraCalculator
        '
        Me.fraCalculator.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplayCalculator, Me.lblCalculator, Me.cmdAddCalculator, Me.cmdClrCalculator, Me.lblCalculatorNote})
        Me.fraCalculator.Location = New Point(270, 160)
        Me.fraCalculator.Name = "fraCalculator"
        Me.fraCalculator.Size = New Size(330, 112)
        Me.fraCalculator.TabIndex = 4
        Me.fraCalculator.TabStop = False
        Me.fraCalculator.Text = "Skill point calculator"
        '
        'lblDisplayCalculator
        '
        Me.lblDisplayCalculator.AutoSize = True
        Me.lblDisplayCalculator.Location = New Point(10, 25)
        Me.lblDisplayCalculator.Name = "lblDisplayCalculator"
        Me.lblDisplayCalculator.Text = "Total:"
        '
        'lblCalculator
        '
        Me.lblCalculator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCalculator.Location = New Point(60, 22)
        Me.lblCalculator.Name = "lblCalculator"
        Me.lblCalculator.Size = New Size(80, 20)
        Me.lblCalculator.Text = "0"
        '
        'cmdAddCalculator
        '
        Me.cmdAddCalculator.Location = New Point(150, 20)
        Me.cmdAddCalculator.Name = "cmdAddCalculator"
        Me.cmdAddCalculator.Size = New Size(80, 23)
        Me.cmdAddCalculator.TabIndex = 0
        Me.cmdAddCalculator.Text = "&Add"
        '
        'cmdClrCalculator
        '
        Me.cmdClrCalculator.Location = New Point(236, 20)
        Me.cmdClrCalculator.Name = "cmdClrCalculator"
        Me.cmdClrCalculator.Size = New Size(80, 23)
        Me.cmdClrCalculator.TabIndex = 1
        Me.cmdClrCalculator.Text = "C&lear"
        '
        'lblCalculatorNote
        '
        Me.lblCalculatorNote.Location = New Point(10, 54)
        Me.lblCalculatorNote.Name = "lblCalculatorNote"
        Me.lblCalculatorNote.Size = New Size(310, 50)
        Me.lblCalculatorNote.Text = "Add puts the selected skill's level on the total, so the points spent in several skills can be summed."
        '
        'DiffWPs
        '
        Me.DiffWPs.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHighestOpen, Me.cboHighestDifficulty, Me.fraSelectDifficulty, Me.lblGreece, Me.chkCheckAllGreece, Me.chkCity0, Me.chkCity1, Me.chkCity2, Me.chkCity3, Me.chkCity4, Me.chkCity5, Me.chkCity6, Me.lblEgypt, Me.chkCheckAllEgypt, Me.chkCity7, Me.chkCity8, Me.chkCity9, Me.chkCity10, Me.chkCity11, Me.chkCity12, Me.chkCity13, Me.lblOrient, Me.chkCheckAllOrient, Me.chkCity14, Me.chkCity15, Me.chkCity16, Me.chkCity17, Me.chkCity18, Me.chkCity19, Me.chkCity20, Me.chkCity21, Me.lblHades, Me.chkCheckAllHades, Me.chkCity22, Me.chkCity23, Me.chkCity24, Me.chkCity25, Me.chkCity26, Me.chkCity27, Me.chkCity28, Me.chkCity29, Me.cmdSaveWPData})
        Me.DiffWPs.Location = New Point(4, 22)
        Me.DiffWPs.Name = "DiffWPs"
        Me.DiffWPs.Padding = New System.Windows.Forms.Padding(3)
        Me.DiffWPs.Size = New Size(610, 375)
        Me.DiffWPs.TabIndex = 4
        Me.DiffWPs.Text = "Difficulty/Waypoints"
        '
        'lblHighestOpen
        '
        Me.lblHighestOpen.AutoSize = True
        Me.lblHighestOpen.Location = New Point(8, 13)
        Me.lblHighestOpen.Name = "lblHighestOpen"
        Me.lblHighestOpen.Text = "Highest difficulty unlocked:"
        '
        'cboHighestDifficulty
        '
        Me.cboHighestDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHighestDifficulty.FormattingEnabled = True
        Me.cboHighestDifficulty.Items.AddRange(New Object() {"Normal", "Epic", "Legendary"})
        Me.cboHighestDifficulty.Location = New Point(170, 10)
        Me.cboHighestDifficulty.Name = "cboHighestDifficulty"
        Me.cboHighestDifficulty.Size = New Size(110, 21)
        Me.cboHighestDifficulty.TabIndex = 0
        '
        'fraSelectDifficulty
        '
        Me.fraSelectDifficulty.Controls.AddRange(New System.Windows.Forms.Control() {Me.optWPsNormal, Me.optWPsEpic, Me.optWPsLegendary})
        Me.fraSelectDifficulty.Location = New Point(296, 0)
        Me.fraSelectDifficulty.Name = "fraSelectDifficulty"
        Me.fraSelectDifficulty.Size = New Size(306, 42)
        Me.fraSelectDifficulty.TabIndex = 1
        Me.fraSelectDifficulty.TabStop = False
        Me.fraSelectDifficulty.Text = "Waypoints of difficulty"
        '
        'optWPsNormal
        '
        Me.optWPsNormal.AutoSize = True
        Me.optWPsNormal.Location = New Point(8, 17)
        Me.optWPsNormal.Name = "optWPsNormal"
        Me.optWPsNormal.Size = New Size(94, 20)
        Me.optWPsNormal.TabIndex = 0
        Me.optWPsNormal.Tag = "0"
        Me.optWPsNormal.Text = "Норма (0)"
        '
        'optWPsEpic
        '
        Me.optWPsEpic.AutoSize = True
        Me.optWPsEpic.Location = New Point(106, 17)
        Me.optWPsEpic.Name = "optWPsEpic"
        Me.optWPsEpic.Size = New Size(90, 20)
        Me.optWPsEpic.TabIndex = 1
        Me.optWPsEpic.Tag = "1"
        Me.optWPsEpic.Text = "Эпос (0)"
        '
        'optWPsLegendary
        '
        Me.optWPsLegendary.AutoSize = True
        Me.optWPsLegendary.Location = New Point(200, 17)
        Me.optWPsLegendary.Name = "optWPsLegendary"
        Me.optWPsLegendary.Size = New Size(100, 20)
        Me.optWPsLegendary.TabIndex = 2
        Me.optWPsLegendary.Tag = "2"
        Me.optWPsLegendary.Text = "Легенда (0)"
        '
        'lblGreece
        '
        Me.lblGreece.AutoSize = True
        Me.lblGreece.Location = New Point(8, 52)
        Me.lblGreece.Name = "lblGreece"
        Me.lblGreece.Text = "Greece"
        '
        'chkCheckAllGreece
        '
        Me.chkCheckAllGreece.AutoSize = True
        Me.chkCheckAllGreece.Location = New Point(68, 50)
        Me.chkCheckAllGreece.Name = "chkCheckAllGreece"
        Me.chkCheckAllGreece.Size = New Size(60, 20)
        Me.chkCheckAllGreece.TabIndex = 2
        Me.chkCheckAllGreece.Text = "All"
        '
        'chkCity0
        '
        Me.chkCity0.AutoSize = True
        Me.chkCity0.Location = New Point(8, 76)
        Me.chkCity0.Name = "chkCity0"
        Me.chkCity0.Size = New Size(145, 20)
        Me.chkCity0.TabIndex = 3
        Me.chkCity0.Tag = "71:82:67:48:48"
        Me.chkCity0.Text = "Helos"
        '
        'chkCity1
        '
        Me.chkCity1.AutoSize = True
        Me.chkCity1.Location = New Point(8, 98)
        Me.chkCity1.Name = "chkCity1"
        Me.chkCity1.Size = New Size(145, 20)
        Me.chkCity1.TabIndex = 4
        Me.chkCity1.Tag = "71:82:67:48:49"
        Me.chkCity1.Text = "Sparta"
        '
        'chkCity2
        '
        Me.chkCity2.AutoSize = True
        Me.chkCity2.Location = New Point(8, 120)
        Me.chkCity2.Name = "chkCity2"
        Me.chkCity2.Size = New Size(145, 20)
        Me.chkCity2.TabIndex = 5
        Me.chkCity2.Tag = "71:82:67:48:50"
        Me.chkCity2.Text = "Tegea"
        '
        'chkCity3
        '
        Me.chkCity3.AutoSize = True
        Me.chkCity3.Location = New Point(8, 142)
        Me.chkCity3.Name = "chkCity3"
        Me.chkCity3.Size = New Size(145, 20)
        Me.chkCity3.TabIndex = 6
        Me.chkCity3.Tag = "71:82:67:48:51"
        Me.chkCity3.Text = "Megara"
        '
        'chkCity4
        '
        Me.chkCity4.AutoSize = True
        Me.chkCity4.Location = New Point(8, 164)
        Me.chkCity4.Name = "chkCity4"
        Me.chkCity4.Size = New Size(145, 20)
        Me.chkCity4.TabIndex = 7
        Me.chkCity4.Tag = "71:82:67:48:52"
        Me.chkCity4.Text = "Delphi"
        '
        'chkCity5
        '
        Me.chkCity5.AutoSize = True
        Me.chkCity5.Location = New Point(8, 186)
        Me.chkCity5.Name = "chkCity5"
        Me.chkCity5.Size = New Size(145, 20)
        Me.chkCity5.TabIndex = 8
        Me.chkCity5.Tag = "71:82:67:48:53"
        Me.chkCity5.Text = "Athens"
        '
        'chkCity6
        '
        Me.chkCity6.AutoSize = True
        Me.chkCity6.Location = New Point(8, 208)
        Me.chkCity6.Name = "chkCity6"
        Me.chkCity6.Size = New Size(145, 20)
        Me.chkCity6.TabIndex = 9
        Me.chkCity6.Tag = "71:82:67:48:54"
        Me.chkCity6.Text = "Knossos"
        '
        'lblEgypt
        '
        Me.lblEgypt.AutoSize = True
        Me.lblEgypt.Location = New Point(158, 52)
        Me.lblEgypt.Name = "lblEgypt"
        Me.lblEgypt.Text = "Egypt"
        '
        'chkCheckAllEgypt
        '
        Me.chkCheckAllEgypt.AutoSize = True
        Me.chkCheckAllEgypt.Location = New Point(218, 50)
        Me.chkCheckAllEgypt.Name = "chkCheckAllEgypt"
        Me.chkCheckAllEgypt.Size = New Size(60, 20)
        Me.chkCheckAllEgypt.TabIndex = 10
        Me.chkCheckAllEgypt.Text = "All"
        '
        'chkCity7
        '
        Me.chkCity7.AutoSize = True
        Me.chkCity7.Location = New Point(158, 76)
        Me.chkCity7.Name = "chkCity7"
        Me.chkCity7.Size = New Size(145, 20)
        Me.chkCity7.TabIndex = 11
        Me.chkCity7.Tag = "69:71:89:48:55"
        Me.chkCity7.Text = "Rhakotis"
        '
        'chkCity8
        '
        Me.chkCity8.AutoSize = True
        Me.chkCity8.Location = New Point(158, 98)
        Me.chkCity8.Name = "chkCity8"
        Me.chkCity8.Size = New Size(145, 20)
        Me.chkCity8.TabIndex = 12
        Me.chkCity8.Tag = "69:71:89:48:56"
        Me.chkCity8.Text = "Sais"
        '
        'chkCity9
        '
        Me.chkCity9.AutoSize = True
        Me.chkCity9.Location = New Point(158, 120)
        Me.chkCity9.Name = "chkCity9"
        Me.chkCity9.Size = New Size(145, 20)
        Me.chkCity9.TabIndex = 13
        Me.chkCity9.Tag = "69:71:89:48:57"
        Me.chkCity9.Text = "Memphis"
        '
        'chkCity10
        '
        Me.chkCity10.AutoSize = True
        Me.chkCity10.Location = New Point(158, 142)
        Me.chkCity10.Name = "chkCity10"
        Me.chkCity10.Size = New Size(145, 20)
        Me.chkCity10.TabIndex = 14
        Me.chkCity10.Tag = "69:71:89:49:48"
        Me.chkCity10.Text = "Giza"
        '
        'chkCity11
        '
        Me.chkCity11.AutoSize = True
        Me.chkCity11.Location = New Point(158, 164)
        Me.chkCity11.Name = "chkCity11"
        Me.chkCity11.Size = New Size(145, 20)
        Me.chkCity11.TabIndex = 15
        Me.chkCity11.Tag = "69:71:89:49:49"
        Me.chkCity11.Text = "Fayum Oasis"
        '
        'chkCity12
        '
        Me.chkCity12.AutoSize = True
        Me.chkCity12.Location = New Point(158, 186)
        Me.chkCity12.Name = "chkCity12"
        Me.chkCity12.Size = New Size(145, 20)
        Me.chkCity12.TabIndex = 16
        Me.chkCity12.Tag = "69:71:89:49:50"
        Me.chkCity12.Text = "Thebes"
        '
        'chkCity13
        '
        Me.chkCity13.AutoSize = True
        Me.chkCity13.Location = New Point(158, 208)
        Me.chkCity13.Name = "chkCity13"
        Me.chkCity13.Size = New Size(145, 20)
        Me.chkCity13.TabIndex = 17
        Me.chkCity13.Tag = "69:71:89:49:51"
        Me.chkCity13.Text = "Valley of the Kings"
        '
        'lblOrient
        '
        Me.lblOrient.AutoSize = True
        Me.lblOrient.Location = New Point(308, 52)
        Me.lblOrient.Name = "lblOrient"
        Me.lblOrient.Text = "Orient"
        '
        'chkCheckAllOrient
        '
        Me.chkCheckAllOrient.AutoSize = True
        Me.chkCheckAllOrient.Location = New Point(368, 50)
        Me.chkCheckAllOrient.Name = "chkCheckAllOrient"
        Me.chkCheckAllOrient.Size = New Size(60, 20)
        Me.chkCheckAllOrient.TabIndex = 18
        Me.chkCheckAllOrient.Text = "All"
        '
        'chkCity14
        '
        Me.chkCity14.AutoSize = True
        Me.chkCity14.Location = New Point(308, 76)
        Me.chkCity14.Name = "chkCity14"
        Me.chkCity14.Size = New Size(145, 20)
        Me.chkCity14.TabIndex = 19
        Me.chkCity14.Tag = "79:82:73:49:52"
        Me.chkCity14.Text = "Babylon"
        '
        'chkCity15
        '
        Me.chkCity15.AutoSize = True
        Me.chkCity15.Location = New Point(308, 98)
        Me.chkCity15.Name = "chkCity15"
        Me.chkCity15.Size = New Size(145, 20)
        Me.chkCity15.TabIndex = 20
        Me.chkCity15.Tag = "79:82:73:49:53"
        Me.chkCity15.Text = "The Silk Road"
        '
        'chkCity16
        '
        Me.chkCity16.AutoSize = True
        Me.chkCity16.Location = New Point(308, 120)
        Me.chkCity16.Name = "chkCity16"
        Me.chkCity16.Size = New Size(145, 20)
        Me.chkCity16.TabIndex = 21
        Me.chkCity16.Tag = "79:82:73:49:54"
        Me.chkCity16.Text = "Chumbi Valley"
        '
        'chkCity17
        '
        Me.chkCity17.AutoSize = True
        Me.chkCity17.Location = New Point(308, 142)
        Me.chkCity17.Name = "chkCity17"
        Me.chkCity17.Size = New Size(145, 20)
        Me.chkCity17.TabIndex = 22
        Me.chkCity17.Tag = "79:82:73:49:55"
        Me.chkCity17.Text = "The Great Wall"
        '
        'chkCity18
        '
        Me.chkCity18.AutoSize = True
        Me.chkCity18.Location = New Point(308, 164)
        Me.chkCity18.Name = "chkCity18"
        Me.chkCity18.Size = New Size(145, 20)
        Me.chkCity18.TabIndex = 23
        Me.chkCity18.Tag = "79:82:73:49:56"
        Me.chkCity18.Text = "Zhidan"
        '
        'chkCity19
        '
        Me.chkCity19.AutoSize = True
        Me.chkCity19.Location = New Point(308, 186)
        Me.chkCity19.Name = "chkCity19"
        Me.chkCity19.Size = New Size(145, 20)
        Me.chkCity19.TabIndex = 24
        Me.chkCity19.Tag = "79:82:73:49:57"
        Me.chkCity19.Text = "Chang'an"
        '
        'chkCity20
        '
        Me.chkCity20.AutoSize = True
        Me.chkCity20.Location = New Point(308, 208)
        Me.chkCity20.Name = "chkCity20"
        Me.chkCity20.Size = New Size(145, 20)
        Me.chkCity20.TabIndex = 25
        Me.chkCity20.Tag = "79:82:73:50:48"
        Me.chkCity20.Text = "The Jade Palace"
        '
        'chkCity21
        '
        Me.chkCity21.AutoSize = True
        Me.chkCity21.Location = New Point(308, 230)
        Me.chkCity21.Name = "chkCity21"
        Me.chkCity21.Size = New Size(145, 20)
        Me.chkCity21.TabIndex = 26
        Me.chkCity21.Tag = "79:82:73:50:49"
        Me.chkCity21.Text = "Lower Olympus"
        '
        'lblHades
        '
        Me.lblHades.AutoSize = True
        Me.lblHades.Location = New Point(458, 52)
        Me.lblHades.Name = "lblHades"
        Me.lblHades.Text = "Hades"
        '
        'chkCheckAllHades
        '
        Me.chkCheckAllHades.AutoSize = True
        Me.chkCheckAllHades.Location = New Point(518, 50)
        Me.chkCheckAllHades.Name = "chkCheckAllHades"
        Me.chkCheckAllHades.Size = New Size(60, 20)
        Me.chkCheckAllHades.TabIndex = 27
        Me.chkCheckAllHades.Text = "All"
        '
        'chkCity22
        '
        Me.chkCity22.AutoSize = True
        Me.chkCity22.Location = New Point(458, 76)
        Me.chkCity22.Name = "chkCity22"
        Me.chkCity22.Size = New Size(145, 20)
        Me.chkCity22.TabIndex = 28
        Me.chkCity22.Tag = "72:65:68:50:50"
        Me.chkCity22.Text = "Rhodes"
        '
        'chkCity23
        '
        Me.chkCity23.AutoSize = True
        Me.chkCity23.Location = New Point(458, 98)
        Me.chkCity23.Name = "chkCity23"
        Me.chkCity23.Size = New Size(145, 20)
        Me.chkCity23.TabIndex = 29
        Me.chkCity23.Tag = "72:65:68:50:51"
        Me.chkCity23.Text = "Epirus"
        '
        'chkCity24
        '
        Me.chkCity24.AutoSize = True
        Me.chkCity24.Location = New Point(458, 120)
        Me.chkCity24.Name = "chkCity24"
        Me.chkCity24.Size = New Size(145, 20)
        Me.chkCity24.TabIndex = 30
        Me.chkCity24.Tag = "72:65:68:50:52"
        Me.chkCity24.Text = "Paseron"
        '
        'chkCity25
        '
        Me.chkCity25.AutoSize = True
        Me.chkCity25.Location = New Point(458, 142)
        Me.chkCity25.Name = "chkCity25"
        Me.chkCity25.Size = New Size(145, 20)
        Me.chkCity25.TabIndex = 31
        Me.chkCity25.Tag = "72:65:68:50:53"
        Me.chkCity25.Text = "Stygian Marsh"
        '
        'chkCity26
        '
        Me.chkCity26.AutoSize = True
        Me.chkCity26.Location = New Point(458, 164)
        Me.chkCity26.Name = "chkCity26"
        Me.chkCity26.Size = New Size(145, 20)
        Me.chkCity26.TabIndex = 32
        Me.chkCity26.Tag = "72:65:68:50:54"
        Me.chkCity26.Text = "City of Lost Souls"
        '
        'chkCity27
        '
        Me.chkCity27.AutoSize = True
        Me.chkCity27.Location = New Point(458, 186)
        Me.chkCity27.Name = "chkCity27"
        Me.chkCity27.Size = New Size(145, 20)
        Me.chkCity27.TabIndex = 33
        Me.chkCity27.Tag = "72:65:68:50:55"
        Me.chkCity27.Text = "Erebus"
        '
        'chkCity28
        '
        Me.chkCity28.AutoSize = True
        Me.chkCity28.Location = New Point(458, 208)
        Me.chkCity28.Name = "chkCity28"
        Me.chkCity28.Size = New Size(145, 20)
        Me.chkCity28.TabIndex = 34
        Me.chkCity28.Tag = "72:65:68:50:56"
        Me.chkCity28.Text = "Elysian Acropolis"
        '
        'chkCity29
        '
        Me.chkCity29.AutoSize = True
        Me.chkCity29.Location = New Point(458, 230)
        Me.chkCity29.Name = "chkCity29"
        Me.chkCity29.Size = New Size(145, 20)
        Me.chkCity29.TabIndex = 35
        Me.chkCity29.Tag = "72:65:68:50:57"
        Me.chkCity29.Text = "Prison of Souls"
        '
        'cmdSaveWPData
        '
        Me.cmdSaveWPData.Location = New Point(8, 262)
        Me.cmdSaveWPData.Name = "cmdSaveWPData"
        Me.cmdSaveWPData.Size = New Size(140, 27)
        Me.cmdSaveWPData.TabIndex = 36
        Me.cmdSaveWPData.Text = "Save Waypoints"
        '
        'Rebirth
        '
        Me.Rebirth.Controls.AddRange(New System.Windows.Forms.Control() {Me.fraRebirths, Me.lblStartingLocation, Me.lblSLDifficulty, Me.cboStartingLocation, Me.cmdSetRF, Me.lblRFShorcuts, Me.cboRFShortcuts, Me.lblRebirthNote})
        Me.Rebirth.Location = New Point(4, 22)
        Me.Rebirth.Name = "Rebirth"
        Me.Rebirth.Padding = New System.Windows.Forms.Padding(3)
        Me.Rebirth.Size = New Size(610, 375)
        Me.Rebirth.TabIndex = 5
        Me.Rebirth.Text = "Rebirth"
        '
        'fraRebirths
        '
        Me.fraRebirths.Controls.AddRange(New System.Windows.Forms.Control() {Me.optRFNormal, Me.lblRFNormal, Me.optRFEpic, Me.lblRFEpic, Me.optRFLegendary, Me.lblRFLegendary})
        Me.fraRebirths.Location = New Point(8, 8)
        Me.fraRebirths.Name = "fraRebirths"
        Me.fraRebirths.Size = New Size(290, 108)
        Me.fraRebirths.TabIndex = 0
        Me.fraRebirths.TabStop = False
        Me.fraRebirths.Text = "Rebirth fountains activated"
        '
        'optRFNormal
        '
        Me.optRFNormal.AutoSize = True
        Me.optRFNormal.Location = New Point(12, 22)
        Me.optRFNormal.Name = "optRFNormal"
        Me.optRFNormal.Size = New Size(110, 20)
        Me.optRFNormal.TabIndex = 0
        Me.optRFNormal.Text = "Normal"
        '
        'lblRFNormal
        '
        Me.lblRFNormal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRFNormal.Location = New Point(130, 21)
        Me.lblRFNormal.Name = "lblRFNormal"
        Me.lblRFNormal.Size = New Size(60, 20)
        Me.lblRFNormal.Text = "0"
        '
        'optRFEpic
        '
        Me.optRFEpic.AutoSize = True
        Me.optRFEpic.Location = New Point(12, 49)
        Me.optRFEpic.Name = "optRFEpic"
        Me.optRFEpic.Size = New Size(110, 20)
        Me.optRFEpic.TabIndex = 1
        Me.optRFEpic.Text = "Epic"
        '
        'lblRFEpic
        '
        Me.lblRFEpic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRFEpic.Location = New Point(130, 48)
        Me.lblRFEpic.Name = "lblRFEpic"
        Me.lblRFEpic.Size = New Size(60, 20)
        Me.lblRFEpic.Text = "0"
        '
        'optRFLegendary
        '
        Me.optRFLegendary.AutoSize = True
        Me.optRFLegendary.Location = New Point(12, 76)
        Me.optRFLegendary.Name = "optRFLegendary"
        Me.optRFLegendary.Size = New Size(110, 20)
        Me.optRFLegendary.TabIndex = 2
        Me.optRFLegendary.Text = "Legendary"
        '
        'lblRFLegendary
        '
        Me.lblRFLegendary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRFLegendary.Location = New Point(130, 75)
        Me.lblRFLegendary.Name = "lblRFLegendary"
        Me.lblRFLegendary.Size = New Size(60, 20)
        Me.lblRFLegendary.Text = "0"
        '
        'lblStartingLocation
        '
        Me.lblStartingLocation.AutoSize = True
        Me.lblStartingLocation.Location = New Point(8, 130)
        Me.lblStartingLocation.Name = "lblStartingLocation"
        Me.lblStartingLocation.Text = "Starting location (rebirth fountain):"
        '
        'lblSLDifficulty
        '
        Me.lblSLDifficulty.AutoSize = True
        Me.lblSLDifficulty.Location = New Point(220, 130)
        Me.lblSLDifficulty.Name = "lblSLDifficulty"
        Me.lblSLDifficulty.Text = "Normal"
        '
        'cboStartingLocation
        '
        Me.cboStartingLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartingLocation.FormattingEnabled = True
        Me.cboStartingLocation.Location = New Point(8, 150)
        Me.cboStartingLocation.Name = "cboStartingLocation"
        Me.cboStartingLocation.Size = New Size(290, 21)
        Me.cboStartingLocation.TabIndex = 1
        '
        'cmdSetRF
        '
        Me.cmdSetRF.Location = New Point(306, 149)
        Me.cmdSetRF.Name = "cmdSetRF"
        Me.cmdSetRF.Size = New Size(80, 23)
        Me.cmdSetRF.TabIndex = 2
        Me.cmdSetRF.Text = "&Set"
        '
        'lblRFShorcuts
        '
        Me.lblRFShorcuts.AutoSize = True
        Me.lblRFShorcuts.Location = New Point(8, 186)
        Me.lblRFShorcuts.Name = "lblRFShorcuts"
        Me.lblRFShorcuts.Text = "Shortcuts:"
        '
        'cboRFShortcuts
        '
        Me.cboRFShortcuts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFShortcuts.FormattingEnabled = True
        Me.cboRFShortcuts.Items.AddRange(New Object() {"Act 1 Telkine", "Act 2 Telkine", "Typhon", "Hades"})
        Me.cboRFShortcuts.Location = New Point(8, 204)
        Me.cboRFShortcuts.Name = "cboRFShortcuts"
        Me.cboRFShortcuts.Size = New Size(290, 21)
        Me.cboRFShortcuts.TabIndex = 3
        '
        'lblRebirthNote
        '
        Me.lblRebirthNote.Location = New Point(8, 240)
        Me.lblRebirthNote.Name = "lblRebirthNote"
        Me.lblRebirthNote.Size = New Size(594, 48)
        Me.lblRebirthNote.Text = "After the rebirth fountain is changed, enter the game with the character, exit to the main menu and enter again, so that the game registers the new fountain."
        '
        'DeathsKills
        '
        Me.DeathsKills.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplayNumberOfDeaths, Me.lblNumberOfDeaths, Me.lblDisplayNumberOfKills, Me.lblNumberOfKills, Me.lblDisplayKillToDeathRatio, Me.lblKillToDeathRatio, Me.lblDisplayKillToLevelRatio, Me.lblKillToLevelRatio, Me.lblDisplayXPToLevelRatio, Me.lblXPToLevelRatio, Me.lblDisplayExperienceFromKills, Me.lblExperienceFromKills, Me.lblDisplayPlayerScore, Me.lblPlayerScore, Me.lblDisplayHitsReceived, Me.lblHitsReceived, Me.lblDisplayHitsInflicted, Me.lblHitsInflicted, Me.lblDisplayCriticalHitsReceived, Me.lblCriticalHitsReceived, Me.lblDisplayCriticalHitsInflicted, Me.lblCriticalHitsInflicted, Me.lblGreatestDamageDealt, Me.lblGreatestDamage, Me.cmdResetDamageDealt, Me.lblDisplayDeathPenalty, Me.lblDeathPenalty, Me.lblMonsterKilledNormal, Me.lblMonsterNormal, Me.lblMonsterKilledEpic, Me.lblMonsterEpic, Me.lblMonsterKilledLegendary, Me.lblMonsterLegendary})
        Me.DeathsKills.Location = New Point(4, 22)
        Me.DeathsKills.Name = "DeathsKills"
        Me.DeathsKills.Padding = New System.Windows.Forms.Padding(3)
        Me.DeathsKills.Size = New Size(610, 375)
        Me.DeathsKills.TabIndex = 6
        Me.DeathsKills.Text = "Deaths/Kills"
        '
        'lblDisplayNumberOfDeaths
        '
        Me.lblDisplayNumberOfDeaths.AutoSize = True
        Me.lblDisplayNumberOfDeaths.Location = New Point(12, 13)
        Me.lblDisplayNumberOfDeaths.Name = "lblDisplayNumberOfDeaths"
        Me.lblDisplayNumberOfDeaths.Text = "Deaths:"
        '
        'lblNumberOfDeaths
        '
        Me.lblNumberOfDeaths.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumberOfDeaths.Location = New Point(160, 10)
        Me.lblNumberOfDeaths.Name = "lblNumberOfDeaths"
        Me.lblNumberOfDeaths.Size = New Size(130, 20)
        '
        'lblDisplayNumberOfKills
        '
        Me.lblDisplayNumberOfKills.AutoSize = True
        Me.lblDisplayNumberOfKills.Location = New Point(12, 39)
        Me.lblDisplayNumberOfKills.Name = "lblDisplayNumberOfKills"
        Me.lblDisplayNumberOfKills.Text = "Kills:"
        '
        'lblNumberOfKills
        '
        Me.lblNumberOfKills.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumberOfKills.Location = New Point(160, 36)
        Me.lblNumberOfKills.Name = "lblNumberOfKills"
        Me.lblNumberOfKills.Size = New Size(130, 20)
        '
        'lblDisplayKillToDeathRatio
        '
        Me.lblDisplayKillToDeathRatio.AutoSize = True
        Me.lblDisplayKillToDeathRatio.Location = New Point(12, 65)
        Me.lblDisplayKillToDeathRatio.Name = "lblDisplayKillToDeathRatio"
        Me.lblDisplayKillToDeathRatio.Text = "Kill/death ratio:"
        '
        'lblKillToDeathRatio
        '
        Me.lblKillToDeathRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKillToDeathRatio.Location = New Point(160, 62)
        Me.lblKillToDeathRatio.Name = "lblKillToDeathRatio"
        Me.lblKillToDeathRatio.Size = New Size(130, 20)
        '
        'lblDisplayKillToLevelRatio
        '
        Me.lblDisplayKillToLevelRatio.AutoSize = True
        Me.lblDisplayKillToLevelRatio.Location = New Point(12, 91)
        Me.lblDisplayKillToLevelRatio.Name = "lblDisplayKillToLevelRatio"
        Me.lblDisplayKillToLevelRatio.Text = "Kill/level ratio:"
        '
        'lblKillToLevelRatio
        '
        Me.lblKillToLevelRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKillToLevelRatio.Location = New Point(160, 88)
        Me.lblKillToLevelRatio.Name = "lblKillToLevelRatio"
        Me.lblKillToLevelRatio.Size = New Size(130, 20)
        '
        'lblDisplayXPToLevelRatio
        '
        Me.lblDisplayXPToLevelRatio.AutoSize = True
        Me.lblDisplayXPToLevelRatio.Location = New Point(12, 117)
        Me.lblDisplayXPToLevelRatio.Name = "lblDisplayXPToLevelRatio"
        Me.lblDisplayXPToLevelRatio.Text = "XP/level ratio:"
        '
        'lblXPToLevelRatio
        '
        Me.lblXPToLevelRatio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXPToLevelRatio.Location = New Point(160, 114)
        Me.lblXPToLevelRatio.Name = "lblXPToLevelRatio"
        Me.lblXPToLevelRatio.Size = New Size(130, 20)
        '
        'lblDisplayExperienceFromKills
        '
        Me.lblDisplayExperienceFromKills.AutoSize = True
        Me.lblDisplayExperienceFromKills.Location = New Point(12, 143)
        Me.lblDisplayExperienceFromKills.Name = "lblDisplayExperienceFromKills"
        Me.lblDisplayExperienceFromKills.Text = "Experience from kills:"
        '
        'lblExperienceFromKills
        '
        Me.lblExperienceFromKills.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExperienceFromKills.Location = New Point(160, 140)
        Me.lblExperienceFromKills.Name = "lblExperienceFromKills"
        Me.lblExperienceFromKills.Size = New Size(130, 20)
        '
        'lblDisplayPlayerScore
        '
        Me.lblDisplayPlayerScore.AutoSize = True
        Me.lblDisplayPlayerScore.Location = New Point(12, 169)
        Me.lblDisplayPlayerScore.Name = "lblDisplayPlayerScore"
        Me.lblDisplayPlayerScore.Text = "Player score:"
        '
        'lblPlayerScore
        '
        Me.lblPlayerScore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlayerScore.Location = New Point(160, 166)
        Me.lblPlayerScore.Name = "lblPlayerScore"
        Me.lblPlayerScore.Size = New Size(130, 20)
        '
        'lblDisplayHitsReceived
        '
        Me.lblDisplayHitsReceived.AutoSize = True
        Me.lblDisplayHitsReceived.Location = New Point(12, 195)
        Me.lblDisplayHitsReceived.Name = "lblDisplayHitsReceived"
        Me.lblDisplayHitsReceived.Text = "Hits received:"
        '
        'lblHitsReceived
        '
        Me.lblHitsReceived.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHitsReceived.Location = New Point(160, 192)
        Me.lblHitsReceived.Name = "lblHitsReceived"
        Me.lblHitsReceived.Size = New Size(130, 20)
        '
        'lblDisplayHitsInflicted
        '
        Me.lblDisplayHitsInflicted.AutoSize = True
        Me.lblDisplayHitsInflicted.Location = New Point(12, 221)
        Me.lblDisplayHitsInflicted.Name = "lblDisplayHitsInflicted"
        Me.lblDisplayHitsInflicted.Text = "Hits inflicted:"
        '
        'lblHitsInflicted
        '
        Me.lblHitsInflicted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHitsInflicted.Location = New Point(160, 218)
        Me.lblHitsInflicted.Name = "lblHitsInflicted"
        Me.lblHitsInflicted.Size = New Size(130, 20)
        '
        'lblDisplayCriticalHitsReceived
        '
        Me.lblDisplayCriticalHitsReceived.AutoSize = True
        Me.lblDisplayCriticalHitsReceived.Location = New Point(12, 247)
        Me.lblDisplayCriticalHitsReceived.Name = "lblDisplayCriticalHitsReceived"
        Me.lblDisplayCriticalHitsReceived.Text = "Critical hits received:"
        '
        'lblCriticalHitsReceived
        '
        Me.lblCriticalHitsReceived.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCriticalHitsReceived.Location = New Point(160, 244)
        Me.lblCriticalHitsReceived.Name = "lblCriticalHitsReceived"
        Me.lblCriticalHitsReceived.Size = New Size(130, 20)
        '
        'lblDisplayCriticalHitsInflicted
        '
        Me.lblDisplayCriticalHitsInflicted.AutoSize = True
        Me.lblDisplayCriticalHitsInflicted.Location = New Point(12, 273)
        Me.lblDisplayCriticalHitsInflicted.Name = "lblDisplayCriticalHitsInflicted"
        Me.lblDisplayCriticalHitsInflicted.Text = "Critical hits inflicted:"
        '
        'lblCriticalHitsInflicted
        '
        Me.lblCriticalHitsInflicted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCriticalHitsInflicted.Location = New Point(160, 270)
        Me.lblCriticalHitsInflicted.Name = "lblCriticalHitsInflicted"
        Me.lblCriticalHitsInflicted.Size = New Size(130, 20)
        '
        'lblGreatestDamageDealt
        '
        Me.lblGreatestDamageDealt.AutoSize = True
        Me.lblGreatestDamageDealt.Location = New Point(12, 299)
        Me.lblGreatestDamageDealt.Name = "lblGreatestDamageDealt"
        Me.lblGreatestDamageDealt.Text = "Greatest damage dealt:"
        '
        'lblGreatestDamage
        '
        Me.lblGreatestDamage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGreatestDamage.Location = New Point(160, 296)
        Me.lblGreatestDamage.Name = "lblGreatestDamage"
        Me.lblGreatestDamage.Size = New Size(130, 20)
        '
        'cmdResetDamageDealt
        '
        Me.cmdResetDamageDealt.Location = New Point(296, 294)
        Me.cmdResetDamageDealt.Name = "cmdResetDamageDealt"
        Me.cmdResetDamageDealt.Size = New Size(60, 23)
        Me.cmdResetDamageDealt.TabIndex = 0
        Me.cmdResetDamageDealt.Text = "Reset"
        '
        'lblDisplayDeathPenalty
        '
        Me.lblDisplayDeathPenalty.AutoSize = True
        Me.lblDisplayDeathPenalty.Location = New Point(380, 10)
        Me.lblDisplayDeathPenalty.Name = "lblDisplayDeathPenalty"
        Me.lblDisplayDeathPenalty.Text = "Death penalty (experience lost):"
        '
        'lblDeathPenalty
        '
        Me.lblDeathPenalty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeathPenalty.Location = New Point(380, 28)
        Me.lblDeathPenalty.Name = "lblDeathPenalty"
        Me.lblDeathPenalty.Size = New Size(222, 100)
        '
        'lblMonsterKilledNormal
        '
        Me.lblMonsterKilledNormal.AutoSize = True
        Me.lblMonsterKilledNormal.Location = New Point(380, 140)
        Me.lblMonsterKilledNormal.Name = "lblMonsterKilledNormal"
        Me.lblMonsterKilledNormal.Text = "Greatest monster killed (Normal):"
        '
        'lblMonsterNormal
        '
        Me.lblMonsterNormal.BackColor = System.Drawing.Color.DimGray
        Me.lblMonsterNormal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMonsterNormal.ForeColor = System.Drawing.Color.White
        Me.lblMonsterNormal.Location = New Point(380, 158)
        Me.lblMonsterNormal.Name = "lblMonsterNormal"
        Me.lblMonsterNormal.Size = New Size(222, 20)
        '
        'lblMonsterKilledEpic
        '
        Me.lblMonsterKilledEpic.AutoSize = True
        Me.lblMonsterKilledEpic.Location = New Point(380, 186)
        Me.lblMonsterKilledEpic.Name = "lblMonsterKilledEpic"
        Me.lblMonsterKilledEpic.Text = "Greatest monster killed (Epic):"
        '
        'lblMonsterEpic
        '
        Me.lblMonsterEpic.BackColor = System.Drawing.Color.DimGray
        Me.lblMonsterEpic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMonsterEpic.ForeColor = System.Drawing.Color.White
        Me.lblMonsterEpic.Location = New Point(380, 204)
        Me.lblMonsterEpic.Name = "lblMonsterEpic"
        Me.lblMonsterEpic.Size = New Size(222, 20)
        '
        'lblMonsterKilledLegendary
        '
        Me.lblMonsterKilledLegendary.AutoSize = True
        Me.lblMonsterKilledLegendary.Location = New Point(380, 232)
        Me.lblMonsterKilledLegendary.Name = "lblMonsterKilledLegendary"
        Me.lblMonsterKilledLegendary.Text = "Greatest monster killed (Legendary):"
        '
        'lblMonsterLegendary
        '
        Me.lblMonsterLegendary.BackColor = System.Drawing.Color.DimGray
        Me.lblMonsterLegendary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMonsterLegendary.ForeColor = System.Drawing.Color.White
        Me.lblMonsterLegendary.Location = New Point(380, 250)
        Me.lblMonsterLegendary.Name = "lblMonsterLegendary"
        Me.lblMonsterLegendary.Size = New Size(222, 20)
        '
        'Misc
        '
        Me.Misc.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDisplayPlayTimeInSeconds, Me.lblPlayTimeInSeconds, Me.lblPotionsUsed, Me.lblDisplayHealthPotions, Me.lblHealthPotions, Me.lblDisplayManaPotions, Me.lblManaPotions, Me.lblDisplayHeaderVersion, Me.lblHeaderVersion, Me.lblDisplayPlayerVersion, Me.lblPlayerVersion, Me.lblDisplayTeleportDataVersion, Me.lblTeleportDataVersion, Me.lblDisplayRebirthDataVersion, Me.lblRebirthDataVersion, Me.lblDisplayRespawnDataVersion, Me.lblRespawnDataVersion, Me.cmdByteTest, Me.cmdCRCTest})
        Me.Misc.Location = New Point(4, 22)
        Me.Misc.Name = "Misc"
        Me.Misc.Padding = New System.Windows.Forms.Padding(3)
        Me.Misc.Size = New Size(610, 375)
        Me.Misc.TabIndex = 7
        Me.Misc.Text = "Misc"
        '
        'lblDisplayPlayTimeInSeconds
        '
        Me.lblDisplayPlayTimeInSeconds.AutoSize = True
        Me.lblDisplayPlayTimeInSeconds.Location = New Point(12, 13)
        Me.lblDisplayPlayTimeInSeconds.Name = "lblDisplayPlayTimeInSeconds"
        Me.lblDisplayPlayTimeInSeconds.Text = "Play time (seconds):"
        '
        'lblPlayTimeInSeconds
        '
        Me.lblPlayTimeInSeconds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlayTimeInSeconds.Location = New Point(180, 10)
        Me.lblPlayTimeInSeconds.Name = "lblPlayTimeInSeconds"
        Me.lblPlayTimeInSeconds.Size = New Size(110, 20)
        '
        'lblPotionsUsed
        '
        Me.lblPotionsUsed.AutoSize = True
        Me.lblPotionsUsed.Location = New Point(12, 44)
        Me.lblPotionsUsed.Name = "lblPotionsUsed"
        Me.lblPotionsUsed.Text = "Potions used"
        '
        'lblDisplayHealthPotions
        '
        Me.lblDisplayHealthPotions.AutoSize = True
        Me.lblDisplayHealthPotions.Location = New Point(12, 67)
        Me.lblDisplayHealthPotions.Name = "lblDisplayHealthPotions"
        Me.lblDisplayHealthPotions.Text = "Health potions:"
        '
        'lblHealthPotions
        '
        Me.lblHealthPotions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHealthPotions.Location = New Point(180, 64)
        Me.lblHealthPotions.Name = "lblHealthPotions"
        Me.lblHealthPotions.Size = New Size(110, 20)
        '
        'lblDisplayManaPotions
        '
        Me.lblDisplayManaPotions.AutoSize = True
        Me.lblDisplayManaPotions.Location = New Point(12, 93)
        Me.lblDisplayManaPotions.Name = "lblDisplayManaPotions"
        Me.lblDisplayManaPotions.Text = "Mana potions:"
        '
        'lblManaPotions
        '
        Me.lblManaPotions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblManaPotions.Location = New Point(180, 90)
        Me.lblManaPotions.Name = "lblManaPotions"
        Me.lblManaPotions.Size = New Size(110, 20)
        '
        'lblDisplayHeaderVersion
        '
        Me.lblDisplayHeaderVersion.AutoSize = True
        Me.lblDisplayHeaderVersion.Location = New Point(12, 133)
        Me.lblDisplayHeaderVersion.Name = "lblDisplayHeaderVersion"
        Me.lblDisplayHeaderVersion.Text = "Header version:"
        '
        'lblHeaderVersion
        '
        Me.lblHeaderVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHeaderVersion.Location = New Point(180, 130)
        Me.lblHeaderVersion.Name = "lblHeaderVersion"
        Me.lblHeaderVersion.Size = New Size(110, 20)
        '
        'lblDisplayPlayerVersion
        '
        Me.lblDisplayPlayerVersion.AutoSize = True
        Me.lblDisplayPlayerVersion.Location = New Point(12, 159)
        Me.lblDisplayPlayerVersion.Name = "lblDisplayPlayerVersion"
        Me.lblDisplayPlayerVersion.Text = "Player version:"
        '
        'lblPlayerVersion
        '
        Me.lblPlayerVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPlayerVersion.Location = New Point(180, 156)
        Me.lblPlayerVersion.Name = "lblPlayerVersion"
        Me.lblPlayerVersion.Size = New Size(110, 20)
        '
        'lblDisplayTeleportDataVersion
        '
        Me.lblDisplayTeleportDataVersion.AutoSize = True
        Me.lblDisplayTeleportDataVersion.Location = New Point(12, 185)
        Me.lblDisplayTeleportDataVersion.Name = "lblDisplayTeleportDataVersion"
        Me.lblDisplayTeleportDataVersion.Text = "Teleport data version:"
        '
        'lblTeleportDataVersion
        '
        Me.lblTeleportDataVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTeleportDataVersion.Location = New Point(180, 182)
        Me.lblTeleportDataVersion.Name = "lblTeleportDataVersion"
        Me.lblTeleportDataVersion.Size = New Size(110, 20)
        '
        'lblDisplayRebirthDataVersion
        '
        Me.lblDisplayRebirthDataVersion.AutoSize = True
        Me.lblDisplayRebirthDataVersion.Location = New Point(12, 211)
        Me.lblDisplayRebirthDataVersion.Name = "lblDisplayRebirthDataVersion"
        Me.lblDisplayRebirthDataVersion.Text = "Rebirth data version:"
        '
        'lblRebirthDataVersion
        '
        Me.lblRebirthDataVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRebirthDataVersion.Location = New Point(180, 208)
        Me.lblRebirthDataVersion.Name = "lblRebirthDataVersion"
        Me.lblRebirthDataVersion.Size = New Size(110, 20)
        '
        'lblDisplayRespawnDataVersion
        '
        Me.lblDisplayRespawnDataVersion.AutoSize = True
        Me.lblDisplayRespawnDataVersion.Location = New Point(12, 237)
        Me.lblDisplayRespawnDataVersion.Name = "lblDisplayRespawnDataVersion"
        Me.lblDisplayRespawnDataVersion.Text = "Respawn data version:"
        '
        'lblRespawnDataVersion
        '
        Me.lblRespawnDataVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRespawnDataVersion.Location = New Point(180, 234)
        Me.lblRespawnDataVersion.Name = "lblRespawnDataVersion"
        Me.lblRespawnDataVersion.Size = New Size(110, 20)
        '
        'cmdByteTest
        '
        Me.cmdByteTest.Location = New Point(400, 10)
        Me.cmdByteTest.Name = "cmdByteTest"
        Me.cmdByteTest.Size = New Size(100, 23)
        Me.cmdByteTest.TabIndex = 0
        Me.cmdByteTest.Text = "Byte Test"
        '
        'cmdCRCTest
        '
        Me.cmdCRCTest.Location = New Point(400, 40)
        Me.cmdCRCTest.Name = "cmdCRCTest"
        Me.cmdCRCTest.Size = New Size(100, 23)
        Me.cmdCRCTest.TabIndex = 1
        Me.cmdCRCTest.Text = "CRC Test"
        '
        'About
        '
        Me.About.Controls.AddRange(New System.Windows.Forms.Control() {Me.picLogo, Me.lblProgram, Me.lblVersion, Me.lblBETA, Me.lblVersionUpload, Me.lblVersionUpload2, Me.lblCompany, Me.lblDesc, Me.lblEmail, Me.lblMyWebsite, Me.lblMyForums})
        Me.About.Location = New Point(4, 22)
        Me.About.Name = "About"
        Me.About.Padding = New System.Windows.Forms.Padding(3)
        Me.About.Size = New Size(624, 407)
        Me.About.TabIndex = 2
        Me.About.Text = "About"
        '
        'picLogo
        '
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogo.Location = New Point(8, 8)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New Size(160, 160)
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblProgram
        '
        Me.lblProgram.AutoSize = True
        Me.lblProgram.Location = New Point(180, 10)
        Me.lblProgram.Name = "lblProgram"
        Me.lblProgram.Text = "TQ Defiler.NET"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New Point(180, 34)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Text = "Release]"
        '
        'lblBETA
        '
        Me.lblBETA.AutoSize = True
        Me.lblBETA.ForeColor = System.Drawing.Color.Red
        Me.lblBETA.Location = New Point(400, 34)
        Me.lblBETA.Name = "lblBETA"
        Me.lblBETA.Text = "BETA"
        Me.lblBETA.Visible = False
        '
        'lblVersionUpload
        '
        Me.lblVersionUpload.AutoSize = True
        Me.lblVersionUpload.Location = New Point(180, 58)
        Me.lblVersionUpload.Name = "lblVersionUpload"
        Me.lblVersionUpload.Text = "Version uploaded:"
        '
        'lblVersionUpload2
        '
        Me.lblVersionUpload2.AutoSize = True
        Me.lblVersionUpload2.Location = New Point(290, 58)
        Me.lblVersionUpload2.Name = "lblVersionUpload2"
        Me.lblVersionUpload2.Text = "n/a"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New Point(180, 82)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Text = "Character editor and game tools"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New Point(180, 106)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New Size(430, 60)
        Me.lblDesc.Text = "Views and edits Titan Quest and Immortal Throne characters, fixes caravan files and patches the running game."
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New Point(180, 180)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.TabIndex = 1
        Me.lblEmail.TabStop = True
        Me.lblEmail.Text = "E-mail"
        '
        'lblMyWebsite
        '
        Me.lblMyWebsite.AutoSize = True
        Me.lblMyWebsite.Location = New Point(180, 204)
        Me.lblMyWebsite.Name = "lblMyWebsite"
        Me.lblMyWebsite.TabIndex = 2
        Me.lblMyWebsite.TabStop = True
        Me.lblMyWebsite.Text = "Website"
        '
        'lblMyForums
        '
        Me.lblMyForums.AutoSize = True
        Me.lblMyForums.Location = New Point(180, 228)
        Me.lblMyForums.Name = "lblMyForums"
        Me.lblMyForums.TabIndex = 3
        Me.lblMyForums.TabStop = True
        Me.lblMyForums.Text = "Forums"
        '
        'lblCharacterName
        '
        Me.lblCharacterName.AutoSize = True
        Me.lblCharacterName.Location = New Point(8, 472)
        Me.lblCharacterName.Name = "lblCharacterName"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New Point(561, 466)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New Size(75, 27)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "E&xit"
        '
        'mnuSysIcon
        '
        Me.mnuSysIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSysIconQuit, Me.ToolStripMenuItem13, Me.QuitToolStripMenuItem})
        Me.mnuSysIcon.Name = "mnuSysIcon"
        Me.mnuSysIcon.Size = New Size(120, 54)
        '
        'mnuSysIconQuit
        '
        Me.mnuSysIconQuit.Name = "mnuSysIconQuit"
        Me.mnuSysIconQuit.Text = "&Quit"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Text = "E&xit"
        '
        'sysIcon
        '
        Me.sysIcon.ContextMenuStrip = Me.mnuSysIcon
        Me.sysIcon.Icon = System.Drawing.SystemIcons.Application
        Me.sysIcon.Text = "TQ Defiler.NET"
        Me.sysIcon.Visible = True
        '
        'tmrFixMe
        '
        Me.tmrFixMe.Interval = 1000
        '
        'tmrQOTD
        '
        Me.tmrQOTD.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 500)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblCharacterName)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.MenuStripMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStripMain
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TQ Defiler.NET"
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.Main.ResumeLayout(False)
        Me.Main.PerformLayout()
        Me.Character.ResumeLayout(False)
        Me.Character.PerformLayout()
        Me.tabStats.ResumeLayout(False)
        Me.Basic.ResumeLayout(False)
        Me.Basic.PerformLayout()
        Me.Stats.ResumeLayout(False)
        Me.Stats.PerformLayout()
        Me.Masteries.ResumeLayout(False)
        Me.Masteries.PerformLayout()
        Me.fraSkillPoints.ResumeLayout(False)
        Me.fraSkillPoints.PerformLayout()
        Me.fraMasteries.ResumeLayout(False)
        Me.fraMasteries.PerformLayout()
        Me.SkillsList.ResumeLayout(False)
        Me.SkillsList.PerformLayout()
        Me.fraCalculator.ResumeLayout(False)
        Me.fraCalculator.PerformLayout()
        Me.DiffWPs.ResumeLayout(False)
        Me.DiffWPs.PerformLayout()
        Me.fraSelectDifficulty.ResumeLayout(False)
        Me.fraSelectDifficulty.PerformLayout()
        Me.Rebirth.ResumeLayout(False)
        Me.Rebirth.PerformLayout()
        Me.fraRebirths.ResumeLayout(False)
        Me.fraRebirths.PerformLayout()
        Me.DeathsKills.ResumeLayout(False)
        Me.DeathsKills.PerformLayout()
        Me.Misc.ResumeLayout(False)
        Me.Misc.PerformLayout()
        Me.About.ResumeLayout(False)
        Me.About.PerformLayout()
        Me.mnuSysIcon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents Main As System.Windows.Forms.TabPage
    Friend WithEvents Character As System.Windows.Forms.TabPage
    Friend WithEvents About As System.Windows.Forms.TabPage
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainRunTQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainRunTQPVP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainRunIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainGameOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModsBy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainDisableIntroVideos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainDisableITIntroVideo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainChangeCDKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainChangeITCDKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainGameSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterExpandCaravan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterExpandSS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterAdvancedCaravanOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCharacterViewHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCharacterCopyToMainQuest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterMakeACopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCharacterRestoreORIG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterResetUniqueID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCharacterDeleteCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharacterDeleteORIGBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinksMyTQWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinksMyWebsiteForums As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLinksWordsFromTheSoul As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLinksTitanQuestNet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinksTQITWiki As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLinksRavensModsDownloads As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadLite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadFull As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadOriginalGameFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDownloadTQLoot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadITLoot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
End Class
