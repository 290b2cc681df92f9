' Fills the two battle-result grids from the loaded replay: players on the author's team go into
' DataGridView1 and all others into DataGridView2, one row per entry in ThisReplay.Arena.Gamers.
' НаполнитьТаблицы resets the per-class counters and HP totals held in form fields, writes each
' row's text, styles and a composite 100×21 vehicle icon, then sorts and calls the finishing
' helpers. ПодкраситьТимКиллеров and ПоказатьИконкиВзводов read back the isTeamKiller and platoon
' cells written during the fill, so they only work after it.
Imports System.ComponentModel

Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits Form

    ''' <summary>
    ''' Rebuilds both grids and the summary labels in one pass; helper calls at the end rely on the
    ''' cells filled in the loop, so they must stay after it.
    ''' </summary>
    Sub НаполнитьТаблицы()

        ' FromSource is called throughout with a Boolean second argument that is tested afterwards
        ' to decide whether the returned image gets drawn.
        Dim BitmapTools As New Cls_GetBitmap
        ' When checked, anonymous players are shown under their real name instead of Name_fake.
        Dim realNames = CheckBox_realNames.Checked

        ' Clearing first makes a repeated call rebuild the rows instead of appending a second
        ' copy.
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()

        ' Despite the name, this gray is applied to dead players on both sides.
        Dim ColorEnemy As Color = Color.Gray

        Dim КаркасСобственногоРезультата_ID = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Name
        ' Compared with the ranked mode to decide whether rank icons are stored and whether
        ' chevrons or platoon icons are shown at the end.
        Dim РежимИгры As String = ThisReplay.Arena.RollPrefs.РежимИгры

        тт1 = 0
        тт2 = 0
        ст1 = 0
        ст2 = 0
        лт1 = 0
        лт2 = 0
        пт1 = 0
        пт2 = 0
        сау1 = 0
        сау2 = 0
        ' HP totals summed per side from each player's remaining health and compared after the
        ' loop to colour the HP labels.
        health1 = 0
        health2 = 0


        ' Fonts are created once and shared by every cell that uses them, rather than one per row.
        Dim FontStykeOut As New Font(DataGridView1.Font, FontStyle.Strikeout)
        Dim FontBold As New Font(DataGridView1.Font, FontStyle.Bold)
        Dim FontStykeOut2 As New Font(DataGridView2.Font, FontStyle.Strikeout)
        Dim FontBold2 As New Font(DataGridView2.Font, FontStyle.Bold)
        Dim SB1 As New SolidBrush(textColor)
        ' Font used for the tier number painted inside the contour icon.
        Dim fontcuprum = Шрифты.Использовать_Cuprum_Bold(8)

        ' Only the value "epic" changes behaviour: it swaps the nation flag for another image.
        Dim ТипИгры As String = ThisReplay.Arena.RollPrefs.GameplayID

        ' перебираем игроков
        For Each gamer_UID As String In ThisReplay.Arena.Gamers.Keys

            ' This index picks the player's vehicle out of Vehicles; every vehicle property below
            ' is read through it.
            Dim uid = ThisReplay.Arena.Gamers(gamer_UID).Стартовый_index

            ' точно нужно брать ник из лица?
            ' может быть скрытие ника только в самой игре

            Dim НикСкрывается = ThisReplay.Arena.Gamers(gamer_UID).АнонимныйНикВлючен AndAlso Not realNames

            ' Kept as text and right-padded later so the Sorting column orders correctly.
            Dim ПорядоковыйНомерВКоманде As String = ThisReplay.Arena.Gamers(gamer_UID).ПозицияВкоманде
            Dim Клан = ThisReplay.Arena.Gamers(gamer_UID).ClanAbbrev
            ' Hidden players show Name_fake; the clan is also dropped further down so the tag
            ' cannot reveal them.
            Dim Ник = If(НикСкрывается, ThisReplay.Arena.Gamers(gamer_UID).Name_fake, ThisReplay.Arena.Gamers(gamer_UID).Name)


            ' Lowercased so it matches the lowercase Case labels below regardless of how the
            ' source spells it.
            Dim ТипТанка As String = LCase(ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.ТипТехники)
            Dim Танк As String = ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.МашинаКратко
            Dim НанесенныйУрон As String = ThisReplay.Arena.Gamers(gamer_UID).Result.НанесеноУрона
            Dim ПолученныйОпыт As String = ThisReplay.Arena.Gamers(gamer_UID).Result.ПолученоЧистогоОпыта
            Dim Команда As String = ThisReplay.Arena.Gamers(gamer_UID).Team
            Dim ТеамКиллер As Boolean = ThisReplay.Arena.Gamers(gamer_UID).IsTeamKiller
            Dim Нация As String = ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.СтранаМашины
            Dim Жив As Boolean = ThisReplay.Arena.Gamers(gamer_UID).IsAlive
            Dim Фраги As Integer = ThisReplay.Arena.Gamers(gamer_UID).Result.Фрагов
            Dim УничтоженоСоюзников As Integer = ThisReplay.Arena.Gamers(gamer_UID).Result.УничтоженоСоюзников
            ' Team kills are removed from the frag count, e.g. 3 frags including 1 ally gives 2.
            Dim ЧистыеФраги As Integer = Фраги - УничтоженоСоюзников
            ' Assist is the sum of the three assisted-damage kinds taken from the player's result.
            Dim Ассист = ThisReplay.Arena.Gamers(gamer_UID).Result.ПереданоУронаПоГусле +
                ThisReplay.Arena.Gamers(gamer_UID).Result.ПереданоУронаПоЗасвету +
                ThisReplay.Arena.Gamers(gamer_UID).Result.ПереданоУронаПоСтану

            ' Alive players are drawn bold, so the name is measured in the same style to fit
            ' ширинаИмени correctly.
            Dim ts1 As New Font(DataGridView1.Font, FontStyle.Regular)
            If Жив Then ts1.Dispose() : ts1 = New Font(DataGridView1.Font, FontStyle.Bold)

            ' An empty clan is passed for hidden players so only the fake nick is fitted.
            Dim Имя = УместитьИмя_парсер2021(Ник, If(НикСкрывается, "", Клан), ширинаИмени, ts1)
            ts1.Dispose()

            ' Изображение танка и страны
            Dim veh_Image As New Bitmap(17, 21)
            Dim veh_nation As Boolean
            Dim flag_loaded As Boolean
            Dim contour_loaded As Boolean

            ' Default flag file is derived from the vehicle's nation, drawn with a 2-pixel
            ' vertical offset.
            Dim FileName As String = "flag_" & ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.НацияМашины & ".jpg"
            Dim СмещениеФлажка As Integer = 2

            ' если это эпик то родные файлы заменяем на кастомные
            If ТипИгры = "epic" Then
                ' In epic mode the player's rank image replaces the flag and is drawn flush with
                ' the top.
                FileName = ThisReplay.Arena.Gamers(gamer_UID).ФайлКартинкиЗванияЛФ
                СмещениеФлажка = 0
            End If


            ' The flag is drawn below whether or not flag_loaded is set.
            Dim flag As Image = BitmapTools.FromSource(FileName, flag_loaded)

            Dim ОсталосьЗдоровья As Integer = ThisReplay.Arena.Gamers(gamer_UID).Result.ОсталосьЗдоровья
            ' Negative remaining health is clamped to 0 so it cannot lower a team's HP total.
            If ОсталосьЗдоровья < 0 Then ОсталосьЗдоровья = 0

            ' Only the icon name is stored here; ПоказатьИконкиВзводов turns it into an image
            ' after the loop.
            Dim ИмяИконкиВзвода As String = ThisReplay.Arena.Gamers(gamer_UID).КартинкаВзвода

            ' 0 это значок помеченный как самый главный
            Dim ИмяБейджа As String = If(ThisReplay.Arena.Gamers(gamer_UID).Badge.Prefs.Count > 0, ThisReplay.Arena.Gamers(gamer_UID).Badge.Prefs("0").Иконка, "")

            Dim ИмяИконкиРанга As String = ThisReplay.Arena.Gamers(gamer_UID).ТекущийРанг


            ' подгружаем как будто контур иконки с напылением
            Dim png As Bitmap = BitmapTools.FromSource(ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.ФайлКонтурИконкиМашины, contour_loaded)


            ' The tier arrives as text and is converted to an integer before being drawn into the
            ' icon.
            Dim LvlNumber As Integer = CInt(ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.УровеньМашины)

            ' Team equality with the author's team is the only test; every non-matching team lands
            ' in the second grid.
            If Команда = ThisReplay.Author.Team Then

                DataGridView1.Rows.Add()
                ' Index of the row just added, used for all the cells of this player.
                Dim n = DataGridView1.RowCount - 1

                health1 += ОсталосьЗдоровья

                ' поле иконки взвода
                ' это оставляем и при остальных режимах обьекта
                DataGridView1.Item("platoon1", n).Value = ИмяИконкиВзвода
                DataGridView1.Item("badge1", n).Value = ИмяБейджа


                ' The rank icon name is written only in ranked battles; in other modes the rank1
                ' cell is left unset.
                If РежимИгры = Mod_ОбщиеСтруктуры.СписокРежимов.РанговыйБой Then
                    DataGridView1.Item("rank1", n).Value = ИмяИконкиРанга
                End If


                ' A type not listed here increments no counter and leaves veh_Image as the blank
                ' 17×21 bitmap created above.
                Select Case ТипТанка
                    Case "тт"
                        тт1 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_tt_ally_small.png", veh_nation))
                    Case "ст"
                        ст1 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_st_ally_small.png", veh_nation))
                    Case "пт"
                        пт1 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_pt_ally_small.png", veh_nation))
                    Case "лт"
                        лт1 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_lt_ally_small.png", veh_nation))
                    Case "сау"
                        сау1 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_sau_ally_small.png", veh_nation))
                End Select

                ' поле контурной иконки - склеиваем изображение
                Dim icon As New Bitmap(100, 21)

                ' Ally layout: class image at the left, contour from x=15, tier number centred at
                ' x=32, flag at x=73.
                Using grFlag As Graphics = Graphics.FromImage(icon)
                    grFlag.DrawImage(flag, 73, СмещениеФлажка, flag.Width, flag.Height)
                End Using

                ' Without a loaded contour, neither the contour nor the class image is drawn; the
                ' flag and tier number still are.
                If contour_loaded Then

                    Using gr As Graphics = Graphics.FromImage(icon)
                        ' The contour is squeezed horizontally to 87.5% and to 21 px high, e.g. an
                        ' 80-px-wide contour is drawn 70 px wide.
                        Dim w As Integer = png.Width * 0.875
                        gr.DrawImage(png, 15, 0, w, 21)
                        gr.DrawImage(veh_Image, 0, 0, 17, 21)
                    End Using

                End If

                Dim gr1 As Graphics = Graphics.FromImage(icon)

                Dim size As SizeF = gr1.MeasureString(LvlNumber,
                            fontcuprum)

                ' Centres the tier text on x=32, e.g. a string measuring 10 px wide starts at
                ' x=27.
                Dim position_x As Integer = 32 - (size.Width / 2)

                gr1.DrawString(LvlNumber, fontcuprum, SB1, position_x, 6)
                gr1.Dispose()

                ' The anonymous marker is only considered when the battle is flagged as having
                ' anonymous players.
                If ThisReplay.Arena.RollPrefs.ВБоюЕстьАнонимы Then
                    If ThisReplay.Arena.Gamers(gamer_UID).АнонимныйНикВлючен Then
                        DataGridView1.Item("anonim_1", n).Value = True

                        Dim anonim As New Bitmap(BitmapTools.FromSource("ui_battleResult_anonim.png", veh_nation))
                        ' veh_nation is reused here as the loaded flag for the anonymous image, so
                        ' the marker at (55,8) is drawn only if that file loaded.
                        If veh_nation Then
                            Using grAnonim As Graphics = Graphics.FromImage(icon)
                                grAnonim.DrawImage(anonim, 55, 8, anonim.Width, anonim.Height)
                            End Using
                        End If
                    End If
                End If
                ' The finished composite bitmap becomes the cell value; it is not disposed here
                ' because the grid displays it.
                DataGridView1.Item("ContourIcon1", n).Value = icon


                Танк = ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.МашинаКратко

                ' обнулить шрифт нанесенного урона за ячейку
                DataGridView1.Item("Damage", n).Style.ForeColor = textColor
                ' Foreground colours are set explicitly per cell because teamkiller colouring
                ' later overrides some of them.
                DataGridView1.Item("ассистFull", n).Style.ForeColor = textColor
                DataGridView1.Item("Xp", n).Style.ForeColor = textColor
                DataGridView1.Item("Frags", n).Style.ForeColor = textColor


                DataGridView1.Item("Sorting", n).Style.ForeColor = textColor

                DataGridView1.Item("stats", n).Style.Font = FontBold
                DataGridView1.Item("eff1", n).Style.Font = FontBold

                ' Statistics cells start as gray "?" placeholders; they are only reset here.
                DataGridView1.Item("stats", n).Value = "?"
                DataGridView1.Item("eff1", n).Value = "?"
                DataGridView1.Item("stats", n).Style.ForeColor = Color.Gray
                DataGridView1.Item("eff1", n).Style.ForeColor = Color.Gray


                DataGridView1.Item("Sorting", n).Style.BackColor = back_Color
                DataGridView1.Item("stats", n).Style.BackColor = back_Color
                DataGridView1.Item("eff1", n).Style.BackColor = back_Color
                DataGridView1.Item("platoon1pic", n).Style.BackColor = back_Color
                DataGridView1.Item("badge1pic", n).Style.BackColor = back_Color
                DataGridView1.Item("ContourIcon1", n).Style.BackColor = back_Color
                DataGridView1.Item("Frags", n).Style.BackColor = back_Color
                DataGridView1.Item("ассистFull", n).Style.BackColor = back_Color
                DataGridView1.Item("Damage", n).Style.BackColor = back_Color
                DataGridView1.Item("Xp", n).Style.BackColor = back_Color

                ' жив это или нет
                DataGridView1.Item("isAlive_1", n).Value = Жив
                DataGridView1.Item("isTeamKiller1", n).Value = ТеамКиллер

                ' Position is right-padded to two characters so text sorting orders 9 before 10,
                ' e.g. " 9" against "10".
                DataGridView1.Item("Sorting", n).Value = RSet(ПорядоковыйНомерВКоманде, 2)


                ' выделение игрока
                If gamer_UID = ThisReplay.Author.BattleId Then
                    выбранныйВТаблице_BattleID = gamer_UID
                    ' The replay author's own row is marked in brown, and its ID is remembered as
                    ' the selected player.
                    DataGridView1.Item("Sorting", n).Style.BackColor = Color.Brown
                    DataGridView1.Item("Sorting", n).Style.ForeColor = Color.White
                End If


                DataGridView1.Item("Player", n).Value = Имя
                DataGridView1.Item("Vehicle", n).Value = Танк
                ' RSet pads to six characters so text order equals numeric order, e.g. "   950"
                ' sorts below "  1200" because a space is below '1'.
                DataGridView1.Item("Damage", n).Value = RSet(НанесенныйУрон, 6)
                DataGridView1.Item("ассистFull", n).Value = RSet(Ассист, 6)
                DataGridView1.Item("Xp", n).Value = RSet(ПолученныйОпыт, 6)
                ' The gamer key is kept in a cell so later code can map a row back to its player
                ' regardless of sort order.
                DataGridView1.Item("ID", n).Value = gamer_UID
                DataGridView1.Item("Frags", n).Value = ЧистыеФраги

                ' текст сразу жирный.
                DataGridView1.Item("Frags", n).Style.Font = FontBold
                ' Zero frags are hidden by painting them in the background colour instead of
                ' leaving the cell empty.
                If ЧистыеФраги = 0 Then DataGridView1.Item("Frags", n).Style.ForeColor = back_Color

                ' Dead players are struck through and grayed, except entries whose vehicle is
                ' "Наблюдатель".
                If Жив = False And Танк <> "Наблюдатель" Then
                    DataGridView1.Item("Player", n).Style.Font = FontStykeOut
                    DataGridView1.Item("Vehicle", n).Style.Font = FontStykeOut
                    DataGridView1.Item("Player", n).Style.ForeColor = ColorEnemy
                    DataGridView1.Item("Vehicle", n).Style.ForeColor = ColorEnemy
                End If

            Else

                DataGridView2.Rows.Add()
                Dim n = DataGridView2.RowCount - 1

                ' Enemy rows follow the same steps as ally rows with mirrored icon geometry and
                ' the "2"-suffixed columns.
                health2 += ОсталосьЗдоровья

                ' поле иконки взвода
                ' это оставляем и при остальных режимах обьекта
                DataGridView2.Item("platoon2", n).Value = ИмяИконкиВзвода
                DataGridView2.Item("badge2", n).Value = ИмяБейджа


                If РежимИгры = Mod_ОбщиеСтруктуры.СписокРежимов.РанговыйБой Then
                    DataGridView2.Item("rank2", n).Value = ИмяИконкиРанга
                End If

                Select Case ТипТанка
                    Case "тт"
                        тт2 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_tt_enemy_small.png", veh_nation))
                    Case "ст"
                        ст2 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_st_enemy_small.png", veh_nation))
                    Case "пт"
                        пт2 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_pt_enemy_small.png", veh_nation))
                    Case "лт"
                        лт2 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_lt_enemy_small.png", veh_nation))
                    Case "сау"
                        сау2 += 1
                        veh_Image = New Bitmap(BitmapTools.FromSource("ui_battleResult_veh_sau_enemy_small.png", veh_nation))
                End Select

                Dim icon2 As New Bitmap(100, 21)

                Using grFlag As Graphics = Graphics.FromImage(icon2)
                    ' Enemy layout mirrors the ally one: flag at x=0, contour ending at x=85,
                    ' class image at x=83, tier centred at x=68.
                    grFlag.DrawImage(flag, 0, СмещениеФлажка, flag.Width, flag.Height)
                End Using

                If contour_loaded Then
                    Using gr As Graphics = Graphics.FromImage(icon2)
                        Dim w As Integer = png.Width * 0.875
                        ' A negative width makes GDI+ draw the contour flipped horizontally,
                        ' extending left from x=85, so enemy tanks face the other way.
                        gr.DrawImage(png, 85, 0, -w, 21)
                        gr.DrawImage(veh_Image, 83, 0, 17, 21)
                    End Using
                End If

                Dim gr1 As Graphics = Graphics.FromImage(icon2)

                Dim size As SizeF = gr1.MeasureString(LvlNumber,
                            fontcuprum)

                ' Centres the tier text on x=68, e.g. a 10-px-wide string starts at x=63.
                Dim position_x As Integer = 68 - (size.Width / 2)

                gr1.DrawString(LvlNumber, fontcuprum, SB1, position_x, 6)
                gr1.Dispose()


                If ThisReplay.Arena.RollPrefs.ВБоюЕстьАнонимы Then
                    If ThisReplay.Arena.Gamers(gamer_UID).АнонимныйНикВлючен Then

                        ' код определения в класе статистики, для скорости,  
                        ' берется из переменной якобы нетронутой скоростной
                        DataGridView2.Item("anonim_2", n).Value = True

                        Dim anonim As New Bitmap(BitmapTools.FromSource("ui_battleResult_anonim.png", veh_nation))
                        If veh_nation Then
                            Using grAnonim As Graphics = Graphics.FromImage(icon2)
                                grAnonim.DrawImage(anonim, 55, 8, anonim.Width, anonim.Height)
                            End Using
                        End If
                    End If
                End If

                DataGridView2.Item("ContourIcon2", n).Value = icon2
                ' Unlike the ally grid, the contour cell's background is set right after its
                ' value.
                DataGridView2.Item("ContourIcon2", n).Style.BackColor = back_Color


                Танк = ThisReplay.Arena.Gamers(gamer_UID).Vehicles(uid).Prefs.МашинаКратко

                DataGridView2.Item("Damage2", n).Style.ForeColor = textColor
                DataGridView2.Item("ассистFull2", n).Style.ForeColor = textColor
                DataGridView2.Item("Xp2", n).Style.ForeColor = textColor
                DataGridView2.Item("Frags2", n).Style.ForeColor = textColor


                DataGridView2.Item("Sorting2", n).Style.ForeColor = textColor


                DataGridView2.Item("stats2", n).Style.Font = FontBold2
                DataGridView2.Item("eff2", n).Style.Font = FontBold2

                DataGridView2.Item("stats2", n).Value = "?"
                DataGridView2.Item("eff2", n).Value = "?"
                DataGridView2.Item("stats2", n).Style.ForeColor = Color.Gray
                DataGridView2.Item("eff2", n).Style.ForeColor = Color.Gray

                DataGridView2.Item("Xp2", n).Style.BackColor = back_Color
                DataGridView2.Item("Damage2", n).Style.BackColor = back_Color
                DataGridView2.Item("ассистFull2", n).Style.BackColor = back_Color
                DataGridView2.Item("Frags2", n).Style.BackColor = back_Color
                DataGridView2.Item("platoon2pic", n).Style.BackColor = back_Color
                DataGridView2.Item("badge2pic", n).Style.BackColor = back_Color
                DataGridView2.Item("eff2", n).Style.BackColor = back_Color
                DataGridView2.Item("stats2", n).Style.BackColor = back_Color
                DataGridView2.Item("Sorting2", n).Style.BackColor = back_Color


                ' жив это или нет
                DataGridView2.Item("isAlive_2", n).Value = Жив
                DataGridView2.Item("isTeamKiller2", n).Value = ТеамКиллер

                ' Same two-character padding as the ally Sorting column.
                DataGridView2.Item("Sorting2", n).Value = RSet(ПорядоковыйНомерВКоманде, 2)

                DataGridView2.Item("Player2", n).Value = Имя
                DataGridView2.Item("Vehicle2", n).Value = Танк
                DataGridView2.Item("Damage2", n).Value = RSet(НанесенныйУрон, 6)
                DataGridView2.Item("ассистFull2", n).Value = RSet(Ассист, 6)
                DataGridView2.Item("Xp2", n).Value = RSet(ПолученныйОпыт, 6)
                DataGridView2.Item("ID2", n).Value = gamer_UID
                DataGridView2.Item("Frags2", n).Value = ЧистыеФраги


                ' текст сразу жирным не красим нули
                DataGridView2.Item("Frags2", n).Style.Font = FontBold2
                ' Zero frags hidden by matching the background, the same as in the ally grid.
                If ЧистыеФраги = 0 Then DataGridView2.Item("Frags2", n).Style.ForeColor = back_Color


                If Жив = False And Танк <> "Наблюдатель" Then
                    DataGridView2.Item("Player2", n).Style.Font = FontStykeOut2
                    DataGridView2.Item("Vehicle2", n).Style.Font = FontStykeOut2
                    DataGridView2.Item("Player2", n).Style.ForeColor = ColorEnemy
                    DataGridView2.Item("Vehicle2", n).Style.ForeColor = ColorEnemy
                End If

            End If


        Next


        '----------------Сортировки-----------------
        DataGridView1.Sort(DataGridView1.Columns("Damage"), ListSortDirection.Descending)
        ' Cell styles travel with their rows when sorting, so the bold damage cell stays on the
        ' top-damage ally after later sorts. Both grids need at least one row here, since row 0 is
        ' addressed directly.
        DataGridView1.Item("Damage", 0).Style.Font = FontBold
        DataGridView2.Item("Damage2", 0).Style.Font = FontBold2

        ' The second sort reorders grid 1 by assist; its new top assist cell is bolded the same
        ' way.
        DataGridView1.Sort(DataGridView1.Columns("ассистFull"), ListSortDirection.Descending)
        DataGridView1.Item("ассистFull", 0).Style.Font = FontBold
        DataGridView2.Item("ассистFull2", 0).Style.Font = FontBold2

        ' Xp is sorted last, so grid 1 is finally shown in descending experience order.
        DataGridView1.Sort(DataGridView1.Columns("Xp"), ListSortDirection.Descending)
        DataGridView1.Item("Xp", 0).Style.Font = FontBold
        DataGridView2.Item("Xp2", 0).Style.Font = FontBold2

        DataGridView1.ClearSelection()
        DataGridView2.ClearSelection()


        ' Totals are shown as plain numbers with an " hp" suffix.
        LabelHP1.Text = health1 & " hp"
        LabelHP2.Text = health2 & " hp"

        ' Only a strictly larger total wins; on a tie the second team's label gets the good
        ' colour.
        If health1 > health2 Then
            LabelHP1.ForeColor = col_4_good
            LabelHP2.ForeColor = col_1_very_bad
        Else
            LabelHP2.ForeColor = col_4_good
            LabelHP1.ForeColor = col_1_very_bad
        End If


        ' Per-class counts accumulated in the loop, listed in the order heavy, medium, TD,
        ' artillery, light.
        LabelTypes1.Text = "ТТ " & тт1 & " шт." + "    СТ " & ст1 & " шт." + "    ПТ " & пт1 & " шт." + "    САУ " & сау1 & " шт. " + "   ЛТ " & лт1 & " шт."
        LabelTypes2.Text = "ТТ " & тт2 & " шт." + "    СТ " & ст2 & " шт." + "    ПТ " & пт2 & " шт." + "    САУ " & сау2 & " шт. " + "   ЛТ " & лт2 & " шт."


        ' Ranked battles show rank chevrons instead of platoon icons; badges, teamkillers and
        ' anonymous positions are processed in every mode.
        If РежимИгры = Mod_ОбщиеСтруктуры.СписокРежимов.РанговыйБой Then
            ' и ещё инфа по рангам и таблица рейтинга
            ПоказатьРанговыеШевроны()
        Else
            ' Прежде чем покрасить Лейбл проверяем наличие инфы
            ' если номер взвода нулевой то лейбл можно не обновлять
            ' а также покрасить нацию . перенесено в новую функцию
            ПоказатьИконкиВзводов()
        End If

        ПоказатьБейджи()
        ПодкраситьТимКиллеров()
        ЗафиксироватьКоординатыАнонимов()

    End Sub
    ''' <summary>
    ''' Recolours teamkiller rows by reading back the hidden isTeamKiller cells, so it must run
    ''' after the grids are filled and after the default text colours are set.
    ''' </summary>
    Public Sub ПодкраситьТимКиллеров()

        ' Single colour used for every teamkiller's damage, experience and nonzero frags in both
        ' grids.
        Dim col_Teamkiller As Color = Color.FromArgb(0, 200, 226)

        For i = 0 To DataGridView1.RowCount - 1
            ' The Boolean stored in the cell converts to the text "True", which is what is
            ' compared.
            Dim a = CType(DataGridView1.Item("isTeamKiller1", i).Value, String)

            If a = "True" Then
                DataGridView1.Item("Damage", i).Style.ForeColor = col_Teamkiller
                DataGridView1.Item("Xp", i).Style.ForeColor = col_Teamkiller

                Dim f = CType(DataGridView1.Item("Frags", i).Value, String)

                ' A frag count of "0" keeps its background colour so it stays hidden; any other
                ' value, including a negative one, is recoloured.
                If f <> "0" Then
                    DataGridView1.Item("Frags", i).Style.ForeColor = col_Teamkiller
                End If

            End If
        Next

        ' The enemy grid is processed identically using its own column names.
        For i = 0 To DataGridView2.RowCount - 1
            Dim a = CType(DataGridView2.Item("isTeamKiller2", i).Value, String)

            If a = "True" Then
                DataGridView2.Item("Damage2", i).Style.ForeColor = col_Teamkiller
                DataGridView2.Item("Xp2", i).Style.ForeColor = col_Teamkiller

                Dim f = CType(DataGridView2.Item("Frags2", i).Value, String)
                If f <> "0" Then
                    DataGridView2.Item("Frags2", i).Style.ForeColor = col_Teamkiller
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Converts the platoon icon names saved in each row into images for the picture columns of
    ''' both grids.
    ''' </summary>
    Public Sub ПоказатьИконкиВзводов()

        Dim BitmapTools As New Cls_GetBitmap

        ' Наши
        For i = 0 To DataGridView1.RowCount - 1
            Dim p1 = CType(DataGridView1.Item("platoon1", i).Value, String)

            Dim yel As Boolean
            ' An empty name yields a 1×1 placeholder bitmap so the picture cell still gets an
            ' image.
            Dim bitmap1 As Bitmap = If(p1.Count > 0, BitmapTools.FromSource(p1, yel), New Bitmap(1, 1))

            ' Only an image that loaded is passed through СместитьИконкуВзвода; a placeholder or
            ' failed load is stored as returned.
            If yel Then
                DataGridView1.Item("platoon1pic", i).Value = СместитьИконкуВзвода(bitmap1)
            Else
                DataGridView1.Item("platoon1pic", i).Value = bitmap1
            End If

        Next


        ' Враги
        For i = 0 To DataGridView2.RowCount - 1
            Dim p1 = CType(DataGridView2.Item("platoon2", i).Value, String)

            Dim yel As Boolean
            ' Same rule for enemies: an empty name gives a 1×1 bitmap, and only a loaded icon is
            ' shifted.
            Dim bitmap1 As Bitmap = If(p1.Count > 0, BitmapTools.FromSource(p1, yel), New Bitmap(1, 1))

            If yel Then
                DataGridView2.Item("platoon2pic", i).Value = СместитьИконкуВзвода(bitmap1)
            Else
                DataGridView2.Item("platoon2pic", i).Value = bitmap1
            End If

        Next

    End Sub

End Class
End Namespace
