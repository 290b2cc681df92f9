' Draws a player's profile card into a bitmap and uses it as the form's background, sizing the
' form to the drawn content. ПоказатьСтату2021 reads the WG_ID's entry from Аккаунты, or only the
' region from КешРезультатовИгроков. It picks one of four layouts: China cluster, request pending,
' no data, or full statistics. Showing the form draws the card and starts Timer_ЗапросаСтатистики,
' which redraws on each tick until статистикаПолучена is set and stops when the form hides. WG_ID
' must be set before the form becomes visible, because the first draw happens in VisibleChanged.
Namespace source
Public Class frm_UI_PopUp_GamerStatistic
    Dim шрифты As New cls_Шрифты

    Public Property массивИгрокаЧьюСтатуНадоПоказать As Integer
    Public Property WG_ID As Long


    Private Sub frm_GamerStatistic_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub


    ''' <summary>
    ''' Shared between the drawing method and the timer: True means the last draw reached a final
    ''' layout, False means the pending layout was shown and another redraw is needed.
    ''' </summary>
    Dim статистикаПолучена As Boolean = False
    ''' <summary>
    ''' Builds the card on a fixed 512×317 canvas while tracking the widest line in
    ''' ширинаРезультатаСтатистики and the next free y in высотаСтроки. The form is then resized to
    ''' those two values, so only the top-left part of the canvas is visible.
    ''' </summary>
    Public Sub ПоказатьСтату2021()
        Dim GetPNG As New Cls_GetBitmap
        Dim изображение = New Bitmap(512, 317)

        Dim графика As Graphics = Graphics.FromImage(изображение)
        Dim ширинаРезультатаСтатистики As Integer = 0

        Dim brush As New SolidBrush(Color.FromArgb(25, 23, 17))
        графика.FillRectangle(brush, 0, 0, изображение.Width, изображение.Height)

        Dim шрифт As Font = шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифтЖирный As Font = шрифты.Использовать_Cuprum_Bold(11)
        Dim шрифтНик As Font = шрифты.Использовать_Cuprum_Regular(13)

        Dim КистьДневник As New SolidBrush(Color.FromArgb(238, 182, 93))
        Dim кистьСерая As New SolidBrush(Color.LightGray)
        Dim кистьЖёлтаяСветлая As New SolidBrush(Color.LightYellow)

        Dim статистикаАккаунта As New СтатистикаАккаунта
        Dim Region As String = ""
        ' Full statistics come only from Аккаунты; a hit in the cache supplies just the region,
        ' and статистикаАккаунта stays a freshly created object.
        If Аккаунты.ContainsKey(WG_ID) Then
            статистикаАккаунта = Аккаунты(WG_ID)
            Region = UCase(статистикаАккаунта.Region)
        ElseIf КешРезультатовИгроков.ContainsKey(WG_ID) Then
            Region = UCase(КешРезультатовИгроков(WG_ID).Регион)
        End If


        Dim WGID As String = WG_ID
        Dim текст_регион = "Кластер"
        ' The leading spaces move the region code to the right of the cluster image, which is
        ' drawn at x = 60 on the same row.
        Dim текст_Кластер = "        " & Region
        ' The RU image loaded here is disposed straight away and replaced in the Select below, so
        ' every branch ends with exactly one live cluster image.
        Dim КартинкаКластера_ As Bitmap = New Bitmap(GetPNG.FromSource("ui_main_cluster_ru.png"))


        Dim РегионКитай As Boolean = False
        КартинкаКластера_.Dispose()
        Select Case Region
            Case "RU"
                КартинкаКластера_ = New Bitmap(GetPNG.FromSource("ui_main_cluster_ru.png"))
            Case "EU"
                КартинкаКластера_ = New Bitmap(GetPNG.FromSource("ui_main_cluster_eu.png"))
            Case "NA"
                КартинкаКластера_ = New Bitmap(GetPNG.FromSource("ui_main_cluster_usa.png"))
            Case "ASIA"
                КартинкаКластера_ = New Bitmap(GetPNG.FromSource("ui_main_cluster_asia.png"))
            Case "CHINA"
                КартинкаКластера_ = New Bitmap(GetPNG.FromSource("ui_main_cluster_china.png"))
                РегионКитай = True
            ' Any region outside the five known codes, including an empty one when WG_ID was found
            ' in neither dictionary, gets the built-in no-image resource.
            Case Else
                КартинкаКластера_ = My.Resources._cluster_noimage
        End Select


        Dim высотаСтроки = 5
        Dim ДанныеПоИгроку = "Профиль игрока:"
        графика.DrawString(ДанныеПоИгроку, шрифт, кистьСерая, 5, высотаСтроки)
        Dim размерШрифта = графика.MeasureString(ДанныеПоИгроку, шрифт)
        ' Width rule used throughout: when a line is wider than the current width minus 5, the
        ' width becomes line width + 5. For example, a 140 px line against a width of 0 sets it to
        ' 145.
        If размерШрифта.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = размерШрифта.Width + 5
        высотаСтроки += 20

        If РегионКитай Then
            высотаСтроки += 10
            Dim РегионРазмер = графика.MeasureString(текст_регион, шрифт)
            графика.DrawString(текст_регион, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(текст_Кластер, шрифт, кистьЖёлтаяСветлая, РегионРазмер.Width + 4, высотаСтроки)
            ' The cluster image is copied into a temporary bitmap and drawn through a second
            ' Graphics on the same canvas, 2 px above the text row.
            Using c As Graphics = Graphics.FromImage(изображение)
                Using ИзображениеФлагаКитая As New Bitmap(КартинкаКластера_)
                    c.DrawImage(ИзображениеФлагаКитая, 60, высотаСтроки - 2, КартинкаКластера_.Width, КартинкаКластера_.Height)
                End Using
            End Using
            высотаСтроки += 20

            высотаСтроки += 10

            Dim ТекстСтрокой = "Профили этого кластера недоступны"

            Dim РазмерСтроки = графика.MeasureString(ТекстСтрокой, шрифт)
            If РазмерСтроки.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = РазмерСтроки.Width + 5
            графика.DrawString(ТекстСтрокой, шрифт, кистьСерая, 5, высотаСтроки)
            высотаСтроки += 20
            статистикаПолучена = True
        ElseIf Not статистикаАккаунта.Готова Then
            высотаСтроки += 10

            Dim РегионРазмер = графика.MeasureString(текст_регион, шрифт)
            графика.DrawString(текст_регион, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(текст_Кластер, шрифт, кистьЖёлтаяСветлая, РегионРазмер.Width + 4, высотаСтроки)

            Using c As Graphics = Graphics.FromImage(изображение)
                Using ИзображениеФлагаКитая As New Bitmap(КартинкаКластера_)
                    c.DrawImage(ИзображениеФлагаКитая, 60, высотаСтроки - 2, КартинкаКластера_.Width, КартинкаКластера_.Height)
                End Using
            End Using

            высотаСтроки += 20

            высотаСтроки += 10


            Dim ТекстСтрокой = "Запрашиваю Wargaming.net..."

            Dim РазмерСтроки = графика.MeasureString(ТекстСтрокой, шрифт)
            If РазмерСтроки.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = РазмерСтроки.Width + 5
            графика.DrawString(ТекстСтрокой, шрифт, кистьСерая, 5, высотаСтроки)
            высотаСтроки += 20
            статистикаПолучена = False
        ElseIf Not статистикаАккаунта.АккаунтСуществует Then
            высотаСтроки += 20
            ' The WG ID digits are grouped first; WGID is then reused to hold the label text.
            If WGID <> "" Then
                Dim ЧислоРазряженноеПробеламиWG_ID As String = РазрядитьЧислоПробелами(WGID)
                WGID = "WG ID  "
                Dim Размер = графика.MeasureString(WGID, шрифт)
                графика.DrawString(WGID, шрифт, кистьСерая, 5, высотаСтроки)
                графика.DrawString(ЧислоРазряженноеПробеламиWG_ID, шрифт, кистьЖёлтаяСветлая, Размер.Width + 7, высотаСтроки)
                Размер = графика.MeasureString(WGID & ЧислоРазряженноеПробеламиWG_ID, шрифт)
                If Размер.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = Размер.Width + 5
                высотаСтроки += 20
            End If
            графика.DrawString("Информация недоступна", шрифт, кистьСерая, 5, высотаСтроки)
            высотаСтроки += 20
            Dim ТекстСтрокой = "или аккаунт не существует"
            графика.DrawString(ТекстСтрокой, шрифт, кистьСерая, 5, высотаСтроки)
            Dim РазмерСтроки = графика.MeasureString(ТекстСтрокой, шрифт)
            If РазмерСтроки.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = РазмерСтроки.Width + 5
            высотаСтроки += 20
            статистикаПолучена = True
        Else
            высотаСтроки += 10

            Dim РегионРазмер = графика.MeasureString(текст_регион, шрифт)
            графика.DrawString(текст_регион, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(текст_Кластер, шрифт, кистьЖёлтаяСветлая, РегионРазмер.Width + 4, высотаСтроки)


            Using c As Graphics = Graphics.FromImage(изображение)
                Using ИзображениеФлагаКитая As New Bitmap(КартинкаКластера_)
                    c.DrawImage(ИзображениеФлагаКитая, 60, высотаСтроки - 2, КартинкаКластера_.Width, КартинкаКластера_.Height)
                End Using
            End Using

            высотаСтроки += 20

            Dim ИмяИгрока = статистикаАккаунта.NickName
            ' Finds the replay's player entry by mapping WG_ID through WgId_BattleId. On test and
            ' sandbox clusters the last three characters of the replay name are dropped before
            ' comparing it with the account nickname.
            Dim ИмяИгрокаИзРеплея = ThisReplay.Arena.Gamers(ThisReplay.Matrix.WgId_BattleId(WG_ID)).Name
            Dim кластер_из_реплея = LCase(ThisReplay.Arena.ServerPrefs.ServerCluster)
            If кластер_из_реплея = "test" Or кластер_из_реплея = "sandbox" Then ИмяИгрокаИзРеплея = Strings.Left(ИмяИгрокаИзРеплея, Len(ИмяИгрокаИзРеплея) - 3)
            ' A "current nick" line appears only when the account nickname differs from the name
            ' recorded in the replay.
            If ИмяИгрока <> ИмяИгрокаИзРеплея Then
                Dim ТекстСтрокой1 = "Актуальный ник"
                ИмяИгрока = ВставитьСпецСимволы(ИмяИгрока)
                Dim РазмерСтроки1 = графика.MeasureString(ТекстСтрокой1, шрифт)
                Dim РазмерСтроки2 = графика.MeasureString(ИмяИгрока, шрифтНик)
                Dim ШиринаНика As Integer = РазмерСтроки1.Width + 4 + РазмерСтроки2.Width
                ' Unlike the other lines, this sets the width to the label-plus-nick width with no
                ' extra 5 px.
                If ШиринаНика > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = ШиринаНика

                графика.DrawString(ТекстСтрокой1, шрифт, кистьСерая, 5, высотаСтроки)
                графика.DrawString(ИмяИгрока, шрифтНик, КистьДневник, РазмерСтроки1.Width + 4, высотаСтроки - 2)
                высотаСтроки += 20
            End If

            Dim ТекстСтрокой2 = "Всего боёв в рандоме: "
            Dim Размер2 = графика.MeasureString(ТекстСтрокой2, шрифт)
            Dim ЧислоРазряженноеПробеламиBattleCount As String = РазрядитьЧислоПробелами(статистикаАккаунта.BattleCount)
            графика.DrawString(ТекстСтрокой2, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(ЧислоРазряженноеПробеламиBattleCount, шрифт, кистьЖёлтаяСветлая, Размер2.Width + 7, высотаСтроки)
            Размер2 = графика.MeasureString(ТекстСтрокой2 & ЧислоРазряженноеПробеламиBattleCount, шрифт)
            If Размер2.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = Размер2.Width + 5
            высотаСтроки += 20

            Dim ТекстСтрокой3 = "Играл  "
            Dim Строка3Название = статистикаАккаунта.LastBattleDate.ToString("dd MMMM yyyy  HH:mm")
            Dim Размер3 = графика.MeasureString(ТекстСтрокой3, шрифт)
            графика.DrawString(ТекстСтрокой3, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(Строка3Название, шрифт, кистьЖёлтаяСветлая, Размер3.Width + 7, высотаСтроки)
            Размер3 = графика.MeasureString(ТекстСтрокой3 & Строка3Название, шрифт)
            If Размер3.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = Размер3.Width + 5
            высотаСтроки += 30

            Dim WGR As Integer = статистикаАккаунта.WGR
            Dim ЦветWGR As Color = SetWGRcolor(WGR)
            Dim WGR_ЧислоРазряженноеПробеламиBattleCount As String = РазрядитьЧислоПробелами(WGR)
            Dim бвВыведенныеЗнач_WGR As New SolidBrush(ЦветWGR)
            Dim РазмерWGRвыведенный = графика.MeasureString(WGR_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный)
            ' Stat values are right-aligned by subtracting their bold text width from a fixed
            ' edge. For example, "1 234" measuring 30 px starts at x = 58 and ends at 88. Labels
            ' sit at x = 5 and 105. These fixed columns never feed the width tracking.
            Dim ПозицияПоГоризонталиWGR As Integer = 88 - РазмерWGRвыведенный.Width
            Dim ПозицияПоГоризонталиWGR_Подпись = 5
            графика.DrawString("WGR", шрифт, кистьСерая, ПозицияПоГоризонталиWGR_Подпись, высотаСтроки)
            графика.DrawString(WGR_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный, бвВыведенныеЗнач_WGR, ПозицияПоГоризонталиWGR, высотаСтроки)

            Dim WN8 As Integer = статистикаАккаунта.WN8
            Dim ЦветWN8 As Color = SetWN8color(WN8)
            Dim WN8_ЧислоРазряженноеПробеламиBattleCount As String = РазрядитьЧислоПробелами(WN8)
            Dim бвВыведенныеЗнач_WN8 As New SolidBrush(ЦветWN8)
            Dim РазмерWN8выведенный = графика.MeasureString(WN8_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный)
            Dim ПозицияПоГоризонталиWN8 As Integer = 175 - РазмерWN8выведенный.Width
            Dim ПозицияПоГоризонталиWN8_Подпись = 105
            графика.DrawString("WN8", шрифт, кистьСерая, ПозицияПоГоризонталиWN8_Подпись, высотаСтроки)
            графика.DrawString(WN8_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный, бвВыведенныеЗнач_WN8, ПозицияПоГоризонталиWN8, высотаСтроки)

            высотаСтроки += 20

            ' The win rate is shown as stored, with only "%" appended and no digit grouping.
            Dim WIN As String = статистикаАккаунта.WinPercent & "%"
            Dim ЦветWIN As Color = SetWINcolor(статистикаАккаунта.WinPercent)
            Dim бвВыведенныеЗнач_WIN As New SolidBrush(ЦветWIN)
            Dim РазмерWINвыведенный = графика.MeasureString(WIN, шрифтЖирный)
            Dim ПозицияПоГоризонталиWIN As Integer = 90 - РазмерWINвыведенный.Width
            Dim ПозицияПоГоризонталиWIN_Подпись = 5
            графика.DrawString("Побед", шрифт, кистьСерая, ПозицияПоГоризонталиWIN_Подпись, высотаСтроки)
            графика.DrawString(WIN, шрифтЖирный, бвВыведенныеЗнач_WIN, ПозицияПоГоризонталиWIN, высотаСтроки)


            Dim EFF As Integer = статистикаАккаунта.EFF
            Dim ЦветEF As Color = SetEFcolor(EFF)
            Dim EF_ЧислоРазряженноеПробеламиBattleCount As String = РазрядитьЧислоПробелами(EFF)
            Dim бвВыведенныеЗнач_EF As New SolidBrush(ЦветEF)
            Dim РазмерEFвыведенный = графика.MeasureString(EF_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный)
            Dim ПозицияПоГоризонталиEF As Integer = 175 - РазмерEFвыведенный.Width
            Dim ПозицияПоГоризонталиEF_Подпись = 105
            графика.DrawString("EFF", шрифт, кистьСерая, ПозицияПоГоризонталиEF_Подпись, высотаСтроки)
            графика.DrawString(EF_ЧислоРазряженноеПробеламиBattleCount, шрифтЖирный, бвВыведенныеЗнач_EF, ПозицияПоГоризонталиEF, высотаСтроки)
            бвВыведенныеЗнач_WGR.Dispose()
            бвВыведенныеЗнач_WN8.Dispose()
            бвВыведенныеЗнач_WIN.Dispose()
            бвВыведенныеЗнач_EF.Dispose()

            высотаСтроки += 30

            ' Same WG ID row as in the no-data branch, placed here below the rating block.
            If WGID <> "" Then
                Dim ЧислоРазряженноеПробеламиWG_ID As String = РазрядитьЧислоПробелами(WGID)
                WGID = "WG ID  "
                Dim Размер = графика.MeasureString(WGID, шрифт)
                графика.DrawString(WGID, шрифт, кистьСерая, 5, высотаСтроки)
                графика.DrawString(ЧислоРазряженноеПробеламиWG_ID, шрифт, кистьЖёлтаяСветлая, Размер.Width + 7, высотаСтроки)
                Размер = графика.MeasureString(WGID & ЧислоРазряженноеПробеламиWG_ID, шрифт)
                If Размер.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = Размер.Width + 5
                высотаСтроки += 20
            End If


            Dim ТекстСтрокой5 = "Cоздан "
            Dim Строка5Название = статистикаАккаунта.Created_at.ToString("d MMMM yyyy")
            ' If the formatted date contains exactly two dots, its three parts are reversed, so
            ' "a.b.c" becomes "c.b.a"; any other text is left as formatted.
            Dim СтрокаРазбивочная() = Split(Строка5Название, ".")
            If СтрокаРазбивочная.Count = 3 Then Строка5Название = СтрокаРазбивочная(2) & "." & СтрокаРазбивочная(1) & "." & СтрокаРазбивочная(0)
            Dim Размер5 = графика.MeasureString(ТекстСтрокой5, шрифт)
            графика.DrawString(ТекстСтрокой5, шрифт, кистьСерая, 5, высотаСтроки)
            графика.DrawString(Строка5Название, шрифт, кистьЖёлтаяСветлая, Размер5.Width + 7, высотаСтроки)
            Размер5 = графика.MeasureString(ТекстСтрокой5 & Строка5Название, шрифт)
            If Размер5.Width > ширинаРезультатаСтатистики - 5 Then ширинаРезультатаСтатистики = Размер5.Width + 5
            высотаСтроки += 20

            статистикаПолучена = True
        End If

        ширинаРезультатаСтатистики += 10
        высотаСтроки += 5


        ' Four one-pixel rectangles draw the left, top, right and bottom borders, using the final
        ' width and height.
        Dim ЦветГраницы As Color = Color.FromArgb(60, 58, 48)
        Dim КистьГраницы As New SolidBrush(ЦветГраницы)
        графика.FillRectangle(КистьГраницы, 0, 0, 1, высотаСтроки)
        графика.FillRectangle(КистьГраницы, 0, 0, ширинаРезультатаСтатистики, 1)
        графика.FillRectangle(КистьГраницы, ширинаРезультатаСтатистики - 1, 0, 1, высотаСтроки)
        графика.FillRectangle(КистьГраницы, 0, высотаСтроки - 1, ширинаРезультатаСтатистики, высотаСтроки)
        КистьГраницы.Dispose()
        brush.Dispose()
        КистьДневник.Dispose()
        кистьСерая.Dispose()
        кистьЖёлтаяСветлая.Dispose()
        графика.Dispose()
        КартинкаКластера_.Dispose()
        Dim РазмерОкна As System.Drawing.Size
        РазмерОкна.Width = ширинаРезультатаСтатистики
        РазмерОкна.Height = высотаСтроки

        ' The old background is disposed only after the new image is assigned, so the form never
        ' holds a disposed image while it repaints.
        Dim прежнийФон As Image = Me.BackgroundImage
        Me.BackgroundImage = изображение
        If прежнийФон IsNot Nothing Then прежнийФон.Dispose()
        Me.Size = РазмерОкна

    End Sub

    Private Sub НарисоватьКитай(ByRef изображение As Graphics, ByRef высотаСтроки As Integer)

    End Sub

    ''' <summary>
    ''' Groups digits in threes from the right, separated by spaces, and puts "-" in front of
    ''' negative numbers. It is also called with the WGID string, which is converted to Long on the
    ''' call.
    ''' </summary>
    Function РазрядитьЧислоПробелами(число As Long) As String
        Dim отрицательноеЧисло As String = ""
        If число < 0 Then
            отрицательноеЧисло = "-"
            число = число * -1
        End If
        ' The number is turned into text, and the characters are then prepended one by one from
        ' the last digit backwards.
        Dim ЧислоСтрокой As String = число
        Dim Число_Разряжено As String = ""
        Dim количествоСимволов = Len(ЧислоСтрокой) - 1
        Dim разрядЧисла As Integer = 0
        For i = 0 To количествоСимволов
            разрядЧисла += 1
            Число_Разряжено = ЧислоСтрокой.Chars(количествоСимволов - i) & Число_Разряжено
            ' A space goes in after every third digit unless that digit is the leftmost one. So
            ' 1234567 gives "1 234 567", and 123456 gives "123 456" with no leading space.
            If разрядЧисла = 3 And i < количествоСимволов Then
                Число_Разряжено = " " & Число_Разряжено
                разрядЧисла = 0
            End If
        Next
        Return (отрицательноеЧисло & Число_Разряжено)
    End Function

    ''' <summary>
    ''' Every time the form is shown, it redraws at once and starts polling. Hiding the form stops
    ''' the timer, so no redraws happen while it is invisible.
    ''' </summary>
    Private Sub frm_GamerStatistic_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ПоказатьСтату2021()
            Timer_ЗапросаСтатистики.Start()
        Else
            If Timer_ЗапросаСтатистики.Enabled Then Timer_ЗапросаСтатистики.Stop()
        End If
    End Sub

    Private Sub Timer_ЗапросаСтатистики_Tick(sender As Object, e As EventArgs) Handles Timer_ЗапросаСтатистики.Tick
        ' While the last draw was the pending layout, each tick redraws. Once a final layout has
        ' been drawn, the next tick stops the timer and clears the flag, so a later showing starts
        ' polling with the flag reset.
        If Not статистикаПолучена Then
            ПоказатьСтату2021()
        Else
            Timer_ЗапросаСтатистики.Stop()
            статистикаПолучена = False
        End If
    End Sub
End Class
End Namespace
