' Draws players' movement routes from the open replay onto bitmaps for three views: the author
' with squad mates for the main form, all players for the chronicle, and one player with kills for
' the battle details form. Each public method first parses the map size string into the four
' shared size fields, which every private drawing method then reads to turn game coordinates into
' 900×900 pixels. Routes are cut into pieces wherever two points lie more than 20 pixels apart,
' and each piece is drawn as a wide background curve under a thin line curve. Skulls and kill
' icons are placed at the last recorded coordinate of the tank concerned.
Namespace source
Public Class Cls_Draw_Routes
    ''' <summary>
    ''' Set again by each public method before any drawing; Calculate_X and Calculate_Y read them,
    ''' so a private drawing method called before that parse would use the previous map's values.
    ''' </summary>
    Private sizeX, sizeY,
        compensX, compensY As Integer

    Private Structure ColorPacks

        ''' <summary>
        ''' Each role has a background colour for wide strokes and a line colour for the thin stroke
        ''' drawn on top of it.
        ''' </summary>
        Public Shared союзникФон As Color = Color.FromArgb(91, 225, 0),
               союзникЛин As Color = Color.FromArgb(91, 127, 0),
               противникФон As Color = Color.FromArgb(255, 151, 137),
               противникЛин As Color = Color.FromArgb(255, 0, 0),
               самФон As Color = Color.FromArgb(255, 238, 58),
               самЛин As Color = Color.FromArgb(140, 16, 0),
               взводный1Фон As Color = Color.FromArgb(124, 205, 255),
               взводный1Лин As Color = Color.FromArgb(0, 38, 255),
               взводный2Фон As Color = Color.FromArgb(250, 168, 255),
               взводный2Лин As Color = Color.FromArgb(178, 0, 255)

        ''' <summary>
        ''' The values equal their names and are compared by Select Case in the lookups below, so
        ''' any other string matches no case.
        ''' </summary>
        Public Structure [Type]
            Public Shared союзник As String = "союзник",
                             противник As String = "противник",
                             авторРеплея As String = "авторРеплея",
                             совзводный1 As String = "совзводный1",
             совзводный2 As String = "совзводный2"
        End Structure

        ''' <summary>
        ''' Writes the role's colour pair into both ByRef arguments; a type that matches no case
        ''' leaves the caller's colours unchanged.
        ''' </summary>
        Public Shared Sub ПолучитьЦвета(ByRef фон As Color, ByRef линия As Color, тип As String)

            Select Case тип
                Case [Type].авторРеплея
                    SetSelf(фон, линия)
                Case [Type].противник
                    SetEnemy(фон, линия)
                Case [Type].совзводный1
                    SetSquader1(фон, линия)
                Case [Type].совзводный2
                    SetSquader2(фон, линия)
                Case [Type].союзник
                    SetAlly(фон, линия)
            End Select

        End Sub

        ''' <summary>
        ''' Loads the death marker for a role as a new Bitmap that the caller must dispose; any
        ''' unmatched type gets the ally image.
        ''' </summary>
        Public Shared Function ПолучитьЧереп(тип As String) As Bitmap
            Dim ad As New Cls_GetBitmap
            Select Case тип
                Case [Type].авторРеплея
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_dead_self.png", False))
                Case [Type].противник
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_dead_enemy.png", False))
                Case [Type].совзводный1
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_dead_squader1.png", False))
                Case [Type].совзводный2
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_dead_squader2.png", False))
                Case Else
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_dead_ally.png", False))
            End Select
        End Function

        ''' <summary>
        ''' Same pattern as ПолучитьЧереп but with the on-map kill icons, again falling back to the
        ''' ally image.
        ''' </summary>
        Public Shared Function ПолучитьФраг(тип As String) As Bitmap
            Dim ad As New Cls_GetBitmap
            Select Case тип
                Case [Type].авторРеплея
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_deadSelfOnMap.png", False))
                Case [Type].противник
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_killOnMap.png", False))
                Case [Type].совзводный1
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_deadSq1OnMap.png", False))
                Case [Type].совзводный2
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_deadSq2OnMap.png", False))
                Case Else
                    Return New Bitmap(ad.FromSource("ui_minimap_obj_deadOnMap.png", False))
            End Select
        End Function

        ''' <summary>
        ''' These five setters are the only writers of the colour pairs, called from ПолучитьЦвета.
        ''' </summary>
        Public Shared Sub SetAlly(ByRef фон As Color, ByRef линия As Color)
            фон = союзникФон
            линия = союзникЛин
        End Sub
        Public Shared Sub SetEnemy(ByRef фон As Color, ByRef линия As Color)
            фон = противникФон
            линия = противникЛин
        End Sub
        Public Shared Sub SetSelf(ByRef фон As Color, ByRef линия As Color)
            фон = самФон
            линия = самЛин
        End Sub
        Public Shared Sub SetSquader1(ByRef фон As Color, ByRef линия As Color)
            фон = взводный1Фон
            линия = взводный1Лин
        End Sub
        Public Shared Sub SetSquader2(ByRef фон As Color, ByRef линия As Color)
            фон = взводный2Фон
            линия = взводный2Лин
        End Sub

    End Structure

    Sub New()
    End Sub

    ''' <summary>
    ''' Scales the distance of coordX from mapX to a 0–900 range: with mapX −400, allX 800 and
    ''' coordX 100 the result is 500/800×900 = 562.5, stored in an Integer as 562 by
    ''' round-half-to-even.
    ''' </summary>
    Private Function Calculate_X(mapX As Integer, allX As Integer, coordX As Integer)
        Dim s As Integer = ((-1 * (mapX - coordX)) / allX) * 900
        Return s
    End Function
    ''' <summary>
    ''' Unlike X, the sign is flipped so larger game Y gives a smaller pixel Y: mapY 400, allY 800,
    ''' coordY 100 gives 300/800×900 = 337.5, stored as 338.
    ''' </summary>
    Private Function Calculate_Y(mapY As Integer, allY As Integer, coordY As Integer)
        Dim s As Integer = (mapY - coordY) / allY * 900
        Return s
    End Function
    ''' <summary>
    ''' The Using block frees the skull bitmap once it has been drawn; nothing is drawn for a living
    ''' author.
    ''' </summary>
    Private Sub НарисоватьМестоУничтоженияАвтораРеплея(battle_id As String, ByRef изображение As Graphics)

        Using череп As New Bitmap(New Cls_GetBitmap().FromSource("ui_minimap_obj_dead_self.png", False))
            НарисоватьМестоУничтоженияУчастникаБоя(battle_id, изображение, череп)
        End Using

    End Sub

    ''' <summary>
    ''' Builds a 512×317 canvas with the author and squad map in a 300×300 square at x 207, y 12.
    ''' </summary>
    Public Function ПолучитьМаршрутыДляГлавнойФормы() As Bitmap
        Dim карта As New Bitmap(512, 317)

        Dim ldd = НарисоватьАвтораСоВзводными()

        Using g0 As Graphics = Graphics.FromImage(карта)
            ' Draws from a copy, so ldd can be disposed as soon as it has been scaled in.
            Using ort As New Bitmap(ldd)
                g0.DrawImage(ort, 12 + 195, 12, 300, 300)
            End Using
        End Using
        ldd.Dispose()
        Return карта
    End Function

    ''' <summary>
    ''' Needs no parse of its own, since НарисоватьОбеКоманды sets the size fields itself.
    ''' </summary>
    Public Function ПолучитьМаршрутыДляХроники() As Bitmap
        Return НарисоватьОбеКоманды()
    End Function

    ''' <summary>
    ''' Picks the colour role: the author first, then squad slots by list position, then team
    ''' comparison.
    ''' </summary>
    Private Function КтоЭтотИгрок(battle_id As String)

        If battle_id = ThisReplay.Author.BattleId Then
            Return ColorPacks.Type.авторРеплея
        Else

            If ThisReplay.Author.Squaders.Count > 0 Then
                ' Only positions 0 and 1 have roles; a later position or -1 falls through to the
                ' team check below.
                Select Case ThisReplay.Author.Squaders.IndexOf(battle_id)
                    Case 0
                        Return ColorPacks.Type.совзводный1
                    Case 1
                        Return ColorPacks.Type.совзводный2
                End Select
            End If

            Dim rere As Integer = ThisReplay.Author.Team
            ' Looks up the player's own team to compare with the author's; a differing team means
            ' enemy, otherwise ally.
            Dim вуду As Integer = ThisReplay.Arena.Gamers(battle_id).Team
            If вуду <> rere Then
                Return ColorPacks.Type.противник
            End If

            Return ColorPacks.Type.союзник
        End If
    End Function

    ''' <summary>
    ''' Returns a blank 900×900 bitmap when the map has no size string.
    ''' </summary>
    Private Function НарисоватьАвтораСоВзводными() As Bitmap
        Dim карта As New Bitmap(900, 900)
        Dim header As Graphics = Graphics.FromImage(карта)

        Dim sizes As String = ThisReplay.Arena.MapPrefs.СтрокаРазмеров
        If sizes.Count = 0 Then
            header.Dispose()
            Return карта
        End If
        ' Fields 1 and 4 of the quote-separated string become the sizes, fields 2 and 5 the
        ' offsets.
        Dim splitSizes() As String = Split(sizes, "'")

        sizeX = splitSizes(1)
        sizeY = splitSizes(4)
        compensX = splitSizes(2)
        compensY = splitSizes(5)

        ' Second squad mate first, then the first, then the author, so later routes paint over
        ' earlier ones and the author ends on top.
        If ThisReplay.Author.Squaders.Count > 1 Then
            НарисоватьОдинМаршрутСФрагами(ThisReplay.Author.Squaders(1), header)
        End If

        If ThisReplay.Author.Squaders.Count > 0 Then
            НарисоватьОдинМаршрутСФрагами(ThisReplay.Author.Squaders(0), header)
        End If

        НарисоватьОдинМаршрутСФрагами(ThisReplay.Author.BattleId, header)

        header.Dispose()
        Return карта
    End Function

    ''' <summary>
    ''' Draws one route with start and end markers and, for the author only, kill icons; then places
    ''' a skull if the player ended dead.
    ''' </summary>
    Private Sub НарисоватьОдинМаршрутСФрагами(battle_id As String, ByRef изображение As Graphics)

        ' Players without recorded movement get nothing, not even a skull.
        If Not ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(battle_id) Then Return

        Dim имяФона As String = КтоЭтотИгрок(battle_id)
        Dim фон As Color = Nothing, линия As Color = Nothing

        ColorPacks.ПолучитьЦвета(фон, линия, имяФона)

        Dim map_skull As Bitmap = ColorPacks.ПолучитьЧереп(имяФона)

        Dim listus As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(battle_id)

        ' A missing isAlive_END tag defaults to "1", so the player counts as alive; only "1" or
        ' "true" mean alive.
        Dim isAlive As Boolean = False, alive_flag As String = If(ThisReplay.Arena.Gamers(battle_id).Tags.ContainsKey("isAlive_END"), ThisReplay.Arena.Gamers(battle_id).Tags("isAlive_END"), "1")
        If alive_flag = "1" Or alive_flag = "true" Then isAlive = True

        ' Stays -1 unless the route has two or more points, which keeps the skull test below false
        ' for short routes.
        Dim popX As Integer = -1, popY As Integer = -1

        If listus.Count > 0 Then

            Dim Points() As PointF = Nothing
            ' Sized to the coordinate count, so indexes match between listus and Points.
            ReDim Points(listus.Count - 1)

            Dim indexesRestart As New ArrayList

            Dim tmpX As Integer = -100,
                tmpY As Integer = -100

            ' Each entry is "x|y"; the parts are converted to Integer when passed to the Calculate
            ' functions.
            For i As Integer = 0 To listus.Count - 1

                Dim split1() As String = Split(listus(i), "|")

                Dim X As Integer = Calculate_X(compensX, sizeX, split1(0))
                Dim Y As Integer = Calculate_Y(compensY, sizeY, split1(1))

                ' A jump above 20 pixels on either axis opens a new piece; the seed of −100,−100
                ' makes the first point usually open one too.
                If Math.Abs(X - tmpX) > 20 Or Math.Abs(Y - tmpY) > 20 Then
                    indexesRestart.Add(i)
                End If

                tmpX = X
                tmpY = Y

                Points(i) = New PointF(X, Y)
            Next

            ' The final index closes the last piece; if it is already the last start, the
            ' duplicate gives a negative length that the loop skips.
            indexesRestart.Add(listus.Count - 1)

            ' The start point is marked by a 14×14 square in the background colour, later topped
            ' by an 8×8 square in the line colour.
            Dim meX As Integer = Points(0).X,
                meY As Integer = Points(0).Y,
                meSize As New Size(14, 14), ellipseRect As New Rectangle(New Point(meX - 7, meY - 7), meSize)

            ' Enemy routes get no start square.
            If имяФона <> ColorPacks.Type.противник Then
                изображение.DrawRectangle(New Pen(фон, 7), ellipseRect)
            End If

            ' если координат на этом треке больше чем одна, то рисуем маршрут
            If listus.Count > 1 Then
                popX = Points(Points.Count - 1).X
                popY = Points(Points.Count - 1).Y

                Dim elSize As New SizeF(14, 14), poPoint As New RectangleF(New PointF(popX - 7, popY - 7), elSize)

                ' The large end circle appears only for a player still alive at the end.
                If isAlive Then изображение.DrawEllipse(New Pen(фон, 7), poPoint)

                ' With only one start plus the closing index, the whole route is one curve drawn
                ' in the Else branch.
                If indexesRestart.Count > 2 Then

                    For u As Integer = 0 To indexesRestart.Count - 2

                        Dim part_1 As Integer = CInt(indexesRestart(u))
                        ' Worked case: 6 points with a jump at 3 give starts [0,3,5]; the first
                        ' pass copies points 0–1, the second copies only point 3.
                        Dim part_2 As Integer = CInt(CInt(indexesRestart(u + 1)) - part_1 - 1) ' отнимаем еще 1, т.к. в цикле не учитываем последнюю точку и она добавляется в первой точке нового цикла
                        If part_2 < 1 Then Continue For
                        ' Copies the piece out so DrawCurve gets only that stretch; a piece of one
                        ' point is skipped since a curve needs two.
                        Dim newPoints(part_2 - 1) As PointF : Array.ConstrainedCopy(Points, part_1, newPoints, 0, part_2)

                        If newPoints.Count > 1 Then

                            Using перо1 As New Pen(фон, 8), перо2 As New Pen(линия, 2)
                                изображение.DrawCurve(перо1, newPoints)
                                изображение.DrawCurve(перо2, newPoints)
                            End Using

                        Else
                            Continue For
                        End If
                    Next
                Else
                    изображение.DrawCurve(New Pen(фон, 8), Points)
                    изображение.DrawCurve(New Pen(линия, 2), Points)
                End If

                ' The small inner circle in the line colour sits over the large end circle drawn
                ' earlier.
                If isAlive Then
                    Dim elSize2 As New SizeF(6, 6), poPoint2 As New RectangleF(New PointF(popX - 3, popY - 3), elSize2)
                    изображение.DrawEllipse(New Pen(линия, 3), poPoint2)
                End If
            End If

            ' Drawn after the curves so the start square stays visible over the route.
            If имяФона <> ColorPacks.Type.противник Then

                meSize = New Size(8, 8)
                ellipseRect = New Rectangle(New Point(meX - 4, meY - 4), meSize)

                изображение.DrawRectangle(New Pen(линия, 7), ellipseRect)
            End If

        End If

        ' Kill icons are drawn only for the replay author's route. Other players skip them and
        ' go on to the skull below.
        If имяФона = ColorPacks.Type.авторРеплея Then
        '
        ' для автора реплея собираем дополнительное изображение с возможными фрагами
        Dim кол As Integer = Convert.ToInt32(ThisReplay.Arena.Gamers(battle_id).Result.Фрагов)
        ' The kill count is checked before either source is read, so an author with zero kills
        ' gets no icons.
        If кол > 0 Then

            ' A UI setting chooses between the ordered list of killed ids and the dictionary keyed
            ' by killed id.
            If ThisReplay.UI_Prefs.РисоватьБоевуюЭффективностьПоСпискам Then
                ' работаем по СПИСКУ Фрагов автора реплея
                For Each eldar_id As String In ThisReplay.Arena.Gamers(battle_id).Result.СписокУбитых
                    ' проверяем, чтобы каких-нибудь Фальшфрагов не было
                    If ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(eldar_id) Then
                        ' да, в списке есть нужный ID, тогда получаем его ряд координат
                        Dim lisa As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(eldar_id)
                        ' берем самую последнюю в списке, ведь танк мертв, более новых координат нет
                        Dim split3() As String = Split(lisa(lisa.Count - 1), "|")

                        ' The −30, −21 offset shifts the icon from the killed tank's last
                        ' coordinate.
                        Dim frag_point As New PointF(Calculate_X(compensX, sizeX, split3(0)) - 30, Calculate_Y(compensY, sizeY, split3(1)) - 21)
                        ' получаем эльдар.имя
                        Dim Тип As String = КтоЭтотИгрок(eldar_id)
                        ' The icon style follows the killed player's role as seen from the author.
                        Using картинка As Bitmap = ColorPacks.ПолучитьФраг(Тип)
                            ' кладем выстрел (образ фрага) на карту
                            изображение.DrawImage(картинка, frag_point)
                        End Using
                    Else
                        Continue For
                    End If
                Next
            Else
                ' работаем по СЛОВАРЮ Фрагов автора реплея
                For Each kvp As KeyValuePair(Of String, String) In ThisReplay.Arena.Gamers(battle_id).Result.УбитыеЭтимИгроком
                    ' Only the key is used; the dictionary value is ignored here.
                    Dim eldar_id = kvp.Key
                    If ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(eldar_id) Then
                        Dim lisa As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(eldar_id)
                        Dim split3() As String = Split(lisa(lisa.Count - 1), "|")
                        Dim frag_point As New PointF(Calculate_X(compensX, sizeX, split3(0)) - 30, Calculate_Y(compensY, sizeY, split3(1)) - 21)
                        Dim Тип As String = КтоЭтотИгрок(eldar_id)
                        Using картинка As Bitmap = ColorPacks.ПолучитьФраг(Тип)
                            изображение.DrawImage(картинка, frag_point)
                        End Using
                    Else
                        Continue For
                    End If
                Next
            End If

        End If
        End If
        ' раз в версии 0.9.15 автор реплея погибает не всегда, то добавляем проверку, что автор жив. Если жив, то черепаху не ставим.
        If Not isAlive And popX > 0 And popY > 0 Then
            ' Reached only for a player who is dead and whose last point lies at positive pixel
            ' coordinates.
            Dim placeSkull = New PointF(popX - 30, popY - 22)
            изображение.DrawImage(map_skull, placeSkull)
        End If
        ' Disposed here because it is loaded at the top whether or not it is drawn.
        map_skull.Dispose()

    End Sub


    ''' <summary>
    ''' Draws every player: enemies first, then allies, then the squad and the author on top,
    ''' finishing with the author's skull.
    ''' </summary>
    Private Function НарисоватьОбеКоманды() As Bitmap

        Dim карта As New Bitmap(900, 900)
        Dim header As Graphics = Graphics.FromImage(карта)

        Dim sizes As String = ThisReplay.Arena.MapPrefs.СтрокаРазмеров
        If sizes.Count = 0 Then
            header.Dispose()
            Return карта
        End If
        Dim splitSizes() As String = Split(sizes, "'")

        sizeX = splitSizes(1)
        sizeY = splitSizes(4)
        compensX = splitSizes(2)
        compensY = splitSizes(5)

        ' Enemies are any player whose team tag differs from the author's team; allies leave out
        ' the author and squad mates, who are drawn separately later.
        Dim командаВрагов, командаСоюзников As New List(Of String)
        Dim автор_team = ThisReplay.Author.Team
        For Each kvp As KeyValuePair(Of String, Cls_WR_Gamer) In ThisReplay.Arena.Gamers
            Dim player_id = kvp.Key
            ' Reads the team tag directly, so every player in Gamers must carry a "team" tag.
            Dim team_Player As String = ThisReplay.Arena.Gamers(player_id).Tags("team")
            ' проверяем на принадлежность к врагам
            If team_Player <> автор_team Then
                командаВрагов.Add(player_id)
            Else
                ' танк в команде, отсеиваем автора реплея и его взводных
                If player_id <> ThisReplay.Author.BattleId AndAlso
                    Not ThisReplay.Author.Squaders.Contains(player_id) Then
                    командаСоюзников.Add(player_id)
                End If
            End If
        Next

        '--------------- НАЧИНАЕМ рисовать List(of String)-------------------
        Dim фон As Color = Color.White, линия As Color = Color.Black

        ' Enemy routes use plain curves without markers, so their starts and ends stay unmarked.
        ColorPacks.ПолучитьЦвета(фон, линия, ColorPacks.Type.противник)

        For Each s As String In командаВрагов
            НарисоватьОдинМаршрутЛиниями(s, фон, линия, header)
        Next

        ' The same two variables are refilled for each role before its routes are drawn.
        ColorPacks.ПолучитьЦвета(фон, линия, ColorPacks.Type.союзник)

        For Each s As String In командаСоюзников
            НарисоватьОдинПростойМаршрут(s, фон, линия, header)
        Next
        ' На этом карта ПРОСТЫХ машин заполнена
        '-------------------Старшие узлы подсвечиваем--------------------

        If ThisReplay.Author.Squaders.Count > 1 Then
            ' Squad routes are drawn after all allies so their colours remain visible.
            ColorPacks.ПолучитьЦвета(фон, линия, ColorPacks.Type.совзводный2)
            Dim vasya = ThisReplay.Author.Squaders(1)
            НарисоватьОдинПростойМаршрут(vasya, фон, линия, header)
        End If

        If ThisReplay.Author.Squaders.Count > 0 Then
            ColorPacks.ПолучитьЦвета(фон, линия, ColorPacks.Type.совзводный1)
            Dim petya = ThisReplay.Author.Squaders(0)
            НарисоватьОдинПростойМаршрут(petya, фон, линия, header)
        End If

        ' The author's route and skull go last, above every other route.
        ColorPacks.ПолучитьЦвета(фон, линия, ColorPacks.Type.авторРеплея)

        НарисоватьОдинПростойМаршрут(ThisReplay.Author.BattleId, фон, линия, header)

        НарисоватьМестоУничтоженияАвтораРеплея(ThisReplay.Author.BattleId, header)

        header.Dispose()
        Return карта
    End Function

    ''' <summary>
    ''' Draws only the given player's route, with kill icons if the player is the author, scaled
    ''' into a 334×334 square inside a 355×355 canvas.
    ''' </summary>
    Public Function ПолучитьМаршрутДляФормыДеталейБоя(battle_id As String) As Bitmap

        Dim карта As New Bitmap(355, 355)

        Dim sizes As String = ThisReplay.Arena.MapPrefs.СтрокаРазмеров
        ' Returns the blank canvas before the size fields are set, so they keep the previous
        ' values.
        If sizes.Count = 0 Then Return карта
        Dim splitSizes() As String = Split(sizes, "'")

        sizeX = splitSizes(1)
        sizeY = splitSizes(4)
        compensX = splitSizes(2)
        compensY = splitSizes(5)

        Dim фон As Color = Color.White, линия As Color = Color.Black

        ' Drawn at full 900×900 first, so the pixel maths matches the other views, then shrunk.
        Dim header As New Bitmap(900, 900), header_g As Graphics = Graphics.FromImage(header)

        НарисоватьОдинМаршрутСФрагами(battle_id, header_g)
        header_g.Dispose()

        Using g0 As Graphics = Graphics.FromImage(карта)
            Using ort As New Bitmap(header)
                ' определяем рамку, в которой покажем маршрут
                g0.DrawImage(ort, 14, 14, 334, 334)
            End Using
        End Using
        ' The source bitmap is freed only after the Using copy has been drawn.
        header.Dispose()

        Return карта
    End Function


    ''' <summary>
    ''' This uses the size fields set by the calling method and draws nothing for a player who is
    ''' alive or has no recorded route.
    ''' </summary>
    Private Sub НарисоватьМестоУничтоженияУчастникаБоя(battle_id As String, ByRef изображение As Graphics, картинкаМеста As Bitmap)

        ' Reads the same tag as the route methods, and a missing tag again counts as alive.
        Dim isAlive As Boolean = False, alive_flag As String = If(ThisReplay.Arena.Gamers(battle_id).Tags.ContainsKey("isAlive_END"), ThisReplay.Arena.Gamers(battle_id).Tags("isAlive_END"), "1")
        If alive_flag = "1" Or alive_flag = "true" Then isAlive = True
        ' если танк жив, не рисуем череп
        If isAlive Then Return
        If Not ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(battle_id) Then Return
        ' находим последние координаты хозяина танка
        Dim lisa As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(battle_id)

        ' A dead tank has no later coordinate, so the last entry of its route is where it died.
        Dim split3() As String = Split(lisa(lisa.Count - 1), "|")

        Dim И_X As Integer = Calculate_X(compensX, sizeX, split3(0))
        Dim И_Y As Integer = Calculate_Y(compensY, sizeY, split3(1))

        ' Same −30, −21 offset as the kill icons, so the image lands at the same spot.
        Dim frag_point As New PointF(И_X - 30, И_Y - 21)

        изображение.DrawImage(картинкаМеста, frag_point)

    End Sub

    ''' <summary>
    ''' Draws a route with start and end markers in the given colours; unlike
    ''' НарисоватьОдинМаршрутСФрагами it always marks the end and never draws kill icons or skulls.
    ''' </summary>
    Private Sub НарисоватьОдинПростойМаршрут(battle_id As String, цветФона As Color, цветЛинии As Color, ByRef изображение As Graphics)

        If Not ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(battle_id) Then Return

        Dim loco As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(battle_id)

        Dim Points() As PointF = Nothing
        ' For an empty list this gives an empty array, and the Count check below then skips all
        ' drawing.
        ReDim Points(loco.Count - 1)

        Dim tmpX As Integer = -100,
            tmpY As Integer = -100

        Dim indexesRestart As New ArrayList

        ' РЕСТАВРАЦИЯ МАРШРУТА

        For i As Integer = 0 To loco.Count - 1

            Dim tipus() As String = Split(loco(i), "|")

            Dim X As Integer = Calculate_X(compensX, sizeX, tipus(0))
            Dim Y As Integer = Calculate_Y(compensY, sizeY, tipus(1))

            If Math.Abs(X - tmpX) > 20 Or Math.Abs(Y - tmpY) > 20 Then
                indexesRestart.Add(i)
            End If

            tmpX = X
            tmpY = Y

            Points(i) = New PointF(X, Y)
        Next

        ' Closes the last piece; see the same step in НарисоватьОдинМаршрутСФрагами.
        indexesRestart.Add(loco.Count - 1)

        If loco.Count > 0 Then

            Dim meX As Integer = Points(0).X,
                meY As Integer = Points(0).Y,
                meSize As New Size(14, 14), ellipseRect As New Rectangle(New Point(meX - 7, meY - 7), meSize)

            изображение.DrawRectangle(New Pen(цветФона, 7), ellipseRect)

            ' A single point gets only the start squares and no end circles.
            If loco.Count > 1 Then

                Dim popX As Integer = Points(Points.Count - 1).X,
                    popY As Integer = Points(Points.Count - 1).Y

                Dim elSize As New SizeF(14, 14), poPoint As New RectangleF(New PointF(popX - 7, popY - 7), elSize)

                изображение.DrawEllipse(New Pen(цветФона, 7), poPoint)

                ' Two or fewer entries mean the route has no internal jump, so it is drawn as one
                ' curve.
                If indexesRestart.Count > 2 Then
                    For u As Integer = 0 To indexesRestart.Count - 2
                        Dim part_1 As Integer = CInt(indexesRestart(u))
                        Dim part_2 As Integer = CInt(CInt(indexesRestart(u + 1)) - part_1 - 1) ' отнимаем еще 1, т.к. в цикле не учитываем последнюю точку и она добавляется в первой точке нового цикла
                        ' Drops empty and negative pieces, such as the one left when the last
                        ' point itself opened a new piece.
                        If part_2 < 1 Then Continue For
                        Dim newPoints(part_2 - 1) As PointF : Array.ConstrainedCopy(Points, part_1, newPoints, 0, part_2)

                        If newPoints.Count > 1 Then
                            изображение.DrawCurve(New Pen(цветФона, 8), newPoints)
                            изображение.DrawCurve(New Pen(цветЛинии, 2), newPoints)
                        Else
                            Continue For
                        End If
                    Next
                Else
                    изображение.DrawCurve(New Pen(цветФона, 8), Points)
                    изображение.DrawCurve(New Pen(цветЛинии, 2), Points)
                End If


                ' Inner end circle, drawn after the curves so it sits on top.
                Dim elSize2 As New SizeF(6, 6), poPoint2 As New RectangleF(New PointF(popX - 3, popY - 3), elSize2)

                изображение.DrawEllipse(New Pen(цветЛинии, 3), poPoint2)

            End If

            ' Reuses the start variables for the smaller inner square.
            meSize = New Size(8, 8)
            ellipseRect = New Rectangle(New Point(meX - 4, meY - 4), meSize)

            изображение.DrawRectangle(New Pen(цветЛинии, 7), ellipseRect)

        End If

    End Sub

    ''' <summary>
    ''' Draws only the piecewise curves for a route, with no start or end markers; used for enemies
    ''' in the chronicle view.
    ''' </summary>
    Private Sub НарисоватьОдинМаршрутЛиниями(battle_id As String, цветФона As Color, цветЛинии As Color, ByRef изображение As Graphics)

        If Not ThisReplay.BinaryPart.MovingCoordinates.ContainsKey(battle_id) Then Return

        Dim loco As List(Of String) = ThisReplay.BinaryPart.MovingCoordinates(battle_id)

        Dim Points() As PointF = Nothing
        ReDim Points(loco.Count - 1)

        Dim tmpX As Integer = -100,
            tmpY As Integer = -100

        Dim indexesRestart As New ArrayList


        For i As Integer = 0 To loco.Count - 1

            Dim tipus() As String = Split(loco(i), "|")

            Dim X As Integer = Calculate_X(compensX, sizeX, tipus(0))
            Dim Y As Integer = Calculate_Y(compensY, sizeY, tipus(1))

            If Math.Abs(X - tmpX) > 20 Or Math.Abs(Y - tmpY) > 20 Then
                indexesRestart.Add(i)
            End If

            tmpX = X
            tmpY = Y

            Points(i) = New PointF(X, Y)
        Next

        indexesRestart.Add(loco.Count - 1)

        ' Routes with fewer than two points draw nothing here.
        If loco.Count > 0 Then

            If loco.Count > 1 Then

                ' As in the other route methods, each piece is drawn wide in the background colour
                ' and then thin in the line colour.
                If indexesRestart.Count > 2 Then

                    For u As Integer = 0 To indexesRestart.Count - 2
                        Dim part_1 As Integer = CInt(indexesRestart(u))
                        Dim part_2 As Integer = CInt(CInt(indexesRestart(u + 1)) - part_1 - 1) ' отнимаем еще 1, т.к. в цикле не учитываем последнюю точку и она добавляется в первой точке нового цикла
                        If part_2 < 1 Then Continue For
                        Dim newPoints(part_2 - 1) As PointF : Array.ConstrainedCopy(Points, part_1, newPoints, 0, part_2)

                        If newPoints.Count > 1 Then
                            изображение.DrawCurve(New Pen(цветФона, 8), newPoints)
                            изображение.DrawCurve(New Pen(цветЛинии, 2), newPoints)
                        Else
                            Continue For
                        End If
                    Next

                Else
                    изображение.DrawCurve(New Pen(цветФона, 8), Points)
                    изображение.DrawCurve(New Pen(цветЛинии, 2), Points)
                End If

            End If

        End If

    End Sub

End Class

End Namespace
