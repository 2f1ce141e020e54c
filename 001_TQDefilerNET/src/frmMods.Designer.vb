Partial Class frmMods
    Inherits System.Windows.Forms.Form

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
