' Declares the main form's controls and the state shared by its code, and builds the objects that
' state needs before any handler runs. The constructor lays out the controls first, then creates a
' fresh character object and an empty city collection. The directory, tag and flag fields are not
' set in this file. Option Strict Off permits implicit narrowing conversions and late binding
' throughout the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Creates the designer controls, then the character and the city collection that the code
    ''' reads (InitializeCityCollection fills colCity in frmMain_Load).
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' TQChar and colCity have no initializers, so without these assignments both would be
        ' Nothing when code first reads them.
        TQChar = New clsCharacter()
        ' A Microsoft.VisualBasic Collection is 1-based and takes optional string keys. A key
        ' given twice makes Add throw, and it starts empty here.
        colCity = New Collection()
    End Sub

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses. Each field
    ''' is Nothing until InitializeComponent assigns it, so the constructor must call
    ''' InitializeComponent before anything touches a control. Friend access exposes them to the
    ''' rest of the assembly.
    ''' </summary>
    Friend WithEvents lblGreatestDamageDealt As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdChangeReclamationPoints As System.Windows.Forms.Button
    Friend WithEvents cmdChangeSkillPoints As System.Windows.Forms.Button
    Friend WithEvents cmdChangeSkillLevel As System.Windows.Forms.Button
    Friend WithEvents lblVersionUpload2 As System.Windows.Forms.Label
    Friend WithEvents mnuLinksCommunityPatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdByteTest As System.Windows.Forms.Button
    Friend WithEvents mnuCharacterViewInventory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDownloadBmansTQVault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdResetDamageDealt As System.Windows.Forms.Button
    Friend WithEvents lblBETA As System.Windows.Forms.Label
    Friend WithEvents lblQOTD As System.Windows.Forms.Label
    Friend WithEvents lblQuoteOfTheDay As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update labels
    ''' directly. It fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents tmrQOTD As System.Windows.Forms.Timer
    Friend WithEvents lblQuoteLink As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdLevelMeUp As System.Windows.Forms.Button
    Friend WithEvents lblProgram As System.Windows.Forms.Label
    Friend WithEvents lblLevelMeUp As System.Windows.Forms.Label
    Friend WithEvents lstSkillsIndex As System.Windows.Forms.ListBox
    Friend WithEvents cmdSaveWPData As System.Windows.Forms.Button
    Friend WithEvents lblTeleportDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblDisplayTeleportDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblRespawnDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblRebirthDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblDisplayRespawnDataVersion As System.Windows.Forms.Label
    Friend WithEvents lblDisplayRebirthDataVersion As System.Windows.Forms.Label
    Friend WithEvents cmdCRCTest As System.Windows.Forms.Button
    Friend WithEvents mnuDownloadBmansTQVaultNI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadBmansTQVaultS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSetRF As System.Windows.Forms.Button
    Friend WithEvents cboRFShortcuts As System.Windows.Forms.ComboBox
    Friend WithEvents lblRFShorcuts As System.Windows.Forms.Label
    Friend WithEvents mnuDownloadCBFP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDownloadAllSkinsIT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDownloadAllSkinsTQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUpdateNow As System.Windows.Forms.Button
    Friend WithEvents mnuDownloadUpdateNow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator

    'Main Character Class used for processing
    Public TQChar As clsCharacter
    ''' <summary>
    ''' This is filled after construction, so it is empty until then.
    ''' </summary>
    Public colCity As Collection
    ''' <summary>
    ''' These directory paths are Nothing until assigned, because the constructor leaves them unset.
    ''' </summary>
    Public strGameDir As String
    Public strITGameDir As String
    Public strTQVaultDir As String

    ''' <summary>
    ''' Like the paths above, these tag strings begin as Nothing.
    ''' </summary>
    Public strMainTag As String
    Public strMainITTag As String
    Public strCustomTag As String
    Public strCustomITTag As String
    ''' <summary>
    ''' A Boolean field defaults to False, so that is its value until some code sets it.
    ''' </summary>
    Public blnHideRefreshMSG As Boolean

    ''' <summary>
    ''' This is private to frmMain, including its other partial parts. It starts at 0.
    ''' </summary>
    Private intQuotePosition As Integer

End Class
