Partial Class frmMods
    Inherits System.Windows.Forms.Form

	Friend WithEvents chkRavenStatsPerLevel As System.Windows.Forms.CheckBox
	Friend WithEvents lblRavenExperienceMultiplier As System.Windows.Forms.Label
	Friend WithEvents chkRavenExperienceMultiplier As System.Windows.Forms.CheckBox
	Friend WithEvents fraDortador As System.Windows.Forms.GroupBox
	Friend WithEvents lblDortadorRemoveBrokenItems As System.Windows.Forms.Label
	Friend WithEvents lblDortadorRockinCriticals As System.Windows.Forms.Label
	Friend WithEvents chkDortadorRockinCriticals As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorUniqueChanceMultiplier As System.Windows.Forms.Label
	Friend WithEvents chkDortadorUniqueChanceMultiplier As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorShowPetDamage As System.Windows.Forms.Label
	Friend WithEvents chkDortadorShowPetDamage As System.Windows.Forms.CheckBox
	Friend WithEvents chkDortadorRemoveBrokenItems As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorRelicsInAll As System.Windows.Forms.Label
	Friend WithEvents chkDortadorRelicsInAll As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorRelicsAreRelative As System.Windows.Forms.Label
	Friend WithEvents chkDortadorRelicsAreRelative As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorFlyingBodies As System.Windows.Forms.Label
	Friend WithEvents chkDortadorFlyingBodies As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorShowDamage As System.Windows.Forms.Label
	Friend WithEvents chkDortadorShowDamage As System.Windows.Forms.CheckBox
	Friend WithEvents lblDortadorRelicsInUniques As System.Windows.Forms.Label
	Friend WithEvents chkDortadorRelicsInUniques As System.Windows.Forms.CheckBox

	Friend WithEvents lblDortadorPotionStacking As System.Windows.Forms.Label
	Friend WithEvents chkDortadorPotionStacking As System.Windows.Forms.CheckBox
    Friend WithEvents fraBelsaRia As System.Windows.Forms.GroupBox

	Friend WithEvents lblSSAllowDecreaseMastery As System.Windows.Forms.Label
	Friend WithEvents chkSSAllowDecreaseMastery As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSIgnoreItemRequirements As System.Windows.Forms.Label
	Friend WithEvents chkSSIgnoreItemRequirements As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSRemoveDeathPenalty As System.Windows.Forms.Label
	Friend WithEvents chkSSRemoveDeathPenalty As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSRemoveSkillCooldown As System.Windows.Forms.Label
	Friend WithEvents chkSSRemoveSkillCooldown As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSUnlimitedEnergyPlayerMonsters As System.Windows.Forms.Label
	Friend WithEvents chkSSUnlimitedEnergyPlayerMonsters As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSUnlimitedHealthPlayerMonsters As System.Windows.Forms.Label
	Friend WithEvents chkSSUnlimitedHealthPlayerMonsters As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSMoneyNeverGoesDown As System.Windows.Forms.Label
	Friend WithEvents chkSSMoneyNeverGoesDown As System.Windows.Forms.CheckBox
	Friend WithEvents lblSSDisableZeusSpeech As System.Windows.Forms.Label
	Friend WithEvents chkSSDisableZeusSpeech As System.Windows.Forms.CheckBox

	Friend WithEvents lblSSUndoMasteryAnytime As System.Windows.Forms.Label
	Friend WithEvents chkSSUndoMasteryAnytime As System.Windows.Forms.CheckBox
End Class
