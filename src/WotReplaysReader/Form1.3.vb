' Reads one replay file and flattens its first text line into the form's parallel lists arrName
' (keys) and arrData (values), along with separate key/value lists for up to two squadmates. Each
' field is cut out with a lazy regex that runs from the key to a delimiter, and the quotes, commas
' and colons are then stripped by plain Replace calls. Earlier results are reused later:
' playerName gives the squad ID, battleType and размервзвода decide whether squadmates are read,
' and playerBattleID keys the frags lookup. Everything ends up in LastReplayInfo as a numbered
' text table.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any runtime error jumps to err, which leaves ReplayOK False and shows a message in Label1.
    ''' Callers should check ReplayOK before using arrName/arrData.
    ''' </summary>
    Public Sub ReadInfoFromReplay(ByVal filepath As String)
        On Error GoTo err

        ' Cleared first so that a failure part way through never leaves ReplayOK True from the
        ' previous replay.
        ReplayOK = False

        ' These lists are form-level fields shared with other methods. arrName(i) must always
        ' describe arrData(i), so every key added below is paired with exactly one value, even an
        ' empty one.
        arrName.Clear()
        arrData.Clear()

        arrNameВзводный1.Clear()
        arrNameВзводный2.Clear()

        arrDataВзводный1.Clear()
        arrDataВзводный2.Clear()

        ArrNicks.Clear()

        Dim fl As FileInfo
        Dim i As Integer = 0
        Dim rpls() As String
        Dim k As Integer
        fl = New FileInfo(filepath)
        arrName.Add("путькфайлу")
        arrData.Add(fl.DirectoryName)
        arrName.Add("имяфайла")
        arrData.Add(fl.Name)

        ' Only element 0 is parsed, so the whole header with its nested blocks has to sit on the
        ' first line. A file with no lines throws here and goes to err.
        rpls = File.ReadAllLines(filepath, System.Text.Encoding.Default) 'вытаскиваем данные 

        Dim strDataNick As String = rpls(i) 'в 1-й строке находится инфа о юзере, игре и танках
        Dim strDataAbout As String = ""

        Dim r As String = ""
        Dim strkey As String
        Dim s As Regex
        Dim n As MatchCollection


        strkey = "serverName"
        ' Example: "serverName": "X1", matches up to the first comma. Stripping the quotes and
        ' comma gives serverName: X1, removing the key and the colon leaves " X1", and Trim
        ' returns "X1".
        s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, """", "")
        r = Replace(r, ",", "")
        r = Replace(r, strkey & ": WOT ", "")
        r = Replace(r, strkey, "")
        r = Replace(r, ":", "")
        arrName.Add(strkey)
        arrData.Add(Trim(r))

        strkey = "playerVehicle"
        ' This value runs to the closing brace rather than a comma, so commas inside the value
        ' survive.
        s = New Regex(strkey & "(.*?)" & "}", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        r = ""
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, """", "")
        r = Replace(r, "}", "")
        r = Replace(r, strkey & ": ", "")
        arrName.Add(strkey)
        arrData.Add(r)

        strkey = "clientVersionFromExe"
        s = New Regex(strkey & "(.*?)" & Chr(34) & ",", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        r = ""
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, """", "")
        r = Replace(r, ", ", ".")
        r = Replace(r, ",", "")
        r = Replace(r, strkey & ": ", "")
        arrName.Add(strkey)
        arrData.Add(r)

        strkey = "clientVersionFromXml"
        s = New Regex(strkey & "(.*?)" & Chr(34) & ",", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        r = ""
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, """", "")
        r = Replace(r, ", ", ".")
        r = Replace(r, ",", "")
        r = Replace(r, strkey & ": World\u00a0of\u00a0Tanks ", "")
        arrName.Add(strkey)
        arrData.Add(r)

        strkey = "mapDisplayName" 'выдирает наименование карты из текста
        s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        r = ""
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, """", "")
        r = Replace(r, ",", "")
        r = Replace(r, strkey & ": ", "")

        ' The map name is uppercased before substitution, so UNI must hold uppercase forms. Each
        ' UNI(k) is replaced by RUS(k) in index order.
        r = UCase(r)

        For k = 0 To UNI.Length - 1
            r = Replace(r, UNI(k), RUS(k))
        Next

        arrName.Add(strkey)
        arrData.Add(r)

        ' Each key is read the same way, up to its first comma. A value that contains a comma is
        ' cut off there. A missing key still adds an empty value so the lists stay aligned.
        Dim rskeys() As String = {"mapName", "gameplayID", "battleType", "playerID", "dateTime", "playerName", "regionCode"}
        Dim userNick As String = ""

        For i = 0 To rskeys.Length - 1
            strkey = rskeys(i)
            s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
            n = s.Matches(strDataNick)
            r = ""
            If n.Count > 0 Then r = n.Item(0).Value
            r = Replace(r, """", "")
            r = Replace(r, ",", "")
            r = Replace(r, strkey & ": ", "")
            arrName.Add(strkey)
            ' userNick is kept because it anchors the prebattleID search below.
            If strkey = "playerName" Then userNick = r
            arrData.Add(r)
        Next

        strkey = "prebattleID"
        ' The pattern needs the player's name directly followed by its prebattleID. Example:
        ' Nick", "prebattleID": 123, matches, and stripping the name, the key, the quotes, the
        ' colon and the spaces leaves "123".
        s = New Regex(userNick & """" & ", " & """" & strkey & "(.*?)" & ", ", RegexOptions.Singleline) ' найдет prebattleID комманды ""25816805143"": {"
        n = s.Matches(strDataNick)

        r = ""
        If n.Count > 0 Then r = n.Item(0).Value
        r = Replace(r, userNick, "")
        r = Replace(r, strkey, "")

        r = Replace(r, """", "")
        r = Replace(r, ",", "")
        r = Replace(r, ":", "")
        r = Replace(r, " ", "")
        arrName.Add(strkey)
        arrData.Add(r)

        Dim prebattleID As String = r

        Dim sovzvodMember As Integer = 0 'количество членов взвода в бою

        ' Squad size is the number of times the exact text prebattleID": <id>, appears in the
        ' header. "0" skips the count, so the size stays 0.
        If r <> "0" Then
            s = New Regex(strkey & """" & ": " & r & ", ", RegexOptions.Singleline)
            n = s.Matches(strDataNick)
            For i = 0 To n.Count - 1
                sovzvodMember = sovzvodMember + 1
            Next
        End If

        arrName.Add("размервзвода")
        ' Stored as an Integer and read back later by IndexOf on this key.
        arrData.Add(sovzvodMember)

        Dim timpo As String


        Dim t As Integer

        ' Squadmate IDs are gathered only when battleType is the string "1" and the squad size
        ' found above is non-zero.
        If arrData(arrName.IndexOf("battleType")) = "1" Then
            'запиливаем подругу ВзводногоX
            If sovzvodMember > 0 Then
                s = New Regex("""players"": \{(.*?)\}\},", RegexOptions.Singleline)
                n = s.Matches(strDataNick)
                If n.Count > 0 Then strDataAbout = n.Item(0).Value

                ' Each player entry is keyed by a 4–12 digit number. Entries that contain the
                ' squad ID but not the player's own name belong to squadmates.
                s = New Regex("""\d{4,12}"": \{(.*?)\},", RegexOptions.Singleline)
                n = s.Matches(strDataAbout)
                ' sovzvodMember is reused here as a flag: 0 until the first squadmate is stored,
                ' then 1, so later matches go to the second slot.
                sovzvodMember = 0
                For t = 0 To n.Count - 1
                    r = n.Item(t).Value
                    If InStr(r, prebattleID) > 0 And InStr(r, userNick) = 0 Then 'нашли подругу командира
                        s = New Regex("""(.*?)""", RegexOptions.Singleline)
                        Dim h As MatchCollection
                        h = s.Matches(r)
                        ' The first quoted string in the entry is its numeric key, which is stored
                        ' as the squadmate's playerID.
                        r = Replace(h.Item(0).Value, """", "")
                        Select Case sovzvodMember
                            Case 0 'при первом проходе создаем поля для Совзводного-1
                                sovzvodMember = 1
                                arrName.Add("совзводный1playerID")
                                arrData.Add(r)
                            Case 1
                                arrName.Add("совзводный2playerID")
                                arrData.Add(r)
                        End Select
                    End If
                Next t
                If n.Count > 0 Then r = n.Item(0).Value
            End If
        End If

        timpo = ""

        ' timpo holds everything from "vehicles" to "serverSettings". It is reused later for the
        ' squadmate details and for finding the player's own entry.
        s = New Regex("vehicles(.*?)serverSettings", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        If n.Count > 0 Then timpo = n.Item(0).Value

        ' sovzvodMember now becomes the running maximum tank level, starting at 0.
        sovzvodMember = 0
        Dim d As Integer

        s = New Regex("vehicleType"": """ & "(.*?)" & """, ", RegexOptions.Singleline)
        n = s.Matches(timpo)
        Dim dd As String
        For t = 0 To n.Count - 1
            dd = n.Item(t).Value
            dd = Replace(dd, "vehicleType"": """, "")
            dd = Replace(dd, """, ", "")
            ' Vehicle types come as a pair joined by a colon. The lookup tables use a hyphen and
            ' lowercase, so "A:B" is looked up as "a-b".
            dd = Replace(dd, ":", "-")

            d = 0
            ' The index found in either arrTanks or arrTanksNoCode selects a row of tanks, and
            ' column 3 of that row supplies the level.
            d = Array.IndexOf(arrTanks, LCase(dd)) 'Пытаемся перевести код танка в уровень из БД module 2

            If d = -1 Then
                d = Array.IndexOf(arrTanksNoCode, LCase(dd)) 'Пытаемся перевести код танка в уровень из moduleArrTanksNoCode.vb
                If d = -1 Then
                    ' An unknown code only prompts the user. d stays -1, so that vehicle never
                    ' raises the maximum.
                    dd = InputBox("Неизвестный код танка:", "Находка!", dd) 'Не найдено, запрашиваем у юзверя
                Else
                    d = tanks(d, 3) 'нашли уровень танка по коду
                End If
            Else
                d = tanks(d, 3) 'нашли уровень танка по коду module 2
            End If

            If d > sovzvodMember Then sovzvodMember = d
        Next t

        arrName.Add("уровеньбоя")
        ' Battle level is the highest level among all vehicles. For example, levels 8, 9 and 10
        ' store 10.
        arrData.Add(sovzvodMember)

        If arrData(arrName.IndexOf("battleType")) = "1" Then
            ' The stored squad size is read back by key and converted to Integer.
            sovzvodMember = arrData(arrName.IndexOf("размервзвода"))
            If sovzvodMember > 1 Then
                s = New Regex("""vehicles"": \{(.*?)""avatar"": \{", RegexOptions.Singleline)
                ' Renaming "avatars" to "avatar" lets the same end marker match. The second match
                ' (Item(1)) is the block used.
                n = s.Matches(Replace(strDataNick, """avatars"": ", """avatar"": ")) 'запилить подругу ВзводногоX
                If n.Count > 0 Then strDataAbout = n.Item(1).Value
                ' Square brackets become ~ and |, so each entry can be matched as "id": ~{...}|
                ' with a lazy pattern.
                strDataAbout = Replace(strDataAbout, "[", "~") ' и таки найдем тэги чужих.
                strDataAbout = Replace(strDataAbout, "]", "|")

                s = New Regex("""\d{4,12}"": ~\{(.*?)\}\|", RegexOptions.Singleline)
                n = s.Matches(strDataAbout)
                For t = 0 To n.Count - 1
                    r = n.Item(t).Value
                    ' Each entry containing a stored squadmate ID is passed with its slot number
                    ' and timpo to ДобавитьСовзводного. The second slot is looked up only when the
                    ' squad has more than two members.
                    If InStr(r, arrData(arrName.IndexOf("совзводный1playerID"))) > 0 Then ДобавитьСовзводного(1, r, timpo)

                    If sovzvodMember > 2 Then
                        If InStr(r, arrData(arrName.IndexOf("совзводный2playerID"))) > 0 Then ДобавитьСовзводного(2, r, timpo)
                    End If
                Next t
            End If
        End If

        ' The opening "vehicles": { is replaced with an isTeamKiller marker, so the first vehicle
        ' entry also has a marker before it.
        strDataAbout = Replace(timpo, "vehicles"": {", "isTeamKiller}")
        s = New Regex("isTeamKiller(.*?)" & arrData(arrName.IndexOf("playerName")), RegexOptions.Singleline) ' найдет строку со статой нашего юзверя
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then strDataAbout = n.Item(0).Value
        ' The match runs from the first marker up to the player's name. Cutting at the last marker
        ' keeps only the text of the player's own entry.
        k = InStrRev(strDataAbout, "isTeamKiller")
        strDataAbout = Mid(strDataAbout, k)

        'имя юзверя
        s = New Regex("}(.*?):", RegexOptions.Singleline)
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then r = n.Item(0).Value

        r = Replace(r, """", "")
        r = Replace(r, ", ", "")
        r = Replace(r, "}", "")
        r = Replace(r, ":", "")
        r = Replace(r, strkey & ": ", "")

        r = UCase(r)

        For k = 0 To UNI.Length - 1
            r = Replace(r, UNI(k), RUS(k))
        Next

        arrName.Add("playerBattleID")
        arrData.Add(r)

        Dim NickInBattle As String = r

        ' The frags value sits right after the player's battle key. Its cleanup also removes
        ' spaces and braces and applies the UNI/RUS substitution.
        strkey = NickInBattle & """: {""frags"
        s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        r = ""
        If n.Count > 0 Then r = n.Item(0).Value

        r = Replace(r, strkey, "")
        r = Replace(r, """", "")
        r = Replace(r, ",", "")
        r = Replace(r, ":", "")
        r = Replace(r, " ", "")
        r = Replace(r, "}", "")

        For k = 0 To UNI.Length - 1
            r = Replace(r, UNI(k), RUS(k))
        Next
        arrName.Add("frags")
        arrData.Add(r)

        s = New Regex(NickInBattle & """: {""forbidInBattleInvitations(.*?)" & "isTeamKiller", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        ' The second occurrence (Item(1)) of the player's forbidInBattleInvitations…isTeamKiller
        ' block is the one searched for isAlive and clanAbbrev.
        If n.Count > 0 Then strDataAbout = n.Item(1).Value

        Dim keys() As String = {"isAlive", "clanAbbrev"}
        For t = 0 To keys.Length - 1
            strkey = keys(t) 'устанавливаем признак выживаемости в бою
            s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
            n = s.Matches(strDataAbout)
            r = ""
            If n.Count > 0 Then r = n.Item(0).Value
            r = Replace(r, """", "")
            r = Replace(r, ",", "")
            r = Replace(r, strkey & ": ", "")
            arrName.Add(strkey)
            arrData.Add(r)
        Next

        ' winnerTeam, duration and finishReason are read only from the text between "common": {
        ' and the first closing brace.
        s = New Regex("common"": {(.*?)}", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        If n.Count > 0 Then strDataAbout = n.Item(0).Value

        Dim key() As String = {"winnerTeam", "duration", "finishReason"}
        For t = 0 To key.Length - 1
            strkey = key(t) 'признак победы в бою
            s = New Regex(strkey & "(.*?)" & ",", RegexOptions.Singleline)
            n = s.Matches(strDataAbout)
            r = ""
            If n.Count > 0 Then r = n.Item(0).Value
            r = Replace(r, """", "")
            r = Replace(r, strkey & ": ", "")
            r = Replace(r, ",", "")
            arrName.Add(strkey)
            arrData.Add(r)
        Next

        ' The personal block is trimmed next. The questsProgress, club, details and avatar
        ' sections are cut out first so their nested keys cannot be matched in place of the fields
        ' below.
        s = New Regex("""personal"":(.*?)""vehicles"":", RegexOptions.Singleline)
        n = s.Matches(strDataNick)
        If n.Count > 0 Then strDataAbout = n.Item(0).Value

        s = New Regex("""questsProgress"":(.*?)}\]}", RegexOptions.Singleline)
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then strDataAbout = Replace(strDataAbout, n.Item(0).Value, "")

        s = New Regex("""club"":(.*?)\]}", RegexOptions.Singleline)
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then strDataAbout = Replace(strDataAbout, n.Item(0).Value, "")

        s = New Regex("""details"":(.*?)}}", RegexOptions.Singleline)
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then strDataAbout = Replace(strDataAbout, n.Item(0).Value, "")

        s = New Regex("""avatar"":(.*?)}}", RegexOptions.Singleline)
        n = s.Matches(strDataAbout)
        If n.Count > 0 Then strDataAbout = Replace(strDataAbout, n.Item(0).Value, "")

        ' The four replacements turn the block into |~key~value| tokens. Example: , "credits":
        ' 1500, "xp": 900} becomes ||~credits~1500||~xp~900~|. The doubled | gives each token its
        ' own closing and opening bar.
        strDataAbout = Replace(strDataAbout, ": {""", "|~")
        strDataAbout = Replace(strDataAbout, """: ", "~")
        strDataAbout = Replace(strDataAbout, ", """, "||~")
        strDataAbout = Replace(strDataAbout, "}", "~|")

        ' Every key is wrapped in ~, so ~xp~ cannot match inside ~xpPenalty~ and each name matches
        ' only whole.
        Dim rs0() As String = {"~accountDBID~", "~achievementCredits~", "~achievementFreeXP~", _
                                "~achievements~", "~achievementXP~", "~aogasFactor10~", "~appliedPremiumCreditsFactor10~", "~appliedPremiumXPFactor10~", _
                                "~autoEquipCost~", "~autoLoadCost~", "~autoRepairCost~", "~avatarDamageEventList~", "~battleNum~", "~boosterCredits~", _
                                "~boosterCreditsFactor100~", "~boosterFreeXP~", "~boosterFreeXPFactor100~", "~boosterTMenXP~", "~boosterTMenXPFactor100~", _
                                "~boosterXP~", "~boosterXPFactor100~", "~capturePoints~", "~capturingBase~", "~club~", "~committedSuicide~", "~credits~", _
                                "~creditsContributionIn~", "~creditsContributionOut~", "~creditsPenalty~", "~creditsReplay~", "~creditsToDraw~", "~dailyXPFactor10~", _
                                "~damageAssistedRadio~", "~damageAssistedTrack~", "~damageBeforeTeamWasDamaged~", "~damageBlockedByArmor~", "~damaged~", _
                                "~damageDealt~", "~damagedWhileEnemyMoving~", "~damagedWhileMoving~", "~damageEventList~", "~damageRating~", "~damageReceived~", _
                                "~deathCount~", "~deathReason~", "~directHits~", "~directHitsReceived~", "~directTeamHits~", "~dossierPopUps~", "~droppedCapturePoints~", _
                                "~enemyClub~", "~eventCredits~", "~eventCreditsFactor100List~", "~eventCreditsList~", "~eventFortResource~", _
                                "~eventFortResourceFactor100List~", "~eventFortResourceList~", "~eventFreeXP~", "~eventFreeXPFactor100List~", _
                                "~eventFreeXPList~", "~eventGold~", "~eventGoldFactor100List~", "~eventGoldList~", "~eventTMenXP~", "~eventTMenXPFactor100List~", _
                                "~eventTMenXPList~", "~eventXP~", "~eventXPFactor100List~", "~eventXPList~", "~explosionHits~", "~explosionHitsReceived~", _
                                "~factualCredits~", "~factualFreeXP~", "~factualXP~", "~fairplayFactor10~", "~fairplayViolations~", "~flagActions~", "~flagCapture~", _
                                "~fortResource~", "~fortResourceReplay~", "~freeXP~", "~freeXPReplay~", "~gold~", "~goldReplay~", "~health~", "~igrXPFactor10~", _
                                "~influencePoints~", "~isPrematureLeave~", "~isPremium~", "~isTeamKiller~", "~killedAndDamagedByAllSquadmates~", "~killerID~", _
                                "~kills~", "~killsBeforeTeamWasDamaged~", "~lifeTime~", "~markOfMastery~", "~marksOnGun~", "~mileage~", "~movingAvgDamage~", _
                                "~noDamageDirectHitsReceived~", "~orderCredits~", "~orderCreditsFactor100~", "~orderFortResource~", "~orderFortResourceFactor100~", _
                                "~orderFreeXP~", "~orderFreeXPFactor100~", "~orderTMenXP~", "~orderTMenXPFactor100~", "~orderXP~", "~orderXPFactor100~", "~originalCredits~", _
                                "~originalCreditsContributionIn~", "~originalCreditsContributionOut~", "~originalCreditsPenalty~", "~originalFortResource~", _
                                "~originalFreeXP~", "~originalGold~", "~originalTMenXP~", "~originalXP~", "~originalXPPenalty~", "~percentFromSecondBestDamage~", _
                                "~percentFromTotalTeamDamage~", "~personalFortResource~", "~piercings~", "~piercingsReceived~", "~potentialDamageReceived~", _
                                "~premiumCreditsFactor10~", "~premiumVehicleXP~", "~premiumVehicleXPFactor10~", "~premiumXPFactor10~", "~prevMarkOfMastery~", _
                                "~refSystemXPFactor10~", "~repair~", "~resourceAbsorbed~", "~rolloutsCount~", "~serviceProviderID~", "~shots~", _
                                "~sniperDamageDealt~", "~soloFlagCapture~", "~spotted~", "~stopRespawn~", "~subtotalCredits~", "~subtotalFortResource~", _
                                "~subtotalFreeXP~", "~subtotalGold~", "~subtotalTMenXP~", "~subtotalXP~", "~tdamageDealt~", "~tdestroyedModules~", "~team~", _
                                "~tkills~", "~tmenXP~", "~tmenXPReplay~", "~typeCompDescr~", "~vehTypeLockTime~", "~winPoints~", "~xp~", "~xpByTmen~", _
                                "~xpPenalty~", "~xpReplay~"}

        For t = 0 To rs0.Length - 1
            strkey = rs0(t)
            ' Example: \|~credits~(.*?)\| matches |~credits~1500|. Removing the key, the tildes
            ' and the bars leaves "1500". A missing key stores "" under its name without the
            ' tildes.
            s = New Regex("\|" & strkey & "(.*?)\|", RegexOptions.Singleline)
            n = s.Matches(strDataAbout)
            r = ""
            If n.Count > 0 Then r = n.Item(0).Value
            r = Replace(r, strkey, "")
            r = Replace(r, "~", "")
            r = Replace(r, "|", "")
            arrName.Add(Replace(strkey, "~", ""))
            arrData.Add(r)
        Next

        AddMyData()

        ' Each line is the 1-based index right-aligned in 3 characters, the key right-aligned in
        ' 35, then " = " and the value.
        LastReplayInfo = "" 'собираем в одну строку для замечаний

        For i = 0 To arrData.Count - 1
            LastReplayInfo = LastReplayInfo & RSet(i + 1, 3) & RSet(arrName(i), 35) & " = " & arrData(i) & vbCrLf
        Next

        ' The squad size decides how many squadmate lists are added: the first list for a size
        ' above 1, the second for a size above 2.
        sovzvodMember = arrData(arrName.IndexOf("размервзвода"))

        If sovzvodMember > 1 Then 'добавляем в LastReplayInfo инфу о совзводных
            LastReplayInfo = LastReplayInfo & "Совзводный 1:" & vbCrLf
            For i = 0 To arrDataВзводный1.Count - 1
                LastReplayInfo = LastReplayInfo & RSet(i + 1, 3) & RSet(arrNameВзводный1(i), 35) & " = " & arrDataВзводный1(i) & vbCrLf
            Next
        End If

        If sovzvodMember > 2 Then
            LastReplayInfo = LastReplayInfo & "Совзводный 2:" & vbCrLf
            For i = 0 To arrDataВзводный2.Count - 1
                LastReplayInfo = LastReplayInfo & RSet(i + 1, 3) & RSet(arrNameВзводный2(i), 35) & " = " & arrDataВзводный2(i) & vbCrLf
            Next
        End If

        ' The details window is refreshed only when it is open. Otherwise LastReplayInfo is just
        ' kept for later use.
        If AllInfo.Visible = True Then AllInfo.TextBox1.Text = LastReplayInfo

        ' Set only after every step has succeeded. Any error above skips this line through the err
        ' handler.
        ReplayOK = True

        Exit Sub

err:

        Label1.Text = vbCrLf & vbCrLf & "Не удается распознать результаты боя." + vbCrLf + _
                        "Скорее всего файл реплея испорчен вследствие" + vbCrLf + _
                        "выхода в ангар раньше окончания боя." + vbCrLf + vbCrLf + _
                        "Досматривайте бои до конца!"

    End Sub

End Class
End Namespace
