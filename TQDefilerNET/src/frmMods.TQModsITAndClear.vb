Partial Public Class frmMods
    Inherits System.Windows.Forms.Form

#Region "Community mods"

    ''' <summary>
    ''' One 4-byte patch; both the original and the patched bytes differ by version.
    ''' </summary>
    Private Sub chkBmanFlyingBodies_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanFlyingBodies.MouseUp
        ' Any runtime error after this line jumps to Err, so the refresh still runs. Normal flow
        ' also falls through into Err, which means the refresh follows every patch attempt, not
        ' only a failed one.
        On Error GoTo Err
        ' These are one-element arrays because Patcher takes parallel arrays of offsets, original
        ' bytes and patched bytes. Index 0 of each array describes the same single patch.
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' Version is compared as an exact string, so a value such as "1.3" or " 1.30" matches no
        ' branch and ends in the Else message.
        If frmMain.TQChar.Version = "1.30" Then
            ' Offsets are kept in VB hex-literal form. Here the 1.30 offset is &HE (14) bytes past
            ' the 1.20 offset &H387BE.
            strAddress(0) = "&H387CC"
            ' Every byte string uses two hex digits per byte, so eight digits cover the four bytes
            ' at the offset. 1.30, 1.20 and 1.08 share the patched bytes A0291710 even though
            ' their original bytes differ.
            strOriginal(0) = "B02D1310"
            strModified(0) = "A0291710"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H387BE"
            strOriginal(0) = "B02B1310"
            strModified(0) = "A0291710"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H38727"
            strOriginal(0) = "181C1310"
            strModified(0) = "00321710"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H38324"
            strOriginal(0) = "701B1310"
            strModified(0) = "580B1710"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H383D7"
            strOriginal(0) = "481B1310"
            strModified(0) = "A0291710"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H38544"
            strOriginal(0) = "B00A1310"
            strModified(0) = "A01A1710"
        Else
            ' Exit Sub leaves before Err, so an unset or unlisted version shows only this message
            ' and the refresh below does not run.
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' This handler never reads Checked, so which way the bytes go is decided inside Patcher
        ' from the -1 and the two byte arrays, not by the box. The Nothing means no extra value is
        ' written.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        ' e is the mouse event args on a real click, or Nothing when ModMouseUp runs this handler
        ' during a clear.
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' One 4-byte patch, same bytes for every supported version.
    ''' </summary>
    Private Sub chkBmanRelicsInAll_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanRelicsInAll.MouseUp
        ' Errors and normal completion both end at Err, as in chkBmanFlyingBodies_MouseUp.
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' Between versions only strAddress(0) changes here. The 1.30 offset &H9726D is &H64 (100)
        ' past the 1.20 offset &H97209.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H9726D"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H97209"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H96B2B"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H97E26"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            ' Offsets do not follow version order: 1.01 at &H98412 is the highest and 1.15 at
            ' &H96B2B the lowest. Each version's offset must therefore be looked up, not derived
            ' from a neighbouring version.
            strAddress(0) = "&H980F8"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H98412"
            strOriginal(0) = "0F95C0EB"
            strModified(0) = "B00190EB"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' The path is frmMain.strGameDir joined to "\Game.dll". If strGameDir is empty, the result
        ' is a path rooted at the current drive.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' One 4-byte patch; only the first two bytes change.
    ''' </summary>
    Private Sub chkBmanRelicsInUniques_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanRelicsInUniques.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' As in chkBmanRelicsInAll_MouseUp, 1.30's &H9755B is &H64 past 1.20's &H974F7. The same
        ' 100-byte gap between these two versions appears in several handlers below.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H9755B"
            ' The trailing two bytes, 83F8, are identical in both strings, so they only have to
            ' match what is already in the file.
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H974F7"
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H96E19"
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H98114"
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            ' 1.08 (&H983E6) and 1.01 (&H986F4) sit above all the newer versions' offsets for this
            ' patch.
            strAddress(0) = "&H983E6"
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H986F4"
            strOriginal(0) = "741283F8"
            strModified(0) = "909083F8"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' The same Nothing, -1, False call shape is used by every handler that does not prompt for
        ' a value.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Only 1.08 has an offset for this mod.
    ''' </summary>
    Private Sub chkBmanRockinCriticals_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanRockinCriticals.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' With only one branch, every Version string other than exactly "1.08", including all
        ' newer ones, reaches the Else message and exits without a refresh.
        If frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H386B5"
            strOriginal(0) = "8D4D6B51"
            strModified(0) = "E91E1A01"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' This is reached only for 1.08, so Game.dll from any other version is never touched by
        ' this handler.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

#End Region

#Region "Special Stuff"

    ''' <summary>
    ''' Single 1-byte patch at a version-specific offset.
    ''' </summary>
    Private Sub chkSSIgnoreItemRequirements_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSIgnoreItemRequirements.MouseUp
        On Error GoTo Err
        ' Each byte string in this handler is a single byte of two hex digits, and every version
        ' shares the pair 7D and 90.
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            ' &H93B63 is &H64 past the 1.20 offset &H93AFF. The death-penalty and cooldown
            ' handlers show the same 100-byte shift between 1.20 and 1.30.
            strAddress(0) = "&H93B63"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H93AFF"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H93421"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H9471C"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H949EE"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            ' The 1.01 offset &H94D69 is the highest of the six, above both 1.08 and 1.11.
            strAddress(0) = "&H94D69"
            strOriginal(0) = "7D"
            strModified(0) = "90"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Only Game.dll is passed, so this mod changes no other file.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Single 1-byte patch at a version-specific offset.
    ''' </summary>
    Private Sub chkSSRemoveDeathPenalty_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSRemoveDeathPenalty.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' &H85EBE minus the 1.20 offset &H85E5A is &H64 (100), matching the gap in
        ' chkSSIgnoreItemRequirements_MouseUp.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H85EBE"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H85E5A"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H85371"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H84C9E"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H84FE5"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            ' 1.01 at &H8531A lies above 1.08 (&H84FE5) and 1.11 (&H84C9E), but below 1.15
            ' (&H85371).
            strAddress(0) = "&H8531A"
            strOriginal(0) = "D9"
            strModified(0) = "90"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' As with the other one-byte patches, the original byte D9 is the same in every version,
        ' so only the offset changes per branch.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Single 1-byte patch at a version-specific offset.
    ''' </summary>
    Private Sub chkSSRemoveSkillCooldown_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSRemoveSkillCooldown.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            ' &HDAFC5 is again &H64 past the 1.20 offset &HDAF61.
            strAddress(0) = "&HDAFC5"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&HDAF61"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&HDA366"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&HDA3F1"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            ' The 1.08 offset &HDA406 lies above 1.11's &HDA3F1, though 1.08 is the older version.
            strAddress(0) = "&HDA406"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&HDA26F"
            strOriginal(0) = "E8"
            strModified(0) = "90"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Game.dll is patched here, like the other Special Stuff byte mods that do not prompt.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' One 4-byte patch; 1.30 and 1.20 use the same offset.
    ''' </summary>
    Private Sub chkSSMoneyNeverGoesDown_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSMoneyNeverGoesDown.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H19747"
            ' Original and patched strings are both four bytes, so the same length is replaced in
            ' every version.
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H19747"
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H193F3"
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H196C6"
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            ' 1.08 at &H19465 is below 1.01 at &H19493, so here too the offsets do not rise with
            ' the version.
            strAddress(0) = "&H19465"
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H19493"
            strOriginal(0) = "2B442404"
            strModified(0) = "90909090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' One 4-byte patch, same bytes for every supported version.
    ''' </summary>
    Private Sub chkSSUnlimitedHealthPlayerMonsters_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSUnlimitedHealthPlayerMonsters.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            ' In every version the health offset is &H28 (40) past the energy offset in
            ' chkSSUnlimitedEnergyPlayerMonsters_MouseUp. For example, 1.30 gives &H2739D -
            ' &H27375 = &H28. Between 1.20 and 1.30 both offsets move by &HE (14).
            strAddress(0) = "&H2739D"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H2738F"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H27017"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H26F1C"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H26EB6"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H26F2D"
            strOriginal(0) = "D8642404"
            strModified(0) = "90909090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Like the energy mod, this patch uses -1, so the box's Checked state plays no part in it.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' One 4-byte patch, same bytes for every supported version.
    ''' </summary>
    Private Sub chkSSUnlimitedEnergyPlayerMonsters_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSUnlimitedEnergyPlayerMonsters.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The energy offset is &H28 below the health offset of the same version. For 1.01 that
            ' is &H26F2D - &H26F05 = &H28.
            strAddress(0) = "&H27375"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H27367"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H26FEF"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H26EF4"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H26E8E"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H26F05"
            strOriginal(0) = "D9442404"
            strModified(0) = "90909090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Health and energy patches go to the same Game.dll but at separate offsets, so either can
        ' be on without the other.
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Patches the executable; only 1.30 and 1.20 are known.
    ''' </summary>
    Private Sub chkSSUndoMasteryAnytime_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSUndoMasteryAnytime.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        ' Only 1.30 and 1.20 are listed; any older version reaches the Else message.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H73BDC"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H73A2C"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' The target is the executable named on this line, not Game.dll, so it is patched in a
        ' different file from the community and stat mods.
        Patcher(frmMain.strGameDir & "\Titan Quest.exe", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Patches the executable; 1.30 and 1.20 use the same offset.
    ''' </summary>
    Private Sub chkSSPermanentPatchGame_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSPermanentPatchGame.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The offset &H3CB1 is in the same executable that chkSSUndoMasteryAnytime_MouseUp
            ' patches at &H73BDC (1.30), so both mods write to one file.
            strAddress(0) = "&H3CB1"
            strOriginal(0) = "04"
            strModified(0) = "00"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H3CB1"
            strOriginal(0) = "04"
            strModified(0) = "00"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Nothing and -1 are passed as in the other one-byte patches; this handler never reads
        ' Checked.
        Patcher(frmMain.strGameDir & "\Titan Quest.exe", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The marker byte B8 is followed by the time of day, a Single, at strTimeAddress. The click has already
    ''' flipped the box, so Checked says which way the mod goes: on asks for the time and writes it
    ''' with the marker, off writes the original marker byte back (the time after it stays).
    ''' </summary>
    Private Sub chkMaxSoundFreezeTime_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkMaxSoundFreezeTime.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        Dim strTimeAddress As String
        ' Every branch sets strTimeAddress one byte past strAddress(0). For example, &H1E434 + 1 =
        ' &H1E435, so the time value starts right after the marker byte.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H1E434"
            strTimeAddress = "&H1E435"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H1E3E4"
            strTimeAddress = "&H1E3E5"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H1E584"
            strTimeAddress = "&H1E585"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H1D6E4"
            strTimeAddress = "&H1D6E5"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H1D4B4"
            strTimeAddress = "&H1D4B5"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H1DDF4"
            strTimeAddress = "&H1DDF5"
            strOriginal(0) = "8B"
            strModified(0) = "B8"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' ModMouseUp and the clear menu set Checked to False before calling here, so during a
        ' clear this handler always takes the Else branch and never prompts.
        If chkMaxSoundFreezeTime.Checked = True Then
            ' InputBox returns "" for both an empty reply and Cancel, so either case leaves
            ' Engine.dll untouched, and the refresh at Err still runs.
            strValue = InputBox("Please enter the time of day to freeze below:", "Freeze Time Of Day")
            ' The extra array holds offset, value and byte count: "4" is the size of the Single
            ' stored after the marker. Mode 0 is passed when the box is on, and mode 1 when it is
            ' off.
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Engine.dll", strAddress, strOriginal, strModified, New String() {strTimeAddress, strValue, "4"}, 0, False)
        Else
            ' Turning the mod off passes no value array, so only the marker byte at strAddress(0)
            ' is given to Patcher.
            Patcher(frmMain.strGameDir & "\Engine.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The byte holds the multiplier itself (0 when off), so the box, not the byte, says which way the
    ''' mod goes: on writes the entered value over the placeholder 01, off writes 00 back.
    ''' </summary>
    Private Sub chkRavenExperienceMultiplier_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRavenExperienceMultiplier.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The 1.30 offset is &H100 (256) past the 1.20 offset &H120DE0. Every Raven handler in
            ' this region keeps that same &H100 gap between the two versions.
            strAddress(0) = "&H120EE0"
            strOriginal(0) = "00"
            strModified(0) = "01"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H120DE0"
            strOriginal(0) = "00"
            strModified(0) = "01"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        If chkRavenExperienceMultiplier.Checked = True Then
            ' The 1-to-250 range appears only in the prompt text. Apart from an empty reply,
            ' strValue goes to Patcher exactly as typed.
            strValue = InputBox("Please enter the experience multiplier below (1 to 250):", "Experience Multiplier")
            ' Unlike the freeze-time mod, the value is written at strAddress(0) itself with a byte
            ' count of "1", taking the place of the 01 placeholder in strModified(0).
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, New String() {strAddress(0), strValue, "1"}, 0, False)
        Else
            ' Turning the mod off passes mode 1 and no value, so the 00 in strOriginal(0) is what
            ' goes back.
            Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The byte holds the stat points per level (0 when off); on and off as for the experience
    ''' multiplier.
    ''' </summary>
    Private Sub chkRavenStatsPerLevel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRavenStatsPerLevel.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The stats byte is &H1D (29) past the experience byte in both versions: &H120EFD -
            ' &H120EE0 and &H120DFD - &H120DE0.
            strAddress(0) = "&H120EFD"
            strOriginal(0) = "00"
            strModified(0) = "01"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H120DFD"
            strOriginal(0) = "00"
            strModified(0) = "01"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        If chkRavenStatsPerLevel.Checked = True Then
            strValue = InputBox("Please enter the stat points gained per level below (1 to 250):", "Stat Points Per Level")
            ' The call has the same shape as the experience multiplier, with one byte at the stats
            ' offset.
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, New String() {strAddress(0), strValue, "1"}, 0, False)
        Else
            Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The byte holds the skill points per level (0 when off); on and off as for the experience
    ''' multiplier.
    ''' </summary>
    Private Sub chkRavenSkillsPerLevel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRavenSkillsPerLevel.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The skills byte is &HA (10) past the stats byte, so experience, stats and skills
            ' occupy three separate single bytes in a short span.
            strAddress(0) = "&H120F07"
            strOriginal(0) = "00"
            strModified(0) = "01"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H120E07"
            strOriginal(0) = "00"
            strModified(0) = "01"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        If chkRavenSkillsPerLevel.Checked = True Then
            strValue = InputBox("Please enter the skill points gained per level below (1 to 250):", "Skill Points Per Level")
            ' An empty reply or Cancel skips the write, as in the other prompting Raven handlers.
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, New String() {strAddress(0), strValue, "1"}, 0, False)
        Else
            Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The Integer holds (multiplier - 1) * 50 (0 when off), which CheckMods shows as X(1 + value / 50);
    ''' the entered multiplier is written back that way, its low two bytes over the placeholder 50 (X2).
    ''' </summary>
    Private Sub chkRavenChanceMultiplier_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRavenChanceMultiplier.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        If frmMain.TQChar.Version = "1.30" Then
            ' This is four bytes starting at &H120F22 (1.30), running through &H120F25, and the
            ' original is all zero.
            strAddress(0) = "&H120F22"
            strOriginal(0) = "00000000"
            strModified(0) = "32000000"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H120E22"
            strOriginal(0) = "00000000"
            strModified(0) = "32000000"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        If chkRavenChanceMultiplier.Checked = True Then
            strValue = InputBox("Please enter the unique chance multiplier below:", "Unique Chance Multiplier")
            ' CInt runs before Patcher is called. Entering 3 gives (3 - 1) * 50 = 100, entering 1
            ' gives 0 (the same as off), and entering "2.5" rounds to 2, giving 50. Text that CInt
            ' cannot convert raises an error that jumps to Err, so nothing is written. The Integer
            ' result is converted to String to fit the array, and "2" means only the low two bytes
            ' are written.
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, New String() {strAddress(0), (CInt(strValue) - 1) * 50, "2"}, 0, False)
        Else
            ' Off writes the four zero bytes of strOriginal(0) back through mode 1.
            Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' The byte holds the number of extra items (0 when off); on and off as for the experience
    ''' multiplier.
    ''' </summary>
    Private Sub chkRavenChestItems_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkRavenChestItems.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String, strValue As String
        If frmMain.TQChar.Version = "1.30" Then
            ' The chest byte &H120F14 lies between the skills byte &H120F07 and the chance value
            ' at &H120F22.
            strAddress(0) = "&H120F14"
            strOriginal(0) = "00"
            strModified(0) = "01"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H120E14"
            strOriginal(0) = "00"
            strModified(0) = "01"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        If chkRavenChestItems.Checked = True Then
            ' This prompt allows up to 255, unlike the 250 shown in the other three single-byte
            ' prompts.
            strValue = InputBox("Please enter the number of extra chest items below (1 to 255):", "Increase Chest Items")
            If strValue <> "" Then Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, New String() {strAddress(0), strValue, "1"}, 0, False)
        Else
            Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, 1, False)
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

#End Region

#Region "Immortal Throne"

    ''' <summary>
    ''' No Immortal Throne version has patch offsets listed (CheckITMods shows every IT box
    ''' disabled), so every IT box takes the branch of a version the TQ handlers don't list.
    ''' </summary>
    Private Sub chkIT_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkITBmanFlyingBodies.MouseUp, chkITBmanNoArtifactIngredients.MouseUp, chkITBmanPotionStacking.MouseUp, chkITBmanRelicsAreRelative.MouseUp, chkITBmanRelicsInAll.MouseUp, chkITBmanRelicsInUniques.MouseUp, chkITBmanRemoveBrokenItems.MouseUp, chkITBmanRemoveCommonItems.MouseUp, chkITBmanRemoveUncommonItems.MouseUp, chkITBmanRockinCriticals.MouseUp, chkITBmanShowDamage.MouseUp, chkITBmanShowHidden.MouseUp, chkITBmanShowItemsToggle.MouseUp, chkITBmanShowPetDamage.MouseUp, chkITBmanUniqueChanceMultiplier.MouseUp, chkITMaxSoundFreezeTime.MouseUp, chkITNoGoldDrops.MouseUp, chkITRavenChanceMultiplier.MouseUp, chkITRavenChestItems.MouseUp, chkITRavenExperienceMultiplier.MouseUp, chkITRavenSkillsPerLevel.MouseUp, chkITRavenStatsPerLevel.MouseUp, chkITSSAllBags.MouseUp, chkITSSDisableZeusSpeech.MouseUp, chkITSSDisplayAnger.MouseUp, chkITSSIgnoreItemRequirements.MouseUp, chkITSSLesserFlyingBodies.MouseUp, chkITSSMoneyNeverGoesDown.MouseUp, chkITSSNoArtifactIngredients.MouseUp, chkITSSRemoveDeathPenalty.MouseUp, chkITSSRemoveGoldCost.MouseUp, chkITSSRemoveSkillCooldown.MouseUp, chkITSSUndoMasteryAnytime.MouseUp, chkITSSUnlimitedEnergyPlayerMonsters.MouseUp, chkITSSUnlimitedHealthPlayerMonsters.MouseUp
        ' sender is the clicked box, or a box being cleared when called from
        ' mnuMainClearITMods_Click. Neither sender nor e is read here, so every IT box gets the
        ' same result.
        On Error GoTo Err
        ' No Exit Sub comes before Err, so the refresh still runs after this message, unlike the
        ' Else branches of the TQ handlers.
        MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Clicking the label only shows the mod's description; no file is read or written.
    ''' </summary>
    Private Sub lblITBmanShowHidden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITBmanShowHidden.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Shows the things that the game normally keeps hidden from you.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' This is an information message only, with the same title and icon style as the other label
    ''' handlers.
    ''' </summary>
    Private Sub lblITSSAllBags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITSSAllBags.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Makes all of the inventory bags available to you.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    ''' <summary>
    ''' This is a description message; it does not check whether the mod is on.
    ''' </summary>
    Private Sub lblITSSDisplayAnger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITSSDisplayAnger.Click
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Displays the anger of the monsters towards you.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblITSSLesserFlyingBodies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblITSSLesserFlyingBodies.Click
        ' The one-mod-at-a-time note is only message text; nothing in this handler enforces it.
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: Makes guys fly when you hit them, but less than the 'Flying Bodies' mod does." & vbNewLine & vbNewLine & "NOTE: This mod is a modified version of the 'Flying Bodies' mod.  As such only one mod can be active at any given time.", MsgBoxStyle.Information, "Mod Information")
    End Sub

    Private Sub lblAllBagsDirections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAllBagsDirections.Click
        ' This describes how the All Bags mod is used; the label click itself changes nothing.
        MsgBox("Mod Type: DLL" & vbNewLine & "Description: With the 'All Bags' mod active, all of the inventory bags are available to you the next time you start the game.  Turn the mod off the same way to go back to the normal bags.", MsgBoxStyle.Information, "Mod Information")
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' Each box that CheckMods shows checked is cleared, as a click clears it, and its own handler
    ''' (ModMouseUp) then writes the original bytes back.
    ''' </summary>
    Private Sub mnuMainClearTQMods_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainClearTQMods.Click
        On Error GoTo Err
        ' Only controls two levels down are visited, meaning boxes inside a group on the TQ page.
        ' A box placed directly on the page would not be cleared.
        For Each fraGroup As Control In TQ.Controls
            For Each chkMod As Control In fraGroup.Controls
                ' TypeOf also matches classes derived from CheckBox, unlike the exact type-name
                ' test in mnuMainProfilesAddBoth_Click.
                If TypeOf chkMod Is CheckBox Then
                    If CType(chkMod, CheckBox).Checked = True Then
                        ' Setting Checked to False before the call makes each value-prompting
                        ' handler take its off branch, so no InputBox appears while clearing.
                        CType(chkMod, CheckBox).Checked = False
                        ' Each handler also calls tmrRefresh_Tick, so the refresh runs once per
                        ' cleared box and once more at Err below. Errors inside a handler are
                        ' caught by that handler's own On Error, so the loop continues to the next
                        ' box.
                        ModMouseUp(chkMod)
                    End If
                End If
            Next
        Next
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Runs the MouseUp handler of a TQ mod box, as a click on it does, once its Checked is set.
    ''' A box without a handler of its own is left as it is.
    ''' </summary>
    Private Sub ModMouseUp(ByVal chkMod As Control)
        ' Boxes are matched by their Name string, so a box renamed in the designer without a
        ' matching Case here is skipped.
        Select Case chkMod.Name
            ' Nothing is passed for e; these handlers only forward e to tmrRefresh_Tick.
            Case "chkBmanPotionStacking" : chkBmanPotionStacking_MouseUp(Me, Nothing)
            Case "chkBmanRelicsInUniques" : chkBmanRelicsInUniques_MouseUp(Me, Nothing)
            Case "chkBmanRelicsInAll" : chkBmanRelicsInAll_MouseUp(Me, Nothing)
            Case "chkBmanRelicsAreRelative" : chkBmanRelicsAreRelative_MouseUp(Me, Nothing)
            Case "chkBmanRemoveBrokenItems" : chkBmanRemoveBrokenItems_MouseUp(Me, Nothing)
            Case "chkBmanShowDamage" : chkBmanShowDamage_MouseUp(Me, Nothing)
            Case "chkBmanShowPetDamage" : chkBmanShowPetDamage_MouseUp(Me, Nothing)
            Case "chkBmanFlyingBodies" : chkBmanFlyingBodies_MouseUp(Me, Nothing)
            Case "chkBmanRockinCriticals" : chkBmanRockinCriticals_MouseUp(Me, Nothing)
            Case "chkSSPermanentPatchGame" : chkSSPermanentPatchGame_MouseUp(Me, Nothing)
            Case "chkSSUndoMasteryAnytime" : chkSSUndoMasteryAnytime_MouseUp(Me, Nothing)
            Case "chkSSIgnoreItemRequirements" : chkSSIgnoreItemRequirements_MouseUp(Me, Nothing)
            Case "chkSSRemoveDeathPenalty" : chkSSRemoveDeathPenalty_MouseUp(Me, Nothing)
            Case "chkSSRemoveSkillCooldown" : chkSSRemoveSkillCooldown_MouseUp(Me, Nothing)
            Case "chkSSUnlimitedHealthPlayerMonsters" : chkSSUnlimitedHealthPlayerMonsters_MouseUp(Me, Nothing)
            Case "chkSSUnlimitedEnergyPlayerMonsters" : chkSSUnlimitedEnergyPlayerMonsters_MouseUp(Me, Nothing)
            Case "chkSSMoneyNeverGoesDown" : chkSSMoneyNeverGoesDown_MouseUp(Me, Nothing)
            Case "chkSSDisableZeusSpeech" : chkSSDisableZeusSpeech_MouseUp(Me, Nothing)
            Case "chkNoGoldDrops" : chkNoGoldDrops_MouseUp(Me, Nothing)
            ' This reaches the freeze-time handler with Checked already False, so it writes the
            ' marker back without prompting.
            Case "chkMaxSoundFreezeTime" : chkMaxSoundFreezeTime_MouseUp(Me, Nothing)
            Case "chkRavenExperienceMultiplier" : chkRavenExperienceMultiplier_MouseUp(Me, Nothing)
            Case "chkRavenStatsPerLevel" : chkRavenStatsPerLevel_MouseUp(Me, Nothing)
            Case "chkRavenSkillsPerLevel" : chkRavenSkillsPerLevel_MouseUp(Me, Nothing)
            Case "chkRavenChanceMultiplier" : chkRavenChanceMultiplier_MouseUp(Me, Nothing)
            Case "chkRavenChestItems" : chkRavenChestItems_MouseUp(Me, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' This walks the IT page the same way mnuMainClearTQMods_Click walks the TQ page. Because
    ''' chkIT_MouseUp only shows a message, each checked box is unchecked and produces one message,
    ''' and no file is written.
    ''' </summary>
    Private Sub mnuMainClearITMods_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainClearITMods.Click
        On Error GoTo Err
        For Each fraGroup As Control In IT.Controls
            For Each chkMod As Control In fraGroup.Controls
                If TypeOf chkMod Is CheckBox Then
                    If CType(chkMod, CheckBox).Checked = True Then
                        CType(chkMod, CheckBox).Checked = False
                        ' The box is passed as sender and e as Nothing, neither of which
                        ' chkIT_MouseUp reads.
                        chkIT_MouseUp(chkMod, Nothing)
                    End If
                End If
            Next
        Next
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' As mnuMainProfilesAdd_Click, but one profile holds the checked boxes of both the TQ and the
    ''' IT tab. Its "Both" prefix makes mnuProfile_SelectedIndexChanged apply it to pages 0 and 1.
    ''' </summary>
    Private Sub mnuMainProfilesAddBoth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainProfilesAddBoth.Click
        ' intIndex is a Short and indexes the controls of each page; i does the same for the
        ' controls inside each group.
        Dim strProfile As String, intIndex As Short
        strProfile = InputBox("Please enter a name for your mod profile below (cannot contain the '$' character):", "[Both] Profile Name")
        ' InputBox returns "" for Cancel as well, so cancelling also shows this message.
        If strProfile = "" Then
            MsgBox("Profile name cannot be blank!", MsgBoxStyle.Exclamation, "Profile Name Error!")
            Exit Sub
        End If
        ' "$" separates the fields of a stored profile, so a name containing it would split into
        ' extra fields.
        If InStr(strProfile, "$") <> 0 Then
            MsgBox("Profile cannot contain the character '$'!", MsgBoxStyle.Exclamation, "Profile Name Error!")
            Exit Sub
        End If
        ' The resulting layout is "Both$name$box$box...". For example, name Main with
        ' chkSSRemoveDeathPenalty and chkITSSAllBags checked gives
        ' "Both$Main$chkSSRemoveDeathPenalty$chkITSSAllBags".
        strProfile = "Both$" & strProfile
        ' TQ is walked before IT, so TQ box names always come first in the profile string.
        For Each pagCurrent As TabPage In New TabPage() {TQ, IT}
            For intIndex = 0 To pagCurrent.Controls.Count - 1
                ' This compares the exact type name, so a control derived from GroupBox or
                ' CheckBox is not matched here, while the TypeOf tests in the clear menus would
                ' match it.
                If pagCurrent.Controls.Item(intIndex).GetType.ToString = "System.Windows.Forms.GroupBox" Then
                    For i As Short = 0 To pagCurrent.Controls.Item(intIndex).Controls.Count - 1
                        If pagCurrent.Controls.Item(intIndex).Controls.Item(i).GetType.ToString = "System.Windows.Forms.CheckBox" Then
                            If CType(pagCurrent.Controls.Item(intIndex).Controls.Item(i), CheckBox).Checked = True Then
                                strProfile = strProfile & "$" & pagCurrent.Controls.Item(intIndex).Controls.Item(i).Name
                            End If
                        End If
                    Next
                End If
            Next
        Next
        ' The separator after the four-letter prefix is at position 5, so any "$" from position 6 on
        ' comes from a checkbox name.
        If InStr(6, strProfile, "$") = 0 Then
            MsgBox("No mods checked, cannot create profile!", MsgBoxStyle.Exclamation, "No Mods Selected!")
            Exit Sub
        End If
        ' A String compared with = Nothing is also True for "", so an empty first slot is filled
        ' rather than appended to. A name already in use is not checked, and a second profile with
        ' that name is added as well.
        If strModProfiles(0) = Nothing Then
            strModProfiles(0) = strProfile
        Else
            ' ReDim to an upper bound of Length grows the array by one. For example, with 3
            ' profiles Length becomes 4 and the new profile goes in index 3.
            ReDim Preserve strModProfiles(strModProfiles.Length)
            strModProfiles(strModProfiles.Length - 1) = strProfile
        End If
        ' RefreshProfiles is called only after strModProfiles has its new entry, so it sees the
        ' added profile.
        RefreshProfiles()
    End Sub

#End Region

End Class
