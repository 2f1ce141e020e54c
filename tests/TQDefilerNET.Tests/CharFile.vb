''' <summary>
''' Builds a player.chr laid out as clsCharacter.LoadChar reads it (1-based positions, as the
''' program counts them). IT characters have header version 2 and a class tag before the name.
''' Loc holds where each field was put, under LoadChar's names.
''' </summary>
Public Class CharFile
    ''' <summary>
    ''' Switches the header version byte. It also adds the class tag block and changes the offsets
    ''' of the name, the main quest marker, the waypoints and the difficulty.
    ''' </summary>
    Public IT As Boolean
    Public Name As String = "Hero"
    Public ClassName As String = "Warrior"
    Public MainQuest As Byte = 1
    ''' <summary>Per difficulty, the indexes of the cities (colCity order) that have waypoints.</summary>
    Public Waypoints()() As Integer = {New Integer() {0, 1}, New Integer() {}, New Integer() {}}
    ''' <summary>
    ''' Stays Nothing until set. Build reads a tag here for every waypoint index, so a character
    ''' with any waypoint needs it filled; the default Waypoints use indexes 0 and 1.
    ''' </summary>
    Public CityTags() As String
    ''' <summary>
    ''' Per difficulty, a count byte. Each unit of the count adds 30 bytes before the next rebirth
    ''' block.
    ''' </summary>
    Public Rebirths() As Byte = {2, 1, 0}
    ''' <summary>Per difficulty, the starting point's 16 bytes ("a:b:…" as RebirthID).</summary>
    Public StartingPoints() As String = {"17:199:172:201:149:106:16:188:149:65:110:251:86:184:239:81", "13:34:19:136:55:120:201:142:228:68:240:132:43:28:74:167", "245:234:78:224:177:250:11:160:32:67:218:8:187:67:238:130"}
    Public Gold As Integer = 12345
    Public Texture As String = "Creatures\PC\Male\MalePC01_Blue.tex"
    Public Difficulty As Integer = 1
    Public Skills() As String = {"Records\Skills\Warfare\WarfareMastery.dbr", "Records\Skills\Warfare\BattleRage.dbr", "Records\Skills\Defensive\DefensiveMastery.dbr", "Records\Skills\Defensive\Rebuke.dbr"}
    ''' <summary>
    ''' Read in step with Skills by index. It must have at least as many entries as Skills.
    ''' </summary>
    Public SkillLevels() As Byte = {16, 5, 8, 3}
    Public MasteriesAllowed As Byte = 2
    Public ReclamationPoints As Byte = 3
    Public Level As Integer = 25
    Public Experience As Integer = 250000
    Public StatPoints As Integer = 4
    Public SkillPoints As Integer = 6
    Public Strength As Single = 150, Dexterity As Single = 120, Intelligence As Single = 90, Health As Single = 800, Energy As Single = 400
    Public PlayTime As Integer = 7200, Deaths As Integer = 2, Kills As Integer = 1500, ExperienceFromKills As Integer = 200000
    Public HealthPotions As Integer = 33, ManaPotions As Integer = 44, HitsReceived As Integer = 555, HitsInflicted As Integer = 666
    Public GreatestDamage As Single = 321
    Public Monster As String = "Boar", MonsterLevel As Byte = 12
    Public CriticalHitsInflicted As Integer = 77, CriticalHitsReceived As Integer = 88

    ''' <summary>
    ''' Positions are 1-based, like the writes. Readers subtract 1 to index the byte array.
    ''' </summary>
    Public ReadOnly Loc As New Dictionary(Of String, Integer)
    Private data As New List(Of Byte)

    ''' <summary>
    ''' Pads the list with zero bytes until it holds pos entries, then sets the byte at index pos -
    ''' 1. For example, on an empty list PutByte(5, x) adds five zeros and sets index 4. Positions
    ''' that are never written come out as 0, and a later write to a lower position overwrites.
    ''' </summary>
    Private Sub PutByte(ByVal pos As Integer, ByVal b As Byte)
        While data.Count < pos
            data.Add(0)
        End While
        data(pos - 1) = b
    End Sub

    Private Sub PutBytes(ByVal pos As Integer, ByVal bytes() As Byte)
        For i As Integer = 0 To bytes.Length - 1
            PutByte(pos + i, bytes(i))
        Next
    End Sub

    Private Sub PutInt(ByVal pos As Integer, ByVal v As Integer)
        ' BitConverter gives four bytes in the machine's byte order, written at pos through pos +
        ' 3.
        PutBytes(pos, BitConverter.GetBytes(v))
    End Sub

    Private Sub PutSingle(ByVal pos As Integer, ByVal v As Single)
        PutBytes(pos, BitConverter.GetBytes(v))
    End Sub

    Private Function Ascii(ByVal s As String) As Byte()
        ' Uses the system default encoding. The length bytes written from String.Length match the
        ' byte count only when each character encodes to one byte, as the default ASCII strings
        ' do.
        Return Text.Encoding.Default.GetBytes(s)
    End Function

    Private Shared Function Codes(ByVal s As String) As Byte()
        ' Turns "a:b:…" into one byte per part, for example "1:2:3" into {1, 2, 3}. CByte throws
        ' on a part outside 0..255 or a non-numeric part.
        Return Array.ConvertAll(s.Split(":"c), Function(c) CByte(c))
    End Function

    Public Function Build() As Byte()
        ' Clearing both lets Build be called again on the same object. The tests rebuild an
        ' expected file this way, and Loc then holds only this build's positions.
        data.Clear() : Loc.Clear()
        PutInt(5, 1684104552)
        ' Position 18 is the header version: 2 for IT, 1 otherwise. Positions 5 to 8 above hold a
        ' fixed Int32.
        PutByte(18, If(IT, 2, 1))
        Dim g As Integer = ClassName.Length
        ' Class name length at 46, with the name itself from 50. With "Warrior", g = 7, so the
        ' name fills 50 to 56.
        PutByte(46, CByte(g))
        PutBytes(50, Ascii(ClassName))
        Dim charName As Integer
        If IT Then
            ' For IT, with "Warrior": a tag byte 4 at 141, a byte 5 at 185, and the name from 141
            ' + 86 = 227.
            Dim classTag As Integer = 134 + g
            PutByte(classTag, 4)
            PutByte(classTag + 4 + 40, 5)
            charName = classTag + 4 + 82
        Else
            ' Without IT, with "Warrior": a byte 5 at 140, and the name from 96 + 7 + 79 = 182.
            PutByte(133 + g, 5)
            charName = 96 + g + 79
        End If
        ' The length byte three positions before the name counts characters, not bytes. The name
        ' is UTF-16, two bytes each, so "Hero" takes 8 bytes.
        PutByte(charName - 3, CByte(Name.Length))
        PutBytes(charName, Text.Encoding.Unicode.GetBytes(Name))
        Loc("CharName") = charName
        ' The main quest byte comes 18 bytes after the end of the name: 182 + 8 + 18 = 208 for the
        ' non-IT default.
        Dim mainQuestAt As Integer = charName + Name.Length * 2 + 18
        Loc("MainQuest") = mainQuestAt
        PutByte(mainQuestAt, MainQuest)
        PutByte(mainQuestAt + If(IT, 943, 838), 1)
        ' Each difficulty's block starts with a count byte, and its entries sit 31 bytes apart
        ' from wp + 8. With {0, 1} the entries are at wp + 8 and wp + 39, and the next block
        ' starts at wp + 24 + 62 = wp + 86.
        Dim wp As Integer = mainQuestAt + If(IT, 967, 862)
        For d As Integer = 0 To 2
            Loc("Waypoints" & d) = wp
            PutByte(wp, CByte(Waypoints(d).Length))
            For k As Integer = 0 To Waypoints(d).Length - 1
                PutBytes(wp + 8 + 31 * k, Codes(CityTags(Waypoints(d)(k))))
            Next
            If d < 2 Then wp = wp + 24 + Waypoints(d).Length * 31
        Next
        ' The last block adds only its entries, without the 24-byte step the first two use.
        Dim afterWaypoints As Integer = wp + Waypoints(2).Length * 31
        PutByte(afterWaypoints + 32, 1)
        ' Three zero markers 22 bytes apart, then a 1 at 31 past the last of them.
        Dim markers As Integer = afterWaypoints + 54
        PutByte(markers, 0) : markers += 22 : PutByte(markers, 0) : markers += 22 : PutByte(markers, 0)
        PutByte(markers + 31, 1)
        ' Rebirth blocks step 23 + count × 30. With {2, 1, 0} the second block is 83 past the
        ' first, the third 53 past the second, and nothing more is added after it.
        Dim rb As Integer = markers + 54
        For d As Integer = 0 To 2
            PutByte(rb, Rebirths(d))
            If d < 2 Then rb = rb + 23 + Rebirths(d) * 30
        Next
        rb += Rebirths(2) * 30
        PutByte(rb + 27, 1)
        ' Three 16-byte starting points, 52 bytes apart, beginning 67 past the rebirth anchor.
        Dim sp As Integer = rb + 67
        For d As Integer = 0 To 2
            Loc("StartingPoint" & d) = sp + 52 * d
            PutBytes(sp + 52 * d, Codes(StartingPoints(d)))
        Next
        ' Gold comes 129 bytes after the first starting point.
        Dim goldAt As Integer = sp + 104 + 25
        Loc("Gold") = goldAt
        PutInt(goldAt, Gold)
        Dim tex As Integer = goldAt + 20 + 101
        PutByte(tex, CByte(Texture.Length))
        PutBytes(tex + 4, Ascii(Texture))
        ' The difficulty offset follows the end of the texture string, plus 98 for IT or 12
        ' otherwise.
        Dim diff As Integer = tex + Texture.Length + If(IT, 98, 12)
        Loc("Difficulty") = diff
        PutInt(diff, Difficulty)
        ' The skill count sits at diff + 68, and the first skill record starts at diff + 104.
        PutByte(diff + 68, CByte(Skills.Length))
        Dim j As Integer = diff + 104
        ' Each record holds a length byte at j, the path at j + 4, the level at j + length + 18,
        ' and a 1 at j + length + 38. The next record starts at j + length + 154, so the
        ' 41-character first skill puts its level at j + 59 and the next record at j + 195.
        For s As Integer = 0 To Skills.Length - 1
            Loc("Skill" & s) = j
            PutByte(j, CByte(Skills(s).Length))
            PutBytes(j + 4, Ascii(Skills(s)))
            PutByte(j + Skills(s).Length + 18, SkillLevels(s))
            PutByte(j + Skills(s).Length + 38, 1)
            j += Skills(s).Length + 154
        Next
        ' Masteries-allowed lies 12 bytes before where a further skill record would start. Every
        ' later field is placed relative to r, 34 bytes past it.
        Loc("MasteriesAllowed") = j - 12
        PutByte(j - 12, MasteriesAllowed)
        Dim r As Integer = j - 12 + 34
        Loc("ReclamationPointsUsed") = r
        PutByte(r, ReclamationPoints)
        ' Each entry is name, offset from r, value. The Object arrays are unpacked with CStr and
        ' CInt, and each value is written as an Int32.
        For Each f In {New Object() {"Level", 537, Level}, New Object() {"Experience", 574, Experience}, New Object() {"ModifierPoints", 596, StatPoints},
                       New Object() {"SkillPoints", 615, SkillPoints}, New Object() {"PlayTimeInSeconds", 772, PlayTime}, New Object() {"NumberOfDeaths", 794, Deaths},
                       New Object() {"NumberOfKills", 815, Kills}, New Object() {"ExperienceFromKills", 842, ExperienceFromKills}, New Object() {"HealthPotionsUsed", 867, HealthPotions},
                       New Object() {"ManaPotionsUsed", 890, ManaPotions}, New Object() {"HitsReceived", 929, HitsReceived}, New Object() {"HitsInflicted", 953, HitsInflicted}}
            Loc(CStr(f(0))) = r + CInt(f(1))
            PutInt(r + CInt(f(1)), CInt(f(2)))
        Next
        ' Same table form, but these values are written as Single.
        For Each f In {New Object() {"Strength", 663, Strength}, New Object() {"Dexterity", 675, Dexterity}, New Object() {"Intelligence", 687, Intelligence},
                       New Object() {"Health", 699, Health}, New Object() {"Energy", 711, Energy}, New Object() {"GreatestDamageDealt", 984, GreatestDamage}}
            Loc(CStr(f(0))) = r + CInt(f(1))
            PutSingle(r + CInt(f(1)), CSng(f(2)))
        Next
        Dim monsterAt As Integer = r + 1023
        ' Equals Monster.Length + 3, so 7 for "Boar". The monster name is UTF-16 from monsterAt +
        ' 11, and its level sits at monsterAt + 46 + 2 × length.
        Dim nameLength As Integer = (Monster.Length * 2 + 6) \ 2
        PutByte(monsterAt, CByte(nameLength))
        PutByte(monsterAt + 8, 121)
        PutBytes(monsterAt + 11, Text.Encoding.Unicode.GetBytes(Monster))
        PutByte(monsterAt + 46 + Monster.Length * 2, MonsterLevel)
        ' For "Boar", epic starts at monsterAt + 139; legendary follows 125 later and the critical
        ' counts 115 after that.
        Dim epic As Integer = monsterAt + nameLength * 2 + 125
        Dim legendary As Integer = epic + 125
        Dim critical As Integer = legendary + 115
        PutInt(critical, CriticalHitsInflicted)
        PutInt(critical + 28, CriticalHitsReceived)
        ' Writing a zero at size pads the file to exactly size bytes. A fixed Int32 then goes 34
        ' bytes before the end.
        Dim size As Integer = critical + 28 + 4 + 60
        PutByte(size, 0)
        PutInt(size - 34, 1668506980)
        Return data.ToArray()
    End Function

    ''' <summary>Writes the file as SaveData\Main|User\_Name\player.chr and returns its path.</summary>
    Public Function WriteTo(ByVal saveData As String, Optional ByVal folder As String = "Main") As String
        ' Folder names get an underscore before the character name. CreateDirectory accepts a
        ' folder that already exists, and WriteAllBytes replaces any earlier file.
        Dim d As String = Path.Combine(saveData, folder, "_" & Name)
        Directory.CreateDirectory(d)
        IO.File.WriteAllBytes(Path.Combine(d, "player.chr"), Build())
        Return Path.Combine(d, "player.chr")
    End Function
End Class
