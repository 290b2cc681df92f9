''' <summary>
''' Replay files made for the tests, laid out as the game writes them: signature, block count, each
''' JSON block with its length, then the binary part. One battle: team 1 (the author "Author" in a
''' platoon with "Mate", and "Ally") against team 2; the author and the mate each destroy one enemy,
''' and "Enemy3" destroys "Ally".
''' </summary>
Public Module ТестовыеРеплеи

    ''' <summary>
    ''' Each row holds a battle id, account id, name, team, vehicle type, type code, platoon id and
    ''' clan tag. Старт and Итоги read the columns by index. Author and Mate share platoon 501, and
    ''' the others have 0.
    ''' </summary>
    Public ReadOnly ТаблицаИгроков As String(,) = {
        {"11", "1001", "Author", "1", "ussr:R04_T-34", "1025", "501", "CLAN"},
        {"12", "1002", "Mate", "1", "germany:G04_PzVI_Tiger_I", "1297", "501", ""},
        {"13", "1003", "Ally", "1", "usa:A05_M4_Sherman", "1313", "0", ""},
        {"21", "2001", "Enemy1", "2", "uk:GB21_Cromwell", "5457", "0", "FOE"},
        {"22", "2002", "Enemy2", "2", "france:F17_AMX_13_90", "4417", "0", ""},
        {"23", "2003", "Enemy3", "2", "ussr:R07_T-34-85", "1793", "0", ""}}

    ''' <summary>battleId → killer battleId and death reason.</summary>
    Private ReadOnly Убитые As New Dictionary(Of String, String()) From {{"21", {"11", "0"}}, {"22", {"12", "1"}}, {"13", {"23", "0"}}}

    ''' <summary>
    ''' Lets the JSON templates use single quotes inside VB strings: every apostrophe becomes a
    ''' double quote.
    ''' </summary>
    Private Function J(текст As String) As String
        Return текст.Replace("'", """")
    End Function

    ''' <summary>
    ''' Builds the first block, the start data, with one vehicles entry per table row keyed by
    ''' battle id. Map, date and server name can be varied so replays differ.
    ''' </summary>
    Public Function Старт(Optional карта As String = "01_karelia", Optional дата As String = "03.05.2020 14:07:09", Optional сервер As String = "RU4") As String
        Dim машины As New List(Of String)
        For i = 0 To ТаблицаИгроков.GetLength(0) - 1
            машины.Add(String.Format("'{0}': {{'vehicleType': '{1}', 'name': '{2}', 'team': {3}, 'isAlive': true, 'isTeamKiller': false, 'clanAbbrev': '{4}'}}",
                                     ТаблицаИгроков(i, 0), ТаблицаИгроков(i, 4), ТаблицаИгроков(i, 2), ТаблицаИгроков(i, 3), ТаблицаИгроков(i, 7)))
        Next
        ' playerName, playerID and playerVehicle are fixed to the author, account 1001 in row 0.
        Return J("{'clientVersionFromExe': '1, 14, 0, 5', 'clientVersionFromXml': '1.14.0.5 #123', 'serverName': '" & сервер &
                 "', 'regionCode': 'RU', 'dateTime': '" & дата & "', 'mapDisplayName': 'Karelia', 'mapName': '" & карта &
                 "', 'gameplayID': 'ctf', 'battleType': 1, 'playerName': 'Author', 'playerID': 1001, 'playerVehicle': 'ussr-R04_T-34', 'vehicles': {" &
                 String.Join(", ", машины) & "}, 'serverSettings': {'roaming': 'ru'}}")
    End Function

    ''' <summary>
    ''' Builds the second block as a JSON array of three parts: the full results, then the
    ''' end-of-battle vehicle list, then the frag counts. winnerTeam is taken from победитель.
    ''' </summary>
    Public Function Итоги(Optional победитель As Integer = 1) As String
        Dim машины As New List(Of String), игроки As New List(Of String), вКонце As New List(Of String), фраги As New List(Of String)
        ' Per row i, damage is 300+100·i, xp 500+10·i and credits 15000+i. A killed vehicle ends
        ' with health 0 and lifetime 200+10·i, and a survivor with 400 and 420. For i=2 (battle id
        ' 13, killed) that gives damage 500, health 0 and lifetime 220.
        For i = 0 To ТаблицаИгроков.GetLength(0) - 1
            Dim id As String = ТаблицаИгроков(i, 0)
            ' Survivors get killer 0 and death reason -1. Убитые supplies both values for the
            ' three vehicles that die.
            Dim убийца As String() = If(Убитые.ContainsKey(id), Убитые(id), {"0", "-1"})
            ' Kills are counted over the killers in Убитые: battle ids 11, 12 and 23 get 1 each,
            ' and every other row gets 0.
            Dim убил As Integer = Убитые.Values.Where(Function(у) у(0) = id).Count
            машины.Add(String.Format("'{0}': [{{'accountDBID': {1}, 'typeCompDescr': {2}, 'index': {3}, 'killerID': {4}, 'deathReason': {5}, 'kills': {6}, " &
                                     "'damageDealt': {7}, 'spotted': {8}, 'xp': {9}, 'credits': {10}, 'shots': 8, 'directEnemyHits': 5, 'piercings': 4, " &
                                     "'damageAssistedRadio': 100, 'damageAssistedTrack': 50, 'damageAssistedStun': 0, 'damageBlockedByArmor': 200, " &
                                     "'capturePoints': 0, 'droppedCapturePoints': 10, 'health': {11}, 'maxHealth': 1000, 'lifeTime': {12}, 'mileage': 2500, " &
                                     "'stunDuration': 0.0, 'tkills': 0, 'tdamageDealt': 0, 'achievements': [{13}]}}]",
                                     id, ТаблицаИгроков(i, 1), ТаблицаИгроков(i, 5), i, убийца(0), убийца(1), убил, 300 + 100 * i, i Mod 3, 500 + 10 * i, 15000 + i,
                                     If(Убитые.ContainsKey(id), 0, 400), If(Убитые.ContainsKey(id), 200 + 10 * i, 420), If(i = 0, "79, 83", "")))
            игроки.Add(String.Format("'{0}': {{'name': '{1}', 'realName': '{1}', 'clanAbbrev': '{2}', 'team': {3}, 'prebattleID': {4}}}",
                                     ТаблицаИгроков(i, 1), ТаблицаИгроков(i, 2), ТаблицаИгроков(i, 7), ТаблицаИгроков(i, 3), ТаблицаИгроков(i, 6)))
            вКонце.Add(String.Format("'{0}': {{'vehicleType': '{1}', 'name': '{2}', 'team': {3}, 'isAlive': {4}, 'isTeamKiller': false, 'badges': [[{5}], []]}}",
                                     id, ТаблицаИгроков(i, 4), ТаблицаИгроков(i, 2), ТаблицаИгроков(i, 3), If(Убитые.ContainsKey(id), "false", "true"), If(i = 0, "33", If(i = 3, "34", "0"))))
            фраги.Add(String.Format("'{0}': {{'frags': {1}}}", id, Убитые.Values.Where(Function(у) у(0) = id).Count))
        Next
        ' The personal section is keyed by 1025, the author's type code from row 0. Its details
        ' name two enemies by (battle id, type code), matching rows 21 and 22.
        Dim личное As String = "'personal': {'1025': {'credits': 30000, 'originalCredits': 20000, 'creditsPenalty': 0, 'creditsContributionIn': 0, 'eventCredits': 0, " &
            "'premiumCreditsFactor100': 150, 'premiumXPFactor100': 150, 'dailyXPFactor10': 10, 'isPremium': true, 'autoRepairCost': 3000, " &
            "'autoLoadCost': [1500, 0], 'autoEquipCost': [0, 0, 0], 'gold': 0, 'crystal': 0, 'xp': 900, 'originalXP': 600, 'xpPenalty': 0, " &
            "'freeXP': 45, 'originalFreeXP': 30, 'markOfMastery': 2, 'marksOnGun': 1, 'achievements': [79, 83], 'dossierPopUps': [[120, 5]], " &
            "'details': {'(21, 5457)': {'spotted': 1, 'damageDealt': 600, 'directHits': 3, 'piercings': 2, 'targetKills': 1, 'crits': 0}, " &
            "'(22, 4417)': {'spotted': 1, 'damageAssistedRadio': 300}}}, 'avatar': {'avatarDamageDealt': 0}}"
        Return J("[{'arenaUniqueID': 123456789, " & личное & ", 'common': {'arenaCreateTime': 1588514829, 'duration': 420, 'winnerTeam': " & победитель &
                 ", 'finishReason': 1, 'teamHealth': {'1': 3000, '2': 2800}}, 'players': {" & String.Join(", ", игроки) & "}, 'vehicles': {" &
                 String.Join(", ", машины) & "}, 'avatars': {'1001': {'avatarDamageDealt': 0}}}, {" & String.Join(", ", вКонце) & "}, {" &
                 String.Join(", ", фраги) & "}]")
    End Function

    ''' <summary>Writes a replay of the given JSON blocks and binary part.</summary>
    Public Sub ЗаписатьРеплей(путь As String, блоки As IEnumerable(Of String), Optional хвост As Byte() = Nothing)
        ' File.Create overwrites an existing file, and the end of Using closes it. BinaryWriter
        ' writes each Integer as four little-endian bytes.
        Using поток As New BinaryWriter(File.Create(путь))
            поток.Write(&H11343212)
            поток.Write(блоки.Count)
            ' Each block is written as its UTF-8 byte length followed by the bytes. The length
            ' counts bytes, not characters, so non-ASCII text keeps the lengths right.
            For Each блок In блоки
                Dim байты() As Byte = Text.Encoding.UTF8.GetBytes(блок)
                поток.Write(байты.Length)
                поток.Write(байты)
            Next
            ' Without хвост the file ends right after the last block, as in every replay
            ' НоваяПапкаРеплеев writes.
            If хвост IsNot Nothing Then поток.Write(хвост)
        End Using
    End Sub

    ''' <summary>A folder of its own holding a finished battle, an unfinished one and a file that is no replay.</summary>
    Public Function НоваяПапкаРеплеев() As String
        ' A new GUID in the name gives each call a separate folder, so tests never see one
        ' another's replays.
        Dim папка As String = Path.Combine(Path.GetTempPath(), "replays_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(папка)
        ЗаписатьРеплей(Path.Combine(папка, "20200503_1407_ussr-R04_T-34_01_karelia.wotreplay"), {Старт(), Итоги()})
        ЗаписатьРеплей(Path.Combine(папка, "20200504_1000_ussr-R04_T-34_01_karelia.wotreplay"), {Старт(дата:="04.05.2020 10:00:00")})
        ' The 20200505 name sorts last, so Min() over this folder picks neither this file nor the
        ' unfinished 20200504 replay.
        File.WriteAllText(Path.Combine(папка, "20200505_1200_broken.wotreplay"), "not a replay")
        Return папка
    End Function

End Module
