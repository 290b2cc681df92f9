''' <summary>
''' The compiled-in reference tables (Cls_Texts_*_keys, Cls_Picts_*, Cls_CompDescr,
''' cls_DATA_statistics), read the way the replay reader reads them.
''' </summary>
Public Class DataTablesTests

    <Fact>
    Public Sub ТаблицыДаютТекстыИКартинкиКодовРеплея()
        Dim данные As New Cls_GetWotData
        ' A client newer than any listed falls back to the newest listed version.
        Dim версия As String = данные.ВычислитьВерсиюДляОписанияТанка("1.14.1")
        Assert.Equal("1.14.0.5", версия)

        ' id | name | tier | country | typeCompDescr | picture number
        For Each строка In {"ussr-R04_T-34|T-34|5|СССР|1025|1", "germany-G04_PzVI_Tiger_I|Tiger I|7|Германия|1297|2",
                            "usa-A05_M4_Sherman|M4 Sherman|5|США|1313|3", "uk-GB21_Cromwell|Cromwell|6|Британия|5457|4",
                            "france-F17_AMX_13_90|AMX 13 90|8|Франция|4417|5", "ussr-R07_T-34-85|Т-34-85|6|СССР|1793|6"}
            ' ч holds the six fields of the row, in the order the comment above gives.
            Dim ч = Split(строка, "|")
            Dim машина As New Cls_WR_VehiclePreferences With {.VehicleID = ч(0)}
            машина.СтрокаОписания = данные.ПолучитьСтрокуОписанийТанка(ч(0), версия)
            Assert.Equal({ч(1), ч(2), ч(3), ч(4)},
                         {машина.Машина, машина.УровеньМашины, машина.СтранаМашины, данные.Получить_typeCompDescr_по_коду_vehicleType(ч(0))})
            ' The picture number is shared by the small icon, the big icon and the contour. The
            ' big icon alone is looked up under its own computed version.
            Assert.Equal({"vehicle_" & ч(5) & ".png", "vehicle_big_" & ч(5) & ".png", "veh_contour_" & ч(5) & ".png"},
                         {данные.ПолучитьИмяФайла_ИконкаТанка(ч(0), версия),
                          данные.ПолучитьИмяФайла_БольшаяИконкаТанка(ч(0), данные.ВычислитьВерсиюДляБольшойИконкиТанка(версия)),
                          данные.ПолучитьИмяФайла_КонтурнаяИконкаТанка(ч(0), версия)})
        Next

        ' The award row is pipe-separated: field 0 is the name, and field 8 is "repeatable" here.
        Dim воин = Split(данные.ПолучитьСтрокуОписанийНаграды("79", версия), "|")
        Assert.Equal({"«Воин»", "repeatable"}, {воин(0), воин(8)})
        Assert.StartsWith("«Разведчик»|", данные.ПолучитьСтрокуОписанийНаграды("83", версия))
        Assert.StartsWith("Медаль Пула|", данные.ПолучитьСтрокуОписанийНаграды("120", версия))
        Assert.Equal("achievment_3.png", данные.ПолучитьИмяФайла_НаградаНаЛенту("120", версия))
        ' The big award picture also uses a version computed from the client version, like the big
        ' vehicle icon.
        Assert.Equal("achievment_big_1.png", данные.ПолучитьИмяФайла_НаградаБольшая("79", данные.ВычислитьВерсию_AchievementBig_String(версия)))

        ' The badge reads its name and background colour from the description string given here.
        Dim нашивка As New BadgePreferences With {.СтрокаОписания = данные.ПолучитьСтрокуОписанийНашивки("33", версия)}
        Assert.Equal({"Турнирное золото", "gold"}, {нашивка.Название, нашивка.ЦветФона})
        Assert.StartsWith("Турнирное серебро|", данные.ПолучитьСтрокуОписанийНашивки("34", версия))
        Assert.Equal({"badges_2.png", "badges_big_1.png"}, {данные.ПолучитьИмяФайла_Нашивка("34", версия), данные.ПолучитьИмяФайла_НашивкаБольшая("33", версия)})

        Assert.StartsWith("Карелия|Болота", данные.ПолучитьСтрокуОписанийАрены("01_karelia", версия))
        ' The map size string is compared as a literal.
        Assert.Equal("x'1000'-500'y'1000'500", данные.ПолучитьСтрокуРазмеровКарты("01_karelia", версия))
        Dim карта As String = "karelia"
        ' The minimap is looked up by the map name without its number prefix, unlike the arena row
        ' above.
        Assert.Equal("01_karelia_v9", данные.ПолучитьИмяФайла_Minimap(карта, версия))
        Assert.Equal("map_stats_1.jpg", данные.ПолучитьИмяФайла_MapStats("01_karelia", данные.ВычислитьВерсию_StatsMap_Long(версия)))
    End Sub

    <Fact>
    Public Sub РейтингиБояБерутОжидаемыеЗначенияИзТаблиц()
        ' The T-34 code, put on a fresh current replay.
        Dim игрок = СыгравшийНа("1025")
        ' T-34, tier 5: expDamage 656, expSpot 1.24, expFrag 0.97 give WN8 2810; EFF 1000*10/7*0.33+500+450.
        Assert.Equal({2810, 1421}, {игрок.Result.Рейтинг_WN8, игрок.Result.Рейтинг_EFF})
    End Sub

    <Fact>
    Public Sub КодВнеТаблицДаётЗапасноеЗначение()
        Dim данные As New Cls_GetWotData
        ' An unknown vehicle gets a fixed placeholder row, a placeholder icon and an empty code
        ' rather than an error.
        Assert.Equal("страна@--@И@0@неизвестно@неизвестно", данные.ПолучитьСтрокуОписанийТанка("ussr-R999_Unknown", "1.14.0.5"))
        Assert.Equal("vehicle_noImage.png", данные.ПолучитьИмяФайла_ИконкаТанка("ussr-R999_Unknown", "1.14.0.5"))
        Assert.Equal("", данные.Получить_typeCompDescr_по_коду_vehicleType("ussr-R999_Unknown"))
        ' With a code outside the tables, EFF falls back to -1.
        Assert.Equal(-1, СыгравшийНа("99999").Result.Рейтинг_EFF)
    End Sub

    ''' <summary>A player of the current replay with one vehicle (1000 damage, 2 kills, 3 spotted), its results written as a replay read writes them.</summary>
    Private Function СыгравшийНа(typeCompDescr As String) As Cls_WR_Gamer
        УстановитьТипыЗначений()
        ' Replaces the global current replay, so this player is the only one in its arena.
        ThisReplay = New Cls_WR__CurrentReplay
        Dim игрок As New Cls_WR_Gamer With {.BattleID = "1"}
        Dim машина As New Cls_WR_GamerVehicle
        машина.Tags.Add("typeCompDescr", typeCompDescr)
        машина.Tags.Add("damageDealt", "1000")
        машина.Tags.Add("kills", "2")
        машина.Tags.Add("spotted", "3")
        игрок.Vehicles.Add("0", машина)
        ' The player is keyed by its BattleID "1", and its one vehicle by "0".
        ThisReplay.Arena.Gamers.Add("1", игрок)
        игрок.ЗаписатьРезультатыБоя()
        Return игрок
    End Function

End Class
