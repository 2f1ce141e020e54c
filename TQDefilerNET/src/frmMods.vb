' Declares the designer-managed controls of a Windows Forms form and the code that creates and
' releases them. Most options are a CheckBox paired with a Label, grouped into two GroupBox
' frames, and a MenuStrip holds the menu items, separators and a profile combo box. The
' constructor builds these controls through InitializeComponent. Dispose releases the component
' container before the base form.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMods
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other code of the class handle these controls' events with Handles clauses,
    ''' and assigning a new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents fraBman As System.Windows.Forms.GroupBox
    Friend WithEvents lblBmanRemoveBrokenItems As System.Windows.Forms.Label
    Friend WithEvents lblBmanRockinCriticals As System.Windows.Forms.Label
    Friend WithEvents chkBmanRockinCriticals As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanUniqueChanceMultiplier As System.Windows.Forms.Label
    Friend WithEvents chkBmanUniqueChanceMultiplier As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanShowPetDamage As System.Windows.Forms.Label
    Friend WithEvents chkBmanShowPetDamage As System.Windows.Forms.CheckBox
    Friend WithEvents chkBmanRemoveBrokenItems As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanRelicsInAll As System.Windows.Forms.Label
    Friend WithEvents chkBmanRelicsInAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanRelicsAreRelative As System.Windows.Forms.Label
    Friend WithEvents chkBmanRelicsAreRelative As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanFlyingBodies As System.Windows.Forms.Label
    Friend WithEvents chkBmanFlyingBodies As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanShowDamage As System.Windows.Forms.Label
    Friend WithEvents chkBmanShowDamage As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanRelicsInUniques As System.Windows.Forms.Label
    Friend WithEvents chkBmanRelicsInUniques As System.Windows.Forms.CheckBox
    Friend WithEvents lblBmanPotionStacking As System.Windows.Forms.Label
    Friend WithEvents chkBmanPotionStacking As System.Windows.Forms.CheckBox
    Friend WithEvents fraSoulSeekkor As System.Windows.Forms.GroupBox
    Friend WithEvents lblSSPermanentPatchGame As System.Windows.Forms.Label
    Friend WithEvents chkSSPermanentPatchGame As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The profile selector is a ToolStripComboBox hosted inside this menu strip rather than a
    ''' standalone form control, so it is reached through the strip's items.
    ''' </summary>
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuProfile As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Stands alone, with no CheckBox field paired with it, like the other labels whose names lack
    ''' a matching chk field.
    ''' </summary>
    Friend WithEvents lblD2DCompatible As System.Windows.Forms.Label
    Friend WithEvents mnuMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainRestoreFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainRestoreAdvanced As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The ToolStripSeparator fields only divide groups of menu items and carry no behaviour.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainProfiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainProfilesAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainProfilesRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMainProfilesImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainProfilesExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectProfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainProfilesAddBoth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainClearTQMods As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMainClearITMods As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblD2DITSSNoArtifactIngredients As System.Windows.Forms.Label
    Friend WithEvents lblITBmanShowHidden As System.Windows.Forms.Label
    Friend WithEvents chkITBmanShowHidden As System.Windows.Forms.CheckBox
    Friend WithEvents chkITSSDisplayAnger As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSDisplayAnger As System.Windows.Forms.Label
    Friend WithEvents chkITSSLesserFlyingBodies As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSLesserFlyingBodies As System.Windows.Forms.Label
    Friend WithEvents chkITSSAllBags As System.Windows.Forms.CheckBox
    Friend WithEvents lblITSSAllBags As System.Windows.Forms.Label
    Friend WithEvents lblAllBagsDirections As System.Windows.Forms.Label

#Region " Variables "

    ''' <summary>
    ''' The (0) in VB is an upper bound, so this starts as a one-element array whose single entry,
    ''' index 0, is Nothing. Holding more names needs ReDim Preserve or a new array.
    ''' </summary>
    Private strModProfiles(0) As String

#End Region

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent runs, so no code may touch them
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form is disposed even if releasing the components
        ' throws.
        Try
            ' The guard skips the call when no component container was created, and also when
            ' Dispose is reached from finalization (disposing False), where managed objects must
            ' not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
