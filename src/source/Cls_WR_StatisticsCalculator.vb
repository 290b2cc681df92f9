' Fetches player account data from the game's public web API grouped by server cluster, computes
' EFF and WN8 ratings for whole accounts and for single replay battles, and maps ratings to
' display colours. Two Запустить_ entry points run on BackgroundWorker threads: they gather WG
' ids, batch them into one account/info request per cluster, and parse each answer into
' КешРезультатовИгроков. For each account, Запустить_ПолучениеИВычислениеСтатистики then downloads
' per-vehicle stats, combines them with the entry's Результаты, writes the ratings into the shared
' Аккаунты entry and sets Готова. The per-account step reads Регион and the account/info values
' from Аккаунты(WGID).Результаты, so those must be filled before it runs. All of this shared
' state, including ОдновременноСкачиваетсяСтата, is written from worker threads.
Namespace source
''' <summary>
''' The class holds no lock, so the dictionaries written below are touched from whichever
''' BackgroundWorker thread runs the matching handler.
''' </summary>
Public Class Cls_WR_StatisticsCalculator

#Region "--> СВОЙСТВА И ПЕРЕМЕННЫЕ КЛАССА <--"
    ''' <summary>
    ''' Set by Запустить_ПолучениеИВычислениеСтатистики just before its worker starts; the worker
    ''' copies it into a local at once, so each start passes one id through this field.
    ''' </summary>
    Public Property WG_ID As String = ""

    ''' <summary>
    ''' The API's address without the cluster's domain ending (ru, eu, com, asia), which follows it.
    ''' </summary>
    Private ReadOnly НачалоСсылки As String = My.Settings.sStatisticsApi
    ''' <summary>
    ''' The NA cluster is keyed "na" everywhere in this class but reaches the "com" domain.
    ''' </summary>
    Private ReadOnly Домен_RU As String = НачалоСсылки & "ru"
    Private ReadOnly Домен_EU As String = НачалоСсылки & "eu"
    Private ReadOnly Домен_NA As String = НачалоСсылки & "com"
    Private ReadOnly Домен_ASIA As String = НачалоСсылки & "asia"
    ''' <summary>
    ''' The id list is appended last, so the final URL ends in a comma-separated list such as
    ''' "...&amp;account_id=1,2,3".
    ''' </summary>
    Private ReadOnly СсылкаНаРезультаты As String = "/wot/account/info/?application_id=" & myAppID & "&fields=statistics.all,global_rating,nickname,last_battle_time,created_at" & "&language=ru&account_id="
    ''' <summary>
    ''' Asks for all-battle totals per vehicle; ПолучитьИВычислитьСтатистику appends a single WG id
    ''' here, not a list.
    ''' </summary>
    Private ReadOnly СсылкаНаСтатистику As String = "/wot/tanks/stats/?application_id=" & myAppID & "&fields=tank_id,all.battles,all.capture_points,all.damage_dealt,all.dropped_capture_points,all.frags,all.spotted,all.wins" & "&language=ru&account_id="
#End Region

#Region "--> СКАЧИВАНИЕ <--"
    Public Sub Запустить_ПолучениеРезультатовИгрокаДляАвтораИСовзводных()
        ' No RunWorkerCompleted handler is attached, so nothing signals when this download has
        ' finished.
        Dim workerПолучитьРезультатИгроков22 As New System.ComponentModel.BackgroundWorker
        AddHandler workerПолучитьРезультатИгроков22.DoWork, AddressOf ПолучитьРезультатыИгрокаДляАвтораИСовзводных
        workerПолучитьРезультатИгроков22.RunWorkerAsync()
    End Sub
    Public Sub Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки()
        Dim workerПолучитьРезультатИгроков22 As New System.ComponentModel.BackgroundWorker
        AddHandler workerПолучитьРезультатИгроков22.DoWork, AddressOf ПолучитьРезультатыИгрокаДляВсехУчастниковКатки
        workerПолучитьРезультатИгроков22.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Builds a WG id to cluster map holding the replay author and every squadmate whose
    ''' prebattleID equals the author's SquadId, then downloads all of them in one batch.
    ''' </summary>
    Private Sub ПолучитьРезультатыИгрокаДляАвтораИСовзводных()
        Dim Аккаунты As New Dictionary(Of String, String)
        'автор
        Аккаунты.Add(ThisReplay.Author.WgId, ThisReplay.Matrix.WgId_Cluster(ThisReplay.Author.WgId))

        'его совзводные
        Dim ПрефиксСовзвода = ThisReplay.Author.SquadId
        ' Count on a String is its character count, so an empty or one-character SquadId is
        ' treated as "not in a squad" and only the author is fetched.
        If ПрефиксСовзвода.Count > 1 Then
            For Each бойДругаВЭтомСовзводе As String In ThisReplay.Arena.Gamers.Keys
                If ThisReplay.Arena.Gamers(бойДругаВЭтомСовзводе).Tags.ContainsKey("prebattleID") Then
                    If ThisReplay.Arena.Gamers(бойДругаВЭтомСовзводе).Tags("prebattleID") = ПрефиксСовзвода Then
                        ' Arena keys are battle ids; the Matrix maps them to WG ids, which are
                        ' what the API takes.
                        Dim ВгиДругаВЭтомСовзводе = ThisReplay.Matrix.BattleId_WgId(бойДругаВЭтомСовзводе)

                        ' The author also carries the shared prebattleID and is already in the
                        ' map, so this check stops Dictionary.Add from throwing on that duplicate.
                        If Not Аккаунты.ContainsKey(ВгиДругаВЭтомСовзводе) Then
                            Аккаунты.Add(ВгиДругаВЭтомСовзводе, ThisReplay.Matrix.WgId_Cluster(ВгиДругаВЭтомСовзводе))
                        End If
                    End If
                End If
            Next
        End If

        ПолучитьРезультатыИгрокаДляСпискаАккаунтов(Аккаунты)
    End Sub
    Private Sub ПолучитьРезультатыИгрокаДляВсехУчастниковКатки()
        ПолучитьРезультатыИгрокаДляСпискаАккаунтов(ThisReplay.Matrix.WgId_Cluster)
    End Sub
    ''' <summary>
    ''' Splits the accounts by cluster, sends at most one account/info request per cluster, and
    ''' hands each reply to СпарситьРезультатыИгроков with the cluster key. Accounts already cached
    ''' or already in Аккаунты are skipped.
    ''' </summary>
    Private Sub ПолучитьРезультатыИгрокаДляСпискаАккаунтов(списокАккаунтов As Dictionary(Of String, String))
        ' Each string collects ",id" pieces; the leading comma is dropped later with Mid(…, 2).
        ' For example, ids 11 and 22 give ",11,22", which becomes "11,22".
        Dim аккаунты_ru As String = ""
        Dim аккаунты_na As String = ""
        Dim аккаунты_as As String = ""
        Dim аккаунты_eu As String = ""
        Dim аккаунты_china As New List(Of String)

        For Each ВГИИгрока As String In списокАккаунтов.Keys
            If ЭтотАккаунтНеНадоСкачивать(ВГИИгрока) Then Continue For
            ' The cluster is lower-cased before matching; any value other than the five listed is
            ' silently dropped and that account gets no request and no Аккаунты entry.
            Select Case LCase(списокАккаунтов(ВГИИгрока))
                Case "ru"
                    аккаунты_ru &= "," & ВГИИгрока
                Case "eu"
                    аккаунты_eu &= "," & ВГИИгрока
                Case "na"
                    аккаунты_na &= "," & ВГИИгрока
                Case "asia"
                    аккаунты_as &= "," & ВГИИгрока
                Case "china"
                    аккаунты_china.Add(ВГИИгрока)
            End Select
        Next

        'если в РУ серверах е игроки
        If аккаунты_ru.Count > 0 Then
            ' Each cluster gets its own client. A failed download or parse is swallowed, which
            ' leaves that cluster's accounts uncached without stopping the other clusters.
            Using КлиентДляИнтернета As New Net.WebClient
                КлиентДляИнтернета.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
                Try
                    ' One request carries every account of the cluster, so the URL grows with the
                    ' number of players in the replay.
                    Dim Ссылка = Домен_RU & СсылкаНаРезультаты & Mid(аккаунты_ru, 2)
                    Dim string_результаты = КлиентДляИнтернета.DownloadString(Ссылка)

                    СпарситьРезультатыИгроков(string_результаты, "ru")
                Catch ex As Exception
                End Try
            End Using
        End If
        If аккаунты_eu.Count > 0 Then
            Using КлиентДляИнтернета As New Net.WebClient
                КлиентДляИнтернета.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
                Try
                    Dim Ссылка = Домен_EU & СсылкаНаРезультаты & Mid(аккаунты_eu, 2)
                    Dim string_результаты = КлиентДляИнтернета.DownloadString(Ссылка)

                    СпарситьРезультатыИгроков(string_результаты, "eu")
                Catch ex As Exception
                End Try
            End Using
        End If
        If аккаунты_na.Count > 0 Then
            Using КлиентДляИнтернета As New Net.WebClient
                КлиентДляИнтернета.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
                Try
                    Dim Ссылка = Домен_NA & СсылкаНаРезультаты & Mid(аккаунты_na, 2)
                    Dim string_результаты = КлиентДляИнтернета.DownloadString(Ссылка)

                    СпарситьРезультатыИгроков(string_результаты, "na")
                Catch ex As Exception
                End Try

            End Using
        End If
        If аккаунты_as.Count > 0 Then
            Using КлиентДляИнтернета As New Net.WebClient
                КлиентДляИнтернета.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
                Try
                    Dim Ссылка = Домен_ASIA & СсылкаНаРезультаты & Mid(аккаунты_as, 2)
                    Dim string_результаты = КлиентДляИнтернета.DownloadString(Ссылка)

                    СпарситьРезультатыИгроков(string_результаты, "asia")
                Catch ex As Exception
                End Try
            End Using
        End If
        ' China accounts get no web request. They go straight into Аккаунты with Region "CHINA",
        ' ready with no statistics: the API has no link for that region.
        If аккаунты_china.Count > 0 Then
            For Each АккаунтИгрокаИзКитая As String In аккаунты_china
                Dim НовыйАккаунт As New СтатистикаАккаунта() With {.Region = "CHINA", .WGID = АккаунтИгрокаИзКитая, .Готова = True}
                Аккаунты.Add(АккаунтИгрокаИзКитая, НовыйАккаунт)
            Next
        End If
    End Sub

    ''' <summary>
    ''' True when the id already has a cached account/info answer or an Аккаунты entry, so repeated
    ''' calls do not download it again.
    ''' </summary>
    Private Function ЭтотАккаунтНеНадоСкачивать(аккаунт As String) As Boolean
        If КешРезультатовИгроков.ContainsKey(аккаунт) Then Return True
        If Аккаунты.ContainsKey(аккаунт) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Parses an account/info reply. Each id under "data" that holds an object becomes a
    ''' РезультатыИгрока with the whole account tuple, the cluster key and statistics.all, stored in
    ''' КешРезультатовИгроков.
    ''' </summary>
    Private Sub СпарситьРезультатыИгроков(результаты As String, регион As String)
        Dim ДжейсонПарсер As New Cls_JsonParserQUASAREN
        Dim распаршенныйДжейсон = ДжейсонПарсер.ParseJsonString(результаты)
        распаршенныйДжейсон = распаршенныйДжейсон

        If распаршенныйДжейсон.Словари.ContainsKey("data") Then
            ' Object-valued ids are real accounts. If one lacks statistics.all, the lookup throws
            ' into the caller's Try, and ids after it in this reply are not cached.
            For Each id_игрока As String In распаршенныйДжейсон.Словари("data").Словари.Keys
                ' An id cached by an earlier reply keeps its first result, so Add cannot throw on
                ' a duplicate.
                If КешРезультатовИгроков.ContainsKey(id_игрока) Then Continue For
                Dim результатыИгрока As New РезультатыИгрока
                результатыИгрока.Аккаунт = распаршенныйДжейсон.Словари("data").Словари(id_игрока).Кортежи
                результатыИгрока.Регион = регион
                результатыИгрока.Статистика = распаршенныйДжейсон.Словари("data").Словари(id_игрока).Словари("statistics").Словари("all").Кортежи

                КешРезультатовИгроков.Add(id_игрока, результатыИгрока)
            Next
            ' An id whose value is null has no account. It is ready with no statistics, as a null
            ' from tanks/stats makes it.
            For Each id_игрока As String In распаршенныйДжейсон.Словари("data").Кортежи.Keys
                ' The region is stored upper-cased, matching what ПолучитьИВычислитьСтатистику
                ' writes for found accounts.
                If распаршенныйДжейсон.Словари("data").Кортежи(id_игрока) = "null" AndAlso Not Аккаунты.ContainsKey(id_игрока) Then
                    Аккаунты.Add(id_игрока, New СтатистикаАккаунта() With {.Region = UCase(регион), .WGID = id_игрока, .Готова = True})
                End If
            Next
        End If
    End Sub
#End Region

#Region "--> РАСЧЕТ СТАТИСТИКИ <--"
    ''' <summary>
    ''' The counter rises before the worker starts and falls in Завершение, so it tracks how many of
    ''' these downloads are in flight.
    ''' </summary>
    Public Sub Запустить_ПолучениеИВычислениеСтатистики(id As String)
        WG_ID = id
        ОдновременноСкачиваетсяСтата += 1
        Dim workerПолучитьИВычислитьСтатистику As New System.ComponentModel.BackgroundWorker
        AddHandler workerПолучитьИВычислитьСтатистику.DoWork, AddressOf ПолучитьИВычислитьСтатистику
        ' RunWorkerCompleted fires even when DoWork exits early or throws, so the counter is
        ' always decremented.
        AddHandler workerПолучитьИВычислитьСтатистику.RunWorkerCompleted, AddressOf Завершение
        workerПолучитьИВычислитьСтатистику.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Downloads per-vehicle stats for one account and computes EFF and WN8 from them plus the
    ''' account/info totals in Результаты, then fills the Аккаунты entry.
    ''' </summary>
    Private Sub ПолучитьИВычислитьСтатистику()
        Dim WGID = WG_ID
        ' Needs an Аккаунты entry whose Результаты is already set; a missing key throws inside the
        ' worker.
        Dim РезультатОдногоИгрока = Аккаунты(WGID).Результаты
        Dim Ссылка = ""

        'получение линка по региону
        Select Case РезультатОдногоИгрока.Регион
            Case "ru"
                Ссылка = Домен_RU & СсылкаНаСтатистику & WGID & ""
            Case "eu"
                Ссылка = Домен_EU & СсылкаНаСтатистику & WGID & ""
            Case "na"
                Ссылка = Домен_NA & СсылкаНаСтатистику & WGID & ""
            Case "asia"
                Ссылка = Домен_ASIA & СсылкаНаСтатистику & WGID & ""
        End Select
        ' A region outside the four web clusters leaves Ссылка empty; the method returns without
        ' setting Готова on the entry.
        If Ссылка.Count = 0 Then Exit Sub

        'Парсинг находимся здесь
        Dim ДанныеСтаты As New cls_DATA_statistics
        Dim string_результаты = ""

        Using КлиентДляИнтернета As New Net.WebClient
            КлиентДляИнтернета.Proxy.Credentials = Net.CredentialCache.DefaultNetworkCredentials
            ' A failed download leaves an empty string, which the parser is then given; the
            ' ready/not-ready outcome depends on the "data" checks below.
            Try
                string_результаты = КлиентДляИнтернета.DownloadString(Ссылка)
            Catch ex As Exception
            End Try
        End Using

        Dim ДжейсонПарсер As New Cls_JsonParserQUASAREN
        Dim распаршенныйДжейсон = ДжейсонПарсер.ParseJsonString(string_результаты)
        If распаршенныйДжейсон.Словари.ContainsKey("data") Then
            ' An id under data that holds a list means the account exists (an empty list: it has no
            ' vehicle records). An id whose value is the literal null means no such account; it is
            ' marked ready with no statistics filled in.
            If распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов.ContainsKey(WGID) OrElse распаршенныйДжейсон.Словари("data").ПеречисленияПростые.ContainsKey(WGID) Then
                Аккаунты(WGID).АккаунтСуществует = True
            ElseIf распаршенныйДжейсон.Словари("data").Кортежи.ContainsKey(WGID) Then
                If распаршенныйДжейсон.Словари("data").Кортежи(WGID) = "null" Then
                    Аккаунты(WGID).Готова = True
                End If
            End If
        End If

        ' Existence is known only when the reply listed this id, either with vehicles or with an
        ' empty list.
        If Аккаунты(WGID).АккаунтСуществует Then
            ' These are account-wide totals from account/info; EFF below uses them directly, while
            ' WN8 uses only the per-vehicle sums.
            Dim totalBattleCount = Convert.ToInt32(РезультатОдногоИгрока.Статистика("battles"))
            Dim totalDamage = Convert.ToInt32(РезультатОдногоИгрока.Статистика("damage_dealt"))
            Dim totalFrags = Convert.ToInt32(РезультатОдногоИгрока.Статистика("frags"))
            Dim totalSpotted = Convert.ToInt32(РезультатОдногоИгрока.Статистика("spotted"))
            Dim totalCapturePoints = Convert.ToInt32(РезультатОдногоИгрока.Статистика("capture_points"))
            Dim totalDroppedCapturePoints = Convert.ToInt32(РезультатОдногоИгрока.Статистика("dropped_capture_points"))
            Dim totalWins = Convert.ToInt32(РезультатОдногоИгрока.Статистика("wins"))
            Dim globalRating = Convert.ToInt32(РезультатОдногоИгрока.Аккаунт("global_rating"))
            Dim nickName = РезультатОдногоИгрока.Аккаунт("nickname")

            ' Battles and the battle-weighted EFF value, summed only over vehicles found in the
            ' EFF 2021 table.
            Dim totalBattles_15 As Long = 0
            Dim totalEFF_почти As Long = 0
            Dim wn8_totalDamageDone As Double = 0
            Dim wn8_totalSpotted As Double = 0
            Dim wn8_totalFrags As Double = 0
            Dim wn8_totalDroppedCapturePoints As Double = 0
            Dim wn8_totalWins As Double = 0

            Dim wn8_expDmg As Double = 0
            Dim wn8_expSpot As Double = 0
            Dim wn8_expFrag As Double = 0
            Dim wn8_expDef As Double = 0
            Dim wn8_expWinRate As Double = 0

            If распаршенныйДжейсон.Словари.ContainsKey("data") Then
                If распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов.ContainsKey(WGID) Then
                    ' Each loop item is one vehicle record of this account.
                    For Each табельКакNumberString As Integer In распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID).Keys
                        Dim typeCompDescr = распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Кортежи("tank_id")
                        Dim battles = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("battles"))
                        Dim tank_EFF_index = ДанныеСтаты.ПолучитьИндексEFF_2021(typeCompDescr)

                        ' A vehicle missing from the EFF 2021 table counts toward neither the EFF
                        ' tier average nor the WN8 sums, even if it has WN8 data.
                        If tank_EFF_index = -1 Then Continue For
                        'получение значения rating_hightTier
                        Dim rating_hightTier = ДанныеСтаты.ПолучитьЗначениеEFF_2021(tank_EFF_index, 1)
                        totalBattles_15 += battles
                        ' Weighted sum of column 1 of the EFF table. For example, 10 battles at 8
                        ' and 30 at 10 give 380 over 40 battles, a mean of 9.5.
                        totalEFF_почти += (rating_hightTier * battles)

                        'если плохой танк то просто continue
                        If ДанныеСтаты.ПолучитьИндексWN8(typeCompDescr) > -1 Then
                            Dim damage_dealt = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("damage_dealt"))
                            wn8_totalDamageDone += damage_dealt
                            Dim spotted = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("spotted"))
                            wn8_totalSpotted += spotted
                            Dim frags = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("frags"))
                            wn8_totalFrags += frags
                            Dim dropped_capture_points = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("dropped_capture_points"))
                            wn8_totalDroppedCapturePoints += dropped_capture_points
                            Dim wins = Convert.ToInt32(распаршенныйДжейсон.Словари("data").ПеречисленияОбъектов(WGID)(табельКакNumberString).Словари("all").Кортежи("wins"))
                            wn8_totalWins += wins

                            'получаем ожидаемые результаты для ВН8
                            Dim expDmg = ПолучитьОжидаемоеЗначениеДляТанка(typeCompDescr, "expDamage")
                            wn8_expDmg += (expDmg * battles)
                            Dim expSpot = ПолучитьОжидаемоеЗначениеДляТанка(typeCompDescr, "expSpot")
                            wn8_expSpot += (expSpot * battles)
                            Dim expFrag = ПолучитьОжидаемоеЗначениеДляТанка(typeCompDescr, "expFrag")
                            wn8_expFrag += (expFrag * battles)
                            Dim expDef = ПолучитьОжидаемоеЗначениеДляТанка(typeCompDescr, "expDef")
                            wn8_expDef += (expDef * battles)
                            Dim expWinRate = ПолучитьОжидаемоеЗначениеДляТанка(typeCompDescr, "expWinRate")
                            ' The table gives win rate as a percentage, so this adds expected
                            ' wins; for example, 50 over 20 battles adds 10.
                            wn8_expWinRate += (((expWinRate / 100) * battles))
                        End If
                    Next
                End If
            End If

            Dim средний_рейтинг_ЕФФ As Double
            ' With no qualifying battles the average stays 0, and EFF is still computed with TIER
            ' = 0.
            If totalBattles_15 > 0 AndAlso totalEFF_почти > 0 Then
                средний_рейтинг_ЕФФ = totalEFF_почти / totalBattles_15
            End If
            Dim EFF = РассчитатьРейтингEFF(средний_рейтинг_ЕФФ, totalDamage, totalFrags, totalSpotted, totalCapturePoints, totalDroppedCapturePoints, totalBattleCount)
            Dim WN8 As Double = РассчитатьРейтингWN8(damage_dealt_SUMM:=wn8_totalDamageDone, expDmg_SUMM:=wn8_expDmg,
                                           spotted_SUMM:=wn8_totalSpotted, expSpot_SUMM:=wn8_expSpot,
                                           frags_SUMM:=wn8_totalFrags, expFrag_SUMM:=wn8_expFrag,
                                           dropped_capture_points_SUMM:=wn8_totalDroppedCapturePoints, expDef_SUMM:=wn8_expDef,
                                           wins_SUMM:=wn8_totalWins, expWinRate_SUMM:=wn8_expWinRate)

            Аккаунты(WGID).BattleCount = totalBattleCount
            Аккаунты(WGID).Created_at = ВосстановитьВремяWG(РезультатОдногоИгрока.Аккаунт("created_at"))
            Аккаунты(WGID).LastBattleDate = ВосстановитьВремяWG(РезультатОдногоИгрока.Аккаунт("last_battle_time"))
            Аккаунты(WGID).EFF = Math.Round(EFF, 0)
            Аккаунты(WGID).WN8 = Math.Round(WN8, 0)
            Аккаунты(WGID).NickName = nickName
            Аккаунты(WGID).Region = UCase(РезультатОдногоИгрока.Регион)
            Аккаунты(WGID).WGID = WGID
            Аккаунты(WGID).WGR = globalRating
            Аккаунты(WGID).Win = totalWins
            Аккаунты(WGID).WinPercent = Math.Round((totalWins / totalBattleCount) * 100, 1)
            Аккаунты(WGID).Готова = True
        Else
            ' No answer for the account (a failed request): the account has left the result cache
            ' and is never asked for again, so it is ready with no statistics.
            Аккаунты(WGID).Готова = True
        End If
    End Sub
    ''' <summary>
    ''' Paired with the increment in Запустить_ПолучениеИВычислениеСтатистики.
    ''' </summary>
    Private Sub Завершение()
        ОдновременноСкачиваетсяСтата -= 1
    End Sub
    ''' <summary>
    ''' Looks up one expected WN8 value by vehicle id and column name. It returns -1 when the
    ''' vehicle is not in the WN8 table, and callers multiply or divide by that result as it is.
    ''' </summary>
    Private Function ПолучитьОжидаемоеЗначениеДляТанка(IDNum As String, типЗначения As String) As Double
        'ДОСТАЕМ ИЗ ОЖИДАЕМЫХ ЗНАЧЕНИЙ
        Dim ДанныеСтаты As New cls_DATA_statistics
        ' Lets callers pass "expDmg" as a synonym of the column name "expDamage".
        If типЗначения = "expDmg" Then
            типЗначения = "expDamage"
        End If

        Dim Wn8ДаннымиДляПеределки = ДанныеСтаты.ПолучитьИндексWN8(IDNum)
        If Wn8ДаннымиДляПеределки = -1 Then Return Wn8ДаннымиДляПеределки

        Dim ОжидаемоеЗначение = ДанныеСтаты.ПолучитьЗначениеWN8(Wn8ДаннымиДляПеределки, ПолучитьИндекс_wn8_заголовка_ПоТипу(типЗначения))
        ' The value is read with the invariant culture, so the dot decimal separator in "1234.5"
        ' is kept whatever the current culture is.
        Return Convert.ToDouble(ОжидаемоеЗначение, Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' EFF from totals and a mean tier value. Each total is divided by battles, so the
    ''' single-battle caller passes battles = 1 to use raw values.
    ''' </summary>
    Private Function РассчитатьРейтингEFF(TIER As Double, damage_dealt As Double, frags As Double, spotted As Double, capture_points As Double, dropped_capture_points As Double, battles As Double) As Double
        Try
            'расчет EFF по новой методике

            'получаем все значения средних показателей
            Dim AverageDamageDone = damage_dealt / battles
            Dim AverageFrags = frags / battles
            Dim AverageSpotted = spotted / battles
            Dim AverageCapturePoints = capture_points / battles
            Dim AverageDroppedCapturePoints = dropped_capture_points / battles

            ' Example with TIER 8 and averages damage 1000, frags 1, spotted 2, capture 0, dropped
            ' 1: 1000·(10/10)·0.39 = 390, plus 250, 300, 0 (log 1 = 0) and 150, which gives 1090.
            ' The capture term is log base 1.732 of capture + 1, so 3 points add about 2.52·150 ≈
            ' 378.
            Dim E_F_F = (AverageDamageDone * (10 / (TIER + 2)) * (0.23 + 2 * TIER / 100) +
                          AverageFrags * 250 +
                          AverageSpotted * 150 +
                          (Math.Log(AverageCapturePoints + 1) / Math.Log(1.732) * 150) +
                          AverageDroppedCapturePoints * 150)
            ' Double division by zero (zero battles) gives NaN or Infinity, not an exception, and
            ' neither converts to the Integer the callers keep.
            If Double.IsNaN(E_F_F) OrElse Double.IsInfinity(E_F_F) Then Return 0
            Return E_F_F
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The standard WN8 form: each actual sum is divided by its expected sum, shifted and scaled so
    ''' the expected level maps to 1, and clamped.
    ''' </summary>
    Private Function РассчитатьРейтингWN8(damage_dealt_SUMM As Double, expDmg_SUMM As Double, spotted_SUMM As Double, expSpot_SUMM As Double, frags_SUMM As Double, expFrag_SUMM As Double, dropped_capture_points_SUMM As Double, expDef_SUMM As Double, wins_SUMM As Double, expWinRate_SUMM As Double)
        'ВН8 = 980*rDAMAGE + 210*rDAMAGE*rFRAG + 155*rFRAG*rSPOT + 75*rDEF*rFRAG + 145*MIN(1.8,rWIN)

        Try
            ' Ratios of actual to expected totals; rWIN is actual wins over expected wins.
            Dim rDAMAGE = damage_dealt_SUMM / expDmg_SUMM, rSPOT = spotted_SUMM / expSpot_SUMM, rFRAG = frags_SUMM / expFrag_SUMM,
                rDEF = dropped_capture_points_SUMM / expDef_SUMM, rWIN = wins_SUMM / expWinRate_SUMM

            ' Each ratio is rebased so that the floor (0.22, 0.38, 0.12, 0.10, 0.71) maps to 0 and
            ' 1 stays 1, with nothing below 0. Spot, frag and defence are also capped a little
            ' above the damage term.
            Dim rDAMAGEc = Math.Max(0, (rDAMAGE - 0.22) / (1 - 0.22)),
                rSPOTc = Math.Max(0, Math.Min(rDAMAGEc + 0.1, (rSPOT - 0.38) / (1 - 0.38))),
                rFRAGc = Math.Max(0, Math.Min(rDAMAGEc + 0.2, (rFRAG - 0.12) / (1 - 0.12))),
                rDEFc = Math.Max(0, Math.Min(rDAMAGEc + 0.1, (rDEF - 0.10) / (1 - 0.10))),
                rWINc = Math.Max(0, (rWIN - 0.71) / (1 - 0.71))

            ' With every ratio equal to 1, each clamped term is 1, so WN8 = 980 + 210 + 155 + 75 +
            ' 145 = 1565.
            Dim WN8 = 980 * rDAMAGEc + 210 * rDAMAGEc * rFRAGc + 155 * rFRAGc * rSPOTc + 75 * rDEFc * rFRAGc +
                      145 * Math.Min(1.8, rWINc)

            ' A zero expected sum (no vehicle in the WN8 table) gives NaN or Infinity in the ratio
            ' rather than an exception.
            If Double.IsNaN(WN8) OrElse Double.IsInfinity(WN8) Then Return 0
            Return WN8
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Turns a Unix-seconds string from the API into local time. The base date has unspecified
    ''' kind, which ToLocalTime treats as UTC.
    ''' </summary>
    Private Function ВосстановитьВремяWG(интервал As String) As DateTime
        'определение базового времени
        Dim базовоеВремя As Date = CType("1970.01.01 00:00:00", Date)

        'пересчет секунд в вг в локальное время
        Dim времяWG = DateAdd(DateInterval.Second, Convert.ToInt64(интервал), базовоеВремя)

        ' For example, "0" gives midnight 1 Jan 1970 UTC shown in the machine's local zone.
        Return времяWG.ToLocalTime()
    End Function

    'расчет ЕФФ для отдельных тесов
    Public Function ПолучитьРейтингWN8дляОдногоБоя_2021(battleID As String) As Integer
        'ПРОВЕРКА НАЛИЧИЯ ТАБЕЛЬНОГО
        If Not ThisReplay.Arena.Gamers(battleID).Vehicles.ContainsKey("0") Then Return -1
        ' A vehicle entry with no tags has no typeCompDescr, so it is treated the same as a
        ' missing vehicle and gives -1.
        If ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags.Count = 0 Then Return -1

        'получение текущего танка и его номер
        Dim CurrentVehicle = ""
        If ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags.ContainsKey("typeCompDescr") Then CurrentVehicle = ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags("typeCompDescr")
        If CurrentVehicle = "" Then Return -1

        'ПОДМЕНЯЕМ typeCompDescr для русских танков
        Dim cls_WotData_Links = New Cls_GetWotData()
        ' The replay's vehicle id may be swapped for the one the statistics tables use before any
        ' lookup.
        CurrentVehicle = cls_WotData_Links.Подменить_typeCompDescr_ДляСтаты_ЕслиНужно(CurrentVehicle)

        'ДОСТАЕМ ИЗ ОЖИДАЕМЫХ ЗНАЧЕНИЙ
        Dim expDmg = ПолучитьОжидаемоеЗначениеДляТанка(CurrentVehicle, "expDamage")
        Dim expSpot = ПолучитьОжидаемоеЗначениеДляТанка(CurrentVehicle, "expSpot")
        Dim expFrag = ПолучитьОжидаемоеЗначениеДляТанка(CurrentVehicle, "expFrag")
        Dim expDef = ПолучитьОжидаемоеЗначениеДляТанка(CurrentVehicle, "expDef")
        ' If the vehicle is not in the WN8 table, every expected value here is -1 (expWinRate
        ' -0.01). Every ratio is then zero or negative and clamps to 0, so the result is 0 rather
        ' than -1.
        Dim expWinRate = (ПолучитьОжидаемоеЗначениеДляТанка(CurrentVehicle, "expWinRate") / 100)

        Dim damage_dealt As Double = ThisReplay.Arena.Gamers(battleID).Result.НанесеноУрона
        Dim frags As Double = ThisReplay.Arena.Gamers(battleID).Result.Фрагов
        Dim spotted As Double = ThisReplay.Arena.Gamers(battleID).Result.Засвечено
        Dim droppedPoints As Double = ThisReplay.Arena.Gamers(battleID).Result.СбитоОчковЗахватаБазы
        ' Passed as the actual wins, so rWIN is 0 and the win term adds nothing to a single
        ' battle's WN8.
        Dim expWins As Double = 0

        Try
            ' Truncation drops the fraction, for example 1565.9 becomes 1565.
            Return Math.Truncate(РассчитатьРейтингWN8(damage_dealt, expDmg, spotted, expSpot, frags, expFrag, droppedPoints, expDef, expWins, expWinRate))
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Public Function ПолучитьРейтингEFFдляОдногоБоя_2021(battleID As String) As Integer
        'ПРОВЕРКА НАЛИЧИЯ ТАБЕЛЬНОГО
        If Not ThisReplay.Arena.Gamers(battleID).Vehicles.ContainsKey("0") Then Return -1
        If ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags.Count = 0 Then Return -1

        'получение текущего танка и его номер
        Dim CurrentVehicle = ""
        If ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags.ContainsKey("typeCompDescr") Then CurrentVehicle = ThisReplay.Arena.Gamers(battleID).Vehicles("0").Tags("typeCompDescr")
        If CurrentVehicle = "" Then Return -1

        'ПОДМЕНЯЕМ typeCompDescr для русских танков
        Dim cls_WotData_Links = New Cls_GetWotData()
        CurrentVehicle = cls_WotData_Links.Подменить_typeCompDescr_ДляСтаты_ЕслиНужно(CurrentVehicle)

        Dim ДанныеСтаты As New cls_DATA_statistics
        ' Uses the plain EFF table rather than the 2021 one that the account-wide calculation
        ' uses.
        Dim ИндексДанныхВовСтатах = ДанныеСтаты.ПолучитьИндексEFF(CurrentVehicle)
        If ИндексДанныхВовСтатах = -1 Then Return -1

        'ДОСТАЕМ ИЗ ЗНАЧЕНИЙ
        Dim rating_hightTier As Double = ДанныеСтаты.ПолучитьЗначениеEFF(ИндексДанныхВовСтатах, 1)
        Dim damage_dealt As Double = ThisReplay.Arena.Gamers(battleID).Result.НанесеноУрона
        Dim frags As Double = ThisReplay.Arena.Gamers(battleID).Result.Фрагов
        Dim spotted As Double = ThisReplay.Arena.Gamers(battleID).Result.Засвечено
        Dim droppedPoints As Double = ThisReplay.Arena.Gamers(battleID).Result.СбитоОчковЗахватаБазы
        Dim capture_points As Double = ThisReplay.Arena.Gamers(battleID).Result.ПолученоОчковЗахватаБазы

        Try
            ' battles = 1 makes each average equal to this battle's own figure.
            Return CInt(Math.Truncate(РассчитатьРейтингEFF(rating_hightTier, damage_dealt, frags, spotted, capture_points, droppedPoints, 1)))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Cases are tested from the top threshold down, so the first threshold the value exceeds picks
    ''' the colour. For example, 2000 exceeds 1596 but not 2411 and gets col_4_good. Text that does
    ''' not convert becomes 0, which still exceeds -9999999 and gets col_1_very_bad.
    ''' </summary>
    Public Function SetWN8color(рейтинг As String) As Color
        Dim int_ретинг As Integer
        Try
            int_ретинг = CType(рейтинг, Integer)
        Catch ex As Exception
            int_ретинг = 0
        End Try
        Select Case int_ретинг
            Case Is > WN8_6_unique
                SetWN8color = col_6_unique
            Case Is > WN8_5_very_good
                SetWN8color = col_5_very_good
            Case Is > WN8_4_good
                SetWN8color = col_4_good
            Case Is > WN8_3_normal
                SetWN8color = col_3_normal
            Case Is > WN8_2_bad
                SetWN8color = col_2_bad
            Case Is > WN8_1_very_bad
                SetWN8color = col_1_very_bad
        End Select
    End Function
    ''' <summary>
    ''' Same descending match as SetWN8color. For example, 1000 exceeds 890 but not 1189 and gets
    ''' col_3_normal.
    ''' </summary>
    Public Function SetEFcolor(рейтинг As String) As Color
        Dim int_ретинг As Integer
        Try
            int_ретинг = CType(рейтинг, Integer)
        Catch ex As Exception
            int_ретинг = 0
        End Try
        Select Case int_ретинг
            Case Is > EFF_6_unique
                SetEFcolor = col_6_unique
            Case Is > EFF_5_very_good
                SetEFcolor = col_5_very_good
            Case Is > EFF_4_good
                SetEFcolor = col_4_good
            Case Is > EFF_3_normal
                SetEFcolor = col_3_normal
            Case Is > EFF_2_bad
                SetEFcolor = col_2_bad
            Case Is > EFF_1_very_bad
                SetEFcolor = col_1_very_bad
        End Select
    End Function
    ''' <summary>
    ''' The lowest WGR threshold is 0, so a rating of 0, or text that does not convert, matches no
    ''' case and returns the default Color value.
    ''' </summary>
    Public Function SetWGRcolor(рейтинг As String) As Color
        Dim int_ретинг As Integer
        Try
            int_ретинг = CType(рейтинг, Integer)
        Catch ex As Exception
            int_ретинг = 0
        End Try
        Select Case int_ретинг
            Case Is > WGR_6_unique
                SetWGRcolor = col_6_unique
            Case Is > WGR_5_very_good
                SetWGRcolor = col_5_very_good
            Case Is > WGR_4_good
                SetWGRcolor = col_4_good
            Case Is > WGR_3_normal
                SetWGRcolor = col_3_normal
            Case Is > WGR_2_bad
                SetWGRcolor = col_2_bad
            Case Is > WGR_1_very_bad
                SetWGRcolor = col_1_very_bad
        End Select
    End Function
    ''' <summary>
    ''' Parsed as Double so fractional percentages such as 52.3 are kept.
    ''' </summary>
    Public Function SetWINcolor(рейтинг As String) As Color
        Dim int_ретинг As Double
        Try
            int_ретинг = CType(рейтинг, Double)
        Catch ex As Exception
            int_ретинг = 0
        End Try
        ' The win rate is compared with its fraction, so 47 lands in col_2_bad because 47 > 46.37
        ' but not > 49.18. A rate of 0 or below matches no case.
        Select Case int_ретинг
            Case Is > WIN_6_unique
                SetWINcolor = col_6_unique
            Case Is > WIN_5_very_good
                SetWINcolor = col_5_very_good
            Case Is > WIN_4_good
                SetWINcolor = col_4_good
            Case Is > WIN_3_normal
                SetWINcolor = col_3_normal
            Case Is > WIN_2_bad
                SetWINcolor = col_2_bad
            Case Is > WIN_1_very_bad
                SetWINcolor = col_1_very_bad
        End Select
    End Function

    ''' <summary>
    ''' Lower bounds that are exclusive in SetWN8color. The -9999999 floor makes every converted
    ''' value at least col_1_very_bad.
    ''' </summary>
    Private Property WN8_1_very_bad As Integer = -9999999
    Private Property WN8_2_bad As Integer = 478
    Private Property WN8_3_normal As Integer = 1003
    Private Property WN8_4_good As Integer = 1596
    Private Property WN8_5_very_good As Integer = 2411
    Private Property WN8_6_unique As Integer = 3258

    ''' <summary>
    ''' Exclusive lower bounds for SetWGRcolor; because the floor is 0, non-positive ratings get no
    ''' colour.
    ''' </summary>
    Private Property WGR_1_very_bad As Integer = 0
    Private Property WGR_2_bad As Integer = 2848
    Private Property WGR_3_normal As Integer = 4806
    Private Property WGR_4_good As Integer = 6899
    Private Property WGR_5_very_good As Integer = 9152
    Private Property WGR_6_unique As Integer = 10598

    ''' <summary>
    ''' Exclusive lower bounds for SetEFcolor, with the same very low floor as WN8.
    ''' </summary>
    Private Property EFF_1_very_bad As Integer = -9999999
    Private Property EFF_2_bad As Integer = 614
    Private Property EFF_3_normal As Integer = 890
    Private Property EFF_4_good As Integer = 1189
    Private Property EFF_5_very_good As Integer = 1551
    Private Property EFF_6_unique As Integer = 1882

    ''' <summary>
    ''' These are percentages compared against the value from SetWINcolor.
    ''' </summary>
    Private Property WIN_1_very_bad As Double = 0
    Private Property WIN_2_bad As Double = 46.37
    Private Property WIN_3_normal As Double = 49.18
    Private Property WIN_4_good As Double = 52.55
    Private Property WIN_5_very_good As Double = 57.81
    Private Property WIN_6_unique As Double = 63.49
#End Region
End Class
End Namespace
