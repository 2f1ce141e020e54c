' Holds one character read from a binary save file, keeping the whole file in fMemoryStream and
' mapping its bytes to typed fields and frmMain controls. LoadChar drives everything: it reads
' values with GetByte, GetInteger and GetSingle, finds each block's address from counts and
' lengths read earlier, stores those 1-based addresses in the loc* fields, and fills the waypoint,
' rebirth and skill tables through LoadWaypoints, InitializeRebirths and AddSkill. SetValue later
' writes edits at those addresses, either straight to disk or into the stream. Clear must run
' before the first AddSkill, and LoadChar before any loc* value is used.
Imports System.IO
''' <summary>
''' One instance represents one character: Clear resets it and LoadChar fills it again from the file
''' named by File.
''' </summary>
Public Class clsCharacter
    ''' <summary>
    ''' Length in bytes of fMemoryStream as last loaded by LoadChar; the end-of-file integrity check
    ''' and FormatFileSize both use it.
    ''' </summary>
    Public FileSize As Long
    ''' <summary>
    ''' Undo entries in the order they were added; a single empty slot 0 means there are none, and
    ''' AddUndo grows the array by one for each entry after the first.
    ''' </summary>
    Public strUndoBuffer(0) As String
    ''' <summary>
    ''' In-memory copy of the whole character file. Every Get* reader defaults to it, and SetValue
    ''' writes here when changes are not saved to disk at once. LoadChar replaces it through
    ''' OpenFile unless told to reload.
    ''' </summary>
    Public fMemoryStream As New MemoryStream()
    'Character Data
    Public Name As String
    ''' <summary>
    ''' Clear sets this to -1 to mark that no character is loaded; LoadChar stores the 32-bit value
    ''' read at locLevel.
    ''' </summary>
    Public Level As Integer
    Public Experience As Integer
    Public ModifierPoints As Integer
    Public SkillPoints As Integer
    Public Gold As Integer
    Public Gender As Short
    Public ClassName As String
    ''' <summary>
    ''' Length byte read at locClassTag when IT is set, used to step past the class tag text when
    ''' locating later fields; it is set to 0 when IT is not set.
    ''' </summary>
    Public ClassTag As Short
    Public Difficulty As Short
    Public MainQuest As Boolean
    Public MainQuestInt As Short
    Public CompassState As Short
    Public CharacterTexture As String
    Public MasteriesAllowed As Short
    Public MasteryOne As String
    Public MasteryOneTree As String
    ''' <summary>
    ''' Index into the skill arrays of the first mastery skill LoadChar finds, or -1 after Clear
    ''' when there is none.
    ''' </summary>
    Public MasteryOneSkillNum As Short
    Public MasteryTwo As String
    Public MasteryTwoTree As String
    Public MasteryTwoSkillNum As Short
    Public ReclamationPointsUsed As Short
    Public PlayTimeInSeconds As Integer
    Public Health As Single
    Public Energy As Single
    Public Strength As Single
    Public Intelligence As Single
    Public Dexterity As Single
    Public NumberOfDeaths As Short
    Public NumberOfKills As Integer
    Public ExperienceFromKills As Integer
    Public HealthPotionsUsed As Integer
    Public ManaPotionsUsed As Integer
    Public HitsReceived As Integer
    Public HitsInflicted As Integer
    Public CriticalHitsReceived As Integer
    Public CriticalHitsInflicted As Integer
    Public GreatestDamageDealt As Single
    Public GreatestMonsterKilledNormal As String
    Public GreatestMonsterKilledNormalLevel As Short
    ''' <summary>
    ''' Name length byte of the Normal monster block; twice this plus a fixed gap gives the address
    ''' of the following block, so it has to stay in step with the stored name.
    ''' </summary>
    Public GreatestMonsterKilledNormalLength As Short
    Public GreatestMonsterKilledNormalColor As System.Drawing.Color
    Public GreatestMonsterKilledEpic As String
    Public GreatestMonsterKilledEpicLevel As Short
    Public GreatestMonsterKilledEpicLength As Short
    Public GreatestMonsterKilledEpicColor As System.Drawing.Color
    Public GreatestMonsterKilledLegendary As String
    Public GreatestMonsterKilledLegendaryLevel As Short
    Public GreatestMonsterKilledLegendaryLength As Short
    Public GreatestMonsterKilledLegendaryColor As System.Drawing.Color
    Public NumWaypointsNormal As Short
    Public NumWaypointsEpic As Short
    Public NumWaypointsLegendary As Short
    Public NumMarkersNormal As Short
    Public NumMarkersEpic As Short
    Public NumMarkersLegendary As Short
    Public NumRebirthsNormal As Short
    Public NumRebirthsEpic As Short
    Public NumRebirthsLegendary As Short
    ''' <summary>
    ''' Legendary waypoint count as read at load time; SetNumWaypoints changes NumWaypointsLegendary
    ''' and leaves this copy as it was.
    ''' </summary>
    Public OrigNumWaypointsLegendary As Short
    'Unnamed data array descriptions: City, Difficulty
    Private Waypoints(2, 29) As Boolean
    ''' <summary>
    ''' For each difficulty 0 to 2, the 16 bytes at that starting-point locator, joined as decimal
    ''' values with colons so they can be compared as text with RebirthID entries. The Waypoints
    ''' array just above is indexed by difficulty first, then by city 0 to 29.
    ''' </summary>
    Private StartingPoints(2) As String
    ''' <summary>
    ''' RebirthLocation and RebirthID are parallel: one index gives a place's display name and its
    ''' ID string, and the same index is the item's position in cboStartingLocation.
    ''' </summary>
    Private RebirthLocation(148) As String
    Private RebirthID(148) As String
    ''' <summary>
    ''' The five skill arrays are parallel and 1-based. After Clear each holds one unused slot 0,
    ''' AddSkill appends at the new upper bound, and Skills() returns that bound as the count.
    ''' </summary>
    Private SkillNames() As String
    Private SkillValues() As Short
    Private SkillEnabled() As Short
    ''' <summary>
    ''' Address of each skill record's length byte, as found while LoadChar walks through the
    ''' records.
    ''' </summary>
    Private SkillLocations() As Integer
    Private SkillLengths() As Short
    'Other Data
    Public Path As String
    Public ITPath As String
    Public File As String
    Public Version As String
    Public ITVersion As String
    Public HeaderVersion As Short
    Public PlayerVersion As Short
    ''' <summary>
    ''' True when the header version byte is anything other than 1; it selects the longer layouts in
    ''' LoadChar, 30 waypoint cities instead of 22, and the extra rebirth places.
    ''' </summary>
    Public IT As Boolean
    'Locator Variables
    Public locGender As Integer
    ''' <summary>
    ''' Locators are 1-based addresses into the file, which fits both the Get* readers, which
    ''' subtract one, and FilePut in Binary mode. Most are set in LoadChar by adding fixed gaps to
    ''' earlier locators and counts, so they hold valid values only after a successful load.
    ''' </summary>
    Public locClassTag As Integer
    Public locCharName As Integer
    Public locLevel As Integer
    Public locMaxLevel As Integer
    Public locPlayerLevel As Integer
    Public locExperience As Integer
    Public locModifierPoints As Integer
    Public locSkillPoints As Integer
    Public locGold As Integer
    Public locDifficulty As Integer
    Public locMainQuest As Integer
    Public locCompassState As Integer
    Public locCharacterTexture As Integer
    Public locMasteriesAllowed As Integer
    Public locMasteryOne As Integer
    Public locMasteryTwo As Integer
    Public locReclamationPointsUsed As Integer
    Public locPlayTimeInSeconds As Integer
    Public locHealth As Integer
    Public locEnergy As Integer
    Public locStrength As Integer
    Public locIntelligence As Integer
    Public locDexterity As Integer
    Public locNumberOfDeaths As Integer
    Public locNumberOfKills As Integer
    Public locExperienceFromKills As Integer
    Public locHealthPotionsUsed As Integer
    Public locManaPotionsUsed As Integer
    Public locHitsReceived As Integer
    Public locHitsInflicted As Integer
    Public locCriticalHitsReceived As Integer
    Public locCriticalHitsInflicted As Integer
    Public locGreatestDamageDealt As Integer
    Public locGreatestMonsterKilledNormal As Integer
    Public locGreatestMonsterKilledEpic As Integer
    Public locGreatestMonsterKilledLegendary As Integer
    Public locWaypointsNormal As Integer
    Public locWaypointsEpic As Integer
    Public locWaypointsLegendary As Integer
    Public locMarkersNormal As Integer
    Public locMarkersEpic As Integer
    Public locMarkersLegendary As Integer
    Public locRebirthsNormal As Integer
    Public locRebirthsEpic As Integer
    Public locRebirthsLegendary As Integer
    Public locStartingPointNormal As Integer
    Public locStartingPointEpic As Integer
    Public locStartingPointLegendary As Integer
    ''' <summary>
    ''' GetSkillLocation adds this to each stored skill address; while it is 0 that method returns
    ''' the stored address unchanged.
    ''' </summary>
    Public locInventoryStart As Integer
    Public locUniqueID As Integer
    Public locStreamData As Integer
    ''' <summary>
    ''' Appends an entry. An empty slot 0 marks an empty buffer, so the first entry goes into slot 0
    ''' without growing the array; an empty strUndo added to an empty buffer leaves it empty.
    ''' </summary>
    Public Sub AddUndo(strUndo As String)
        ' ReDim to the old Length raises the upper bound by one: a buffer holding {a} becomes two
        ' slots and the new entry goes to index 1. A slot holding Nothing compares equal to an
        ' empty string in VB, so a freshly ReDimmed slot counts as empty.
        If strUndoBuffer(0) <> "" Then ReDim Preserve strUndoBuffer(strUndoBuffer.Length)
        If strUndoBuffer(0) = "" Then strUndoBuffer(0) = strUndo Else strUndoBuffer(strUndoBuffer.Length - 1) = strUndo
    End Sub
    ''' <summary>
    ''' Shrinks the buffer to one slot holding Nothing, which AddUndo treats as an empty buffer.
    ''' </summary>
    Public Sub ClearUndos()
        ReDim strUndoBuffer(0)
    End Sub
    ''' <summary>
    ''' Resets the character data, the skill and undo arrays and the related frmMain controls. It
    ''' also allocates the skill arrays, which AddSkill needs before it can call UBound. Locators
    ''' and marker counts keep their old values until the next LoadChar sets them.
    ''' </summary>
    Public Sub Clear()
        On Error GoTo ErrHandler
        File = ""
        ' -1 rather than 0 marks that no character is loaded.
        Level = -1
        ' Each skill array gets one slot, index 0, which stays unused; real skills start at index
        ' 1.
        ReDim SkillNames(0)
        ReDim SkillValues(0)
        ReDim SkillEnabled(0)
        ReDim SkillLocations(0)
        ReDim SkillLengths(0)
        ReDim strUndoBuffer(0)
        Name = ""
        Experience = 0
        ModifierPoints = 0
        SkillPoints = 0
        Gold = 0
        Gender = 0
        Difficulty = 0
        MainQuest = False
        MainQuestInt = 0
        CompassState = 0
        CharacterTexture = ""
        MasteriesAllowed = 0
        MasteryOne = ""
        MasteryTwo = ""
        MasteryOneTree = ""
        MasteryTwoTree = ""
        MasteryOneSkillNum = -1
        MasteryTwoSkillNum = -1
        ReclamationPointsUsed = 0
        PlayTimeInSeconds = 0
        Health = 0
        Energy = 0
        Strength = 0
        Intelligence = 0
        Dexterity = 0
        NumberOfDeaths = 0
        NumberOfKills = 0
        ExperienceFromKills = 0
        HealthPotionsUsed = 0
        ManaPotionsUsed = 0
        HitsReceived = 0
        HitsInflicted = 0
        CriticalHitsReceived = 0
        CriticalHitsInflicted = 0
        GreatestDamageDealt = 0
        GreatestMonsterKilledNormal = ""
        GreatestMonsterKilledNormalLevel = 0
        GreatestMonsterKilledNormalColor = Drawing.Color.Black
        GreatestMonsterKilledEpic = ""
        GreatestMonsterKilledEpicLevel = 0
        GreatestMonsterKilledEpicColor = Drawing.Color.Black
        GreatestMonsterKilledLegendary = ""
        GreatestMonsterKilledLegendaryLevel = 0
        GreatestMonsterKilledLegendaryColor = Drawing.Color.Black
        NumWaypointsNormal = 0
        NumWaypointsEpic = 0
        NumWaypointsLegendary = 0
        NumRebirthsNormal = 0
        NumRebirthsEpic = 0
        NumRebirthsLegendary = 0
        OrigNumWaypointsLegendary = 0
        ' Form state tied to the loaded character is reset here too, so a load that ends at
        ' PlayerNoGo leaves no stale skill list or mastery labels behind.
        frmMain.lblCharacterName.Text = ""
        frmMain.lblCharacterName.Visible = False
        frmMain.lstSkills.Items.Clear()
        frmMain.lstSkillsIndex.Items.Clear()
        frmMain.cmdResetMasteryOne.Enabled = False
        frmMain.cmdResetMasteryTwo.Enabled = False
        frmMain.cmdDeleteSkill.Enabled = False
        frmMain.lblMasteryOne.Text = "<None>"
        frmMain.lblMasteryTwo.Text = "<None>"
        frmMain.lblSkillRecord.Text = ""
        frmMain.lblSkillLevel.Text = ""
        Exit Sub
ErrHandler:
        DisplayIcon("Справка", "Defiler.NET", System.Windows.Forms.ToolTipIcon.None, 500)  'Not all properties are always available
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Clear Error)")
    End Sub
    ''' <summary>
    ''' The upper bound of SkillNames equals the number of added skills because index 0 is unused;
    ''' if the array was never allocated, the error is reported and the function returns 0.
    ''' </summary>
    Public Function Skills() As Short
        On Error GoTo ErrHandler
        Return UBound(SkillNames)
ErrHandler:
        DisplayIcon("Справка", "Defiler.NET", System.Windows.Forms.ToolTipIcon.None, 500)  'Not all properties are always available
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Skills Error)")
    End Function
    ''' <summary>
    ''' Indexes are the 1-based skill numbers from AddSkill; an index out of range is reported
    ''' through ErrorEvent and the function returns Nothing.
    ''' </summary>
    Public Function GetSkillName(ByVal intIndex As Short) As String
        On Error GoTo ErrHandler
        Return SkillNames(intIndex)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Skill Name Error)")
    End Function
    ''' <summary>
    ''' Changes only the array; nothing is written to fMemoryStream or to the file here.
    ''' </summary>
    Public Sub SetSkillValue(ByVal intIndex As Short, ByVal intValue As Short)
        On Error GoTo ErrHandler
        SkillValues(intIndex) = intValue
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Set Skill Value Error)")
    End Sub
    Public Function GetSkillValue(ByVal intIndex As Short) As Short
        On Error GoTo ErrHandler
        Return SkillValues(intIndex)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Skill Value Error)")
    End Function
    Public Sub SetSkillEnabled(ByVal intIndex As Short, ByVal intValue As Short)
        On Error GoTo ErrHandler
        SkillEnabled(intIndex) = intValue
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Set Skill Enabled Error)")
    End Sub
    Public Function GetSkillEnabled(ByVal intIndex As Short) As Short
        On Error GoTo ErrHandler
        Return SkillEnabled(intIndex)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Skill Enabled Error)")
    End Function
    ''' <summary>
    ''' Returns the address stored for the skill plus locInventoryStart, which is the record's
    ''' length-byte address as LoadChar found it while locInventoryStart is 0.
    ''' </summary>
    Public Function GetSkillLocation(ByVal intIndex As Short) As Integer
        On Error GoTo ErrHandler
        Return locInventoryStart + SkillLocations(intIndex)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Skill Location Error)")
    End Function
    Public Function GetSkillLength(ByVal intIndex As Short) As Short
        On Error GoTo ErrHandler
        Return SkillLengths(intIndex)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Skill Length Error)")
    End Function
    ''' <summary>
    ''' Grows all five parallel arrays by one and fills the new last slot, so the arrays keep equal
    ''' bounds and the new skill's index equals Skills(). The byte value and enabled flag widen to
    ''' Short. Clear must have allocated the arrays first.
    ''' </summary>
    Public Sub AddSkill(strName As String, bteValue As Byte, bteEnabled As Byte, lngLocation As Integer, intLength As Short)
        On Error GoTo ErrHandler
        ReDim Preserve SkillNames(UBound(SkillNames) + 1)
        ReDim Preserve SkillValues(UBound(SkillValues) + 1)
        ReDim Preserve SkillEnabled(UBound(SkillEnabled) + 1)
        ReDim Preserve SkillLocations(UBound(SkillLocations) + 1)
        ReDim Preserve SkillLengths(UBound(SkillLengths) + 1)
        SkillNames(UBound(SkillNames)) = strName
        SkillValues(UBound(SkillValues)) = bteValue
        SkillEnabled(UBound(SkillEnabled)) = bteEnabled
        SkillLocations(UBound(SkillLocations)) = lngLocation
        SkillLengths(UBound(SkillLengths)) = intLength
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Add Skill Error)")
    End Sub
    ''' <summary>
    ''' Computes the experience for a level from a closed formula after shifting the level down by
    ''' one. Level 1 gives 0 + 65 * 1 = 65. Level 2 gives 1.2 * 2.25 * 0.1 = 0.27 plus 65 * 2^3.25 ≈
    ''' 618.39, rounded to 619, plus 156 / 65 = 2.4, for 621.4, which rounds to 621.
    ''' </summary>
    Public Function GetExperience(ByVal intLevel As Short) As Integer
        On Error GoTo ErrHandler
        intLevel -= 1
        ' The inner Round applies to the power terms before the small linear term is added, and
        ' the outer Round turns the Double sum into the Integer result.
        Return Math.Round(Math.Round(1.2 ^ intLevel * ((1 + intLevel / 0.8) * (0.1 * intLevel)) + 65 * (intLevel + 1) ^ 3.25) + 156 * (intLevel / 65))
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Experience Error)")
    End Function
    ''' <summary>
    ''' Fills the rebirth tables and reloads cboStartingLocation. It must run after IT is known,
    ''' because that flag decides how many places the list gets; LoadChar calls it right after
    ''' setting IT.
    ''' </summary>
    Public Sub InitializeRebirths()
        On Error GoTo ErrHandler
        ' Slot 0 is blank, so list item 0 is an empty choice. Each ID is a colon-separated string
        ' of 16 decimal byte values, the same form LoadChar builds for StartingPoints, so matching
        ' is a plain text comparison.
        RebirthLocation(0) = ""
        RebirthID(0) = ""
        RebirthLocation(1) = "Деревня Гелос" : RebirthID(1) = "17:199:172:201:149:106:16:188:149:65:110:251:86:184:239:81"
        RebirthLocation(2) = "Леса Лаконии" : RebirthID(2) = "13:34:19:136:55:120:201:142:228:68:240:132:43:28:74:167"
        RebirthLocation(3) = "Холмы Лаконии" : RebirthID(3) = "245:234:78:224:177:250:11:160:32:67:218:8:187:67:238:130"
        RebirthLocation(4) = "Дорога на Спарту" : RebirthID(4) = "47:178:160:231:111:91:143:164:250:75:182:138:132:90:252:225"
        RebirthLocation(5) = "Спартанский военный лагерь" : RebirthID(5) = "51:56:183:188:192:159:92:170:110:70:0:180:102:220:116:185"
        RebirthLocation(6) = "Спартанское нагорье" : RebirthID(6) = "32:224:50:248:102:229:48:178:133:74:113:59:70:40:205:79"
        RebirthLocation(7) = "Леса Спарты" : RebirthID(7) = "14:192:86:138:156:188:251:158:181:76:21:64:242:162:214:131"
        RebirthLocation(8) = "Деревня Тегея" : RebirthID(8) = "210:113:86:32:42:186:187:168:101:65:67:36:231:255:128:174"
        RebirthLocation(9) = "Побережье Мегар" : RebirthID(9) = "179:193:151:127:107:131:190:162:184:65:241:55:117:245:176:42"
        RebirthLocation(10) = "Мегары" : RebirthID(10) = "237:185:115:59:54:117:228:186:150:70:248:133:3:130:107:65"
        RebirthLocation(11) = "Предместья Мегар" : RebirthID(11) = "166:99:176:138:182:134:189:149:155:73:210:149:180:194:13:176"
        RebirthLocation(12) = "Беотия" : RebirthID(12) = "126:227:102:66:239:90:238:164:138:72:14:214:108:7:48:107"
        RebirthLocation(13) = "Деревня Амброс" : RebirthID(13) = "198:114:141:191:184:46:3:146:251:70:234:111:177:5:107:72"
        RebirthLocation(14) = "Геликосский перевал" : RebirthID(14) = "13:183:229:58:14:139:208:186:108:65:204:176:242:125:20:119"
        RebirthLocation(15) = "Фокийские болота" : RebirthID(15) = "122:164:149:104:231:56:47:132:88:78:198:170:71:175:198:253"
        RebirthLocation(16) = "Crisaeos Falls" : RebirthID(16) = "185:7:69:122:186:86:130:142:213:72:33:245:14:183:183:190"
        RebirthLocation(17) = "City of Delphi" : RebirthID(17) = "233:31:158:201:136:210:217:176:53:69:108:221:18:26:198:76"
        RebirthLocation(18) = "Parnassus Caves" : RebirthID(18) = "48:39:37:74:212:246:24:183:133:71:133:28:218:24:192:197"
        RebirthLocation(19) = "Parnassus Hinterlands" : RebirthID(19) = "60:66:227:67:189:131:133:175:189:78:62:45:231:203:100:130"
        RebirthLocation(20) = "Parnassus Hinterlands (2)" : RebirthID(20) = "41:230:239:171:206:227:139:181:105:69:254:27:175:229:128:93"
        RebirthLocation(21) = "Lower War-Camp" : RebirthID(21) = "211:1:33:225:120:239:25:154:5:77:152:18:45:5:23:22"
        RebirthLocation(22) = "Upper War-Camp" : RebirthID(22) = "240:86:11:0:131:37:227:184:174:77:55:236:48:220:80:173"
        RebirthLocation(23) = "Pythian Caves" : RebirthID(23) = "171:111:194:140:198:97:237:165:151:77:239:118:243:113:141:221"
        RebirthLocation(24) = "Athenian Passage" : RebirthID(24) = "187:35:189:120:119:175:126:134:218:70:29:207:151:174:84:129"
        RebirthLocation(25) = "Kephisos Valley" : RebirthID(25) = "113:29:190:205:51:215:78:160:141:64:228:66:24:75:164:125"
        RebirthLocation(26) = "Athenian Battleground" : RebirthID(26) = "77:202:2:80:2:44:69:139:201:72:203:142:216:20:149:92"
        RebirthLocation(27) = "City of Athens" : RebirthID(27) = "58:209:130:249:192:209:19:189:166:76:7:168:6:173:205:227"
        RebirthLocation(28) = "Athens Catacombs ~ Level 1" : RebirthID(28) = "170:189:163:143:127:79:117:161:115:79:242:17:69:209:8:18"
        RebirthLocation(29) = "Athens Catacombs ~ Level 3" : RebirthID(29) = "157:229:249:117:87:213:169:155:135:74:21:124:185:131:108:158"
        RebirthLocation(30) = "Athens Docks" : RebirthID(30) = "47:146:85:55:205:48:111:166:213:65:110:141:68:248:175:255"
        RebirthLocation(31) = "Herakleion Highlands" : RebirthID(31) = "184:218:100:43:88:109:69:148:1:74:25:126:188:146:118:27"
        RebirthLocation(32) = "Omphalion" : RebirthID(32) = "29:51:2:109:241:22:67:132:107:72:214:18:96:5:139:17"
        RebirthLocation(33) = "Kairatos Bluff" : RebirthID(33) = "52:3:255:223:83:27:14:156:110:67:6:92:76:152:246:166"
        RebirthLocation(34) = "Kairatos Bluff (2)" : RebirthID(34) = "246:166:170:183:97:148:147:153:229:75:175:28:99:155:75:235"
        RebirthLocation(35) = "Minoan Labyrinth" : RebirthID(35) = "219:188:26:237:100:11:206:182:198:65:174:120:210:103:108:121"
        RebirthLocation(36) = "Minoan Labyrinth (2)" : RebirthID(36) = "106:229:199:9:12:118:73:145:140:65:24:18:207:113:95:215"
        RebirthLocation(37) = "Minoan Labyrinth (3)" : RebirthID(37) = "205:248:115:189:227:96:125:182:214:72:171:66:30:243:45:233"
        RebirthLocation(38) = "Minoan Labyrinth (4)" : RebirthID(38) = "77:56:95:91:71:5:48:159:27:78:180:190:123:90:130:108"
        RebirthLocation(39) = "Minoan Labyrinth (5)" : RebirthID(39) = "69:121:138:153:181:78:212:134:112:74:205:99:180:202:14:86"
        RebirthLocation(40) = "Knossos Landing" : RebirthID(40) = "27:136:51:124:63:172:33:189:233:70:214:237:189:156:130:149"
        RebirthLocation(41) = "City of Rhakotis" : RebirthID(41) = "183:42:224:146:122:213:100:166:213:78:86:71:107:100:193:94"
        RebirthLocation(42) = "Rhakotis Slums" : RebirthID(42) = "26:101:13:167:2:164:251:144:175:64:245:108:142:66:0:35"
        RebirthLocation(43) = "Library Archives" : RebirthID(43) = "136:112:140:40:178:133:250:162:161:65:118:88:93:32:43:64"
        RebirthLocation(44) = "Hathor Basin" : RebirthID(44) = "80:147:19:205:86:211:43:164:192:71:77:157:175:153:92:226"
        RebirthLocation(45) = "Nile Floodplain" : RebirthID(45) = "52:103:124:112:71:39:251:140:69:64:140:49:65:185:175:98"
        RebirthLocation(46) = "Village of Sais" : RebirthID(46) = "182:227:20:12:102:33:217:130:22:70:120:113:121:228:21:137"
        RebirthLocation(47) = "Memphis Outskirts" : RebirthID(47) = "20:105:251:212:217:177:251:165:66:67:30:210:69:71:9:11"
        RebirthLocation(48) = "City of Memphis" : RebirthID(48) = "166:58:47:58:173:175:129:145:115:74:94:42:140:123:115:242"
        RebirthLocation(49) = "Outer Giza" : RebirthID(49) = "122:52:69:53:85:171:85:129:25:67:235:53:170:54:207:147"
        RebirthLocation(50) = "Giza Plateau" : RebirthID(50) = "169:115:19:72:100:78:154:148:120:68:164:246:46:187:105:137"
        RebirthLocation(51) = "The Great Sphinx" : RebirthID(51) = "108:158:69:80:68:44:93:188:18:64:28:125:150:250:27:231"
        RebirthLocation(52) = "The Great Sphinx (2)" : RebirthID(52) = "28:233:22:39:224:110:105:183:154:70:157:131:152:0:11:48"
        RebirthLocation(53) = "Fayum Passage" : RebirthID(53) = "40:168:126:131:158:121:203:166:23:66:53:175:214:214:64:233"
        RebirthLocation(54) = "Fayum Oasis" : RebirthID(54) = "156:208:56:97:247:206:167:173:13:79:78:58:46:42:112:38"
        RebirthLocation(55) = "Canyon of Isis" : RebirthID(55) = "114:254:241:127:166:16:48:188:49:72:121:101:48:52:4:167"
        RebirthLocation(56) = "Desert Waste" : RebirthID(56) = "190:141:15:23:50:83:181:159:194:75:133:52:245:216:169:208"
        RebirthLocation(57) = "Artisans' Quarter" : RebirthID(57) = "128:13:90:242:194:107:32:153:252:69:39:248:107:201:127:136"
        RebirthLocation(58) = "Dahshur" : RebirthID(58) = "78:97:203:253:213:148:88:185:154:74:117:235:83:138:203:58"
        RebirthLocation(59) = "Thebes Outskirts" : RebirthID(59) = "57:86:44:171:46:243:181:165:123:68:65:3:252:64:254:168"
        RebirthLocation(60) = "Temple of Seti" : RebirthID(60) = "236:166:80:40:212:81:114:189:239:68:133:165:31:189:187:139"
        RebirthLocation(61) = "Highland Pass" : RebirthID(61) = "198:70:162:75:157:91:196:141:71:69:63:166:175:162:141:6"
        RebirthLocation(62) = "Place of Truth" : RebirthID(62) = "231:40:91:22:135:233:42:190:206:68:11:173:68:44:33:67"
        RebirthLocation(63) = "Valley of the Kings" : RebirthID(63) = "12:160:253:181:44:156:120:129:157:71:70:118:136:175:204:39"
        RebirthLocation(64) = "Hatshepsut Path" : RebirthID(64) = "56:25:66:203:77:46:55:171:66:68:210:102:176:156:200:89"
        RebirthLocation(65) = "Temple of Hatshepsut" : RebirthID(65) = "226:100:109:26:245:79:81:191:237:65:110:174:5:125:198:102"
        RebirthLocation(66) = "Gardens of Babylon" : RebirthID(66) = "72:127:88:30:137:178:130:174:133:71:255:1:190:200:148:246"
        RebirthLocation(67) = "Gardens of Babylon (2)" : RebirthID(67) = "139:6:63:96:18:36:20:144:37:69:140:106:254:22:241:75"
        RebirthLocation(68) = "Gardens of Babylon (3)" : RebirthID(68) = "105:112:112:82:119:188:157:131:6:68:125:210:190:53:234:158"
        RebirthLocation(69) = "Temple of Marduk ~ Level 1" : RebirthID(69) = "183:120:233:83:117:6:95:138:234:78:38:146:236:46:225:93"
        RebirthLocation(70) = "Temple of Marduk ~ Level 2" : RebirthID(70) = "43:114:169:2:220:37:213:188:218:67:143:19:248:248:245:163"
        RebirthLocation(71) = "Temple of Marduk ~ Level 3" : RebirthID(71) = "0:121:207:25:1:24:253:181:133:70:244:215:242:151:15:132"
        RebirthLocation(72) = "Babylon Outskirts" : RebirthID(72) = "151:149:112:28:103:80:80:141:198:64:66:182:123:97:124:28"
        RebirthLocation(73) = "Parthian Highlands" : RebirthID(73) = "199:230:88:104:167:190:193:141:128:75:202:199:141:180:107:89"
        RebirthLocation(74) = "The Silk Road" : RebirthID(74) = "28:217:231:128:167:133:252:142:162:77:242:128:209:240:114:239"
        RebirthLocation(75) = "Bactrian Woods" : RebirthID(75) = "135:53:13:125:61:237:190:139:36:75:9:98:11:71:85:113"
        RebirthLocation(76) = "Natu La Pass" : RebirthID(76) = "224:194:248:86:217:127:81:141:246:74:239:216:152:244:26:160"
        RebirthLocation(77) = "Natu La Ridge" : RebirthID(77) = "49:118:227:138:206:185:17:143:53:70:89:202:100:142:11:36"
        RebirthLocation(78) = "Amdo Region" : RebirthID(78) = "174:126:10:104:180:248:243:161:97:70:138:230:22:65:220:64"
        RebirthLocation(79) = "Chumbi Valley" : RebirthID(79) = "153:100:192:157:156:222:62:153:106:78:120:61:163:42:98:185"
        RebirthLocation(80) = "Tsongmo Ice Caverns" : RebirthID(80) = "117:65:50:172:49:95:25:169:176:77:138:224:242:52:13:217"
        RebirthLocation(81) = "Khantai Mountains" : RebirthID(81) = "142:85:108:212:125:60:30:151:170:78:36:175:109:199:147:211"
        RebirthLocation(82) = "Outer Mongolia" : RebirthID(82) = "202:196:4:183:253:86:107:181:247:78:30:162:213:82:28:30"
        RebirthLocation(83) = "Mongolian Plateau" : RebirthID(83) = "220:215:12:95:125:7:194:169:195:78:145:193:182:34:182:91"
        RebirthLocation(84) = "The Great Wall" : RebirthID(84) = "39:203:49:12:73:64:141:178:218:64:193:18:95:126:121:138"
        RebirthLocation(85) = "The Great Wall (2)" : RebirthID(85) = "238:150:29:158:90:242:76:189:26:76:195:237:232:72:206:34"
        RebirthLocation(86) = "Village of Zhidan" : RebirthID(86) = "101:50:16:164:126:65:96:142:8:69:7:0:20:252:247:218"
        RebirthLocation(87) = "Jingyang Woods" : RebirthID(87) = "144:241:122:168:127:35:26:190:19:70:144:234:212:232:180:96"
        RebirthLocation(88) = "Shaanxi Fields" : RebirthID(88) = "74:237:30:109:226:186:226:190:48:77:174:214:112:52:225:38"
        RebirthLocation(89) = "City of Chang'an" : RebirthID(89) = "20:119:49:216:0:225:2:186:254:79:226:244:35:124:15:239"
        RebirthLocation(90) = "Chang'an Farmland" : RebirthID(90) = "132:81:14:245:173:72:230:165:155:66:246:46:214:39:120:224"
        RebirthLocation(91) = "Village of Binxan" : RebirthID(91) = "129:170:197:249:142:45:239:188:50:66:131:205:90:248:155:197"
        RebirthLocation(92) = "Jinghe River Valley" : RebirthID(92) = "244:213:254:133:237:94:140:180:166:64:12:110:38:129:96:119"
        RebirthLocation(93) = "Qiyun Ascent" : RebirthID(93) = "91:116:49:121:244:76:39:140:139:75:98:155:34:196:219:220"
        RebirthLocation(94) = "The Jade Palace" : RebirthID(94) = "36:34:155:59:117:111:39:132:18:77:179:246:78:207:38:44"
        RebirthLocation(95) = "Jinghe Wetlands" : RebirthID(95) = "233:223:57:251:235:103:251:184:122:64:82:101:50:110:197:246"
        RebirthLocation(96) = "Chang'an Farmland (2)" : RebirthID(96) = "210:46:3:125:22:47:68:164:23:72:178:43:96:18:189:181"
        RebirthLocation(97) = "Forest of the Ancients" : RebirthID(97) = "230:82:158:123:120:126:119:146:187:75:107:133:25:138:78:101"
        RebirthLocation(98) = "Forest of the Ancients (2)" : RebirthID(98) = "205:113:68:146:174:52:127:145:178:75:204:157:118:106:98:169"
        RebirthLocation(99) = "Wusao Caverns" : RebirthID(99) = "161:129:178:8:170:179:210:164:78:77:103:44:104:94:0:8"
        RebirthLocation(100) = "The Obsidian Halls" : RebirthID(100) = "238:202:46:74:101:47:19:160:8:76:139:212:121:139:148:71"
        RebirthLocation(101) = "Lower Olympus" : RebirthID(101) = "175:92:37:117:210:25:210:170:87:65:76:73:206:61:161:121"
        RebirthLocation(102) = "Temple of Apollo" : RebirthID(102) = "74:180:213:217:240:150:211:173:2:75:231:206:63:5:187:104"
        RebirthLocation(103) = "City of Rhodes" : RebirthID(103) = "35:26:103:88:212:218:97:191:23:78:179:82:249:68:220:89"
        RebirthLocation(104) = "Ixian Woods" : RebirthID(104) = "33:22:134:5:232:150:77:146:99:67:143:134:181:94:140:133"
        RebirthLocation(105) = "Medea's Grove" : RebirthID(105) = "45:189:132:20:59:244:109:187:82:64:95:1:118:209:143:3"
        RebirthLocation(106) = "Ampelian Caves" : RebirthID(106) = "150:2:84:17:59:242:109:142:80:74:79:164:10:70:187:151"
        RebirthLocation(107) = "Soronis" : RebirthID(107) = "126:28:89:13:250:103:36:139:172:71:151:193:148:185:75:66"
        RebirthLocation(108) = "Soronis (2)" : RebirthID(108) = "156:197:20:177:6:11:23:145:232:69:147:23:193:122:65:244"
        RebirthLocation(109) = "Tsakonian Ruins" : RebirthID(109) = "159:120:139:112:246:34:62:189:4:76:222:81:69:242:5:70"
        RebirthLocation(110) = "Tsakonian Ruins (2)" : RebirthID(110) = "99:214:184:255:73:122:127:176:137:66:20:127:64:126:148:159"
        RebirthLocation(111) = "Epirus ~ Refugee Camp" : RebirthID(111) = "246:69:209:95:247:82:108:190:70:72:107:101:175:107:77:1"
        RebirthLocation(112) = "City of Paseron" : RebirthID(112) = "71:28:56:250:186:203:241:153:124:78:151:156:155:215:1:98"
        RebirthLocation(113) = "City of Paseron (2)" : RebirthID(113) = "66:69:45:52:122:209:109:169:162:72:98:28:120:65:99:208"
        RebirthLocation(114) = "Paseron Outskirts" : RebirthID(114) = "237:211:111:124:75:160:13:143:190:74:99:231:209:236:253:43"
        RebirthLocation(115) = "Hades ~ Dark Grove" : RebirthID(115) = "126:200:14:235:231:1:197:167:125:73:162:135:102:195:92:75"
        RebirthLocation(116) = "The River Styx" : RebirthID(116) = "244:245:218:98:146:110:192:151:70:71:244:38:128:148:232:7"
        RebirthLocation(117) = "The River Styx (2)" : RebirthID(117) = "4:182:59:176:80:171:210:171:98:64:139:179:174:57:24:179"
        RebirthLocation(118) = "New Road" : RebirthID(118) = "111:202:113:130:186:16:226:156:66:78:201:234:150:103:133:74"
        RebirthLocation(119) = "Stygian Marsh" : RebirthID(119) = "177:75:115:124:240:4:72:184:200:73:196:111:65:41:93:86"
        RebirthLocation(120) = "Stygian Marsh (2)" : RebirthID(120) = "78:51:9:228:168:44:121:153:254:66:183:31:139:11:177:31"
        RebirthLocation(121) = "City of Lost Souls" : RebirthID(121) = "88:166:125:239:95:22:194:179:196:68:164:239:180:111:216:32"
        RebirthLocation(122) = "Upper City of Lost Souls" : RebirthID(122) = "196:163:150:145:253:50:230:133:37:64:94:171:225:31:225:12"
        RebirthLocation(123) = "Upper City of Lost Souls (2)" : RebirthID(123) = "5:81:154:37:194:98:191:174:174:64:79:93:98:98:84:85"
        RebirthLocation(124) = "Upper City of Lost Souls (3)" : RebirthID(124) = "71:5:220:64:165:64:160:158:182:67:51:51:103:77:209:14"
        RebirthLocation(125) = "The Plains of Judgment" : RebirthID(125) = "142:11:49:252:72:175:66:138:254:77:162:190:176:214:62:68"
        RebirthLocation(126) = "The Salt Flats" : RebirthID(126) = "157:30:16:120:185:245:53:186:134:74:15:124:117:216:125:116"
        RebirthLocation(127) = "Prisoner's Camp" : RebirthID(127) = "2:34:216:216:102:30:238:191:76:69:154:232:139:207:181:223"
        RebirthLocation(128) = "Upper Daemon Camp" : RebirthID(128) = "94:201:71:44:234:46:46:132:107:65:5:217:3:165:154:183"
        RebirthLocation(129) = "Erebus" : RebirthID(129) = "231:114:253:61:122:40:50:191:58:79:138:247:139:124:155:66"
        RebirthLocation(130) = "The Far Plains" : RebirthID(130) = "190:241:142:47:36:225:234:185:105:75:125:175:98:7:77:250"
        RebirthLocation(131) = "The Dread Path" : RebirthID(131) = "239:198:174:18:181:78:60:177:181:75:216:164:77:238:80:249"
        RebirthLocation(132) = "The Dread Path (2)" : RebirthID(132) = "173:96:39:74:214:254:33:183:143:71:87:223:37:193:80:159"
        RebirthLocation(133) = "Tower of Judgment" : RebirthID(133) = "195:5:124:208:130:250:163:171:99:79:34:6:138:174:232:171"
        RebirthLocation(134) = "Fourth Domain" : RebirthID(134) = "162:103:61:100:198:64:36:135:55:76:201:188:43:240:111:68"
        RebirthLocation(135) = "Third Domain" : RebirthID(135) = "170:115:73:200:16:228:252:157:27:79:157:39:158:125:201:184"
        RebirthLocation(136) = "Second Domain" : RebirthID(136) = "14:54:205:13:241:135:76:160:27:76:250:31:193:36:209:129"
        RebirthLocation(137) = "First Domain" : RebirthID(137) = "66:242:8:195:194:11:43:166:49:74:49:209:254:75:232:136"
        RebirthLocation(138) = "Aetolian Polis" : RebirthID(138) = "94:20:43:91:240:205:195:135:85:72:241:140:137:160:47:119"
        RebirthLocation(139) = "Delian Meadows" : RebirthID(139) = "172:255:114:37:140:54:208:135:6:71:126:96:58:205:108:69"
        RebirthLocation(140) = "Elysian Acropolis" : RebirthID(140) = "10:0:2:206:220:238:191:137:106:79:151:210:168:178:194:111"
        RebirthLocation(141) = "Academy of Sophocles" : RebirthID(141) = "72:182:204:3:17:108:192:144:228:67:103:2:127:5:110:102"
        RebirthLocation(142) = "Fields of the Diadochi" : RebirthID(142) = "141:156:99:91:136:179:158:181:202:69:68:250:107:95:112:216"
        RebirthLocation(143) = "Eronian Highlands" : RebirthID(143) = "169:52:128:250:224:168:158:175:230:69:247:165:242:214:134:153"
        RebirthLocation(144) = "Argolis" : RebirthID(144) = "152:237:170:232:170:84:81:149:213:65:2:58:110:26:48:112"
        RebirthLocation(145) = "The Dark Processional" : RebirthID(145) = "96:240:246:239:69:95:170:176:117:78:179:221:87:15:77:135"
        RebirthLocation(146) = "The Aidonean Propylon" : RebirthID(146) = "0:66:35:87:180:250:59:174:238:69:187:53:195:54:17:237"
        RebirthLocation(147) = "The Winding Descent" : RebirthID(147) = "59:121:219:174:13:103:235:182:86:66:82:227:54:200:71:83"
        RebirthLocation(148) = "Prison of Souls" : RebirthID(148) = "45:44:33:167:170:151:245:180:46:72:133:239:65:151:140:226"
        ' The list item index equals the array index, so the index of a selected item can be
        ' passed straight to GetRebirthID.
        frmMain.cboStartingLocation.Items.Clear()
        For I As Integer = 0 To 101
            frmMain.cboStartingLocation.Items.Add(RebirthLocation(I))
        Next
        ' Entries 102 to 148 are added only when IT is set; without it they stay in the arrays but
        ' cannot be chosen from the list.
        If IT Then
            For I As Integer = 102 To 148
                frmMain.cboStartingLocation.Items.Add(RebirthLocation(I))
            Next
        End If
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Initialize Rebirths Error)")
    End Sub
    ''' <summary>
    ''' The index is the list or array position; an index outside 0 to 148 is reported and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetRebirthID(intID As Short) As String
        On Error GoTo ErrHandler
        Return RebirthID(intID)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Rebirth ID Error)")
    End Function
    ''' <summary>
    ''' Searches in order for the place whose ID string equals the starting point stored for the
    ''' difficulty. If none matches the result is Nothing, and a difficulty outside 0 to 2 is
    ''' reported through ErrorEvent.
    ''' </summary>
    Public Function GetStartingLocationName(intDifficulty As Short) As String
        On Error GoTo ErrHandler
        For I As Short = 0 To RebirthID.Length - 1
            If RebirthID(I) = StartingPoints(intDifficulty) Then
                GetStartingLocationName = RebirthLocation(I)
                Exit Function
            End If
        Next
        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Starting Location Name Error)")
    End Function
    ''' <summary>
    ''' Maps difficulty 0, 1 or 2 to the Normal, Epic or Legendary starting-point address, and any
    ''' other value to -1. The next two functions use the same mapping for waypoint addresses and
    ''' counts.
    ''' </summary>
    Public Function GetLocStartingPoints(ByVal intDifficulty As Short) As Integer
        GetLocStartingPoints = -1
        Select Case intDifficulty
            Case 0 : GetLocStartingPoints = locStartingPointNormal
            Case 1 : GetLocStartingPoints = locStartingPointEpic
            Case 2 : GetLocStartingPoints = locStartingPointLegendary
        End Select
    End Function
    Public Function GetLocWaypoints(ByVal intDifficulty As Short) As Integer
        GetLocWaypoints = -1
        Select Case intDifficulty
            Case 0 : GetLocWaypoints = locWaypointsNormal
            Case 1 : GetLocWaypoints = locWaypointsEpic
            Case 2 : GetLocWaypoints = locWaypointsLegendary
        End Select
    End Function
    Public Function GetNumWaypoints(ByVal intDifficulty As Short) As Short
        GetNumWaypoints = -1
        Select Case intDifficulty
            Case 0 : GetNumWaypoints = NumWaypointsNormal
            Case 1 : GetNumWaypoints = NumWaypointsEpic
            Case 2 : GetNumWaypoints = NumWaypointsLegendary
        End Select
    End Function
    ''' <summary>
    ''' Adds intValue to the count for the difficulty instead of assigning it; SetWaypoint passes +1
    ''' or -1. A difficulty out of range changes nothing.
    ''' </summary>
    Public Sub SetNumWaypoints(ByVal intDifficulty As Short, ByVal intValue As Short)
        Select Case intDifficulty
            Case 0 : NumWaypointsNormal += intValue
            Case 1 : NumWaypointsEpic += intValue
            Case 2 : NumWaypointsLegendary += intValue
        End Select
    End Sub
    Public Sub ResetNumWaypoints()
        NumWaypointsNormal = 0
        NumWaypointsEpic = 0
        NumWaypointsLegendary = 0
    End Sub
    ''' <summary>
    ''' Adjusts the count before storing the flag: a value of 0 decrements it, any other value
    ''' increments it, and the flag becomes CBool(intValue). The count changes on every call
    ''' whatever the flag held before, so it stays accurate only when each call reflects a real
    ''' change.
    ''' </summary>
    Public Sub SetWaypoint(ByVal intDifficulty As Short, ByVal intCity As Short, ByVal intValue As Short)
        On Error GoTo ErrHandler
        If intValue = 0 Then
            SetNumWaypoints(intDifficulty, -1)
        Else
            SetNumWaypoints(intDifficulty, 1)
        End If
        Waypoints(intDifficulty, intCity) = CBool(intValue)
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Set Waypoint Error)")
    End Sub
    ''' <summary>
    ''' Difficulty 0 to 2 and city 0 to 29; indexes out of range are reported and the function
    ''' returns False.
    ''' </summary>
    Public Function GetWaypoint(ByVal intDifficulty As Short, ByVal intCity As Short) As Boolean
        On Error GoTo ErrHandler
        Return Waypoints(intDifficulty, intCity)
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Character Get Waypoint Error)")
    End Function
    ''' <summary>
    ''' Sets each city flag for one difficulty by searching the waypoint text that LoadChar read for
    ''' the city name held in the Tag of the matching colCity control (colCity is 1-based, so city J
    ''' uses item J + 1). It also enables or disables city controls 23 to 30 according to IT.
    ''' </summary>
    Public Sub LoadWaypoints(ByVal intDifficulty As Short, ByVal strWaypoints As String)
        On Error GoTo ErrHandler
        Dim intMax As Short
        Dim strCity As String
        ' With IT, cities 0 to 29 are checked; without it only 0 to 21, and the loop below never
        ' reaches 22 to 29, which is why their flags are cleared for all three difficulties here.
        If IT Then
            intMax = 29
            For I As Short = 22 To 29
                frmMain.colCity(I + 1).Enabled = True
                frmMain.colCity(I + 1).Checked = False
            Next
            frmMain.chkCheckAllHades.Visible = True
            frmMain.lblHades.Enabled = True
        Else
            intMax = 21
            For I As Short = 22 To 29
                frmMain.colCity(I + 1).Enabled = False
                frmMain.colCity(I + 1).Checked = False
                Waypoints(0, I) = False
                Waypoints(1, I) = False
                Waypoints(2, I) = False
            Next
            frmMain.chkCheckAllHades.Visible = False
            frmMain.lblHades.Enabled = False
        End If
        For J As Short = 0 To intMax
            strCity = ""
            ' A Tag with colons holds character codes. Each code becomes a character through Chr
            ' and code 0 becomes a space, the same substitution LoadChar makes for zero bytes, so
            ' the two strings line up. A Tag of 65:0:66 gives "A B".
            If InStr(frmMain.colCity(J + 1).Tag, ":") Then
                Dim arr As Object = Split(frmMain.colCity(J + 1).Tag, ":")
                For Each T As Object In arr
                    If T = 0 Then strCity &= " " Else strCity &= Chr(T)
                Next
            Else
                ' A Tag without colons yields a fixed search text, so that city is set only if the
                ' waypoint text happens to contain it.
                strCity = "BLA"
            End If
            ' InStr returns the 1-based position of a match and any nonzero position counts as
            ' true; an empty waypoint string therefore clears every city for that difficulty.
            If InStr(strWaypoints, strCity) Then
                Waypoints(intDifficulty, J) = True
            Else
                Waypoints(intDifficulty, J) = False
            End If
        Next
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Load Waypoints Error)")
    End Sub
    ''' <summary>
    ''' Builds a sibling path by replacing player.chr in File, matching case exactly; if File lacks
    ''' that text, the path passes unchanged to CleanStr. The two caravan helpers below work the
    ''' same way.
    ''' </summary>
    Public Function GetTempFile() As String
        Return CleanStr(Replace(File, "player.chr", "player.tmp"))
    End Function
    Public Function GetCaravanFile1() As String
        Return CleanStr(Replace(File, "player.chr", "winsys.dxb"))
    End Function
    Public Function GetCaravanFile2() As String
        Return CleanStr(Replace(File, "player.chr", "winsys.dxg"))
    End Function
    ''' <summary>
    ''' Makes the backups that go with a change: a one-time ORIG copy of the player file, a fresh
    ''' copy under the given tag, removal of the temp file, one-time -ORIG copies of the map and
    ''' Backup folders, then the current Backup folder moved aside under a fixed name. The old
    ''' moved-aside folder is deleted first because MoveDirectory throws when its destination
    ''' already exists.
    ''' </summary>
    Public Sub BackupCharacter(ByVal strTag As String)
        On Error GoTo ErrHandler
        Dim strReDefilerBak As String = "Backup-Renamed by Defiler"
        Dim strOrigBackup As String = "ORIG"
        'Save the original as .ORIG if it doesn't exist
        If Not Exists(Left(File, Len(File) - 3) & strOrigBackup) Then
            ' Left(File, Len(File) - 3) drops the last three characters, so C:\Save\player.chr
            ' becomes C:\Save\player.ORIG. The existence check keeps the first copy ever made and
            ' never overwrites it.
            FileCopy(File, Left(File, Len(File) - 3) & strOrigBackup)
        End If
        'Copy the player.chr to the calling name (#1, #2, #3)
        If Exists(Left(File, Len(File) - 3) & strTag) Then FileIO.FileSystem.DeleteFile(Left(File, Len(File) - 3) & strTag)
        ' The tagged copy is deleted and made again on each call, so it always holds the file as
        ' it was just before this change.
        FileCopy(File, Left(File, Len(File) - 3) & strTag)
        'Remove player.tmp
        If Exists(GetTempFile()) Then Kill(GetTempFile())
        'Do original map directory
        If Not Exists(Left(File, Len(File) - Len("player.chr")) & "\Levels_World_World01.map-" & strOrigBackup) And Exists(Left(File, Len(File) - Len("player.chr")) & "\Levels_World_World01.map") Then
            ' The folder base is File minus the length of player.chr, so these folder paths assume
            ' File ends in exactly that name.
            FileIO.FileSystem.CopyDirectory(Left(File, Len(File) - Len("player.chr")) & "\Levels_World_World01.map", Left(File, Len(File) - Len("player.chr")) & "\Levels_World_World01.map-" & strOrigBackup)
        End If
        'Backup original Backup folder
        If Not Exists(Left(File, Len(File) - Len("player.chr")) & "\Backup-" & strOrigBackup) And Exists(Left(File, Len(File) - Len("player.chr")) & "\Backup") Then
            FileIO.FileSystem.CopyDirectory(Left(File, Len(File) - Len("player.chr")) & "\Backup", Left(File, Len(File) - Len("player.chr")) & "\Backup-" & strOrigBackup)
        End If
        'Delete this feature's backup folder if it already exists instead of renaming it (for there can only be one original)
        If Exists(Left(File, Len(File) - Len("player.chr")) & "\" & strReDefilerBak) And Exists(Left(File, Len(File) - Len("player.chr")) & "\Backup") Then FileIO.FileSystem.DeleteDirectory(Left(File, Len(File) - Len("player.chr")) & "\" & strReDefilerBak, FileIO.DeleteDirectoryOption.DeleteAllContents)
        'Rename current backup folder to give room for the original
        If Exists(Left(File, Len(File) - Len("player.chr")) & "\Backup") Then FileIO.FileSystem.MoveDirectory(Left(File, Len(File) - Len("player.chr")) & "\Backup", Left(File, Len(File) - Len("player.chr")) & "\" & strReDefilerBak)
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Feature-Specific Backup Error)")
    End Sub
    ''' <summary>
    ''' Rewrites the path stored inside winsys.dxb and winsys.dxg when it differs from strPath, then
    ''' recomputes each file's checksum. Returns 3 when both files are missing, 0 when nothing
    ''' changed, 1 when either path was rewritten, 2 when only a checksum changed, and -1 after an
    ''' error. strNewPath defaults to strPath, and blnSpecialSlashes adds backslashes around
    ''' SaveData\Sys in both the compared and the written path.
    ''' </summary>
    Public Function FixCaravanFiles(Optional strPath As String = "", Optional blnSpecialSlashes As Boolean = False, Optional strNewPath As String = "", Optional blnCreateBackup As Boolean = True) As Short
        On Error GoTo ErrHandler
        Dim bteByte As Byte
        Dim strPlayerPath As String
        Dim bteLength As Byte
        Dim intChanged As Short
        If strPath = "" Then strPath = Replace(File, "\player.chr", "")
        If strNewPath = "" Then strNewPath = strPath
        ' FreeFile gives an unused file number, the temp file takes the next number, and the error
        ' handler closes both.
        Dim intWinsysOut As Short = FreeFile()
        Dim intWinsysTmp As Short = intWinsysOut + 1
        Dim intMaxCaravan As Short = 1
        If Not Exists(strPath & "\winsys.dxb") And Not Exists(strPath & "\winsys.dxg") Then
            Return 3
        End If
        For I As Short = 0 To intMaxCaravan
            Dim strCaravanFile As String
            If I = 0 Then strCaravanFile = "\winsys.dxb" Else strCaravanFile = "\winsys.dxg"
            strPlayerPath = ""
            If Exists(strPath & strCaravanFile) Then
                'Read the path string length from file and record the string
                FileOpen(intWinsysOut, strPath & strCaravanFile, OpenMode.Binary)
                ' The path length is a byte at position 53 and the path text starts at 57, one
                ' byte per character, so a length of 28 covers positions 57 to 84. The checksum
                ' compared below is the 4-byte Integer at position 1.
                FileGet(intWinsysOut, bteLength, 53)
                For J As Integer = 57 To 56 + bteLength
                    FileGet(intWinsysOut, bteByte, J)
                    strPlayerPath = strPlayerPath & Chr(bteByte)
                Next
                FileClose(intWinsysOut)
                strPlayerPath = Replace(strPlayerPath, "/", "\")
                ' The comparison ignores case and runs after forward slashes are turned into
                ' backslashes, so a stored path that differs only in case or slash style is left
                ' alone.
                If LCase(strPlayerPath) <> LCase(IIf(blnSpecialSlashes, Replace(strPath & strCaravanFile, "SaveData\Sys", "\SaveData\Sys\"), strPath & strCaravanFile)) Then 'If the paths are case-insensitively different (this also makes the path use backslashes for folder separations :- )
                    If blnCreateBackup Then
                        If Exists(strPath & strCaravanFile & "fixbak") Then Kill(strPath & strCaravanFile & "fixbak")
                        FileCopy(strPath & strCaravanFile, strPath & strCaravanFile & "fixbak")
                    End If
                    ' The rewrite goes through a separate tmp file: header bytes 1 to 56 are
                    ' copied, the new path is written, then the bytes after the old path are
                    ' appended, so the original is replaced only once the new copy is complete.
                    If Exists(strPath & strCaravanFile & "tmp") Then Kill(strPath & strCaravanFile & "tmp") 'Removing any leftover residue
                    FileOpen(intWinsysOut, strPath & strCaravanFile, OpenMode.Binary)
                    FileOpen(intWinsysTmp, strPath & strCaravanFile & "tmp", OpenMode.Binary)
                    'Copy header without path and path length
                    For J As Integer = 1 To 56
                        FileGet(intWinsysOut, bteByte, J)
                        FilePut(intWinsysTmp, bteByte)
                    Next
                    'Put new path
                    If Not blnSpecialSlashes Then FilePut(intWinsysTmp, strNewPath & strCaravanFile) Else FilePut(intWinsysTmp, Replace(strNewPath & strCaravanFile, "SaveData\Sys", "\SaveData\Sys\"))
                    'Get remaining data (if any)
                    FileGet(intWinsysOut, bteLength, 53)
                    ' Copying of the tail starts right after the old path and runs to LOF, the
                    ' file length: with an old length of 30 and a 400-byte file it copies
                    ' positions 87 to 400.
                    For J As Integer = 57 + bteLength To LOF(intWinsysOut)
                        FileGet(intWinsysOut, bteByte, J)
                        FilePut(intWinsysTmp, bteByte)
                    Next
                    'Put path length (with 2 extra spaces if special slashes requested)
                    If Not blnSpecialSlashes Then FilePut(intWinsysTmp, CByte(Len(strNewPath & strCaravanFile)), 53) Else FilePut(intWinsysTmp, CByte(Len(strNewPath & strCaravanFile) + 2), 53)
                    'Close and finalize the fixed file
                    FileClose(intWinsysTmp)
                    ' The length byte written at 53 counts the new path: C:\G\SaveData\Sys plus
                    ' \winsys.dxb is 28 characters, and the special form adds two backslashes,
                    ' making the byte 30. A path longer than 255 characters fails in CByte and
                    ' goes to the error handler.
                    FileClose(intWinsysOut)
                    ' The original is deleted, replaced by a copy of the tmp file, and the tmp
                    ' file removed; when blnCreateBackup is set, the fixbak copy holds the old
                    ' contents.
                    Kill(strPath & strCaravanFile)
                    FileCopy(strPath & strCaravanFile & "tmp", strPath & strCaravanFile)
                    Kill(strPath & strCaravanFile & "tmp")
                    intChanged = 1
                End If
                'Finally, fix the Caravan checksum
                Dim iCheck As Integer = CreateCaravanCheck(strPath & strCaravanFile)
                ' The checksum is computed with the file closed and after any rewrite, then
                ' compared with the Integer at position 1 and written only when they differ.
                Dim iOld As Integer
                FileOpen(intWinsysOut, strPath & strCaravanFile, OpenMode.Binary)
                FileGet(intWinsysOut, iOld, 1) 'Get the old check #
                If iOld <> iCheck Then
                    FilePut(intWinsysOut, iCheck, 1) 'Put the new one
                    If intChanged = 0 Then intChanged = 2
                End If
                FileClose(intWinsysOut)
            End If
            ' Lets the form handle pending messages between the two files.
            System.Windows.Forms.Application.DoEvents()
        Next
        Return intChanged
ErrHandler:
        ' On error the result is -1 and both file numbers are closed, whichever of them were open.
        FixCaravanFiles = -1
        FileClose(intWinsysOut, intWinsysTmp)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(FixCaravanFiles() Error)")
    End Function
    ''' <summary>
    ''' Sets the width and height fields of each winsys file and then rewrites its checksum. When
    ''' both sizes are 0, the current width picks the target: 6 or 9 gives 9 x 15, anything else 10
    ''' x 15. Returns 3 when both files are missing, 2 on completion and -1 on error.
    ''' </summary>
    Public Function ExpandCaravan(Optional strPath As String = "", Optional intWidth As Short = 0, Optional intHeight As Short = 0) As Short
        On Error GoTo ErrHandler
        If strPath = "" Then strPath = Replace(File, "\player.chr", "")
        If Not Exists(strPath & "\winsys.dxb") And Not Exists(strPath & "\winsys.dxg") Then
            Return 3
        End If
        Dim strCaravanFile As String
        Dim bteLength As Byte
        Dim intWinsysOut As Integer = FreeFile()
        For I As Integer = 0 To 1
            If I = 0 Then strCaravanFile = "\winsys.dxb" Else strCaravanFile = "\winsys.dxg"
            ' A missing file of the two is left missing.
            If Not Exists(strPath & strCaravanFile) Then Continue For
            FileOpen(intWinsysOut, strPath & strCaravanFile, OpenMode.Binary)
            'Get the current image width and height (using the difference between each map type as a guide) and increment accordingly
            If intHeight = 0 And intWidth = 0 Then
                ' Width and height are 2-byte Short values at the path length plus 70 and plus 88;
                ' with a path length of 28 they sit at positions 98 and 116.
                FileGet(intWinsysOut, bteLength, 53)
                FileGet(intWinsysOut, intWidth, bteLength + 70)
                ' Once the first file sets intWidth and intHeight they are no longer 0, so the
                ' second file gets the same size without its own width being read.
                If intWidth = 6 Or intWidth = 9 Then 'Expand to 9 x 15
                    intWidth = 9
                    intHeight = 15
                Else 'Expand to 10 x 15
                    intWidth = 10
                    intHeight = 15
                End If
            End If
            'Put width and height values
            FileGet(intWinsysOut, bteLength, 53)
            FilePut(intWinsysOut, intWidth, bteLength + 70)
            FilePut(intWinsysOut, intHeight, bteLength + 88)
            'Fix the checksum on the file (CreateCaravanCheck opens it, so it is closed first)
            FileClose(intWinsysOut)
            Dim intCheck As Integer = CreateCaravanCheck(strPath & strCaravanFile)
            FileOpen(intWinsysOut, strPath & strCaravanFile, OpenMode.Binary)
            FilePut(intWinsysOut, intCheck, 1)
            FileClose(intWinsysOut)
        Next
        ' 2 is returned even when only one of the two files existed.
        Return 2
ErrHandler:
        ExpandCaravan = -1
        FileClose(intWinsysOut)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Expand Caravan Error)")
    End Function
    ''' <summary>
    ''' Reads the character from File and fills fields, locators and the form in file order. Each
    ''' block's address depends on counts and lengths read before it, so the steps cannot be
    ''' reordered. blnReload reuses the bytes already in fMemoryStream instead of reading the disk
    ''' again. Failed integrity checks and errors end at PlayerNoGo, which clears the character and
    ''' closes the stream.
    ''' </summary>
    Public Sub LoadChar(Optional ByVal blnReload As Boolean = False)
        On Error GoTo ErrHandler
        ' An empty or missing File leaves the current state untouched.
        If File = "" Or Not Exists(File) Then
            'Do nothing
            Exit Sub
        End If
        'Otherwise, read the file's data into the memory stream
        If Not blnReload Then
            ' The old stream is closed before OpenFile assigns a new one through its ByRef
            ' parameter. With blnReload set, the bytes parsed are those in the stream, including
            ' edits SetValue wrote there.
            fMemoryStream.Close() 'Close the current stream
            OpenFile(File, fMemoryStream) 'Read binary file data from the disk and re-open into to the memory stream
        End If
        ' An empty stream stops loading without calling Clear.
        If fMemoryStream.Length = 0 Then MsgBox("Failed to load character into memory or character file is empty!") : Exit Sub
        FileSize = fMemoryStream.Length
        'Check for file integrity
        If GetInteger(5) <> 1684104552 Then
            ' The 32-bit value at position 5 must equal a fixed constant; any other value is taken
            ' as a zeroed file and loading stops.
            MsgBox("The character file you have selected appears to be zeroed out and may not be recoverable!", MsgBoxStyle.Critical, "Possible Zeroed Character")
            GoTo PlayerNoGo
        End If
        ' A byte value of 32 at position 2 is taken as a damaged file and loading stops.
        If GetByte(2) = 32 Then
            MsgBox("The character file you have selected appears to have been corrupted by the game because of 0-byte replacement but may be recoverable!  You may have to email this character's player.chr file to webmaster@savefix.example for recovery by QuillWarden.", MsgBoxStyle.Critical, "0-Byte Replacement Character")
            GoTo PlayerNoGo
        End If
        ' A second fixed constant is expected 34 bytes before the end of the file; here the user
        ' may choose to go on anyway.
        If GetInteger(FileSize - 34) <> 1668506980 Then
            If MsgBox("The character file you have selected appears to be corrupted at the end of the file and may not be recoverable!  This is usually due to a game crash during character saves (like at a loading screen)...in which case the game does not finish saving the file.  These files can sometimes be recovered by someone who knows how to piece together the end file structure (QuillWarden for example, this program's author).  It is recommended you not continue, continue?", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo, "Corrupt Character") = vbNo Then
                GoTo PlayerNoGo
            End If
        End If
        Dim bteGender As Byte
        Dim bteLength As Byte
        Dim bteByte As Byte
        Dim bteByte2 As Byte
        'Show the header version and the character's gender
        bteGender = GetByte(18)
        ' Byte 18 is shown as the header version, and values other than 1 or 2 only warn. Its
        ' label text later decides IT: any text other than 1 sets IT.
        If bteGender <> 1 And bteGender <> 2 Then MsgBox("Header version is not 1 or 2, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Header Version")
        frmMain.lblHeaderVersion.Text = CStr(bteGender)
        ' Byte 46 must be 7 or 9; it is also the length of the class name read below, and any
        ' other value stops loading.
        bteGender = GetByte(46)
        frmMain.optFemale.Tag = CStr(bteGender)
        If bteGender <> 7 And bteGender <> 9 Then MsgBox("Unknown gender class value, file may be corrupted, cancelling operation!", MsgBoxStyle.Exclamation, "Gender Error!") : GoTo PlayerNoGo
        Gender = bteGender
        If bteGender = 9 Then frmMain.optFemale.Checked = True Else frmMain.optMale.Checked = True
        'Set the locators
        locGender = 46
        ' With Gender 9, locUniqueID is 71 and locStreamData is 105.
        locUniqueID = 62 + Gender
        locStreamData = 96 + Gender
        ' Without IT the player version byte is at 133 plus Gender, 142 for Gender 9. With IT a
        ' class tag length byte is at 134 plus Gender, and the version byte lies 40 bytes past the
        ' end of that tag text.
        If frmMain.lblHeaderVersion.Text = "1" Then
            IT = False
            bteGender = GetByte(133 + bteGender)
            locClassTag = 0 : ClassTag = 0
        Else
            IT = True
            locClassTag = 134 + bteGender
            bteGender = GetByte(locClassTag)
            ClassTag = bteGender
            bteGender = GetByte(locClassTag + ClassTag + 40)
        End If
        If bteGender <> 5 Then MsgBox("Player version is not 5, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Player Version")
        frmMain.lblPlayerVersion.Text = CStr(bteGender)
        ' Called only after IT is set, because the list of places depends on it.
        InitializeRebirths()
        'Set class name and initial class tag locations
        Dim strClassName As String = ""
        ' Reads Gender bytes starting 4 past locGender, so Gender 9 reads positions 50 to 58.
        For I As Integer = locGender + 4 To locGender + 3 + Gender
            bteGender = GetByte(I)
            strClassName &= Chr(bteGender)
        Next
        ' If the user accepts, the name is written to the file on disk, tmrFixMe.Tag receives the
        ' file path and loading stops, with fMemoryStream still holding the old bytes; declining
        ' goes on with the name as read.
        If LCase(strClassName) <> "sorceress" And LCase(strClassName) <> "warrior" Then
            If MsgBox("Character's class does not match valid game values, would you like the Defiler to repair this for you and reload the character?  If you select no, the Defiler will continue loading the character as-is.", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Invalid Class Value") = vbYes Then
                'Repair and reload class name
                Dim intCharFileOut As Integer = FreeFile()
                ' The class text whose length equals Gender is written at locGender + 4.
                FileOpen(intCharFileOut, File, OpenMode.Binary)
                If Gender = 7 Then
                    FilePut(intCharFileOut, "Warrior", locGender + 4)
                ElseIf Gender = 9 Then
                    FilePut(intCharFileOut, "Sorceress", locGender + 4)
                Else
                    MsgBox("Character has an unknown class length, unable to continue!", MsgBoxStyle.Critical, "Error!")
                End If
                MsgBox("The character has been successfully repaired and will be reloaded now.", MsgBoxStyle.Information, "Success!")
                FileClose(intCharFileOut)
                frmMain.tmrFixMe.Tag = File
                Exit Sub
            End If
        End If
        frmMain.DiffWPs.Enabled = False
        frmMain.Rebirth.Enabled = False
        'Long name for IT, short name for OG
        If IT Then locCharName = locClassTag + ClassTag + 82 Else locCharName = locStreamData + 79
        ' With IT the name follows the class tag at locClassTag + ClassTag + 82, without it at
        ' locStreamData + 79; the character count of the name is the byte 3 before it.
        bteGender = GetByte(locCharName - 3)
        Name = ""
        ' Two bytes per character, with zero bytes dropped, so a name stored as A,0,B,0 reads as
        ' AB; the upper bound is inclusive.
        For I As Double = locCharName To locCharName + bteGender * 2
            bteLength = GetByte(I)
            If bteLength <> 0 Then Name &= Chr(bteLength)
        Next
        frmMain.lblName.Text = Name
        ' The player level locator lies 63 bytes before the name, and the main quest flag 18 bytes
        ' after the name's last character pair.
        locPlayerLevel = locCharName - 63
        locMainQuest = locCharName + bteGender * 2 + 18
        bteGender = GetByte(locMainQuest)
        MainQuest = CBool(bteGender)
        MainQuestInt = bteGender
        If bteGender = 1 Then frmMain.mnuCharacterCopyToMainQuest.Enabled = False Else frmMain.mnuCharacterCopyToMainQuest.Enabled = True
        ' The teleport data version byte is 943 past the main quest flag with IT and 838 past it
        ' without; only 1 avoids the warning.
        If IT Then bteGender = GetByte(locMainQuest + 943) Else bteGender = GetByte(locMainQuest + 838)
        If bteGender <> 1 Then MsgBox("Teleport data version is not 1, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Teleport Data Version")
        frmMain.lblTeleportDataVersion.Text = CStr(bteGender)
        frmMain.DiffWPs.Enabled = True
        ' Each difficulty's waypoint block starts with a count byte, and the next block starts 24
        ' bytes plus 31 per waypoint later: Normal at 2000 with 3 waypoints puts Epic at 2000 + 24
        ' + 93 = 2117.
        If IT Then locWaypointsNormal = locMainQuest + 967 Else locWaypointsNormal = locMainQuest + 862
        bteGender = GetByte(locWaypointsNormal)
        NumWaypointsNormal = bteGender
        frmMain.optWPsNormal.Text = "Норма (" & CStr(bteGender) & ")"
        locWaypointsEpic = locWaypointsNormal + 24 + (NumWaypointsNormal * 31)
        bteGender = GetByte(locWaypointsEpic)
        NumWaypointsEpic = bteGender
        frmMain.optWPsEpic.Text = "Эпос (" & CStr(bteGender) & ")"
        locWaypointsLegendary = locWaypointsEpic + 24 + (NumWaypointsEpic * 31)
        bteGender = GetByte(locWaypointsLegendary)
        NumWaypointsLegendary = bteGender
        ' Copy of the loaded Legendary count, kept apart from NumWaypointsLegendary, which
        ' SetWaypoint changes.
        OrigNumWaypointsLegendary = bteGender
        frmMain.optWPsLegendary.Text = "Легенда (" & CStr(bteGender) & ")"
        'Temp name for each difficulty's waypoints as string with blank spaces to represent 0
        Dim strWaypoints As String
        Dim bteHigh As Integer
        ' For each difficulty, the raw bytes from 8 past the count to 4 past the last 31-byte
        ' record become one string with zero bytes as spaces, and LoadWaypoints searches it for
        ' city names. A count of 0 gives an empty string, which clears every city.
        For intDifficulty As Short = 0 To 2
            strWaypoints = ""
            If GetNumWaypoints(intDifficulty) > 0 Then
                bteHigh = GetLocWaypoints(intDifficulty) + GetNumWaypoints(intDifficulty) * 31 + 4
                For lngAddress As Integer = GetLocWaypoints(intDifficulty) + 8 To bteHigh
                    bteLength = GetByte(lngAddress)
                    If bteLength <> 0 Then strWaypoints &= Chr(bteLength) Else strWaypoints &= " "
                Next
            End If
            LoadWaypoints(intDifficulty, strWaypoints)
        Next
        frmMain.optWPsNormal.Checked = True
        ' The handler is called directly because setting Checked to the value it already holds
        ' raises no CheckedChanged event.
        frmMain.optWPs_CheckedChanged(frmMain.optWPsNormal, Nothing)
        'Do the markers, plus one to 32?
        bteGender = GetByte(locWaypointsLegendary + (NumWaypointsLegendary * 31) + 32)
        ' The marker data version byte sits 32 past the end of the Legendary waypoint records;
        ' only 1 avoids the warning.
        If bteGender <> 1 Then MsgBox("Marker data version is not 1, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Marker Data Version")
        'Do the rebirth point numbers
        locMarkersNormal = locWaypointsLegendary + (NumWaypointsLegendary * 31) + 54
        ' Marker blocks start 54 past the end of the Legendary waypoints; each has a count byte,
        ' and the next block starts 22 bytes plus 29 per marker later.
        bteGender = GetByte(locMarkersNormal)
        NumMarkersNormal = bteGender
        locMarkersEpic = locMarkersNormal + 22 + (bteGender * 29)
        bteGender = GetByte(locMarkersEpic)
        NumMarkersEpic = bteGender
        locMarkersLegendary = locMarkersEpic + 22 + (bteGender * 29)
        bteGender = GetByte(locMarkersLegendary)
        NumMarkersLegendary = bteGender
        ' The rebirth data version byte is 31 past the last Legendary marker record, and the
        ' rebirth blocks start 54 past that record end, each spaced 23 plus 30 per entry: Normal
        ' at 3000 with 2 entries puts Epic at 3083.
        bteGender = GetByte(locMarkersLegendary + (NumMarkersLegendary * 29) + 31)
        If bteGender <> 1 Then MsgBox("Rebirth data version is not 1, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Rebirth Data Version")
        frmMain.lblRebirthDataVersion.Text = CStr(bteGender)
        'Do the locations of each rebirth type
        frmMain.Rebirth.Enabled = True
        locRebirthsNormal = locMarkersLegendary + (NumMarkersLegendary * 29) + 54
        bteGender = GetByte(locRebirthsNormal)
        NumRebirthsNormal = bteGender
        frmMain.lblRFNormal.Text = CStr(bteGender)
        locRebirthsEpic = locRebirthsNormal + 23 + (bteGender * 30)
        bteGender = GetByte(locRebirthsEpic)
        NumRebirthsEpic = bteGender
        frmMain.lblRFEpic.Text = CStr(bteGender)
        locRebirthsLegendary = locRebirthsEpic + 23 + (bteGender * 30)
        bteGender = GetByte(locRebirthsLegendary)
        NumRebirthsLegendary = bteGender
        frmMain.lblRFLegendary.Text = CStr(bteGender)
        'Do the rebirth location IDs for each difficulty
        bteGender = GetByte(locRebirthsLegendary + (NumRebirthsLegendary * 30) + 27)
        ' The respawn data version byte is 27 past the last Legendary rebirth record.
        If bteGender <> 1 Then MsgBox("Respawn data version is not 1, this character may be incompatible with this program.", MsgBoxStyle.OkOnly, "Respawn Data Version")
        frmMain.lblRespawnDataVersion.Text = CStr(bteGender)
        ' The three starting points are 16-byte IDs, Normal 40 bytes past the respawn version and
        ' each next one 52 bytes further. Each becomes colon-joined decimal text: bytes 1, 2, 3
        ' give :1:2:3 before the leading colon is cut, leaving 1:2:3.
        locStartingPointNormal = locRebirthsLegendary + (NumRebirthsLegendary * 30) + 67
        Dim strStartingPoints As String = ""
        For I As Integer = locStartingPointNormal To locStartingPointNormal + 15
            bteGender = GetByte(I)
            strStartingPoints &= ":" & CStr(bteGender)
        Next
        ' Right with one character less drops the leading colon the loop added.
        strStartingPoints = Right(strStartingPoints, Len(strStartingPoints) - 1)
        StartingPoints(0) = strStartingPoints
        locStartingPointEpic = locStartingPointNormal + 52
        strStartingPoints = ""
        For I As Integer = locStartingPointEpic To locStartingPointEpic + 15
            bteGender = GetByte(I)
            strStartingPoints &= ":" & CStr(bteGender)
        Next
        strStartingPoints = Right(strStartingPoints, Len(strStartingPoints) - 1)
        StartingPoints(1) = strStartingPoints
        locStartingPointLegendary = locStartingPointEpic + 52
        strStartingPoints = ""
        For I As Integer = locStartingPointLegendary To locStartingPointLegendary + 15
            bteGender = GetByte(I)
            strStartingPoints &= ":" & CStr(bteGender)
        Next
        strStartingPoints = Right(strStartingPoints, Len(strStartingPoints) - 1)
        StartingPoints(2) = strStartingPoints
        ' When both options are in one group, checking Epic first makes the Normal check a real
        ' change of state, so Normal's CheckedChanged runs even if it was already selected.
        frmMain.optRFEpic.Checked = True
        frmMain.optRFNormal.Checked = True
        'Do gold, etc
        locGold = locStartingPointLegendary + 25
        ' Gold lies 25 bytes past the Legendary starting point, the compass state byte 20 past
        ' gold, and the character texture length byte 101 past that.
        Dim intValue As Integer = GetInteger(locGold)
        Gold = intValue
        frmMain.lblGold.Text = Format(intValue, "#,##0")
        locCompassState = locGold + 20
        CompassState = GetByte(locCompassState)
        locCharacterTexture = locCompassState + 101
        bteGender = GetByte(locCharacterTexture)
        CharacterTexture = ""
        ' Texture text is read from 4 past its length byte with zero bytes dropped, so
        ' Len(CharacterTexture) can be shorter than the stored length.
        For I As Double = locCharacterTexture + 4 To locCharacterTexture + 3 + bteGender
            bteLength = GetByte(I)
            If bteLength <> 0 Then CharacterTexture &= Chr(bteLength)
        Next
        '---Get and set the tunic color---'
        Dim tunicColor As String
        If InStr(1, CharacterTexture, "_") <> 0 Then
            ' Takes the text from the first underscore on, removes the underscore, then drops the
            ' last four characters: a_red.xyz gives _red.xyz, then red.xyz, then red.
            tunicColor = Mid(CharacterTexture, InStr(1, CharacterTexture, "_"))
            tunicColor = Mid(tunicColor, 2)
            tunicColor = Left(tunicColor, Len(tunicColor) - 4)
            ' Selects the matching item; when the last item is reached without a match, the colour
            ' is appended and selected. An empty list never enters the loop, so nothing is
            ' selected.
            For I As Integer = 0 To frmMain.cboTunicColor.Items.Count - 1
                If frmMain.cboTunicColor.Items(I) = tunicColor Then
                    frmMain.cboTunicColor.SelectedIndex = I
                    Exit For
                ElseIf I = frmMain.cboTunicColor.Items.Count - 1 And frmMain.cboTunicColor.Items(I) <> tunicColor Then
                    frmMain.cboTunicColor.Items.Add(tunicColor)
                    frmMain.cboTunicColor.SelectedIndex = I + 1
                    Exit For
                End If
            Next
            frmMain.cboTunicColor.Enabled = True
        Else
            frmMain.cboTunicColor.Enabled = False
        End If
        ' The address of the difficulty byte depends on the characters kept in CharacterTexture:
        ' 98 past them with IT, 12 without. A texture locator of 5000 with 20 kept characters and
        ' IT gives 5118.
        If IT Then locDifficulty = locCharacterTexture + Len(CharacterTexture) + 98 Else locDifficulty = locCharacterTexture + Len(CharacterTexture) + 12
        bteGender = GetByte(locDifficulty)
        ' A Byte is never negative, so only values above 2 take the -1 branch, which leaves the
        ' combo's selection as it was.
        If bteGender >= 0 And bteGender <= 2 Then
            Difficulty = bteGender
            frmMain.cboHighestDifficulty.SelectedIndex = bteGender
        Else
            Difficulty = -1
        End If
        'Do the skill data
        bteGender = GetByte(locDifficulty + 68)
        ' The skill count lies 68 past the difficulty byte and the first record 104 past it. Each
        ' record has a name length byte, the name 4 bytes later, the value at the name end plus 18
        ' and the enabled flag at plus 38. J = 6000 with length 40 reads the name from 6004 to
        ' 6043, the value at 6058 and the flag at 6078, then moves on to 6194.
        Dim strTempSkill As String
        Dim J As Long
        J = locDifficulty + 104
        ' A count of 0 skips the loop, and each pass lowers the count by one.
        Do Until bteGender = 0
            'Gets the length of the name of the skill in it's file
            bteLength = GetByte(J)
            strTempSkill = ""
            For J2 As Long = J + 4 To J + 3 + bteLength
                bteHigh = GetByte(J2)
                strTempSkill &= Chr(bteHigh)
            Next
            bteByte = GetByte(J + bteLength + 18)
            bteByte2 = GetByte(J + bteLength + 38)
            AddSkill(strTempSkill, bteByte, bteByte2, J, bteLength)
            ' Skill names ending in either 11-character mastery suffix fill the first free mastery
            ' slot; a third such skill is still added as a skill but not as a mastery.
            If (Right(LCase(strTempSkill), 11) = "mastery.dbr") Or (Right(LCase(strTempSkill), 11) = "mastery0dbr") Then
                Dim arrPath As Object
                arrPath = Split(strTempSkill, "\")
                If frmMain.lblMasteryOne.Text = "<None>" Then
                    ' The label is the last path segment without its 11-character suffix and the
                    ' tree is the segment before it; the skill number is the index AddSkill just
                    ' gave this skill.
                    frmMain.lblMasteryOne.Text = Left(arrPath(UBound(arrPath, 1)), Len(arrPath(UBound(arrPath, 1))) - 11)
                    MasteryOne = frmMain.lblMasteryOne.Text
                    MasteryOneTree = arrPath(UBound(arrPath, 1) - 1)
                    locMasteryOne = J
                    MasteryOneSkillNum = SkillLocations.GetUpperBound(0)
                    frmMain.cmdResetMasteryOne.Enabled = True
                    ' The 0dbr variant is shown as disabled and its reset button is hidden.
                    If Right(LCase(strTempSkill), 11) = "mastery0dbr" Then
                        frmMain.cmdResetMasteryOne.Visible = False
                        frmMain.lblMasteryOne.Text &= " <Disabled>"
                    Else
                        frmMain.cmdResetMasteryOne.Visible = True
                    End If
                ElseIf frmMain.lblMasteryTwo.Text = "<None>" Then
                    frmMain.lblMasteryTwo.Text = Left(arrPath(UBound(arrPath, 1)), Len(arrPath(UBound(arrPath, 1))) - 11)
                    MasteryTwo = frmMain.lblMasteryTwo.Text
                    MasteryTwoTree = arrPath(UBound(arrPath, 1) - 1)
                    locMasteryTwo = J
                    MasteryTwoSkillNum = SkillLocations.GetUpperBound(0)
                    frmMain.cmdResetMasteryTwo.Enabled = True
                    If Right(LCase(strTempSkill), 11) = "mastery0dbr" Then
                        frmMain.cmdResetMasteryTwo.Visible = False
                        frmMain.lblMasteryTwo.Text &= " <Disabled>"
                    Else
                        frmMain.cmdResetMasteryTwo.Visible = True
                    End If
                End If
            End If
            ' Moves on by the name length plus 154, the fixed size of the rest of each record.
            J += bteLength + 154
            bteGender -= 1
        Loop
        'Do the masteries
        locMasteriesAllowed = J - 12
        ' Masteries allowed sits 12 bytes before the address that follows the last record, 92 past
        ' the difficulty byte when there are no skills; reclamation points used lie 34 past it.
        bteGender = GetByte(locMasteriesAllowed)
        MasteriesAllowed = bteGender
        If bteGender >= 0 And bteGender <= 2 Then frmMain.cboMasteriesAvailable.SelectedIndex = bteGender
        locReclamationPointsUsed = locMasteriesAllowed + 34
        bteGender = GetByte(locReclamationPointsUsed)
        ReclamationPointsUsed = bteGender
        frmMain.lblReclamationPoints.Text = CStr(bteGender)
        ' Each stat address from here on is a fixed gap from locReclamationPointsUsed: level +537,
        ' experience +574, modifier points +596, skill points +615, strength +663, dexterity +675,
        ' intelligence +687, health +699, energy +711. Each sum repeats the earlier terms and adds
        ' one, so a change to one gap must be repeated in every later sum.
        locLevel = 537 + locReclamationPointsUsed
        intValue = GetInteger(locLevel)
        frmMain.lblLevel.Text = Format(intValue, "#,##0")
        Level = intValue
        'Do xp/stats/weapon/etc
        locExperience = 537 + 37 + locReclamationPointsUsed
        intValue = GetInteger(locExperience)
        Experience = intValue
        frmMain.lblExperience.Text = Format(Experience, "#,##0")
        locModifierPoints = 537 + 37 + 22 + locReclamationPointsUsed
        intValue = GetInteger(locModifierPoints)
        ModifierPoints = intValue
        frmMain.lblStatPoints.Text = Format(intValue, "#,##0")
        locSkillPoints = 537 + 37 + 22 + 19 + locReclamationPointsUsed
        intValue = GetInteger(locSkillPoints)
        SkillPoints = intValue
        frmMain.lblSkillPoints.Text = Format(intValue, "#,##0")
        locStrength = 537 + 37 + 22 + 19 + 48 + locReclamationPointsUsed
        Dim sngValue As Single
        Dim clrMonster As System.Drawing.Color
        sngValue = GetSingle(locStrength)
        Strength = sngValue
        frmMain.lblStrength.Text = Format(sngValue, "#,##0")
        locDexterity = 537 + 37 + 22 + 19 + 48 + 12 + locReclamationPointsUsed
        sngValue = GetSingle(locDexterity)
        Dexterity = sngValue
        frmMain.lblDexterity.Text = Format(sngValue, "#,##0")
        locIntelligence = 537 + 37 + 22 + 19 + 48 + 12 + 12 + locReclamationPointsUsed
        sngValue = GetSingle(locIntelligence)
        Intelligence = sngValue
        frmMain.lblIntelligence.Text = Format(sngValue, "#,##0")
        locHealth = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + locReclamationPointsUsed
        sngValue = GetSingle(locHealth)
        Health = sngValue
        frmMain.lblHealth.Text = Format(sngValue, "#,##0")
        locEnergy = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + locReclamationPointsUsed
        sngValue = GetSingle(locEnergy)
        Energy = sngValue
        frmMain.lblEnergy.Text = Format(sngValue, "#,##0")
        ' The chain goes on: play time +772, deaths +794, kills +815, experience from kills +842,
        ' health potions +867, mana potions +890, max level +906, hits received +929, hits
        ' inflicted +953, greatest damage +984, first monster block +1023.
        locPlayTimeInSeconds = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + locReclamationPointsUsed
        intValue = GetInteger(locPlayTimeInSeconds)
        PlayTimeInSeconds = intValue
        frmMain.lblPlayTimeInSeconds.Text = Format(intValue, "#,##0")
        locNumberOfDeaths = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + locReclamationPointsUsed
        intValue = GetInteger(locNumberOfDeaths)
        ' NumberOfDeaths is a Short, so a stored value above 32767 raises an overflow and sends
        ' loading to the error handler.
        NumberOfDeaths = intValue
        frmMain.lblNumberOfDeaths.Text = Format(intValue, "#,##0")
        locNumberOfKills = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + locReclamationPointsUsed
        intValue = GetInteger(locNumberOfKills)
        NumberOfKills = intValue
        frmMain.lblNumberOfKills.Text = Format(intValue, "#,##0")
        locExperienceFromKills = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + locReclamationPointsUsed
        intValue = GetInteger(locExperienceFromKills)
        ExperienceFromKills = intValue
        frmMain.lblExperienceFromKills.Text = Format(intValue, "#,##0")
        locHealthPotionsUsed = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + locReclamationPointsUsed
        intValue = GetInteger(locHealthPotionsUsed)
        HealthPotionsUsed = intValue
        frmMain.lblHealthPotions.Text = Format(intValue, "#,##0")
        locManaPotionsUsed = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + locReclamationPointsUsed
        intValue = GetInteger(locManaPotionsUsed)
        ManaPotionsUsed = intValue
        frmMain.lblManaPotions.Text = Format(intValue, "#,##0")
        locMaxLevel = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + 16 + locReclamationPointsUsed
        locHitsReceived = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + 16 + 23 + locReclamationPointsUsed
        intValue = GetInteger(locHitsReceived)
        HitsReceived = intValue
        frmMain.lblHitsReceived.Text = Format(intValue, "#,##0")
        locHitsInflicted = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + 16 + 23 + 24 + locReclamationPointsUsed
        intValue = GetInteger(locHitsInflicted)
        HitsInflicted = intValue
        frmMain.lblHitsInflicted.Text = Format(intValue, "#,##0")
        locGreatestDamageDealt = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + 16 + 23 + 24 + 31 + locReclamationPointsUsed
        sngValue = GetSingle(locGreatestDamageDealt)
        ' Math.Round rounds halves to even, so 1234.5 is stored as 1234.
        GreatestDamageDealt = Math.Round(sngValue)
        frmMain.lblGreatestDamage.Text = Format(GreatestDamageDealt, "#,##0")
        locGreatestMonsterKilledNormal = 537 + 37 + 22 + 19 + 48 + 12 + 12 + 12 + 12 + 61 + 22 + 21 + 27 + 25 + 23 + 16 + 23 + 24 + 31 + 39 + locReclamationPointsUsed
        ' Each monster block has a name length byte at its start, a colour code byte 8 past it,
        ' name bytes from 11 past it, a level byte 46 past the name bytes, and the next block 125
        ' plus twice the length later. A length of 10 reads 14 name bytes, takes the level at
        ' start + 60 and puts the next block at start + 145.
        bteLength = GetByte(locGreatestMonsterKilledNormal) 'Get the length of the monster name
        GreatestMonsterKilledNormalLength = bteLength
        frmMain.lblMonsterNormal.Text = ""
        ' A length of 0 leaves the label empty, but the next block still moves on by 125.
        If bteLength <> 0 Then
            bteGender = GetByte(locGreatestMonsterKilledNormal + 8) '119 = white, #121 = yellow, #114 = red monsters
            ' A colour code not listed keeps clrMonster's earlier value, from the previous block
            ' or the default empty colour.
            Select Case bteGender
                Case 119 : clrMonster = System.Drawing.Color.White
                Case 121 : clrMonster = System.Drawing.Color.Yellow
                Case 114 : clrMonster = System.Drawing.Color.Red
            End Select
            intValue = 0
            strTempSkill = ""
            ' Reads length * 2 - 6 bytes, dropping zero bytes and four other listed byte values;
            ' the loop counter then serves as the offset to the level byte.
            Do Until intValue = bteLength * 2 - 6
                bteGender = GetByte(locGreatestMonsterKilledNormal + 11 + intValue)
                If bteGender <> 125 And bteGender <> 42 And bteGender <> 123 And bteGender <> 40 And bteGender <> 0 Then strTempSkill &= Chr(bteGender)
                intValue += 1
            Loop
            bteLength = GetByte(locGreatestMonsterKilledNormal + 46 + intValue) 'This will now store the monster level
            GreatestMonsterKilledNormal = Replace(strTempSkill, vbNullChar, "")
            GreatestMonsterKilledNormalLevel = bteLength
            GreatestMonsterKilledNormalColor = clrMonster
            frmMain.lblMonsterNormal.Text = GreatestMonsterKilledNormal & " [" & CStr(GreatestMonsterKilledNormalLevel) & "]"
            frmMain.lblMonsterNormal.ForeColor = GreatestMonsterKilledNormalColor
        End If
        ' The Epic block and then the Legendary block use the same layout, each found from the
        ' previous block's start and name length.
        locGreatestMonsterKilledEpic = locGreatestMonsterKilledNormal + GreatestMonsterKilledNormalLength * 2 + 125
        bteLength = GetByte(locGreatestMonsterKilledEpic) 'Get the length of the monster name
        GreatestMonsterKilledEpicLength = bteLength
        frmMain.lblMonsterEpic.Text = ""
        If bteLength <> 0 Then
            bteGender = GetByte(locGreatestMonsterKilledEpic + 8) '119 = white, #121 = yellow, #114 = red monsters
            Select Case bteGender
                Case 119 : clrMonster = System.Drawing.Color.White
                Case 121 : clrMonster = System.Drawing.Color.Yellow
                Case 114 : clrMonster = System.Drawing.Color.Red
            End Select
            intValue = 0
            strTempSkill = ""
            Do Until intValue = bteLength * 2 - 6
                bteGender = GetByte(locGreatestMonsterKilledEpic + 11 + intValue)
                If bteGender <> 125 And bteGender <> 42 And bteGender <> 123 And bteGender <> 40 And bteGender <> 0 Then strTempSkill &= Chr(bteGender)
                intValue += 1
            Loop
            bteLength = GetByte(locGreatestMonsterKilledEpic + 46 + intValue) 'This will now store the monster level
            GreatestMonsterKilledEpic = Replace(strTempSkill, vbNullChar, "")
            GreatestMonsterKilledEpicLevel = bteLength
            GreatestMonsterKilledEpicColor = clrMonster
            frmMain.lblMonsterEpic.Text = GreatestMonsterKilledEpic & " [" & CStr(GreatestMonsterKilledEpicLevel) & "]"
            frmMain.lblMonsterEpic.ForeColor = GreatestMonsterKilledEpicColor
        End If
        locGreatestMonsterKilledLegendary = locGreatestMonsterKilledEpic + GreatestMonsterKilledEpicLength * 2 + 125
        bteLength = GetByte(locGreatestMonsterKilledLegendary) 'Get the length of the monster name
        GreatestMonsterKilledLegendaryLength = bteLength
        frmMain.lblMonsterLegendary.Text = ""
        If bteLength <> 0 Then
            bteGender = GetByte(locGreatestMonsterKilledLegendary + 8) '119 = white, #121 = yellow, #114 = red monsters
            Select Case bteGender
                Case 119 : clrMonster = System.Drawing.Color.White
                Case 121 : clrMonster = System.Drawing.Color.Yellow
                Case 114 : clrMonster = System.Drawing.Color.Red
            End Select
            intValue = 0
            strTempSkill = ""
            Do Until intValue = bteLength * 2 - 6
                bteGender = GetByte(locGreatestMonsterKilledLegendary + 11 + intValue)
                If bteGender <> 125 And bteGender <> 42 And bteGender <> 123 And bteGender <> 40 And bteGender <> 0 Then strTempSkill &= Chr(bteGender)
                intValue += 1
            Loop
            bteLength = GetByte(locGreatestMonsterKilledLegendary + 46 + intValue) 'This will now store the monster level
            GreatestMonsterKilledLegendary = Replace(strTempSkill, vbNullChar, "")
            GreatestMonsterKilledLegendaryLevel = bteLength
            GreatestMonsterKilledLegendaryColor = clrMonster
            frmMain.lblMonsterLegendary.Text = GreatestMonsterKilledLegendary & " [" & CStr(GreatestMonsterKilledLegendaryLevel) & "]"
            frmMain.lblMonsterLegendary.ForeColor = GreatestMonsterKilledLegendaryColor
        End If
        ' Critical hits inflicted lie 115 plus twice the Legendary name length past the start of
        ' the Legendary block, and critical hits received 28 further on.
        locCriticalHitsInflicted = locGreatestMonsterKilledLegendary + GreatestMonsterKilledLegendaryLength * 2 + 115
        intValue = GetInteger(locCriticalHitsInflicted)
        CriticalHitsInflicted = intValue
        frmMain.lblCriticalHitsInflicted.Text = Format(intValue, "#,##0")
        locCriticalHitsReceived = locCriticalHitsInflicted + 28
        intValue = GetInteger(locCriticalHitsReceived)
        CriticalHitsReceived = intValue
        frmMain.lblCriticalHitsReceived.Text = Format(intValue, "#,##0")
        ' Score = 3200 + experience from kills - 6500 per death - 1625 per minute played. 100,000
        ' experience, 2 deaths and 3,600 seconds give 3200 + 100000 - 13000 - 97500 = -7,300.
        frmMain.lblPlayerScore.Text = Format(Math.Round(3200 + (Val(ExperienceFromKills) - (Val(NumberOfDeaths) * 6500)) - (Val(PlayTimeInSeconds) / 60 * 5 * 325)), "#,##0")
        DisplayKDR()
        DisplayKLR()
        DisplayXLR()
        'Display death penalty percentage method 1
        'Recoverable xp percentage possibility is 0.849971
        frmMain.lblDeathPenalty.Text = "Норма: " & Format(Math.Round((Level ^ 3) * 0.1111111111111111), "#,##0")
        ' Penalties are Level cubed times 1/9, 4/9 and 7/9 for the three difficulties, and with IT
        ' each is also shown times 0.849971. Level 30 gives 3,000, 12,000 and 21,000, and 3,000 *
        ' 0.849971 rounds to 2,550.
        If IT Then frmMain.lblDeathPenalty.Text &= vbNewLine & "    Опыта восстановлено: " & Format(Math.Round((Level ^ 3) * 0.1111111111111111 * 0.849971), "#,##0")
        frmMain.lblDeathPenalty.Text &= vbNewLine & "Эпос: " & Format(Math.Round((Level ^ 3) * 0.4444444444444444), "#,##0")
        If IT Then frmMain.lblDeathPenalty.Text &= vbNewLine & "    Опыта восстановлено: " & Format(Math.Round((Level ^ 3) * 0.4444444444444444 * 0.849971), "#,##0")
        frmMain.lblDeathPenalty.Text &= vbNewLine & "Легенда: " & Format(Math.Round((Level ^ 3) * 0.7777777777777778), "#,##0")
        If IT Then frmMain.lblDeathPenalty.Text &= vbNewLine & "    Опыта восстановлено: " & Format(Math.Round((Level ^ 3) * 0.7777777777777778 * 0.849971), "#,##0")
        'Populate the list of skills
        For I As Short = 1 To Skills()
            ' Skills whose names contain Reward or Default, matched by case, are left out of the
            ' list. lstSkillsIndex gets the skill's 1-based index on the same row, so a list row
            ' still maps to the arrays when entries are skipped.
            If InStr(GetSkillName(I), "Reward") <= 0 And InStr(GetSkillName(I), "Default") <= 0 Then
                Dim arrTemp As Object = Split(GetSkillName(I), "\")
                ' Shows the last path segment without its last four characters.
                frmMain.lstSkills.Items.Add(Left(arrTemp(UBound(arrTemp)), Len(arrTemp(UBound(arrTemp))) - 4))
                frmMain.lstSkillsIndex.Items.Add(I)
            End If
        Next
        frmMain.lblTotalSkills.Text = "Всего навыков: " & frmMain.lstSkills.Items.Count
        frmMain.lblCharacterName.Visible = True
        frmMain.Enabled = True
        frmMain.tmrFixMe.Enabled = False
        frmMain.FixMe()
        frmMain.tmrFixMe.Enabled = True
        Exit Sub
ErrHandler:
        ' The error path falls through into PlayerNoGo, so errors and failed checks both end by
        ' clearing the character, enabling the form again and closing the stream.
        DisplayIcon("Loading Error!", "Defiler.NET", System.Windows.Forms.ToolTipIcon.Error, 500)
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(LoadChar() Error)")
PlayerNoGo:
        ' With fMemoryStream closed here, a later LoadChar(True) finds a closed stream and ends in
        ' its error handler; a plain LoadChar replaces the stream.
        Clear()
        frmMain.Enabled = True
        fMemoryStream.Close()
    End Sub
    ''' <summary>
    ''' Writes one value at a 1-based address. With save-as-you-change checked, it can back up first
    ''' and then writes straight into File on disk, leaving fMemoryStream unchanged; otherwise it
    ''' writes only into fMemoryStream. The runtime type sets the width: Int16 2 bytes, Int32 4,
    ''' Single 4, String its characters. In disk mode any other type, Byte included, is refused with
    ''' a message.
    ''' </summary>
    Public Sub SetValue(ByVal lngAddress As Long, ByRef Value As Object, Optional strBackupName As String = "")
        On Error GoTo ErrHandler
        ' The writer is never disposed, because disposing a BinaryWriter closes the stream under
        ' it, which the Get* readers still need.
        Dim fBinaryWriter As New BinaryWriter(fMemoryStream)
        If frmSettings.chkSaveAsYouChange.Checked Then
            'Do the backup
            If strBackupName <> "" Then BackupCharacter(strBackupName)
            'Commit the newly-changed data immediately to the character
            Dim intCharFileOut As Integer = FreeFile()
            FileOpen(intCharFileOut, File, OpenMode.Binary)
            ' The type name picks the FilePut overload, so the number of bytes written matches the
            ' field's width in the file.
            Dim strType As String = Value.GetType.ToString
            If strType = "System.Int16" Then
                FilePut(intCharFileOut, CShort(Value), lngAddress)
            ElseIf strType = "System.Int32" Then
                FilePut(intCharFileOut, CInt(Value), lngAddress)
            ElseIf strType = "System.Single" Then
                FilePut(intCharFileOut, CSng(Value), lngAddress)
            ElseIf strType = "System.String" Then
                FilePut(intCharFileOut, CStr(Value), lngAddress)
            Else
                MsgBox("Unrecognized data type, unable to continue." & vbNewLine & vbNewLine & "Data Type: " & Value.GetType.ToString, MsgBoxStyle.Exclamation, "Unknown Data Type")
                FileClose(intCharFileOut)
                Exit Sub
            End If
            FileClose(intCharFileOut)
        Else
            ' The seek subtracts 1 to turn the 1-based address into a stream position. Write is
            ' bound at run time to the overload for the value's type. A String is written as its
            ' characters alone, as on disk, without BinaryWriter's length prefix.
            fBinaryWriter.Seek(lngAddress - 1, SeekOrigin.Begin)
            If TypeOf Value Is String Then fBinaryWriter.Write(CStr(Value).ToCharArray()) Else fBinaryWriter.Write(Value)
        End If
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(SetValue() Error)")
    End Sub
    ''' <summary>
    ''' Kills per death to two decimals; zero deaths shows the kill count itself and zero kills
    ''' shows 0.00. 150 kills and 4 deaths give 37.50.
    ''' </summary>
    Public Sub DisplayKDR()
        On Error GoTo ErrHandler
        If NumberOfDeaths = 0 Then
            frmMain.lblKillToDeathRatio.Text = Format(NumberOfKills, "#,##0.00")
        ElseIf NumberOfKills = 0 Then
            frmMain.lblKillToDeathRatio.Text = "0.00"
        Else
            frmMain.lblKillToDeathRatio.Text = Format(Math.Round(Math.Abs(NumberOfKills / NumberOfDeaths), 2), "#,##0.00")
        End If
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Kill-To-Death Ratio Error)")
    End Sub
    ''' <summary>
    ''' Kills divided by Level to two decimals: 300 kills at level 20 give 15.00.
    ''' </summary>
    Public Sub DisplayKLR()
        On Error GoTo ErrHandler
        If NumberOfKills = 0 Then
            frmMain.lblKillToLevelRatio.Text = "0.00"
        Else
            frmMain.lblKillToLevelRatio.Text = Format(Math.Round(Math.Abs(NumberOfKills / Level), 2), "#,##0.00")
        End If
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Kill-To-Level Ratio Error)")
    End Sub
    ''' <summary>
    ''' Experience divided by Level to two decimals: 621 experience at level 2 gives 310.50.
    ''' </summary>
    Public Sub DisplayXLR()
        On Error GoTo ErrHandler
        If Experience = 0 Then
            frmMain.lblXPToLevelRatio.Text = "0.00"
        Else
            frmMain.lblXPToLevelRatio.Text = Format(Math.Round(Math.Abs(Experience / Level), 2), "#,##0.00")
        End If
        Exit Sub
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(XP-To-Level Ratio Error)")
    End Sub

    ''' <summary>
    ''' Reads one byte at a 1-based address from fMemoryStream unless another stream is given;
    ''' Stream is ByRef, so a caller's Nothing variable is set to fMemoryStream. An empty stream
    ''' returns 0. At or past the end ReadByte returns -1, CByte fails, a message box appears and 0
    ''' is returned.
    ''' </summary>
    Public Function GetByte(ByVal lngAddress As Integer, Optional ByRef Stream As MemoryStream = Nothing) As Byte
        On Error GoTo ErrHandler
        If Stream Is Nothing Then Stream = fMemoryStream
        If Stream.Length = 0 Then GetByte = Nothing : Exit Function
        Stream.Position = lngAddress - 1
        Return CByte(Stream.ReadByte())
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "GetByte() Error!")
    End Function
    Public Function GetShort(ByVal lngAddress As Integer, Optional ByRef Stream As MemoryStream = Nothing) As Short
        On Error GoTo ErrHandler
        If Stream Is Nothing Then Stream = fMemoryStream
        If Stream.Length = 0 Then GetShort = Nothing : Exit Function
        ' The reader is not disposed, since that would also close the stream; BinaryReader reads
        ' values little-endian.
        Dim MemoryReader As New BinaryReader(Stream)
        Stream.Position = lngAddress - 1
        Return MemoryReader.ReadInt16()
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "GetShort() Error!")
    End Function
    Public Function GetInteger(ByVal lngAddress As Integer, Optional ByRef Stream As MemoryStream = Nothing) As Integer
        On Error GoTo ErrHandler
        If Stream Is Nothing Then Stream = fMemoryStream
        If Stream.Length = 0 Then GetInteger = Nothing : Exit Function
        ' Reads four bytes little-endian as a signed Integer; as in GetShort, the reader is left
        ' open so the stream stays usable.
        Dim MemoryReader As New BinaryReader(Stream)
        Stream.Position = lngAddress - 1
        Return MemoryReader.ReadInt32()
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "GetInteger() Error!")
    End Function
    ''' <summary>
    ''' Reads a 4-byte IEEE single-precision value at the 1-based address, with the same
    ''' empty-stream and error handling as the other readers.
    ''' </summary>
    Public Function GetSingle(ByVal lngAddress As Integer, Optional ByRef Stream As MemoryStream = Nothing) As Single
        On Error GoTo ErrHandler
        If Stream Is Nothing Then Stream = fMemoryStream
        If Stream.Length = 0 Then GetSingle = Nothing : Exit Function
        Dim MemoryReader As New BinaryReader(Stream)
        Stream.Position = lngAddress - 1
        Return MemoryReader.ReadSingle()
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "GetSingle() Error!")
    End Function
    ''' <summary>
    ''' Reads intLength bytes and maps each through Chr, one character per byte; a length of 0
    ''' returns an empty string. Bytes past the end stay zero in the buffer and come out as Chr(0).
    ''' </summary>
    Public Function GetString(ByVal lngAddress As Integer, ByVal intLength As Short, Optional ByRef Stream As MemoryStream = Nothing) As String
        On Error GoTo ErrHandler
        If Stream Is Nothing Then Stream = fMemoryStream
        Dim arrBytes() As Byte
        Dim strTemp As String = ""
        If Stream.Length = 0 Then GetString = Nothing : Exit Function
        ReDim arrBytes((intLength - 1))
        Stream.Position = lngAddress - 1
        Stream.Read(arrBytes, 0, intLength)
        For I As Short = 0 To intLength - 1
            strTemp &= Chr(arrBytes(I))
        Next
        Return strTemp
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "GetString() Error!")
    End Function
    ''' <summary>
    ''' Bytes divided by 1000 and rounded to two decimals, so 123456 shows as 123.46kb; the decimal
    ''' separator follows the current culture.
    ''' </summary>
    Public Function FormatFileSize() As String
        On Error GoTo ErrHandler
        Return Math.Round(FileSize / 1000, 2) & "kb"
ErrHandler:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "FindFileSize() Error!")
    End Function
    ''' <summary>
    ''' Copies the file in 256-byte chunks into a new stream, which is assigned back through ByRef.
    ''' The file is opened for reading only; a missing or locked file fails here silently, and the
    ''' caller sees only an empty stream.
    ''' </summary>
    Public Sub OpenFile(ByVal strFile As String, ByRef objMemoryStream As MemoryStream)
        Dim fFileStream As FileStream = Nothing
        Try
            fFileStream = New FileStream(strFile, FileMode.Open, FileAccess.Read)
            objMemoryStream = New MemoryStream()
            Dim Buffer(256) As Byte
            Dim BytesRead As Integer
            BytesRead = fFileStream.Read(Buffer, 0, 256)
            While BytesRead > 0
                objMemoryStream.Write(Buffer, 0, BytesRead)
                BytesRead = fFileStream.Read(Buffer, 0, 256)
            End While
        Catch ex As Exception
            'Do nothing for now, file was likely not found
        Finally
            If Not fFileStream Is Nothing Then fFileStream.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the whole memory stream to Path, replacing any existing file, and returns True on
    ''' success or False on any exception. The stream is rewound first and closed afterwards unless
    ''' LeaveMemoryStreamOpen is set.
    ''' </summary>
    Public Function SaveToDisk(ByVal Path As String, ByVal MemoryStream As MemoryStream, Optional ByVal LeaveMemoryStreamOpen As Boolean = False) As Boolean
        Dim blnResult As Boolean = True
        Dim fFileStream As FileStream = Nothing
        Try
            ' A Nothing stream returns Nothing, which becomes False for a Boolean result.
            If MemoryStream Is Nothing Then Return Nothing
            MemoryStream.Position = 0
            fFileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
            Dim Buffer(256) As Byte
            Dim BytesRead As Integer
            BytesRead = MemoryStream.Read(Buffer, 0, 256)
            While BytesRead > 0
                fFileStream.Write(Buffer, 0, BytesRead)
                BytesRead = MemoryStream.Read(Buffer, 0, 256)
            End While
        Catch ex As Exception
            blnResult = False
        Finally
            If Not LeaveMemoryStreamOpen AndAlso Not MemoryStream Is Nothing Then
                MemoryStream.Close()
            End If
            If Not fFileStream Is Nothing Then fFileStream.Close()
        End Try
        Return blnResult
    End Function
    ''' <summary>
    ''' Copies the stream's bytes into a new array starting at the current Position, so a caller
    ''' must set Position to 0 to get the whole stream. Exceptions are swallowed, and the array is
    ''' returned as far as it was filled, or Nothing.
    ''' </summary>
    Public Function ByteArrayFromMemoryStream(ByVal MemoryStream As MemoryStream, Optional ByVal LeaveMemoryStreamOpen As Boolean = False) As Byte()
        Dim ByteArray As Byte() = Nothing
        Try
            Dim size As Integer = CInt(MemoryStream.Length)
            ByteArray = New Byte(size) {}
            MemoryStream.Read(ByteArray, 0, size)
        Catch ex As Exception

        Finally
            If Not LeaveMemoryStreamOpen AndAlso Not MemoryStream Is Nothing Then
                MemoryStream.Close()
            End If
        End Try
        Return ByteArray
    End Function
    ''' <summary>
    ''' Returns the file's bytes, or Nothing when the file cannot be opened.
    ''' </summary>
    Public Function ByteArrayFromDisk(ByVal Path As String) As Byte()
        Dim ByteArray As Byte() = Nothing
        Dim fFileStream As FileStream = FileStreamFromDisk(Path)
        If Not fFileStream Is Nothing Then
            ByteArray = ByteArrayFromFileStream(fFileStream)
            If Not fFileStream Is Nothing Then fFileStream.Close()
        End If
        Return ByteArray
    End Function
    ''' <summary>
    ''' File.Open given only FileMode.Open asks for read-write access, so a read-only or locked file
    ''' also returns Nothing.
    ''' </summary>
    Private Function FileStreamFromDisk(ByVal Path As String) As FileStream
        Dim fFileStream As FileStream = Nothing
        Try
            fFileStream = System.IO.File.Open(Path, FileMode.Open)
        Catch ex As Exception
            ' no-op
        End Try
        Return fFileStream
    End Function
    ''' <summary>
    ''' Closes the stream by default, so the later Close in ByteArrayFromDisk is a second close,
    ''' which FileStream allows.
    ''' </summary>
    Private Function ByteArrayFromFileStream(ByVal FileStream As FileStream, Optional ByVal LeaveFileStreamOpen As Boolean = False) As Byte()
        Dim ByteArray As Byte() = Nothing
        Try
            Dim size As Integer = CInt(FileStream.Length)
            ByteArray = New Byte(size) {}
            FileStream.Read(ByteArray, 0, size)
        Catch ex As Exception

        Finally
            If Not LeaveFileStreamOpen AndAlso Not FileStream Is Nothing Then
                FileStream.Close()
            End If
        End Try
        Return ByteArray
    End Function
End Class
