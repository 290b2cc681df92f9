Namespace source
''' <summary>
''' The replay that every screen shows, and the reader that fills it from a .wotreplay file. The
''' file holds the signature 0x11343212, the number of JSON blocks (1: the battle's start only, 2:
''' with its results), each block as its length and text, and then the binary part.
''' </summary>
Public Module Mod_MyReplays

    ''' <summary>
    ''' ПрочестьФайлКакРеплей replaces the whole object at the start of each read. Code that kept a
    ''' reference to the old object still sees the previous file's values, while every read through
    ''' this property sees the new one.
    ''' </summary>
    Public Property ThisReplay As New Cls_WR__CurrentReplay
    ''' <summary>
    ''' The JSON objects of ThisReplay: 0 is the start block, 1 the results, 2 the vehicles at the
    ''' end of the battle, 3 (older replays) their frags.
    ''' </summary>
    Public Property ReplayObjects As New List(Of ДжейсонОбъект)

    ''' <summary>
    ''' The first Int32 of a replay file, read by BitConverter in the machine's byte order.
    ''' ПрочестьБлоки rejects any file whose first four bytes differ from it.
    ''' </summary>
    Private Const ПодписьРеплея As Int32 = &H11343212
    ''' <summary>
    ''' The game's data tables. Most description, icon-file and version lookups below go through
    ''' this one instance, keyed by the version strings that ЗаполнитьВерсиюКлиента computes.
    ''' </summary>
    Private ReadOnly ДанныеWot As New Cls_GetWotData

    ''' <summary>
    ''' Reads the file into a new ThisReplay. It runs on worker threads, so it touches no control.
    ''' A file that is not a replay ends with FileOnHdd.ThisIsReplay = False instead of an error.
    ''' </summary>
    Public Sub ПрочестьФайлКакРеплей(путь As String, режим As String)
        ' Both objects are replaced before anything can fail, so a failed or rejected read never
        ' leaves the previous file's players or JSON objects behind.
        ThisReplay = New Cls_WR__CurrentReplay
        ReplayObjects = New List(Of ДжейсонОбъект)
        текущийФайлПарсера = путь
        текущийФайлРеплеяНулевойДлины = False

        ' Set before the Try, so these survive any failure below and still tell the caller which
        ' file and read mode the result belongs to.
        With ThisReplay.FileOnHdd
            .ReadMode = режим
            .Adress = путь
        End With

        ' Any exception from here on, in reading, splitting, parsing or filling, ends in the
        ' Catch, which marks the file as not a replay.
        Try
            ' FileInfo.Length throws for a file that does not exist, and that exception goes to
            ' the Catch.
            Dim файл As New IO.FileInfo(путь)
            With ThisReplay.FileOnHdd
                .FileName = файл.Name
                .FilePath = файл.DirectoryName
                .FileDate = файл.LastWriteTime
                ' LCase makes both checks case-insensitive. A name ending in ".wotreplay.moulage"
                ' does not end in ".wotreplay", so at most one of the two flags is set.
                .ЭтотФайл_Wotreplay = LCase(файл.Name).EndsWith(".wotreplay")
                .ЭтотФайл_МуляжРеплея = LCase(файл.Name).EndsWith(".wotreplay.moulage")
                ' The rename target starts as the current name. ЗаполнитьИменаДляСортировки
                ' overwrites it only when the rename mask has entries, so an empty mask keeps the
                ' file's own name.
                .FileNameForRename = файл.Name
            End With
            текущийФайлРеплеяНулевойДлины = (файл.Length = 0)

            ' The whole file is loaded at once. When the header or a block length does not fit,
            ' the read stops here and ThisIsReplay is never set to True.
            If Not ПрочестьБлоки(IO.File.ReadAllBytes(путь)) Then Exit Sub

            ' A raw block can hold more than one JSON text. The parser splits them, and the order
            ' of ReplayObjects follows that split order, which ЗаполнитьРеплей relies on when it
            ' indexes them.
            Dim парсер As New Cls_JsonParserQUASAREN
            For Each блок As String In ThisReplay.FileOnHdd.BlocksText
                ThisReplay.JsonStrings.AddRange(парсер.SplitToNormalJsonStrings(блок))
            Next
            For Each строка In ThisReplay.JsonStrings
                ' Every text is parsed before any filling starts, so the filling code can index
                ' ReplayObjects freely.
                ReplayObjects.Add(парсер.ParseJsonString(строка))
            Next

            ЗаполнитьРеплей()
            ' Reached only after all the filling has finished. An exception inside ЗаполнитьРеплей
            ' skips it.
            ThisReplay.FileOnHdd.ThisIsReplay = True

            ' Names for sorting read the filled author, map and team results, so they must come
            ' after ЗаполнитьРеплей. The other modes skip this work.
            If режим = GlobalPref.ReadModes.ForRename Then ЗаполнитьИменаДляСортировки()
            ' A pair is listed when the table's number for the pair's vehicle code differs from
            ' the pair's own typeCompDescr, and that includes codes the table does not know.
            If режим = GlobalPref.ReadModes.ForTypeCompDescrSearch Then
                ' The codes the vehicle table does not know, as "typeCompDescr TAB vehicleType" lines.
                ThisReplay.CommonInfo.Неизвестные_typeCompDescr = String.Join(vbCrLf, ThisReplay.Matrix.CollectionOf_typeCompDescr.
                    Where(Function(п) ДанныеWot.Получить_typeCompDescr_по_коду_vehicleType(п.Value) <> п.Key).Select(Function(п) п.Key & vbTab & п.Value))
            End If
            ' Only reads for the main window decode the binary part. In the other modes a replay
            ' with a tail keeps IsProcessed as ПрочестьБлоки left it.
            If режим = GlobalPref.ReadModes.ForUI Then ПрочестьДвоичнуюЧасть()
        Catch ex As Exception
            ' The partly filled ThisReplay stays in place. Only this flag tells callers not to use
            ' it.
            ThisReplay.FileOnHdd.ThisIsReplay = False
        End Try
    End Sub

    ''' <summary>
    ''' Splits the file into its JSON blocks and the binary part. False when the file is not a
    ''' replay.
    ''' </summary>
    Private Function ПрочестьБлоки(байты() As Byte) As Boolean
        ' FileLen is stored before any check, so even a short or empty file reports its size.
        With ThisReplay.FileOnHdd
            .FileLen = байты.Length
            ' Fewer than 8 bytes cannot hold the signature and the block count.
            If байты.Length < 8 Then Return False
            .ThisSign = BitConverter.ToInt32(байты, 0)
            .BlocksCounter = BitConverter.ToInt32(байты, 4)
            ' A count below 1 would leave no start block, and ЗаполнитьРеплей needs
            ' ReplayObjects(0).
            If .ThisSign <> ПодписьРеплея OrElse .BlocksCounter < 1 Then Return False

            ' Blocks start after the two header Int32 values. Example: a single 100-byte block has
            ' its length at bytes 8 to 11 and its text at bytes 12 to 111, so the tail starts at
            ' 112.
            Dim позиция As Integer = 8
            For i = 1 To .BlocksCounter
                ' The bounds are checked before each read, so a block count larger than the file
                ' can hold returns False instead of reading past the array.
                If позиция + 4 > байты.Length Then Return False
                Dim длина As Integer = BitConverter.ToInt32(байты, позиция)
                позиция += 4
                ' A negative length, or one that runs past the end of the file, marks the file as
                ' not a replay.
                If длина < 0 OrElse позиция + длина > байты.Length Then Return False
                .BlocksLen.Add(длина)
                ' The text is decoded from exactly the stored number of bytes. BlocksLen keeps
                ' that byte count, which differs from the string's length when the text holds
                ' non-ASCII characters.
                .BlocksText.Add(Text.Encoding.UTF8.GetString(байты, позиция, длина))
                позиция += длина
            Next

            ' A second block means the results are present. Personal results and the detail
            ' buttons depend on this flag.
            .IsFullReplay = .BlocksCounter > 1
            .IsNotFullReplay = Not .IsFullReplay
            ' The block texts are joined with no separator between them.
            .JasonPart = String.Join("", .BlocksText.ToArray())

            ' Everything after the last block goes here. ПрочестьДвоичнуюЧасть skips its first 8
            ' bytes, the two Int32 values, before decrypting.
            ThisReplay.BinaryPart.SourceDataBlock = байты.Skip(позиция).ToArray()
            ' An empty tail leaves nothing to decode. IsProcessed, set from this on the next line,
            ' lets windows that wait for it go ahead at once.
            ThisReplay.BinaryPart.NotExist = ThisReplay.BinaryPart.SourceDataBlock.Length = 0
            ' A tail is processed by ПрочестьДвоичнуюЧасть (when read for the main window).
            ThisReplay.BinaryPart.IsProcessed = ThisReplay.BinaryPart.NotExist
        End With
        Return True
    End Function

#Region "Заполнение"

    ''' <summary>
    ''' Only the start block is required. A missing results or end block becomes an empty object, so
    ''' the lookups below return "" or empty collections instead of failing.
    ''' </summary>
    Private Sub ЗаполнитьРеплей()
        Dim старт As ДжейсонОбъект = ReplayObjects(0)
        Dim итоги As ДжейсонОбъект = If(ReplayObjects.Count > 1, ReplayObjects(1), New ДжейсонОбъект)
        Dim конец As ДжейсонОбъект = If(ReplayObjects.Count > 2, ReplayObjects(2), New ДжейсонОбъект)
        Dim личное As ДжейсонОбъект = Словарь(итоги, "personal")
        ' Словарь returns an empty object for a missing key, so личное and общее are never
        ' Nothing, even for replays without results.
        Dim общее As ДжейсонОбъект = Словарь(итоги, "common")

        ' CommonTags: the flat values of the blocks; the first one seen of a name stays.
        For Each объект In {старт, Словарь(старт, "serverSettings"), итоги, Словарь(личное, "avatar"), общее}
            ' The first source that names a key wins. A start-block value hides a same-named one
            ' from serverSettings, the results, the avatar or common, in that order.
            For Each пара In объект.Кортежи
                If Not ThisReplay.CommonTags.ContainsKey(пара.Key) Then ThisReplay.CommonTags.Add(пара.Key, пара.Value)
            Next
        Next

        ЗаполнитьВерсиюКлиента(старт)

        With ThisReplay.Arena
            .ServerPrefs.ServerName = Значение(старт, "serverName")
            .ServerPrefs.ServerNameOriginal = .ServerPrefs.ServerName

            Dim датаВремя As Date
            ' TryParse uses the current culture. A date that does not parse leaves DateTimeXml
            ' unchanged instead of failing the read.
            If Date.TryParse(Значение(старт, "dateTime"), датаВремя) Then .RollDate.DateTimeXml = датаВремя
            ' CLng throws on text that is not numeric, and the outer Catch then rejects the whole
            ' file.
            If общее.Кортежи.ContainsKey("arenaCreateTime") Then .RollDate.ArenaCreateTime = CLng(общее.Кортежи("arenaCreateTime"))

            ' Val reads leading digits and gives 0 for "", so a missing battleType becomes 0.
            ' РежимИгрыПоТипуБоя maps 0 to random battle, but the flag on the next lines stays
            ' False.
            .RollPrefs.BattleType = CInt(Val(Значение(старт, "battleType")))
            .RollPrefs.GameplayID = Значение(старт, "gameplayID")
            .RollPrefs.РежимИгры = РежимИгрыПоТипуБоя(.RollPrefs.BattleType)
            .RollPrefs.ИдётВСтатистикуСлучайныхБоёв = .RollPrefs.BattleType = 1
            ' The table string is "kind|description". Split always returns at least one element,
            ' even for "", so element 0 exists, and the description is set only when a "|" is
            ' present.
            Dim видБоя() As String = Split(ДанныеWot.ПолучитьСтрокуОписанийТипаБоя(.RollPrefs.GameplayID, ThisReplay.ClientVersion.ForPlay), "|")
            .RollPrefs.ВидБоя = видБоя(0)
            If видБоя.Length > 1 Then .RollPrefs.ВидБояОписание = видБоя(1)
        End With

        ЗаполнитьКарту(старт)
        ЗаполнитьИгроков(старт, итоги, конец)
        ЗаполнитьАвтора(старт)
        ЗаполнитьКоманды(общее)
        If ThisReplay.FileOnHdd.IsFullReplay Then ЗаполнитьЛичныеИтоги(личное)

        ' The routines that work on the filled players.
        For Each игрок In ThisReplay.Arena.Gamers.Values
            игрок.ЗаписатьРезультатыБоя()
        Next
        ThisReplay.Arena.ЗаписатьУбийц()
        For Each игрок In ThisReplay.Arena.Gamers.Values
            игрок.Result.СписокУбитых.AddRange(игрок.Result.УбитыеЭтимИгроком.Keys)
            For Each машина In игрок.Vehicles.Values
                For Each противник In машина.Opponents.Values
                    противник.РазобратьРезультаты()
                Next
            Next
        Next

        ЗаполнитьИтогиБоя(общее)

        With ThisReplay.UI_Prefs
            .ПоказатьКнопкуДеталейБоя = ThisReplay.FileOnHdd.IsFullReplay
            .ПоказатьКнопкуХроники = ThisReplay.FileOnHdd.IsFullReplay
            .ПоказатьМиникартуНаФормеДеталей = ThisReplay.FileOnHdd.IsFullReplay
            ' Replays with no per-opponent details draw the efficiency grid from the lists.
            .РисоватьБоевуюЭффективностьПоСпискам = Not ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Vehicles.Values.Any(Function(м) м.Opponents.Count > 0)
        End With
        ThisReplay.CommonInfo.СтандартноеИмяРеплея = Get_StandartWgName()
    End Sub

    Private Sub ЗаполнитьВерсиюКлиента(старт As ДжейсонОбъект)
        Dim клиент As New Cls_WOT_клиент
        With ThisReplay.ClientVersion
            .FromExe = Значение(старт, "clientVersionFromExe")
            .FromXml = Значение(старт, "clientVersionFromXml")
            ' Basic is the version as the client's version.xml writes it ("v.1.14.0.5 #123"), which
            ' playback compares: the replay's text without the game's name before it.
            Dim изXml As String = Text.RegularExpressions.Regex.Match(.FromXml, "\d.*").Value
            .Basic = If(изXml <> "", "v." & изXml, .FromExe)
            .TwoDots = .BasicNoBuild
            ' Every version below is derived from BasicNoBuild or from ForPlay, so ForPlay must be
            ' set before the lookups that take it.
            .ForPlay = клиент.ОбрезатьНольСправаНомераВерсии(.BasicNoBuild)
            .LongDigits = клиент.ВычислитьLongВерсииКлиента(.BasicNoBuild)
            ' The icon, description, achievement and map-statistics lookups each get their own
            ' version string, computed from ForPlay, because each table has its own versions.
            .ForTankIcon = ДанныеWot.ВычислитьВерсиюДляИконкиТанка(.ForPlay)
            .ForTankIconBig = ДанныеWot.ВычислитьВерсиюДляБольшойИконкиТанка(.ForPlay)
            .ForTankDescr = ДанныеWot.ВычислитьВерсиюДляОписанияТанка(.ForPlay)
            .ForMapMini = .ForPlay
            .ForAchievementBig = ДанныеWot.ВычислитьВерсию_AchievementBig_String(.ForPlay)
            .ForMapStats = ДанныеWot.ВычислитьВерсию_StatsMap_Long(.ForPlay)
        End With
    End Sub

    Private Sub ЗаполнитьКарту(старт As ДжейсонОбъект)
        With ThisReplay.Arena.MapPrefs
            .КодКарты = Значение(старт, "mapName")
            .ИмяКартыКакВРеплее = Значение(старт, "mapDisplayName")
            ' The table string is "name|description". When the table has no name, the map name
            ' written in the replay is shown instead.
            Dim описание() As String = Split(ДанныеWot.ПолучитьСтрокуОписанийАрены(.КодКарты, ThisReplay.ClientVersion.ForPlay), "|")
            .РусскоеИмяКарты = If(описание(0) <> "", описание(0), .ИмяКартыКакВРеплее)
            If описание.Length > 1 Then .ОписаниеКарты = описание(1)
            Dim кодМиникарты As String = .КодКарты
            ' The minimap file name falls back to the map code when the table gives none. The
            ' layer file then appends the gameplay id: code "abc" with gameplay "ctf" gives
            ' "abc_ctf.png".
            .ИзображениеКарты = ДанныеWot.ПолучитьИмяФайла_Minimap(кодМиникарты, ThisReplay.ClientVersion.ForMapMini)
            If .ИзображениеКарты = "" Then .ИзображениеКарты = .КодКарты
            .ФайлИзображенияКарты = .ИзображениеКарты & ".png"
            .ФайлИзображенияСлоя = .ИзображениеКарты & "_" & ThisReplay.Arena.RollPrefs.GameplayID & ".png"
            .ИзображениеStatsMap = ДанныеWot.ПолучитьИмяФайла_MapStats(.КодКарты, ThisReplay.ClientVersion.ForMapStats)
            ' The map objects are keyed by the image name chosen above, not by the map code, so a
            ' map that shares another's image also shares its objects.
            .СтрокаОбъектов = New cls_DATA_map_obj().ПолучитьСтрокуОбъектов(.ИзображениеКарты, ThisReplay.Arena.RollPrefs.GameplayID)
            .СтрокаРазмеров = ДанныеWot.ПолучитьСтрокуРазмеровКарты(.КодКарты, ThisReplay.ClientVersion.ForPlay)
        End With
    End Sub

    ''' <summary>
    ''' Players are keyed by their vehicle's id in the battle. The start block gives each one, the
    ''' results add the account (players, avatars) and every vehicle used, and the end block adds
    ''' the tags at the battle's end with the suffix "_END" and the badges.
    ''' </summary>
    Private Sub ЗаполнитьИгроков(старт As ДжейсонОбъект, итоги As ДжейсонОбъект, конец As ДжейсонОбъект)
        ' In older replays the results block can be missing, and then every lookup from it yields
        ' an empty object.
        Dim машиныСтарт As ДжейсонОбъект = Словарь(старт, "vehicles")
        Dim машиныИтоги As ДжейсонОбъект = Словарь(итоги, "vehicles")
        Dim аккаунты As ДжейсонОбъект = Словарь(итоги, "players")
        Dim аватары As ДжейсонОбъект = Словарь(итоги, "avatars")
        Dim фраги As ДжейсонОбъект = If(ReplayObjects.Count > 3, ReplayObjects(3), New ДжейсонОбъект)

        ' The players are the start block's vehicles in their order. Any battle id known only to
        ' the results is appended, so a player missing from the start block is still listed.
        Dim ключи As New List(Of String)(машиныСтарт.Словари.Keys)
        For Each ключ In машиныИтоги.ПеречисленияОбъектов.Keys
            If Not ключи.Contains(ключ) Then ключи.Add(ключ)
        Next

        For Each battleId In ключи
            Dim игрок As New Cls_WR_Gamer With {.BattleID = battleId}
            ДобавитьТеги(игрок.Tags, Словарь(машиныСтарт, battleId), "")

            Dim списокМашин As IDictionary(Of Integer, ДжейсонОбъект) = Nothing
            ' The results give each battle id a numbered list of the vehicles it used. Each
            ' vehicle gets its own entry, keyed by its number as text.
            If машиныИтоги.ПеречисленияОбъектов.TryGetValue(battleId, списокМашин) Then
                For Each номер In списокМашин.Keys
                    Dim машина As New Cls_WR_GamerVehicle
                    ДобавитьТеги(машина.Tags, списокМашин(номер), "")
                    игрок.Vehicles.Add(CStr(номер), машина)
                    ' The account id is taken from the first vehicle in the list that has one.
                    If игрок.WG_ID = "" Then игрок.WG_ID = Значение(списокМашин(номер), "accountDBID")
                    For Each код In Список(списокМашин(номер), "achievements")
                        ДобавитьАчивку(игрок, код, "")
                    Next
                Next
            End If
            ' A player with no entry in the results still gets one vehicle, so the loops below
            ' always have a vehicle to fill.
            If игрок.Vehicles.Count = 0 Then игрок.Vehicles.Add("0", New Cls_WR_GamerVehicle)

            ' Account tags and the front-line rank are looked up by the account id, so players
            ' without one get neither.
            If игрок.WG_ID <> "" Then
                ДобавитьТеги(игрок.Tags, Словарь(аккаунты, игрок.WG_ID), "")
                игрок.ЗваниеЛинияФронта_playerRank = Значение(Словарь(аватары, игрок.WG_ID), "playerRank")
            End If
            ' An end-block tag "x" is stored as "x_END" beside the start value. The frags block
            ' uses the same suffix, and on a clash the end block's value, added first, stays.
            Dim вКонце As ДжейсонОбъект = Словарь(конец, battleId)
            ДобавитьТеги(игрок.Tags, вКонце, "_END")
            If фраги.Словари.ContainsKey(battleId) Then ДобавитьТеги(игрок.Tags, фраги.Словари(battleId), "_END")
            ЗаполнитьНашивку(игрок, вКонце)

            игрок.Team = If(игрок.Tags.ContainsKey("team"), игрок.Tags("team"), "")
            игрок.VehicleType = Replace(Значение(Словарь(машиныСтарт, battleId), "vehicleType"), ":", "-")
            игрок.ЭтоНаблюдатель = игрок.VehicleType = "ussr-Observer"
            For Each машина In игрок.Vehicles.Values
                ' A vehicle without a typeCompDescr tag is skipped here. The player then falls
                ' back to the lookup by vehicle code below.
                Dim tcd As String = If(машина.Tags.ContainsKey("typeCompDescr"), машина.Tags("typeCompDescr"), "")
                ' The start block names only the vehicle the player started in, the first one.
                If tcd = "" OrElse игрок.TypeCompDescr <> "" Then Continue For
                игрок.TypeCompDescr = tcd
                ' The first player who used a typeCompDescr decides the vehicle code it maps to.
                ' Later players keep that mapping.
                If игрок.VehicleType <> "" AndAlso Not ThisReplay.Matrix.CollectionOf_typeCompDescr.ContainsKey(tcd) Then
                    ThisReplay.Matrix.CollectionOf_typeCompDescr.Add(tcd, игрок.VehicleType)
                End If
            Next
            ' For replays without results, the typeCompDescr comes from the built-in table of
            ' vehicle codes. An unknown code gives "".
            If игрок.TypeCompDescr = "" Then игрок.TypeCompDescr = ДанныеWot.Получить_typeCompDescr_по_коду_vehicleType(игрок.VehicleType)
            ' This is the reverse map, from vehicle code to typeCompDescr, and the first player
            ' with a code sets it.
            If игрок.VehicleType <> "" AndAlso Not ThisReplay.Matrix.CollectionOf_vehicleType.ContainsKey(игрок.VehicleType) Then
                ThisReplay.Matrix.CollectionOf_vehicleType.Add(игрок.VehicleType, игрок.TypeCompDescr)
            End If

            If игрок.WG_ID <> "" Then ЗапомнитьАккаунт(игрок.WG_ID, battleId)
            ' The keys were deduplicated above, so each battle id is added once.
            ThisReplay.Arena.Gamers.Add(battleId, игрок)
        Next

        ' Vehicles and the names that need every player: a changed vehicle is known by its
        ' typeCompDescr from the player that started in it.
        Dim номерВКоманде As New Dictionary(Of String, Integer)
        ' The player's pages. The kttc.ru link (the old window's, for the ru cluster) gets the
        ' current nick added by the result window; the WG profile lies on the cluster's own
        ' site, named as the statistics API names its hosts (na is .com).
        Dim сайтWG As String = КластерДляСтатистики(ThisReplay.Arena.ServerPrefs.ServerCluster)
        If сайтWG = "na" Then сайтWG = "com"
        ' This second pass needs the matrix from every player, so a vehicle a player switched to
        ' can be named from another player's start vehicle.
        For Each игрок In ThisReplay.Arena.Gamers.Values
            For Each машина In игрок.Vehicles.Values
                Dim tcd As String = If(машина.Tags.ContainsKey("typeCompDescr"), машина.Tags("typeCompDescr"), "")
                машина.Prefs.VehicleID = If(ThisReplay.Matrix.CollectionOf_typeCompDescr.ContainsKey(tcd), ThisReplay.Matrix.CollectionOf_typeCompDescr(tcd), игрок.VehicleType)
                ЗаполнитьМашину(машина.Prefs)
            Next
            ' Any player with more than one vehicle marks the battle as having vehicle changes.
            If игрок.Vehicles.Count > 1 Then ThisReplay.Arena.RollPrefs.ВБоюЕстьСменаМашин = True

            ' The name comes from the realName tag first, then the start block's "name", then the
            ' tag "name".
            Dim имя As String = If(игрок.Tags.ContainsKey("realName"), игрок.Tags("realName"), Значение(Словарь(машиныСтарт, игрок.BattleID), "name"))
            If имя = "" AndAlso игрок.Tags.ContainsKey("name") Then имя = игрок.Tags("name")
            Dim клан As String = If(игрок.Tags.ContainsKey("clanAbbrev"), игрок.Tags("clanAbbrev"), "")
            игрок.ПолныйНик = имя & If(клан <> "", "[" & клан & "]", "")
            игрок.НикДляКттс = имя
            If сайтWG = "ru" Then игрок.WebResourses.Ktts = "http://kttc.ru/wot/ru/user/"
            ' The profile link needs both an account id and a known cluster site. The "china"
            ' cluster gets no link.
            If игрок.WG_ID <> "" AndAlso сайтWG <> "" AndAlso сайтWG <> "china" Then
                игрок.WebResourses.WorldOfTanks = "https://worldoftanks." & сайтWG & "/community/accounts/" & игрок.WG_ID & "-" & имя & "/"
            End If
            ' A later player with the same name overwrites the earlier entry. ЗаполнитьАвтора
            ' falls back on this map when the author's account id is not yet known.
            If имя <> "" Then ThisReplay.Matrix.Nickname_BattleId(имя) = игрок.BattleID

            номерВКоманде(игрок.Team) = If(номерВКоманде.ContainsKey(игрок.Team), номерВКоманде(игрок.Team), 0) + 1
            игрок.ПозицияВкоманде = номерВКоманде(игрок.Team)
        Next
    End Sub

    Private Sub ЗаполнитьМашину(машина As Cls_WR_VehiclePreferences)
        With ThisReplay.ClientVersion
            машина.СтрокаОписания = ДанныеWot.ПолучитьСтрокуОписанийТанка(машина.VehicleID, .ForTankDescr)
            машина.ФайлИконкиМашины = ДанныеWot.ПолучитьИмяФайла_ИконкаТанка(машина.VehicleID, .ForTankIcon)
            машина.ФайлBigИконкиМашины = ДанныеWot.ПолучитьИмяФайла_БольшаяИконкаТанка(машина.VehicleID, .ForTankIconBig)
            машина.ФайлКонтурИконкиМашины = ДанныеWot.ПолучитьИмяФайла_КонтурнаяИконкаТанка(машина.VehicleID, .ForTankIcon)
        End With
        With ThisReplay.Arena.RollPrefs
            ' Val gives 0 for a missing tier, which never raises Уровеньбоя. The battle tier is
            ' the highest tier among all vehicles filled so far.
            Dim уровень As Integer = CInt(Val(машина.УровеньМашины))
            If уровень > .Уровеньбоя Then .Уровеньбоя = уровень
            ' Each class seen among the vehicles sets its flag. A class outside these five sets
            ' none.
            Select Case машина.ТипТехники
                Case "ЛТ" : .ТехникаВБою_ЛТ = True
                Case "СТ" : .ТехникаВБою_СТ = True
                Case "ТТ" : .ТехникаВБою_ТТ = True
                Case "ПТ" : .ТехникаВБою_ПТ = True
                Case "САУ" : .ТехникаВБою_САУ = True
            End Select
        End With
    End Sub

    ''' <summary>The badge chosen for the player: the first id of the first list of "badges".</summary>
    Private Sub ЗаполнитьНашивку(игрок As Cls_WR_Gamer, вКонце As ДжейсонОбъект)
        Dim код As String = ""
        Dim двойной As IDictionary(Of Integer, IDictionary(Of Integer, String)) = Nothing
        Dim простой As IDictionary(Of Integer, String) = Nothing
        ' The badges come either as a list of lists or as a flat list. The nested form is tried
        ' first, and the entry at key 0 of its list at key 0 wins.
        If вКонце.ПеречисленияДвойные.TryGetValue("badges", двойной) AndAlso двойной.Count > 0 AndAlso двойной(0).Count > 0 Then
            код = двойной(0)(0)
        ElseIf вКонце.ПеречисленияПростые.TryGetValue("badges", простой) AndAlso простой.Count > 0 Then
            код = простой(0)
        End If
        ' "0" or "" means the player shows no badge, so nothing is added.
        If код = "" OrElse код = "0" Then Exit Sub

        Dim нашивка As New BadgePreferences With {
            .Installed = True,
            .Код = код,
            .СтрокаОписания = ДанныеWot.ПолучитьСтрокуОписанийНашивки(код, ThisReplay.ClientVersion.ForPlay),
            .Иконка = ДанныеWot.ПолучитьИмяФайла_Нашивка(код, ThisReplay.ClientVersion.ForPlay),
            .БольшаяКартинка = ДанныеWot.ПолучитьИмяФайла_НашивкаБольшая(код, ThisReplay.ClientVersion.ForPlay)
        }
        игрок.Badge.Tags("badge") = код
        игрок.Badge.Prefs.Add("0", нашивка)
    End Sub

    ''' <summary>
    ''' An achievement of the player by its id, described from the tables. count is the total that
    ''' the results report for it ("" when none).
    ''' </summary>
    Private Sub ДобавитьАчивку(игрок As Cls_WR_Gamer, код As String, количество As String)
        If код = "" Then Exit Sub
        ' An achievement that is already present is not added again. Only a non-empty count
        ' replaces its stored count.
        If игрок.Achievments.ContainsKey(код) Then
            If количество <> "" Then игрок.Achievments(код).TagExtension = количество
            Exit Sub
        End If
        Dim ачивка As New Cls_WR_AchievementInfo With {
            .TagOriginal = код,
            .TagValue = код,
            .TagExtension = количество,
            .CodeHard = код,
            .PictNorm = ДанныеWot.ПолучитьИмяФайла_НаградаНаЛенту(код, ThisReplay.ClientVersion.ForPlay),
            .PictBig = ДанныеWot.ПолучитьИмяФайла_НаградаБольшая(код, ThisReplay.ClientVersion.ForAchievementBig)
        }
        ' name|description|condition###hero|approach|right place|ribbon|mode|section|type|weight
        Dim поля() As String = Split(ДанныеWot.ПолучитьСтрокуОписанийНаграды(код, ThisReplay.ClientVersion.ForPlay), "|")
        ' A description string with any other number of fields leaves the names and flags empty,
        ' but the achievement is still added with its pictures.
        If поля.Length = 10 Then
            ачивка.NameRussian = поля(0)
            ачивка.DescRussian = поля(1)
            ачивка.ConditionRussian = поля(2)
            ачивка.Approach = поля(3) = "True"
            ачивка.RightPlace = поля(4) = "True"
            ачивка.WithRibbon = поля(5) = "True"
            ачивка.Mode = поля(6)
            ачивка.Section = поля(7)
            ачивка.Type = поля(8)
            ачивка.Weight = CSng(Val(Replace(поля(9), ",", ".")))
            ачивка.Name = поля(0)
        End If
        игрок.Achievments.Add(код, ачивка)
    End Sub

    Private Sub ЗаполнитьАвтора(старт As ДжейсонОбъект)
        With ThisReplay.Author
            .WgId = Значение(старт, "playerID")
            ' The author's battle id normally comes from the account map filled in
            ' ЗаполнитьИгроков. Without a match, for example with no results and so no
            ' accountDBID, the nickname map gives it and the account is recorded here.
            If ThisReplay.Matrix.WgId_BattleId.ContainsKey(.WgId) Then
                .BattleId = ThisReplay.Matrix.WgId_BattleId(.WgId)
            Else
                .BattleId = ThisReplay.Matrix.Nickname_BattleId(Значение(старт, "playerName"))
                If .WgId <> "" Then
                    ThisReplay.Arena.Gamers(.BattleId).WG_ID = .WgId
                    ЗапомнитьАккаунт(.WgId, .BattleId)
                End If
            End If
            Dim автор As Cls_WR_Gamer = ThisReplay.Arena.Gamers(.BattleId)
            .Team = автор.Team
            .typeCompDescr = автор.TypeCompDescr
            ' The nation is read from the vehicle keyed "0", so the author is expected to have a
            ' vehicle under that key.
            .НацияДляОтметок = автор.Vehicles("0").Prefs.НацияМашины
            .SquadId = If(автор.Tags.ContainsKey("prebattleID"), автор.Tags("prebattleID"), "")
        End With

        ' Platoons: players of one team with the same prebattleID. The author's platoon gets the
        ' gold icon, the others silver, numbered in the order of the players.
        Dim взводы As New Dictionary(Of String, Integer)
        For Each игрок In ThisReplay.Arena.Gamers.Values
            ' A player with no prebattleID counts as "0", which means no platoon.
            Dim взвод As String = If(игрок.Tags.ContainsKey("prebattleID"), игрок.Tags("prebattleID"), "0")
            If взвод = "0" OrElse взвод = "" Then Continue For
            ' A player counts in a platoon only with another player of the same team who has the
            ' same prebattleID. A lone id, after the check below, gets no icon.
            Dim членов As Integer = ThisReplay.Arena.Gamers.Values.Where(Function(г) г.Team = игрок.Team AndAlso г.Tags.ContainsKey("prebattleID") AndAlso г.Tags("prebattleID") = взвод).Count
            If членов < 2 Then Continue For
            ' Numbers are counted per team in the order the platoons are first met. Example: the
            ' second distinct platoon in team "2" gets key "2|<id>" and number 2.
            If Not взводы.ContainsKey(игрок.Team & "|" & взвод) Then взводы.Add(игрок.Team & "|" & взвод, взводы.Keys.Where(Function(к) к.StartsWith(игрок.Team & "|")).Count + 1)
            игрок.НомерВзвода = взводы(игрок.Team & "|" & взвод)
            ' The author's own platoon is recognized by team and prebattleID. Its members, other
            ' than the author, go into Squaders.
            Dim свой As Boolean = игрок.Team = ThisReplay.Author.Team AndAlso взвод = ThisReplay.Author.SquadId
            игрок.КартинкаВзвода = If(свой, "squad_gold_", "squad_silver_") & игрок.НомерВзвода & ".png"
            If свой AndAlso игрок.BattleID <> ThisReplay.Author.BattleId Then ThisReplay.Author.Squaders.Add(игрок.BattleID)
        Next
    End Sub

    Private Sub ЗаполнитьКоманды(общее As ДжейсонОбъект)
        Dim здоровье As ДжейсонОбъект = Словарь(общее, "teamHealth")
        ' Both teams are always created, even without teamHealth, so the later TeamPrefs("1") and
        ' TeamPrefs("2") lookups find them.
        For Each команда In {"1", "2"}
            Dim настройки As New Cls_WR_TeamPreferences With {.КоличествоХитПойнтов = CInt(Val(Значение(здоровье, команда)))}
            For Each игрок In ThisReplay.Arena.Gamers.Values.Where(Function(г) г.Team = команда)
                настройки.ИгрокиЭтойКоманды.Add(игрок.ПолныйНик)
            Next
            ThisReplay.Arena.TeamPrefs.Add(команда, настройки)
        Next
        ' Example: teamHealth 45000 and 43200 gives "45000 vs 43200". With no teamHealth the text
        ' is left unset.
        If здоровье.Кортежи.Count > 0 Then
            ThisReplay.Arena.RollPrefs.КтоПротивКого = ThisReplay.Arena.TeamPrefs("1").КоличествоХитПойнтов & " vs " & ThisReplay.Arena.TeamPrefs("2").КоличествоХитПойнтов
        End If
    End Sub

    ''' <summary>
    ''' The author's own results: details per opponent, credits, experience, achievements.
    ''' </summary>
    Private Sub ЗаполнитьЛичныеИтоги(личное As ДжейсонОбъект)
        Dim автор As Cls_WR_Gamer = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId)
        Dim первое As ДжейсонОбъект = Nothing
        ' The personal results are keyed by the typeCompDescr of each vehicle the author used,
        ' next to one "avatar" entry.
        For Each tcd In личное.Словари.Keys
            If tcd = "avatar" Then Continue For
            Dim итоги As ДжейсонОбъект = личное.Словари(tcd)
            ' The economy and marks on gun are taken from the first vehicle's results in the
            ' dictionary's order.
            If первое Is Nothing Then первое = итоги
            Dim машина As Cls_WR_GamerVehicle = автор.Vehicles.Values.FirstOrDefault(Function(м) м.Tags.ContainsKey("typeCompDescr") AndAlso м.Tags("typeCompDescr") = tcd)
            ' A typeCompDescr that matches no vehicle is filed under the vehicle keyed "0".
            If машина Is Nothing Then машина = автор.Vehicles("0")

            ' details: "(battleId, typeCompDescr)" or, in older replays, "battleId".
            Dim детали As ДжейсонОбъект = Словарь(итоги, "details")
            For Each ключ In детали.Словари.Keys
                ' Example: "(12345, 1025)" gives opponent "12345" with index "1025". An older
                ' "12345" gives index "0".
                Dim части() As String = ключ.Trim("("c, ")"c).Split(","c)
                Dim противник As String = части(0).Trim()
                Dim индекс As String = If(части.Length > 1, части(1).Trim(), "0")
                If Not машина.Opponents.ContainsKey(противник) Then машина.Opponents.Add(противник, New Cls_WR_Opponent)
                машина.Opponents(противник).TagsByIndex(индекс) = New Dictionary(Of String, String)(детали.Словари(ключ).Кортежи)
                With детали.Словари(ключ).Кортежи
                    ' An opponent spotted or damaged under several vehicles or indexes is added
                    ' once for each, so these lists can hold repeats.
                    If .ContainsKey("spotted") AndAlso Val(.Item("spotted")) > 0 Then автор.Result.СписокЗасвеченных.Add(противник)
                    If .ContainsKey("damageDealt") AndAlso Val(.Item("damageDealt")) > 0 Then автор.Result.СписокПолучившихУрон.Add(противник)
                End With
            Next

            For Each код In Список(итоги, "achievements")
                ДобавитьАчивку(автор, код, "")
            Next
            Dim всплывающие As IDictionary(Of Integer, IDictionary(Of Integer, String)) = Nothing
            ' Each dossierPopUps entry pairs an achievement id with its count. Shorter entries are
            ' skipped.
            If итоги.ПеречисленияДвойные.TryGetValue("dossierPopUps", всплывающие) Then
                For Each пара In всплывающие.Values
                    If пара.Count > 1 Then ДобавитьАчивку(автор, пара(0), пара(1))
                Next
            End If
        Next
        ' No per-vehicle results means no marks on gun, no economy and no medal strip.
        If первое Is Nothing Then Exit Sub

        автор.ПолученоОтметокНаСтвол = CInt(Val(Значение(первое, "marksOnGun")))
        ЗаполнитьЭкономику(первое)

        ' The medal strip: the right side holds the medals its table row places there, those with
        ' a ribbon first; the rest go to the left. Each side is ordered by the table's weight.
        With ThisReplay.RollResult
            ' Achievements with a ribbon come first, then by ascending weight. The right side and
            ' the left side each keep this order.
            For Each ачивка In автор.Achievments.Values.OrderBy(Function(а) If(а.WithRibbon, 0, 1)).ThenBy(Function(а) а.Weight)
                .АчивкиНаЛенте.Add(ачивка.TagOriginal, ачивка)
                If ачивка.RightPlace Then
                    .АчивкиСправа.Add(ачивка.TagOriginal)
                    If ачивка.WithRibbon Then .МедалейСЛентой += 1
                Else
                    .АчивкиСлева.Add(ачивка.TagOriginal)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Credits and experience of the author. Costs are shown as negative amounts and summed into
    ''' ВсеЗатраты as a positive one.
    ''' </summary>
    Private Sub ЗаполнитьЭкономику(итоги As ДжейсонОбъект)
        ' Val turns a missing or non-numeric value into 0, so every missing amount below counts as
        ' 0.
        Dim ч = Function(имя As String) CInt(Val(Значение(итоги, имя)))
        Dim первыйЭлемент = Function(имя As String) As Integer
                                ' Some costs come as a list; its first element is used, and when
                                ' there is no list the plain value is used.
                                Dim элементы As List(Of String) = Список(итоги, имя)
                                Return If(элементы.Count > 0, CInt(Val(элементы(0))), ч(имя))
                            End Function
        ' Example: premiumCreditsFactor100 = 150 gives 1.5, and premiumCreditsFactor10 = 15 also
        ' gives 1.5. When neither is present the factor is 1.5.
        Dim множитель = Function(имя100 As String, имя10 As String) As Double
                            If итоги.Кортежи.ContainsKey(имя100) Then Return Val(итоги.Кортежи(имя100)) / 100
                            If итоги.Кортежи.ContainsKey(имя10) Then Return Val(итоги.Кортежи(имя10)) / 10
                            Return 1.5
                        End Function
        Dim премиумСеребро As Double = множитель("premiumCreditsFactor100", "premiumCreditsFactor10")
        Dim премиумОпыт As Double = множитель("premiumXPFactor100", "premiumXPFactor10")
        ' Example: dailyXPFactor10 = 20 gives 2. A missing value gives 0, raised to 1.
        Dim первая As Integer = Math.Max(1, ч("dailyXPFactor10") \ 10)
        Dim ремонт As Integer = ч("autoRepairCost")
        Dim снаряды As Integer = первыйЭлемент("autoLoadCost")
        Dim снаряжение As Integer = первыйЭлемент("autoEquipCost")

        With ThisReplay.RollResult
            .ПремиумАккаунтВключен = LCase(Значение(итоги, "isPremium")) = "true"
            .ПолученоЗолота = ч("gold")
            .ПолученоБон = ч("crystal")
            ' Costs are stored negative for display, while ВсеЗатраты below adds the positive
            ' amounts.
            .Серебро_Ремонт = -ремонт
            .Серебро_ПополнениеБоекомплекта = -снаряды
            .Серебро_ПополнениеСнаряжения = -снаряжение
            .Серебро_Штраф = -ч("creditsPenalty")
            ' Each line is filled twice, without premium (factor 1.0) and with the premium factor.
            ' Only the amounts earned and the ally penalty and compensation are scaled. Example:
            ' originalCredits 20000 at 1.5 gives 30000.
            For Each пара In {(.Серебро_БезПремиума, 1.0), (.Серебро_ПодПремиумом, премиумСеребро)}
                пара.Item1.НачисленоЗаБой = CInt(ч("originalCredits") * пара.Item2)
                пара.Item1.БонусЗаБоевыеЗадачиИСобытия = ч("eventCredits")
                пара.Item1.ШтрафЗаУронСоюзникам = -CInt(ч("creditsPenalty") * пара.Item2)
                пара.Item1.КомпенсацияЗаУронОтСоюзников = CInt(ч("creditsContributionIn") * пара.Item2)
                пара.Item1.ВсеЗатраты = ремонт + снаряды + снаряжение
            Next
            .СереброНаЛенту = ч("credits")
            ' The net amount is the Итого of the row that matches the account's premium state.
            .СереброЧистыми = If(.ПремиумАккаунтВключен, .Серебро_ПодПремиумом, .Серебро_БезПремиума).Итого

            For Each пара In {(.Опыт_БезПремиума, 1.0), (.Опыт_ПодПремиумом, премиумОпыт)}
                пара.Item1.НачисленоЗаБой = CInt(ч("originalXP") * пара.Item2)
                пара.Item1.ШтрафЗаУронСоюзникам = -CInt(ч("xpPenalty") * пара.Item2)
                пара.Item1.НадбавкаЗаУровеньПремиумМашины = ч("premiumVehicleXP")
                пара.Item1.ЗаИгруВзводом = ч("squadXP")
                пара.Item1.БонусЗаБоевыеЗадачиИСобытия = ч("eventXP")
                пара.Item1.НаградаЗаПервуюПобедуВДень = первая
            Next
            For Each пара In {(.ОпытСвободный_БезПремиума, 1.0), (.ОпытСвободный_ПодПремиумом, премиумОпыт)}
                пара.Item1.НачисленоЗаБой = CInt(ч("originalFreeXP") * пара.Item2)
                пара.Item1.БонусЗаБоевыеЗадачиИСобытия = ч("eventFreeXP")
                пара.Item1.НаградаЗаПервуюПобедуВДень = первая
            Next
            .ОпытНаЛенту = ч("xp")
            ' Experience follows the same rule as credits: the premium row is used only when
            ' isPremium is "true", compared without regard to case.
            .ОпытЧистый = If(.ПремиумАккаунтВключен, .Опыт_ПодПремиумом, .Опыт_БезПремиума).Итого
        End With
    End Sub

    ''' <summary>Each team's outcome, the battle's length and the author's results table.</summary>
    Private Sub ЗаполнитьИтогиБоя(общее As ДжейсонОбъект)
        Dim победитель As String = Значение(общее, "winnerTeam")
        Dim причина As String = Значение(общее, "finishReason")
        Dim секунд As Integer = CInt(Val(Значение(общее, "duration")))
        With ThisReplay.RollResult
            .Duration = секунд
            ' Example: 437 seconds give "7:17". Seconds are always two digits, so 65 seconds give
            ' "1:05".
            .Продолжительность = секунд \ 60 & ":" & (секунд Mod 60).ToString("00")
            For Each команда In {"1", "2"}
                ' Players with no team match neither "1" nor "2" and are counted in no team.
                Dim игроки = ThisReplay.Arena.Gamers.Values.Where(Function(г) г.Team = команда).ToList()
                Dim результат As New TeamResult With {
                    .ВсегоБойцов = игроки.Count,
                    .ВыжившихБойцов = игроки.Where(Function(г) г.IsAlive).Count,
                    .НанесеноУрона = игроки.Sum(Function(г) г.Result.НанесеноУрона),
                    .УничтоженоПротивников = ThisReplay.Arena.Gamers.Values.Where(Function(г) г.Team <> команда AndAlso г.Team <> "" AndAlso Not г.IsAlive).Count
                }
                ' winnerTeam "0" is a draw, and "" leaves the result text unset for both teams.
                If победитель = команда Then
                    результат.РезультатБоя = "ПОБЕДА!"
                ElseIf победитель = "0" Then
                    результат.РезультатБоя = "НИЧЬЯ"
                ElseIf победитель <> "" Then
                    результат.РезультатБоя = "ПОРАЖЕНИЕ"
                End If
                результат.РезультатБояРасширенно = ПричинаОкончанияБоя(причина, победитель = команда)
                .TeamsResult.Add(команда, результат)
            Next
            ' Only replays with results have the per-opponent data that the results panels are
            ' built from.
            If ThisReplay.FileOnHdd.IsFullReplay Then
                Dim автор As Cls_WR_Gamer = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId)
                .ПодробнаяТаблицаРезультатов_новыйUI = автор.ПолучитьЛевуюПанельДляФормыИтогов() & автор.ПолучитьПравуюПанельДляФормыИтогов()
            End If
            ' How the vehicles ended: "<reason>x<count>" for each death reason, as in "0x5,1x2".
            .ХешКодовУничтожения = String.Join(",", ThisReplay.Arena.Gamers.Values.
                SelectMany(Function(г) г.Vehicles.Values).Where(Function(м) м.Tags.ContainsKey("deathReason")).
                GroupBy(Function(м) м.Tags("deathReason")).OrderBy(Function(г) г.Key).
                Select(Function(г) г.Key & "x" & г.Count()))
        End With
        ' Counted over all players, including those without a team.
        ThisReplay.Arena.RollPrefs.КолвоНеЖивыхИгроков = ThisReplay.Arena.Gamers.Values.Where(Function(г) Not г.IsAlive).Count
        ThisReplay.Arena.RollPrefs.ВБоюЕстьАнонимы = ThisReplay.Arena.Gamers.Values.Any(Function(г) г.АнонимныйНикВлючен)
    End Sub

    Private Function ПричинаОкончанияБоя(причина As String, победа As Boolean) As String
        Select Case причина
            ' Reasons 1 and 2 are worded from the given team's side. Any code other than 1, 2 or 3
            ' gives "".
            Case "1" : Return If(победа, "Все машины противника уничтожены", "Все машины вашей команды уничтожены")
            Case "2" : Return If(победа, "База противника захвачена", "Ваша база захвачена")
            Case "3" : Return "Время боя истекло"
            Case Else : Return ""
        End Select
    End Function

    Private Function РежимИгрыПоТипуБоя(тип As Integer) As String
        Select Case тип
            ' Several type codes share one mode. Any code not listed, 0 included, is treated as a
            ' random battle.
            Case 1 : Return СписокРежимов.СлучайныйБой
            Case 2 : Return СписокРежимов.ТренировочныйБой
            Case 3 : Return СписокРежимов.РотныйБой
            Case 4, 13, 14 : Return СписокРежимов.Турнир
            Case 6 : Return СписокРежимов.УчебныйБой
            Case 7, 11 : Return СписокРежимов.КомандныйБой
            Case 9, 19 : Return СписокРежимов.Вылазка
            Case 10, 20 : Return СписокРежимов.БитваЗаУкрепрайон
            Case 12 : Return СписокРежимов.ГлобальнаяКарта
            Case 21 : Return СписокРежимов.РанговыйБой
            Case 22 : Return СписокРежимов.БоевоеОбучение
            Case 23, 24 : Return СписокРежимов.ГенеральноеСражение
            Case 26, 27 : Return СписокРежимов.ЛинияФронта
            Case Else : Return СписокРежимов.СлучайныйБой
        End Select
    End Function

    ''' <summary>Joins a player's account to his battle id, and to the cluster statistics ask.</summary>
    Private Sub ЗапомнитьАккаунт(wgId As String, battleId As String)
        ' Both directions are kept, so the account id and the battle id can each be found from the
        ' other.
        ThisReplay.Matrix.WgId_BattleId(wgId) = battleId
        ThisReplay.Matrix.BattleId_WgId(battleId) = wgId
        Dim кластер As String = КластерДляСтатистики(ThisReplay.Arena.ServerPrefs.ServerCluster)
        ' Accounts on a server whose cluster has no statistics word get no cluster entry.
        If кластер <> "" Then ThisReplay.Matrix.WgId_Cluster(wgId) = кластер
    End Sub

    ''' <summary>The cluster words of the statistics requests: ru, eu, na, asia, china.</summary>
    Private Function КластерДляСтатистики(кластерСервера As String) As String
        ' The match is exact and case-sensitive, so any other spelling of a server cluster gives
        ' "".
        Select Case кластерСервера
            Case "RU" : Return "ru"
            Case "EU", "PL" : Return "eu"
            Case "USA" : Return "na"
            Case "Asia", "Australia" : Return "asia"
            Case "China" : Return "china"
            Case Else : Return ""
        End Select
    End Function

#End Region

#Region "Имена для сортировки"

    ''' <summary>
    ''' The folder levels and the new file name that the user's masks ask for (sorting): the
    ''' folder as "\level1\level2", the name as its parts joined by " - ".
    ''' </summary>
    Private Sub ЗаполнитьИменаДляСортировки()
        ' Example: a sorting mask of map and result gives "\<map name>\<result>". A part that
        ' comes out empty adds no folder level.
        Dim папка As String = ""
        For Each ключ In GlobalPref.FileSortingMask
            Dim часть As String = ЧастьИмени(ЗначениеДляИмени(ключ))
            If часть <> "" Then папка &= "\" & часть
        Next
        ThisReplay.FileOnHdd.FilePathForResort = папка

        ' An empty rename mask leaves FileNameForRename as the current file name.
        If GlobalPref.FileRenameMask.Count > 0 Then
            Dim части As New List(Of String)
            For Each ключ In GlobalPref.FileRenameMask
                Dim часть As String = ЧастьИмени(ЗначениеДляИмени(ключ))
                If часть <> "" Then части.Add(часть)
            Next
            ' Non-empty parts are joined with " - " and the extension is always ".wotreplay", even
            ' for a moulage file.
            ThisReplay.FileOnHdd.FileNameForRename = String.Join(" - ", части) & ".wotreplay"
        End If
    End Sub

    Private Function ЗначениеДляИмени(ключ As String) As String
        Dim автор As Cls_WR_Gamer = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId)
        Dim машина As Cls_WR_VehiclePreferences = автор.Vehicles("0").Prefs
        Dim итог As TeamResult = Nothing
        ' TryGetValue leaves итог as Nothing when the author's team has no result, and the Result
        ' keys then give "".
        ThisReplay.RollResult.TeamsResult.TryGetValue(ThisReplay.Author.Team, итог)
        ' Any team other than "1", including "", takes team "1" as the enemy, which always exists
        ' in TeamPrefs.
        Dim противник As String = If(ThisReplay.Author.Team = "1", "2", "1")
        Select Case ключ
            Case "GameVer" : Return ThisReplay.ClientVersion.TwoDots
            Case "ClientVer" : Return ThisReplay.ClientVersion.ForPlay
            ' The mastery mark is read from the author's vehicle in the personal results, keyed by
            ' the author's typeCompDescr. Without results the lookups yield "".
            Case "ClassSign" : Return Классность(Значение(Словарь(Словарь(ReplayObjectsИли(1), "personal"), ThisReplay.Author.typeCompDescr), "markOfMastery"))
            Case "MapRus" : Return ThisReplay.Arena.MapPrefs.РусскоеИмяКарты
            Case "VehicleRus" : Return машина.Машина
            Case "NickName" : Return автор.Name
            Case "NickWithClan" : Return автор.ПолныйНик
            Case "GameMode" : Return ThisReplay.Arena.RollPrefs.РежимИгры
            Case "BattleTypeRus" : Return ThisReplay.Arena.RollPrefs.ВидБоя
            Case "VehicleType" : Return машина.ТипТехники
            Case "battleType" : Return CStr(ThisReplay.Arena.RollPrefs.BattleType)
            Case "finishReason" : Return If(ThisReplay.CommonTags.ContainsKey("finishReason"), ThisReplay.CommonTags("finishReason"), "")
            Case "gameplayID" : Return ThisReplay.Arena.RollPrefs.GameplayID
            Case "Cluster" : Return ThisReplay.Arena.ServerPrefs.ServerCluster
            Case "BlogerEnemyTeam" : Return ThisReplay.Arena.TeamPrefs(противник).КодБлогера
            Case "BlogerAllyTeam" : Return If(ThisReplay.Arena.TeamPrefs.ContainsKey(ThisReplay.Author.Team), ThisReplay.Arena.TeamPrefs(ThisReplay.Author.Team).КодБлогера, "")
            Case "Map" : Return ThisReplay.Arena.MapPrefs.КодКарты
            Case "Result" : Return If(итог Is Nothing, "", итог.РезультатБоя)
            Case "ResultExt" : Return If(итог Is Nothing, "", итог.РезультатБояРасширенно)
            Case "Respawn" : Return ThisReplay.Author.Team
            Case "Server" : Return ThisReplay.Arena.ServerPrefs.ServerName
            Case "Rang" : Return автор.ТекущийРанг
            Case "Shevron" : Return автор.ТекущийРанговыйШеврон
            Case "BattleDate" : Return ThisReplay.Arena.RollDate.ДатаВремя
            Case "BattleLevel" : Return CStr(ThisReplay.Arena.RollPrefs.Уровеньбоя)
            Case "StandartWgName" : Return Get_StandartWgName()
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The mark numbers run opposite to the class numbers: 1 gives class 3 and 3 gives class 1.
    ''' </summary>
    Private Function Классность(markOfMastery As String) As String
        Select Case markOfMastery
            Case "0" : Return "нет классности"
            Case "1" : Return "3"
            Case "2" : Return "2"
            Case "3" : Return "1"
            Case "4" : Return "_мастер"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>A text fit for one part of a path: characters a file name can't hold become "-".</summary>
    Private Function ЧастьИмени(имя As String) As String
        If имя Is Nothing Then Return ""
        ' On Unix the invalid set holds only '/' and NUL, so '\' is added to keep one part from
        ' becoming two folder levels.
        For Each c As Char In IO.Path.GetInvalidFileNameChars().Concat({"\"c, "/"c})
            имя = имя.Replace(c, "-"c)
        Next
        ' Trimming can turn a part made only of spaces into "", which the callers then leave out.
        Return имя.Trim()
    End Function

#End Region

    ''' <summary>The standard file name stem of the game: date-time_vehicle_map.</summary>
    Public Function Get_StandartWgName() As String
        Dim машина As String = ""
        ' Guarded because this also runs while ЗаполнитьРеплей is still filling. An unknown author
        ' gives an empty vehicle segment, as in "date__map".
        If ThisReplay.Arena.Gamers.ContainsKey(ThisReplay.Author.BattleId) Then машина = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).VehicleType
        Return ThisReplay.Arena.RollDate.ДатаВремяWG & "_" & машина & "_" & ThisReplay.Arena.MapPrefs.КодКарты
    End Function

#Region "Чтение JSON"

    Private Function ReplayObjectsИли(индекс As Integer) As ДжейсонОбъект
        ' A missing index yields an empty object, so the chained lookups on it give "" instead of
        ' throwing.
        Return If(ReplayObjects.Count > индекс, ReplayObjects(индекс), New ДжейсонОбъект)
    End Function

    Private Function Словарь(объект As ДжейсонОбъект, имя As String) As ДжейсонОбъект
        Dim результат As ДжейсонОбъект = Nothing
        ' Nothing and a missing key both give a new empty object, so calls can be chained, as in
        ' Словарь(Словарь(x, "a"), "b").
        If объект IsNot Nothing AndAlso объект.Словари.TryGetValue(имя, результат) Then Return результат
        Return New ДжейсонОбъект
    End Function

    Private Function Значение(объект As ДжейсонОбъект, имя As String) As String
        Dim результат As String = Nothing
        ' Nothing and a missing key both give "", which Val and the comparisons treat as absent.
        If объект IsNot Nothing AndAlso объект.Кортежи.TryGetValue(имя, результат) Then Return результат
        Return ""
    End Function

    Private Function Список(объект As ДжейсонОбъект, имя As String) As List(Of String)
        Dim список1 As IDictionary(Of Integer, String) = Nothing
        ' Empty entries are dropped, so callers never handle an empty achievement id or cost.
        If объект.ПеречисленияПростые.TryGetValue(имя, список1) Then Return список1.Values.Where(Function(з) з <> "").ToList()
        Return New List(Of String)
    End Function

    ''' <summary>Copies the flat values of the object; an existing tag keeps its value.</summary>
    Private Sub ДобавитьТеги(теги As Dictionary(Of String, String), объект As ДжейсонОбъект, суффикс As String)
        ' A key that is already present keeps its earlier value, so whichever source is copied
        ' first wins.
        For Each пара In объект.Кортежи
            If Not теги.ContainsKey(пара.Key & суффикс) Then теги.Add(пара.Key & суффикс, пара.Value)
        Next
    End Sub

#End Region

End Module
End Namespace
