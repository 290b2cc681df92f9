' Builds the bitmaps of a replay report from the global ThisReplay data: the minimap with its
' object layer, the old and new result banners, the map and client title bars, the
' battle-parameters block beside the minimap, the full and narrow player cards, the
' combat-efficiency tables and the credits and experience sheet. Each public function creates a
' fresh bitmap, draws textures loaded through Cls_GetBitmap.FromSource and text in fonts from
' cls_Шрифты, and returns the bitmap to its caller. The banner and efficiency functions also clear
' and refill shared award-coordinate and tooltip collections, so the most recent call decides
' their contents. The economy row helpers draw into the Graphics the sheet passes them and share
' the class brushes and dotted leader strings.
Namespace source
''' <summary>
''' Every drawing method reads the replay through the global ThisReplay when it runs. Most also read
''' preference globals such as pref_показыватьЧистыеСереброИОпыт or GlobalPref. The only instance
''' state is the three helper objects, the brushes and the two leader strings below, so one instance
''' can render whichever replay is currently loaded.
''' </summary>
Public Class Cls_РисованиеИнтерфейса
    Private ReadOnly ОбщиеМетоды As New cls_ОбщиеМетоды
    ''' <summary>
    ''' Source of the per-battle WN8 and EFF values, and of the colours that paint them, for both
    ''' player cards; each card queries it with the same battleID it draws.
    ''' </summary>
    Private ReadOnly Статистика As New Cls_WR_StatisticsCalculator
    ''' <summary>
    ''' Font factory used for nearly every string. The only fonts built directly are the Microsoft
    ''' Sans Serif ones in the efficiency tables and the Tahoma one in the Front Line tiles.
    ''' </summary>
    Private ReadOnly Шрифты As New cls_Шрифты
    '-----------------------
    '----Цвет точек или тире-----
    Private ReadOnly кистьТочек As New SolidBrush(Color.FromArgb(90, 90, 90))
    '-----Цвет заголовка таблички
    Private ReadOnly кистьЗаголовка As New SolidBrush(Color.FromArgb(160, 160, 160))
    '----Цвет заголовка Большой таблички
    Private ReadOnly кистьБольшогоЗаголовка As New SolidBrush(Color.FromArgb(230, 230, 215))
    '-----Цвет меньшего числа в таблице
    Private ReadOnly кистьЧисла As New SolidBrush(Color.FromArgb(200, 200, 200))
    '-----Цвет большего числа в таблице
    Private ReadOnly кистьИтого As New SolidBrush(Color.FromArgb(200, 200, 180))
    '----Затемнённая Кисть
    Private ReadOnly кистьЗатемненногоЧисла As New SolidBrush(Color.FromArgb(70, 70, 70))
    '--Цвет свободки
    Private ReadOnly кистьСвободки As New SolidBrush(Color.FromArgb(150, 150, 135))
    '---Затемнённая свободка
    Private ReadOnly кистьЗатемненнойСвободки As New SolidBrush(Color.FromArgb(57, 54, 46))
    '-----------------------
    '----цвет заливки фона----
    Private ReadOnly кистьФона As New SolidBrush(Color.FromArgb(25, 23, 17))
    '------Цвета крови
    Private ReadOnly кистьКрасныйЦвет As New SolidBrush(Color.FromArgb(200, 0, 0))
    ''' <summary>
    ''' Red pair for negative amounts in the economy rows. The bright brush marks a negative value
    ''' in the column that applies to the account (premium column when premium is on, base column
    ''' when it is off). The dark brush marks a negative value in the column that does not apply.
    ''' </summary>
    Private ReadOnly кистьКрасныйТёмныйЦвет As New SolidBrush(Color.FromArgb(120, 0, 0))
    '----Цвета золота
    Private ReadOnly кистьЗолотойЦвет As New SolidBrush(Color.FromArgb(250, 191, 98)) 'яркозолотой
    ''' <summary>
    ''' Gold pair. The bright brush lights a positive gold amount in the column that applies and the
    ''' premium column title when premium is on. The dark brush is the default for gold amounts and
    ''' for the premium title otherwise.
    ''' </summary>
    Private ReadOnly кистьЗолотойТёмныйЦвет As New SolidBrush(Color.FromArgb(82, 66, 38))
    '-----Табуляция
    Private ReadOnly точки_81 As String = ". . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . . ."
    ''' <summary>
    ''' Dotted leaders drawn in a 6-point font 11 pixels below each row's text. The long string runs
    ''' from x 22 under the title toward the base number. The short string is placed just before
    ''' each right-hand number, at x 340, 438 or 498 depending on the column.
    ''' </summary>
    Private ReadOnly точки_20 As String = ". . . . . . . . . . . . . . . . . . ."

    '---------------------------------
    '-------------------
    '''<summary>
    ''' Картинка объекта
    '''</summary>
    Public Function СлойОбъектовПоСтрокеОбъектов(строкаОбъектов$, командаАвтораРеплея%) As Bitmap
        ' Turns the map's object string into a transparent layer. Entries are separated by "|",
        ' and each entry holds four "-"-separated fields: team number, texture type, X and Y. For
        ' example, with the author in team 2 the entry "2-flag-450-300" draws
        ' ui_minimap_obj_flag_g.png centred on (450, 300).
        Dim Объекты As New Cls_GetBitmap

        ' Every texture is enlarged by this factor before drawing, so a 10×10 icon covers 18×18
        ' pixels of the layer.
        Dim коэф#
        коэф = 1.8

        ' The layer is 900 pixels square, while both callers shrink it into a 300-pixel square.
        ' Object coordinates therefore live in a space three times finer than the drawn minimap: X
        ' 450 ends up 150 pixels into the grid, and an 18-pixel icon ends up 6 pixels wide.
        Dim миникарта As New Bitmap(900, 900)

        ' Split keeps empty pieces, so a leading, trailing or doubled "|" produces an empty entry.
        ' The check below skips such entries instead of trying to parse them.
        Dim арраустрокобъектов = Split(строкаОбъектов$, "|")
        For инд = 0 To арраустрокобъектов.Count - 1

            If арраустрокобъектов(инд) = "" Then Continue For

            'Номер команды    Тип тектуры(Имя файла)    Координата X   Координата Y
            Dim СтрокаОбъекта$() = Split(арраустрокобъектов(инд), "-")
            ' Fields 0, 2 and 3 are numeric. CInt throws on text that is not a number, and an
            ' entry with fewer than four fields throws on indexing. Either failure aborts the
            ' whole layer, not just that entry.
            Dim НомерКоманды%
            Dim X%
            Dim Y%
            НомерКоманды% = CInt(СтрокаОбъекта$(0))
            X% = CInt(СтрокаОбъекта$(2))
            Y% = CInt(СтрокаОбъекта$(3))


            ' Suffix rule: team 0 or a negative team keeps the neutral texture, the author's own
            ' team gets "_g", and any other positive team gets "_r". For an author in team 1, team
            ' 2 objects use "_r" and team 0 objects use no suffix.
            Dim цвет$ = ""
            If НомерКоманды% > 0 Then
                If НомерКоманды% = командаАвтораРеплея% Then цвет$ = "_g" Else цвет$ = "_r"
            End If

            Dim типОбъекта$
            типОбъекта$ = СтрокаОбъекта$(1)
            ' Any type that starts with "rep", such as "rep1" or "rep_a", collapses to the single
            ' "rep" texture family before the colour suffix is appended.
            If Left(типОбъекта$, 3) = "rep" Then типОбъекта$ = "rep"
            Dim имяФайла$ = типОбъекта$ & цвет$


            ' The asset name is ui_minimap_obj_ + type + suffix + .png, for example
            ' ui_minimap_obj_rep_r.png. The loaded image is copied into a new Bitmap that is
            ' released at the end of the iteration.
            Dim texture As New Bitmap(Объекты.FromSource("ui_minimap_obj_" & имяФайла$ & ".png"))
            ' The top-left corner is the object point minus half the scaled size. A 20×20 texture
            ' at X 450, Y 300 gives w = h = 36, r = 450 − 18 = 432 and t = 300 − 18 = 282, so the
            ' icon is centred on the point. CInt rounds halves to even when the scaled half-size
            ' is fractional.
            Dim r% = CInt(X% - (texture.Width / 2 * коэф#))
            Dim t% = CInt(Y% - (texture.Height / 2 * коэф#))
            Dim w% = CInt(texture.Width * коэф#)
            Dim h% = CInt(texture.Height * коэф#)

            '#L нарисовали АО на миникарту
            Using g = Graphics.FromImage(миникарта)
                ' A fresh Graphics is opened on the layer for each entry, and the texture is drawn
                ' from a second copy. Both are released by the Using blocks before the next entry
                ' is parsed.
                Using textureImage As Bitmap = New Bitmap(texture)
                    g.DrawImage(textureImage, r%, t%, w%, h%)
                End Using
            End Using
            ' Releases the loaded texture copy. The layer itself is returned and belongs to the
            ' caller, which draws it into its own picture.
            texture.Dispose()
        Next

        СлойОбъектовПоСтрокеОбъектов = миникарта
    End Function

    '-----Миникарта вместе с разметкой
    Public Function ПолучитьМиникарту() As Bitmap
        ' Builds the standalone 317-pixel minimap by drawing, in order, the background fill, map
        ' picture, grid, object markup and frame; each later layer covers the earlier ones.
        ' Everything except the frame is placed at offset 12, so the 300-pixel content sits inside
        ' a 12-pixel margin.
        Dim Миникарта3 As New Cls_GetBitmap
        Dim картинкаНайдена As Boolean
        Dim миникарта_выходная_картинка As New Bitmap(317, 317)
        Dim gm1 As Graphics = Graphics.FromImage(миникарта_выходная_картинка)
        Dim brush_черный As New SolidBrush(Color.FromArgb(25, 23, 17))
        ' The fill colour equals кистьФона, so any area the map picture leaves uncovered shows the
        ' same dark background as the other report blocks.
        gm1.FillRectangle(brush_черный, 0, 0, миникарта_выходная_картинка.Width, миникарта_выходная_картинка.Height)
        ' The map picture is optional. When FromSource reports it was not found, drawing is
        ' skipped and only the background shows under the grid.
        Dim m_карта As Bitmap = Миникарта3.FromSource(ThisReplay.Arena.MapPrefs.ФайлИзображенияКарты, картинкаНайдена)
        If картинкаНайдена Then
            gm1.DrawImage(m_карта, 12, 12, m_карта.Width, m_карта.Height)
        End If


        '#L нарисовали базовую сетку
        Dim m3 As New Bitmap(Миникарта3.FromSource("ui_minimap_net.png"))
        ' The grid is forced into 300×300 at the same offset, the same square the object layer is
        ' later shrunk into, so grid cells and object positions line up.
        gm1.DrawImage(m3, 12, 12, 300, 300)

        Dim СтрокаОбъектов = ThisReplay.Arena.MapPrefs.СтрокаОбъектов
        ' There are two markup sources. An empty object string means the pre-rendered PNG layer is
        ' drawn at its native size. Otherwise the object string is parsed and rendered with
        ' colours relative to the author's team.
        If СтрокаОбъектов = "" Then
            Dim m4 As Bitmap = Миникарта3.FromSource(ThisReplay.Arena.MapPrefs.ФайлИзображенияСлоя, картинкаНайдена)
            If картинкаНайдена Then
                gm1.DrawImage(m4, 12, 12, m4.Width, m4.Height)
            End If

            ' In developer mode a small label at the top of the grid area shows that the PNG
            ' markup path was taken for this map.
            If GlobalPref.РежимРазработчикаВключен Then gm1.DrawString("PNG (old style)", Шрифты.Использовать_Cuprum_Regular(8), Brushes.WhiteSmoke, 207, 10)

        Else
            ' The author's team number, converted from the replay's team string, decides which
            ' objects get the "_g" suffix. A team value that is not numeric would make CInt throw
            ' here.
            Dim коодинаты% = CInt(ThisReplay.Author.Team)
            Dim слойОбъектов As Bitmap = СлойОбъектовПоСтрокеОбъектов(СтрокаОбъектов$, коодинаты)
            ' The 900-pixel layer is shrunk by a factor of three into the same 300-pixel square as
            ' the grid.
            gm1.DrawImage(слойОбъектов, 12, 12, 300, 300)
        End If

        '-------Область
        '#L нарисовали каркас области перемещения танков
        Dim m2 As New Bitmap(Миникарта3.FromSource("ui_minimap_frame.png"))
        ' The frame is drawn last, at the origin and at native size, so it overlaps the 12-pixel
        ' margin and the edges of all content beneath it.
        gm1.DrawImage(m2, 0, 0, m2.Width, m2.Height)

        ' Only the Graphics is released here; the finished bitmap is returned and the caller owns
        ' it.
        gm1.Dispose()
        Return миникарта_выходная_картинка
    End Function

    ''' <summary>
    ''' Основная картинка с медалями, до 1.4
    ''' </summary>
    Public Function Картинку_сМедалями_До_1_4(режимигры$) As Bitmap
        ' Draws the older banner layout on a background chosen by battle result and game mode. A
        ' full replay also gets the result text, ribbon, silver and experience totals and two rows
        ' of awards. Client version, server and date are drawn in every case. Most text is drawn
        ' several times with small offsets to give black shadows.
        Dim найдено As Boolean
        Dim ОбщиеУкарашивательства As New Cls_GetBitmap
        'Получаем общий результат боя
        Dim выход_бояТекст$ = ""
        ' The team number stays a string because it is the key into TeamsResult below.
        Dim НомерКоманды$ = ThisReplay.Author.Team
        Dim выход_боя$ = ""
        Dim выход_расширенный$ = ""
        ' The leading spaces are part of the drawn string. They widen the measured text, which
        ' shifts it further left when it is right-aligned.
        Dim строкаКлиента$ = "   World of Tanks " & ThisReplay.ClientVersion.Basic
        ' The background file name is assembled from this prefix, a result word and an optional
        ' mode suffix, and ".jpg" is appended when the image is loaded.
        Dim ИмяФайлаРисунка$ = "ui_main_wall_"

        ' A full replay carries the battle outcome. Any other replay gets the replayBroken
        ' background and skips every result-dependent layer later in the method.
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' Thanks to the ContainsKey guard, a missing team entry simply leaves both result
            ' strings empty. The result word then stays empty as well, and the background name
            ' becomes ui_main_wall_ plus any mode suffix.
            If ThisReplay.RollResult.TeamsResult.ContainsKey(НомерКоманды) Then
                выход_боя = ThisReplay.RollResult.TeamsResult(НомерКоманды).РезультатБоя
                выход_расширенный = ThisReplay.RollResult.TeamsResult(НомерКоманды).РезультатБояРасширенно
            End If

            '#L задали текст ленты в зависимости от результата боя
            Select Case выход_боя
                ' The match is exact and case-sensitive here, so only these three spellings map to
                ' defeat, draw or victory.
                Case "ПОРАЖЕНИЕ" : выход_бояТекст = "defeat"
                Case "НИЧЬЯ" : выход_бояТекст = "draw"
                Case "ПОБЕДА!" : выход_бояТекст = "victory"
            End Select

            ИмяФайлаРисунка = ИмяФайлаРисунка & выход_бояТекст
            ' Mode suffixes: ЛинияФронта adds _fl, and the two 2017 event modes add their suffix
            ' only when the event is "Halloween 2017". For example, a victory in ВечнаяБитва_2017
            ' during that event loads ui_main_wall_victory_eternal2017.jpg.
            Select Case режимигры
                Case СписокРежимов.ЛинияФронта : ИмяФайлаРисунка = ИмяФайлаРисунка & "_fl"
                Case СписокРежимов.ВечнаяБитва_2017
                    Select Case ThisReplay.Arena.RollPrefs.Событие
                        Case "Halloween 2017" : ИмяФайлаРисунка = ИмяФайлаРисунка & "_eternal2017"
                    End Select
                Case СписокРежимов.Вторжение_2017
                    Select Case ThisReplay.Arena.RollPrefs.Событие
                        Case "Halloween 2017" : ИмяФайлаРисунка = ИмяФайлаРисунка & "_leviathan2017"
                    End Select
            End Select
        Else
            ИмяФайлаРисунка = ИмяФайлаРисунка & "replayBroken"
        End If

        '#L сформировали из параметров боя название файла фона и загрузили его
        Dim m0 As New Bitmap(ОбщиеУкарашивательства.FromSource(ИмяФайлаРисунка & ".jpg"))

        ' g0 draws straight onto the loaded background, so m0 is both the canvas and the returned
        ' result. Its width and height, read next, drive all the centring below.
        Dim g0 As Graphics = Graphics.FromImage(m0)
        Dim w0 As Integer = m0.Width
        Dim h0 As Integer = m0.Height
        ' Font sizes: 48 for the result word, 13 for the extended result, 28 for silver and
        ' experience, 25 for the incomplete-replay notice, and Cuprum 11 for the client, server
        ' and date row.
        Dim шрифт_xmas_2017 As Font = Шрифты.Использовать_Univers_Bold(48)
        Dim шрифт_stencil_12 As Font = Шрифты.Использовать_Univers_Bold(13)
        Dim шрифт_14_xmas_2017 As Font = Шрифты.Использовать_Univers_Bold(28)
        Dim шрифт_12 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_16_stencil As Font = Шрифты.Использовать_Univers_Bold(25)

        '-------Если не было победного вектора
        If ThisReplay.FileOnHdd.IsNotFullReplay Then
            ' Incomplete replays get three centred notice lines at y 40, 80 and 120. Each is drawn
            ' first in black, shifted 2 pixels right and down as a shadow, then in WhiteSmoke on
            ' top.
            Dim sredX% = w0 \ 2
            Dim rast_tekst_y% = 2
            Dim textNeskolko$ = "Этот реплей неполный из-за выхода из боя до его завершения"
            Dim textodno$ = "Результаты боя распознать не удается"
            Dim textKakPopast$ = "Досматривайте бои до конца!"
            Dim textodnoRazmer As SizeF = g0.MeasureString(textodno, шрифт_16_stencil)
            Dim textodnoLengthX As Integer = textodnoRazmer.Width
            ' Centring formula: start = half the canvas width minus half the text width, both by
            ' integer division. On a 1000-pixel background, a 400-pixel line starts at 500 − 200 =
            ' 300.
            Dim textodnoStartX As Integer = sredX - textodnoLengthX \ 2
            'тень
            g0.DrawString(textodno, шрифт_16_stencil, Brushes.Black, textodnoStartX + rast_tekst_y, 40 + rast_tekst_y)
            'сам текст
            g0.DrawString(textodno, шрифт_16_stencil, Brushes.WhiteSmoke, textodnoStartX, 40)

            Dim razmer As SizeF = g0.MeasureString(textNeskolko, шрифт_16_stencil)
            Dim lengthX As Integer = razmer.Width
            Dim startX As Integer = sredX - lengthX \ 2
            'тень
            g0.DrawString(textNeskolko, шрифт_16_stencil, Brushes.Black, startX + rast_tekst_y, 80 + rast_tekst_y)
            'сам текст
            g0.DrawString(textNeskolko, шрифт_16_stencil, Brushes.WhiteSmoke, startX, 80)

            Dim razmerpodskazki As SizeF = g0.MeasureString(textKakPopast$, шрифт_16_stencil)
            Dim lengthXpodskazki As Integer = razmerpodskazki.Width
            Dim startXpodskazki As Integer = sredX - lengthXpodskazki \ 2
            'тень
            g0.DrawString(textKakPopast, шрифт_16_stencil, Brushes.Black, startXpodskazki + rast_tekst_y, 120 + rast_tekst_y)
            'сам текст
            g0.DrawString(textKakPopast, шрифт_16_stencil, Brushes.WhiteSmoke, startXpodskazki, 120)
        End If

        '#L нарисовали текст боя
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The result word is centred horizontally and placed so its bottom sits 15 pixels
            ' above the vertical middle: y = h0/2 − text height − 15. The black copy is shifted 2
            ' pixels left and 3 pixels down to form the shadow.
            Dim rr5 As SizeF = g0.MeasureString(выход_боя, шрифт_xmas_2017)
            Dim l1 As Integer = CInt(rr5.Width)
            Dim l2 As Integer = CInt(rr5.Height)

            Dim xPodlozki5 As Integer = CInt((w0 / 2) - (l1 / 2))
            Dim xtext5 As Integer = xPodlozki5 - 2
            Dim ytext5 As Integer = CInt((h0 / 2) - l2 - 15)
            Dim штрихРамки5 As Integer = ytext5 + 3

            g0.DrawString(выход_боя, шрифт_xmas_2017, Brushes.Black, xtext5, штрихРамки5)
            g0.DrawString(выход_боя, шрифт_xmas_2017, Brushes.WhiteSmoke, xPodlozki5, ytext5)

        End If

        '#L нарисовали расширенный текст
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The extended result sits at a fixed y = h0/2 − 31 regardless of its own height, and
            ' 2 pixels right of centre. Two black copies, at (+1, +1) and (−1, +3), build a
            ' thicker shadow under the WhiteSmoke pass.
            Dim rr52 As SizeF = g0.MeasureString(выход_расширенный, шрифт_stencil_12)
            Dim l1 As Integer = CInt(rr52.Width)
            Dim l2 As Integer = CInt(rr52.Height)

            Dim xPodlozki2 As Integer = CInt((w0 / 2) - (l1 / 2) + 2)
            Dim xtext2 As Integer = xPodlozki2 - 1
            Dim ytext2 As Integer = CInt((h0 / 2) - 16 - 15)
            Dim штрихРамки2 As Integer = ytext2 + 3

            g0.DrawString(выход_расширенный, шрифт_stencil_12, Brushes.Black, xPodlozki2 + 1, ytext2 + 1)
            g0.DrawString(выход_расширенный, шрифт_stencil_12, Brushes.Black, xtext2, штрихРамки2)
            g0.DrawString(выход_расширенный, шрифт_stencil_12, Brushes.WhiteSmoke, xPodlozki2, ytext2)
        End If

        '#L рисовать версию клиента
        Dim пробел_между_названиемклиента_и_датой As Integer = 208
        ' The client string is right-aligned with a 5-pixel margin on row y 208, which it shares
        ' with the server name and the date. Black copies one pixel up-left and one pixel
        ' down-right outline it.
        Dim размерстроки11 As SizeF = g0.MeasureString(строкаКлиента, шрифт_12)
        Dim строкаСлева As Integer = w0 - размерстроки11.Width - 5

        g0.DrawString(строкаКлиента, шрифт_12, Brushes.Black, строкаСлева - 1, пробел_между_названиемклиента_и_датой - 1)
        g0.DrawString(строкаКлиента, шрифт_12, Brushes.Black, строкаСлева + 1, пробел_между_названиемклиента_и_датой + 1)
        g0.DrawString(строкаКлиента, шрифт_12, Brushes.WhiteSmoke, строкаСлева, пробел_между_названиемклиента_и_датой)

        ' The cluster icon file is "ui_main" + ИзображениеКластера + ".png", drawn at (5, 206).
        ' The server name is then written 10 pixels past the icon's width, so a wider icon pushes
        ' the name further right.
        Dim имяКластера = ThisReplay.Arena.ServerPrefs.ServerCluster
        Dim Кластерчик$ = ThisReplay.Arena.ServerPrefs.ИзображениеКластера
        Dim m5 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main" & Кластерчик & ".png"))
        Dim ИмяСервера$ = ThisReplay.Arena.ServerPrefs.ServerName
        Using g = Graphics.FromImage(m0)
            Using image As Bitmap = New Bitmap(m5)
                g.DrawImage(image, 5, 206, m5.Width, m5.Height)
            End Using
        End Using
        '-----рисуем название сервера слева от даты реплея

        g0.DrawString(ИмяСервера$, шрифт_12, Brushes.Black, m5.Width + 10, пробел_между_названиемклиента_и_датой + 1)
        ' The server name gets a single black copy one pixel lower as its shadow, on the same row
        ' as the client string.
        g0.DrawString(ИмяСервера$, шрифт_12, Brushes.WhiteSmoke, m5.Width + 10, пробел_между_названиемклиента_и_датой)

        '#L нарисовали ленту
        '-------кладём на картинку ленту, если реплей полный
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The ribbon texture is chosen by the same result word as the background. It is laid
            ' at y 123 from the left edge, and the silver and experience text drawn afterwards
            ' sits on top of it.
            Dim m1 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_ribbon_" & выход_бояТекст & ".png"))
            Using g = Graphics.FromImage(m0)
                Using image As Bitmap = New Bitmap(m1)
                    g.DrawImage(image, 0, 123, m1.Width, m1.Height)
                End Using
            End Using
        End If

        '-------рисуем дату боя
        '#L нарисовали дату боя
        Dim ДатаБоя$ = ThisReplay.Arena.RollDate.ДатаТекстом
        ' The date is centred on the shared row. The black copy is one pixel lower and the white
        ' copy one pixel left, so the shadow falls down and to the right.
        Dim ШиринаДатыAll As SizeF = g0.MeasureString(ДатаБоя, шрифт_12)
        Dim ШиринаДаты% = CInt(ШиринаДатыAll.Width)
        Dim позициядаты% = w0 \ 2 - ШиринаДаты \ 2
        g0.DrawString(ДатаБоя, шрифт_12, Brushes.Black, позициядаты, пробел_между_названиемклиента_и_датой + 1)
        g0.DrawString(ДатаБоя, шрифт_12, Brushes.White, позициядаты - 1, пробел_между_названиемклиента_и_датой)

        '-------кладём на картинку серебро
        If ThisReplay.FileOnHdd.IsFullReplay Then

            '#L рисовать серебро
            Dim серебровнутривагоне$ = ""
            ' The preference chooses which figures appear on the ribbon: False shows the ribbon
            ' values, True shows the clean values. Both arrive as digit strings and are regrouped
            ' below.
            If pref_показыватьЧистыеСереброИОпыт = False Then
                серебровнутривагоне = ThisReplay.RollResult.СереброНаЛенту
            Else
                If pref_показыватьЧистыеСереброИОпыт = True Then
                    серебровнутривагоне = ThisReplay.RollResult.СереброЧистыми
                End If
            End If
            ' Digit grouping walks the string from its end, prepending each character and
            ' inserting a space after every third one: "12345" becomes "12 345" and "-1234"
            ' becomes "-1 234". A length that is a multiple of three also gets a leading space, so
            ' "123456" becomes " 123 456".
            Dim перевёрнутое$ = ""
            Dim серебро_счётчик_пробела% = 0
            For b% = 0 To серебровнутривагоне.Count - 1
                серебро_счётчик_пробела% += 1
                перевёрнутое = серебровнутривагоне(серебровнутривагоне.Count - 1 - b) & перевёрнутое
                If серебро_счётчик_пробела% = 3 Then
                    перевёрнутое = " " & перевёрнутое
                    серебро_счётчик_пробела% = 0
                End If
            Next
            'Рисовашка
            Dim РазмерТекста17 As SizeF = g0.MeasureString(перевёрнутое, шрифт_14_xmas_2017)
            ' The measured width is padded by 16 pixels, the padded block is centred, and the
            ' silver icon is drawn 20 pixels before the padded end. For a 100-pixel number on a
            ' 1008-pixel background: length 116, X = 504 − 58 = 446, icon at 542.
            Dim ДлинаТекста11 As Integer = CInt(РазмерТекста17.Width + 16)
            Dim ПозицияХ11 As Integer = (w0 \ 2) - (ДлинаТекста11 \ 2)
            g0.DrawString(перевёрнутое, шрифт_14_xmas_2017, Brushes.White, ПозицияХ11, 126)

            '#L рисовать картинку серебра
            Dim m01 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_achiev_silver.png"))
            Using g = Graphics.FromImage(m0)
                Using image As Bitmap = New Bitmap(m01)
                    g.DrawImage(image, ПозицияХ11 + ДлинаТекста11 - 20, 143, m01.Width, m01.Height)
                End Using
            End Using
        End If

        '-------кладём на картинку опыт
        If ThisReplay.FileOnHdd.IsFullReplay Then

            '#L рисовать опыт
            Dim опытвнутривагоне$ = ""
            ' Experience mirrors the silver block one line lower: text at y 158 and icon at y 168,
            ' with the same preference choice, grouping and 16-pixel padding.
            If pref_показыватьЧистыеСереброИОпыт = False Then
                опытвнутривагоне = ThisReplay.RollResult.ОпытНаЛенту
            Else
                If pref_показыватьЧистыеСереброИОпыт = True Then
                    опытвнутривагоне = ThisReplay.RollResult.ОпытЧистый
                End If
            End If
            Dim перевёрнутое$ = ""
            Dim опыт_счётчик_пробела% = 0
            For b% = 0 To опытвнутривагоне.Count - 1
                опыт_счётчик_пробела += 1
                перевёрнутое = опытвнутривагоне(опытвнутривагоне.Count - 1 - b) & перевёрнутое
                If опыт_счётчик_пробела% = 3 Then
                    перевёрнутое = " " & перевёрнутое
                    опыт_счётчик_пробела% = 0
                End If
            Next
            'Рисовашка
            Dim р_опыт As SizeF = g0.MeasureString(перевёрнутое, шрифт_14_xmas_2017)
            Dim ДлинаТекста_опыт As Integer = CInt(р_опыт.Width + 16)
            Dim ПозицияХ_опыт As Integer = (w0 \ 2) - (ДлинаТекста_опыт \ 2)
            g0.DrawString(перевёрнутое, шрифт_14_xmas_2017, Brushes.White, ПозицияХ_опыт, 158)

            '#L рисовать картинку опыта
            Dim m01Опыт As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_achiev_expa.png"))
            Using g = Graphics.FromImage(m0)
                Using image As Bitmap = New Bitmap(m01Опыт)
                    g.DrawImage(image, ПозицияХ_опыт + ДлинаТекста_опыт - 20, 168, m01Опыт.Width, m01Опыт.Height)
                End Using
            End Using
        End If

        '-------Очищаем коллекцию наград
        '#L сбросили список координат наград
        ОчиститьКоординатыНаград()

        '-------А теперь нажранная медалями картинка
        '-------Слева медали, справа ачивки
        If ThisReplay.FileOnHdd.IsFullReplay Then


            ' Award section. The left row comes from АчивкиСлева and the right row from
            ' АчивкиСправа. Both coordinate lists are first filled with the award keys so they
            ' hold one slot per award; each slot is then overwritten with an "x|y" string as its
            ' award is drawn.
            Dim ачивкиСлеваКоллекция As New List(Of String)
            Dim ачивкиСправаКоллекция As New List(Of String)
            Dim кол_во_ачивок_слева% = ThisReplay.RollResult.КолвоАчивокСлева
            Dim кол_во_ачивок_справа% = ThisReplay.RollResult.КолвоАчивокСправа
            ' МедалейСЛентой sets how many of the first right-hand awards get a ribbon backing
            ' drawn behind them.
            Dim медаликолво% = ThisReplay.RollResult.МедалейСЛентой
            координатыСлева.Clear()
            координатыСправа.Clear()
            ' The counts are read separately from the lists. The count decides whether a row is
            ' drawn and how wide each slot is, while drawing iterates the list itself.
            If кол_во_ачивок_слева > 0 Then
                ачивкиСлеваКоллекция.AddRange(ThisReplay.RollResult.АчивкиСлева)

                '#L  записали необходимые слева координаты наград
                координатыСлева.AddRange(ачивкиСлеваКоллекция)

            End If
            If кол_во_ачивок_справа > 0 Then
                ачивкиСправаКоллекция.AddRange(ThisReplay.RollResult.АчивкиСправа)

                '#L  записали необходимые справа координаты наград
                координатыСправа.AddRange(ачивкиСправаКоллекция)
            End If

            Using gr As Graphics = Graphics.FromImage(m0)

                '
                '---левые ачивки
                ' первое 390 режет 15
                If кол_во_ачивок_слева > 0 Then
                    ' Left row layout: 390 minus 15 is split evenly among the awards and capped at
                    ' 67 pixels per slot. Drawing starts one slot in from 390 and moves left. With
                    ' 3 awards, 375\3 = 125 is capped to 67, so slots start at 323, 256 and 189.
                    ' With 8 awards, each slot is 46 pixels and the first starts at 344.
                    Dim размер_поля_для_рисовки_лево% = 390
                    Dim ширинаАчивки% = (размер_поля_для_рисовки_лево - 15) \ кол_во_ачивок_слева
                    If ширинаАчивки% > 67 Then ширинаАчивки% = 67
                    ' Offsets added to a slot's x position to form the recorded point. The x
                    ' offset is 33 − width\2, and the y offset is 67 minus 1.5 times that x
                    ' offset. A 67-pixel slot gives 0 and 67; a 46-pixel slot gives 10 and 52.
                    Dim x_приращение_от_центра% = 33 - ширинаАчивки% \ 2
                    Dim y_приращение_от_центра% = CInt(67 - x_приращение_от_центра% * 1.5)

                    размер_поля_для_рисовки_лево% -= ширинаАчивки%

                    ' The first list entry lands in the rightmost slot. Its coordinate string is
                    ' stored at the mirrored index Count − 1 − й, so the coordinate list runs left
                    ' to right as the awards appear on screen.
                    For й% = 0 To ачивкиСлеваКоллекция.Count - 1
                        ' The award key must exist in the author's Achievments collection; the
                        ' picture path comes from its PictNorm.
                        Dim АдресАчивки$ = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Achievments(ачивкиСлеваКоллекция(й)).PictNorm

                        Dim слоёввышитыхнашивок As Bitmap
                        слоёввышитыхнашивок = ОбщиеУкарашивательства.FromSource(АдресАчивки, найдено)
                        'готовая картинке наклада наград

                        '#L   отобразили слева очередную ачивку
                        If найдено Then
                            ' Any key containing marksOnGun is drawn larger, at 95×85, shifted 14
                            ' pixels left and 8 pixels up so it covers its slot. Every other award
                            ' is 67×71 at y 131.
                            If InStr(ачивкиСлеваКоллекция(й), "marksOnGun") > 0 Then
                                g0.DrawImage(слоёввышитыхнашивок, размер_поля_для_рисовки_лево - 14, 123, 95, 85)
                            Else
                                g0.DrawImage(слоёввышитыхнашивок, размер_поля_для_рисовки_лево, 131, 67, 71)
                            End If
                        Else

                            ' A missing picture is replaced by the built-in placeholder at the
                            ' normal award size, so no slot is left blank.
                            g0.DrawImage(My.Resources.achiev_noImage, размер_поля_для_рисовки_лево, 131, 67, 71)
                        End If

                        '#L запомнили координаты наград слева
                        координатыСлева(ачивкиСлеваКоллекция.Count - 1 - й) = размер_поля_для_рисовки_лево + x_приращение_от_центра & "|" & размер_поля_для_рисовки_лево + y_приращение_от_центра

                        ' These are the same values just written into the coordinate list. They
                        ' are passed on, together with the award key, to
                        ' ЗаписатьКоординатыНаграды.
                        Dim x% = размер_поля_для_рисовки_лево + x_приращение_от_центра
                        Dim y% = размер_поля_для_рисовки_лево + y_приращение_от_центра
                        ЗаписатьКоординатыНаграды(x, y, ачивкиСлеваКоллекция(й))

                        размер_поля_для_рисовки_лево = размер_поля_для_рисовки_лево - ширинаАчивки
                    Next
                End If
                '
                '---правые ачивки
                If кол_во_ачивок_справа > 0 Then
                    ' Right row layout starts at x 600 and moves right. Slot width is 390\count;
                    ' when that exceeds 67 it is capped, and the start moves right by a third of
                    ' the unused space. With 2 awards, 195 is capped to 67 and the start becomes
                    ' 600 + (390 − 134)/3 ≈ 685. With 7 awards, slots are 55 pixels and the start
                    ' stays at 600.
                    Dim координатаХ% = 600 'тут задаём начальную-конечную координатуХ
                    Dim ширинаАчивки% = CInt(390 \ кол_во_ачивок_справа)
                    If ширинаАчивки% > 67 Then
                        ширинаАчивки% = 67
                        координатаХ% = CInt(координатаХ% + (390 - кол_во_ачивок_справа * ширинаАчивки%) / 3)
                    End If

                    ' The right row uses a factor of 2 for the y offset, where the left row uses
                    ' 1.5. A 55-pixel slot gives an x offset of 6 and a y offset of 67 − 12 = 55.
                    Dim x_приращение_от_центра% = 33 - ширинаАчивки% \ 2
                    Dim y_приращение_от_центра% = 67 - x_приращение_от_центра% * 2


                    ' Right-hand awards keep their list order on screen, and each coordinate
                    ' string is stored at the same index й in координатыСправа.
                    For й% = 0 To ачивкиСправаКоллекция.Count - 1
                        '#L   вставили ленту за медалями
                        If медаликолво% > й Then
                            ' The ribbon backing is loaded again for each of the first
                            ' МедалейСЛентой awards and drawn 15 pixels left of the slot,
                            ' underneath the award drawn next.
                            Using im As Bitmap = New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_ribbon_for_medal.png"))
                                g0.DrawImage(im, координатаХ% - 15, 121, 97, 87)
                            End Using
                        End If

                        Dim АдресАчивки$ = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Achievments(ачивкиСправаКоллекция(й)).PictNorm

                        '#L   положили ачивку на картинку
                        Dim слоёввышитыхнашивок As Bitmap
                        слоёввышитыхнашивок = ОбщиеУкарашивательства.FromSource(АдресАчивки, найдено)
                        ' The empty branch keeps the loaded image; only a missing one is swapped
                        ' for the placeholder. Either way the award is then drawn at the fixed
                        ' 67×71 size at y 131.
                        If найдено Then

                        Else
                            слоёввышитыхнашивок = My.Resources.achiev_noImage
                        End If
                        g0.DrawImage(слоёввышитыхнашивок, координатаХ%, 131, 67, 71)

                        '#L запомнили координаты наград справа
                        координатыСправа(й) = координатаХ% + x_приращение_от_центра & "|" & координатаХ% + y_приращение_от_центра

                        Dim x% = координатаХ% + x_приращение_от_центра
                        Dim y% = координатаХ% + y_приращение_от_центра
                        ЗаписатьКоординатыНаграды(x, y, ачивкиСправаКоллекция(й))

                        координатаХ% = координатаХ% + ширинаАчивки
                    Next
                End If
            End Using
        End If
        ' The background bitmap, now carrying every layer, is returned to the caller.
        Return m0
    End Function

    ''' <summary>
    ''' Newer 1008×235 banner. The background is composed from the map picture, a result overlay,
    ''' the author's large vehicle picture and a blend film. On top come the result texts, date, map
    ''' line, vehicle caption, silver, experience and award rows, plus a blogger star in the
    ''' blogger-battle modes.
    ''' </summary>
    Public Function Картинку_сМедалями_После_1_4(режимигры$) As Bitmap
        Dim найдено As Boolean
        Dim Объекты As New Cls_GetBitmap
        'Получаем общий результат боя
        Dim выход_бояТекст$ = ""
        Dim НомерКоманды$ = ThisReplay.Author.Team
        Dim выход_боя$ = ""
        Dim выход_расширенный$ = ""
        Dim ИмяФайлаРисунка$ = "ui_main_wall_"

        If ThisReplay.FileOnHdd.IsFullReplay Then
            If ThisReplay.RollResult.TeamsResult.ContainsKey(НомерКоманды) Then
                выход_боя = ThisReplay.RollResult.TeamsResult(НомерКоманды).РезультатБоя
                выход_расширенный = ThisReplay.RollResult.TeamsResult(НомерКоманды).РезультатБояРасширенно
            End If

            '#L задали текст ленты в зависимости от результата боя
            Select Case UCase(выход_боя)
                ' Unlike the older layout, the result is upper-cased before matching, so a
                ' lower-case spelling of ПОБЕДА! still maps to victory.
                Case "ПОРАЖЕНИЕ" : выход_бояТекст = "defeat"
                Case "НИЧЬЯ" : выход_бояТекст = "draw"
                Case "ПОБЕДА!" : выход_бояТекст = "victory"
            End Select

            ИмяФайлаРисунка = ИмяФайлаРисунка & выход_бояТекст
        Else
            ИмяФайлаРисунка = ИмяФайлаРисунка & "replayBroken"
        End If


        ' The canvas starts at a fixed size; only the broken-replay branch replaces it with a
        ' picture of its own size.
        Dim output As New Bitmap(1008, 235)
        Dim g0 As Graphics = Graphics.FromImage(output)

        '#L сформировали из параметров боя название файла фона и загрузили его
        If ИмяФайлаРисунка <> "ui_main_wall_replayBroken" Then
            ' Any result other than broken builds the background here. ЛинияФронта uses a single
            ' jpg wall with the _fl suffix. Other modes stack, in order: the map stats picture at
            ' the origin, the result overlay (name + "_2.png") at x 158, the vehicle picture, and
            ' the blend film (name + "_2_blend.png").
            Select Case режимигры
                Case СписокРежимов.ЛинияФронта
                    ИмяФайлаРисунка = ИмяФайлаРисунка & "_fl"
                    Dim m1 As New Bitmap(Объекты.FromSource(ИмяФайлаРисунка & ".jpg"))
                    g0.DrawImage(m1, 0, 0, m1.Width, m1.Height)
                Case Else

                    Dim m3 As Bitmap = Объекты.FromSource(ThisReplay.Arena.MapPrefs.ИзображениеStatsMap, найдено)
                    If найдено Then
                        g0.DrawImage(m3, 0, 0, m3.Width, m3.Height)
                    End If

                    Dim m04 As New Bitmap(Объекты.FromSource(ИмяФайлаРисунка & "_2.png"))
                    g0.DrawImage(m04, 158, 0, m04.Width, m04.Height)

                    ' The author's big vehicle icon is stretched to 475×356 at (574, −50), so its
                    ' top 50 pixels and its right part fall outside the 235-pixel canvas. A
                    ' missing icon is simply skipped.
                    Dim m2 As Bitmap = Объекты.FromSource(ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Vehicles("0").Prefs.ФайлBigИконкиМашины, найдено)
                    If найдено Then
                        g0.DrawImage(m2, 574, -50, 475, 356)
                    End If

                    '#L наложили плёнку поверх фона
                    Dim m3_пленка As New Bitmap(Объекты.FromSource(ИмяФайлаРисунка & "_2_blend.png"))
                    ' The film is drawn after the vehicle so that it tints the vehicle as well as
                    ' the map; moving it earlier would leave the vehicle untinted.
                    g0.DrawImage(m3_пленка, 0, 0, m3_пленка.Width, m3_пленка.Height)
            End Select
        Else
            ' For broken replays, the blank canvas and its Graphics are released and replaced by
            ' the loaded replayBroken PNG. g0 must be recreated because the old Graphics targeted
            ' the disposed bitmap; every later step draws on the new picture.
            g0.Dispose()
            output.Dispose()
            output = New Bitmap(Объекты.FromSource(ИмяФайлаРисунка & ".png"))
            g0 = Graphics.FromImage(output)
        End If

        '#L получили инструменты рисования размера картинки
        Dim w0 As Integer = 1008
        ' Width is fixed at 1008 for centring, while height is read from the canvas. In the broken
        ' branch the PNG's own height therefore sets the vertical positions.
        Dim h0 As Integer = output.Height
        ' Font sizes: Univers 40 for the result word, Univers 28 for silver and experience,
        ' Univers 25 for the incomplete notice, Cuprum Bold 12 for the extended result, map line
        ' and vehicle caption, and Cuprum Bold 10 for the date.
        Dim шрифт_xmas As Font = Шрифты.Использовать_Univers_Bold(40)
        Dim шрифт_stencil_mini As Font = Шрифты.Использовать_Cuprum_Bold(12)
        Dim шрифт_14_xmas As Font = Шрифты.Использовать_Cuprum_Bold(12)
        Dim шрифт_12 As Font = Шрифты.Использовать_Cuprum_Bold(12)
        Dim шрифт_10 As Font = Шрифты.Использовать_Cuprum_Bold(10)
        Dim шрифт_16_stencil As Font = Шрифты.Использовать_Univers_Bold(28)
        Dim шрифт_12Светлый As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_16_stencil_старый As Font = Шрифты.Использовать_Univers_Bold(25)

        '-------Если не было победного вектора
        If ThisReplay.FileOnHdd.IsNotFullReplay Then
            ' The incomplete notice reuses the older layout: three lines centred on 1008 at y 40,
            ' 80 and 120, each with a 2-pixel black shadow, in the 25-point font.
            Dim sredX% = w0 \ 2
            Dim rast_tekst_y% = 2
            Dim textNeskolko$ = "Этот реплей неполный из-за выхода из боя до его завершения"
            Dim textodno$ = "Результаты боя распознать не удается"
            Dim textKakPopast$ = "Досматривайте бои до конца!"
            Dim textodnoRazmer As SizeF = g0.MeasureString(textodno, шрифт_16_stencil_старый)
            Dim textodnoLengthX As Integer = textodnoRazmer.Width
            Dim textodnoStartX As Integer = sredX - textodnoLengthX \ 2
            'тень
            g0.DrawString(textodno, шрифт_16_stencil_старый, Brushes.Black, textodnoStartX + rast_tekst_y, 40 + rast_tekst_y)
            'сам текст
            g0.DrawString(textodno, шрифт_16_stencil_старый, Brushes.WhiteSmoke, textodnoStartX, 40)

            Dim razmer As SizeF = g0.MeasureString(textNeskolko, шрифт_16_stencil_старый)
            Dim lengthX As Integer = razmer.Width
            Dim startX As Integer = sredX - lengthX \ 2
            'тень
            g0.DrawString(textNeskolko, шрифт_16_stencil_старый, Brushes.Black, startX + rast_tekst_y, 80 + rast_tekst_y)
            'сам текст
            g0.DrawString(textNeskolko, шрифт_16_stencil_старый, Brushes.WhiteSmoke, startX, 80)

            Dim razmerpodskazki As SizeF = g0.MeasureString(textKakPopast$, шрифт_16_stencil_старый)
            Dim lengthXpodskazki As Integer = razmerpodskazki.Width
            Dim startXpodskazki As Integer = sredX - lengthXpodskazki \ 2
            'тень
            g0.DrawString(textKakPopast, шрифт_16_stencil_старый, Brushes.Black, startXpodskazki + rast_tekst_y, 120 + rast_tekst_y)
            'сам текст
            g0.DrawString(textKakPopast, шрифт_16_stencil_старый, Brushes.WhiteSmoke, startXpodskazki, 120)
        End If


        '#L нарисовали текст боя
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The result word is centred with a 5-pixel shift right and placed so its bottom sits
            ' 15 pixels above the middle. At height 235 with a 60-pixel text height, y =
            ' CInt(117.5 − 75) = 42, because CInt rounds halves to even. Only the WhiteSmoke pass
            ' is drawn.
            Dim rr5 As SizeF = g0.MeasureString(выход_боя, шрифт_xmas)
            Dim l1 As Integer = CInt(rr5.Width)
            Dim l2 As Integer = CInt(rr5.Height)

            Dim xPodlozki5 As Integer = CInt((w0 / 2) - (l1 / 2) + 5)
            Dim xtext5 As Integer = xPodlozki5 - 2
            Dim ytext5 As Integer = CInt((h0 / 2) - l2 - 15)
            Dim штрихРамки5 As Integer = ytext5 + 3

            g0.DrawString(выход_боя, шрифт_xmas, Brushes.WhiteSmoke, xPodlozki5, ytext5)
        End If


        '#L нарисовали расширенный текст
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The extended result sits at a fixed y = h0/2 − 21, which for the standard height is
            ' 96.5 and rounds half-to-even to 96. It is shifted 2 pixels right of centre.
            Dim rr521 As SizeF = g0.MeasureString(выход_расширенный, шрифт_12)
            Dim l11 As Integer = CInt(rr521.Width)
            Dim l21 As Integer = CInt(rr521.Height)

            Dim xPodlozki211 As Integer = CInt((w0 / 2) - (l11 / 2) + 2)
            Dim xtext211 As Integer = xPodlozki211 - 1
            Dim ytext211 As Integer = CInt((h0 / 2) - 16 - 5)
            Dim штрихРамки211 As Integer = ytext211 + 3

            g0.DrawString(выход_расширенный, шрифт_12, Brushes.WhiteSmoke, xPodlozki211, ytext211)
        End If


        '#L рисовать ленту
        '-------кладём на картинку ленту, если реплей полный
        If ThisReplay.FileOnHdd.IsFullReplay Then
            ' The ribbon is drawn at y 150 from the same result word. The silver and experience
            ' text drawn later sits on top of it.
            Dim m1 As New Bitmap(Объекты.FromSource("ui_main_ribbon_" & выход_бояТекст & ".png"))
            g0.DrawImage(m1, 0, 150, m1.Width, m1.Height)
        End If


        '#L рисовать дату боя
        Dim ЦветДаты As SolidBrush = New SolidBrush(Color.Gray)
        ' Halo effect: the gray date is drawn at the four one-pixel neighbours of (20, 35), then
        ' the white copy goes on top, giving an outline in every direction.
        Dim ДатаБоя$ = ThisReplay.Arena.RollDate.ДатаТекстом_2
        g0.DrawString(ДатаБоя, шрифт_10, ЦветДаты, 19, 35)
        g0.DrawString(ДатаБоя, шрифт_10, ЦветДаты, 21, 35)
        g0.DrawString(ДатаБоя, шрифт_10, ЦветДаты, 20, 36)
        g0.DrawString(ДатаБоя, шрифт_10, ЦветДаты, 20, 34)
        g0.DrawString(ДатаБоя, шрифт_10, Brushes.White, 20, 35)

        '-----Название карты
        Dim НазваниеКарты$ = ПолучитьСтрокуКарты_2()
        ' The map line from ПолучитьСтрокуКарты_2 is drawn at (20, 12) with the same
        ' four-neighbour gray halo as the date.
        g0.DrawString(НазваниеКарты, шрифт_14_xmas, ЦветДаты, 19, 12)
        g0.DrawString(НазваниеКарты, шрифт_14_xmas, ЦветДаты, 21, 12)
        g0.DrawString(НазваниеКарты, шрифт_14_xmas, ЦветДаты, 20, 11)
        g0.DrawString(НазваниеКарты, шрифт_14_xmas, ЦветДаты, 20, 13)
        g0.DrawString(НазваниеКарты, шрифт_14_xmas, Brushes.White, 20, 12)

        ' Vehicle caption: the first line, then " – ", then the second line with its first and
        ' last characters removed, so "(Тяжёлый танк)" becomes "Тяжёлый танк". The caption is
        ' right-aligned to the 1008 edge, one pixel past it, at y 12.
        Dim ОМашине$() = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Vehicles("0").Prefs.ОМашинеДвеСтрокиМассив
        If ОМашине$.Count > 0 Then
            Dim текст = ОМашине$(0)
            If ОМашине$.Count > 1 Then
                текст = текст & " – " & Mid(ОМашине$(1), 2, Len(ОМашине$(1)) - 2)
            End If
            Dim размерt As SizeF = g0.MeasureString(текст, шрифт_stencil_mini)
            g0.DrawString(текст, шрифт_stencil_mini, Brushes.White, 1008 - размерt.Width + 1, 12)
        End If


        '#L нарисовали серебро
        If ThisReplay.FileOnHdd.IsFullReplay Then

            ' Silver uses the 28-point font at y 153 with its icon at y 170, under the same
            ' preference choice, grouping and padding rules as the older layout.
            Dim серебровнутривагоне As String = ""
            If pref_показыватьЧистыеСереброИОпыт = False Then
                серебровнутривагоне = ThisReplay.RollResult.СереброНаЛенту
            Else
                If pref_показыватьЧистыеСереброИОпыт = True Then
                    серебровнутривагоне = ThisReplay.RollResult.СереброЧистыми
                End If
            End If
            Dim перевёрнутое23 As String = ""
            Dim счётчик_пробела_серебро As Integer = 0
            ' Same grouping walk as in the older layout: "7500" becomes "7 500".
            For b11 As Integer = 0 To серебровнутривагоне.Count - 1
                счётчик_пробела_серебро += 1
                перевёрнутое23 = серебровнутривагоне(серебровнутривагоне.Count - 1 - b11) & перевёрнутое23
                If счётчик_пробела_серебро = 3 Then
                    перевёрнутое23 = " " & перевёрнутое23
                    счётчик_пробела_серебро = 0
                End If
            Next

            Dim РазмерТекста171 As SizeF = g0.MeasureString(перевёрнутое23, шрифт_16_stencil)
            Dim ДлинаТекста111 As Integer = CInt(РазмерТекста171.Width + 16)
            Dim ПозицияХ111 As Integer = (w0 \ 2) - (ДлинаТекста111 \ 2)
            g0.DrawString(перевёрнутое23, шрифт_16_stencil, Brushes.White, ПозицияХ111, 153)


            '#L рисовать картинку серебра
            Dim m01 As New Bitmap(Объекты.FromSource("ui_main_achiev_silver.png"))
            g0.DrawImage(m01, ПозицияХ111 + ДлинаТекста111 - 20, 170, m01.Width, m01.Height)

        End If

        '#L нарисовали опыт
        If ThisReplay.FileOnHdd.IsFullReplay Then

            '#L нарисовать опыт
            Dim опытвнутривагоне$ = ""
            ' Experience is drawn at y 185 with its icon at y 195, directly below silver.
            If pref_показыватьЧистыеСереброИОпыт = False Then
                опытвнутривагоне = ThisReplay.RollResult.ОпытНаЛенту
            Else
                If pref_показыватьЧистыеСереброИОпыт = True Then
                    опытвнутривагоне = ThisReplay.RollResult.ОпытЧистый
                End If
            End If
            Dim перевёрнутое As String = ""
            Dim счётчик_пробела As Integer = 0
            For b11 As Integer = 0 To опытвнутривагоне.Count - 1
                счётчик_пробела += 1
                перевёрнутое = опытвнутривагоне(опытвнутривагоне.Count - 1 - b11) & перевёрнутое
                If счётчик_пробела = 3 Then
                    перевёрнутое = " " & перевёрнутое
                    счётчик_пробела = 0
                End If
            Next


            '-----Рисовашка
            Dim РазмерТекста171 As SizeF = g0.MeasureString(перевёрнутое, шрифт_16_stencil)
            Dim ДлинаТекста111 As Integer = CInt(РазмерТекста171.Width + 16)
            Dim ПозицияХ111 As Integer = (w0 \ 2) - (ДлинаТекста111 \ 2)
            g0.DrawString(перевёрнутое, шрифт_16_stencil, Brushes.White, ПозицияХ111, 185)


            '#L рисовать картинку опыта
            Dim m01 As New Bitmap(Объекты.FromSource("ui_main_achiev_expa.png"))
            g0.DrawImage(m01, ПозицияХ111 + ДлинаТекста111 - 20, 195, m01.Width, m01.Height)

        End If

        '-------Очищаем коллекцию наград
        '#L сбросили список координат наград
        ОчиститьКоординатыНаград()

        '-------А теперь нажранная медалями картинка
        '-------Слева медали, справа ачивки
        If ThisReplay.FileOnHdd.IsFullReplay Then


            ' The award rows repeat the older layout's slot arithmetic with everything moved 27
            ' pixels lower: awards at y 158, the enlarged marksOnGun at 150, and ribbons at 148.
            Dim ачивкиСлеваКоллекция As New List(Of String)
            Dim ачивкиСправаКоллекция As New List(Of String)
            Dim кол_во_ачивок_слева% = ThisReplay.RollResult.КолвоАчивокСлева
            Dim кол_во_ачивок_справа% = ThisReplay.RollResult.КолвоАчивокСправа
            Dim медаликолво% = ThisReplay.RollResult.МедалейСЛентой
            координатыСлева.Clear()
            координатыСправа.Clear()
            If кол_во_ачивок_слева > 0 Then
                ачивкиСлеваКоллекция.AddRange(ThisReplay.RollResult.АчивкиСлева)
                '#L  записали необходимые слева координаты наград
                координатыСлева.AddRange(ачивкиСлеваКоллекция)

            End If
            If кол_во_ачивок_справа > 0 Then
                ачивкиСправаКоллекция.AddRange(ThisReplay.RollResult.АчивкиСправа)

                '#L  записали необходимые справа координаты наград
                координатыСправа.AddRange(ачивкиСправаКоллекция)
            End If

            Using gr As Graphics = Graphics.FromImage(output)

                '
                '---левые ачивки
                If кол_во_ачивок_слева > 0 Then
                    Dim размер_поля_для_рисовки_лево% = 390
                    Dim ширинаАчивки% = (размер_поля_для_рисовки_лево - 15) \ кол_во_ачивок_слева
                    If ширинаАчивки% > 67 Then ширинаАчивки% = 67
                    Dim x_приращение_от_центра% = 33 - ширинаАчивки% \ 2
                    Dim y_приращение_от_центра% = CInt(67 - x_приращение_от_центра% * 1.5)

                    размер_поля_для_рисовки_лево% -= ширинаАчивки%

                    For й% = 0 To ачивкиСлеваКоллекция.Count - 1
                        Dim АдресАчивки$ = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Achievments(ачивкиСлеваКоллекция(й)).PictNorm
                        Dim слоёввышитыхнашивок As Bitmap
                        слоёввышитыхнашивок = Объекты.FromSource(АдресАчивки, найдено)

                        '#L   отобразили слева очередную ачивку
                        If найдено Then
                            ' Here only the exact key marksOnGun gets the enlarged drawing,
                            ' whereas the older layout enlarged any key containing it.
                            If ачивкиСлеваКоллекция(й) = "marksOnGun" Then
                                g0.DrawImage(слоёввышитыхнашивок, размер_поля_для_рисовки_лево - 14, 150, 95, 85)
                            Else
                                g0.DrawImage(слоёввышитыхнашивок, размер_поля_для_рисовки_лево, 158, 67, 71)
                            End If
                        Else
                            g0.DrawImage(My.Resources.achiev_noImage, размер_поля_для_рисовки_лево, 158, 67, 71)

                        End If

                        '#L запомнили координаты наград слева
                        координатыСлева(ачивкиСлеваКоллекция.Count - 1 - й) = размер_поля_для_рисовки_лево + x_приращение_от_центра & "|" & размер_поля_для_рисовки_лево + y_приращение_от_центра

                        Dim x% = размер_поля_для_рисовки_лево + x_приращение_от_центра
                        Dim y% = размер_поля_для_рисовки_лево + y_приращение_от_центра
                        ЗаписатьКоординатыНаграды(x, y, ачивкиСлеваКоллекция(й))

                        размер_поля_для_рисовки_лево = размер_поля_для_рисовки_лево - ширинаАчивки
                    Next
                End If
                '
                '---правые ачивки
                If кол_во_ачивок_справа > 0 Then
                    ' Same right-row arithmetic as the older layout: start at 600, slot width
                    ' 390\count capped at 67, with the start moved right by a third of the unused
                    ' space when capped.
                    Dim координатаХ% = 600 'тут задаём начальную-конечную координатуХ
                    Dim ширинаАчивки% = CInt(390 \ кол_во_ачивок_справа)
                    If ширинаАчивки% > 67 Then
                        ширинаАчивки% = 67
                        координатаХ% = CInt(координатаХ% + (390 - кол_во_ачивок_справа * ширинаАчивки%) / 3)
                    End If

                    Dim x_приращение_от_центра% = 33 - ширинаАчивки% \ 2
                    Dim y_приращение_от_центра% = 67 - x_приращение_от_центра% * 2


                    For й% = 0 To ачивкиСправаКоллекция.Count - 1
                        '#L   вставили ленту за медалями
                        If медаликолво% > й Then
                            ' The ribbon is drawn through gr, which targets the same output bitmap
                            ' as g0, so it still ends up underneath the award drawn next.
                            Using im As Bitmap = New Bitmap(Объекты.FromSource("ui_main_ribbon_for_medal.png"))
                                gr.DrawImage(im, координатаХ% - 15, 148, 97, 87)
                            End Using
                        End If

                        Dim АдресАчивки$ = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Achievments(ачивкиСправаКоллекция(й)).PictNorm


                        '#L   положили ачивку на картинку
                        Dim слоёввышитыхнашивок As Bitmap
                        слоёввышитыхнашивок = Объекты.FromSource(АдресАчивки, найдено)
                        If найдено Then
                        Else
                            слоёввышитыхнашивок = My.Resources.achiev_noImage
                        End If
                        g0.DrawImage(слоёввышитыхнашивок, координатаХ%, 158, 67, 71)

                        '#L запомнили координаты наград справа
                        координатыСправа(й) = координатаХ% + x_приращение_от_центра & "|" & координатаХ% + y_приращение_от_центра

                        Dim x% = координатаХ% + x_приращение_от_центра
                        Dim y% = координатаХ% + y_приращение_от_центра
                        ЗаписатьКоординатыНаграды(x, y, ачивкиСправаКоллекция(й))

                        координатаХ% = координатаХ% + ширинаАчивки
                    Next
                End If
            End Using
        End If

        '---- звезда на этом бою
        If режимигры = СписокРежимов.БитваБлогеров2020 Or режимигры = СписокРежимов.БитваБлогеров2021 Then

            ' Blogger battles: the author's team preferences hold a blogger code, which is
            ' converted to an integer and used to fetch the matching 2020 or 2021 picture. The
            ' outer condition allows only these two modes, so the blank 118×220 bitmap is always
            ' replaced by one of the two pictures.
            Dim номерБлогера% = CInt(ThisReplay.Arena.TeamPrefs(ThisReplay.Author.Team).КодБлогера)
            Dim звезда As New Bitmap(118, 220) 'пустышка

            Select Case режимигры
                Case СписокРежимов.БитваБлогеров2020 : звезда = ПолучитьКартинкуБлогера2020(номерБлогера)
                Case СписокРежимов.БитваБлогеров2021 : звезда = ПолучитьКартинкуБлогера2021(номерБлогера)
            End Select
            Using gr As Graphics = Graphics.FromImage(output)
                ' Incomplete replays place the star in the bottom-left, scaled to 106×198, at y =
                ' height − 198 + 20 (57 for a 235-pixel canvas), so its bottom 20 pixels are cut
                ' off. Full replays draw it at native size at (145, 50).
                If ThisReplay.FileOnHdd.IsNotFullReplay Then
                    Dim звездаШирина% = 106
                    Dim звездаВысота% = 198
                    Dim y% = output.Height - звездаВысота% + 20
                    Using im As Bitmap = New Bitmap(звезда)
                        gr.DrawImage(im, 0, y%, звездаШирина%, звездаВысота%)
                    End Using
                Else
                    Dim звездаШирина% = 106
                    Dim звездаВысота% = 198
                    Dim y% = output.Height - звездаВысота% + 20
                    Using im As Bitmap = New Bitmap(звезда)
                        gr.DrawImage(im, 145, 50, звезда.Width, звезда.Height)
                    End Using
                End If
            End Using
        End If

        ' The composed banner is returned, and the caller owns it.
        Return output
    End Function

    '''<summary>
    '''Название карты + бой на клиенте
    '''</summary>
    Public Function НазваниеКарты() As Bitmap
        ' Builds the 28-pixel title bar: the under-bar texture stretched to 1008×28, the map line
        ' at x 12 and a fixed section title at x 520, both in a colour chosen by game mode.
        Dim ОбщиеУкарашивательства As New Cls_GetBitmap

        Dim ВыбранныйРежим$ = ThisReplay.Arena.RollPrefs.РежимИгры
        Dim m5 As New Bitmap(1008, 28)
        Dim g5 = Graphics.FromImage(m5)

        Dim m11 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_wall_under_bar.png"))
        Using g = Graphics.FromImage(m5)
            Using image As Bitmap = New Bitmap(m11)
                g.DrawImage(image, 0, 0, m5.Width, m5.Height)
            End Using
        End Using

        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Bold(12)
        Dim Цвет As Brush
        Select Case ВыбранныйРежим
            ' Cyan marks training modes, matched either by the named constant or by the literal
            ' mode name. Every other mode uses light gray for both strings.
            Case СписокРежимов.ТренировочныйБой : Цвет = New SolidBrush(Color.Cyan)
            Case "Тренировочные бои" : Цвет = New SolidBrush(Color.Cyan) '-----Только для Командиры на взводе
            Case Else : Цвет = New SolidBrush(Color.LightGray)
        End Select
        g5.DrawString(ПолучитьСтрокуКарты(), Шрифт1, Цвет, 12, 4)
        g5.DrawString("Боевая эффективность", Шрифт1, Цвет, 520, 4)
        Return m5
    End Function

    ''' <summary>
    ''' Returns "map – battle type – duration  (N-й респ)", for example "&lt;map&gt; – &lt;type&gt;
    ''' – 7:12  (1-й респ)". In the ЛинияФронта battle type, the respawn part is replaced by "Атака
    ''' – duration" for team 1 or "Оборона – duration" for team 2; other team numbers keep the
    ''' respawn form.
    ''' </summary>
    Public Function ПолучитьСтрокуКарты()
        Dim ВидБоя11$ = ThisReplay.Arena.RollPrefs.ВидБоя
        Dim ключЯзыкаКартыВЛФ$ = ThisReplay.Arena.MapPrefs.РусскоеИмяКарты
        Dim НомерКоманды$ = ThisReplay.Author.Team
        Dim ПродолжительностьБоя$ = ThisReplay.RollResult.Продолжительность
        Dim ТекстНачалаВремени$ = ПродолжительностьБоя & "  (" & НомерКоманды & "-й респ)"
        Select Case ВидБоя11
            Case СписокВидовБоя.ЛинияФронта
                Select Case НомерКоманды
                    Case "1" : ТекстНачалаВремени = "Атака – " & ПродолжительностьБоя
                    Case "2" : ТекстНачалаВремени = "Оборона – " & ПродолжительностьБоя
                End Select
        End Select
        Return ключЯзыкаКартыВЛФ & " – " & ВидБоя11 & " – " & ТекстНачалаВремени
    End Function

    ''' <summary>
    ''' Same string without the respawn suffix, so outside ЛинияФронта the third part is just the
    ''' duration. It feeds the map line of the newer banner.
    ''' </summary>
    Public Function ПолучитьСтрокуКарты_2()
        Dim ВидБоя11$ = ThisReplay.Arena.RollPrefs.ВидБоя
        Dim ключЯзыкаКартыВЛФ$ = ThisReplay.Arena.MapPrefs.РусскоеИмяКарты
        Dim НомерКоманды$ = ThisReplay.Author.Team
        Dim ПродолжительностьБоя$ = ThisReplay.RollResult.Продолжительность
        Dim ТекстНачалаВремени$ = ПродолжительностьБоя
        Select Case ВидБоя11
            Case СписокВидовБоя.ЛинияФронта
                Select Case НомерКоманды
                    Case "1" : ТекстНачалаВремени = "Атака – " & ПродолжительностьБоя
                    Case "2" : ТекстНачалаВремени = "Оборона – " & ПродолжительностьБоя
                End Select
        End Select
        Return ключЯзыкаКартыВЛФ & " – " & ВидБоя11 & " – " & ТекстНачалаВремени

    End Function

    ''' <summary>
    ''' Client bar: the under-bar texture, the cluster icon at (25, 5), then the server name joined
    ''' to the client string, which starts with spaces, followed by the same fixed section title at
    ''' x 520. The text colour follows the same mode rule as the map title bar.
    ''' </summary>
    Public Function НазваниеКлиента_2(режимигры$) As Bitmap
        Dim ОбщиеУкарашивательства As New Cls_GetBitmap

        Dim m5 As New Bitmap(1008, 28)
        Dim g5 = Graphics.FromImage(m5)
        Dim строкаКлиента$ = "   World of Tanks " & ThisReplay.ClientVersion.Basic

        Dim m11 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main_wall_under_bar.png"))
        Using g = Graphics.FromImage(m5)
            Using image As Bitmap = New Bitmap(m11)
                g.DrawImage(image, 0, 0, m5.Width, m5.Height)
            End Using
        End Using

        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Bold(12)
        Dim Цвет As Brush
        Select Case режимигры
            Case СписокРежимов.ТренировочныйБой : Цвет = New SolidBrush(Color.Cyan)
            Case "Тренировочные бои" : Цвет = New SolidBrush(Color.Cyan) '-----Только для Командиры на взводе
            Case Else : Цвет = New SolidBrush(Color.LightGray)
        End Select

        Dim строкаКластера$ = ThisReplay.Arena.ServerPrefs.ServerCluster
        Dim Кластерчик$ = ThisReplay.Arena.ServerPrefs.ИзображениеКластера
        ' The cluster icon's width decides where the text starts: the text sits at width + 30,
        ' always 5 pixels after the icon's right edge.
        Dim m11111 As New Bitmap(ОбщиеУкарашивательства.FromSource("ui_main" & Кластерчик & ".png"))
        Dim ИмяСервера$ = ThisReplay.Arena.ServerPrefs.ServerName
        Using g = Graphics.FromImage(m5)
            Using image As Bitmap = New Bitmap(m11111)
                g.DrawImage(image, 25, 5, m11111.Width, m11111.Height)
            End Using
        End Using


        g5.DrawString(ИмяСервера & строкаКлиента, Шрифт1, Цвет, m11111.Width + 30, 4)
        g5.DrawString("Боевая эффективность", Шрифт1, Цвет, 520, 4)

        Return m5
    End Function
    '''<summary>
    '''Блок с миникартой
    '''</summary>
    Public Function Блок_с_миникартой() As Bitmap
        ' Builds the 512×317 block. A 195-pixel left column holds the battle parameters and, for
        ' full replays, the results and silver/experience totals. The right part repeats the
        ' minimap composition of ПолучитьМиникарту shifted 195 pixels right, with the map at 207
        ' and the frame at 195.
        Dim Объекты As New Cls_GetBitmap
        Dim найдено As Boolean

        Dim ВыбранныйРежим$ = ThisReplay.Arena.RollPrefs.РежимИгры

        ' The width is 195 pixels of text column plus the full 317-pixel minimap area.
        Dim output As New Bitmap(512, 317)
        Dim g0 As Graphics = Graphics.FromImage(output)

        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim ШрифтДляЗаголовка As Font = Шрифты.Использовать_Cuprum_Bold(11)
        Dim m1_черный As New SolidBrush(Color.FromArgb(25, 23, 17))
        g0.FillRectangle(m1_черный, 0, 0, output.Width, output.Height)
        ' The map picture is optional and is drawn only when FromSource reports it was found.
        Dim m3 As Bitmap = Объекты.FromSource(ThisReplay.Arena.MapPrefs.ФайлИзображенияКарты, найдено)
        If найдено Then
            g0.DrawImage(m3, 207, 12, m3.Width, m3.Height)
        End If

        '-----В режиме Лф не рисуем базовую сетку
        If ВыбранныйРежим <> СписокРежимов.ЛинияФронта Then
            Using gm = Graphics.FromImage(output)
                Using image As Bitmap = New Bitmap(Объекты.FromSource("ui_minimap_net.png"))
                    gm.DrawImage(image, 207, 12, 300, 300)
                End Using
            End Using
        End If

        '-----В режиме Лф не рисуем квадраты, они просто в пнг
        '-----В режиме Лф используем старую разметку

        Dim СтрокаОбъектов = ThisReplay.Arena.MapPrefs.СтрокаОбъектов
        ' With no object string the pre-drawn layer image is drawn over the map at the same place.
        If СтрокаОбъектов = "" Then
            Dim m4 As Bitmap = Объекты.FromSource(ThisReplay.Arena.MapPrefs.ФайлИзображенияСлоя, найдено)
            If найдено Then
                g0.DrawImage(m4, 207, 12, m4.Width, m4.Height)
            End If
            If GlobalPref.РежимРазработчикаВключен Then g0.DrawString("PNG (old style)", Шрифт1, Brushes.WhiteSmoke, 207, 10)
        Else
            ' A non-empty object string is rendered relative to the author's team and shrunk by
            ' three into the grid square, exactly as ПолучитьМиникарту does.
            Dim коодинаты% = CInt(ThisReplay.Author.Team)
            Dim слойОбъектов As Bitmap = СлойОбъектовПоСтрокеОбъектов(СтрокаОбъектов$, коодинаты)
            Using gm = Graphics.FromImage(output)
                Using image As Bitmap = New Bitmap(слойОбъектов)
                    gm.DrawImage(image, 207, 12, 300, 300)
                End Using
            End Using
        End If


        '-------Область
        Dim m2 As New Bitmap(Объекты.FromSource("ui_minimap_frame.png"))
        ' ЛинияФронта replaces the default frame that was already loaded. Either frame is drawn at
        ' (195, 0) at native size, on top of the map and markup.
        If ВыбранныйРежим = СписокРежимов.ЛинияФронта Then
            m2 = New Bitmap(Объекты.FromSource("ui_minimap_frame_frontline.png"))        '-----В режиме Лф подгрели рамку
        End If
        Using g = Graphics.FromImage(output)
            Using im As Bitmap = New Bitmap(m2)
                g.DrawImage(im, 195, 0, m2.Width, m2.Height)
            End Using
        End Using


        '-------Отрисовка полей
        Dim УровениБоя$ = ThisReplay.Arena.RollPrefs.Уровеньбоя & ThisReplay.Arena.RollPrefs.КУровнюМашины
        ' The level string is the battle level immediately followed by the vehicle-level text,
        ' with no separator between them.
        Dim БалансБоя$ = ThisReplay.Arena.RollPrefs.Балансбоя

        ' Label widths are measured so that each "Label:" ends at x 57 with its value following: a
        ' 40-pixel "Режим:" starts at 17. "Техника:" is aligned to 58, and its values are drawn
        ' separately at fixed positions.
        Dim Режим_ширина As SizeF = g0.MeasureString(ВыбранныйРежим, ШрифтДляЗаголовка)
        Dim Режим_Надпись_ширина As SizeF = g0.MeasureString("Режим:", Шрифт1)
        Dim Уровень_Надпись_ширина As SizeF = g0.MeasureString("Уровень:", Шрифт1)
        Dim Баланс_Надпись_ширина As SizeF = g0.MeasureString("Баланс:", Шрифт1)
        Dim Техника_Надпись_ширина As SizeF = g0.MeasureString("Техника:", Шрифт1)

        Dim ЦветВысветки As New SolidBrush(Color.Gray)
        Dim ЦветРежимаПодсвета As New SolidBrush(Color.Gray)
        ' Training mode turns only the mode line cyan; the other parameter lines stay gray.
        If ВыбранныйРежим = СписокРежимов.ТренировочныйБой Then
            ЦветРежимаПодсвета = New SolidBrush(Color.Cyan)
        End If

        g0.DrawString("-------- Параметры боя --------", Шрифт1, ЦветВысветки, 2, 10)
        g0.DrawString("Режим: " & ВыбранныйРежим, Шрифт1, ЦветРежимаПодсвета, 57 - Режим_Надпись_ширина.Width, 35)
        g0.DrawString("Уровень: " & УровениБоя, Шрифт1, ЦветВысветки, 57 - Уровень_Надпись_ширина.Width, 55)
        g0.DrawString("Баланс: " & БалансБоя, Шрифт1, ЦветВысветки, 57 - Баланс_Надпись_ширина.Width, 75)
        g0.DrawString("Техника: ", Шрифт1, ЦветВысветки, 58 - Техника_Надпись_ширина.Width, 95)

        Dim ОсновнойЦвет = Color.WhiteSmoke
        ' Each vehicle class is drawn white when its flag says the class took part and red when it
        ' did not. The five labels sit 20 pixels apart from x 60 on row y 95.
        Dim ЛТотсвет As New SolidBrush(If(ThisReplay.Arena.RollPrefs.ТехникаВБою_ЛТ, ОсновнойЦвет, Color.Red))
        Dim СТотсвет As New SolidBrush(If(ThisReplay.Arena.RollPrefs.ТехникаВБою_СТ, ОсновнойЦвет, Color.Red))
        Dim ТТотсвет As New SolidBrush(If(ThisReplay.Arena.RollPrefs.ТехникаВБою_ТТ, ОсновнойЦвет, Color.Red))
        Dim ПТотсвет As New SolidBrush(If(ThisReplay.Arena.RollPrefs.ТехникаВБою_ПТ, ОсновнойЦвет, Color.Red))
        Dim САУотсвет As New SolidBrush(If(ThisReplay.Arena.RollPrefs.ТехникаВБою_САУ, ОсновнойЦвет, Color.Red))


        g0.DrawString("ЛТ", ШрифтДляЗаголовка, ЛТотсвет, 60, 95)
        g0.DrawString("СТ", ШрифтДляЗаголовка, СТотсвет, 80, 95)
        g0.DrawString("ТТ", ШрифтДляЗаголовка, ТТотсвет, 100, 95)
        g0.DrawString("ПТ", ШрифтДляЗаголовка, ПТотсвет, 120, 95)
        g0.DrawString("САУ", ШрифтДляЗаголовка, САУотсвет, 140, 95)

        ' The results section is drawn only for full replays; incomplete ones end after the
        ' parameters and the minimap.
        If ThisReplay.FileOnHdd.IsNotFullReplay = False Then
            '----Точность в процентах
            Dim Точность$ = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.Точность & "%"
            Dim Слово_Точность_ширина As SizeF = g0.MeasureString("Точность:", Шрифт1)

            '-----Суммарный урон
            Dim суммарныйурон$ = ОбщиеМетоды.РазрядитьЧислоПробелами(ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.СуммарныйУрон)
            Dim Слово_пробитий_ширина As SizeF = g0.MeasureString("Суммарный урон:", Шрифт1)

            '#L Ремонт
            Dim Ремонт$ = ОбщиеМетоды.РазрядитьЧислоПробелами(ThisReplay.RollResult.Серебро_Ремонт)
            Dim ремонт_Надпись_ширина As SizeF = g0.MeasureString("Ремонт:", Шрифт1)

            '#L Автопополнение боекомплекта
            Dim автопополнениеБоекомплекта$ = ОбщиеМетоды.РазрядитьЧислоПробелами(ThisReplay.RollResult.Серебро_ПополнениеБоекомплекта)
            Dim боекомплект_Надпись_ширина As SizeF = g0.MeasureString("Боекомплект:", Шрифт1)

            '#L Автопополнение снаряжения
            Dim автопополнениеСнаряжения$ = ОбщиеМетоды.РазрядитьЧислоПробелами(ThisReplay.RollResult.Серебро_ПополнениеСнаряжения)
            Dim снаряжение_Надпись_ширина As SizeF = g0.MeasureString("Снаряжение:", Шрифт1)

            '#L Штрафы за урон союзникам
            Dim штрафы_число% = ThisReplay.RollResult.Серебро_Штраф
            Dim штрафы$ = ""
            ' A zero penalty is printed as a plain "0"; any other value goes through the spacing
            ' formatter.
            If штрафы_число = 0 Then
                штрафы = штрафы_число
            Else
                штрафы = ОбщиеМетоды.РазрядитьЧислоПробелами(штрафы_число)
            End If

            Dim штрафы_ширина As SizeF = g0.MeasureString("Штрафы:", Шрифт1)

            ' Result labels right-align their colon at x 115, the same way the parameter labels
            ' align at 57.
            Dim правыйкрайБезлимита% = 115
            '-------Блок с боевой инфой
            g0.DrawString("-------- Результаты боя --------", Шрифт1, ЦветВысветки, 2, 118)
            ' Rows step 20 pixels down from 121: damage at 141, accuracy 161, repair 181,
            ' ammunition 201, equipment 221 and penalties 241, then the silver header at 261 and
            ' the silver/experience numbers at 281.
            Dim yПодписей% = 118 + 3 'Выставляем  верхний Y от картинки

            '------------------
            '-----Суммарный урон -------
            yПодписей += 20
            g0.DrawString("Суммарный урон: " & суммарныйурон, Шрифт1, ЦветВысветки, правыйкрайБезлимита - Слово_пробитий_ширина.Width, yПодписей)

            yПодписей += 20
            g0.DrawString("Точность: " & Точность, Шрифт1, ЦветВысветки, правыйкрайБезлимита - Слово_Точность_ширина.Width, yПодписей)

            yПодписей += 20
            g0.DrawString("Ремонт: " & Ремонт, Шрифт1, ЦветВысветки, правыйкрайБезлимита - ремонт_Надпись_ширина.Width, yПодписей)

            yПодписей += 20
            g0.DrawString("Боекомплект: " & автопополнениеБоекомплекта, Шрифт1, ЦветВысветки, правыйкрайБезлимита - боекомплект_Надпись_ширина.Width, yПодписей)

            yПодписей += 20
            g0.DrawString("Снаряжение: " & автопополнениеСнаряжения, Шрифт1, ЦветВысветки, правыйкрайБезлимита - снаряжение_Надпись_ширина.Width, yПодписей)

            yПодписей += 20
            g0.DrawString("Штрафы: " & штрафы, Шрифт1, ЦветВысветки, правыйкрайБезлимита - штрафы_ширина.Width, yПодписей)

            '-----Серебро
            Dim Шрифт17 As Font = Шрифты.Использовать_Univers_Bold(14)
            'https://stackoverflow.com/questions/10740333/get-width-of-string-in-pixels-using-c-sharp

            Dim серебровнутривагоне$ = ""
            Dim опытвнутривагоне$ = ""
            Dim серебровопыте = ""
            ' In this block, False selects the clean pair and writes the Чистыми header, while
            ' True selects the ribbon pair and writes the Грязными header.
            If pref_показыватьЧистыеСереброИОпыт = False Then
                серебровнутривагоне$ = ThisReplay.RollResult.СереброЧистыми
                опытвнутривагоне$ = ThisReplay.RollResult.ОпытЧистый
                серебровопыте = "------------ Чистыми ------------"
            Else
                If pref_показыватьЧистыеСереброИОпыт = True Then
                    серебровнутривагоне$ = ThisReplay.RollResult.СереброНаЛенту
                    опытвнутривагоне$ = ThisReplay.RollResult.ОпытНаЛенту
                    серебровопыте = "------------ Грязными -----------"
                End If
            End If

            '-----Серебро
            yПодписей += 20
            g0.DrawString(серебровопыте, Шрифт1, ЦветВысветки, 2, yПодписей)
            '-----Серебро             'pref_СереброЧистыми
            Dim перевёрнутое$ = ""
            Dim серебро_счётчик_пробела% = 0
            ' Both strings are regrouped with the same backward walk, inserting a space after
            ' every third character from the end.
            For b% = 0 To серебровнутривагоне.Count - 1
                серебро_счётчик_пробела += 1
                перевёрнутое = серебровнутривагоне(серебровнутривагоне.Count - 1 - b) & перевёрнутое
                If серебро_счётчик_пробела = 3 Then
                    перевёрнутое = " " & перевёрнутое
                    серебро_счётчик_пробела = 0
                End If
            Next
            Dim перевёрнутоеОпыт$ = ""
            Dim опыт_счётчик_пробела% = 0
            For b% = 0 To опытвнутривагоне.Count - 1
                опыт_счётчик_пробела += 1
                перевёрнутоеОпыт = опытвнутривагоне(опытвнутривагоне.Count - 1 - b) & перевёрнутоеОпыт
                If опыт_счётчик_пробела = 3 Then
                    перевёрнутоеОпыт = " " & перевёрнутоеОпыт
                    опыт_счётчик_пробела = 0
                End If
            Next

            ' Icon layout: both measured widths are padded by 4 to give L1 and L2, and whatever is
            ' left of 190 pixels is split into three equal gaps. For L1 = 60 and L2 = 50, the gap
            ' is (190 − 110)\3 = 26, silver starts at 26, and experience starts at 26·2 + 60 =
            ' 112.
            Dim РазмерТекста17 As SizeF = g0.MeasureString(перевёрнутое, Шрифт17)
            Dim ДлинаТекста11 As Integer = CInt(РазмерТекста17.Width + 4)
            Dim р_опыт As SizeF = g0.MeasureString(перевёрнутоеОпыт, Шрифт17)
            Dim ДлинаТекста111 As Integer = CInt(р_опыт.Width + 4)
            '----- ищем место для иконок
            Dim длинаЕдиннойИконки% = (190 - (ДлинаТекста11 + ДлинаТекста111)) \ 3
            Dim нижняяграницаводин% = длинаЕдиннойИконки * 2 + ДлинаТекста11

            yПодписей += 20
            g0.DrawString(перевёрнутое, Шрифт17, Brushes.White, длинаЕдиннойИконки, yПодписей)
            g0.DrawString(перевёрнутоеОпыт, Шрифт17, Brushes.White, нижняяграницаводин, yПодписей)

            ' Both icons are shrunk by a factor of 1.5, so a 30×30 icon draws as 20×20.
            Dim коэф# = 1.5

            '-----Серебро
            Dim m01 As New Bitmap(Объекты.FromSource("ui_main_achiev_silver.png"))
            Dim Width_значок2% = CInt(m01.Width / коэф)
            Dim Height_значок2% = CInt(m01.Height / коэф)

            Using g = Graphics.FromImage(output)
                Using im As Bitmap = New Bitmap(m01)
                    ' The silver icon starts exactly where the measured silver text ends, 7 pixels
                    ' below the text row. The experience icon follows its own text the same way, 2
                    ' pixels below the row.
                    g.DrawImage(im, длинаЕдиннойИконки + РазмерТекста17.Width, yПодписей + 7, Width_значок2, Height_значок2)
                End Using
            End Using

            '-----Опыт
            Dim m01Опыт As New Bitmap(Объекты.FromSource("ui_main_achiev_expa.png"))
            Dim Width_значок2Опыт% = CInt(m01Опыт.Width / коэф)
            Dim Height_значок2Опыт% = CInt(m01Опыт.Height / коэф)

            Using g = Graphics.FromImage(output)
                Using im As Bitmap = New Bitmap(m01Опыт)
                    g.DrawImage(im, нижняяграницаводин + р_опыт.Width, yПодписей + 2, Width_значок2Опыт, Height_значок2Опыт)
                End Using
            End Using
        End If
        Return output
    End Function

    ''' <summary>
    ''' Standalone 210×70 version of the silver and experience line, with sign handling: positive
    ''' clean silver gets "+ ", and negative silver is painted red with a spaced dash. The function
    ''' has no declared return type, so the bitmap is returned as Object.
    ''' </summary>
    Public Function Блок_СеребраОпыта_СлеваОтМиникарты()
        '-------Блок серебро и опыт
        Dim Объекты As New Cls_GetBitmap

        Dim m As Bitmap = New Bitmap(210, 70)
        Dim g As Graphics = Graphics.FromImage(m)
        Dim m1_черный As SolidBrush = New SolidBrush(Color.FromArgb(25, 23, 17))
        g.FillRectangle(m1_черный, 0, 0, m.Width, m.Height)
        Dim ЦветВысветки As New SolidBrush(Color.Gray)
        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim Шрифт17 As Font = Шрифты.Использовать_Univers_Bold(14)

        ' Silver is read as an Integer here so its sign can be tested; experience stays a string.
        Dim серебровнутривагоне% = 0 'pref_СереброЧистыми
        Dim опытвнутривагоне$ = ""
        Dim символплюс$ = ""
        Dim серебровопыте = ""
        If pref_показыватьЧистыеСереброИОпыт = False Then
            серебровопыте = "------------ Чистыми ------------"
            серебровнутривагоне = ThisReplay.RollResult.СереброЧистыми
            опытвнутривагоне = ThisReplay.RollResult.ОпытЧистый
            ' The plus prefix is set only in clean mode, so the ribbon mode never shows a plus
            ' sign.
            If серебровнутривагоне > 0 Then символплюс = "+ "
        Else
            If pref_показыватьЧистыеСереброИОпыт = True Then
                серебровопыте = "------------ Грязными -----------"
                серебровнутривагоне = ThisReplay.RollResult.СереброНаЛенту
                опытвнутривагоне = ThisReplay.RollResult.ОпытНаЛенту
            End If
        End If

        Dim ЦветСереброЧистыми = New SolidBrush(Color.White)
        If серебровнутривагоне < 0 Then ЦветСереброЧистыми = New SolidBrush(Color.FromArgb(200, 0, 0))


        ' Converting the integer to a string keeps a leading minus: −1500 becomes "-1500", which
        ' the grouping then turns into "-1 500".
        Dim серовнутривегонестр$ = серебровнутривагоне
        Dim yПодписей% = 2 'Выставляем  верхний Y от картинки
        g.DrawString(серебровопыте, Шрифт1, ЦветВысветки, 2, yПодписей)

        '-----Серебро             'pref_СереброЧистыми
        Dim перевёрнутое$ = ""
        Dim серебро_счётчик_пробела% = 0
        For b% = 0 To серовнутривегонестр.Count - 1
            серебро_счётчик_пробела += 1
            перевёрнутое = серовнутривегонестр(серовнутривегонестр.Count - 1 - b) & перевёрнутое
            If серебро_счётчик_пробела = 3 Then
                перевёрнутое = " " & перевёрнутое
                серебро_счётчик_пробела = 0
            End If
        Next

        ' Positive values get the prefix, which is empty in ribbon mode. Negative values have the
        ' hyphen replaced by a dash and a space, so "-1 500" becomes "– 1 500". Zero is left
        ' unchanged.
        Select Case серебровнутривагоне
            Case Is > 0 : перевёрнутое = символплюс & перевёрнутое
            Case Is < 0 : перевёрнутое = Replace(перевёрнутое, "-", "– ")
        End Select


        Dim перевёрнутоеОпыт$ = ""
        Dim опыт_счётчик_пробела% = 0
        For b% = 0 To опытвнутривагоне.Count - 1
            опыт_счётчик_пробела += 1
            перевёрнутоеОпыт = опытвнутривагоне(опытвнутривагоне.Count - 1 - b) & перевёрнутоеОпыт
            If опыт_счётчик_пробела = 3 Then
                перевёрнутоеОпыт = " " & перевёрнутоеОпыт
                опыт_счётчик_пробела = 0
            End If
        Next


        ' Same layout arithmetic as the parameters block: padded widths, three equal gaps inside
        ' 190 pixels, and icons placed right after their texts.
        Dim РазмерТекста17 As SizeF = g.MeasureString(перевёрнутое, Шрифт17)
        Dim ДлинаТекста11 As Integer = CInt(РазмерТекста17.Width + 4)
        Dim р_опыт As SizeF = g.MeasureString(перевёрнутоеОпыт, Шрифт17)
        Dim ДлинаТекста111 As Integer = CInt(р_опыт.Width + 4)
        '----- ищем место для иконок
        Dim длинаЕдиннойИконки% = (190 - (ДлинаТекста11 + ДлинаТекста111)) \ 3
        Dim нижняяграницаводин% = длинаЕдиннойИконки * 2 + ДлинаТекста11

        ' The number row sits 23 pixels below the header drawn at y 2.
        yПодписей += 23
        g.DrawString(перевёрнутое, Шрифт17, ЦветСереброЧистыми, длинаЕдиннойИконки, yПодписей)
        g.DrawString(перевёрнутоеОпыт, Шрифт17, Brushes.White, нижняяграницаводин, yПодписей)

        Dim коэф# = 1.5

        '-----Серебро

        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_achiev_silver.png"))
        Dim Width_значок2% = CInt(m01.Width / коэф)
        Dim Height_значок2% = CInt(m01.Height / коэф)

        Using g1 = Graphics.FromImage(m)
            Using im As Bitmap = New Bitmap(m01)
                g1.DrawImage(im, длинаЕдиннойИконки + РазмерТекста17.Width, yПодписей + 7, Width_значок2, Height_значок2)
            End Using
        End Using

        '-----Опыт
        Dim m01Опыт As New Bitmap(Объекты.FromSource("ui_main_achiev_expa.png"))
        Dim Width_значок2Опыт% = CInt(m01Опыт.Width / коэф)
        Dim Height_значок2Опыт% = CInt(m01Опыт.Height / коэф)

        Using g1 = Graphics.FromImage(m)
            Using im As Bitmap = New Bitmap(m01Опыт)
                g1.DrawImage(im, нижняяграницаводин + р_опыт.Width, yПодписей + 2, Width_значок2Опыт, Height_значок2Опыт)
            End Using
        End Using

        Return m
    End Function

    '''<summary>
    ''' БоеваяЭффективность картинка с моего реплея По спискам. Перерисовка
    '''</summary>
    Public Function БоевуюЭффективностьПоСпискам() As Bitmap
        ' Efficiency table covering every other player in the battle. The row-0 entries recorded
        ' next name columns 1 to 7 in the same left-to-right order as the column x positions
        ' below. Each player row drawn later records its tooltip texts under its own row number in
        ' those columns.
        Dim Объекты As New Cls_GetBitmap

        '-------Заносим общую информацию в Имена планок
        '--- приводим все в нужный порядок. . .-----------------------------------------------------------------------------------
        ОчиститьБоевуюЭффективность()
        ЗаписатьБоевуюЭффективность(0, 1, "Урон по вашему стану")
        ЗаписатьБоевуюЭффективность(0, 2, "Засвеченные вами противники")
        ЗаписатьБоевуюЭффективность(0, 3, "Урон по вашему ассисту")
        ЗаписатьБоевуюЭффективность(0, 4, "Урон, заблокированный броней")
        ЗаписатьБоевуюЭффективность(0, 5, "Критические повреждения")
        ЗаписатьБоевуюЭффективность(0, 6, "Нанесённый урон")
        ЗаписатьБоевуюЭффективность(0, 7, "Уничтоженные танки противника")

        Dim найдено As Boolean
        ' Rows are drawn into a 2000-pixel-tall scratch canvas, and the result is cropped to the
        ' height actually used at the end.
        Dim m As Bitmap = New Bitmap(481, 2000)
        Dim g As Graphics = Graphics.FromImage(m)
        Dim m2_Цвет_черный As New SolidBrush(Color.FromArgb(25, 24, 18))
        g.FillRectangle(m2_Цвет_черный, 0, 0, m.Width, m.Height)

        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Bold(11)
        Dim Шрифт11 As Font = Шрифты.Использовать_Cuprum_Regular(11)

        ' Microsoft Sans Serif 8 prints the totals row. The 7-point font serves the small count
        ' badges of the opponent table in БоевуюЭффективность.
        Dim Microsoft As New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        Dim Microsoft_10 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        Dim ШрифтЦифры = New SolidBrush(Color.Gray)
        ' Green marks the names of players whose team tag equals s_image.myTeam; the light yellow
        ' brush is used for the "Техника" header.
        Dim ЦветЗелен = New SolidBrush(Color.FromArgb(89, 156, 7))
        Dim ЦветЖелт = New SolidBrush(Color.FromArgb(229, 222, 188))

        '---Отступы
        Dim отступСлева% = 10
        ' Despite its use as a margin elsewhere, отступСверх here is the width budget of the name
        ' column: names are right-aligned to отступСлева + отступСверх = 125.
        Dim отступСверх% = 115

        '--- рисуем таблицу в боевой эффективности на картинку
        '#L сформировали картинку Боевой эффективности боя
        Dim одна_пиксильная_линия As New Bitmap(Объекты.FromSource("ui_commonResult_one_pix_line.png"))
        ' All row textures are loaded once per call and reused for every row through short-lived
        ' copies.
        Dim две_черные_линии As New Bitmap(Объекты.FromSource("ui_commonResult_two_black_lines.png"))
        Dim красный_туман As New Bitmap(Объекты.FromSource("ui_commonResult_red_fog.png"))
        Dim сумма_урона As New Bitmap(Объекты.FromSource("ui_main_summ.png"))
        Dim иконка_стан_серая As New Bitmap(Объекты.FromSource("ui_main_stun_sepia.png"))
        Dim ИконкаСтан As New Bitmap(Объекты.FromSource("ui_main_stun.png"))
        Dim иконка_резид_серая As New Bitmap(Объекты.FromSource("ui_main_spotted_sepia.png"))
        Dim ИконкаРезид As New Bitmap(Объекты.FromSource("ui_main_spotted.png"))
        Dim иконка_ассист_серая As New Bitmap(Объекты.FromSource("ui_main_assist_sepia.png"))
        Dim ИконкаАссист As New Bitmap(Объекты.FromSource("ui_main_assist.png"))
        Dim иконка_броня_серая As New Bitmap(Объекты.FromSource("ui_main_armor_sepia.png"))
        Dim ИконкаБроня As New Bitmap(Объекты.FromSource("ui_main_armor.png"))
        Dim иконка_крит_серая As New Bitmap(Объекты.FromSource("ui_main_crits_sepia.png"))
        Dim ИконкаКрит As New Bitmap(Объекты.FromSource("ui_main_crits.png"))
        Dim икона_урона_серая As New Bitmap(Объекты.FromSource("ui_main_damage_sepia.png"))
        Dim ИконкаУрона As New Bitmap(Объекты.FromSource("ui_main_damage.png"))
        Dim икона_убийства_серая As New Bitmap(Объекты.FromSource("ui_main_kill_sepia.png"))
        Dim ИконкаУбийства As New Bitmap(Объекты.FromSource("ui_main_kill.png"))
        Dim убийство_союзника_серая As New Bitmap(Объекты.FromSource("ui_main_tkill.png"))
        Dim номер_очка As New Bitmap(Объекты.FromSource("ui_commonResult_number_back.png"))

        ' Running y of the next row. The header row goes at 3, and every row, header included,
        ' advances it by 34.
        Dim разрывСверху% = 3
        ' Icon top inside a row; the count badge top sits 14 pixels lower.
        Dim y_поля_свеху% = 6
        Dim Текст_сверху% = y_поля_свеху + 14
        ' Column x positions for the seven 22-pixel icons, spaced about 33 pixels apart: stun,
        ' spotted, assist, armour, crits, damage and kills.
        Dim серебро_урона_std_x% = 253
        Dim номер_засвет_std_x% = 286
        Dim серебро_ассист_std_x% = 319
        Dim броня_std_x% = 353
        Dim крит_std_x% = 385
        Dim дамаг_std_x% = 419
        Dim килл_std_x% = 452


        '------получили нужные параметры из реплея
        Dim battleIDХозяина$ = ThisReplay.Author.BattleId

        '-----Заносим индекс того, что у меня есть из первой строки
        '------------------------------------------------------------------
        Dim у_меня_бронируетУрон% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоСтану
        ' Totals show "-" for anything below 1. The damage and frag totals test for zero instead,
        ' so a negative total would be printed as a number there.
        Dim у_меня_бронируетУронStr$ = у_меня_бронируетУрон
        If у_меня_бронируетУрон < 1 Then у_меня_бронируетУронStr = "-"
        Dim размер_у_меня_бронируетУрон As SizeF = g.MeasureString(у_меня_бронируетУронStr, Microsoft_10)
        ' Half the text width centres each number over its 22-pixel icon column: a 14-pixel number
        ' in the stun column starts at 253 + 11 − 7 = 257.
        Dim положение_у_меня_бронируетУрон% = размер_у_меня_бронируетУрон.Width \ 2


        Dim Засвечено% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Засвечено
        Dim ЗасвечеоStr$ = Засвечено
        If Засвечено < 1 Then ЗасвечеоStr = "-"
        Dim размер_Засвечено As SizeF = g.MeasureString(ЗасвечеоStr, Microsoft_10)
        Dim положение_Засвечено% = размер_Засвечено.Width \ 2

        ' The assist total adds damage dealt on the author's spotting to damage dealt on targets
        ' whose tracks the author knocked off.
        Dim ПолучиУронЗащитаМинуГусеницы% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоЗасвету + ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоГусле
        Dim ПолучиУронЗащитаМинуГусеницыStr$ = ПолучиУронЗащитаМинуГусеницы
        If ПолучиУронЗащитаМинуГусеницы < 1 Then ПолучиУронЗащитаМинуГусеницыStr = "-"
        Dim размер_у_меня_полученоассистом As SizeF = g.MeasureString(ПолучиУронЗащитаМинуГусеницыStr, Microsoft_10)
        Dim положение_у_меня_полученоассистом% = размер_у_меня_полученоассистом.Width \ 2

        Dim у_меня_ЗаблокированоДамага% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ЗаблокированоУрона
        Dim у_меня_ЗаблокированоДамагаStr$ = у_меня_ЗаблокированоДамага
        If у_меня_ЗаблокированоДамага < 1 Then у_меня_ЗаблокированоДамагаStr = "-"
        Dim размер_у_меня_ЗаблокированоДамага As SizeF = g.MeasureString(у_меня_ЗаблокированоДамагаStr, Microsoft_10)
        Dim положение_у_меня_ЗаблокированоДамага% = размер_у_меня_ЗаблокированоДамага.Width \ 2

        Dim непробытие% = 0
        Dim непробытиеStr$ = непробытие
        If непробытие < 1 Then непробытиеStr = "-"
        Dim размер_непробытие As SizeF = g.MeasureString(непробытиеStr, Microsoft_10)
        Dim положение_непробытие% = размер_непробытие.Width \ 2

        Dim Нанесено_у_меня_Урона% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.НанесеноУрона
        Dim Нанесено_у_меня_УронаStr$ = Нанесено_у_меня_Урона
        If Нанесено_у_меня_Урона = 0 Then Нанесено_у_меня_УронаStr = "-"
        Dim размер_Нанесено_у_меня_Урона As SizeF = g.MeasureString(Нанесено_у_меня_УронаStr, Microsoft_10)
        Dim положение_Нанесено_у_меня_Урона% = размер_Нанесено_у_меня_Урона.Width \ 2

        ' Frags exclude allies destroyed by the author.
        Dim Фрагов% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Фрагов - ThisReplay.Arena.Gamers(battleIDХозяина).Result.УничтоженоСоюзников
        Dim ФрагоStr$ = Фрагов
        If Фрагов = 0 Then ФрагоStr = "-"
        Dim размер_Фрагов As SizeF = g.MeasureString(ФрагоStr, Microsoft_10)
        Dim положение_Фрагов% = размер_Фрагов.Width \ 2

        '----создали отдельную картинку
        Dim два_пиксильная_линия_персиковая As New Bitmap(481, 34)
        ' Header strip of 481×34 pixels: two black lines, the sum icon at (234, 7), the "Техника"
        ' label and the centred totals.
        Dim два_пиксильная_линия_персиковаяGraphic As Graphics = Graphics.FromImage(два_пиксильная_линия_персиковая)


        Using gm = Graphics.FromImage(два_пиксильная_линия_персиковая)
            Using im As Bitmap = New Bitmap(две_черные_линии)
                gm.DrawImage(im, 0, 0, две_черные_линии.Width, две_черные_линии.Height)
            End Using

            Using image As Bitmap = New Bitmap(сумма_урона)
                gm.DrawImage(image, 234, 7, сумма_урона.Width, сумма_урона.Height)
            End Using
        End Using

        два_пиксильная_линия_персиковаяGraphic.DrawString("Техника", Шрифт1, ЦветЖелт, 20, 7)
        два_пиксильная_линия_персиковаяGraphic.DrawString(у_меня_бронируетУронStr, Microsoft_10, ШрифтЦифры, серебро_урона_std_x + 11 - положение_у_меня_бронируетУрон, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ЗасвечеоStr, Microsoft_10, ШрифтЦифры, номер_засвет_std_x + 11 - положение_Засвечено, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ПолучиУронЗащитаМинуГусеницыStr$, Microsoft_10, ШрифтЦифры, серебро_ассист_std_x + 11 - положение_у_меня_полученоассистом, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(у_меня_ЗаблокированоДамагаStr, Microsoft_10, ШрифтЦифры, броня_std_x + 11 - положение_у_меня_ЗаблокированоДамага, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(непробытиеStr, Microsoft_10, ШрифтЦифры, крит_std_x + 11 - положение_непробытие, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(Нанесено_у_меня_УронаStr, Microsoft_10, ШрифтЦифры, дамаг_std_x + 11 - положение_Нанесено_у_меня_Урона, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ФрагоStr, Microsoft_10, ШрифтЦифры, килл_std_x + 11 - положение_Фрагов, 8)

        ' The header is pasted at y 3 with a one-pixel line at y 2 above it. After advancing by
        ' 34, another line at y 36 closes it off.
        Using gКартинка = Graphics.FromImage(m)
            Using image As Bitmap = New Bitmap(два_пиксильная_линия_персиковая)
                gКартинка.DrawImage(image, 0, разрывСверху, два_пиксильная_линия_персиковая.Width, два_пиксильная_линия_персиковая.Height)
            End Using
            gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
        End Using

        разрывСверху += 34

        Using gКартинка = Graphics.FromImage(m)
            gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
        End Using

        '--------Перебираем союзников
        Dim счётчик_союзников% = 0
        ' ЭтаКоманда holds the author's battle ID, not a team. The author is skipped in the loop,
        ' and ЭтаКоманда is also where the three ID lists below are read from.
        Dim ЭтаКоманда$ = ThisReplay.Author.BattleId
        ' Rows are built only when the author has vehicle "0"; otherwise only the header is
        ' returned.
        If ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles.ContainsKey("0") Then
            For Each battleIDСОЮЗ In ThisReplay.Arena.Gamers.Keys
                If battleIDСОЮЗ = ЭтаКоманда Then Continue For

                '----Устанавливаем параметры что было на союзнике
                Dim ЕстьУронПоСтануy As Boolean = ThisReplay.Arena.Gamers(ЭтаКоманда).Result.СписокЗасвеченных.Contains(battleIDСОЮЗ)
                ' A player gets a row only if they appear in at least one of the author's spotted,
                ' damaged or killed lists. The row counter counts only such players, so row
                ' numbers have no gaps.
                Dim ЕстьУронПоЗасвечо5 As Boolean = ThisReplay.Arena.Gamers(ЭтаКоманда).Result.СписокПолучившихУрон.Contains(battleIDСОЮЗ)
                Dim ЕстьУронGametScore5 As Boolean = ThisReplay.Arena.Gamers(ЭтаКоманда).Result.СписокУбитых.Contains(battleIDСОЮЗ)

                If ЕстьУронПоСтануy = False And ЕстьУронПоЗасвечо5 = False And ЕстьУронGametScore5 = False Then Continue For
                счётчик_союзников% += 1
                '#L добавили очередную машину
                Dim два_пиксильная_линия_персиковая2 As New Bitmap(481, 34)
                ' gm stays open on the row bitmap for the name texts drawn after the icon block,
                ' and is disposed only after them.
                Dim gm = Graphics.FromImage(два_пиксильная_линия_персиковая2)

                '---Born varibles
                Dim командный_объект$ = ThisReplay.Arena.Gamers(battleIDСОЮЗ).Tags("team")
                Dim SHORTNameTank$ = ThisReplay.Arena.Gamers(battleIDСОЮЗ).Vehicles("0").Prefs.МашинаКратко
                Dim ИмяИгрока$ = ThisReplay.Arena.Gamers(battleIDСОЮЗ).Name
                Dim имяКлана$ = ThisReplay.Arena.Gamers(battleIDСОЮЗ).ClanAbbrev
                ' ОМашинеДвеСтроки becomes the first line of every tooltip text this row records.
                Dim ИнфоОТанке$ = ThisReplay.Arena.Gamers(battleIDСОЮЗ).Vehicles("0").Prefs.ОМашинеДвеСтроки
                '--Postobrabotka vars
                'проверяем имя и вставляем знаки типа _
                Dim СтопЗнак_имяигрока As Boolean = False
                Dim standartShift As Integer = 0
                ' A clan tag is passed through ВставитьСпецСимволы and bracketed, and its measured
                ' width is taken away from the width left for the player name.
                If имяКлана <> "" Then
                    имяКлана = "[" & ВставитьСпецСимволы(имяКлана$) & "]"
                    standartShift = CInt(g.MeasureString(имяКлана, Шрифт11).Width)
                End If
                Dim Длина24До_клана_15% = отступСверх - standartShift
                Dim имяИгрока_Launch$ = ВставитьСпецСимволы(ИмяИгрока$)
                Dim точки_добавлены$ = ""
                ' Truncation loop: while name + dots is wider than the budget, ".." is attached
                ' and the name loses its last character. A 140-pixel name against a 115-pixel
                ' budget shrinks until name + ".." fits, and the clan tag is then appended after
                ' the dots.
                Do While СтопЗнак_имяигрока = False
                    Dim размерИгрока_Интерим As SizeF = g.MeasureString(имяИгрока_Launch & точки_добавлены, Шрифт11)
                    If размерИгрока_Интерим.Width > Длина24До_клана_15 Then
                        точки_добавлены$ = ".."
                        имяИгрока_Launch = Left(имяИгрока_Launch$, Len(имяИгрока_Launch) - 1) 'удаляем последний символ
                    Else
                        СтопЗнак_имяигрока = True
                    End If
                Loop
                Dim сфотографированноеимя = имяИгрока_Launch$ & точки_добавлены & имяКлана
                Dim размерИгрокаКонеч As SizeF = g.MeasureString(сфотографированноеимя, Шрифт11)
                ' The final string is right-aligned so that it ends at x 125.
                Dim стартХ_Имя_ИгрокаЖелт As Single = отступСлева + отступСверх - размерИгрокаКонеч.Width
                '--Vstavili Ikonky
                Dim m3_Icon As Bitmap = Объекты.FromSource(ThisReplay.Arena.Gamers(battleIDСОЮЗ).Vehicles("0").Prefs.ФайлИконкиМашины, найдено)
                ' A missing icon is replaced by the built-in vehicle placeholder before cropping.
                If найдено Then Else m3_Icon = My.Resources.veh_noImage
                ' чёрные 128 рисунок разрезали тут
                Dim grr As Rectangle = New Rectangle(12, 15, 148, 59)
                Dim nb As Bitmap = New Bitmap(grr.Width, grr.Height)
                Using gИконка = Graphics.FromImage(nb)
                    gИконка.DrawImage(m3_Icon, New Rectangle(0, 0, grr.Width, grr.Height), grr, GraphicsUnit.Pixel)
                    m3_Icon.Dispose()
                End Using
                'вставляем картинку очередной машины в строку
                Using gСтрока = Graphics.FromImage(два_пиксильная_линия_персиковая2)
                    Using image As Bitmap = New Bitmap(nb)
                        gСтрока.DrawImage(image, 123, 2, 70, 31)
                    End Using
                    nb.Dispose()

                    'Вставляем тень ик. правого края
                    Using im As Bitmap = New Bitmap(иконка_стан_серая)
                        ' Each row first gets all seven sepia icons at native size, then the two
                        ' black lines and the red fog over them. Only columns with a real event
                        ' get a coloured 22×22 icon drawn on top afterwards.
                        gСтрока.DrawImage(im, серебро_урона_std_x, y_поля_свеху, иконка_стан_серая.Width, иконка_стан_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(иконка_резид_серая)
                        gСтрока.DrawImage(im, номер_засвет_std_x, y_поля_свеху, иконка_резид_серая.Width, иконка_резид_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(иконка_ассист_серая)
                        gСтрока.DrawImage(im, серебро_ассист_std_x, y_поля_свеху, иконка_ассист_серая.Width, иконка_ассист_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(иконка_броня_серая)
                        gСтрока.DrawImage(im, броня_std_x, y_поля_свеху, иконка_броня_серая.Width, иконка_броня_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(иконка_крит_серая)
                        gСтрока.DrawImage(im, крит_std_x, y_поля_свеху, иконка_крит_серая.Width, иконка_крит_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(икона_урона_серая)
                        gСтрока.DrawImage(im, дамаг_std_x, y_поля_свеху, икона_урона_серая.Width, икона_урона_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(икона_убийства_серая)
                        gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, икона_убийства_серая.Width, икона_убийства_серая.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(две_черные_линии)
                        gСтрока.DrawImage(im, 0, 0, две_черные_линии.Width, две_черные_линии.Height)
                    End Using

                    Using im As Bitmap = New Bitmap(красный_туман)
                        gСтрока.DrawImage(im, 0, 0, красный_туман.Width, красный_туман.Height)
                    End Using


                    '----Проверяем параметры что было у союзника по настоящему
                    If ЕстьУронПоСтануy Then
                        '---- действия если был----
                        ЗаписатьБоевуюЭффективность(счётчик_союзников%, 2, ИнфоОТанке & vbCrLf & "вы засветили эту машину")
                        ' Spotted: records the column-2 tooltip and draws the coloured spotting
                        ' icon.
                        Using im As Bitmap = New Bitmap(ИконкаРезид)
                            gСтрока.DrawImage(im, номер_засвет_std_x, y_поля_свеху, 22, 22)
                        End Using
                    End If

                    If ЕстьУронПоЗасвечо5 Then
                        ЗаписатьБоевуюЭффективность(счётчик_союзников%, 6, ИнфоОТанке & vbCrLf & "вы дали урон этой машине")
                        ' Damaged: records the column-6 tooltip and draws the coloured damage
                        ' icon.
                        Using im As Bitmap = New Bitmap(ИконкаУрона)
                            gСтрока.DrawImage(im, дамаг_std_x, y_поля_свеху, 22, 22)
                        End Using
                    End If

                    If ЕстьУронGametScore5 Then
                        ЗаписатьБоевуюЭффективность(счётчик_союзников%, 7, ИнфоОТанке & vbCrLf & "машина уничтожена")
                        ' A killed player whose team tag matches s_image.myTeam gets the team-kill
                        ' icon; anyone else gets the normal kill icon. The column-7 tooltip is
                        ' recorded either way.
                        If s_image.myTeam = командный_объект Then
                            Using im As Bitmap = New Bitmap(убийство_союзника_серая)
                                gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, 22, 22)
                            End Using
                        Else
                            Using im As Bitmap = New Bitmap(ИконкаУбийства)
                                gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If
                    End If

                End Using

                ' The short vehicle name is drawn at (171, 7) in gray.
                gm.DrawString(SHORTNameTank, Шрифт11, ШрифтЦифры, 171, 7)

                ' The same team test colours the player name green; all other players are drawn in
                ' gray.
                If s_image.myTeam = командный_объект Then
                    gm.DrawString(сфотографированноеимя, Шрифт11, ЦветЗелен, стартХ_Имя_ИгрокаЖелт, 7)
                Else
                    gm.DrawString(сфотографированноеимя, Шрифт11, ШрифтЦифры, стартХ_Имя_ИгрокаЖелт, 7)
                End If
                gm.Dispose()

                '-------Конец добавления новой строчки
                Using gКартинка = Graphics.FromImage(m)
                    Using image As Bitmap = New Bitmap(два_пиксильная_линия_персиковая2)
                        ' The row is pasted at the running y; then y advances by 34 and a
                        ' one-pixel separator is drawn at the new value minus 1.
                        gКартинка.DrawImage(image, 0, разрывСверху, два_пиксильная_линия_персиковая2.Width, два_пиксильная_линия_персиковая2.Height)
                    End Using
                End Using
                разрывСверху += 34
                Using gКартинка = Graphics.FromImage(m)
                    gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
                End Using
            Next

        End If


        '--------заканчиваем и убираем черноту по бокам
        Dim источник_выходной_размер = New System.Drawing.Rectangle(0, 0, 481, разрывСверху)
        ' Cropping keeps only the top разрывСверху pixels. A header plus 5 rows gives 3 + 6·34 =
        ' 207 pixels.
        Dim new_выходной_размер As New Bitmap(источник_выходной_размер.Width, источник_выходной_размер.Height)

        Using gr As Graphics = Graphics.FromImage(new_выходной_размер)
            gr.DrawImage(m, New Rectangle(0, 0, источник_выходной_размер.Width, источник_выходной_размер.Height), источник_выходной_размер, GraphicsUnit.Pixel)
            m.Dispose()
        End Using

        Return new_выходной_размер
    End Function
    '''<summary>
    ''' БоеваяЭффективность картинка с моего реплея. Перерисовка
    '''</summary>
    Public Function БоевуюЭффективность() As Bitmap
        ' Same table layout as the list version, but rows come from the author's opponents
        ' collection and carry per-opponent counts, so all seven columns can light up and two
        ' columns can show count badges.
        Dim Объекты As New Cls_GetBitmap

        '-------Заносим общую информацию в Имена планок
        '--- приводим все в нужный порядок. . .-----------------------------------------------------------------------------------
        ОчиститьБоевуюЭффективность()
        ЗаписатьБоевуюЭффективность(0, 1, "Урон по вашему стану")
        ЗаписатьБоевуюЭффективность(0, 2, "Засвеченные вами противники")
        ЗаписатьБоевуюЭффективность(0, 3, "Урон по вашему ассисту")
        ЗаписатьБоевуюЭффективность(0, 4, "Урон, заблокированный броней")
        ЗаписатьБоевуюЭффективность(0, 5, "Критические повреждения")
        ЗаписатьБоевуюЭффективность(0, 6, "Нанесённый урон")
        ЗаписатьБоевуюЭффективность(0, 7, "Уничтоженные танки противника")

        Dim найдено As Boolean
        Dim m As Bitmap = New Bitmap(481, 2000)
        Dim g As Graphics = Graphics.FromImage(m)
        Dim m2_Цвет_черный As New SolidBrush(Color.FromArgb(25, 24, 18))
        g.FillRectangle(m2_Цвет_черный, 0, 0, m.Width, m.Height)

        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Bold(11)
        Dim Шрифт11 As Font = Шрифты.Использовать_Cuprum_Regular(11)

        Dim Microsoft As New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        Dim Microsoft_10 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)

        Dim ШрифтЦифры = New SolidBrush(Color.Gray)
        Dim ЦветЗелен = New SolidBrush(Color.FromArgb(89, 156, 7))
        Dim ЦветЖелт = New SolidBrush(Color.FromArgb(229, 222, 188))

        '---Отступы
        Dim отступСлева% = 10
        Dim отступСверх% = 115

        '--- рисуем таблицу в боевой эффективности на картинку
        '#L сформировали картинку Боевой эффективности боя
        Dim одна_пиксильная_линия As New Bitmap(Объекты.FromSource("ui_commonResult_one_pix_line.png"))
        Dim две_черные_линии As New Bitmap(Объекты.FromSource("ui_commonResult_two_black_lines.png"))
        Dim красный_туман As New Bitmap(Объекты.FromSource("ui_commonResult_red_fog.png"))
        Dim сумма_урона As New Bitmap(Объекты.FromSource("ui_main_summ.png"))
        Dim иконка_стан_серая As New Bitmap(Объекты.FromSource("ui_main_stun_sepia.png"))
        Dim ИконкаСтан As New Bitmap(Объекты.FromSource("ui_main_stun.png"))
        Dim иконка_резид_серая As New Bitmap(Объекты.FromSource("ui_main_spotted_sepia.png"))
        Dim ИконкаРезид As New Bitmap(Объекты.FromSource("ui_main_spotted.png"))
        Dim иконка_ассист_серая As New Bitmap(Объекты.FromSource("ui_main_assist_sepia.png"))
        Dim ИконкаАссист As New Bitmap(Объекты.FromSource("ui_main_assist.png"))
        Dim иконка_броня_серая As New Bitmap(Объекты.FromSource("ui_main_armor_sepia.png"))
        Dim ИконкаБроня As New Bitmap(Объекты.FromSource("ui_main_armor.png"))
        Dim иконка_крит_серая As New Bitmap(Объекты.FromSource("ui_main_crits_sepia.png"))
        Dim ИконкаКрит As New Bitmap(Объекты.FromSource("ui_main_crits.png"))
        Dim икона_урона_серая As New Bitmap(Объекты.FromSource("ui_main_damage_sepia.png"))
        Dim ИконкаУрона As New Bitmap(Объекты.FromSource("ui_main_damage.png"))
        Dim икона_убийства_серая As New Bitmap(Объекты.FromSource("ui_main_kill_sepia.png"))
        Dim ИконкаУбийства As New Bitmap(Объекты.FromSource("ui_main_kill.png"))
        Dim убийство_союзника_серая As New Bitmap(Объекты.FromSource("ui_main_tkill.png"))
        Dim номер_очка As New Bitmap(Объекты.FromSource("ui_commonResult_number_back.png"))

        Dim разрывСверху% = 3
        Dim y_поля_свеху% = 6
        Dim Текст_сверху% = y_поля_свеху + 14
        Dim серебро_урона_std_x% = 253
        Dim номер_засвет_std_x% = 286
        Dim серебро_ассист_std_x% = 319
        Dim броня_std_x% = 353
        Dim крит_std_x% = 385
        Dim дамаг_std_x% = 419
        Dim килл_std_x% = 452

        '------получили нужные параметры из реплея
        Dim battleIDХозяина$ = ThisReplay.Author.BattleId

        '-----Заносим индекс того, что у меня есть из первой строки
        '------------------------------------------------------------------
        Dim у_меня_бронируетУрон% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоСтану
        Dim у_меня_бронируетУронStr$ = у_меня_бронируетУрон
        If у_меня_бронируетУрон < 1 Then у_меня_бронируетУронStr = "-"
        Dim размер_у_меня_бронируетУрон As SizeF = g.MeasureString(у_меня_бронируетУронStr, Microsoft_10)
        Dim положение_у_меня_бронируетУрон% = размер_у_меня_бронируетУрон.Width \ 2


        Dim Засвечено% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Засвечено
        Dim ЗасвечеоStr$ = Засвечено
        If Засвечено < 1 Then ЗасвечеоStr = "-"
        Dim размер_Засвечено As SizeF = g.MeasureString(ЗасвечеоStr, Microsoft_10)
        Dim положение_Засвечено% = размер_Засвечено.Width \ 2

        Dim ПолучиУронЗащитаМинуГусеницы% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоЗасвету + ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоГусле
        Dim ПолучиУронЗащитаМинуГусеницыStr$ = ПолучиУронЗащитаМинуГусеницы
        If ПолучиУронЗащитаМинуГусеницы < 1 Then ПолучиУронЗащитаМинуГусеницыStr = "-"
        Dim размер_у_меня_полученоассистом As SizeF = g.MeasureString(ПолучиУронЗащитаМинуГусеницыStr, Microsoft_10)
        Dim положение_у_меня_полученоассистом% = размер_у_меня_полученоассистом.Width \ 2

        Dim у_меня_ЗаблокированоДамага% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ЗаблокированоУрона
        Dim у_меня_ЗаблокированоДамагаStr$ = у_меня_ЗаблокированоДамага
        If у_меня_ЗаблокированоДамага < 1 Then у_меня_ЗаблокированоДамагаStr = "-"
        Dim размер_у_меня_ЗаблокированоДамага As SizeF = g.MeasureString(у_меня_ЗаблокированоДамагаStr, Microsoft_10)
        Dim положение_у_меня_ЗаблокированоДамага% = размер_у_меня_ЗаблокированоДамага.Width \ 2

        Dim непробытие% = 0
        Dim непробытиеStr$ = непробытие
        If непробытие < 1 Then непробытиеStr = "-"
        Dim размер_непробытие As SizeF = g.MeasureString(непробытиеStr, Microsoft_10)
        Dim положение_непробытие% = размер_непробытие.Width \ 2

        Dim Нанесено_у_меня_Урона% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.НанесеноУрона
        Dim Нанесено_у_меня_УронаStr$ = Нанесено_у_меня_Урона
        If Нанесено_у_меня_Урона = 0 Then Нанесено_у_меня_УронаStr = "-"
        Dim размер_Нанесено_у_меня_Урона As SizeF = g.MeasureString(Нанесено_у_меня_УронаStr, Microsoft_10)
        Dim положение_Нанесено_у_меня_Урона% = размер_Нанесено_у_меня_Урона.Width \ 2

        Dim Фрагов% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Фрагов - ThisReplay.Arena.Gamers(battleIDХозяина).Result.УничтоженоСоюзников
        Dim ФрагоStr$ = Фрагов
        If Фрагов = 0 Then ФрагоStr = "-"
        Dim размер_Фрагов As SizeF = g.MeasureString(ФрагоStr, Microsoft_10)
        Dim положение_Фрагов% = размер_Фрагов.Width \ 2

        '----создали отдельную картинку
        Dim два_пиксильная_линия_персиковая As New Bitmap(481, 34)
        Dim два_пиксильная_линия_персиковаяGraphic As Graphics = Graphics.FromImage(два_пиксильная_линия_персиковая)


        Using gm = Graphics.FromImage(два_пиксильная_линия_персиковая)
            Using im As Bitmap = New Bitmap(две_черные_линии)
                gm.DrawImage(im, 0, 0, две_черные_линии.Width, две_черные_линии.Height)
            End Using

            Using image As Bitmap = New Bitmap(сумма_урона)
                gm.DrawImage(image, 234, 7, сумма_урона.Width, сумма_урона.Height)
            End Using
        End Using

        два_пиксильная_линия_персиковаяGraphic.DrawString("Техника", Шрифт1, ЦветЖелт, 20, 7)
        два_пиксильная_линия_персиковаяGraphic.DrawString(у_меня_бронируетУронStr, Microsoft_10, ШрифтЦифры, серебро_урона_std_x + 11 - положение_у_меня_бронируетУрон, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ЗасвечеоStr, Microsoft_10, ШрифтЦифры, номер_засвет_std_x + 11 - положение_Засвечено, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ПолучиУронЗащитаМинуГусеницыStr$, Microsoft_10, ШрифтЦифры, серебро_ассист_std_x + 11 - положение_у_меня_полученоассистом, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(у_меня_ЗаблокированоДамагаStr, Microsoft_10, ШрифтЦифры, броня_std_x + 11 - положение_у_меня_ЗаблокированоДамага, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(непробытиеStr, Microsoft_10, ШрифтЦифры, крит_std_x + 11 - положение_непробытие, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(Нанесено_у_меня_УронаStr, Microsoft_10, ШрифтЦифры, дамаг_std_x + 11 - положение_Нанесено_у_меня_Урона, 8)
        два_пиксильная_линия_персиковаяGraphic.DrawString(ФрагоStr, Microsoft_10, ШрифтЦифры, килл_std_x + 11 - положение_Фрагов, 8)

        Using gКартинка = Graphics.FromImage(m)
            Using image As Bitmap = New Bitmap(два_пиксильная_линия_персиковая)
                gКартинка.DrawImage(image, 0, разрывСверху, два_пиксильная_линия_персиковая.Width, два_пиксильная_линия_персиковая.Height)
            End Using
            gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
        End Using

        разрывСверху += 34

        Using gКартинка = Graphics.FromImage(m)
            gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
        End Using

        '--------Перебираем противников
        Dim счётчик_союзников% = 0
        ' Rows need the author's vehicle "0". For the ПоследнийРубеж_2019 event the table stays
        ' header-only.
        If ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles.ContainsKey("0") Then
            If ThisReplay.Arena.RollPrefs.Событие <> СписокРежимов.ПоследнийРубеж_2019 Then 'для бладхаунда2019 не надо ничего выводить
                ' Iterates the opponent keys of the author's vehicle "0"; each key is also looked
                ' up in Gamers for the name, team tag and vehicle.
                For Each battleIDОпп In ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents.Keys

                    '----Устанавливаем параметры что было на противнике
                    Dim ЕстьУронПоСтануy% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПереданоУронаПоСтану
                    Dim ЕстьУронПоРезидy% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).Засвечено
                    Dim ЕстьУронПоЗасвечо1% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПереданоУронаПоЗасвету
                    Dim ЕстьУронПоЗасвечо2% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПереданоУронаПоГусле
                    ' The assist value combines spotting damage and tracking damage, as in the
                    ' totals row; the two parts are also listed separately in the tooltip.
                    Dim ЕстьУронПоЗасвечо5% = ЕстьУронПоЗасвечо1 + ЕстьУронПоЗасвечо2
                    Dim ЕстьУронБроняЗаблокировал% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПопаданийБезУрона
                    Dim ЕстьУронБронеЗаблокированоу% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ЗаблокированоУрона
                    Dim ЕстьУронБронеЗаблокирантипов% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПолученоРикошетов
                    Dim ЕстьУронKrit As Long = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).Криты
                    Dim ЕстьУронПопадания% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).ПрямыхПопаданий
                    Dim ЕстьУронДамага% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).НанесеноУрона
                    Dim ЕстьУронБронеПробития% = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).Пробитий
                    Dim ЕстьУронGametScore5 As Long = ThisReplay.Arena.Gamers(battleIDХозяина).Vehicles("0").Opponents(battleIDОпп).Уничтожений

                    ' Opponents whose counts sum to zero are skipped. The sum covers stun,
                    ' spotting, assist, hits without damage, crits, direct hits and kills; damage
                    ' dealt and blocked damage are not part of it.
                    If ЕстьУронПоСтануy% + ЕстьУронПоРезидy% + ЕстьУронПоЗасвечо5% + ЕстьУронБроняЗаблокировал% + ЕстьУронKrit + ЕстьУронПопадания% + ЕстьУронGametScore5 = 0 Then Continue For
                    счётчик_союзников% += 1

                    '#L добавили очередную машину
                    Dim два_пиксильная_линия_персиковая2 As New Bitmap(481, 34)
                    ' gm draws the name texts and the two count badge numbers onto the row bitmap,
                    ' outside the icon block's Using.
                    Dim gm = Graphics.FromImage(два_пиксильная_линия_персиковая2)

                    '---Born varibles
                    Dim командный_объект$ = ThisReplay.Arena.Gamers(battleIDОпп).Tags("team")
                    Dim SHORTNameTank$ = ThisReplay.Arena.Gamers(battleIDОпп).Vehicles("0").Prefs.МашинаКратко
                    Dim ИмяИгрока$ = ThisReplay.Arena.Gamers(battleIDОпп).Name
                    Dim имяКлана$ = ThisReplay.Arena.Gamers(battleIDОпп).ClanAbbrev
                    Dim ИнфоОТанке$ = ThisReplay.Arena.Gamers(battleIDОпп).Vehicles("0").Prefs.ОМашинеДвеСтроки

                    '--Postobrabotka vars
                    'проверяем имя и вставляем знаки типа _
                    Dim СтопЗнак_имяигрока As Boolean = False

                    Dim standartShift As Integer = 0
                    If имяКлана <> "" Then
                        имяКлана = "[" & ВставитьСпецСимволы(имяКлана$) & "]"
                        standartShift = CInt(g.MeasureString(имяКлана, Шрифт11).Width)
                    End If

                    ' Same name budget as the list version: 115 pixels minus the width of the
                    ' bracketed clan tag.
                    Dim Длина24До_клана_15% = отступСверх - standartShift
                    Dim имяИгрока_Launch$ = ВставитьСпецСимволы(ИмяИгрока$)
                    Dim точки_добавлены$ = ""
                    Do While СтопЗнак_имяигрока = False
                        Dim размерИгрока_Интерим As SizeF = g.MeasureString(имяИгрока_Launch & точки_добавлены, Шрифт11)
                        If размерИгрока_Интерим.Width > Длина24До_клана_15 Then
                            точки_добавлены$ = ".."
                            имяИгрока_Launch = Left(имяИгрока_Launch$, Len(имяИгрока_Launch) - 1) 'удаляем последний символ
                        Else
                            СтопЗнак_имяигрока = True
                        End If
                    Loop

                    Dim сфотографированноеимя = имяИгрока_Launch$ & точки_добавлены & имяКлана
                    Dim размерИгрокаКонеч As SizeF = g.MeasureString(сфотографированноеимя, Шрифт11)
                    ' Right-aligned so the name plus clan tag ends at x 125.
                    Dim стартХ_Имя_ИгрокаЖелт As Single = отступСлева + отступСверх - размерИгрокаКонеч.Width

                    '--Vstavili Ikonky
                    Dim m3_Icon As Bitmap = Объекты.FromSource(ThisReplay.Arena.Gamers(battleIDОпп).Vehicles("0").Prefs.ФайлИконкиМашины, найдено)
                    If найдено Then Else m3_Icon = My.Resources.veh_noImage

                    ' чёрные 128 рисунок разрезали тут
                    Dim grr As Rectangle = New Rectangle(12, 15, 148, 59)
                    Dim nb As Bitmap = New Bitmap(grr.Width, grr.Height)
                    Using gИконка = Graphics.FromImage(nb)
                        gИконка.DrawImage(m3_Icon, New Rectangle(0, 0, grr.Width, grr.Height), grr, GraphicsUnit.Pixel)
                        m3_Icon.Dispose()
                    End Using
                    'вставляем картинку очередной машины в строку
                    Using gСтрока = Graphics.FromImage(два_пиксильная_линия_персиковая2)
                        ' показатьЧислоПопаданий decides whether the damage column gets a
                        ' hit-count badge; it is reset before each opponent's damage checks.
                        Dim показатьЧислоПопаданий As Boolean
                        Using image As Bitmap = New Bitmap(nb)
                            gСтрока.DrawImage(image, 123, 2, 70, 31)
                        End Using
                        nb.Dispose()
                        'Вставляем тень ик. правого края
                        Using im As Bitmap = New Bitmap(иконка_стан_серая)
                            gСтрока.DrawImage(im, серебро_урона_std_x, y_поля_свеху, иконка_стан_серая.Width, иконка_стан_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(иконка_резид_серая)
                            gСтрока.DrawImage(im, номер_засвет_std_x, y_поля_свеху, иконка_резид_серая.Width, иконка_резид_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(иконка_ассист_серая)
                            gСтрока.DrawImage(im, серебро_ассист_std_x, y_поля_свеху, иконка_ассист_серая.Width, иконка_ассист_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(иконка_броня_серая)
                            gСтрока.DrawImage(im, броня_std_x, y_поля_свеху, иконка_броня_серая.Width, иконка_броня_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(иконка_крит_серая)
                            gСтрока.DrawImage(im, крит_std_x, y_поля_свеху, иконка_крит_серая.Width, иконка_крит_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(икона_урона_серая)
                            gСтрока.DrawImage(im, дамаг_std_x, y_поля_свеху, икона_урона_серая.Width, икона_урона_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(икона_убийства_серая)
                            gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, икона_убийства_серая.Width, икона_убийства_серая.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(две_черные_линии)
                            gСтрока.DrawImage(im, 0, 0, две_черные_линии.Width, две_черные_линии.Height)
                        End Using

                        Using im As Bitmap = New Bitmap(красный_туман)
                            gСтрока.DrawImage(im, 0, 0, красный_туман.Width, красный_туман.Height)
                        End Using


                        '----Проверяем параметры что было у противника по настоящему
                        If ЕстьУронПоСтануy% > 0 Then
                            '---- действия если был----
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 1, ИнфоОТанке & vbCrLf & "урон по вашему стану " & ЕстьУронПоСтануy)

                            ' Stun: the column-1 tooltip includes the stun damage amount, and the
                            ' coloured stun icon is drawn over the sepia one.
                            Using im As Bitmap = New Bitmap(ИконкаСтан)
                                gСтрока.DrawImage(im, серебро_урона_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If

                        If ЕстьУронПоРезидy% > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 2, ИнфоОТанке & vbCrLf & "вы засветили эту машину")

                            Using im As Bitmap = New Bitmap(ИконкаРезид)
                                gСтрока.DrawImage(im, номер_засвет_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If

                        ' Assist: the tooltip lists spotting damage and tracking damage
                        ' separately, although the column lights on their sum.
                        If ЕстьУронПоЗасвечо5% > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 3, ИнфоОТанке & vbCrLf & "урон по вашему засвету " & ЕстьУронПоЗасвечо1 & vbCrLf & "урон по сбитым гусеницам " & ЕстьУронПоЗасвечо2)
                            Using im As Bitmap = New Bitmap(ИконкаАссист)
                                gСтрока.DrawImage(im, серебро_ассист_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If

                        ' The armour column lights when there were hits without damage. Its
                        ' tooltip lists ricochets, no-damage hits and total blocked damage.
                        If ЕстьУронБроняЗаблокировал% > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 4, ИнфоОТанке & vbCrLf & "рикошетов " & ЕстьУронБронеЗаблокирантипов & ", непробитий " & ЕстьУронБроняЗаблокировал & vbCrLf & "всего заблокировано броней " & ЕстьУронБронеЗаблокированоу)

                            Using im As Bitmap = New Bitmap(ИконкаБроня)
                                gСтрока.DrawImage(im, броня_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If
                        ' More than one no-damage hit adds a badge at (367, 20) showing the count.
                        ' Two-digit counts start 2 pixels further left, at 366 instead of 368.
                        If ЕстьУронБроняЗаблокировал > 1 Then
                            Using im As Bitmap = New Bitmap(номер_очка)
                                gСтрока.DrawImage(im, 367, Текст_сверху, 13, 12)
                            End Using
                            Dim r% = 368
                            If ЕстьУронБроняЗаблокировал > 9 Then r -= 2
                            gm.DrawString(ЕстьУронБроняЗаблокировал, Microsoft, ШрифтЦифры, r, 19)
                        End If

                        If ЕстьУронKrit > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 5, ИнфоОТанке & vbCrLf & "нанесены критические повреждения")

                            Using im As Bitmap = New Bitmap(ИконкаКрит)
                                gСтрока.DrawImage(im, крит_std_x, y_поля_свеху, 22, 22)
                            End Using
                        End If

                        показатьЧислоПопаданий = False
                        ' Hit badge rules: when damage was dealt, the badge appears from 2 hits
                        ' upward. With hits but zero damage it appears even for a single hit, and
                        ' the tooltip says no damage was dealt. The badge sits at (433, 20), with
                        ' its number at 434, or 432 for two digits.
                        If ЕстьУронДамага% > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 6, ИнфоОТанке & vbCrLf & "попаданий " & ЕстьУронПопадания & ", пробитий " & ЕстьУронБронеПробития & vbCrLf & "всего нанесено урона " & ЕстьУронДамага)
                            Using im As Bitmap = New Bitmap(ИконкаУрона)
                                gСтрока.DrawImage(im, дамаг_std_x, y_поля_свеху, 22, 22)
                            End Using

                            If ЕстьУронПопадания > 1 Then показатьЧислоПопаданий = True

                        ElseIf ЕстьУронДамага% = 0 And ЕстьУронПопадания% > 0 Then
                            'Попадания, но не урона
                            показатьЧислоПопаданий = True
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 6, ИнфоОТанке & vbCrLf & "попаданий " & ЕстьУронПопадания & ", пробитий " & ЕстьУронБронеПробития & vbCrLf & "урона не нанесено")
                        End If

                        If показатьЧислоПопаданий Then
                            Using im As Bitmap = New Bitmap(номер_очка)
                                gСтрока.DrawImage(im, 433, Текст_сверху, 13, 12)
                            End Using
                            Dim r11% = 434
                            If ЕстьУронПопадания > 9 Then r11 -= 2  'Для 2х цифр небольшой сдвиг
                            gm.DrawString(ЕстьУронПопадания, Microsoft, ШрифтЦифры, r11, 19)
                        End If

                        ' Kill: records the column-7 tooltip, using the team-kill icon when the
                        ' opponent's team tag matches s_image.myTeam.
                        If ЕстьУронGametScore5 > 0 Then
                            ЗаписатьБоевуюЭффективность(счётчик_союзников%, 7, ИнфоОТанке & vbCrLf & "машина уничтожена")
                            If s_image.myTeam = командный_объект Then
                                Using im As Bitmap = New Bitmap(убийство_союзника_серая)
                                    gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, 22, 22)
                                End Using
                            Else
                                Using im As Bitmap = New Bitmap(ИконкаУбийства)
                                    gСтрока.DrawImage(im, килл_std_x, y_поля_свеху, 22, 22)
                                End Using
                            End If
                        End If

                    End Using

                    ' The short vehicle name and the truncated player name are drawn last, on top
                    ' of the icon block.
                    gm.DrawString(SHORTNameTank, Шрифт11, ШрифтЦифры, 171, 7)

                    If s_image.myTeam = командный_объект Then
                        gm.DrawString(сфотографированноеимя, Шрифт11, ЦветЗелен, стартХ_Имя_ИгрокаЖелт, 7)
                    Else
                        gm.DrawString(сфотографированноеимя, Шрифт11, ШрифтЦифры, стартХ_Имя_ИгрокаЖелт, 7)
                    End If

                    '-------Конец добавления новой строчки
                    Using gКартинка = Graphics.FromImage(m)
                        Using image As Bitmap = New Bitmap(два_пиксильная_линия_персиковая2)
                            gКартинка.DrawImage(image, 0, разрывСверху, два_пиксильная_линия_персиковая2.Width, два_пиксильная_линия_персиковая2.Height)
                        End Using
                    End Using
                    разрывСверху += 34

                    Using gКартинка = Graphics.FromImage(m)
                        gКартинка.DrawImage(одна_пиксильная_линия, 0, разрывСверху - 1, 469, 1)
                    End Using

                Next
            End If
        End If


        '--------заканчиваем и убираем черноту по бокам
        Dim источник_выходной_размер = New System.Drawing.Rectangle(0, 0, 481, разрывСверху)
        ' Cropped to the used height exactly as in the list version.
        Dim new_выходной_размер As New Bitmap(источник_выходной_размер.Width, источник_выходной_размер.Height)

        Using gr As Graphics = Graphics.FromImage(new_выходной_размер)
            gr.DrawImage(m, New Rectangle(0, 0, источник_выходной_размер.Width, источник_выходной_размер.Height), источник_выходной_размер, GraphicsUnit.Pixel)
            m.Dispose()
        End Using

        Return new_выходной_размер
    End Function

    ' linii fronta
    Private Sub НаписатьНадпись(ByRef изображение As Graphics, layer As Bitmap, x As Integer,
              y As Integer, надпись As String, подпись As String)

        ' Draws one Front Line tile: the ribbon layer 63 pixels left and 9 pixels up from the text
        ' point, the value in Tahoma 16 at (x, y), and the caption in gray 2 pixels right and 29
        ' pixels lower. It also switches the caller's Graphics to anti-aliased grid-fit text,
        ' which stays in effect for all later draws on it.
        Dim Шрифт_Надписи_крупный As New Font("Tahoma", 16, FontStyle.Regular)
        Dim Шрифт_подписи_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim ЦветНадписей As New SolidBrush(Color.FromArgb(235, 235, 232))
        Dim ЦветПодписей As New SolidBrush(Color.Gray)

        'Insert layer
        изображение.DrawImage(layer, x - 63, y - 9, layer.Width, layer.Height)

        'Вставляем надпись
        изображение.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
        изображение.DrawString(надпись, Шрифт_Надписи_крупный, ЦветНадписей, x, y)

        'Вставляем подпись
        изображение.DrawString(подпись, Шрифт_подписи_кит38, ЦветПодписей, x + 2, y + 29)
        Шрифт_Надписи_крупный.Dispose()
        ЦветНадписей.Dispose()
        ЦветПодписей.Dispose()
    End Sub

    ''' <summary>
    ''' Shortens a digit string for the tiles. Four digits get a space ("1234" → "1 234"). Five
    ''' digits keep the first two plus "K" ("12345" → "12K"). Six digits keep three plus a
    ''' lower-case "k" ("123456" → "123k"). Any other length, such as "987" or "1234567", is
    ''' returned unchanged.
    ''' </summary>
    Private Function ВыровнятьЧисло(число$) As String
        '---- таким должно быть 1000 000
        '-----если цифра из 4 знаков
        If число.Count = 4 Then
            число = число(0) & " " & число(1) & число(2) & число(3)

            '-----если цифра из 5 знаков, добавляем в конец большую k
        ElseIf число.Count = 5 Then
            число = число(0) & число(1) & "K"
        ElseIf число.Count = 6 Then
            число = число(0) & число(1) & число(2) & "k"
        End If
        Return число
    End Function

    ''' <summary>
    ''' Front Line efficiency: up to six tiles on a 481×400 canvas, three per column, each a ribbon
    ''' picture with a value and caption drawn by НаписатьНадпись. Spotting, assist, armour and
    ''' damage values go through ВыровнятьЧисло; frags and base points are printed as they are.
    ''' </summary>
    Public Function БоевуюЭффективностьЛинииФронта() As Bitmap 'ДляПерерисовщика
        Dim Объекты As New Cls_GetBitmap

        ОчиститьБоевуюЭффективность()
        Dim m As Bitmap = New Bitmap(481, 400)
        Dim g As Graphics = Graphics.FromImage(m)
        Dim m2_Цвет_черный As New SolidBrush(Color.FromArgb(25, 24, 18))
        g.FillRectangle(m2_Цвет_черный, 0, 0, m.Width, m.Height)

        Dim Шрифт_Надписи_крупный As New Font("Tahoma", 16, FontStyle.Regular)
        Dim Шрифт_подписи_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)

        Dim ЦветНадписей As New SolidBrush(Color.FromArgb(235, 235, 232))
        Dim ЦветПодписей As New SolidBrush(Color.Gray)

        '------получили нужные параметры из реплея
        Dim battleIDХозяина$ = ThisReplay.Author.BattleId

        '----------Устанавливаем параметры(уронов) что было у меня
        Dim ПереданоУронаПоСтану% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоСтану
        ' Values below 1 show "-", and others are shortened, so 15300 becomes "15K".
        Dim у_меня_бронируетУронStr$ = ПереданоУронаПоСтану
        If ПереданоУронаПоСтану < 1 Then
            у_меня_бронируетУронStr = "-"
        Else
            у_меня_бронируетУронStr = ВыровнятьЧисло(у_меня_бронируетУронStr)
        End If

        '------позиции координат
        Dim положение_сверху% = 140
        ' Tile grid: left column at x 140 and right column at x 340, with rows at y 75, 175 and
        ' 275.
        Dim shiftugolT% = 75

        Dim Засвечено% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Засвечено
        Dim ЗасвечеоStr$ = Засвечено
        If Засвечено < 1 Then
            ЗасвечеоStr = "-"
        Else
            ЗасвечеоStr = ВыровнятьЧисло(ЗасвечеоStr)
        End If

        'Рисуем самое первое поле
        НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsSpotted.png")), положение_сверху, shiftugolT, ЗасвечеоStr, "Обнаружено")

        ' The assist tile adds spotting and tracking damage, like the assist column of the tables.
        Dim ПолучиУронЗащитаМинуГусеницы% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоЗасвету + ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПереданоУронаПоГусле
        Dim ПолучиУронЗащитаМинуГусеницыStr$ = ПолучиУронЗащитаМинуГусеницы
        If ПолучиУронЗащитаМинуГусеницы < 1 Then
            ПолучиУронЗащитаМинуГусеницыStr = "-"
        Else
            ПолучиУронЗащитаМинуГусеницыStr = ВыровнятьЧисло(ПолучиУронЗащитаМинуГусеницыStr)
        End If

        'Рисуем второе поле
        НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsAssistSpot.png")), положение_сверху, shiftugolT + 100, ПолучиУронЗащитаМинуГусеницыStr, "Содействие")

        Dim у_меня_ЗаблокированоДамага% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ЗаблокированоУрона
        Dim у_меня_ЗаблокированоДамагаStr$ = у_меня_ЗаблокированоДамага
        If у_меня_ЗаблокированоДамага < 1 Then
            у_меня_ЗаблокированоДамагаStr = "-"
        Else
            у_меня_ЗаблокированоДамагаStr = ВыровнятьЧисло(у_меня_ЗаблокированоДамагаStr)
        End If

        'Рисуем третье поле
        НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsArmour.png")), положение_сверху, shiftugolT + 200, у_меня_ЗаблокированоДамагаStr, "Использование" & vbCrLf & "брони")

        Dim Нанесено_у_меня_Урона% = 0
        Dim Нанесено_у_меня_УронаStr$ = Нанесено_у_меня_Урона
        If Нанесено_у_меня_Урона < 1 Then
            Нанесено_у_меня_УронаStr = "-"
        End If

        'Урон по противникам без урона по союзникам
        Dim У_меня_УронСоюзников% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.НанесеноУрона - ThisReplay.Arena.Gamers(battleIDХозяина).Result.НанесеноУронаПоСоюзникам
        ' The damage tile subtracts damage dealt to allies from total damage dealt.
        Dim У_меня_УронСоюзниковStr$ = У_меня_УронСоюзников
        If У_меня_УронСоюзников < 1 Then
            У_меня_УронСоюзниковStr = "-"
        Else
            У_меня_УронСоюзниковStr = ВыровнятьЧисло(У_меня_УронСоюзниковStr)
        End If

        'Рисуем четвёртое поле
        НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsDamage.png")), положение_сверху + 200, shiftugolT, У_меня_УронСоюзниковStr, "Урон")

        Dim Фрагов% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.Фрагов - ThisReplay.Arena.Gamers(battleIDХозяина).Result.УничтоженоСоюзников
        Dim ФрагоStr$ = Фрагов
        If Фрагов = 0 Then ФрагоStr = "-"

        'Рисуем пятое поле
        НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsKill.png")), положение_сверху + 200, shiftugolT + 100, ФрагоStr, "Уничтожено")

        Dim Сбито_Очков_базы% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.СбитоОчковЗахватаБазы
        ' The last tile shows defence points when any were earned, otherwise capture points,
        ' otherwise nothing; defence wins when both are positive.
        Dim Множество_очков_базы% = ThisReplay.Arena.Gamers(battleIDХозяина).Result.ПолученоОчковЗахватаБазы

        'Рисуем очки баз
        If Сбито_Очков_базы > 0 Then
            НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsDefence.png")), положение_сверху + 200, shiftugolT + 200, Сбито_Очков_базы, "Очки защиты" & vbCrLf & "баз")
        ElseIf Множество_очков_базы > 0 Then
            НаписатьНадпись(g, New Bitmap(Объекты.FromSource("ui_main_ribbonsCapture.png")), положение_сверху + 200, shiftugolT + 200, Множество_очков_базы, "Очки захвата" & vbCrLf & "баз")
        End If

        ' The canvas is copied into a fresh bitmap of the same 481×400 size, and the scratch one
        ' is disposed.
        Dim источник_выходной_размер = New System.Drawing.Rectangle(0, 0, 481, 400)
        Dim new_выходной_размер As New Bitmap(источник_выходной_размер.Width, источник_выходной_размер.Height)

        Using gr As Graphics = Graphics.FromImage(new_выходной_размер)
            gr.DrawImage(m, New Rectangle(0, 0, источник_выходной_размер.Width, источник_выходной_размер.Height), источник_выходной_размер, GraphicsUnit.Pixel)
            m.Dispose()
        End Using

        Return new_выходной_размер
    End Function

    ''' <summary>
    ''' Full-width player card of 489×103: background plate, map stats picture at 231×98, overlay,
    ''' vehicle or Front Line rank picture, badge, name with clan, vehicle lines, and a WN8/EFF line
    ''' when the battle counts toward random-battle statistics.
    ''' </summary>
    Public Function СтандартнуюКартинкуБойца(battleID$) As Bitmap
        Dim Объекты As New Cls_GetBitmap 'доступ к худ
        Dim найдено As Boolean
        Dim ВыбранныйРежим$ = ThisReplay.Arena.RollPrefs.РежимИгры
        Dim output As New Bitmap(489, 103)
        Dim g As Graphics = Graphics.FromImage(output)
        Dim m1 As New Bitmap(Объекты.FromSource("ui_main_player_back.png"))

        Using g1 = Graphics.FromImage(output)
            Using image As Bitmap = New Bitmap(m1)
                g1.DrawImage(image, 1, 1, m1.Width, m1.Height)
            End Using
        End Using

        ' The map stats picture falls back to the built-in placeholder when it is not found, so
        ' the left part of the card is always filled.
        Dim картинка_миника As Bitmap = Объекты.FromSource(ThisReplay.Arena.MapPrefs.ИзображениеStatsMap, найдено)
        If найдено Then Else картинка_миника = My.Resources.stats_noImage
        g.DrawImage(картинка_миника, 2, 3, 231, 98)

        Dim m1_управление As New Bitmap(Объекты.FromSource("ui_main_stats_overlay.png"))
        g.DrawImage(m1_управление, 2, 3, m1_управление.Width, m1_управление.Height)

        ' Picture choice: ЛинияФронта uses the player's large rank picture. Other modes use the
        ' icon of vehicle "0", or an empty name when the player has no such vehicle, which leads
        ' to the vehicle placeholder below.
        Dim ШапочкаИконкаБольшая800$ = If(ВыбранныйРежим = СписокРежимов.ЛинияФронта, ThisReplay.Arena.Gamers(battleID).ФайлБольшойКартинкиЗванияЛФ,
                                         If(ThisReplay.Arena.Gamers(battleID).Vehicles.ContainsKey("0"), ThisReplay.Arena.Gamers(battleID).Vehicles("0").Prefs.ФайлИконкиМашины, ""))
        Dim icon_Vehicle As Bitmap = If(ШапочкаИконкаБольшая800 = "", My.Resources.veh_noImage, Объекты.FromSource(ШапочкаИконкаБольшая800$, найдено))
        ' On the empty-name path FromSource is never called, because VB's If operator evaluates
        ' only the chosen branch, so найдено keeps its value from the map lookup. Either way the
        ' placeholder ends up drawn.
        If найдено Then Else icon_Vehicle = My.Resources.veh_noImage
        g.DrawImage(icon_Vehicle, 96, 2, 160, 100)

        '--- Отрисовка значка
        If ThisReplay.Arena.Gamers(battleID).Badge.Prefs.Count > 0 Then
            ' A badge is drawn only when the first badge entry is marked installed and its picture
            ' is found; it goes at (230, 46).
            If ThisReplay.Arena.Gamers(battleID).Badge.Prefs("0").Installed Then
                Dim m11 As Bitmap = Объекты.FromSource(ThisReplay.Arena.Gamers(battleID).Badge.Prefs("0").Иконка, найдено)
                If найдено Then g.DrawImage(m11, 230, 46, m11.Width, m11.Height)
            End If
        End If

        Dim Шрифт As Font = Шрифты.Использовать_Cuprum_Regular(13)
        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim Шрифтнадписилф As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim ШрифтГолдситоNormal1 As Font = Шрифты.Использовать_Cuprum_Bold(11)
        Dim ЦветЗолотойжел As SolidBrush = New SolidBrush(Color.FromArgb(238, 182, 93))

        ' Name and clan both pass through ВставитьСпецСимволы before joining, giving "Name[CLAN]"
        ' or just the name when there is no clan.
        Dim ИмяИгрока$ = ВставитьСпецСимволы(ThisReplay.Arena.Gamers(battleID).Name)
        Dim ClanNAME$ = ВставитьСпецСимволы(ThisReplay.Arena.Gamers(battleID).ClanAbbrev)
        If ClanNAME <> "" Then ИмяИгрока = ИмяИгрока & "[" & ClanNAME & "]"
        ' Otrisovka_ИмяПилота
        Select Case ВыбранныйРежим
            Case СписокРежимов.ЛинияФронта
                ' Front Line text block: the info lines are split on CRLF. With fewer than 4 lines
                ' the name starts at y 20, otherwise at y 2, and each line steps down 20 pixels.
                ' Two lines give the name at 20, the first line at 40 in white and the second at
                ' 60 in light gray.
                Dim МассивСтрок() = Split(ThisReplay.Arena.Gamers(battleID).ИнфоОМашинах, vbCrLf)
                Dim ВысотаИмениИгрока% = 2
                If МассивСтрок.Count < 4 Then ВысотаИмениИгрока = 20

                g.DrawString(ИмяИгрока, Шрифт, ЦветЗолотойжел, 260, ВысотаИмениИгрока)
                ВысотаИмениИгрока += 20

                If МассивСтрок.Count > 0 Then
                    g.DrawString(МассивСтрок(0), Шрифт1, Brushes.White, 260, ВысотаИмениИгрока)
                    ВысотаИмениИгрока += 20
                End If

                For ssfd = 1 To МассивСтрок.Count - 1
                    g.DrawString(МассивСтрок(ssfd), Шрифт1, Brushes.LightGray, 260, ВысотаИмениИгрока)
                    ВысотаИмениИгрока += 20
                Next

            Case Else
                g.DrawString(ИмяИгрока, Шрифт, ЦветЗолотойжел, 260, 20)
                ' Other modes: the name goes at (260, 20). The first vehicle line is right-aligned
                ' to end at x 250, outlined by black copies at (+1, +1) and (−1, −1). The second
                ' line starts at 260 on the same row.
                Dim masivOgomGun$() = ThisReplay.Arena.Gamers(battleID).Vehicles("0").Prefs.ОМашинеДвеСтрокиМассив
                If masivOgomGun.Count > 0 Then
                    Dim sizeod As SizeF = g.MeasureString(masivOgomGun(0), Шрифт1)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.Black, 251 - sizeod.Width, 77)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.Black, 249 - sizeod.Width, 75)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.White, 250 - sizeod.Width, 76)
                    If masivOgomGun.Count > 1 Then g.DrawString(masivOgomGun(1), Шрифт1, Brushes.LightGray, 260, 76)
                End If
        End Select
        Dim начальная_ШИРИНАСТАТИСТИКИ% = 260

        '----= Строка Рейтингов
        '--- Выводим строку если бой идёт в статистику случайных боёв
        If ThisReplay.Arena.RollPrefs.ИдётВСтатистикуСлучайныхБоёв Then
            ' Ratings are drawn only for full replays; a partial replay gets a gray notice at y 49
            ' instead.
            If ThisReplay.FileOnHdd.IsFullReplay Then
                Dim Гор% = 49
                '-----Если реплей полный
                Dim ЗначениеWN8 As Integer = Статистика.ПолучитьРейтингWN8дляОдногоБоя_2021(battleID)
                Dim ЗначениеEFF As Integer = Статистика.ПолучитьРейтингEFFдляОдногоБоя_2021(battleID)
                Dim ЦветКистиWN8 As Color = Статистика.SetWN8color(ЗначениеWN8)
                Dim ЦветКистиEFF As Color = Статистика.SetEFcolor(ЗначениеEFF)
                Dim ЗначениеWN8_Str$ = "---"
                Dim ЗначениеEFF_Str$ = "---"
                ' The values 0 and −1 print as "---"; every other value, including negatives below
                ' −1, is printed as a number.
                If ЗначениеWN8 > 0 Or ЗначениеWN8 < -1 Then ЗначениеWN8_Str = ЗначениеWN8.ToString
                If ЗначениеEFF > 0 Or ЗначениеEFF < -1 Then ЗначениеEFF_Str = ЗначениеEFF.ToString

                Dim ЦветКистиWN8_2 As Brush = New SolidBrush(ЦветКистиWN8)
                Dim ЦветКистиEFF_2 As Brush = New SolidBrush(ЦветКистиEFF)
                Dim РазмерТекста_WN8 As SizeF = g.MeasureString("В этом бою:  WN8 ", ШрифтГолдситоNormal1)
                Dim РазмерТекста_значение_WN8 As SizeF = g.MeasureString(ЗначениеWN8_Str, ШрифтГолдситоNormal1)
                Dim РазмерТекста_EFF As SizeF = g.MeasureString("EFF ", ШрифтГолдситоNormal1)
                Dim РазмерТекста_значение_EFF As SizeF = g.MeasureString(ЗначениеEFF_Str, ШрифтГолдситоNormal1)
                ' Positions chain left to right from 260. The WN8 value sits at 260 + the width of
                ' the header text with one trailing space − 3. The EFF header comes 4 pixels after
                ' the value, and the EFF value sits after the width of "EFF " − 3.
                Dim Координата1_WN8_значение As Single = начальная_ШИРИНАСТАТИСТИКИ + РазмерТекста_WN8.Width - 3
                Dim Координата1_EFF_заголовок As Single = Координата1_WN8_значение + РазмерТекста_значение_WN8.Width + 4
                Dim Координата1_EFF_значение As Single = Координата1_EFF_заголовок + РазмерТекста_EFF.Width - 3
                g.DrawString("В этом бою:  WN8", Шрифтнадписилф, Brushes.LightGray, начальная_ШИРИНАСТАТИСТИКИ, Гор)
                g.DrawString(ЗначениеWN8_Str, ШрифтГолдситоNormal1, ЦветКистиWN8_2, Координата1_WN8_значение, Гор)
                g.DrawString("EFF", Шрифтнадписилф, Brushes.LightGray, Координата1_EFF_заголовок, Гор)
                g.DrawString(ЗначениеEFF_Str, ШрифтГолдситоNormal1, ЦветКистиEFF_2, Координата1_EFF_значение, Гор)
            Else
                ' Через тонкий реплей выводим
                Dim Верх6% = 49
                g.DrawString("Этот реплей записан не полностью.", Шрифты.Использовать_Cuprum_Regular(9), Brushes.Gray, начальная_ШИРИНАСТАТИСТИКИ, Верх6)
            End If
        Else
            ' вывести че нибудь если не выводим строку рейтингов
            If ВыбранныйРежим <> СписокРежимов.ЛинияФронта Then
                ' Outside random-battle statistics a gray notice is written at y 49, except in
                ' ЛинияФронта, where the line stays empty.
                Dim Верх7% = 49
                g.DrawString("Этот бой не идёт в статистику случайных боёв.", Шрифты.Использовать_Cuprum_Regular(9), Brushes.Gray, начальная_ШИРИНАСТАТИСТИКИ, Верх7)
            End If
        End If
        Return output
    End Function

    ''' <summary>
    ''' Narrow 336×102 card: the same layers as the full card shifted left, so the map picture is
    ''' partly cut off. Name, vehicle lines and ratings start around x 165.
    ''' </summary>
    Public Function УзкуюКартинкуБойца(battleID$) As Bitmap
        Dim Объекты As New Cls_GetBitmap 'доступ к худ
        Dim найдено As Boolean
        Dim ВыбранныйРежим$ = ThisReplay.Arena.RollPrefs.РежимИгры

        Dim m As Bitmap = New Bitmap(336, 102)
        Dim g As Graphics = Graphics.FromImage(m)
        Dim m1_черный As SolidBrush = New SolidBrush(Color.FromArgb(4, 2, 0))
        g.FillRectangle(m1_черный, 0, 0, m.Width, m.Height)
        Dim m1 As New Bitmap(Объекты.FromSource("ui_main_player_back.png"))

        Using g1 = Graphics.FromImage(m)
            Using image As Bitmap = New Bitmap(m1)
                ' Everything drawn at a negative x loses its left part: the plate at −95 and the
                ' map and overlay at −93.
                g1.DrawImage(image, -95, 1, m1.Width, m1.Height)
            End Using
        End Using

        Dim картинка_миника As Bitmap = Объекты.FromSource(ThisReplay.Arena.MapPrefs.ИзображениеStatsMap, найдено)
        If найдено Then Else картинка_миника = My.Resources.stats_noImage
        g.DrawImage(картинка_миника, -93, 3, 231, 98)

        Dim m1_управление As New Bitmap(Объекты.FromSource("ui_main_stats_overlay.png"))
        g.DrawImage(m1_управление, -93, 3, m1_управление.Width, m1_управление.Height)

        Dim icon_Vehicle As Bitmap
        ' The vehicle icon is drawn only when the player has vehicle "0"; otherwise that area
        ' stays as drawn so far.
        If ThisReplay.Arena.Gamers(battleID).Vehicles.ContainsKey("0") Then
            icon_Vehicle = Объекты.FromSource(ThisReplay.Arena.Gamers(battleID).Vehicles("0").Prefs.ФайлИконкиМашины, найдено)
            If найдено Then Else icon_Vehicle = My.Resources.veh_noImage
            g.DrawImage(icon_Vehicle, 0, 2, 160, 100)
        End If

        '--- Отрисовка значка
        If ThisReplay.Arena.Gamers(battleID).Badge.Prefs.Count > 0 Then
            If ThisReplay.Arena.Gamers(battleID).Badge.Prefs("0").Installed Then
                Dim m11 As Bitmap = Объекты.FromSource(ThisReplay.Arena.Gamers(battleID).Badge.Prefs("0").Иконка, найдено)
                If найдено Then g.DrawImage(m11, 140, 46, m11.Width, m11.Height)
            End If
        End If

        Dim Шрифт As Font = Шрифты.Использовать_Cuprum_Regular(13)
        Dim Шрифт1 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim Шрифтнадписилф As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim ШрифтГолдситоNormal1 As Font = Шрифты.Использовать_Cuprum_Bold(11)
        Dim ЦветЗолотойжел As Brush = New SolidBrush(Color.FromArgb(238, 182, 93))

        Dim ИмяИгрока$ = ВставитьСпецСимволы(ThisReplay.Arena.Gamers(battleID).Name)
        Dim ClanNAME$ = ВставитьСпецСимволы(ThisReplay.Arena.Gamers(battleID).ClanAbbrev)
        If ClanNAME <> "" Then ИмяИгрока = ИмяИгрока & "[" & ClanNAME & "]"
        Dim РазмерИГРОЮ = g.MeasureString(ИмяИгрока, Шрифт)
        Dim НачалоИМЯИГРОКА% = 165 'выравниваем в любом случае
        ' Names wider than 170 pixels are right-aligned instead: a 200-pixel name starts at 336 −
        ' 200 − 1 = 135.
        If РазмерИГРОЮ.Width > 170 Then НачалоИМЯИГРОКА = m.Width - РазмерИГРОЮ.Width - 1
        ' Otrisovka_ИмяПилота
        Select Case ВыбранныйРежим
            Case СписокРежимов.ЛинияФронта
                Dim МассивСтрок() = Split(ThisReplay.Arena.Gamers(battleID).ИнфоОМашинах, vbCrLf)
                Dim ВысотаИмениИгрока% = 2
                If МассивСтрок.Count < 4 Then ВысотаИмениИгрока = 20

                ' Front Line uses the same line stepping as the full card, at x 122.
                g.DrawString(ИмяИгрока, Шрифт, ЦветЗолотойжел, 122, ВысотаИмениИгрока)
                ВысотаИмениИгрока += 20

                If МассивСтрок.Count > 0 Then
                    g.DrawString(МассивСтрок(0), Шрифт1, Brushes.White, 122, ВысотаИмениИгрока)
                    ВысотаИмениИгрока += 20
                End If

                For ssfd = 1 To МассивСтрок.Count - 1
                    g.DrawString(МассивСтрок(ssfd), Шрифт1, Brushes.LightGray, 122, ВысотаИмениИгрока)
                    ВысотаИмениИгрока += 20
                Next

            Case Else
                g.DrawString(ИмяИгрока, Шрифт, ЦветЗолотойжел, НачалоИМЯИГРОКА, 20)
                ' Other modes use the vehicle lines without availability text. The first line is
                ' right-aligned to end at 155 with the black outline copies; the second starts at
                ' 165.
                Dim masivOgomGun$() = ThisReplay.Arena.Gamers(battleID).Vehicles("0").Prefs.ОМашинеБезДоступностиДвеСтрокиМассив
                If masivOgomGun.Count > 0 Then
                    Dim sizeod As SizeF = g.MeasureString(masivOgomGun(0), Шрифт1)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.Black, 156 - sizeod.Width, 77)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.Black, 154 - sizeod.Width, 75)
                    g.DrawString(masivOgomGun(0), Шрифт1, Brushes.White, 155 - sizeod.Width, 76)
                    If masivOgomGun.Count > 1 Then g.DrawString(masivOgomGun(1), Шрифт1, Brushes.LightGray, 165, 76)
                End If
        End Select

        '----= Строка Рейтингов
        '--- Выводим строку если бой идёт в статистику случайных боёв
        If ThisReplay.Arena.RollPrefs.ИдётВСтатистикуСлучайныхБоёв Then
            ' Unlike the full card, ratings here are drawn without checking for a full replay.
            Dim Гор% = 49
            Dim ЗначениеWN8 As Integer = Статистика.ПолучитьРейтингWN8дляОдногоБоя_2021(battleID)
            Dim ЗначениеEFF As Integer = Статистика.ПолучитьРейтингEFFдляОдногоБоя_2021(battleID)
            Dim ЦветКистиWN8 As Color = Статистика.SetWN8color(ЗначениеWN8)
            Dim ЦветКистиEFF As Color = Статистика.SetEFcolor(ЗначениеEFF)
            Dim ЗначениеWN8_Str$ = "---"
            Dim ЗначениеEFF_Str$ = "---"
            If ЗначениеWN8 > 0 Or ЗначениеWN8 < -1 Then ЗначениеWN8_Str = ЗначениеWN8.ToString
            If ЗначениеEFF > 0 Or ЗначениеEFF < -1 Then ЗначениеEFF_Str = ЗначениеEFF.ToString

            Dim ЦветКистиWN8_2 As Brush = New SolidBrush(ЦветКистиWN8)
            Dim ЦветКистиEFF_2 As Brush = New SolidBrush(ЦветКистиEFF)
            Dim РазмерТекста_WN8 As SizeF = g.MeasureString("WN8 ", ШрифтГолдситоNormal1)
            Dim РазмерТекста_значение_WN8 As SizeF = g.MeasureString(ЗначениеWN8_Str, ШрифтГолдситоNormal1)
            Dim РазмерТекста_EFF As SizeF = g.MeasureString("EFF ", ШрифтГолдситоNormal1)
            Dim РазмерТекста_значение_EFF As SizeF = g.MeasureString(ЗначениеEFF_Str, ШрифтГолдситоNormal1)

            ' The ratings row sits at (165, 49) with the same chaining as the full card, but under
            ' a bare "WN8" header.
            Dim НачалоСтроки% = 165
            Dim Координата1_WN8_значение As Single = НачалоСтроки + РазмерТекста_WN8.Width - 3
            Dim Координата1_EFF_заголовок As Single = Координата1_WN8_значение + РазмерТекста_значение_WN8.Width + 4
            Dim Координата1_EFF_значение As Single = Координата1_EFF_заголовок + РазмерТекста_EFF.Width - 3

            g.DrawString("WN8", Шрифтнадписилф, Brushes.LightGray, НачалоСтроки, Гор)
            g.DrawString(ЗначениеWN8_Str, ШрифтГолдситоNormal1, ЦветКистиWN8_2, Координата1_WN8_значение, Гор)
            g.DrawString("EFF", Шрифтнадписилф, Brushes.LightGray, Координата1_EFF_заголовок, Гор)
            g.DrawString(ЗначениеEFF_Str, ШрифтГолдситоNormal1, ЦветКистиEFF_2, Координата1_EFF_значение, Гор)


        End If
        Return m
    End Function


    ''' <summary>
    ''' Credits and experience sheet. Rows are stacked downward on a 600×750 canvas using a running
    ''' y: a credits plate, optional bonds, then experience, with conditional rows that appear only
    ''' for positive or differing values. The result is copied into a 603-pixel bordered bitmap
    ''' whose height is the used height plus 40.
    ''' </summary>
    Public Function ЭкономикуОпыт() As Bitmap
        Dim Объекты As New Cls_GetBitmap
        Dim m As New Bitmap(600, 750)

        Dim g = Graphics.FromImage(m)
        g.FillRectangle(кистьФона, 0, 0, m.Width, m.Height)

        ' Spacing: 20 pixels between related rows and 40 before a new group; высота always holds
        ' the y of the next row to draw.
        Dim высота% = 10
        Dim интервал% = 20
        Dim межстрочный% = 40

        Dim АккаунтПремиумВключен = ThisReplay.RollResult.ПремиумАккаунтВключен


        '-----Кредиты
        НаложитьБольшуюПлашку(g, "Кредиты", высота)

        Dim шрифкт_кит As Font = Шрифты.Использовать_Univers_Medium(13)
        Dim строкаБезПрема$ = "Базовый аккаунт"
        ' The premium column title reads Танковый премиум when storage addition is on, otherwise
        ' Премиум аккаунт.
        Dim строкаСпремкой$ = If(ThisReplay.RollResult.Серебро_ДобавлениеВХранилищеВключено, "Танковый премиум", "Премиум аккаунт")

        Dim ЦветМалогоЗаголовка = кистьБольшогоЗаголовка
        Dim ЦветПремия = кистьЗолотойТёмныйЦвет
        ' With premium on, the base title is darkened and the premium title turns bright gold.
        ' Without premium, the base title uses the header brush and the premium title stays dark
        ' gold.
        If ThisReplay.RollResult.ПремиумАккаунтВключен = True Then ЦветМалогоЗаголовка = кистьЗатемненногоЧисла : ЦветПремия = кистьЗолотойЦвет

        ' Each title is drawn four times in the background colour at one-pixel offsets, then once
        ' on top in its own colour, giving an outline.
        g.DrawString(строкаБезПрема, шрифкт_кит, кистьФона, 232, высота + 3)
        g.DrawString(строкаБезПрема, шрифкт_кит, кистьФона, 232, высота + 5)
        g.DrawString(строкаБезПрема, шрифкт_кит, кистьФона, 231, высота + 4)
        g.DrawString(строкаБезПрема, шрифкт_кит, кистьФона, 233, высота + 4)
        g.DrawString(строкаБезПрема, шрифкт_кит, ЦветМалогоЗаголовка, 232, высота + 4)

        ' The premium plate is drawn at x 415, behind the premium title that follows.
        Using рамкаПремии As Bitmap = New Bitmap(Объекты.FromSource("ui_commonResult_premiumPlate.png"))
            g.DrawImage(рамкаПремии, 415, высота, рамкаПремии.Width, рамкаПремии.Height)
        End Using

        g.DrawString(строкаСпремкой, шрифкт_кит, кистьФона, 435, высота + 3)
        g.DrawString(строкаСпремкой, шрифкт_кит, кистьФона, 435, высота + 5)
        g.DrawString(строкаСпремкой, шрифкт_кит, кистьФона, 434, высота + 4)
        g.DrawString(строкаСпремкой, шрифкт_кит, кистьФона, 436, высота + 4)
        g.DrawString(строкаСпремкой, шрифкт_кит, ЦветПремия, 435, высота + 4)

        высота += межстрочный

        НаписатьСтрокуСеребра(g, "Начислено за бой", ThisReplay.RollResult.Серебро_БезПремиума.НачисленоЗаБой, ThisReplay.RollResult.Серебро_ПодПремиумом.НачисленоЗаБой, АккаунтПремиумВключен, высота)
        ' The platoon bonus row appears only when the premium value is positive; its base value is
        ' passed as 0.
        If ThisReplay.RollResult.Серебро_ПодПремиумом.БонусЗаИгруВоВзводе > 0 Then
            высота += интервал
            НаписатьСтрокуСеребра(g, "Бонус за игру во взводе", 0, ThisReplay.RollResult.Серебро_ПодПремиумом.БонусЗаИгруВоВзводе, АккаунтПремиумВключен, высота)
        End If
        ' The tasks row appears when either the base silver bonus or the gold received is
        ' positive. Gold is then drawn on the same row in the gold columns.
        If ThisReplay.RollResult.Серебро_БезПремиума.БонусЗаБоевыеЗадачиИСобытия > 0 Or ThisReplay.RollResult.ПолученоЗолота > 0 Then
            высота += интервал
            НаписатьСтрокуСеребра(g, "Бонус за боевые задачи и события", ThisReplay.RollResult.Серебро_БезПремиума.БонусЗаБоевыеЗадачиИСобытия, ThisReplay.RollResult.Серебро_ПодПремиумом.БонусЗаБоевыеЗадачиИСобытия, АккаунтПремиумВключен, высота)
            If ThisReplay.RollResult.ПолученоЗолота > 0 Then НаписатьСтрокуЗолота(g, ThisReplay.RollResult.ПолученоЗолота, ThisReplay.RollResult.ПолученоЗолота, АккаунтПремиумВключен, высота)
        End If

        высота += межстрочный
        НаписатьСтрокуСеребра(g, "Штраф за урон союзникам", ThisReplay.RollResult.Серебро_БезПремиума.ШтрафЗаУронСоюзникам, ThisReplay.RollResult.Серебро_ПодПремиумом.ШтрафЗаУронСоюзникам, АккаунтПремиумВключен, высота)
        высота += интервал
        НаписатьСтрокуСеребра(g, "Компенсация за урон от союзников", ThisReplay.RollResult.Серебро_БезПремиума.КомпенсацияЗаУронОтСоюзников, ThisReplay.RollResult.Серебро_ПодПремиумом.КомпенсацияЗаУронОтСоюзников, АккаунтПремиумВключен, высота)

        Dim ИтогоЗаБоевойДеньПодП% = ThisReplay.RollResult.Серебро_ПодПремиумом.ИтогоЗаБой
        ' The battle total is shown only when it differs from the premium earned-for-battle
        ' figure, so a battle with no extra items skips this row.
        If ThisReplay.RollResult.Серебро_ПодПремиумом.НачисленоЗаБой <> ИтогоЗаБоевойДеньПодП Then
            высота += межстрочный
            НаписатьСтрокуСеребра(g, "Итого за бой:", ThisReplay.RollResult.Серебро_БезПремиума.ИтогоЗаБой, ИтогоЗаБоевойДеньПодП, АккаунтПремиумВключен, высота)
            If ThisReplay.RollResult.ПолученоЗолота > 0 Then НаписатьСтрокуЗолота(g, ThisReplay.RollResult.ПолученоЗолота, ThisReplay.RollResult.ПолученоЗолота, АккаунтПремиумВключен, высота)
        End If

        высота += межстрочный
        НаписатьСтрокуСеребра(g, "Автоматический ремонт техники", ThisReplay.RollResult.Серебро_Ремонт, ThisReplay.RollResult.Серебро_Ремонт, АккаунтПремиумВключен, высота)
        высота += интервал
        НаписатьСтрокуСеребра(g, "Автопополнение боекомплекта", ThisReplay.RollResult.Серебро_ПополнениеБоекомплекта, ThisReplay.RollResult.Серебро_ПополнениеБоекомплекта, АккаунтПремиумВключен, высота)
        высота += интервал
        НаписатьСтрокуСеребра(g, "Автопополнение снаряжения", ThisReplay.RollResult.Серебро_ПополнениеСнаряжения, ThisReplay.RollResult.Серебро_ПополнениеСнаряжения, АккаунтПремиумВключен, высота)
        высота += межстрочный
        НаписатьСтрокуСеребра(g, "Итого:", ThisReplay.RollResult.Серебро_БезПремиума.Итого, ThisReplay.RollResult.Серебро_ПодПремиумом.Итого, АккаунтПремиумВключен, высота)
        '-----рисуем строку золота
        НаписатьСтрокуЗолота(g, ThisReplay.RollResult.ПолученоЗолота, ThisReplay.RollResult.ПолученоЗолота, АккаунтПремиумВключен, высота)
        ' The storage row appears only when storage addition is on. Its premium value gets the "+
        ' " prefix through addPlus.
        If ThisReplay.RollResult.Серебро_ДобавлениеВХранилищеВключено Then
            высота += межстрочный
            НаписатьСтрокуСеребра(g, "Добавлено в хранилище", 0, ThisReplay.RollResult.Серебро_ДобавленоВХранилище, АккаунтПремиумВключен, высота, True)
        End If
        ' The bonds block (plate and row) appears only when some bonds were received. The plate
        ' sits one group gap below the last row.
        If ThisReplay.RollResult.ПолученоБон > 0 Then
            НаложитьБольшуюПлашку(g, "Боны", высота + межстрочный)
            высота += межстрочный + межстрочный
            НаписатьСтрокуБон(g, "Получено бон", ThisReplay.RollResult.ПолученоБон, АккаунтПремиумВключен, высота)
        End If

        '-----Опыт
        НаложитьБольшуюПлашку(g, "Опыт", высота + межстрочный)

        высота += межстрочный + межстрочный
        НаписатьСтрокуОпыта(g, "Начислено за бой", ThisReplay.RollResult.Опыт_БезПремиума.НачисленоЗаБой, ThisReplay.RollResult.Опыт_ПодПремиумом.НачисленоЗаБой, ThisReplay.RollResult.ОпытСвободный_БезПремиума.НачисленоЗаБой, ThisReplay.RollResult.ОпытСвободный_ПодПремиумом.НачисленоЗаБой, АккаунтПремиумВключен, высота)
        высота += интервал
        НаписатьСтрокуОпыта(g, "Штраф за урон союзникам", ThisReplay.RollResult.Опыт_БезПремиума.ШтрафЗаУронСоюзникам, ThisReplay.RollResult.Опыт_ПодПремиумом.ШтрафЗаУронСоюзникам, 0, 0, АккаунтПремиумВключен, высота, рисоватьСвободку:=False)

        Dim НаградаПервМнож% = ThisReplay.RollResult.Опыт_ПодПремиумом.НаградаЗаПервуюПобедуВДень
        ' The first-victory multiplier row appears only for a multiplier above 1; for example, 2
        ' shows as "x2".
        If НаградаПервМнож > 1 Then
            высота += интервал
            НаписатьСтрокуМножителяОпыта(g, "Награда за первую победу в день", НаградаПервМнож, АккаунтПремиумВключен, высота)
        End If

        ' The premium vehicle bonus row appears when the base value is positive, and it has no
        ' free-experience columns.
        If ThisReplay.RollResult.Опыт_БезПремиума.НадбавкаЗаУровеньПремиумМашины > 0 Then
            высота += интервал
            НаписатьСтрокуОпыта(g, "Надбавка за уровень премиум машины", ThisReplay.RollResult.Опыт_БезПремиума.НадбавкаЗаУровеньПремиумМашины, ThisReplay.RollResult.Опыт_ПодПремиумом.НадбавкаЗаУровеньПремиумМашины, 0, 0, АккаунтПремиумВключен, высота)
        End If
        ' The platoon experience row appears only for a positive premium value and skips the
        ' free-experience columns.
        If ThisReplay.RollResult.Опыт_ПодПремиумом.ЗаИгруВзводом > 0 Then
            высота += интервал
            НаписатьСтрокуОпыта(g, "За игру взводом", ThisReplay.RollResult.Опыт_БезПремиума.ЗаИгруВзводом, ThisReplay.RollResult.Опыт_ПодПремиумом.ЗаИгруВзводом, 0, 0, АккаунтПремиумВключен, высота, рисоватьСвободку:=False)
        End If
        ' The tasks experience row appears when either base experience or base free experience
        ' from tasks is positive.
        If ThisReplay.RollResult.Опыт_БезПремиума.БонусЗаБоевыеЗадачиИСобытия > 0 Or ThisReplay.RollResult.ОпытСвободный_БезПремиума.БонусЗаБоевыеЗадачиИСобытия > 0 Then
            высота += интервал
            НаписатьСтрокуОпыта(g, "Бонус за боевые задачи и события", ThisReplay.RollResult.Опыт_БезПремиума.БонусЗаБоевыеЗадачиИСобытия, ThisReplay.RollResult.Опыт_ПодПремиумом.БонусЗаБоевыеЗадачиИСобытия, ThisReplay.RollResult.ОпытСвободный_БезПремиума.БонусЗаБоевыеЗадачиИСобытия, ThisReplay.RollResult.ОпытСвободный_ПодПремиумом.БонусЗаБоевыеЗадачиИСобытия, АккаунтПремиумВключен, высота)
        End If

        высота += межстрочный
        НаписатьСтрокуОпыта(g, "Итого:", ThisReplay.RollResult.Опыт_БезПремиума.Итого, ThisReplay.RollResult.Опыт_ПодПремиумом.Итого, ThisReplay.RollResult.ОпытСвободный_БезПремиума.Итого, ThisReplay.RollResult.ОпытСвободный_ПодПремиумом.Итого, АккаунтПремиумВключен, высота)

        ' Final height is the last row's y plus 40. The sheet is pasted at (5, 1) on the wider
        ' bitmap, and one-pixel border lines are filled along all four edges.
        Dim m1 As New Bitmap(603, высота + межстрочный)
        Dim gКайма As Graphics = Graphics.FromImage(m1)
        gКайма.FillRectangle(кистьФона, 0, 0, m1.Width, m1.Height)
        gКайма.DrawImage(m, 5, 1, m.Width, m.Height)
        Dim ЦветКайм = Color.FromArgb(60, 58, 48)
        Dim ширина% = m1.Width
        Dim длинна% = m1.Height
        Dim ЦветКисточки = New SolidBrush(ЦветКайм)
        gКайма.FillRectangle(ЦветКисточки, 0, 0, 1, длинна)
        gКайма.FillRectangle(ЦветКисточки, 0, 0, ширина, 1)
        gКайма.FillRectangle(ЦветКисточки, ширина - 1, 0, 1, длинна)
        gКайма.FillRectangle(ЦветКисточки, 0, длинна - 1, ширина, длинна)
        gКайма.Dispose()
        g.Dispose()
        Return m1
    End Function

    ''' <summary>
    ''' Draws one credits row: the title at x 20 and the long leader; the base value right-aligned
    ''' to 325 with a credits icon at 328; the short leader at 438; and the premium value
    ''' right-aligned to 485 with its icon at 488. Only the column that applies to the account is
    ''' lit: the base column when premium is off, the premium column when it is on.
    ''' </summary>
    Public Sub НаписатьСтрокуСеребра(ByRef изображение As Graphics, заголовок$, базовое%, сПремиумом%,
              премВключен As Boolean, отступСверху%, Optional addPlus As Boolean = False)

        Dim Объекты As New Cls_GetBitmap

        ' Both number brushes start dim; the branches below light at most the column that applies.
        Dim ЦветКистииТекста As SolidBrush = кистьЗатемненногоЧисла 'Цвет кисти основного числа
        Dim ЦветКистииОбычных As SolidBrush = кистьЗатемненногоЧисла 'Обычный цвет кисти числа

        Dim Шрифт_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_univasekit As Font = Шрифты.Использовать_Univers_Medium(11)
        Dim Шрифт_шк As Font = Шрифты.Использовать_Cuprum_Regular(6)

        'отличная строка от предыдущей
        Dim ДоПремиумаСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(базовое)
        Dim ПодПремиумомСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(сПремиумом)

        '-------Рисуем обычную иконку кредитов
        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_result_creditsNo.png"))
        ' The premium icon starts as its own copy of the dull credits icon, so reassigning either
        ' one later does not affect the other.
        Dim m_имя_кредитов As New Bitmap(m01)

        ' The base column lights with кистьЧисла and the credits-yes icon only for a positive
        ' value without premium. A negative base value is red: dark red when premium is on, bright
        ' red when it is off.
        If базовое > 0 Then
            If премВключен = False Then
                ЦветКистииТекста = кистьЧисла
                m01 = New Bitmap(Объекты.FromSource("ui_main_result_creditsYes.png"))
            End If
        ElseIf базовое < 0 Then
            If премВключен = True Then
                ЦветКистииТекста = кистьКрасныйТёмныйЦвет
            Else
                ЦветКистииТекста = кистьКрасныйЦвет
            End If
        End If

        ' The premium column mirrors this: it lights only for a positive value with premium on. A
        ' negative premium value is bright red with premium, dark red without.
        If сПремиумом > 0 Then
            If премВключен = True Then
                ЦветКистииОбычных = кистьЧисла
                m_имя_кредитов = New Bitmap(Объекты.FromSource("ui_main_result_creditsYes.png"))
            End If
            ' addPlus puts "+ " only before a positive premium value; zero and negative values are
            ' left as formatted.
            If addPlus Then ПодПремиумомСтр = "+ " & ПодПремиумомСтр
        ElseIf сПремиумом < 0 Then
            If премВключен = False Then
                ЦветКистииОбычных = кистьКрасныйТёмныйЦвет
            Else
                ЦветКистииОбычных = кистьКрасныйЦвет
            End If
        End If

        ' Measured widths right-align the numbers to x 325 and 485. A title of exactly "Итого:" is
        ' drawn in the totals brush instead of the title brush.
        Dim sizeTab As SizeF = изображение.MeasureString(ДоПремиумаСтр, шрифт_univasekit)
        Dim sizePrem As SizeF = изображение.MeasureString(ПодПремиумомСтр, шрифт_univasekit)

        '----- рисуем
        изображение.DrawString(заголовок, Шрифт_кит38, If(заголовок = "Итого:", кистьИтого, кистьЗаголовка), 20, отступСверху)
        '-----Рисуем линии точки тире
        изображение.DrawString(точки_81, Шрифт_шк, кистьТочек, 22, отступСверху + 11)
        '-----Рисуем значок
        изображение.DrawString(ДоПремиумаСтр, шрифт_univasekit, ЦветКистииТекста, 325 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m01)
            изображение.DrawImage(m, 328, отступСверху, m01.Width, m01.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 438, отступСверху + 11)
        изображение.DrawString(ПодПремиумомСтр, шрифт_univasekit, ЦветКистииОбычных, 485 - sizePrem.Width, отступСверху)
        ' The premium icon is drawn at the size of the base icon m01.
        Using m_имя = New Bitmap(m_имя_кредитов)
            изображение.DrawImage(m_имя, 488, отступСверху, m01.Width, m01.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Gold row drawn in the gold columns only, with no title of its own. On the left: a leader at
    ''' 340, the base value right-aligned to 390 and an icon at 393. On the right: a leader at 498,
    ''' the premium value right-aligned to 550 and an icon at 553. It shares the y of the credits
    ''' row it accompanies.
    ''' </summary>
    Public Sub НаписатьСтрокуЗолота(ByRef изображение As Graphics, базовое%, сПремиумом%,
              премВключен As Boolean, отступСверху%)
        Dim Объекты As New Cls_GetBitmap

        Dim ЦветКистииТекста As SolidBrush = кистьЗолотойТёмныйЦвет 'Цвет кисти основного числа
        Dim ЦветКистииОбычных As SolidBrush = кистьЗолотойТёмныйЦвет 'Обычный цвет кисти числа

        Dim Шрифт_кит38 As Font = Шрифты.Использовать_Univers_Medium(11)
        Dim Шрифт_шк As Font = Шрифты.Использовать_Cuprum_Regular(6)

        Dim ДоПремиумаСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(базовое)
        Dim ПодПремиумомСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(сПремиумом)

        '-------Рисуем обычную иконку золота
        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_result_goldNo.png"))
        ' The premium icon starts as the same object as the base icon; each branch assigns a new
        ' bitmap instead of changing the shared one.
        Dim m_имя_кредитов = m01

        ' Gold lights only positive values in the column that applies; zero and negative values
        ' stay dark gold.
        If базовое > 0 Then
            If премВключен = False Then
                ЦветКистииТекста = кистьЗолотойЦвет
                m01 = New Bitmap(Объекты.FromSource("ui_main_result_goldYes.png"))
            End If
        End If
        If сПремиумом > 0 Then
            If премВключен = True Then
                ЦветКистииОбычных = кистьЗолотойЦвет
                m_имя_кредитов = New Bitmap(Объекты.FromSource("ui_main_result_goldYes.png"))
            End If
        End If

        Dim sizeTab As SizeF = изображение.MeasureString(ДоПремиумаСтр, Шрифт_кит38)
        Dim sizePrem As SizeF = изображение.MeasureString(ПодПремиумомСтр, Шрифт_кит38)

        '-----Рисуем линии точки тире
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 340, отступСверху + 11)
        '-----Рисуем значок
        изображение.DrawString(ДоПремиумаСтр, Шрифт_кит38, ЦветКистииТекста, 390 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m01)
            изображение.DrawImage(m, 393, отступСверху, m01.Width, m01.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 498, отступСверху + 11)
        изображение.DrawString(ПодПремиумомСтр, Шрифт_кит38, ЦветКистииОбычных, 550 - sizePrem.Width, отступСверху)
        Using m_имя = New Bitmap(m_имя_кредитов)
            изображение.DrawImage(m_имя, 553, отступСверху, m01.Width, m01.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Experience row: experience uses the credits column positions (325 and 485), and free
    ''' experience uses the gold column positions (390 and 550) on the same line. When
    ''' рисоватьСвободку is False, drawing stops after the experience part.
    ''' </summary>
    Public Sub НаписатьСтрокуОпыта(ByRef изображение As Graphics, заголовок$, базовыйОпыт%, премиумОпыт%,
              базоваяСвободка%, премиумСвободка%, премВключен As Boolean, отступСверху%, Optional рисоватьСвободку As Boolean = True)

        Dim Объекты As New Cls_GetBitmap

        ' All four brushes start dim; each value pair below lights at most the column that
        ' applies.
        Dim ОбычныйЦветКисти As SolidBrush = кистьЗатемненногоЧисла  'Цвет кисти основного числа
        Dim ОбычныйПремиумКисти As SolidBrush = кистьЗатемненногоЧисла 'Обычный цвет кисти числа
        Dim ОбычнаяСвободка As SolidBrush = кистьЗатемненнойСвободки 'Обычный цвет кисти числа
        Dim ОбычнаяПремСвободка As SolidBrush = кистьЗатемненнойСвободки 'Обычный цвет кисти числа

        Dim Шрифт_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_univasekit As Font = Шрифты.Использовать_Univers_Medium(11)
        Dim Шрифт_шк As Font = Шрифты.Использовать_Cuprum_Regular(6)

        Dim ДоПремиумаСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(базовыйОпыт)
        Dim ПодПремиумомСтр$ = ОбщиеМетоды.РазрядитьЧислоПробелами(премиумОпыт)
        '__________________________________________________________________
        '----------------- Рисовашка опыта
        '-------Рисуем обычную иконку опыта
        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_result_expNo.png"))
        ' Both premium icons start as the same objects as their base icons, and the branches
        ' reassign rather than modify them.
        Dim m_имя_кредитов = m01
        Dim m11 As New Bitmap(Объекты.FromSource("ui_main_result_freeExpNo.png"))
        Dim m_имя_кредитов1 = m11

        ' Experience uses the same lighting and red rules as the credits row.
        If базовыйОпыт > 0 Then
            If премВключен = False Then
                ОбычныйЦветКисти = кистьЧисла
                m01 = New Bitmap(Объекты.FromSource("ui_main_result_expYes.png"))
            End If
        ElseIf базовыйОпыт < 0 Then
            If премВключен = True Then
                ОбычныйЦветКисти = кистьКрасныйТёмныйЦвет
            Else
                ОбычныйЦветКисти = кистьКрасныйЦвет
            End If
        End If

        If премиумОпыт > 0 Then
            If премВключен = True Then
                ОбычныйПремиумКисти = кистьЧисла
                m_имя_кредитов = New Bitmap(Объекты.FromSource("ui_main_result_expYes.png"))
            End If
        ElseIf премиумОпыт < 0 Then
            If премВключен = False Then
                ОбычныйПремиумКисти = кистьКрасныйТёмныйЦвет
            Else
                ОбычныйПремиумКисти = кистьКрасныйЦвет
            End If
        End If

        Dim sizeTab As SizeF = изображение.MeasureString(ДоПремиумаСтр, шрифт_univasekit)
        Dim sizePrem As SizeF = изображение.MeasureString(ПодПремиумомСтр, шрифт_univasekit)

        '----- рисуем
        изображение.DrawString(заголовок, Шрифт_кит38, If(заголовок = "Итого:", кистьИтого, кистьЗаголовка), 20, отступСверху)
        '-----Рисуем линии точки тире
        изображение.DrawString(точки_81, Шрифт_шк, кистьТочек, 22, отступСверху + 11)
        '-----Рисуем значок
        изображение.DrawString(ДоПремиумаСтр, шрифт_univasekit, ОбычныйЦветКисти, 325 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m01)
            изображение.DrawImage(m, 328, отступСверху, m01.Width, m01.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 438, отступСверху + 11)
        изображение.DrawString(ПодПремиумомСтр, шрифт_univasekit, ОбычныйПремиумКисти, 485 - sizePrem.Width, отступСверху)
        Using m_имя = New Bitmap(m_имя_кредитов)
            изображение.DrawImage(m_имя, 488, отступСверху, m01.Width, m01.Height)
        End Using

        ' Penalty and platoon rows pass False here, so the free-experience columns are left empty
        ' for them.
        If рисоватьСвободку = False Then Exit Sub
        '__________________________________________________________________
        '----------------- Рисовашка свободок
        '-------Рисуем обычную иконку свободного опыта
        If базоваяСвободка > 0 Then
            ' Free experience follows the same lighting rules, using the free-experience brush and
            ' the free-experience icons.
            If премВключен = False Then
                ОбычнаяСвободка = кистьСвободки
                m11 = New Bitmap(Объекты.FromSource("ui_main_result_freeExpYes.png"))
            End If
        ElseIf базоваяСвободка < 0 Then
            If премВключен = True Then
                ОбычнаяСвободка = кистьКрасныйТёмныйЦвет
            Else
                ОбычнаяСвободка = кистьКрасныйЦвет
            End If
        End If

        If премиумСвободка > 0 Then
            If премВключен = True Then
                ОбычнаяПремСвободка = кистьСвободки
                m_имя_кредитов1 = New Bitmap(Объекты.FromSource("ui_main_result_freeExpYes.png"))
            End If
        ElseIf премиумСвободка < 0 Then
            If премВключен = False Then
                ОбычнаяПремСвободка = кистьКрасныйТёмныйЦвет
            Else
                ОбычнаяПремСвободка = кистьКрасныйЦвет
            End If
        End If
        ' The free-experience numbers are formatted and measured only after the early exit, so
        ' rows without free experience never format them.
        Dim ДоПремиумаСтр1$ = ОбщиеМетоды.РазрядитьЧислоПробелами(базоваяСвободка)
        Dim ПодПремиумомСтр1$ = ОбщиеМетоды.РазрядитьЧислоПробелами(премиумСвободка)
        '-----Точки
        sizeTab = изображение.MeasureString(ДоПремиумаСтр1, шрифт_univasekit)
        sizePrem = изображение.MeasureString(ПодПремиумомСтр1, шрифт_univasekit)
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 340, отступСверху + 11)
        изображение.DrawString(ДоПремиумаСтр1, шрифт_univasekit, ОбычнаяСвободка, 390 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m11)
            изображение.DrawImage(m, 393, отступСверху, m11.Width, m11.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 498, отступСверху + 11)
        изображение.DrawString(ПодПремиумомСтр1, шрифт_univasekit, ОбычнаяПремСвободка, 550 - sizePrem.Width, отступСверху)
        Using m_имя = New Bitmap(m_имя_кредитов1)
            изображение.DrawImage(m_имя, 553, отступСверху, m_имя_кредитов1.Width, m_имя_кредитов1.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Multiplier row: shows "x" + value in all four columns. With premium on, only the premium
    ''' experience and premium free-experience columns get lit brushes and lit icons; otherwise only
    ''' the base pair does. The other pair keeps dim brushes and the "No" icons.
    ''' </summary>
    Public Sub НаписатьСтрокуМножителяОпыта(ByRef изображение As Graphics, заголовок$, множитель%,
              премВключен As Boolean, отступСверху%)
        Dim Объекты As New Cls_GetBitmap

        Dim ОбычныйЦветКисти As SolidBrush = кистьЗатемненногоЧисла 'Цвет кисти основного числа
        Dim ОбычныйПремиумКисти As SolidBrush = кистьЗатемненногоЧисла 'Обычный цвет кисти числа
        Dim ОбычнаяСвободка As SolidBrush = кистьЗатемненнойСвободки 'Обычный цвет кисти числа
        Dim ОбычнаяПремСвободка As SolidBrush = кистьЗатемненнойСвободки 'Обычный цвет кисти числа

        Dim Шрифт_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_univasekit As Font = Шрифты.Использовать_Univers_Medium(11)
        Dim Шрифт_шк As Font = Шрифты.Использовать_Cuprum_Regular(6)

        ' One measured width serves all four columns because the text is the same in each.
        Dim Множитель1 = "x" & множитель

        '__________________________________________________________________
        '----------------- Рисовашка опыта
        '-------Рисуем обычную иконку множителя
        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_result_expMultyplierNo.png"))
        Dim m11 As New Bitmap(Объекты.FromSource("ui_main_result_freeExpMultyplierNo.png"))
        Dim m_имя_кредитов1 = m01
        Dim m_имя_кредитов2 = m11
        ' Premium replaces the premium icons; without premium, the base icons are replaced
        ' instead, so exactly one pair shows the lit multiplier icons.
        If премВключен = True Then
            m_имя_кредитов1 = New Bitmap(Объекты.FromSource("ui_main_result_expMultyplier.png"))
            m_имя_кредитов2 = New Bitmap(Объекты.FromSource("ui_main_result_freeExpMultyplier.png"))
            ОбычныйПремиумКисти = кистьЧисла
            ОбычнаяПремСвободка = кистьСвободки
        Else
            m01 = New Bitmap(Объекты.FromSource("ui_main_result_expMultyplier.png"))
            m11 = New Bitmap(Объекты.FromSource("ui_main_result_freeExpMultyplier.png"))
            ОбычныйЦветКисти = кистьЧисла
            ОбычнаяСвободка = кистьСвободки
        End If

        Dim sizeTab As SizeF = изображение.MeasureString(Множитель1, шрифт_univasekit)

        '----- рисуем
        изображение.DrawString(заголовок, Шрифт_кит38, кистьЗаголовка, 20, отступСверху)
        '-----Рисуем линии точки тире
        изображение.DrawString(точки_81, Шрифт_шк, кистьТочек, 22, отступСверху + 11)
        '-----Рисуем значок
        изображение.DrawString(Множитель1, шрифт_univasekit, ОбычныйЦветКисти, 325 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m01)
            изображение.DrawImage(m, 328, отступСверху, m01.Width, m01.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 438, отступСверху + 11)
        изображение.DrawString(Множитель1, шрифт_univasekit, ОбычныйПремиумКисти, 485 - sizeTab.Width, отступСверху)

        Using m_имя = New Bitmap(m_имя_кредитов1)
            изображение.DrawImage(m_имя, 488, отступСверху, m01.Width, m01.Height)
        End Using
        '-----Рисуем линии точки тире
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 340, отступСверху + 11)
        изображение.DrawString(Множитель1, шрифт_univasekit, ОбычнаяСвободка, 390 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m11)
            изображение.DrawImage(m, 393, отступСверху, m11.Width, m11.Height)
        End Using

        '-----рисуем колонку премиума
        изображение.DrawString(точки_20, Шрифт_шк, кистьТочек, 498, отступСверху + 11)
        изображение.DrawString(Множитель1, шрифт_univasekit, ОбычнаяПремСвободка, 550 - sizeTab.Width, отступСверху)
        Using m_имя = New Bitmap(m_имя_кредитов2)
            изображение.DrawImage(m_имя, 553, отступСверху, m_имя_кредитов2.Width, m_имя_кредитов2.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Bonds row: title, long leader and the count right-aligned to 325 with the bond icon at 328.
    ''' There is no premium column.
    ''' </summary>
    Public Sub НаписатьСтрокуБон(ByRef изображение As Graphics, заголовок$, боны%, премВключен As Boolean, отступСверху%)
        Dim Объекты As New Cls_GetBitmap

        Dim шрифт_кит38 As Font = Шрифты.Использовать_Cuprum_Regular(11)
        Dim шрифт_univasekit As Font = Шрифты.Использовать_Univers_Medium(11)
        Dim Шрифт_шк As Font = Шрифты.Использовать_Cuprum_Regular(6)

        ' The count is converted to text as it is, without digit grouping.
        Dim двоеточиестр$ = боны

        '-------Рисуем иконку бон
        Dim m01 As New Bitmap(Объекты.FromSource("ui_main_result_crystall.png"))
        Dim sizeTab As SizeF = изображение.MeasureString(двоеточиестр, шрифт_univasekit)

        '----- рисуем
        изображение.DrawString(заголовок, шрифт_кит38, кистьЗаголовка, 20, отступСверху)
        '-----Рисуем линии точки тире
        изображение.DrawString(точки_81, Шрифт_шк, кистьТочек, 22, отступСверху + 11)
        '-----Рисуем значок
        изображение.DrawString(двоеточиестр, шрифт_univasekit, кистьЧисла, 325 - sizeTab.Width, отступСверху)
        Using m = New Bitmap(m01)
            изображение.DrawImage(m, 328, отступСверху, m01.Width, m01.Height)
        End Using
    End Sub

    ''' <summary>
    ''' Group plate: the plate picture at (1, y) and the title at (20, y + 4), with a four-direction
    ''' outline in the background colour under the header colour.
    ''' </summary>
    Public Sub НаложитьБольшуюПлашку(ByRef изображение As Graphics, заголовок$, отступитьВниз%)
        Dim Объекты As New Cls_GetBitmap

        Using m01 = New Bitmap(Объекты.FromSource("ui_commonResult_resultPlate.png"))
            изображение.DrawImage(m01, 1, отступитьВниз, m01.Width, m01.Height)
        End Using
        изображение.DrawString(заголовок, Шрифты.Использовать_Univers_Medium(13), кистьФона, 20, отступитьВниз + 3)
        изображение.DrawString(заголовок, Шрифты.Использовать_Univers_Medium(13), кистьФона, 20, отступитьВниз + 5)
        изображение.DrawString(заголовок, Шрифты.Использовать_Univers_Medium(13), кистьФона, 19, отступитьВниз + 4)
        изображение.DrawString(заголовок, Шрифты.Использовать_Univers_Medium(13), кистьФона, 21, отступитьВниз + 4)
        изображение.DrawString(заголовок, Шрифты.Использовать_Univers_Medium(13), кистьБольшогоЗаголовка, 20, отступитьВниз + 4)

    End Sub

End Class
End Namespace
