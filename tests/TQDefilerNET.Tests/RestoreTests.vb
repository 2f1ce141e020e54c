Imports System.Threading.Tasks
Imports TQDefilerNET

''' <summary>Mods → Restore Game Files, and Advanced Restore (frmRestore) with its Download links.</summary>
Public Class RestoreTests
    Private ReadOnly games() As String = {"Titan Quest|Game.dll", "Titan Quest|Engine.dll", "Titan Quest|Titan Quest.exe", "Titan Quest|Titan QuestD.exe",
                                          "Titan Quest Immortal Throne|Game.dll", "Titan Quest Immortal Throne|Engine.dll", "Titan Quest Immortal Throne|Tqit.exe"}

    ''' <summary>A game file's text, as long as the mods window reads into the files.</summary>
    Private Shared Function Content(label As String) As String
        Return label.PadRight(1250000)
    End Function

    ''' <summary>The game file and its .bak, under Program.Root.</summary>
    Private Function GameFile(entry As String, Optional ByVal bak As Boolean = False) As String
        Dim f As String = Path.Combine(Program.Root, Split(entry, "|")(0), Split(entry, "|")(1))
        Return If(bak, Path.ChangeExtension(f, ".bak"), f)
    End Function

    <Fact>
    Public Sub RestoreGameFilesPutsEveryBakBack()
        Program.Start()
        For Each g As String In games
            File.WriteAllText(GameFile(g), Content("modded " & g))
            File.WriteAllText(GameFile(g, True), Content("original " & g))
        Next
        Try
            OpenMods()
            Restore(Ui.Answer(New Reply("^Success!$")))
            Assert.Equal(games.Select(Function(g) Content("original " & g)), games.Select(Function(g) File.ReadAllText(GameFile(g))))

            ' A .bak whose game file is gone stops the restore there, with an error.
            File.WriteAllText(GameFile(games(0)), Content("modded"))
            File.WriteAllText(GameFile(games(2)), Content("modded"))
            File.Delete(GameFile(games(1)))
            Restore(Ui.Answer(New Reply("Restore Game Files")))
            Assert.Equal({Content("original " & games(0)), Content("modded")}, {File.ReadAllText(GameFile(games(0))), File.ReadAllText(GameFile(games(2)))})
            Assert.False(File.Exists(GameFile(games(1))))
        Finally
            CloseMods()
            RemoveGameFiles()
        End Try
    End Sub

    Private Sub RemoveGameFiles()
        For Each g As String In games
            File.Delete(GameFile(g)) : File.Delete(GameFile(g, True))
        Next
    End Sub

    <Fact>
    Public Sub AdvancedRestoreListsTheOriginalFilesAndDownloadOpensTheirAddresses()
        Program.Start()
        ' No game files: opening the mods window makes no backups to report.
        RemoveGameFiles()
        Dim r As frmRestore = Nothing
        Try
            OpenMods()
            Dim notice As Task = Ui.Answer(New Reply("^Advanced Restoration$"))
            Ui.Run(Sub()
                Mods.mnuMainRestoreAdvanced.PerformClick()
                r = Global.TQDefilerNET.My.MyProject.Forms.frmRestore
            End Sub)
            notice.Wait()
            Dim opened() As String = WebAddresses.Opened(
                Sub() Ui.Run(Sub()
                    Assert.Equal({"v1.30 D2D", "v1.30", "v1.20", "v1.15", "v1.11", "v1.08", "v1.01"}, r.tvTQ.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                    Assert.Equal({"v1.10 D2D", "v1.10"}, r.tvIT.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                    For Each t In {New With {.Tree = r.tvTQ, .Download = r.cmdTQDownload}, New With {.Tree = r.tvIT, .Download = r.cmdITDownload}}
                        For Each version As TreeNode In t.Tree.Nodes
                            ' A version line itself has nothing to download.
                            t.Tree.SelectedNode = version
                            Assert.False(t.Download.Enabled)
                            For Each original As TreeNode In version.Nodes
                                t.Tree.SelectedNode = original
                                t.Download.PerformClick()
                            Next
                        Next
                    Next
                End Sub))
            Const site As String = "http://www.downloads.example/apps/tqdefiler/backups/"
            Assert.Equal(48 + 10, opened.Length)
            Assert.Equal({site & "Game130D2D.zip", site & "TitanQuestD130D2D.zip", site & "PatchStandalone_130.exe", site & "Dialog130.zip", site & "PatchStandalone_101_to_120.exe"},
                         {opened(0), opened(4), opened(6), opened(14), opened(15)})
            Assert.Equal({site & "TitanQuest110D2DIT.zip", site & "Game110IT.zip", site & "Dialog110IT.zip"}, {opened(50), opened(51), opened(56)})
            Ui.Run(Sub() r.cmdClose.PerformClick())
            Ui.Run(Sub() Assert.True(Mods.Visible))
        Finally
            Ui.Run(Sub() If r IsNot Nothing AndAlso Not r.IsDisposed Then r.cmdClose.PerformClick())
            CloseMods()
        End Try
    End Sub

    ''' <summary>Mods → By… in the main window.</summary>
    Private Sub OpenMods()
        Ui.Run(Sub() Main.mnuModsBy.PerformClick())
        Ui.Run(Sub() Assert.True(Mods.Visible))
    End Sub

    Private Sub CloseMods()
        Ui.Run(Sub() If Mods.Visible Then Mods.cmdClose.PerformClick())
    End Sub

    Private Sub Restore(answers As Task)
        Ui.Run(Sub() Mods.mnuMainRestoreFiles.PerformClick())
        answers.Wait()
    End Sub
End Class
