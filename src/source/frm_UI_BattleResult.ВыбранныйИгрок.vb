' Fills and drives the battle-results form's two team grids and the selected-player panel. Rank
' chevrons and badges are cut or shifted into small bitmaps and placed in image columns. Two
' timers then poll the shared Аккаунты dictionary: one fills the WN8 and efficiency cells for
' every row, the other fills the detail panel for the selected player, and each stops itself once
' its data is ready. A cell click records the chosen BattleID and calls ВыбранДругойИгрок, which
' recolours both grids, redraws the vehicle panel and route, and restarts the detail timer. Clicks
' and re-sorts are ignored until loadComplete and сортировкаЗавершена are set.
Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cuts each row's rank icon out of a horizontal strip of 24-pixel-wide chevrons and stores it
    ''' as a 24x24 bitmap in the platoon picture column of both grids.
    ''' </summary>
    Public Sub ПоказатьРанговыеШевроны()

        Dim news As New Cls_GetBitmap

        ' The replay's year selects the strip: 2017 art for 2017 and earlier, 2018 art for 2018,
        ' and 2019 art for any later year.
        Dim год As Integer = Convert.ToInt32(ThisReplay.Arena.RollDate.Год)

        Dim Rang As Boolean
        ' Rang is read afterwards as the load result. Each later FromSource call overwrites it, so
        ' it reflects whichever strip was finally chosen.
        Dim st_rangs As System.Drawing.Bitmap = news.FromSource("ui_battleResult_rangi2017.png", Rang)
        If год = 2018 Then st_rangs = (New System.Drawing.Bitmap(news.FromSource("ui_battleResult_rangi2018.png", Rang)))
        If год > 2018 Then st_rangs = (New System.Drawing.Bitmap(news.FromSource("ui_battleResult_rangi2019.png", Rang)))

        ' If the strip could not be loaded, the grids keep their existing images and nothing else
        ' is done.
        If Not Rang Then Exit Sub
        For b As Integer = 0 To DataGridView1.RowCount - 1
            Dim olya As String = DataGridView1.Item("rank1", b).Value
            Dim new_rang As New System.Drawing.Bitmap(24, 24)
            ' The rank text is converted implicitly to a number. Chevrons sit 24 pixels apart with
            ' a one-pixel left margin, so rank 3 gives x = 1 + 24*2 = 49 and the copied area spans
            ' x 49 to 72, y 1 to 24.
            Dim xk As Integer = 1 + 24 * (olya - 1)
            Dim xr As New Rectangle(xk, 1, 24, 24)
            Using g As Graphics = Graphics.FromImage(new_rang)
                g.DrawImage(st_rangs, New Rectangle(0, 0, 24, 24), xr, GraphicsUnit.Pixel)
            End Using
            DataGridView1.Item("platoon1pic", b).Value = new_rang
        Next
        For b As Integer = 0 To DataGridView2.RowCount - 1
            Dim olya As String = DataGridView2.Item("rank2", b).Value
            Dim new_rang As New System.Drawing.Bitmap(24, 24)
            Dim xk As Integer = 1 + 24 * (olya - 1)
            Dim xr As New Rectangle(xk, 1, 24, 24)
            Using g As Graphics = Graphics.FromImage(new_rang)
                ' Same copy as for the first grid; the destination size comes from xr, which is
                ' 24x24 here too.
                g.DrawImage(st_rangs, New Rectangle(0, 0, xr.Width, xr.Height), xr, GraphicsUnit.Pixel)
            End Using
            DataGridView2.Item("platoon2pic", b).Value = new_rang
        Next

    End Sub
    ''' <summary>
    ''' Puts each row's badge image into the badge picture column, shifting it up by two pixels when
    ''' it was loaded.
    ''' </summary>
    Public Sub ПоказатьБейджи()

        Dim news As New Cls_GetBitmap

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim akk As String = DataGridView1.Item("badge1", i).Value
            Dim sh As Boolean
            ' An empty badge name skips loading and yields a blank 1x1 bitmap. sh then stays
            ' False, so the placeholder is stored unshifted.
            Dim akp As System.Drawing.Bitmap = If(akk.Count > 0, news.FromSource(akk, sh), (New System.Drawing.Bitmap(1, 1)))
            ' Only a bitmap reported as loaded goes through СместитьБейдж, which crops it to
            ' 24x22.
            If sh Then
                DataGridView1.Item("badge1pic", i).Value = СместитьБейдж(akp)
            Else
                DataGridView1.Item("badge1pic", i).Value = akp
            End If
        Next

        ' Second grid, same rules, with its own badge2 columns.
        For i As Integer = 0 To DataGridView2.RowCount - 1
            Dim akk As String = DataGridView2.Item("badge2", i).Value
            Dim sh As Boolean
            Dim akp As System.Drawing.Bitmap = If(akk.Count > 0, news.FromSource(akk, sh), (New System.Drawing.Bitmap(1, 1)))
            If sh Then
                DataGridView2.Item("badge2pic", i).Value = СместитьБейдж(akp)
            Else
                DataGridView2.Item("badge2pic", i).Value = akp
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sizes the form to the larger team, then centres it horizontally on the main form and
    ''' vertically on the primary screen.
    ''' </summary>
    Public Sub АвторазмерПоКоличествуБойцов_парсер2021()

        startLocation = Location
        Dim xt As New Size
        xt.Width = Me.Width
        ' 361 pixels cover the fixed top part of the form, and each grid row takes 22 pixels.
        Dim top As Integer = 361
        Dim strHeight As Integer = 22

        Dim head As Integer = ThisReplay.Arena.TeamPrefs("1").ИгрокиЭтойКоманды.Count
        Dim tail As Integer = ThisReplay.Arena.TeamPrefs("2").ИгрокиЭтойКоманды.Count

        Dim craziness_check_1 As Integer

        If head < tail Then craziness_check_1 = tail Else craziness_check_1 = head

        ' The row count is clamped to 15..30. Teams of 20 and 12 give 20 rows and a height of
        ' 20*22 + 361 = 801, while a 7-vs-7 battle still gets 15*22 + 361 = 691.
        If craziness_check_1 > 30 Then craziness_check_1 = 30
        If craziness_check_1 < 15 Then craziness_check_1 = 15
        Dim desiredHeight As Integer = craziness_check_1 * strHeight + top
        ' The height is capped at the primary screen height minus 40. On a 768-pixel screen desk
        ' is 728, so 801 is cut to 728.
        Dim desk As Integer = Screen.PrimaryScreen.Bounds.Height - 40
        Dim half_desk As Integer = desk \ 2
        If desiredHeight > desk Then desiredHeight = desk
        xt.Height = desiredHeight
        Size = xt
        ' startLocation's Height holds the top edge: half of desk minus half of the form height,
        ' which is 364 - 364 = 0 in the example above.
        startLocation.Height = half_desk - desiredHeight \ 2
        Dim oldLeft As Integer = frm_UI_Main.Location.X
        Dim oldWidth As Integer = frm_UI_Main.Size.Width
        ' Horizontal centring uses frm_UI_Main's bounds. A main form at x 100 and 800 wide has its
        ' centre at 500, so a 1000-wide form is placed at x 0.
        Dim oldCenter As Integer = Math.Round(oldLeft + oldWidth / 2)
        startLocation.Width = Math.Round(oldCenter - Size.Width / 2)
        Location = startLocation

    End Sub

    ''' <summary>
    ''' Polls for the team statistics until ПоказатьСтатувТаблице reports every row filled.
    ''' </summary>
    Private Sub Timer_СтатистикиВсехИгроков_Tick(sender As Object, e As EventArgs) Handles Timer_СтатистикиВсехИгроков.Tick
        ' A pending replay change wins over polling. The flag is cleared first so it acts once,
        ' the timer stops, and the main form's hotkey handler switches replays in the stored
        ' direction.
        If СменитьРеплейЧерезОстановкуСбораСтаты Then
            СменитьРеплейЧерезОстановкуСбораСтаты = False
            Cursor = Cursors.Default
            Timer_СтатистикиВсехИгроков.Stop()
            frm_UI_Main.ГорячиеКлавишиДругихФорм(НаправлениеСменыРеплея, Me)
            Exit Sub
        End If
        ' The timer stops only once both grids are complete. The AppStarting cursor is reset only
        ' if it is still showing, so a cursor set elsewhere is left alone.
        If ПоказатьСтатувТаблице() Then
            Timer_СтатистикиВсехИгроков.Stop()
            If Cursor = Cursors.AppStarting Then Cursor = Cursors.Default
            статаЗагружена = True
        End If
    End Sub
    ''' <summary>
    ''' Fills the stats and efficiency cells of both grids from Аккаунты. It returns True only when
    ''' every row of both grids found a ready entry; two empty grids return True at once.
    ''' </summary>
    Function ПоказатьСтатувТаблице() As Boolean

        Dim VsePolucheno As Boolean = True

        For row As Integer = 0 To DataGridView1.RowCount - 1
            ' The grid stores the battle ID, while Аккаунты is keyed by the ID that
            ' ThisReplay.Matrix maps it to.
            Dim BattleID As String = ThisReplay.Matrix.BattleId_WgId(DataGridView1.Item("ID", row).Value)
            If Аккаунты.ContainsKey(BattleID) Then
                Dim Aik As СтатистикаАккаунта = Аккаунты.Item(BattleID)
                If Aik.Готова Then
                    If Aik.АккаунтСуществует Then
                        ' The cell shows the fixed text wn8 or eff; the rating itself is carried
                        ' only by the colour chosen by SetWN8color or SetEFcolor.
                        DataGridView1.Item("stats", row).Value = "wn8"
                        DataGridView1.Item("stats", row).Style.ForeColor = SetWN8color(Aik.WN8)
                        DataGridView1.Item("eff1", row).Value = "eff"
                        DataGridView1.Item("eff1", row).Style.ForeColor = SetEFcolor(Aik.EFF)
                    Else
                        ' A ready entry for a nonexistent account is final: it gets red dashes,
                        ' and the row no longer blocks completion.
                        DataGridView1.Item("stats", row).Style.ForeColor = Drawing.Color.Red
                        DataGridView1.Item("stats", row).Value = "- -"
                        DataGridView1.Item("eff1", row).Style.ForeColor = Drawing.Color.Red
                        DataGridView1.Item("eff1", row).Value = "- -"
                    End If
                Else
                    ' A missing or unready entry leaves the cells as they were and keeps the timer
                    ' running, but later rows are still filled on this pass.
                    VsePolucheno = False
                End If
            Else
                VsePolucheno = False
            End If
        Next

        ' Second grid, same rules, reading ID2 and writing stats2 and eff2.
        For row As Integer = 0 To DataGridView2.RowCount - 1
            Dim BattleID As String = ThisReplay.Matrix.BattleId_WgID(DataGridView2.Item("ID2", row).Value)
            If Аккаунты.ContainsKey(BattleID) Then
                Dim Aik As СтатистикаАккаунта = Аккаунты.Item(BattleID)
                If Aik.Готова Then
                    If Aik.АккаунтСуществует Then
                        DataGridView2.Item("stats2", row).Value = "wn8"
                        DataGridView2.Item("stats2", row).Style.ForeColor = SetWN8color(Aik.WN8)
                        DataGridView2.Item("eff2", row).Value = "eff"
                        DataGridView2.Item("eff2", row).Style.ForeColor = SetEFcolor(Aik.EFF)
                    Else
                        DataGridView2.Item("stats2", row).Style.ForeColor = Drawing.Color.Red
                        DataGridView2.Item("stats2", row).Value = "- -"
                        DataGridView2.Item("eff2", row).Style.ForeColor = Drawing.Color.Red
                        DataGridView2.Item("eff2", row).Value = "- -"
                    End If
                Else
                    VsePolucheno = False
                End If
            Else
                VsePolucheno = False
            End If
        Next
        Return VsePolucheno
    End Function

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Clicks before loading and sorting have finished are ignored, and header clicks arrive
        ' with RowIndex -1.
        If loadComplete And сортировкаЗавершена Then
            If e.RowIndex > -1 Then
                выбранныйВТаблице_BattleID = DataGridView1.Item("ID", e.RowIndex).Value
                ВыбранДругойИгрок(выбранныйВТаблице_BattleID)
            End If
        End If
        ' Selection is cleared in both grids on every click, so the row colouring from
        ' ПодкраситьСтрокиТаблиц is what marks the chosen player.
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
    End Sub
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If loadComplete And сортировкаЗавершена Then
            If e.RowIndex > -1 Then
                выбранныйВТаблице_BattleID = DataGridView2.Item("ID2", e.RowIndex).Value
                ВыбранДругойИгрок(выбранныйВТаблице_BattleID)
            End If
        End If
        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()
    End Sub

    ''' <summary>
    ''' Fills the two text panels and the large picture for a player. номерМашины 0 means the whole
    ''' battle, and 1 to 7 mean the nth entry of UsedVehicles.
    ''' </summary>
    Public Sub ПоказатьРезультатыИгрока(battle_id As String, Optional номерМашины As Integer = 0)

        ' raskrytObj is always True, so the inner test below simply repeats вБоюЕстьСменаМашин.
        Dim raskrytObj As Boolean = True
        Dim news As New Cls_GetBitmap
        идетПерерисовкаРезультатовИгрока = True
        Dim getPic As Boolean
        Dim колвоМашинУИгрока As Integer = ThisReplay.Arena.Gamers(battle_id).ИспользованоМашин
        Dim вБоюЕстьСменаМашин As Boolean = ThisReplay.Arena.RollPrefs.ВБоюЕстьСменаМашин
        Dim текущийТанкСлот As String = "0"
        Dim Picture As String = ""
        ' Without vehicle switching only slot "0" is read, so all selector buttons are hidden and
        ' that slot's panels and vehicle icon are shown.
        If Not вБоюЕстьСменаМашин Then
            RadioButton0.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton3.Visible = False
            RadioButton4.Visible = False
            RadioButton5.Visible = False
            RadioButton6.Visible = False
            RadioButton7.Visible = False
            Label3.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).ПолучитьЛевуюПанельДляФормыИтогов
            Label4.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).ПолучитьПравуюПанельДляФормыИтогов
            Picture = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).Prefs.ФайлИконкиМашины
        Else
            If вБоюЕстьСменаМашин = raskrytObj Then
                'показываем кнопку для всех машин 
                If номерМашины = 0 Then RadioButton0.Checked = True
                ' With several vehicles, button s (s = 1 to 7) is labelled with the vehicle in
                ' UsedVehicles(s - 1). It is shown only if the player used at least s vehicles, so
                ' a player with 3 vehicles sees buttons 0 to 3.
                If колвоМашинУИгрока > 1 Then
                    Dim RadioButtons() As Object = {RadioButton0, RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7}
                    RadioButton0.Visible = True
                    RadioButton0.Text = "Все танки (" & колвоМашинУИгрока & ")"
                    For s As Integer = 1 To 7
                        Dim шоРадиокнопка As Object = RadioButtons(s)
                        If колвоМашинУИгрока >= s Then
                            шоРадиокнопка.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles(ThisReplay.Arena.Gamers(battle_id).UsedVehicles(s - 1)).Prefs.МашинаКратко
                            шоРадиокнопка.Visible = True
                        Else
                            шоРадиокнопка.Visible = False
                        End If
                    Next
                Else
                    ' With one vehicle, the aggregate button and a single button for slot "0" are
                    ' shown.
                    RadioButton0.Visible = True
                    RadioButton0.Text = "Все танки (" & колвоМашинУИгрока & ")"
                    RadioButton1.Visible = True
                    RadioButton1.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.МашинаКратко
                    RadioButton2.Visible = False
                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    RadioButton6.Visible = False
                    RadioButton7.Visible = False
                End If
                Select Case номерМашины
                    ' The string case is compared with the Integer номерМашины, so 0 selects the
                    ' whole-battle panels with the rank picture instead of a vehicle icon.
                    Case "0"
                        Label3.Text = ThisReplay.Arena.Gamers(battle_id).ПолучитьЛевуюПанельДляФормыИтогов
                        Label4.Text = ThisReplay.Arena.Gamers(battle_id).ПолучитьПравуюПанельДляФормыИтогов
                        Picture = ThisReplay.Arena.Gamers(battle_id).ФайлБольшойКартинкиЗванияЛФ
                    ' Other numbers index UsedVehicles from 1, so номерМашины 2 reads the slot in
                    ' UsedVehicles(1).
                    Case Else
                        текущийТанкСлот = ThisReplay.Arena.Gamers(battle_id).UsedVehicles(номерМашины - 1)
                        Label3.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).ПолучитьЛевуюПанельДляФормыИтогов
                        Label4.Text = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).ПолучитьПравуюПанельДляФормыИтогов
                        Picture = ThisReplay.Arena.Gamers(battle_id).Vehicles(текущийТанкСлот).Prefs.ФайлИконкиМашины
                End Select
            End If
        End If
        ' The current background is kept so it can be disposed after the new one is in place.
        Dim yapicha As System.Drawing.Image = PictureTank.BackgroundImage

        Dim jopicha As System.Drawing.Bitmap = If(Picture.Count > 0, news.FromSource(Picture, getPic), My.Resources.veh_noImage)
        ' An empty file name and a failed load both end with the veh_noImage resource.
        If Not getPic Then jopicha = My.Resources.veh_noImage
        PictureTank.BackgroundImage = jopicha
        ' The old image is disposed only when a different object replaced it, so the image now on
        ' screen is not disposed here.
        If Not yapicha Is Nothing AndAlso Not yapicha Is jopicha Then yapicha.Dispose()
        идетПерерисовкаРезультатовИгрока = False
    End Sub

    ''' <summary>
    ''' Each tick retries the selected player's detail panel; ПоказатьСтатистикуИгрока stops this
    ''' timer itself.
    ''' </summary>
    Private Sub Timer_ПоказатьСтаткуВыбранногоИгрока_Tick(sender As Object, e As EventArgs) Handles Timer_ПоказатьСтаткуВыбранногоИгрока.Tick
        ПоказатьСтатистикуИгрока()

    End Sub

    ''' <summary>
    ''' The timer stops once the account is Готова. Until then, also while the account is not yet in
    ''' Аккаунты, the timer keeps running and the waiting dots stand in for the stats panel.
    ''' </summary>
    Public Sub ПоказатьСтатистикуИгрока()

        Dim getStata As Boolean = False

        ' Аккаунты is looked up with the selected WG ID, while the replay's Gamers table below is
        ' indexed by the selected battle ID, so both fields must describe the same player.
        If Аккаунты.ContainsKey(выбранныйВТаблице_WGID) Then
            Dim Aik As СтатистикаАккаунта = Аккаунты.Item(выбранныйВТаблице_WGID)
            If Aik.Готова Then
                Timer_ПоказатьСтаткуВыбранногоИгрока.Stop()
                If Aik.АккаунтСуществует Then
                    ' The battle count line shows the last battle date in year.month.day
                    ' hour:minute form.
                    BTTL_1.Text = Aik.BattleCount & " боёв на " & Aik.LastBattleDate.ToString("yyyy.MM.dd HH:mm")
                    WG_1.Text = Aik.WGR
                    РЭ_1.Text = Aik.EFF
                    WN_1.Text = Aik.WN8
                    WIN_1.Text = Aik.WinPercent & "%"
                    WG_1.ForeColor = SetWGRcolor(Aik.WGR)
                    РЭ_1.ForeColor = SetEFcolor(Aik.EFF)
                    WN_1.ForeColor = SetWN8color(Aik.WN8)
                    WIN_1.ForeColor = SetWINcolor(Aik.WinPercent)
                    ' An empty Ktts address hides the link; otherwise the link is the address plus
                    ' the account's current nickname.
                    Dim kttsLink As String = ThisReplay.Arena.Gamers(выбранныйВТаблице_BattleID).WebResourses.Ktts
                    Dim nickname_at_replay As String
                    If Not kttsLink = "" Then
                        nickname_at_replay = ThisReplay.Arena.Gamers(выбранныйВТаблице_BattleID).Name
                        Dim nickname_now As String = Aik.NickName
                        ссылкаНаСайтКттс = kttsLink & nickname_now
                        ' A renamed player shows the replay nickname followed by the current one,
                        ' for example Old (теперь New).
                        If Not nickname_now = nickname_at_replay Then nickname_at_replay &= " (теперь " & nickname_now & ")"
                        LinkLabel1.Text = "KTTC.RU: --> " & nickname_at_replay
                        LinkLabel1.Visible = True
                        Dim linkWidth As Integer = LinkLabel1.Size.Width
                        Dim newLocation As New System.Drawing.Size(LinkLabel1.Location)
                        ' The label is centred on the form while its vertical position is kept: a
                        ' form 800 wide and a link 200 wide give x = 300.
                        newLocation.Width = Width / 2 - linkWidth / 2
                        LinkLabel1.Location = newLocation

                    Else
                        LinkLabel1.Visible = False
                    End If
                Else
                    ' A ready but nonexistent account shows white dashes, and the link label is
                    ' left as it was.
                    BTTL_1.Text = "Аккаунт не существует!"
                    WG_1.Text = "- - -"
                    РЭ_1.Text = "- - -"
                    WN_1.Text = "- - -"
                    WIN_1.Text = "- -"
                    WG_1.ForeColor = Drawing.Color.White
                    РЭ_1.ForeColor = Drawing.Color.White
                    WN_1.ForeColor = Drawing.Color.White
                    WIN_1.ForeColor = Drawing.Color.White
                End If
            Else
                getStata = True
            End If
        Else
            getStata = True
        End If
        ' While waiting, the stats panel is replaced by the dot label.
        If getStata Then
            Stata_1.Visible = False
            LabelЗапросСтаты1.Visible = True
            ' Each tick adds one dot. Once there are 26 dots, the next tick starts again from one.
            If Len(dotz) > 25 Then dotz = "." Else dotz &= "."
            LabelЗапросСтаты1.Text = dotz
        Else
            LabelЗапросСтаты1.Visible = False
            Stata_1.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' The detail timer is stopped before the refresh and restarted after it, and dotz is reset so
    ''' the waiting dots start from one for the new player.
    ''' </summary>
    Public Sub ВыбранДругойИгрок(battle_id As String)
        If Timer_ПоказатьСтаткуВыбранногоИгрока.Enabled Then Timer_ПоказатьСтаткуВыбранногоИгрока.Stop()
        dotz = "."
        ПодкраситьСтрокиТаблиц(battle_id)
        ПоказатьРезультатыИгрока(battle_id)
        ' The route is only redrawn while its picture box is visible.
        If PictureBox_Routes.Visible Then НарисоватьМаршрут(battle_id)
        Timer_ПоказатьСтаткуВыбранногоИгрока.Start()
    End Sub
    ''' <summary>
    ''' Colours the name and vehicle cells of both grids relative to one player: their own row, the
    ''' players they killed, the players who killed them, the dead, the living and teamkillers.
    ''' </summary>
    Public Sub ПодкраситьСтрокиТаблиц(battle_id As String)

        ' Bombanita is always True, so the later isAlive = Bombanita test matches exactly the
        ' living players.
        Dim Bombanita As Boolean = True

        Dim verySaturatedRed As Drawing.Color = Drawing.Color.Red
        Dim obiviBackcolor As Drawing.Color = back_Color
        Dim strong_red As Drawing.Color = Drawing.Color.FromArgb(180, 0, 0)
        Dim gentle_white As Drawing.Color = textColor
        Dim gr12 As Integer = 160
        ' A grey with red and green at 160 and blue at 135, used both as the selected row's
        ' background and as the text colour of dead players.
        Dim textClr12 As Drawing.Color = Drawing.Color.FromArgb(gr12, gr12, gr12 - 25)
        Dim textClr As Drawing.Color = textClr12
        Dim black As Drawing.Color = Drawing.Color.Black
        Dim blue As Drawing.Color = Drawing.Color.FromArgb(0, 200, 226)

        ' Both kill lists come from the selected player's result and are checked against rows of
        ' both grids, so a row in either grid can match.
        Dim i_killed As New List(Of String)
        i_killed.AddRange(ThisReplay.Arena.Gamers(battle_id).Result.УбитыеЭтимИгроком.Keys)
        Dim this_player_killed As New List(Of String)
        this_player_killed.AddRange(ThisReplay.Arena.Gamers(battle_id).Result.УбившиеЭтогоИгрока.Keys)

        For row As Integer = 0 To DataGridView1.RowCount - 1
            Dim asthisPlayer As String = DataGridView1.Item("ID", row).Value
            Dim isTeamkiller As Boolean = DataGridView1.Item("isTeamKiller1", row).Value
            Dim isAlive As Boolean = DataGridView1.Item("isAlive_1", row).Value
            Dim neCheloveche As Boolean = (asthisPlayer = battle_id)
            Dim firstCellColor, secondCellColor, Font1Color, Font2Color As Drawing.Color
            Font1Color = black
            Font2Color = black
            ' The selected row gets the grey background with black text, or a blue background when
            ' that player is a teamkiller.
            If neCheloveche Then
                If isTeamkiller Then
                    firstCellColor = blue
                    secondCellColor = blue
                Else
                    firstCellColor = textClr
                    secondCellColor = textClr
                End If
            Else
                firstCellColor = obiviBackcolor
                secondCellColor = obiviBackcolor

                ' A player killed by the selected one gets a red vehicle name and a grey player
                ' name, or a blue player name for a teamkiller.
                If i_killed.IndexOf(asthisPlayer) > -1 Then
                    'я его убил
                    If isTeamkiller Then
                        Font1Color = blue
                    Else
                        Font1Color = textClr12
                    End If
                    Font2Color = verySaturatedRed
                Else
                    ' Players not killed by the selected one get grey text when dead and textColor
                    ' when alive. A teamkiller's name is then turned blue in either case.
                    If Not isAlive Then
                        '-----он помер от других
                        Font1Color = textClr12
                        Font2Color = textClr12
                    Else
                        If isAlive = Bombanita Then
                            '-----он жив = ТЕКСТ БЕЛЫЙ
                            Font1Color = gentle_white
                            Font2Color = gentle_white
                        End If
                    End If
                    If isTeamkiller Then
                        Font1Color = blue
                    End If
                End If

            End If
            ' Applied after everything else: anyone who killed the selected player gets a dark red
            ' name cell with white text (blue for a teamkiller), overriding the colours above. The
            ' vehicle cell keeps what was set earlier.
            If this_player_killed.Contains(asthisPlayer) Then
                firstCellColor = strong_red
                If isTeamkiller Then
                    Font1Color = blue
                Else
                    Font1Color = gentle_white
                End If
            End If
            DataGridView1.Item("Player", row).Style.BackColor = firstCellColor
            DataGridView1.Item("Player", row).Style.ForeColor = Font1Color
            DataGridView1.Item("Vehicle", row).Style.BackColor = secondCellColor
            DataGridView1.Item("Vehicle", row).Style.ForeColor = Font2Color
        Next

        ' Second grid, same rules with its own columns.
        For row As Integer = 0 To DataGridView2.RowCount - 1
            Dim asthisPlayer As String = DataGridView2.Item("ID2", row).Value
            Dim isTeamkiller As Boolean = DataGridView2.Item("isTeamKiller2", row).Value
            Dim isAlive As Boolean = DataGridView2.Item("isAlive_2", row).Value
            Dim neCheloveche As Boolean = (asthisPlayer = battle_id)
            Dim firstCellColor, secondCellColor, Font1Color, Font2Color As Drawing.Color
            Font1Color = black
            Font2Color = black
            If neCheloveche Then
                If isTeamkiller Then
                    firstCellColor = blue
                    secondCellColor = blue
                    Font1Color = black
                    Font2Color = black
                Else
                    firstCellColor = textClr
                    secondCellColor = textClr
                End If
            Else
                firstCellColor = obiviBackcolor
                secondCellColor = obiviBackcolor

                If i_killed.IndexOf(asthisPlayer) > -1 Then
                    'я его убил
                    If isTeamkiller Then
                        Font1Color = blue
                    Else
                        Font1Color = textClr12
                    End If
                    Font2Color = verySaturatedRed
                Else
                    If Not isAlive Then
                        '-----он помер от других
                        Font1Color = textClr12
                        Font2Color = textClr12
                    Else
                        If isAlive = Bombanita Then
                            '-----он жив = ТЕКСТ БЕЛЫЙ
                            Font1Color = gentle_white
                            Font2Color = gentle_white
                        End If
                    End If
                    If isTeamkiller Then
                        Font1Color = blue
                    End If
                End If
            End If
            If this_player_killed.Contains(asthisPlayer) Then
                firstCellColor = strong_red
                If isTeamkiller Then
                    Font1Color = blue
                Else
                    Font1Color = gentle_white
                End If
            End If
            DataGridView2.Item("Player2", row).Style.BackColor = firstCellColor
            DataGridView2.Item("Player2", row).Style.ForeColor = Font1Color
            DataGridView2.Item("Vehicle2", row).Style.BackColor = secondCellColor
            DataGridView2.Item("Vehicle2", row).Style.ForeColor = Font2Color
        Next
    End Sub

    ''' <summary>
    ''' Builds the route bitmap for the player and swaps it into the route picture box, disposing
    ''' the previous one unless it is the same object.
    ''' </summary>
    Public Sub НарисоватьМаршрут(battle_id As String)
        Dim route As New Cls_Draw_Routes
        Dim pict As System.Drawing.Bitmap = route.ПолучитьМаршрутДляФормыДеталейБоя(battle_id)
        Dim oldRoute As System.Drawing.Image = PictureBox_Routes.Image
        PictureBox_Routes.Image = pict
        If Not oldRoute Is Nothing AndAlso Not oldRoute Is pict Then oldRoute.Dispose()
    End Sub

    ''' <summary>
    ''' Making the form the parent lets the Transparent back colour show the form behind the button.
    ''' </summary>
    Private Sub АктивироватьКнопкуЗакрытия()
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Hover, press and leave swap between the active, clicked and normal images.
    ''' </summary>
    Private Sub PictureBox5_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub

    Private Sub PictureBox5_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub
    Private Sub PictureBox5_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        Close()
    End Sub
    ''' <summary>
    ''' A press on the form or any listed control releases the control's mouse capture. It then
    ''' passes a hand-built message for the form's handle straight to the form's WndProc, so every
    ''' listed control reacts to a press exactly as the form does.
    ''' </summary>
    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, PictureTank.MouseDown, Label1.MouseDown, Label2.MouseDown, Label4.MouseDown, Label3.MouseDown, LabelHP1.MouseDown, LabelHP2.MouseDown, LabelTypes2.MouseDown, LabelTypes1.MouseDown, Panel_Результаты.MouseDown, PictureBox_TopLine.MouseDown, PictureBox_Routes.MouseDown
        sender.Capture = False
        Dim m As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.WndProc(m)
    End Sub
    ''' <summary>
    ''' Returns a new 24x22 bitmap with the badge scaled to 24x24 and drawn two pixels higher, so
    ''' its top two rows are cut off. pict itself is only copied and not changed.
    ''' </summary>
    Public Function СместитьБейдж(pict As Drawing.Bitmap) As Drawing.Bitmap
        Dim result As New System.Drawing.Bitmap(24, 22)
        Using g As Graphics = Graphics.FromImage(result)
            Using bm As New System.Drawing.Bitmap(pict)
                g.DrawImage(bm, 0, -2, 24, 24)
            End Using
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Returns a new 18x20 bitmap with the icon scaled to 18x20 and moved one pixel right and two
    ''' down. Its right column and bottom two rows fall outside, leaving a blank strip on the left
    ''' and top.
    ''' </summary>
    Public Function СместитьИконкуВзвода(pict As Drawing.Bitmap) As Drawing.Bitmap
        Dim result As New System.Drawing.Bitmap(18, 20)
        Using g As Graphics = Graphics.FromImage(result)
            Using bm As New System.Drawing.Bitmap(pict)
                g.DrawImage(bm, 1, 2, 18, 20)
            End Using
        End Using
        Return result
    End Function

    ''' <summary>
    ''' A user sort re-applies Сортировать only after the initial sort has set сортировкаЗавершена,
    ''' so sorts made while loading do not trigger it.
    ''' </summary>
    Private Sub DataGridView1_Sorted(sender As Object, e As EventArgs) Handles DataGridView1.Sorted
        If сортировкаЗавершена Then
            Сортировать(DataGridView1)
        End If
    End Sub

    Private Sub DataGridView2_Sorted(sender As Object, e As EventArgs) Handles DataGridView2.Sorted
        If сортировкаЗавершена Then
            Сортировать(DataGridView2)
        End If
    End Sub

End Class
End Namespace
