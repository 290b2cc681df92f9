''' <summary>
''' Checks replay reading through the shared ThisReplay state. The tests cover a full read of a
''' finished battle, the main window's display and its Forward/Backward stepping through a folder, a
''' folder drop, reading rules for incomplete, odd and truncated files, and a brace inside a JSON
''' string. Files come either from a new replay folder per test or from ЗаписатьРеплей, built from
''' the Старт and Итоги blocks whose text the tests edit with Replace. Each read replaces
''' ThisReplay, so every block of assertions checks the file read just before it. Tests that read
''' without the window call ПодготовитьПапкуКонтента first.
''' </summary>
Public Class ReplayReaderTests

    <Fact>
    Public Sub ЗаконченныйБойЧитаетсяЦеликом()
        ПодготовитьПапкуКонтента()
        ПрочестьФайлКакРеплей(Directory.GetFiles(НоваяПапкаРеплеев()).Min(), GlobalPref.ReadModes.ForUI)
        With ThisReplay
            Assert.True(.FileOnHdd.ThisIsReplay)
            Assert.True(.FileOnHdd.IsFullReplay)
            Assert.Equal("11", .Author.BattleId)
            Assert.Equal({"12"}, .Author.Squaders.ToArray())
            Assert.Equal("ПОБЕДА!", .RollResult.TeamsResult("1").РезультатБоя)
            Assert.Equal("ПОРАЖЕНИЕ", .RollResult.TeamsResult("2").РезультатБоя)
            Assert.Equal("7:00", .RollResult.Продолжительность)
            Assert.Equal(1, .Arena.Gamers("11").Result.Фрагов)
            Assert.Equal(2.5, .Arena.Gamers("11").Result.ПройденоКилометров)
            ' Player 11's kill of player 21 is recorded on both sides: as a killer of 21, and in
            ' 11's list of kills.
            Assert.Equal({"11"}, .Arena.Gamers("21").Result.УбившиеЭтогоИгрока.Keys.ToArray())
            Assert.Equal({"21"}, .Arena.Gamers("11").Result.СписокУбитых.ToArray())
            Assert.False(.Arena.Gamers("21").IsAlive)
            Assert.Equal("ru", .Matrix.WgId_Cluster("2002"))
            Assert.Equal("1.14.0.5", .ClientVersion.ForPlay)
            ' The standard name is built from the battle's date and time, the vehicle code and the
            ' map code.
            Assert.Equal("20200503_1407_ussr-R04_T-34_01_karelia", Get_StandartWgName())
            Assert.Equal(600, .Arena.Gamers("11").Vehicles("0").Opponents("21").НанесеноУрона)
            ' Achievement keys come back in this order, and 120 carries the extension "5".
            Assert.Equal({"79", "83", "120"}, .Arena.Gamers("11").Achievments.Keys.ToArray())
            Assert.Equal("5", .Arena.Gamers("11").Achievments("120").TagExtension)
            Assert.Equal(30000, .RollResult.СереброНаЛенту)
            ' Names from the reference tables.
            Assert.Equal("T-34", .Arena.Gamers("11").Vehicles("0").Prefs.Машина)
            Assert.Equal("Карелия", .Arena.MapPrefs.РусскоеИмяКарты)
            Assert.Equal("«Воин»", .RollResult.АчивкиНаЛенте("79").NameRussian)
            Assert.Equal("Турнирное золото", .Arena.Gamers("11").Badge.Prefs("0").Название)
        End With
    End Sub

    <Fact>
    Public Sub ГлавноеОкноПоказываетРеплейИШагаетПоПапке()
        Dim файлы() As String = Directory.GetFiles(НоваяПапкаРеплеев()).OrderBy(Function(ф) ф).ToArray()
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(файлы(0))
        ' The wait lasts until ThisReplay points at the file and the reading worker is idle, so
        ' the checks below see the finished read.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = файлы(0) AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
        Assert.True(ThisReplay.FileOnHdd.ThisIsReplay)
        Assert.True(НаФорме(окно, Function() окно.PictureBox_КартинкаСМедалями.Visible))
        Assert.Equal(1008, НаФорме(окно, Function() окно.PictureBox_КартинкаСМедалями.Width))
        Assert.True(НаФорме(окно, Function() окно.Button_КомРезультат.Visible))

        ' Each step goes to the neighbour in the folder's list, forward while there is one.
        For шаг = 1 To 2
            ' The direction is chosen from FilesInFolder: forward when the current file has a
            ' successor, otherwise backward. Starting at index 0 of three files, the two steps go
            ' 0→1 and then 1→2.
            Dim номер As Integer = FilesInFolder.IndexOf(ThisReplay.FileOnHdd.Adress)
            Dim вперёд As Boolean = номер < FilesInFolder.Count - 1
            Dim следующий As String = FilesInFolder(If(вперёд, номер + 1, номер - 1))
            окно.Invoke(Sub() If вперёд Then окно.ButtonForward.PerformClick() Else окно.ButtonBackward.PerformClick())
            Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = следующий AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
            ' files(2) is not a replay, so the drop-a-replay label shows. files(1) is the one read
            ' as incomplete.
            Dim реплей As Boolean = следующий <> файлы(2)
            Assert.Equal(реплей, ThisReplay.FileOnHdd.ThisIsReplay)
            Assert.Equal(Not реплей, НаФорме(окно, Function() окно.Label_ПеретащитеРеплей.Visible))
            Assert.Equal(следующий = файлы(1), ThisReplay.FileOnHdd.IsNotFullReplay)
        Next
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПсевдоДропЧитаетПервыйРеплейПапки()
        Dim папка As String = НоваяПапкаРеплеев()
        Dim окно As frm_UI_Main = ЗапуститьПрограмму()
        окно.Invoke(Sub() окно.ПсевдоДроп(папка))
        ' A dropped folder reads the first .wotreplay that the listing returns.
        Assert.Equal(Directory.GetFiles(папка, "*.wotreplay")(0), ThisReplay.FileOnHdd.Adress)
        Assert.True(ThisReplay.FileOnHdd.ThisIsReplay)
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПравилаЧтения()
        ПодготовитьПапкуКонтента()
        Dim папка As String = НоваяПапкаРеплеев()
        Dim путь As String = Path.Combine(папка, "rules.wotreplay")

        ' A replay with no results block: the outcome is unknown.
        ПрочестьФайлКакРеплей(Directory.GetFiles(папка, "20200504*").Single, GlobalPref.ReadModes.ForUI)
        Assert.False(ThisReplay.FileOnHdd.IsFullReplay)
        ' With no results block, both teams' outcomes and the extended text stay empty strings.
        Assert.Equal({"", ""}, {ThisReplay.RollResult.TeamsResult("1").РезультатБоя, ThisReplay.RollResult.TeamsResult("2").РезультатБоя})
        Assert.Equal("", ThisReplay.RollResult.TeamsResult("2").РезультатБояРасширенно)

        ' A server in no cluster list: read all the same, with no accounts to ask statistics for.
        ' The author's second vehicle (the enemy's type) is not named by the start block's first one.
        ЗаписатьРеплей(путь, {Старт(сервер:="XX9"), Итоги(победитель:=0).Replace("[79, 83]}]", "[79, 83]}, {""typeCompDescr"": 5457}]")})
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        Assert.True(ThisReplay.FileOnHdd.ThisIsReplay)
        Assert.Equal("неизвестн", ThisReplay.Arena.ServerPrefs.ServerCluster)
        Assert.Empty(ThisReplay.Matrix.WgId_Cluster)
        Assert.Equal("НИЧЬЯ", ThisReplay.RollResult.TeamsResult("1").РезультатБоя)
        ' killerID 0 names no killer.
        Assert.Empty(ThisReplay.Arena.Gamers("12").Result.УбившиеЭтогоИгрока)
        Assert.Equal(2, ThisReplay.Arena.Gamers("11").Vehicles.Count)
        ' The vehicle code is looked up from the appended entry, not from the start block.
        Assert.Equal("uk-GB21_Cromwell", ThisReplay.Matrix.CollectionOf_typeCompDescr("5457"))

        ' A block count the file does not hold, and no signature.
        File.WriteAllBytes(путь, File.ReadAllBytes(путь).Take(40).ToArray())
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        Assert.False(ThisReplay.FileOnHdd.ThisIsReplay)
        ' Eight bytes with no signature are rejected as well.
        File.WriteAllBytes(путь, {1, 2, 3, 4, 1, 0, 0, 0})
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        Assert.False(ThisReplay.FileOnHdd.ThisIsReplay)
    End Sub

    <Fact>
    Public Sub СкобкаВнутриСтрокиНеЛомаетБлок()
        ПодготовитьПапкуКонтента()
        Dim путь As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".wotreplay")
        ЗаписатьРеплей(путь, {Старт().Replace("""Karelia""", """Karelia {night}"""), Итоги()})
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        Assert.True(ThisReplay.FileOnHdd.IsFullReplay)
        ' The brace inside the map name stays in the string, and all six players are still read,
        ' so the block isn't cut at that brace.
        Assert.Equal("Karelia {night}", ThisReplay.Arena.MapPrefs.ИмяКартыКакВРеплее)
        Assert.Equal(6, ThisReplay.Arena.Gamers.Count)
    End Sub

End Class
