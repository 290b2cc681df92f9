''' <summary>
''' Player statistics as the windows show them, with the statistics API at the stand-in server on a
''' free port (its data: stubs/server/data/statistics.json, where the test replays' 2003 is absent).
''' </summary>
Public Class StatisticsTests

    ''' <summary>Runs действие with no statistics known; restores the API address and the clusters.</summary>
    Private Sub СоСтатистикой(действие As Action)
        ' The API address and the cluster map are process-wide, so both are captured before
        ' действие can change them. They are put back in Finally even when an assertion inside
        ' действие throws.
        Dim адрес As String = My.Settings.sStatisticsApi
        Dim кластеры = ThisReplay.Matrix.WgId_Cluster
        Try
            КешРезультатовИгроков.Clear()
            Аккаунты.Clear()
            ОшибкиОкон.Clear()
            действие()
        Finally
            ' ПриостановитьСкачиваниеСтатистики is reset here as well, so a test that paused
            ' downloading and then failed cannot leave the next test paused.
            My.Settings.sStatisticsApi = адрес
            ThisReplay.Matrix.WgId_Cluster = кластеры
            ПриостановитьСкачиваниеСтатистики = False
            КешРезультатовИгроков.Clear()
            Аккаунты.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the battle result window with the main window's button. Where the window comes up
    ''' without its tables, Shown fails on the empty selection, and the load and the selection are
    ''' made here.
    ''' </summary>
    Private Function ОткрытьРезультаты(окно As frm_UI_Main) As frm_UI_BattleResult
        ' The click, the lookup of the new window and any fallback loading all run inside one
        ' НаФорме call, so they happen on the window thread as one step.
        Return НаФорме(окно, Function()
                                 ' A KeyNotFoundException from the click is swallowed. The result
                                 ' window is looked up afterwards either way, so the test goes on
                                 ' whether or not the handler finished.
                                 Try
                                     окно.Button_КомРезультат.PerformClick()
                                 Catch ex As KeyNotFoundException
                                 End Try
                                 ' Single throws when no result window, or more than one, is open.
                                 ' A window left over from another test therefore fails here.
                                 Dim результаты = Application.OpenForms.OfType(Of frm_UI_BattleResult)().Single()
                                 ' The fallback reloads the team result and reselects
                                 ' выбранныйВТаблице_BattleID as the window already holds it, so
                                 ' the same player ends up selected.
                                 If результаты.DataGridView1.RowCount = 0 Then
                                     результаты.ЗагрузитьКомандныйРезультат()
                                     результаты.ВыбранДругойИгрок(результаты.выбранныйВТаблице_BattleID)
                                 End If
                                 Return результаты
                             End Function)
    End Function

    Private Function НаведитьНаАвтора(окно As frm_UI_Main) As frm_UI_PopUp_GamerStatistic
        Return НаФорме(окно, Function()
                                 ' The private MouseHover handler is invoked through reflection,
                                 ' with the author's picture box as sender and empty event args.
                                 ' The pop-up it prepares is then read from окно.формаСтатистики
                                 ' on the same thread.
                                 GetType(frm_UI_Main).GetMethod("PictureBox_Автор_Стандартный_MouseHover", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(окно, {окно.PictureBox_Автор_Стандартный, EventArgs.Empty})
                                 Return окно.формаСтатистики
                             End Function)
    End Function

    Private Function Готовы(окно As Form, ParamArray id As String()) As Boolean
        ' ContainsKey is checked before Готова because an id may not be in Аккаунты yet. With no
        ' ids passed, All is true at once.
        Return ЖдатьНаФорме(окно, Function() id.All(Function(и) Аккаунты.ContainsKey(и) AndAlso Аккаунты(и).Готова))
    End Function

    <Fact>
    Public Sub ВсплывающееОкноАвтораПоказываетЕгоСтатистику()
        ' Using disposes the server only after СоСтатистикой has restored the API address and
        ' cleared the caches.
        Using сервер As New СерверЗаглушка()
            СоСтатистикой(
                Sub()
                    My.Settings.sStatisticsApi = "http://localhost:" & сервер.Порт & "/"
                    ' Min() picks the name that sorts first, the 20200503 replay with both blocks.
                    ' The program therefore opens the finished battle, not the unfinished 20200504
                    ' one or the broken file.
                    Dim окно As frm_UI_Main = ЗапуститьПрограмму(Directory.GetFiles(НоваяПапкаРеплеев()).Min())
                    ' Reading the replay asks for the author and his squad mate.
                    Assert.True(Готовы(окно, "1001", "1002"))
                    ' The hover comes after both accounts are ready, so the pop-up draws fetched
                    ' figures.
                    Dim всплывающее As frm_UI_PopUp_GamerStatistic = НаведитьНаАвтора(окно)
                    Dim а As СтатистикаАккаунта = Аккаунты("1001")
                    ' BattleCount 2575 is the same battles value the server test reads for account
                    ' 1001.
                    Assert.Equal({2575, 1495, 1357}, {а.BattleCount, а.WN8, а.EFF})
                    Assert.Equal(51.5F, а.WinPercent)
                    ' The pop-up draws the profile, each rating in its grade's colour.
                    Dim цвета As New HashSet(Of Integer)
                    окно.Invoke(Sub()
                                    ' Every ARGB value of the background image within the pop-up's
                                    ' size goes into one set. The asserts below therefore show
                                    ' that a grade colour is drawn somewhere, not next to which
                                    ' rating.
                                    Dim картинка As Bitmap = CType(всплывающее.BackgroundImage, Bitmap)
                                    For x = 0 To всплывающее.Width - 1
                                        For y = 0 To всплывающее.Height - 1
                                            цвета.Add(картинка.GetPixel(x, y).ToArgb())
                                        Next
                                    Next
                                End Sub)
                    Assert.True(НаФорме(окно, Function() всплывающее.Visible))
                    ' The expected colours come from the program's own grading functions for the
                    ' fetched values, so these checks follow any change of the grade bands.
                    Assert.Contains(SetWN8color(1495).ToArgb(), цвета)
                    Assert.Contains(SetEFcolor(1357).ToArgb(), цвета)
                    Assert.Contains(SetWINcolor(51.5F).ToArgb(), цвета)
                    окно.Invoke(Sub() окно.Close())
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ОкноРезультатовКраситМеткиИЗаполняетПанель()
        Using сервер As New СерверЗаглушка()
            СоСтатистикой(
                Sub()
                    My.Settings.sStatisticsApi = "http://localhost:" & сервер.Порт & "/"
                    Dim окно As frm_UI_Main = ЗапуститьПрограмму(Directory.GetFiles(НоваяПапкаРеплеев()).Min())
                    ' The results are opened only once the team-result button is visible, since
                    ' the helper clicks that button.
                    Assert.True(ЖдатьНаФорме(окно, Function() окно.Button_КомРезультат.Visible))
                    Dim результаты As frm_UI_BattleResult = ОткрытьРезультаты(окно)
                    ' The marks are final once the window's poll stops; 2003 has no account.
                    Assert.True(ЖдатьНаФорме(результаты, Function() Not результаты.Timer_СтатистикиВсехИгроков.Enabled))
                    результаты.Invoke(
                        Sub()
                            ' Each entry pairs a grid with the names of its id, WN8 and efficiency
                            ' columns. The second grid's column names carry a 2.
                            For Each таблица In {({результаты.DataGridView1, "ID", "stats", "eff1"}), ({результаты.DataGridView2, "ID2", "stats2", "eff2"})}
                                Dim сетка As DataGridView = таблица(0)
                                For строка = 0 To сетка.RowCount - 1
                                    ' The ID cell holds the battle id, and BattleId_WgId turns it
                                    ' into the account id. For example, battle id 23 gives 2003,
                                    ' following ТаблицаИгроков.
                                    Dim id As String = ThisReplay.Matrix.BattleId_WgId(сетка.Item(таблица(1), строка).Value)
                                    Dim wn8 As DataGridViewCell = сетка.Item(таблица(2), строка), eff As DataGridViewCell = сетка.Item(таблица(3), строка)
                                    ' Rows of existing accounts keep the literal texts "wn8" and
                                    ' "eff" and only take their rating's colour. The 2003 row gets
                                    ' dashes and a red WN8 mark instead.
                                    If id = "2003" Then
                                        Assert.Equal({"- -", "- -"}, {wn8.Value, eff.Value})
                                        Assert.Equal(Color.Red, wn8.Style.ForeColor)
                                    Else
                                        Assert.Equal({"wn8", "eff"}, {wn8.Value, eff.Value})
                                        Assert.Equal(SetWN8color(Аккаунты(id).WN8), wn8.Style.ForeColor)
                                        Assert.Equal(SetEFcolor(Аккаунты(id).EFF), eff.Style.ForeColor)
                                    End If
                                Next
                            Next
                        End Sub)
                    ' The stats panel shows the selected player, at first the author.
                    Assert.True(ЖдатьНаФорме(результаты, Function() результаты.WN_1.Text = "1495"))
                    ' The panel shows account 1001: 2575 battles, efficiency 1357, and a win share
                    ' of 51.5 written with a comma.
                    Assert.Equal({"2575 боёв на 2021.10.04 00:00", "1357", "51,5%", "2881"}, НаФорме(результаты, Function() {результаты.BTTL_1.Text, результаты.РЭ_1.Text, результаты.WIN_1.Text, результаты.WG_1.Text}))
                    Assert.Equal(SetWN8color(1495), НаФорме(результаты, Function() результаты.WN_1.ForeColor))
                    ' A click on the row of 2003, as CellClick makes it.
                    результаты.Invoke(Sub()
                                          результаты.выбранныйВТаблице_BattleID = "23"
                                          результаты.ВыбранДругойИгрок("23")
                                      End Sub)
                    ' Battle id 23 belongs to 2003, which the server data lacks, so the battle
                    ' label ends up with the account-does-not-exist text.
                    Assert.True(ЖдатьНаФорме(результаты, Function() результаты.BTTL_1.Text = "Аккаунт не существует!"))
                    результаты.Invoke(Sub() результаты.Close())
                    окно.Invoke(Sub() окно.Close())
                End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' 3001 exists with no battles and no vehicles (tanks/stats answers an empty list); the server
    ''' stops between the two requests for 3002; 3003 plays on the china cluster. Each ends ready.
    ''' </summary>
    <Fact>
    Public Sub ЗастрявшиеСлучаиКончаются()
        ' The server gets its own data folder in a fresh temp directory. It holds accounts 3001
        ' and 3002 on the ru cluster, and a vehicle list, an empty one, only for 3001.
        Dim данные As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(данные)
        ' Both accounts share one profile with zero battles. The JSON uses single quotes, which
        ' Replace turns into double quotes before writing.
        Dim аккаунт As String = "{'nickname': 'New', 'global_rating': 0, 'created_at': 1633305600, 'last_battle_time': 0, 'statistics': {'all': {'battles': 0, 'wins': 0, " &
            "'damage_dealt': 0, 'frags': 0, 'spotted': 0, 'capture_points': 0, 'dropped_capture_points': 0}}}"
        File.WriteAllText(Path.Combine(данные, "statistics.json"), ("{'accounts': {'ru': {'3001': " & аккаунт & ", '3002': " & аккаунт & "}}, 'tanks': {'ru': {'3001': []}}}").Replace("'", """"))
        СоСтатистикой(
            Sub()
                ' The program's statistics timer moves fetched accounts on to their vehicles.
                Dim окно As frm_UI_Main = ЗапуститьПрограмму()
                ' The program starts before the server, and the end of Using stops the server
                ' right after 3002's first result is cached. With downloading paused, 3002's next
                ' request can only go out once the server is gone.
                Using сервер As New СерверЗаглушка(параметры:="--data """ & данные & """")
                    My.Settings.sStatisticsApi = "http://localhost:" & сервер.Порт & "/"
                    ' The data file has no china accounts, yet 3003 must still end ready, so
                    ' Готовы waits on it together with 3001.
                    ThisReplay.Matrix.WgId_Cluster = New Dictionary(Of String, String) From {{"3001", "ru"}, {"3003", "china"}}
                    окно.Invoke(Sub() Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки())
                    Assert.True(Готовы(окно, "3001", "3003"))
                    ПриостановитьСкачиваниеСтатистики = True
                    ' Downloading is paused before 3002 is queued, so the statistics timer cannot
                    ' move it on while the server still answers.
                    ThisReplay.Matrix.WgId_Cluster = New Dictionary(Of String, String) From {{"3002", "ru"}}
                    окно.Invoke(Sub() Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки())
                    Assert.True(ЖдатьНаФорме(окно, Function() КешРезультатовИгроков.ContainsKey("3002")))
                End Using
                ПриостановитьСкачиваниеСтатистики = False
                ' After the pause is lifted, 3002's remaining request goes to the stopped server,
                ' and the account must still become ready.
                Assert.True(Готовы(окно, "3002"))
                Assert.Equal({True, False, False}, {"3001", "3002", "3003"}.Select(Function(id) Аккаунты(id).АккаунтСуществует))
                ' With zero battles, the ratings of 3001 are expected to come out as 0.
                Assert.Equal({0, 0, 0}, {Аккаунты("3001").BattleCount, Аккаунты("3001").WN8, Аккаунты("3001").EFF})
                ' The pop-up stops polling for an account without statistics.
                окно.Invoke(Sub()
                                окно.формаСтатистики.WG_ID = 3002
                                окно.формаСтатистики.Show(окно)
                            End Sub)
                ' Showing the pop-up for 3002 starts its request timer. The check passes once that
                ' timer has turned itself off.
                Assert.True(ЖдатьНаФорме(окно, Function() Not окно.формаСтатистики.Timer_ЗапросаСтатистики.Enabled))
                окно.Invoke(Sub() окно.Close())
            End Sub)
        Directory.Delete(данные, True)
    End Sub

    <Fact>
    Public Sub БезСервераПрограммаИдётДальше()
        ' Binding to port 0 lets the system choose a free loopback port. Stopping the listener at
        ' once leaves an address where no server is listening.
        Dim занять As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        занять.Start()
        Dim порт As Integer = CType(занять.LocalEndpoint, Net.IPEndPoint).Port
        занять.Stop()
        СоСтатистикой(
            Sub()
                My.Settings.sStatisticsApi = "http://localhost:" & порт & "/"
                Dim окно As frm_UI_Main = ЗапуститьПрограмму(Directory.GetFiles(НоваяПапкаРеплеев()).Min())
                Assert.True(ЖдатьНаФорме(окно, Function() окно.Button_КомРезультат.Visible))
                Dim всплывающее As frm_UI_PopUp_GamerStatistic = НаведитьНаАвтора(окно)
                Assert.True(НаФорме(окно, Function() всплывающее.Visible))
                Dim результаты As frm_UI_BattleResult = ОткрытьРезультаты(окно)
                ' A fixed one-second pause lets the failing requests run their course, as the test
                ' has no event to wait on here.
                Threading.Thread.Sleep(1000)
                ' The requests have failed: no statistics, the marks still "?", the panel waiting
                ' (not the designer's sample numbers), and no error.
                Assert.Empty(Аккаунты)
                ' Row 0 of the first grid's stats column and row 0 of the second grid's eff2
                ' column still hold the initial "?" mark.
                Assert.Equal({"?", "?"}, НаФорме(результаты, Function() {результаты.DataGridView1.Item("stats", 0).Value, результаты.DataGridView2.Item("eff2", 0).Value}))
                Assert.Equal({True, False}, НаФорме(результаты, Function() {результаты.LabelЗапросСтаты1.Visible, результаты.Stata_1.Visible}))
                ' Six rows, three per team as in ТаблицаИгроков, show that the tables were filled
                ' even without statistics.
                Assert.Equal(6, НаФорме(результаты, Function() результаты.DataGridView1.RowCount + результаты.DataGridView2.RowCount))
                Assert.Empty(ОшибкиОкон)
                результаты.Invoke(Sub() результаты.Close())
                окно.Invoke(Sub() окно.Close())
            End Sub)
    End Sub

    <Fact>
    Public Sub ЦветПроцентаПобед_СравниваетсяСДробью()
        ' 46.4 is above the bad band's bound 46.37, 46.3 below it.
        Assert.Equal(SetWINcolor("47"), SetWINcolor("46,4"))
        ' If the fraction were dropped, "46,3" would become 46 and share a band with "46,4", and
        ' this NotEqual would fail.
        Assert.NotEqual(SetWINcolor("47"), SetWINcolor("46,3"))
    End Sub

End Class
