Imports TQDefilerNET

''' <summary>
''' Starts TQDefilerNET once for the whole run, as a user starts it: Settings.dat beside the exe
''' names the save and game folders of a test tree, then the main form is shown (its Load shows
''' Settings). Everything then goes through the program's own default instances on the UI thread.
''' </summary>
Public Module Program
    Public ReadOnly Root As String = Files.NewFolder()
    Public ReadOnly SaveData As String = Path.Combine(Root, "My Games", "Titan Quest", "SaveData")
    Public ReadOnly ITSaveData As String = Path.Combine(Root, "My Games", "Titan Quest - Immortal Throne", "SaveData")
    Public ReadOnly GameDir As String = Path.Combine(Root, "Titan Quest")
    Public ReadOnly ITGameDir As String = Path.Combine(Root, "Titan Quest Immortal Throne")
    Private started As Boolean

    Public ReadOnly Property Main As frmMain
        Get
            Return Global.TQDefilerNET.My.MyProject.Forms.frmMain
        End Get
    End Property

    Public ReadOnly Property Settings As frmSettings
        Get
            Return Global.TQDefilerNET.My.MyProject.Forms.frmSettings
        End Get
    End Property

    Public ReadOnly Property Mods As frmMods
        Get
            Return Global.TQDefilerNET.My.MyProject.Forms.frmMods
        End Get
    End Property

    Public Sub Start()
        If started Then Return
        started = True
        For Each d In {SaveData, ITSaveData, GameDir, ITGameDir}
            Directory.CreateDirectory(d)
        Next
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Settings.dat"), {
            """[gameversion]=1.30""", """[itgameversion]=N/A""",
            """[gamepath]=" & Files.Win(GameDir) & """", """[itgamepath]=" & Files.Win(ITGameDir) & """",
            """[characterpath]=" & Files.Win(SaveData) & """", """[itcharacterpath]=" & Files.Win(ITSaveData) & """",
            """[maintag]=[Main Quest]""", """[customtag]=[Custom Quest]""", """[mainittag]=[Main IT Quest]""", """[customittag]=[Custom IT Quest]""",
            """[disableinternet]=True""", """[disablequote]=True""", """[disableoutdated]=True"""})
        ' The list reload that the one-second timer announces is answered whenever it shows.
        Ui.Dismiss("Reloading Characters")
        Ui.Run(Sub() Main.Show())
    End Sub

    ''' <summary>One tick of the program's one-second timer: the list follows the folders.</summary>
    Public Sub Tick()
        Ui.Run(Sub() Main.FixMe())
    End Sub

    ''' <summary>Points the program at other save folders, as Settings → Directories does, and ticks.</summary>
    Public Sub UseFolders(ByVal tq As String, ByVal it As String)
        Ui.Run(Sub()
                   If Main.TQChar.Path <> Files.Win(tq) Or Main.TQChar.ITPath <> Files.Win(it) Then Main.blnHideRefreshMSG = True
                   Main.TQChar.Path = Files.Win(tq)
                   Main.TQChar.ITPath = Files.Win(it)
               End Sub)
        Tick()
    End Sub

    ''' <summary>The city Tags the program ships, in colCity order.</summary>
    Public Function CityTags() As String()
        Dim tags(29) As String
        Ui.Run(Sub()
                   For i As Integer = 0 To 29
                       tags(i) = CStr(Main.colCity(i + 1).Tag)
                   Next
               End Sub)
        Return tags
    End Function

    ''' <summary>Writes a character into a save folder and selects it in the list, as a user does.</summary>
    Public Function Load(ByVal c As CharFile, Optional ByVal saveFolder As String = Nothing, Optional ByVal kind As String = "Main") As String
        Start()
        If c.CityTags Is Nothing Then c.CityTags = CityTags()
        Dim file As String = c.WriteTo(If(saveFolder, If(c.IT, ITSaveData, SaveData)), kind)
        UseFolders(SaveData, ITSaveData)
        Ui.Run(Sub()
                   Dim i As Integer = Main.lstCharFiles.Items.IndexOf(Files.Win(file))
                   Assert.True(i >= 0, "The character is not listed: " & file)
                   Main.lstCharList.SelectedIndex = -1
                   Main.lstCharList.SelectedIndex = i
               End Sub)
        Return file
    End Function
End Module
