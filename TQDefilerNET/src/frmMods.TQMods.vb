Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMods
    Inherits System.Windows.Forms.Form

#Region "Community mods"

    ''' <summary>
    ''' strAddress, strOriginal and strModified are index-aligned: entry i is an offset, the bytes expected there when the
    ''' mod is off, and the bytes written when on. Each pair is two hex characters per byte, and
    ''' strOriginal(i) and strModified(i) must be the same length, e.g. "898678030000" and "909090909090" are both 6
    ''' bytes.
    ''' </summary>
    Private Sub chkBmanPotionStacking_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanPotionStacking.MouseUp
        ' Any runtime error jumps to Err, so the display is still refreshed; the normal path falls
        ' through the same label.
        On Error GoTo Err
        Dim strAddress(1) As String, strModified(1) As String, strOriginal(1) As String
        ' Supported versions share the same bytes and differ only in offsets. A new version needs
        ' a branch in every handler.
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&HB4265"
            strAddress(1) = "&HB42CF"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&HB4201"
            strAddress(1) = "&HB426B"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&HB3B1C"
            strAddress(1) = "&HB3B86"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&HB4AC2"
            strAddress(1) = "&HB4B2C"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&HB4E52"
            strAddress(1) = "&HB4EBC"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&HB5063"
            strAddress(1) = "&HB50CD"
            strOriginal(0) = "898678030000"
            strOriginal(1) = "1BC040"
            strModified(0) = "909090909090"
            strModified(1) = "33C090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            ' Leaves before Patcher, so Game.dll is not touched for an unset or unknown version.
            Exit Sub
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Show Pet Damage only works on top of this mod, so turning this one off also turns the pet
    ''' mod off.
    ''' </summary>
    Private Sub chkBmanShowDamage_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanShowDamage.MouseUp
        On Error GoTo Err
        Dim strAddress(2) As String, strModified(2) As String, strOriginal(2) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H38A35"
            strAddress(1) = "&H38A70"
            strAddress(2) = "&H38AB9"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H38A27"
            strAddress(1) = "&H38A62"
            strAddress(2) = "&H38AAB"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H38990"
            strAddress(1) = "&H389CB"
            strAddress(2) = "&H38A14"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H3858D"
            strAddress(1) = "&H385C8"
            strAddress(2) = "&H38611"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H38640"
            strAddress(1) = "&H3867B"
            strAddress(2) = "&H386C4"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H387AD"
            strAddress(1) = "&H387E8"
            strAddress(2) = "&H38831"
            strOriginal(0) = "0F85AD010000"
            strOriginal(1) = "4C"
            strOriginal(2) = "4C"
            strModified(0) = "909090909090"
            strModified(1) = "3C"
            strModified(2) = "3C"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' The messages below treat a return of 1 as this mod now applied and 2 as now removed.
        ' Other values get no message.
        Dim lngResult As Long
        lngResult = Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
        If lngResult <= 2 And lngResult >= 1 Then
            Select Case lngResult
                Case 1
                    MsgBox("Remember that you must have the 'Show Criticals' feature active in-game for this mod to do anything!", MsgBoxStyle.Information, "Mod Requirements")
                Case 2
                    ' The pet mod is undone only when its box shows it on. Calling its handler
                    ' when it is off would apply it instead.
                    If chkBmanShowPetDamage.Checked = True Then
                        MsgBox("Dax's 'Show Pet Damage' mod was active, the mod you disabled must be active in order for it to work.  Disabling Dax's 'Show Pet Damage' mod for you.", MsgBoxStyle.Information, "Mod Requirements")
                        ' Clearing Checked first keeps the box in step, since the handler call
                        ' below does not change it.
                        chkBmanShowPetDamage.Checked = False
                        ' The pet handler only calls back here on a return of 1, so undoing it
                        ' here does not loop.
                        chkBmanShowPetDamage_MouseUp(Me, e)
                    End If
            End Select
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Single 2-byte patch, same bytes for every supported version.
    ''' </summary>
    Private Sub chkBmanRelicsAreRelative_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanRelicsAreRelative.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H9707D"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H97019"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H9693B"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H97C36"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H97F08"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H98222"
            strOriginal(0) = "32DB"
            strModified(0) = "B301"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Single 2-byte patch; 1.30 and 1.20 use the same offset.
    ''' </summary>
    Private Sub chkBmanRemoveBrokenItems_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanRemoveBrokenItems.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H1A55F"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H1A55F"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H1A20B"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H1A4DE"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H1A27D"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H1A2AB"
            strOriginal(0) = "7408"
            strModified(0) = "9090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Applying this mod also applies Show All Damage if its box is clear, because this mod depends
    ''' on it.
    ''' </summary>
    Private Sub chkBmanShowPetDamage_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkBmanShowPetDamage.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H38B47"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H38B39"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H38AA2"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H3869F"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H38752"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H388BF"
            strOriginal(0) = "0F8592000000"
            strModified(0) = "909090909090"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        Dim lngResult As Long
        lngResult = Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
        ' Only the apply result pulls in the dependency; removing this mod leaves Show All Damage
        ' as it is.
        If lngResult = 1 Then
            If chkBmanShowDamage.Checked = False Then
                MsgBox("In order for this mod to work, you must have the 'Show Criticals' option in-game enabled, and have Dax's 'Show All Damage' mod enabled.  Dax's 'Show All Damage' mod will now be activated for you.", MsgBoxStyle.Information, "Mod Requirements")
                ' Set before the call so the box matches once Show All Damage is applied. That
                ' handler checks only the pet box, which is already on, so it does not call back
                ' here.
                chkBmanShowDamage.Checked = True
                chkBmanShowDamage_MouseUp(Me, e)
            End If
        End If
Err:
        tmrRefresh_Tick(Me, e)
    End Sub
#End Region

#Region "Special Stuff"

    ''' <summary>
    ''' Single 1-byte patch at a version-specific offset.
    ''' </summary>
    Private Sub chkSSDisableZeusSpeech_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSSDisableZeusSpeech.MouseUp
        On Error GoTo Err
        Dim strAddress(0) As String, strModified(0) As String, strOriginal(0) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H752CA"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H75276"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H7494D"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H74217"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H745E5"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H749B4"
            strOriginal(0) = "74"
            strModified(0) = "EB"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

    ''' <summary>
    ''' Two patches, each writing "90E9". The second original differs by version, so its last byte
    ''' is added after the version check.
    ''' </summary>
    Private Sub chkNoGoldDrops_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkNoGoldDrops.MouseUp
        On Error GoTo Err
        Dim strAddress(1) As String, strModified(1) As String, strOriginal(1) As String
        If frmMain.TQChar.Version = "1.30" Then
            strAddress(0) = "&H7AA65"
            strAddress(1) = "&H3C967"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        ElseIf frmMain.TQChar.Version = "1.20" Then
            strAddress(0) = "&H7AA11"
            strAddress(1) = "&H3C948"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        ElseIf frmMain.TQChar.Version = "1.15" Then
            strAddress(0) = "&H7A138"
            strAddress(1) = "&H3C88E"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        ElseIf frmMain.TQChar.Version = "1.11" Then
            strAddress(0) = "&H79A1E"
            strAddress(1) = "&H3BEC3"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        ElseIf frmMain.TQChar.Version = "1.08" Then
            strAddress(0) = "&H79D8E"
            strAddress(1) = "&H3C0A4"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        ElseIf frmMain.TQChar.Version = "1.01" Then
            strAddress(0) = "&H7A0F0"
            strAddress(1) = "&H3C5A3"
            strOriginal(0) = "0F84"
            strOriginal(1) = "0F"
            strModified(0) = "90E9"
            strModified(1) = "90E9"
        Else
            MsgBox("Your game version has not been set or you are using an unsupported version, please make sure you have the correct version selected for this game.", MsgBoxStyle.Exclamation, "Error!")
            Exit Sub
        End If
        ' Completes strOriginal(1) to 2 bytes to match strModified(1). For 1.20 it becomes "0F84", for every other
        ' supported version "0F85". This must run after the branch above and before Patcher.
        If frmMain.TQChar.Version = "1.20" Then
            strOriginal(1) = strOriginal(1) & "84"
        Else
            strOriginal(1) = strOriginal(1) & "85"
        End If
        Patcher(frmMain.strGameDir & "\Game.dll", strAddress, strOriginal, strModified, Nothing, -1, False)
Err:
        tmrRefresh_Tick(Me, e)
    End Sub

#End Region

End Class
