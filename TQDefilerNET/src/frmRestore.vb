''' <summary>
''' Lets the user pick a single game file or standalone patch from two fixed trees, one per game
''' edition, and opens a matching download address with the system's default handler. The load
''' handler fills both trees, with version nodes as parents and file or patch names as children. The
''' AfterSelect handlers enable a download button only for child nodes and store that node's parent
''' and child positions in the form fields. Each download handler reads the node text back through
''' those positions, rewrites it into a file name and appends it to a fixed base address. Closing
''' shows frmMods again and disposes this form.
''' </summary>
Public Class frmRestore
    ' Used for downloading backup files
    Dim intTQParent As Int16
    ''' <summary>
    ''' Together with the fields beside it, holds the parent and child positions of the last file
    ''' node chosen in each tree. The AfterSelect handlers write these and the download handlers
    ''' read them, so they stay at zero until a file node is chosen.
    ''' </summary>
    Dim intTQChild As Int16
    Dim intITParent As Int16
    Dim intITChild As Int16

    Private Sub frmRestore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load icon
        Me.Icon = frmMain.Icon

        ' Setup trees
        tvTQ.Nodes.Add("v130d", "v1.30 D2D")
        ' Only version nodes get keys, so they can be looked up here. Children have no keys and
        ' are later found by index, and their text is what becomes the download file name.
        tvTQ.Nodes("v130d").Nodes.Add("Game.dll")
        tvTQ.Nodes("v130d").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v130d").Nodes.Add("database.arz")
        tvTQ.Nodes("v130d").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes("v130d").Nodes.Add("Titan QuestD.exe")
        tvTQ.Nodes("v130d").Nodes.Add("Text_EN.arc")
        tvTQ.Nodes.Add("v130", "v1.30")
        tvTQ.Nodes("v130").Nodes.Add("1.30 Patch")
        tvTQ.Nodes("v130").Nodes.Add("Game.dll")
        tvTQ.Nodes("v130").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v130").Nodes.Add("database.arz")
        tvTQ.Nodes("v130").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes("v130").Nodes.Add("Text_EN.arc")
        tvTQ.Nodes("v130").Nodes.Add("Levels.arc")
        tvTQ.Nodes("v130").Nodes.Add("Underground.arc")
        tvTQ.Nodes("v130").Nodes.Add("Dialog.arc (English)")
        tvTQ.Nodes.Add("v120", "v1.20")
        tvTQ.Nodes("v120").Nodes.Add("1.01 to 1.20 Patch")
        tvTQ.Nodes("v120").Nodes.Add("1.15 to 1.20 Patch")
        tvTQ.Nodes("v120").Nodes.Add("Game.dll")
        tvTQ.Nodes("v120").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v120").Nodes.Add("database.arz")
        tvTQ.Nodes("v120").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes("v120").Nodes.Add("Text_EN.arc")
        tvTQ.Nodes("v120").Nodes.Add("Text_DE.arc")
        tvTQ.Nodes("v120").Nodes.Add("SceneryOrient.arc")
        tvTQ.Nodes("v120").Nodes.Add("SceneryEgypt.arc")
        tvTQ.Nodes("v120").Nodes.Add("SceneryBabylon.arc")
        tvTQ.Nodes("v120").Nodes.Add("SceneryOlympus.arc")
        tvTQ.Nodes("v120").Nodes.Add("SceneryGreece.arc")
        tvTQ.Nodes.Add("v115", "v1.15")
        tvTQ.Nodes("v115").Nodes.Add("1.01 to 1.15 Patch")
        tvTQ.Nodes("v115").Nodes.Add("1.11 to 1.15 Patch")
        tvTQ.Nodes("v115").Nodes.Add("Game.dll")
        tvTQ.Nodes("v115").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v115").Nodes.Add("database.arz")
        tvTQ.Nodes("v115").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes("v115").Nodes.Add("Text_EN.arc")
        tvTQ.Nodes("v115").Nodes.Add("Text_DE.arc")
        tvTQ.Nodes.Add("v111", "v1.11")
        tvTQ.Nodes("v111").Nodes.Add("1.01 to 1.11 Patch")
        tvTQ.Nodes("v111").Nodes.Add("1.08 to 1.11 Patch")
        tvTQ.Nodes("v111").Nodes.Add("Game.dll")
        tvTQ.Nodes("v111").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v111").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes.Add("v108", "v1.08")
        tvTQ.Nodes("v108").Nodes.Add("1.01 to 1.08 Patch")
        tvTQ.Nodes("v108").Nodes.Add("Game.dll")
        tvTQ.Nodes("v108").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v108").Nodes.Add("Titan Quest.exe")
        tvTQ.Nodes.Add("v101", "v1.01")
        tvTQ.Nodes("v101").Nodes.Add("Game.dll")
        tvTQ.Nodes("v101").Nodes.Add("Engine.dll")
        tvTQ.Nodes("v101").Nodes.Add("Titan Quest.exe")
        tvIT.Nodes.Add("v110d", "v1.10 D2D")
        tvIT.Nodes("v110d").Nodes.Add("Game.dll")
        tvIT.Nodes("v110d").Nodes.Add("Engine.dll")
        tvIT.Nodes("v110d").Nodes.Add("TqitD.exe")
        tvIT.Nodes.Add("v110", "v1.10")
        tvIT.Nodes("v110").Nodes.Add("Game.dll")
        tvIT.Nodes("v110").Nodes.Add("Engine.dll")
        tvIT.Nodes("v110").Nodes.Add("Tqit.exe")
        tvIT.Nodes("v110").Nodes.Add("database.arz")
        tvIT.Nodes("v110").Nodes.Add("Text_EN.arc")
        tvIT.Nodes("v110").Nodes.Add("Dialog.arc (English)")
        tvIT.Nodes("v110").Nodes.Add("Levels.arc")
        ' Only these version nodes start expanded; the rest stay collapsed until the user opens
        ' them.
        tvTQ.Nodes("v130d").Expand()
        tvIT.Nodes("v110d").Expand()
        tvIT.Nodes("v110").Expand()

        MsgBox("This screen can be used to download the original game files directly from my website, " & _
                "simply download and extract them using any ZIP file program over the original file.  This " & _
                "should only have to be used in extreme cases, or when the Defiler or Portable did not " & _
                "have a chance to make a proper backup as the files were modified previous to the programs " & _
                "running.", MsgBoxStyle.Information, "Advanced Restoration")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Unload this from
        frmMods.Visible = True
        ' The other form is shown again before this one is disposed, so the user is returned to
        ' it.
        frmMods.Focus()

        Me.Dispose()
    End Sub

    Private Sub cmdTQDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTQDownload.Click
        Dim strName As String

        ' 1st, setup new name
        strName = tvTQ.Nodes(intTQParent).Nodes(intTQChild).Text
        ' Patch entries become standalone installer names with no version suffix. Every other
        ' entry becomes a zip name built from the file name and its parent version.
        If InStr(1, strName, "Patch") Then
            ' Dots are removed before " Patch" becomes ".exe", so the new extension's dot
            ' survives. For example, "1.01 to 1.20 Patch" becomes "101 to 120 Patch", then "101 to
            ' 120.exe", then "101_to_120.exe", and finally "PatchStandalone_101_to_120.exe".
            strName = Replace(strName, ".", "")
            strName = Replace(strName, " Patch", ".exe")
            strName = Replace(strName, " ", "_")
            strName = "PatchStandalone_" & strName
        Else
            strName = Replace(strName, " (English)", "")
            strName = Replace(strName, ".dll", "")
            strName = Replace(strName, ".exe", "")
            strName = Replace(strName, ".arz", "")
            strName = Replace(strName, ".arc", "")
            strName = Replace(strName, " ", "")
            ' The parent version is appended in compact form. "v1.30 D2D" has "v1." replaced by
            ' "1", giving "130 D2D", and then " D" collapses to "D". So "Engine.dll" under that
            ' parent becomes "Engine130D2D", and then "Engine130D2D.zip".
            strName = strName & Replace(Replace(tvTQ.Nodes(intTQParent).Text, "v1.", "1"), " D", "D")
            strName = strName & ".zip"
        End If
        ' The built name is joined to a fixed base address and handed to the shell as a document
        ' to open.
        strName = "http://www.downloads.example/apps/tqdefiler/backups/" & strName

        Dim lngResult As Long

        ' Attempt to open it in the users browser
        lngResult = ShellExecute(Me.Handle, "open", _
            strName, _
            0, 0, SW_SHOWNORMAL)

        ' The ShellExecute result is compared only with SE_ERR_NOASSOC. In that case the user is
        ' told, and the shell's "Open With" dialog is launched for the same address instead.
        If lngResult = SE_ERR_NOASSOC Then
            MsgBox("Couldn't load the default web application!")

            ' Try to open it a different way...
            Call Shell("rundll32.exe shell32.dll,OpenAs_RunDLL " + strName, AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub cmdITDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdITDownload.Click
        Dim strName As String

        ' 1st, setup new name
        strName = tvIT.Nodes(intITParent).Nodes(intITChild).Text
        If InStr(1, strName, "Patch") Then
            strName = Replace(strName, ".", "")
            strName = Replace(strName, " Patch", ".exe")
            strName = Replace(strName, " ", "_")
            strName = "PatchStandalone_" & strName
        Else
            strName = Replace(strName, " (English)", "")
            ' "TqitD" is replaced before "Tqit" so the trailing D is consumed along with it. In
            ' the reverse order, the D would be left after the replacement text.
            strName = Replace(strName, "TqitD", "TitanQuest")
            strName = Replace(strName, "Tqit", "TitanQuest")
            strName = Replace(strName, ".dll", "")
            strName = Replace(strName, ".exe", "")
            strName = Replace(strName, ".arz", "")
            strName = Replace(strName, ".arc", "")
            strName = Replace(strName, " ", "")
            strName = strName & Replace(Replace(tvIT.Nodes(intITParent).Text, "v1.", "1"), " D", "D")
            ' The "IT" suffix keeps these names apart from those of the first tree. For example,
            ' "Engine.dll" under "v1.10" becomes "Engine110IT.zip".
            strName = strName & "IT.zip"
        End If
        strName = "http://www.downloads.example/apps/tqdefiler/backups/" & strName

        Dim lngResult As Long

        ' Attempt to open it in the users browser
        lngResult = ShellExecute(Me.Handle, "open", _
            strName, _
            0, 0, SW_SHOWNORMAL)

        If lngResult = SE_ERR_NOASSOC Then
            MsgBox("Couldn't load the default web application!")

            ' Try to open it a different way...
            Call Shell("rundll32.exe shell32.dll,OpenAs_RunDLL " + strName, AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub tvTQ_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTQ.AfterSelect
        ' Make sure they can download, only on strings NOT beginning in v1.
        If InStr(e.Node.Text, "v1") = 0 Then
            ' Every version node's text contains "v1" and no file or patch text does, so only
            ' child nodes reach this branch and their Parent always exists.
            cmdTQDownload.Enabled = True
            ' Positions are stored rather than node references, and the download handler rebuilds
            ' the text from them. This depends on the tree staying as it was built at load.
            intTQParent = tvTQ.SelectedNode.Parent.Index
            intTQChild = tvTQ.SelectedNode.Index
        Else
            cmdTQDownload.Enabled = False
        End If
    End Sub

    Private Sub tvIT_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvIT.AfterSelect
        ' Make sure they can download, only on strings NOT beginning in v1.
        If InStr(e.Node.Text, "v1") = 0 Then
            ' The same rule applies as for the first tree: only child nodes enable the button and
            ' record their positions.
            cmdITDownload.Enabled = True
            intITParent = tvIT.SelectedNode.Parent.Index
            intITChild = tvIT.SelectedNode.Index
        Else
            cmdITDownload.Enabled = False
        End If
    End Sub

End Class
