' Keeps per-player rating statistics in nine parallel ArrayLists (ID, WG rating, WN8, EFF, win
' percent, battle count, last battle, fetch stamp, current nickname), where index i in every list
' describes the same player and readers find that index with arrStatID.IndexOf. Entries come from
' three sources: the pipe-separated cache file read by ЗагрузкаСтатистикиИзКэша, a rating site
' parsed by СкачатьСтату, and per-tank stats from the game API turned into EFF and WN8 by the
' ПосчитатьРейтинги routines. Every writer appends one value to each list while holding
' блокировкаМассивов, which keeps the lists aligned. СохранитьСтатистикувКэш writes the same nine
' fields back in the order the loader expects. The rating routines depend on the tank tables
' idForEFFarray/infoForEff and idForWn8array/infoForWn8;
' СкачатьДанные_и_СгенерироватьМассивыДанныхДляРасчётаРейтингов writes array declarations of this
' kind as source text to a file.
Imports System.Text.RegularExpressions

Namespace WotReplaysReader
Module Статистика

    ' нижняя граница диапазона
    Private Const WN8_1_very_bad As Integer = 0
    ''' <summary>
    ''' The Set*color functions compare with a strict greater-than, so a value equal to a bound
    ''' falls into the band below it: WN8 399 gets col_1_very_bad and 400 gets col_2_bad.
    ''' </summary>
    Private Const WN8_2_bad As Integer = 399
    Private Const WN8_3_normal As Integer = 899
    Private Const WN8_4_good As Integer = 1469
    Private Const WN8_5_very_good As Integer = 2179
    Private Const WN8_6_unique As Integer = 2879

    ''' <summary>
    ''' Bands for SetEFcolor; for example EFF 1100 is above 874 but not above 1174, so it gets
    ''' col_3_normal.
    ''' </summary>
    Private Const EFF_1_very_bad As Integer = 0
    Private Const EFF_2_bad As Integer = 609
    Private Const EFF_3_normal As Integer = 874
    Private Const EFF_4_good As Integer = 1174
    Private Const EFF_5_very_good As Integer = 1539
    Private Const EFF_6_unique As Integer = 1879

    ''' <summary>
    ''' Bands for SetWGRcolor; for example WGR 8295 is above 6514 but not above 8729, so it gets
    ''' col_4_good.
    ''' </summary>
    Private Const WGR_1_very_bad As Integer = 0
    Private Const WGR_2_bad As Integer = 2554
    Private Const WGR_3_normal As Integer = 4434
    Private Const WGR_4_good As Integer = 6514
    Private Const WGR_5_very_good As Integer = 8729
    Private Const WGR_6_unique As Integer = 10174

    ''' <summary>
    ''' Win bands are Doubles, but arrStatWin holds whole percents after rounding, so a site value
    ''' of 46.04 becomes 46, stays below 46.4 and gets col_1_very_bad.
    ''' </summary>
    Private Const WIN_1_very_bad As Double = 0
    Private Const WIN_2_bad As Double = 46.4
    Private Const WIN_3_normal As Double = 48.4
    Private Const WIN_4_good As Double = 52.4
    Private Const WIN_5_very_good As Double = 57.4
    Private Const WIN_6_unique As Double = 64.4


    ''' <summary>
    ''' кеш результатов запросов ко всем танкам к которым 
    ''' обращается к серверу ВГ, чтобы не делать новых
    ''' запросов если уже игрок уже запрашивался
    ''' </summary>
    Friend кешРезультатовВсехИгроков As String

    ''' <summary>
    ''' здесь храняться основные элементы для расчёта статистики:
    ''' - массив ID гейме с разными тегами
    ''' </summary>
    Friend arrStatID As New ArrayList
    ''' <summary>
    ''' - массив ID ВГ 
    ''' </summary>
    Friend arrStatWG As New ArrayList
    ''' <summary>
    ''' - массив рассчитанных значений ВН8
    ''' </summary>
    Friend arrStatWN8 As New ArrayList
    ''' <summary>
    ''' - массив рассчитанных значений EFF 
    ''' </summary>
    Friend arrStatEFF As New ArrayList
    ''' <summary>
    ''' - массив рассчитанных значений Процент побед
    ''' </summary>
    Friend arrStatWin As New ArrayList
    ''' <summary>
    ''' - массив количества боёв
    ''' </summary>
    Friend arrStatCount As New ArrayList
    ''' <summary>
    ''' - массив даты последнего боя переведённый в тип дата
    ''' </summary>
    Friend arrStatDate As New ArrayList
    ''' <summary>
    ''' - массив даты анализа игрока в минутах, а конкретней 201504121225
    ''' где первые 8 знаков дата по формату год/день/месяц, а последние 4 знака
    '''  часы и минуты
    ''' </summary>
    Friend arrStatParseDate As New ArrayList
    ''' <summary>
    ''' - массив последнего актуального ника игрока 
    ''' </summary>
    Friend arrStatActualName As New ArrayList

    Friend arrStatQueue As New ArrayList

    ''' <summary>
    ''' файл с кэшем статистики игроков
    ''' </summary>
    Friend ФайлКешаСтатистики As String = ПутьДляНастроечныхФайлов & "\statscache"

    ''' <summary>
    ''' Receives two shapes of entry: bare IDs from СтатистикаНеосновногоИгрокаДоступна and
    ''' "ID|nickname" strings from СкачатьТекущийНикWgApi, so whoever consumes the queue has to
    ''' handle both.
    ''' </summary>
    Friend очередьНеосновныхНиков As New ArrayList


    Friend очередьОсновныхНиков As New ArrayList

    ' массив для предотвращения повтороной проверки
    ' составляется из очередиНеосновныхНиков и очередиОсновныхНиков
    ' а также люди из базы
    Friend обработанныеID As New ArrayList

    ''' <summary>
    ''' One text line is added per СкачатьСтату call, whether or not it succeeded;
    ''' СохранитьРезультатКонтроля writes them all out and empties the list.
    ''' </summary>
    Friend контрольВремениВыполнения As New ArrayList

    ''' <summary>
    ''' сайт, с которого берётся стата
    ''' 1 - wargaming.ua
    ''' 2 - wots.com.ua
    ''' </summary>
    Dim сайтСкачиванияСтаты As Integer = 1

#Region " statistic "

    ''' <summary>
    ''' Writers set this to False while they append to the nine lists and back to True afterwards;
    ''' they take блокировкаМассивов first and only then look at the flag.
    ''' </summary>
    Friend массивыСвободныДляЗаписи As Boolean = True

    ''' <summary>
    ''' Shared by СкачатьСтату, ПосчитатьРейтинги and ПосчитатьРейтинги_версия2, so only one of them
    ''' appends a player at a time and the nine lists stay index-aligned.
    ''' </summary>
    Private ReadOnly блокировкаМассивов As New Object

    Private tank_Tiers As New ArrayList

    ''' <summary>
    ''' сохраняет имеющуюся статистику в формате текста в кэш
    ''' </summary>
    Public Sub СохранитьСтатистикувКэш()

        ' This is the field separator inside a row, not a line break; rows are separated with
        ' vbNewLine below, giving nine pipe-separated fields per line, as ЗагрузкаСтатистикиИзКэша
        ' expects.
        Dim строкаПодКэш As String = "|" ' новая строка
        ' Values are turned into text with &, so Date values stored by the ПосчитатьРейтинги
        ' routines and Doubles stored by СкачатьСтату are written in the current culture's format
        ' and read back later as plain strings.
        Dim всеСтроки As String = "" ' строка подстановки. все строки

        ' считываю всё и подставлю в новую строку
        For count As Integer = 0 To arrStatID.Count - 1
            всеСтроки &= arrStatID(count) & строкаПодКэш _
                    & arrStatWG(count) & строкаПодКэш _
                    & arrStatWN8(count) & строкаПодКэш _
                    & arrStatEFF(count) & строкаПодКэш _
                    & arrStatWin(count) & строкаПодКэш _
                    & arrStatCount(count) & строкаПодКэш _
                    & arrStatDate(count) & строкаПодКэш _
                    & arrStatParseDate(count) & строкаПодКэш _
                    & arrStatActualName(count)
            ' A separator goes only between rows, so the text ends with the last player's
            ' nickname.
            If count < arrStatID.Count - 1 Then
                всеСтроки &= vbNewLine
            End If
        Next

        ' With no players nothing is written, and an existing cache file is left as it was.
        If всеСтроки <> "" Then

            If IO.File.Exists(ФайлКешаСтатистики) Then
                IO.File.Delete(ФайлКешаСтатистики)
            End If

            ' File number 1 is fixed and is also used by СохранитьРезультатКонтроля and the array
            ' generator, so these writes must not run at the same time.
            FileOpen(1, ФайлКешаСтатистики, OpenMode.Output)
            Print(1, всеСтроки)
            FileClose(1)
        End If

    End Sub

    ' загрузка сохранённого раньше в кэш
    Sub ЗагрузкаСтатистикиИзКэша()
        Dim StatFileFromWG() As String ' разделение строк в файле
        ' In DeveloperMode the cache is never loaded, so every player starts out unknown and has
        ' to be fetched again.
        If DeveloperMode Then Exit Sub

        ' время в цифровом выражении
        Dim сейчас As Long = ПреобразоватьДатувЧисло(Now)


        ' A missing file leaves the lists unchanged. Rows are appended to whatever the lists
        ' already hold, so calling this twice gives duplicate IDs, and lookups then use the first
        ' one. The file is read with the system default encoding, not UTF-8.
        If IO.File.Exists(ФайлКешаСтатистики) Then
            ' открываем файл
            StatFileFromWG = IO.File.ReadAllLines(ФайлКешаСтатистики, System.Text.Encoding.Default)

            Dim arrLine() As String ' разделение строк

            For countlines = 0 To StatFileFromWG.Length - 1
                arrLine = Split(StatFileFromWG(countlines), "|")
                ' Only rows that split into exactly nine fields are used; a blank line or any
                ' other field count is skipped without notice.
                If arrLine.Length = 9 Then
                    Try

                        ' CLng throws on a non-numeric stamp; the empty Catch then drops just that
                        ' row and the loop goes on with the next one.
                        Dim дата As Long = CLng(arrLine(7))
                        ' Rows whose stamp is 20000 or more below the current stamp from
                        ' ПреобразоватьДатувЧисло are not loaded. Those players then count as
                        ' absent and get queued for a new fetch.
                        If (сейчас - дата) < 20000 Then ' 20000 минут это 34 дня
                            arrStatID.Add(arrLine(0))
                            arrStatWG.Add(arrLine(1))
                            arrStatWN8.Add(arrLine(2))
                            arrStatEFF.Add(arrLine(3))
                            arrStatWin.Add(arrLine(4))
                            arrStatCount.Add(arrLine(5))
                            arrStatDate.Add(arrLine(6))
                            ' The stamp is stored as a Long here while the other eight fields stay
                            ' strings; СохранитьСтатистикувКэш turns all of them back into text.
                            arrStatParseDate.Add(дата)
                            arrStatActualName.Add(arrLine(8))
                        End If

                    Catch ex As Exception

                    End Try
                End If
            Next countlines

        End If


    End Sub

    ''' <summary>
    ''' проверка какой свежести у имеющейся статистики
    ''' а также проверка есть ли вообще такой человек в кэше
    ''' </summary>
    Function СтатистикаНеосновногоИгрокаДоступна(WgId As String) As Boolean

        ' определяется свежесть статистики по дате 
        ' проверка даты считывается с таблицы в кэше
        ' если игрок есть и статистика свежая, то - истина и выход.
        If arrStatID.IndexOf(WgId) > -1 Then

            ' добавляется игрок в виде его текущего реального ника, если найден его ID
            ДобавитьПо_arrИД("текущийник", arrStatActualName(arrStatID.IndexOf(WgId)), WgId, False, False)

            ' Any cached player counts as available whatever its stamp; freshness is filtered only
            ' when the cache is loaded. The current nickname is passed on through ДобавитьПо_arrИД
            ' before returning.
            Return True

        End If

        ' если он уже не добавлен, то добавляется
        If обработанныеID.IndexOf(WgId) = -1 Then
            обработанныеID.Add(WgId)
            очередьНеосновныхНиков.Add(WgId)
        End If

        ' False comes back both for an ID queued just now and for one already in обработанныеID,
        ' so a caller can't tell the two apart. An ID is queued at most once while it stays in
        ' обработанныеID.
        Return False

    End Function

    ' скачивание данных по статистике из интернета для всех людей 
    Sub СкачатьСтатистику()

    End Sub

    ' скачивание данных по статистике из интернета одного человека
    Public Sub СкачатьСтату(nickWithID As String)
        ' startTime and выполняетсяСкачиваниеСтатыс are both taken before the download, so the
        ' logged gap up to времяначалаРасчётаРейтинговНо measures the network call alone.
        Dim startTime As DateTime = Now

        Dim textToAnalize As String

        ' Expects "id|nickname". Without a "|" the access to массив(1) throws before On Error is
        ' set, so that exception reaches the caller instead of the label.
        Dim массив() As String = Split(nickWithID, "|")

        ' сохранение двух частей присланных значений
        Dim idWG As String = массив(0)
        ' Only the nickname goes into the request; the ID is simply stored with the parsed result.
        Dim nickname As String = массив(1)

        Dim goAhead As Boolean ' разрешено вычислять и записывать

        Dim text As String = ""
        Dim выполняетсяСкачиваниеСтатыс As DateTime = Now

        ' From here on, any exception jumps to ОшибкаСкачивания. Parsing and storage are skipped,
        ' but the timing line is still logged.
        On Error GoTo ОшибкаСкачивания

        ' The sentinel survives only if the site itself returns "error"; a download that throws
        ' goes straight to the label instead of reaching the check below.
        text = "error" ' присвоение текста ошибки
        ' чтение данных со страницы
        Using objWebClient As New System.Net.WebClient
            ' The reply is JSON like the sample further down, and it is parsed by hand with string
            ' replacements rather than with a JSON library.
            text = objWebClient.DownloadString("http://wots.com.ua/api/account/rating/total/" & nickname)
        End Using

        ' If the download throws, this line is skipped and the variable keeps its default Date
        ' value when it is logged at the end.
        Dim времяначалаРасчётаРейтинговНо As DateTime = Now

        ' проверка было ли проблем с доступом к сайту
        If text <> "error" Then
            ' если всё нормально, то обрабатывается массив
            '{"status":"ok","expected":
            '    {"wins":0.5022,"damage":541.0481,"spot":1.4973,"frags":0.8351,"def":2.0185}
            '    ,"data":{"rating":
            '        {"wn8":-1,"eff":1095,"wgr":8295,"last_battle":"Apr 12, 2015","battles":202,"wins":46.04}}}
            goAhead = True
            Dim Wn8 As String = ""
            Dim Eff As String = ""
            Dim WG As String = ""
            Dim count As String = ""
            Dim Quantity As String = ""
            Dim ПобедыВпроцентах As Double = 0

            ' Removes the data and rating wrappers, every brace and every quote, leaving a flat
            ' comma list: the sample becomes
            ' "status:ok,expected:wins:0.5022,damage:541.0481,...,wn8:-1,eff:1095,...,last_battle:Apr
            ' 12, 2015,battles:202,wins:46.04".
            Dim br As String = Replace(text, """data"":{", "")
            br = Replace(br, """rating"":{", "")
            br = Replace(br, "{", "")
            br = Replace(br, "}", "")
            br = Replace(br, """", "")
            ' The comma inside the date splits it as well, into "last_battle:Apr 12" and " 2015";
            ' the last_battle case joins them again.
            Dim arRating() As String = Split(br, ",")
            For count2 As Integer = 0 To arRating.Length - 1
                'nameOfValue:value
                Dim position As Integer = InStr(arRating(count2), ":")

                ' Pieces without a colon are skipped, such as " 2015" split off from the date,
                ' which has already been picked up by the previous piece.
                If position = 0 Then
                    ' пропуск заголовка
                    Continue For
                End If

                ' The name is the text before the first colon and the value is everything after
                ' it. "expected:wins:0.5022" therefore gets the name "expected" and matches no
                ' case, so only the rating block's wins (46.04) is read.
                Dim nameOfValue As String = Left(arRating(count2), position - 1)
                Dim value As String = Mid(arRating(count2), position + 1)

                Select Case nameOfValue
                    Case "status"
                        ' Any status other than ok stops the parse and clears goAhead, so nothing
                        ' is stored for this player.
                        If value <> "ok" Then
                            ' если когда-либо игрок превысит лимит серверов, то эти данные 
                            ' сюда не будут включаться
                            goAhead = False
                            Exit For
                        End If
                    Case "wn8"
                        Wn8 = value
                    Case "eff"
                        Eff = value
                    Case "wgr"
                        WG = value
                    Case "last_battle"
                        ' The year piece is joined back: "Apr 12" plus "," plus " 2015" gives "Apr
                        ' 12, 2015", which goes into arrStatDate as text.
                        count = value
                        ' год идёт после запятой внутри даты
                        If count2 < arRating.Length - 1 AndAlso InStr(arRating(count2 + 1), ":") = 0 Then
                            count &= "," & arRating(count2 + 1)
                        End If
                    Case "battles"
                        Quantity = value
                    ' Example: "46.04" becomes "46,04", then the implicit String-to-Double
                    ' conversion reads it with the current culture, then Math.Round gives 46. That
                    ' conversion only yields 46.04 where the comma is the decimal separator.
                    ' Math.Round rounds halves to even, so 46.5 gives 46.
                    Case "wins"
                        ' удаление символа процента
                        value = Replace(value, "%", "")
                        'обмен точки на запятую
                        ПобедыВпроцентах = Replace(value, ".", ",")
                        'округление
                        ПобедыВпроцентах = Math.Round(ПобедыВпроцентах)
                End Select
            Next count2

            ' запись значений в таблицу
            If goAhead Then


                ' пробую записывать таким макаром:
                ' сосед в очереди всё время проверяет массив и если
                ' есть перезаполнение, то сохраняет данные сь неё
                ' пока соседний процесс сохраняет данные, этот ждёт
                SyncLock блокировкаМассивов
                ' Every writer in this module changes the flag only while it holds
                ' блокировкаМассивов, so on entry here the flag is True and this loop ends at once
                ' unless other code has cleared it.
                Do Until массивыСвободныДляЗаписи = True
                    ' ждать
                Loop
                ' если всё в порядке, то
                массивыСвободныДляЗаписи = False ' занимаем массивы сами
                ' Each of the nine lists gets exactly one Add, in the same order as the other
                ' writers. Skipping one would shift every later player's data in that list against
                ' arrStatID.
                arrStatID.Add(idWG)
                arrStatWG.Add(WG)
                arrStatWN8.Add(Wn8)
                arrStatEFF.Add(Eff)
                ' A rounded Double is stored here, while rows loaded from the cache hold strings;
                ' readers convert the value in either case.
                arrStatWin.Add(ПобедыВпроцентах)
                arrStatCount.Add(Quantity)
                arrStatDate.Add(count)
                ' The stamp records when the data was fetched, not when the last battle took
                ' place; the cache loader ages rows by this value.
                arrStatParseDate.Add(ПреобразоватьДатувЧисло(Now))
                arrStatActualName.Add(nickname)
                массивыСвободныДляЗаписи = True ' освобождаем массивы
                End SyncLock
            End If

        End If

ОшибкаСкачивания:

        ' The log line below is written on success and after errors alike, because the label sits
        ' before it.
        Dim завершение As DateTime = Now
        ' проверяется за сколько времени скачивается
        Dim контрольЗакрытия As Long = DateDiff(DateInterval.Second, выполняетсяСкачиваниеСтатыс, времяначалаРасчётаРейтинговНо)

        контрольВремениВыполнения.Add("Начало в " & startTime & ",  скачивание в " & выполняетсяСкачиваниеСтатыс & _
                      ",  скачано в " & времяначалаРасчётаРейтинговНо & _
                      ",  завершение в " & завершение & _
                      ",  разница 2 и 3: " & контрольЗакрытия)


    End Sub

    ''' <summary>
    ''' Collects every timing line into one text, one line each, and writes it as a single file.
    ''' </summary>
    Sub СохранитьРезультатКонтроля()
        Dim строкаДляЗаписи As String = ""

        ' запись в файл контрольВремениВыполнения
        ' считываем все строки через цикл
        For count As Integer = 0 To контрольВремениВыполнения.Count - 1
            строкаДляЗаписи &= контрольВремениВыполнения(count) & vbNewLine
        Next

        ' The path is fixed on drive D and includes the numeric stamp, so each save makes a new
        ' file. If FileOpen throws, the Clear below is never reached and the log is kept.
        FileOpen(1, "D:\контрольВыполнения" & ПреобразоватьДатувЧисло(Now) & ".txt", OpenMode.Output)
        Print(1, строкаДляЗаписи)
        FileClose(1)

        контрольВремениВыполнения.Clear()
    End Sub

    ''' <summary>
    ''' Reads an account's current nickname from the game API account/info reply, queues
    ''' "ID|nickname" in очередьНеосновныхНиков and returns the nickname. If the download throws, it
    ''' returns "-1" and queues nothing.
    ''' </summary>
    Function СкачатьТекущийНикWgApi(GamerID As String) As String
        On Error GoTo ОшибкаСкачивания

        ' "-1" is what comes back when the download fails, because the error jump skips both the
        ' parsing and the queueing.
        Dim myText1 As String = "-1"
        Dim position As Integer
        ' объявляем регулярку, открытие тега, закрытие, всё до закрытия ? 
        Dim myRegex As New Regex("""nickname"":""(.*?)""", RegexOptions.Multiline)
        ' создаём контейнер для получения совпадений
        Dim myMatches As MatchCollection

        Using objWebClient As New System.Net.WebClient
            ' Default network credentials are given to the proxy so the request also works behind
            ' a proxy that needs authentication.
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            myText1 = objWebClient.DownloadString( _
                             "https://api.worldoftanks.ru/wot/account/info/?application_id=" & myAppID & "&account_id=" & GamerID)
        End Using
        ' проверка наличия ника, если его нет, то игрок переименовался
        ' и его ник недоступен 
        position = InStr(myText1, """data"":{""" & GamerID & """:null}}")

        ' For an account that has no data the reply contains data:{"ID":null}, and that exact text
        ' produces an empty nickname. The player is still queued, as "ID|".
        If position > 0 Then
            myText1 = ""
        Else
            ' регулярка
            myMatches = myRegex.Matches(myText1)

            ' Every pass assigns the first match, so the result is the first nickname in the
            ' reply. With no match at all, myText1 stays the whole reply text.
            For i As Integer = 0 To myMatches.Count - 1
                ' очищение от тегов
                myText1 = (myMatches(0).Value)
            Next i

            ' Strips the key and the quotes, so "nickname":"Player" becomes Player.
            myText1 = Replace(myText1, """nickname"":""", "")
            myText1 = Replace(myText1, """", "")
        End If

        ' запись в очередь
        очередьНеосновныхНиков.Add(GamerID & "|" & myText1)

ОшибкаСкачивания:
100:
        ' Both labels lead here; after an exception the function returns whatever myText1 held
        ' when the error occurred.
        Return myText1
    End Function

    ' задание цвета для WN8
    Function SetWN8color(ByVal y As Integer) As Color
        ' если нет переменных, то объявляется здесь
        Dim i As Integer = y

        ' Bands are tested from the highest down and the first hit wins. For 0 or negative input
        ' no branch assigns anything, so the default Color is returned; an example is WN8 -1 as
        ' sent by the rating site.
        If i > WN8_6_unique Then
            SetWN8color = col_6_unique
        ElseIf i > WN8_5_very_good Then
            SetWN8color = col_5_very_good
        ElseIf i > WN8_4_good Then
            SetWN8color = col_4_good
        ElseIf i > WN8_3_normal Then
            SetWN8color = col_3_normal
        ElseIf i > WN8_2_bad Then
            SetWN8color = col_2_bad
        ElseIf i > WN8_1_very_bad Then
            SetWN8color = col_1_very_bad
        Else

        End If
    End Function

    ' задание цвета для EFF
    Function SetEFcolor(ByVal y As Integer) As Color
        ' если нет переменных, то объявляется здесь
        Dim i As Integer = y

        ' Same band scheme as SetWN8color using the EFF bounds; an EFF of 0 or below gets the
        ' default Color.
        If i > EFF_6_unique Then
            SetEFcolor = col_6_unique
        ElseIf i > EFF_5_very_good Then
            SetEFcolor = col_5_very_good
        ElseIf i > EFF_4_good Then
            SetEFcolor = col_4_good
        ElseIf i > EFF_3_normal Then
            SetEFcolor = col_3_normal
        ElseIf i > EFF_2_bad Then
            SetEFcolor = col_2_bad
        ElseIf i > EFF_1_very_bad Then
            SetEFcolor = col_1_very_bad
        Else

        End If

    End Function

    ' задание цвета для WGR
    Function SetWGRcolor(ByVal y As Integer) As Color
        ' если нет переменных, то объявляется здесь
        Dim i As Integer = y

        ' Same band scheme using the WGR bounds; a WGR of 0 or below gets the default Color.
        If i > WGR_6_unique Then
            SetWGRcolor = col_6_unique
        ElseIf i > WGR_5_very_good Then
            SetWGRcolor = col_5_very_good
        ElseIf i > WGR_4_good Then
            SetWGRcolor = col_4_good
        ElseIf i > WGR_3_normal Then
            SetWGRcolor = col_3_normal
        ElseIf i > WGR_2_bad Then
            SetWGRcolor = col_2_bad
        ElseIf i > WGR_1_very_bad Then
            SetWGRcolor = col_1_very_bad
        Else

        End If
    End Function

    ' задание цвета для WINS
    Function SetWINcolor(ByVal y As Double) As Color
        ' если нет переменных, то объявляется здесь
        Dim i As Double = y
        ' Same scheme on Doubles: 57.4 gets col_4_good, and anything up to 0 gets the default
        ' Color.
        If i > WIN_6_unique Then
            SetWINcolor = col_6_unique
        ElseIf i > WIN_5_very_good Then
            SetWINcolor = col_5_very_good
        ElseIf i > WIN_4_good Then
            SetWINcolor = col_4_good
        ElseIf i > WIN_3_normal Then
            SetWINcolor = col_3_normal
        ElseIf i > WIN_2_bad Then
            SetWINcolor = col_2_bad
        ElseIf i > WIN_1_very_bad Then
            SetWINcolor = col_1_very_bad
        Else

        End If
    End Function

#End Region

    ''' <summary>
    ''' Builds Visual Basic array declarations as text from two downloads, the game encyclopedia
    ''' (tier, tag, name, short name per tank) and an expected-values JSON file. It writes them to a
    ''' file beside the executable and opens that file. No table in memory is changed.
    ''' </summary>
    Sub СкачатьДанные_и_СгенерироватьМассивыДанныхДляРасчётаРейтингов()
        ' в этой функции получу список всех текущих танков в игре
        Dim myTankInfo, myRegex1Res1, path As String
        Dim myTankIDstresult As String ' массив частично готового элемента для массива с указателем на тип танка
        Dim myTankIDsArr As String ' массив готового элемента для массива с указателем на тип танка
        Dim DataValue As String ' здесь хранятся указатели на значение, например - "tier":"1","tag":"germany07_vk36_01_h" 
        ' извлекается часть "ТУТ" : { "tier":"1","tag":"germany07_vk36_01_h" }
        Dim myTankInfoForArr As String ' массив готового элемента для массива с данными танка
        Dim arCareForIDVariable() As String ' извлекается только число до двоеточия
        Dim ЗначенияИндексов() As String ' здесь разделяются значения индексов
        Dim myTankIDsStrForArr1 As String ' массив ID
        Dim myTankInfoStrForArr2 As String ' массив для информации

        ' матчи в регулярковом выражении
        Dim myMatches As MatchCollection
        ' объявляется регулярка
        Dim myRegex As Regex

        ' перевожу в строку нужного типа
        Dim myVehiclesStr1 As String = "https://api.worldoftanks.ru/wot/encyclopedia/vehicles/?application_id=" & myAppStartID & _
                   "&fields=tier,tag,name,short_name"

        ' чтение данных со страницы
        Using objWebClient As New System.Net.WebClient
            ' The reply is decoded as UTF-8 so that non-Latin tank names come through intact.
            objWebClient.Encoding = System.Text.Encoding.UTF8
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                myTankInfo = objWebClient.DownloadString(myVehiclesStr1)
            Catch ex As Exception
                ' The sentinel fails the status check below, so a failed download ends the method
                ' without writing anything.
                myTankInfo = "error"
            End Try
        End Using

#Region " обработка массива всех танков "
        ' Characters 12 and 13 must read "ok", which fits a reply that starts with {"status":"ok".
        ' Any other layout, including the sentinel, ends the method.
        If Mid(myTankInfo, 12, 2) <> "ok" Then
            Exit Sub
        End If

        ' Lazily takes everything from data":{ to the first "}}}", which is the end of the last
        ' tank, of data and of the root. Anything other than exactly one match stops the method.
        myRegex = New Regex("data"":{(.*?)}}}", RegexOptions.Multiline)
        myMatches = myRegex.Matches(myTankInfo)

        If myMatches.Count = 1 Then
            myTankInfo = myMatches(0).Value
        Else
            Exit Sub
        End If

        ' Each match is one tank, "ID":{fields}, with an ID of one to six digits; the lazy part
        ' stops at that tank's closing brace.
        myRegex = New Regex("""(\d{1,6})"":{(.*?)}", RegexOptions.Multiline)

        myMatches = myRegex.Matches(myTankInfo)

        ' Two outputs are built up in parallel: a one-dimensional list of tank IDs and a
        ' two-dimensional info array. Both are Visual Basic source text that uses line
        ' continuations.
        myTankIDstresult = "#Region "" массив idForEff с указателем на ID танка для EFF """ & vbNewLine & "Friend idForEff() As String = {"
        myTankIDsStrForArr1 = "#Region "" массив infoForEff с информацией для EFF """ & vbNewLine & "Friend infoForEff(,) As String = {"

        ' обработка каждой строки
        For count As Integer = 0 To myMatches.Count - 1

            myRegex1Res1 = myMatches(count).Value
            ' Splitting on ":" leaves "ID" with its quotes in element 0, so the ID list gets
            ' quoted string literals.
            arCareForIDVariable = Split(myRegex1Res1, ":")
            myTankIDsArr = arCareForIDVariable(0) ' здесь сохраняется номер танка

            ' Assuming the fields come as tier, tag, name, short_name,
            ' "5":{"tier":3,"tag":"x","name":"N","short_name":"S"} becomes {"5","3","x","N","S"}.
            ' Column 1 is then the tier, which the ПосчитатьРейтинги routines read from
            ' infoForEff.
            myRegex1Res1 = Replace(myRegex1Res1, """tier"":", """")
            myRegex1Res1 = Replace(myRegex1Res1, ",""tag"":", """,") ' определяется ID
            myRegex1Res1 = Replace(myRegex1Res1, """name"":", "") ' определяется реальное название
            myRegex1Res1 = Replace(myRegex1Res1, """short_name"":", "") ' определяется короткое название
            myRegex1Res1 = Replace(myRegex1Res1, ":{", ",")
            myTankInfoForArr = "{" & myRegex1Res1

            ' Every row except the last ends with a comma and a line continuation. The last row
            ' closes the array and its #End Region. With no tank matched, the headers are written
            ' without a closing brace.
            If count < myMatches.Count - 1 Then
                ' не забываем про "#End Region"
                myTankInfoForArr &= ", _" & vbNewLine
                myTankIDsArr &= ", _" & vbNewLine
            ElseIf count = myMatches.Count - 1 Then
                ' The generation time is put into the closing comment of both blocks.
                myTankInfoForArr &= "}" & vbNewLine & "#End Region ' автоматически сгенерирован " & Now
                myTankIDsArr &= "}" & vbNewLine & "#End Region ' автоматически сгенерирован " & Now
            End If

            myTankIDstresult &= myTankIDsArr
            myTankIDsStrForArr1 &= myTankInfoForArr

        Next count
#End Region


#Region " choose " ' обработка массива из интернета 
        ' в этом блоке планируется обработка массива после получения

        ' заполнение таблицы по адресу:

        ' http://www.wnefficiency.net/exp/expected_tank_values_28.json
        path = "http://www.wnefficiency.net/exp/expected_tank_values_28.json" ' чтение из сайта

        ' The second download has no early exit: on failure the sentinel text runs through the
        ' regexes below, and the WN8 blocks are written with their headers only.
        Using objWebClient As New System.Net.WebClient
            objWebClient.Encoding = System.Text.Encoding.UTF8
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                myTankInfo = objWebClient.DownloadString(path)
            Catch ex As Exception
                myTankInfo = "error"
            End Try
        End Using

        ' готовые формы
        myRegex = New Regex("data"":\[{(.*?)\]}", RegexOptions.Multiline)

        myMatches = myRegex.Matches(myTankInfo)

        ' If the data array is not found exactly once, myTankInfo keeps the whole reply and the
        ' brace regex below runs over all of it.
        If myMatches.Count = 1 Then
            myTankInfo = myMatches(0).Value
        End If

        Dim idForWn8 As String ' готовая строка для вставки в массив
        Dim infoForWn8 As String ' готовая строка для вставки в массив

        ' idForWn8 and infoForWn8 are built so that row i of the info array belongs to element i
        ' of the ID list.
        idForWn8 = "#Region "" массив idForWn8 с указателем на ID танка для Wn8 """ & vbNewLine & "Friend idForWn8() As String = {" ' первая строка в массиве
        infoForWn8 = "#Region "" массив infoForWn8 с информацией для Wn8 """ & vbNewLine & "Friend infoForWn8(,) As String = {" ' первая строка в массиве


        Dim WN8VarForRegex As String ' здесь хранится только одно значение без лишних частей
        Dim arrWN8() As String ' массив для значения индексов без фигурных скобок


        ' Each {...} is one tank object from the data array; the values are flat, so the lazy
        ' match ends at that object's own brace.
        myRegex = New Regex("{(.*?)}", RegexOptions.Multiline)

        myMatches = myRegex.Matches(myTankInfo)

        For count As Integer = 0 To myMatches.Count - 1

            ' по ходу сохраняются значения под указатели в массив
            WN8VarForRegex = Replace(myMatches(count).Value, "{", "")
            WN8VarForRegex = Replace(WN8VarForRegex, "}", "")

            ' Each piece is a "key":value pair, with the key keeping its quotes.
            arrWN8 = Split(WN8VarForRegex, ",")

            ' проверка первого элемента
            If count = 0 Then
                ' если это первый элемент, то берётся только первая составляющая для записи в массив
                ' означающая строку
                ' полученный результат: {"companyCrewXP","companyXP",...}
                Dim данныеДляЗаписиКакЕстьИзСтроки As String = ""
                ' Only the first object supplies the column names: the text before each colon,
                ' quotes included, forms a header row that fixes the column order for every tank
                ' row.
                For Each element As String In arrWN8
                    ' из элемента берётся имя до двоеточия
                    Dim tempArr() As String = Split(element, ":")
                    данныеДляЗаписиКакЕстьИзСтроки &= (tempArr(0) & ",")
                Next

                данныеДляЗаписиКакЕстьИзСтроки = "{" & Left(данныеДляЗаписиКакЕстьИзСтроки, Len(данныеДляЗаписиКакЕстьИзСтроки) - 1) & "}, _" & vbNewLine

                ' The header row of names becomes row 0 of infoForWn8.
                infoForWn8 &= данныеДляЗаписиКакЕстьИзСтроки

                ' A placeholder " " becomes element 0 of the ID list, so that tank rows in both
                ' arrays start at index 1 and stay aligned with each other.
                idForWn8 &= """ "", _" & vbNewLine

            End If


            ' сохраняется значение в строку

            Dim valueStrForArr As String = "{"
            For count2 As Integer = 0 To arrWN8.Length - 1
                ' извлекается значение и склеивается
                Dim tempArr() As String = Split(arrWN8(count2), ":")
                ' tempArr(1) is the text after the first colon. Each value is wrapped in quotes,
                ' so numbers such as 0.5 become the string "0.5".
                valueStrForArr &= """" & tempArr(1)

                If count2 = 0 Then
                    ' The value of whichever key comes first in each object becomes that tank's
                    ' entry in the ID list.
                    idForWn8 &= """" & tempArr(1) & """"
                End If

                If count2 < arrWN8.Length - 1 Then
                    '  не забываем про конечный "," 
                    valueStrForArr &= ""","
                ElseIf count2 = arrWN8.Length - 1 Then
                    '  не забываем про конечный "," 
                    valueStrForArr &= """}"
                End If

            Next count2

            ' Same closing rule as in the encyclopedia block: continuation after every row but the
            ' last, and the closing brace plus #End Region after the last.
            If count < myMatches.Count - 1 Then
                ' не забываем про "#End Region"
                valueStrForArr &= ", _" & vbNewLine
                idForWn8 &= ", _" & vbNewLine
            ElseIf count = myMatches.Count - 1 Then
                valueStrForArr &= "}" & vbNewLine & "#End Region ' автоматически сгенерирован " & Now
                idForWn8 &= "}" & vbNewLine & "#End Region ' автоматически сгенерирован " & Now
            End If

            infoForWn8 &= valueStrForArr

            WN8VarForRegex = WN8VarForRegex

        Next count

        myTankInfo = myTankInfo

#End Region

        ' запись в файл
        Dim Файл As String = Application.StartupPath & "\массивы для EFF и Wn8.txt"
        ' Output mode replaces any earlier file of the same name.
        FileOpen(1, Файл, OpenMode.Output)
        ' Four blocks are separated by blank lines; only the encyclopedia info block has the JSON
        ' escape "\/" turned back into "/".
        Print(1, myTankIDstresult & vbNewLine & vbNewLine & vbNewLine & _
              Replace(myTankIDsStrForArr1, "\/", "/") & vbNewLine & vbNewLine & vbNewLine & _
              idForWn8 & vbNewLine & vbNewLine & vbNewLine & _
              infoForWn8)
        FileClose(1)

        ' The form is hidden while the message box is up, then shown again, and the file is opened
        ' with whatever program the system associates with .txt.
        Form1.Hide()
        MsgBox("Данные успешно сохранены в файл """ & Файл & """ который сейчас будет открыт")

        Form1.Show()
        Process.Start(Файл)

    End Sub

    ''' <summary>
    ''' подсчёт рейтинга игрока
    ''' </summary>
    ''' <param name="account_id">id игрока</param>
    Public Sub ПосчитатьРейтинги(account_id As String)

        ' матчи в регулярковом выражении
        Dim myMatches As MatchCollection
        ' объявляется регулярка
        Dim myRegex As Regex

        ' перевожу в строку нужного типа
        Dim myVehiclesStr1 As String = "https://api.worldoftanks.ru/wot/tanks/stats/?application_id=" & myAppID & _
                   "&fields=tank_id,all.battles,all.capture_points,all.damage_dealt,all.dropped_capture_points,all.frags,all.spotted,all.wins" & _
                   "&account_id=" & account_id

        ' чтение данных со страницы
        Dim СтатистикаПользователяEff As String
        Dim ссылка As String = ""

        ' The tanks/stats reply holds all.* totals per tank for this account. If the download
        ' fails, the method ends before anything is appended, so the player gets no entry at all.
        Using objWebClient As New System.Net.WebClient()
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                СтатистикаПользователяEff = objWebClient.DownloadString(myVehiclesStr1)
            Catch ex As Exception
                СтатистикаПользователяEff = "error"
            End Try
        End Using

        If СтатистикаПользователяEff = "error" Then
            Exit Sub
        End If

        ' объявляем список всех танков
        Dim allStatArr As New ArrayList

        ' делится first 
        myRegex = New Regex("{""all"":{(.*?)tank_id(.*?)}", RegexOptions.Multiline)
        ' Each match runs from {"all":{ through tank_id to the next "}", for example
        ' {"all":{...,"wins":3},"tank_id":1}. That is one tank's totals together with its ID, and
        ' it requires all to come before tank_id.
        myMatches = myRegex.Matches(СтатистикаПользователяEff)

        'объявление объекта коллекции объединение значений
        For count As Integer = 0 To myMatches.Count - 1
            allStatArr.Add(myMatches(count).Value)
        Next count

        ' общее количество боёв и сумма уровней танков, умноженных на количество боёв
        Dim numberOfBattlesWhole As Long = 0
        ' Sum over known tanks of tier times battles; divided by the total battles it gives the
        ' battle-weighted average tier.
        Dim indexOfEffWhole As Long = 0

        For count As Integer = 0 To allStatArr.Count - 1

            Dim idTank, numberOfBattlesStr As String
            Dim numberOfBattles As Long

#Region " числовые индексы "
            idTank = ""
            myRegex = New Regex("tank_id(.*?)}", RegexOptions.Multiline)
            myMatches = myRegex.Matches(allStatArr(count))
            ' Removing tank_id, the quotes, the colon and the brace turns tank_id":123} into 123.
            If myMatches.Count = 1 Then
                ' полученный результат: tank_id
                idTank = Replace(myMatches(0).Value, "tank_id", "")
                idTank = Replace(idTank, """", "")
                idTank = Replace(idTank, ":", "")
                idTank = Replace(idTank, "}", "")

                ' Tanks missing from idForEFFarray add neither battles nor tier, so they don't
                ' affect averageTier. Column 1 of infoForEff holds the tier written by the
                ' generator.
                If idForEFFarray.IndexOf(idTank) > -1 Then

                    ' индекс EFF данные
                    Dim indexOfEff As Integer = CInt(infoForEff(idForEFFarray.IndexOf(idTank), 1))

                    ' за сколько боёв взят расчёт
                    myRegex = New Regex("""battles"":(.*?),", RegexOptions.Multiline)
                    ' The first "battles":N, in the tank's block is taken, and the string-to-Long
                    ' conversion is implicit.
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        numberOfBattlesStr = Replace(myMatches(0).Value, "battles", "")
                        numberOfBattlesStr = Replace(numberOfBattlesStr, """", "")
                        numberOfBattlesStr = Replace(numberOfBattlesStr, ":", "")
                        numberOfBattles = Replace(numberOfBattlesStr, ",", "")

                        ' сложение значений
                        numberOfBattlesWhole += numberOfBattles
                        ' Example: 100 battles at tier 8 and 50 at tier 5 give 1050 over 150
                        ' battles, so averageTier is 7.
                        indexOfEffWhole += indexOfEff * numberOfBattles
                        idTank = idTank
                    End If
                End If
            End If
#End Region

        Next

        ' средний уровень танков с учётом количества боёв
        Dim averageTier As Double
        ' averageTier stays 0 when no known tank has battles; the EFF damage factor is then 10/2 ×
        ' 0.23 = 1.15.
        If numberOfBattlesWhole > 0 And indexOfEffWhole > 0 Then averageTier = indexOfEffWhole / numberOfBattlesWhole


        ' чтение данных со страницы
        Dim СтатистикаПользователяWg As String
        ' The second request fetches account-wide statistics.all together with global_rating,
        ' nickname and the last battle time.
        Dim СкачатьТанкиПользователяWargaming As String = "https://api.worldoftanks.ru/wot/account/info/" & _
                "?application_id=" & myAppID & _
                "&fields=statistics.all,global_rating,nickname,last_battle_time,created_at" & _
                "&account_id=" & account_id

        Using objWebClient As New System.Net.WebClient
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                СтатистикаПользователяWg = objWebClient.DownloadString(СкачатьТанкиПользователяWargaming)
            Catch ex As Exception
                СтатистикаПользователяWg = "error"
            End Try
        End Using

        ' If this request fails, the per-tank data already fetched is discarded and nothing is
        ' stored for the player.
        If СтатистикаПользователяWg = "error" Then

            Exit Sub
        End If

        ' основные данные для подсчёта
        ' arrStatID(count) - ID
        ' arrStatWG(count) - рейтинг ВГ 
        ' arrStatWN8(count) - рейтинг WN8
        ' arrStatEFF(count) - рейтинг EFF
        ' arrStatWin(count) - процент побед
        ' arrStatCount(count) - количество боёв
        ' arrStatDate(count) - последний бой
        ' arrStatParseDate(count) - выведение в цифровом формате последней даты поиска
        ' arrStatActualName(count) - актуальный ник пользователя на WG

        Dim BattleTotal As Long
        Dim LastBattle As DateTime
        Dim GlobalRating As Long
        Dim nickname As String = ""
        Dim damageRaw, spottedRaw, fragsRaw, capture_pointsRaw, dropped_capture_pointsRaw, winsRaw As Long


#Region " значения для WN8 " ' могут потребоваться отдельно

        Dim itemInArr As String

        ' за сколько боёв взят расчёт
        itemInArr = "battles"
        ' Each account field is read only when its "key":value, pattern matches exactly once. With
        ' no match, or several, the variable keeps its default 0.
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            BattleTotal = Replace(itemInArr, ",", "")
        End If

        ' This keeps the account total, because BattleTotal, damageRaw and the other raw values
        ' are reused for each tank in the WN8 loop. The EFF averages below are computed before
        ' that loop overwrites them.
        Dim BattleTotalonall As Integer = CInt(BattleTotal)

        ' урон
        itemInArr = "damage_dealt"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            damageRaw = Replace(itemInArr, ",", "")
        End If

        ' фраги 
        itemInArr = "frags"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            fragsRaw = Replace(itemInArr, ",", "")
        End If

        ' засвеченных 
        itemInArr = "spotted"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            spottedRaw = Replace(itemInArr, ",", "")
        End If

        ' бейсы
        itemInArr = "capture_points"
        ' The leading quote in the pattern keeps "capture_points" from matching inside
        ' "dropped_capture_points".
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            capture_pointsRaw = Replace(itemInArr, ",", "")
        End If

        ' защита бейзов
        itemInArr = "dropped_capture_points"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            dropped_capture_pointsRaw = Replace(itemInArr, ",", "")
        End If

        ' WGR данные для расчёта
        itemInArr = "global_rating"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            GlobalRating = Replace(itemInArr, ",", "")
        End If

        ' ник игрока
        itemInArr = "nickname"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        ' "nickname":"Name", loses its key, quotes, colon, braces and commas, leaving Name.
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            nickname = Replace(itemInArr, ",", "")
        End If

        ' The stored current nickname is updated only for IDs already present in arrID.
        If arrID.IndexOf(account_id) > -1 Then
            ДобавитьПо_arrИД("текущийник", nickname, account_id, False, False)
        End If

        ' время последнего боя
        itemInArr = "last_battle_time"
        ' last_battle_time is matched up to "}}", so it has to be the last field before the object
        ' closes. ВремяWG returns text, which CDate reads back with the current culture.
        myRegex = New Regex("""" & itemInArr & """:(.*?)}}", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            itemInArr = Replace(itemInArr, ",", "") 'последний элемент где фигурная скобка заканчивается

            LastBattle = CDate(ВремяWG(CLng(itemInArr)))
        End If
#End Region


        ' winrate расчёт средний винрейт
        ' количество побед делится на количество проведённых боёв
        Dim winrate As Double = 0
        itemInArr = "wins"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяWg)
        ' Wins divided by the account battle count gives a fraction, for example 1100 / 2000 =
        ' 0.55, stored later as 55. With 0 battles the division gives NaN instead of throwing.
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            winrate = Replace(itemInArr, ",", "")
            winrate /= BattleTotalonall
        End If


        ' расчёт рейтинга EFF
        Dim dmgAvg As Double = damageRaw / BattleTotal ' средний урон
        Dim fragsAvg As Double = fragsRaw / BattleTotal ' средние фраги
        Dim spotAvg As Double = spottedRaw / BattleTotal ' средние засветы
        Dim capAvg As Double = capture_pointsRaw / BattleTotal ' средний захват
        Dim defAvg As Double = dropped_capture_pointsRaw / BattleTotal ' средняя защита
        ' Example with averageTier 7 and all other averages 1, damage 1000: 1000×(10/9)×0.37 ≈
        ' 411.1, plus 250 for frags, 150 for spots, ln2/ln1.732×150 ≈ 189.3 for captures and 150
        ' for defence, ≈ 1150.
        Dim EFF As Double = dmgAvg * (10 / (averageTier + 2)) * (0.23 + 2 * averageTier / 100) + _
                            fragsAvg * 250 + spotAvg * 150 + _
                            Math.Log(capAvg + 1) / Math.Log(1.732) * 150 + defAvg * 150


#Region " WN8 "
        ' отношения фактических значений к ожидаемым
        Dim rDamage As Double = 1
        Dim rSpot As Double = 1
        Dim rFrag As Double = 1
        Dim rDef As Double = 1
        Dim rWin As Double = 1

        ' суммы ожидаемых значений, умноженных на количество боёв
        Dim expDamageSum As Double = 0
        Dim expSpotSum As Double = 0
        Dim expFragSum As Double = 0
        Dim expDefSum As Double = 0
        Dim expWinSum As Double = 0

        ' суммы фактических значений
        Dim damageSum As Double = 0
        Dim fragsSum As Double = 0
        Dim spotSum As Double = 0
        Dim defSum As Double = 0
        Dim winsSum As Double = 0

        ' значения по танкам
        For count As Integer = 0 To allStatArr.Count - 1

            Dim idTank, itemInTank As String
            Dim expDamageforTank, expSpotforTank, expFragforTank, expDefforTank, expWinforTank As Double ' ожидаемые значения для танков

            idTank = ""
            myRegex = New Regex("tank_id(.*?)}", RegexOptions.Multiline)
            myMatches = myRegex.Matches(allStatArr(count))
            If myMatches.Count = 1 Then
                idTank = Replace(myMatches(0).Value, "tank_id", "")
                idTank = Replace(idTank, """", "")
                idTank = Replace(idTank, ":", "")
                idTank = Replace(idTank, "}", "")

                ' Only tanks with expected values add to both the actual and the expected sums, so
                ' each ratio compares the same set of tanks.
                If idForWn8array.IndexOf(idTank) > -1 Then

                    ' количество боёв на танке
                    itemInTank = "battles"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        ' BattleTotal now holds this tank's battle count and weights the expected
                        ' values below; the account total lives on in BattleTotalonall.
                        BattleTotal = Replace(itemInTank, ",", "")
                    End If

                    ' урон на одном танке
                    itemInTank = "damage_dealt"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        damageRaw = Replace(itemInTank, ",", "")
                    End If
                    ' If a key does not match, the variable still holds the previous tank's value
                    ' (or the account figure), and that value is added again.
                    damageSum += damageRaw

                    ' засвеченных для одного танка
                    itemInTank = "spotted"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        spottedRaw = Replace(itemInTank, ",", "")
                    End If
                    spotSum += spottedRaw

                    ' фраги для одного танка
                    itemInTank = "frags"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        fragsRaw = Replace(itemInTank, ",", "")
                    End If
                    fragsSum += fragsRaw

                    ' защит для одного танка
                    itemInTank = "dropped_capture_points"
                    ' Matched up to "}" rather than ",", so dropped_capture_points has to be the
                    ' last field inside all. Only the brace is stripped afterwards.
                    myRegex = New Regex("""" & itemInTank & """:(.*?)}", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        dropped_capture_pointsRaw = Replace(itemInTank, "}", "")
                    End If
                    defSum += dropped_capture_pointsRaw

                    ' победы для одного танка
                    itemInTank = "wins"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        winsRaw = Replace(itemInTank, ",", "")
                    End If
                    winsSum += winsRaw

                    ' ожидаемые значения, умноженные на количество боёв
                    expDamageforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expDamage")
                    expDamageSum += expDamageforTank * BattleTotal
                    expSpotforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expSpot")
                    expSpotSum += expSpotforTank * BattleTotal
                    expFragforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expFrag")
                    expFragSum += expFragforTank * BattleTotal
                    expDefforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expDef")
                    expDefSum += expDefforTank * BattleTotal
                    expWinforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expWinRate")
                    ' expWinRate is a percentage, so /100 turns it into expected wins: 49 over 200
                    ' battles gives 98.
                    expWinSum += expWinforTank / 100 * BattleTotal
                End If
            End If

        Next

        ' Actual over expected totals. For example, damage 150000 against 125000 expected gives
        ' rDamage 1.2. When no tank had expected values the divisor is 0 and the ratio becomes NaN
        ' or Infinity.
        rDamage = damageSum / expDamageSum
        rSpot = spotSum / expSpotSum
        rFrag = fragsSum / expFragSum
        rDef = defSum / expDefSum
        rWin = winsSum / expWinSum

        ' Rescales so that a ratio of 0.22 maps to 0 and 1 stays 1, with negatives cut to 0: (1.2
        ' - 0.22) / 0.78 ≈ 1.256.
        Dim rDamageC As Double = Math.Max(0, (rDamage - 0.22) / (1 - 0.22))
        ' Spotting is capped at rDamageC + 0.1; with rSpot 1.0 it gives (1 - 0.38) / 0.62 = 1.0,
        ' which is under the cap of 1.356.
        Dim rSpotC As Double = Math.Max(0, Math.Min(rDamageC + 0.1, (rSpot - 0.38) / (1 - 0.38)))
        ' With rFrag 1.1 this gives (1.1 - 0.12) / 0.88 ≈ 1.114, under its cap of rDamageC + 0.2 ≈
        ' 1.456.
        Dim rFragC As Double = Math.Max(0, Math.Min(rDamageC + 0.2, (rFrag - 0.12) / (1 - 0.12)))
        ' With rDef 0.8 this gives 0.7 / 0.9 ≈ 0.778.
        Dim rDefC As Double = Math.Max(0, Math.Min(rDamageC + 0.1, (rDef - 0.1) / (1 - 0.1)))
        ' With rWin 1.02 this gives 0.31 / 0.29 ≈ 1.069; the term below caps it at 1.8.
        Dim rWinC As Double = Math.Max(0, (rWin - 0.71) / (1 - 0.71))

        ' With the example values: 1231.3 + 293.8 + 172.6 + 65.0 + 155.0 ≈ 1917.7, which is stored
        ' as 1918.
        Dim wn8Value As Double = 980 * rDamageC + 210 * rDamageC * rFragC + 155 * rFragC * rSpotC + 75 * rDefC * rFragC + 145 * Math.Min(1.8, rWinC)

        ' The same lock and flag protocol as СкачатьСтату, so the nine Adds below land at one
        ' shared index.
        SyncLock блокировкаМассивов
        While массивыСвободныДляЗаписи = False
            'сидеть
        End While
        ' если всё в порядке, то
        массивыСвободныДляЗаписи = False ' занимаем массивы сами
        arrStatID.Add(account_id)
        ' Unlike cache rows, the values stored here are typed: a Long rating, rounded Doubles, an
        ' Integer count and a Date, where LastBattle stays the default Date if it wasn't parsed.
        arrStatWG.Add(GlobalRating)
        arrStatWN8.Add(Math.Round(wn8Value, 0))
        arrStatEFF.Add(Math.Round(EFF, 0))
        arrStatWin.Add(Math.Round(winrate * 100, 0))
        arrStatCount.Add(BattleTotalonall)
        arrStatDate.Add(LastBattle)
        arrStatParseDate.Add(ПреобразоватьДатувЧисло(Now))
        arrStatActualName.Add(nickname)
        массивыСвободныДляЗаписи = True ' освобождаем массивы
        End SyncLock
#End Region

    End Sub

    ''' <summary>
    ''' подсчёт рейтинга игрока
    ''' </summary>
    ''' <param name="account_id">id игрока</param>
    Public Sub ПосчитатьРейтинги_версия2(account_id As String)

        ' матчи в регулярковом выражении
        Dim myMatches As MatchCollection
        ' объявляется регулярка
        Dim myRegex As Regex
        ' перевожу в строку нужного типа
        Dim myVehiclesStr1 As String = "https://api.worldoftanks.ru/wot/tanks/stats/?application_id=" & myAppID & _
                   "&fields=tank_id,all.battles,all.capture_points,all.damage_dealt,all.dropped_capture_points,all.frags,all.spotted,all.wins" & _
                   "&account_id=" & account_id

        Dim СкачатьТанкиПользователяWargaming As String = ""

        ' чтение данных со страницы
        Dim СтатистикаПользователяEff As String

        ' The per-tank download and the averageTier pass are the same as in ПосчитатьРейтинги;
        ' only the account-wide figures come from somewhere else.
        Using objWebClient As New System.Net.WebClient()
            objWebClient.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
            Try
                СтатистикаПользователяEff = objWebClient.DownloadString(myVehiclesStr1)
            Catch ex As Exception
                СтатистикаПользователяEff = "error"
            End Try
        End Using

        If СтатистикаПользователяEff = "error" Then
            Exit Sub
        End If

        ' объявляем список всех танков
        Dim allStatArr As New ArrayList

        ' делится first 
        myRegex = New Regex("{""all"":{(.*?)tank_id(.*?)}", RegexOptions.Multiline)
        myMatches = myRegex.Matches(СтатистикаПользователяEff)

        'объявление объекта коллекции объединение значений
        For count As Integer = 0 To myMatches.Count - 1
            allStatArr.Add(myMatches(count).Value)
        Next count

        ' общее количество боёв и сумма уровней танков, умноженных на количество боёв
        Dim numberOfBattlesWhole As Long = 0
        Dim indexOfEffWhole As Long = 0

        For count As Integer = 0 To allStatArr.Count - 1

            Dim idTank, numberOfBattlesStr As String
            Dim numberOfBattles As Long

#Region " числовые индексы "
            idTank = ""
            myRegex = New Regex("tank_id(.*?)}", RegexOptions.Multiline)
            myMatches = myRegex.Matches(allStatArr(count))
            If myMatches.Count = 1 Then
                ' полученный результат: tank_id
                idTank = Replace(myMatches(0).Value, "tank_id", "")
                idTank = Replace(idTank, """", "")
                idTank = Replace(idTank, ":", "")
                idTank = Replace(idTank, "}", "")
                If idForEFFarray.IndexOf(idTank) > -1 Then

                    ' индекс EFF данные
                    Dim indexOfEff As Integer = CInt(infoForEff(idForEFFarray.IndexOf(idTank), 1))

                    ' за сколько боёв взят расчёт
                    myRegex = New Regex("""battles"":(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        numberOfBattlesStr = Replace(myMatches(0).Value, "battles", "")
                        numberOfBattlesStr = Replace(numberOfBattlesStr, """", "")
                        numberOfBattlesStr = Replace(numberOfBattlesStr, ":", "")
                        numberOfBattles = Replace(numberOfBattlesStr, ",", "")

                        ' сложение значений
                        numberOfBattlesWhole += numberOfBattles
                        indexOfEffWhole += indexOfEff * numberOfBattles
                        idTank = idTank
                    End If
                End If
            End If
#End Region

        Next

        ' средний уровень танков с учётом количества боёв
        Dim averageTier As Double
        ' As before, averageTier stays 0 when no known tank has battles.
        If numberOfBattlesWhole > 0 And indexOfEffWhole > 0 Then averageTier = indexOfEffWhole / numberOfBattlesWhole

        ' данные игрока берутся из кеша результатов всех игроков
        Dim elementArray As String = ""
        ' Cuts this player's block out of кешРезультатовВсехИгроков, from "ID":{ to the first "}"
        ' after last_battle_time. The quote before the ID keeps 123 from matching inside 4123. The
        ' cache must already contain a reply that includes this ID.
        myRegex = New Regex("""" & account_id & """:{(.*?)last_battle_time"":(.*?)}", RegexOptions.Multiline)
        myMatches = myRegex.Matches(кешРезультатовВсехИгроков)
        ' With no match, or more than one, elementArray stays empty. Every account figure below
        ' then keeps 0, and the player is still stored with those values.
        If myMatches.Count = 1 Then
            elementArray = myMatches(0).Value
        End If

        Dim BattleTotal As Long
        Dim LastBattle As DateTime
        Dim GlobalRating As Long
        Dim nickname As String = ""
        Dim damageRaw, spottedRaw, fragsRaw, capture_pointsRaw, dropped_capture_pointsRaw, winsRaw As Long


#Region " значения для WN8 " ' могут потребоваться отдельно

        Dim itemInArr As String

        ' за сколько боёв взят расчёт
        itemInArr = "battles"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            BattleTotal = Replace(itemInArr, ",", "")
        End If

        ' The account total is copied before BattleTotal gets reused per tank in the WN8 loop.
        Dim BattleTotalonall As Integer = CInt(BattleTotal)

        ' урон
        itemInArr = "damage_dealt"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            damageRaw = Replace(itemInArr, ",", "")
        End If

        ' фраги 
        itemInArr = "frags"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            fragsRaw = Replace(itemInArr, ",", "")
        End If

        ' засвеченных 
        itemInArr = "spotted"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            spottedRaw = Replace(itemInArr, ",", "")
        End If

        ' бейсы
        itemInArr = "capture_points"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            capture_pointsRaw = Replace(itemInArr, ",", "")
        End If

        ' защита бейзов
        itemInArr = "dropped_capture_points"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            dropped_capture_pointsRaw = Replace(itemInArr, ",", "")
        End If

        ' WGR данные для расчёта
        itemInArr = "global_rating"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            GlobalRating = Replace(itemInArr, ",", "")
        End If

        ' ник игрока
        itemInArr = "nickname"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            nickname = Replace(itemInArr, ",", "")
        End If

        ' As in ПосчитатьРейтинги, the stored nickname is updated only for IDs already in arrID.
        If arrID.IndexOf(account_id) > -1 Then
            ДобавитьПо_arrИД("текущийник", nickname, account_id, False, False)
        End If

        ' время последнего боя
        itemInArr = "last_battle_time"
        ' The cut block ends at the first "}" after last_battle_time, so here the match ends at a
        ' single brace rather than "}}".
        myRegex = New Regex("""" & itemInArr & """:(.*?)}", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            itemInArr = Replace(itemInArr, ",", "") 'последний элемент где фигурная скобка заканчивается

            LastBattle = CDate(ВремяWG(CLng(itemInArr)))
        End If
#End Region


        ' winrate расчёт средний винрейт
        ' количество побед делится на количество проведённых боёв
        Dim winrate As Double = 0
        itemInArr = "wins"
        myRegex = New Regex("""" & itemInArr & """:(.*?),", RegexOptions.Multiline)
        myMatches = myRegex.Matches(elementArray)
        If myMatches.Count = 1 Then
            itemInArr = Replace(myMatches(0).Value, itemInArr, "")
            itemInArr = Replace(itemInArr, """", "")
            itemInArr = Replace(itemInArr, ":", "")
            itemInArr = Replace(itemInArr, "}", "")
            winrate = Replace(itemInArr, ",", "")
            ' Wins over account battles, as in ПосчитатьРейтинги; 0 battles give NaN.
            winrate /= BattleTotalonall
        End If

        ' расчёт рейтинга EFF
        Dim dmgAvg As Double = damageRaw / BattleTotal ' средний урон
        Dim fragsAvg As Double = fragsRaw / BattleTotal ' средние фраги
        Dim spotAvg As Double = spottedRaw / BattleTotal ' средние засветы
        Dim capAvg As Double = capture_pointsRaw / BattleTotal ' средний захват
        Dim defAvg As Double = dropped_capture_pointsRaw / BattleTotal ' средняя защита
        ' Same EFF formula, fed with figures from the cached block.
        Dim EFF As Double = dmgAvg * (10 / (averageTier + 2)) * (0.23 + 2 * averageTier / 100) + _
                            fragsAvg * 250 + spotAvg * 150 + _
                            Math.Log(capAvg + 1) / Math.Log(1.732) * 150 + defAvg * 150


#Region " WN8 "
        ' отношения фактических значений к ожидаемым
        Dim rDamage As Double = 1
        Dim rSpot As Double = 1
        Dim rFrag As Double = 1
        Dim rDef As Double = 1
        Dim rWin As Double = 1

        ' суммы ожидаемых значений, умноженных на количество боёв
        Dim expDamageSum As Double = 0
        Dim expSpotSum As Double = 0
        Dim expFragSum As Double = 0
        Dim expDefSum As Double = 0
        Dim expWinSum As Double = 0

        ' суммы фактических значений
        Dim damageSum As Double = 0
        Dim fragsSum As Double = 0
        Dim spotSum As Double = 0
        Dim defSum As Double = 0
        Dim winsSum As Double = 0

        ' значения по танкам
        For count As Integer = 0 To allStatArr.Count - 1

            Dim idTank, itemInTank As String
            Dim expDamageforTank, expSpotforTank, expFragforTank, expDefforTank, expWinforTank As Double ' ожидаемые значения для танков

            idTank = ""
            myRegex = New Regex("tank_id(.*?)}", RegexOptions.Multiline)
            myMatches = myRegex.Matches(allStatArr(count))
            If myMatches.Count = 1 Then
                idTank = Replace(myMatches(0).Value, "tank_id", "")
                idTank = Replace(idTank, """", "")
                idTank = Replace(idTank, ":", "")
                idTank = Replace(idTank, "}", "")

                If idForWn8array.IndexOf(idTank) > -1 Then

                    ' количество боёв на танке
                    itemInTank = "battles"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        ' BattleTotal is overwritten with this tank's battles here too, after the
                        ' EFF averages have been computed.
                        BattleTotal = Replace(itemInTank, ",", "")
                    End If

                    ' урон на одном танке
                    itemInTank = "damage_dealt"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        damageRaw = Replace(itemInTank, ",", "")
                    End If
                    damageSum += damageRaw

                    ' засвеченных для одного танка
                    itemInTank = "spotted"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        spottedRaw = Replace(itemInTank, ",", "")
                    End If
                    spotSum += spottedRaw

                    ' фраги для одного танка
                    itemInTank = "frags"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        fragsRaw = Replace(itemInTank, ",", "")
                    End If
                    fragsSum += fragsRaw

                    ' защит для одного танка
                    itemInTank = "dropped_capture_points"
                    myRegex = New Regex("""" & itemInTank & """:(.*?)}", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        dropped_capture_pointsRaw = Replace(itemInTank, "}", "")
                    End If
                    defSum += dropped_capture_pointsRaw

                    ' победы для одного танка
                    itemInTank = "wins"
                    myRegex = New Regex("""" & itemInTank & """:(.*?),", RegexOptions.Multiline)
                    myMatches = myRegex.Matches(allStatArr(count))
                    If myMatches.Count = 1 Then
                        itemInTank = Replace(myMatches(0).Value, itemInTank, "")
                        itemInTank = Replace(itemInTank, """", "")
                        itemInTank = Replace(itemInTank, ":", "")
                        winsRaw = Replace(itemInTank, ",", "")
                    End If
                    winsSum += winsRaw

                    ' ожидаемые значения, умноженные на количество боёв
                    expDamageforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expDamage")
                    expDamageSum += expDamageforTank * BattleTotal
                    expSpotforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expSpot")
                    expSpotSum += expSpotforTank * BattleTotal
                    expFragforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expFrag")
                    expFragSum += expFragforTank * BattleTotal
                    expDefforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expDef")
                    expDefSum += expDefforTank * BattleTotal
                    expWinforTank = ПолучитьОжидаемоеЗначениеДляТанка(idTank, "expWinRate")
                    expWinSum += expWinforTank / 100 * BattleTotal
                End If
            End If

        Next

        ' The ratios and the WN8 value are computed exactly as in ПосчитатьРейтинги, from the
        ' per-tank sums above.
        rDamage = damageSum / expDamageSum
        rSpot = spotSum / expSpotSum
        rFrag = fragsSum / expFragSum
        rDef = defSum / expDefSum
        rWin = winsSum / expWinSum

        Dim rDamageC As Double = Math.Max(0, (rDamage - 0.22) / (1 - 0.22))
        Dim rSpotC As Double = Math.Max(0, Math.Min(rDamageC + 0.1, (rSpot - 0.38) / (1 - 0.38)))
        Dim rFragC As Double = Math.Max(0, Math.Min(rDamageC + 0.2, (rFrag - 0.12) / (1 - 0.12)))
        Dim rDefC As Double = Math.Max(0, Math.Min(rDamageC + 0.1, (rDef - 0.1) / (1 - 0.1)))
        Dim rWinC As Double = Math.Max(0, (rWin - 0.71) / (1 - 0.71))

        Dim wn8Value As Double = 980 * rDamageC + 210 * rDamageC * rFragC + 155 * rFragC * rSpotC + 75 * rDefC * rFragC + 145 * Math.Min(1.8, rWinC)

        ' The same locking protocol and the same nine-field append as the other writers.
        SyncLock блокировкаМассивов
        While массивыСвободныДляЗаписи = False
            'сидеть
        End While
        ' если всё в порядке, то
        массивыСвободныДляЗаписи = False ' занимаем массивы сами
        arrStatID.Add(account_id)
        arrStatWG.Add(GlobalRating)
        arrStatWN8.Add(Math.Round(wn8Value, 0))
        arrStatEFF.Add(Math.Round(EFF, 0))
        arrStatWin.Add(Math.Round(winrate * 100, 0))
        arrStatCount.Add(BattleTotalonall)
        arrStatDate.Add(LastBattle)
        arrStatParseDate.Add(ПреобразоватьДатувЧисло(Now))
        arrStatActualName.Add(nickname)
        массивыСвободныДляЗаписи = True ' освобождаем массивы
        End SyncLock

#End Region

    End Sub

    ''' <summary>
    ''' ожидаемое значение для танка
    ''' </summary>
    ''' <param name="IDNum">номер танка из списка, 
    ''' определённого заранее по ID с танка</param>
    ''' <param name="типЗначения">имя типа значения,
    ''' которое хотим узнать: "expDamage", "expSpot", "expFrag", "expDef" и "expWinRate"</param>
    ''' <returns>ожидаемое значение</returns>
    Function ПолучитьОжидаемоеЗначениеДляТанка(IDNum As String, типЗначения As String) As Double

        ' "expDmg" is accepted as another name for the damage column.
        If типЗначения = "expDmg" Then типЗначения = "expDamage"
        ' получаем номер или -1
        Dim typeIDnum As Integer = idForWn8array.IndexOf(IDNum)
        ' An unknown tank gives -1 instead of an error. Both rating routines ask only for tanks
        ' already found in idForWn8array.
        If typeIDnum = -1 Then Return typeIDnum

        ' The column is found by name in arrWn8типЗначения; if the name is not there, IndexOf
        ' gives -1 and the array access throws.
        Dim arr_infoForEff As String = infoForWn8(typeIDnum, arrWn8типЗначения.IndexOf(типЗначения))
        ' The dot becomes a comma before the implicit conversion of the returned String to Double,
        ' which reads it with the current culture: "0.49" becomes "0,49".
        Return Replace(arr_infoForEff, ".", ",")

    End Function


    ''' <summary>
    ''' переводит время в секундах с 01.01.1970 в дату
    ''' </summary>
    ''' <param name="интервал">время в секундах</param>
    ''' <returns>дата в виде строки</returns>
    Public Function ВремяWG(интервал As Long) As String
        ' The epoch comes from a string literal converted to Date with the current culture.
        Dim Теперь As Date = "1970.01.01 00:00:00"
        ' Adds the seconds with no time-zone shift, so 86400 gives midnight on 2 January 1970. The
        ' Date is returned as text in the current culture's format.
        Return DateAdd(DateInterval.Second, интервал, Теперь)

    End Function


#Region " Сортировки "

    ''' <summary>
    ''' если игрок уже больше, чем 30 дней не 
    ''' показывал своего присутствия в БД 
    ''' (уже не играл, то перемещается в 
    ''' архив > 30 дней не играл)
    ''' </summary>
    Function СтолькоДнейИгрокНеБылВБою(id As String) As Integer
        ' проверяем, если игрок был на сервере по ID
        If arrStatID.IndexOf(id) > -1 Then
            ' arrStatDate holds text from the cache or the rating site (for example "Apr 12,
            ' 2015") or a Date from the rating routines; assigning it to a Date converts text with
            ' the current culture.
            Dim datePlayer As Date = arrStatDate(arrStatID.IndexOf(id))
            Dim dateNow As Date = Now

            Dim quantityDays As Integer = 0
            ' DayOfYear makes DateDiff count whole days elapsed, the same as Day, so a last battle
            ' ten days ago gives 10.
            quantityDays = CInt(DateDiff(DateInterval.DayOfYear, datePlayer, dateNow))
            Return quantityDays

        Else
            ' -1 means the ID is not in arrStatID, so callers have to tell it apart from a real
            ' count of days.
            Return -1
        End If

    End Function

#End Region

End Module
End Namespace
