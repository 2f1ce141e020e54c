Imports System.IO
Imports System.Threading

Partial Public Class frmMods
	Inherits System.Windows.Forms.Form


	#Region "Handles"
	Private Sub cmdClose_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles cmdClose.Click
		' Any failure while saving is ignored, so closing always goes on to show the main window
		' and dispose this form.
		On Error Resume Next
	 
		Dim intI As Int16
		
		' The old file is deleted first because each profile below is appended, so leftover
		' content would otherwise stay ahead of the new entries. If the profile list is empty, the
		' file is simply left deleted.
		If Exists("ModProfiles.dat") Then Kill("ModProfiles.dat")
		
		If mnuProfile.ComboBox.Items.Count > 0 Then
			For intI = 0 To CShort(strModProfiles.Length - 1)
				' Empty entries are skipped. The file always ends with a line break, so loading
				' splits off one empty last element; skipping it here stops blank lines from
				' piling up on each save.
				If strModProfiles(intI) <> vbNullString Then
					' For example, profiles "A" and "B" are written as "A" CrLf "B" CrLf. On the
					' next load this splits into three elements, the last one empty.
					FileIO.FileSystem.WriteAllText("ModProfiles.dat", strModProfiles(intI) & vbCrLf, True)
				End If
			Next
		End If

		frmMain.Visible = True
		frmMain.Focus()
		Dispose()
	End Sub
	
	Private Sub frmMods_FormClosing(
	 ByVal sender As Object, _
	 ByVal e As System.Windows.Forms.FormClosingEventArgs _
	 ) Handles Me.FormClosing
		' Closing from the title bar goes through the same path as the close button, so the
		' profiles are saved and the main window comes back either way.
		cmdClose_Click(Me, e)
	End Sub

	Private Sub frmMods_Load(
	 ByVal sender As Object, _
	 ByVal e As System.EventArgs _
	 ) Handles MyBase.Load
		' Any error jumps to ErrHandler, which skips every remaining step, including the conflict check
		' and loading the profiles.
		On Error GoTo ErrHandler
		
		Icon = frmMain.Icon

		'If we dont have the path to the game registry key we shouldn't try to use mods
		If frmMain.TQChar.Version = "N/A" Then
			'Remove tq from our tabs
			tabMain.TabPages.Remove(TQ)

			MsgBox("You must have a game version and game path for Titan Quest set before you can use mods for it, " & _
			 "they will be disabled until you do.", vbInformation, "Game Version")
		ElseIf tabMain.TabPages.IndexOf(TQ) = -1 Then
			'This should add the TQ tab back at index 0 if it is missing
			tabMain.TabPages.Insert(0, TQ)
		End If
		
		'goto the first tab with mods on it
		tabMain.SelectedIndex = 0

		'If we dont have the path to the game registry key we shouldn't try to use mods
		If frmMain.TQChar.ITVersion = "N/A" Then
			'Remove it from our tabs
			tabMain.TabPages.Remove(IT)
		Else
			If tabMain.TabPages.IndexOf(IT) = -1 Then
				'This should add the IT tab back at index 1 if it is missing
				tabMain.TabPages.Insert(1, IT)
			End If
			
			'goto the first tab with mods on it
			tabMain.SelectedTab = IT
		End If

		'Refresh our mods now
		tmrRefresh_Tick(Me, e)

		' Finding any one of these backups enables the restore menu. Nothing in this method
		' disables it again.
		If Exists(frmMain.strGameDir & "\Game.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strGameDir & "\Engine.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strGameDir & "\Titan Quest.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strGameDir & "\Titan QuestD.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strITGameDir & "\Game.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strITGameDir & "\Engine.bak") Then mnuMainRestoreFiles.Enabled = True
		If Exists(frmMain.strITGameDir & "\Tqit.bak") Then mnuMainRestoreFiles.Enabled = True
		
		'Check for conflicting mods
			
			'Dortador NoArtifactIngredients + Dortador RemoveUncommonItems = crashes
			If chkITBmanNoArtifactIngredients.Checked _
			 And chkITBmanRemoveUncommonItems.Checked Then
				MsgBox("Conflicting mods were found:" & vbNewLine & _
				 "Dortador's 'No Artifact Ingredients'" & vbNewLine & _
				 "Dortador's 'Remove UnCommon (Yellow) Items'" & vbNewLine & _
				 vbNewLine & _
				 "These two mods when active cause crashes when attempting to create an artifact, " & _
				 "they are no longer allowed to both be active at the same time.  One will be disabled for you." _
				 , vbExclamation, "Conflicting Mods")

				'Disable the refresh timer so we don't end up in the mods adjusting thread
				' which can cause our GUI to hang
				tmrRefresh.Enabled = False
				
				' Only the artifact-ingredients mod is turned off. The uncommon-items mod stays
				' active.
				chkITBmanNoArtifactIngredients.Checked = False
				
				' The timer is turned back on only after the checkbox change has been made.
				tmrRefresh.Enabled = True
			End If

		'Used to store saved profile combobox entries
		Dim strTemp As Object

		' The path is relative, so it resolves against the current working directory, the same as
		' the save in cmdClose_Click.
		If Exists("ModProfiles.dat") Then
			strTemp = FileIO.FileSystem.ReadAllText("ModProfiles.dat")
			'Split it so we can add each profile line to our combobox
			strTemp = Split(strTemp, vbNewLine, , CompareMethod.Binary)
			' The array gets one slot per split element, including the empty last one, so its
			' length matches the element count.
			ReDim strModProfiles(UBound(strTemp))

			For intI As Int16 = 0 To UBound(strTemp)
				strModProfiles(intI) = strTemp(intI)
			Next
		End If

		'Refresh our modprofiles listing
		RefreshProfiles()

		' Exit Sub keeps the normal path from running into the error handler.
		Exit Sub
		ErrHandler:
		ErrorEvent(Err.Number, Err.Description, Err.Source, "(Mods By Initialization)")
	End Sub
	
	Private Sub tmrRefresh_Tick(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles tmrRefresh.Tick
		On Error GoTo ErrHandler
		
		'Disable the timer so we don't get a read violation or something where the time in between refreshes is greater
		' than the time between timer ticks
		tmrRefresh.Enabled = False
		
		'If we have a game version then check the mods
		If frmMain.TQChar.Version = "N/A" Then
			'WE HAVE NO GAME VERSION
		Else
			' Each game is checked only when its version is known, so a missing expansion does not
			' stop the base game from refreshing.
			CheckMods()
		End If

		'If we have a game version then check the mods
		If frmMain.TQChar.ITVersion = "N/A" Then
			'WE HAVE NO GAME VERSION
		Else
			CheckITMods()
		End If

		' The timer restarts only after both checks finish, so the next tick cannot overlap this
		' one.
		tmrRefresh.Enabled = True
		
		' Exit Sub keeps a successful refresh from running into the error handler.
		Exit Sub
		ErrHandler:
		ErrorEvent(Err.Number, Err.Description, Err.Source, "(Refresh Timer)")
		' The timer is also re-enabled after an error, so one failed refresh does not stop all
		' later refreshes.
		tmrRefresh.Enabled = True
	End Sub


	#Region "IT"
	Private Sub lblITSSUndoMasteryAnytime_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSUndoMasteryAnytime.Click
		MsgBox( _
		 "Mod Type: Executable" & vbNewLine & _
		 "Description: Makes the 'Undo Mastery Selection' button always available to use on the skills screen in the game." & _
		 "  This allows you to pick a new mastery at any time you wish, remember to buyback your skills first otherwise " & _
		 "they will still be available even after picking a new mastery." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSDisableZeusSpeech_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSDisableZeusSpeech.Click
		MsgBox( _
		 "Тип мода: DLL" & vbNewLine & _
		 "Описание: Отключает речь, которую произносит Зевс после победы на Тифоном." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSMoneyNeverGoesDown_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSMoneyNeverGoesDown.Click
		MsgBox( _
		 "Тип мода: DLL" & vbNewLine & _
		 "Описание: Эта функция позволит сохранить ваши деньги, вне зависимости от того, что вы покупаете." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSUnlimitedHealthPlayerMonsters_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSUnlimitedHealthPlayerMonsters.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Makes you and monsters invincible.  A player-only version is planned for a later release." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSUnlimitedEnergyPlayerMonsters_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSUnlimitedEnergyPlayerMonsters.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Makes you and monsters never run out of energy.  A player-only version is planned for a later release." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSRemoveSkillCooldown_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSRemoveSkillCooldown.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Remove the cooldown for your skills." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITBmanPotionStacking_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITBmanPotionStacking.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Allows you to stack your potions and scrolls infinitely in one stack for each potion or scroll type." & _
		 "  Note that existing stacks must be dropped and picked up again to restack them." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSRemoveDeathPenalty_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSRemoveDeathPenalty.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Remove experience penalty you receive from dying.  Also removes the tombstone normally " & _
		 "placed when you die." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSIgnoreItemRequirements_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSIgnoreItemRequirements.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Forces the game to ignore item requirements when checking if something can be worn by you." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITSSNoArtifactIngredients_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITSSNoArtifactIngredients.Click
		MsgBox( _
		 "Тип мода: Изменение exe файла" & vbNewLine & _
		 "Описание: Позволяет вам создавать артефакты не имея ингредиентов." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITBmanRelicsInUniques_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITBmanRelicsInUniques.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Allows you to place relics/charms in epic (blue) and legendary (purple) items." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITBmanShowDamage_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITBmanShowDamage.Click
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: When 'Show Criticals' is checked within the game and this mod is active, all damage will be " & _
		 "shown whether it was a critical hit or not." _
		 , vbInformation, "Mod Information")
	End Sub

	Private Sub lblITBmanFlyingBodies_Click(
	 ByVal sender As System.Object, _
	 ByVal e As System.EventArgs _
	 ) Handles lblITBmanFlyingBodies.Click
		' This note only tells the user about the limit on these two mods. This handler does not
		' enforce it.
		MsgBox( _
		 "Mod Type: DLL" & vbNewLine & _
		 "Description: Makes guys fly when you hit them!" & vbNewLine & vbNewLine & _
		 "NOTE: BelsaRia's Lesser Flying Bodies mod is a modified version of this mod.  " & _
		 "As such only one mod can be active at any given time." _
		 , vbInformation, "Mod Information")
	End Sub
	#End Region
	#End Region
End Class
