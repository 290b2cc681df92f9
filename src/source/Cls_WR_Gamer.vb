' Holds one player's data from a replay: raw key/value Tags, a Vehicles dictionary of per-vehicle
' entries, and display fields derived from both. ЗаписатьРезультатыБоя is the step that turns the
' raw data into results. It reads name, clan and status flags from Tags and derives the front-line
' rank title and its picture files. It then walks Vehicles, letting each vehicle record its own
' results while collecting UsedVehicles and Indexes, and fills Result with the Получить_ totals,
' each of which sums one field of every vehicle's Results. The two panel functions format Result
' into dotted text columns and rely on UsedVehicles having been filled by that step first.
Option Explicit On

Namespace source
''' <summary>
''' Callers fill Tags and Vehicles before use; every derived property starts empty, zero or False
''' and keeps that value until ЗаписатьРезультатыБоя runs.
''' </summary>
Public Class Cls_WR_Gamer
    ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
    ' ###
    Public Property Achievments As New Dictionary(Of String, Cls_WR_AchievementInfo)
    Public Property AchievmentTags As New Dictionary(Of String, String)
    Public Property Badge As New Cls_WR_GamerBadge
    ''' <summary>
    ''' Passed unchanged to the statistics calculator when the single-battle WN8 and EFF ratings are
    ''' computed.
    ''' </summary>
    Public Property BattleID As String = ""
    Public Property ClanAbbrev As String = ""
    ''' <summary>
    ''' Built by ЗаписатьРезультатыBoя from each vehicle's "index" tag in Vehicles order, joined
    ''' with ", ", for example "12, 15"; it stays empty if no vehicle has that tag.
    ''' </summary>
    Public Property Indexes As String = ""
    Public Property Name As String = ""
    ''' <summary>
    ''' Set only when the "fakeName" tag differs from Name, and always together with
    ''' АнонимныйНикВлючен.
    ''' </summary>
    Public Property Name_fake As String = ""
    Public Property Result As New Cls_WR_GamerResult
    ''' <summary>
    ''' Raw player tags; ЗаписатьРезультатыБоя reads the keys realName, name, clanAbbrev,
    ''' isTeamKiller, isAlive_END and fakeName, and any key that is absent leaves its property at
    ''' the default.
    ''' </summary>
    Public Property Tags As New Dictionary(Of String, String)
    Public Property Team As String = ""
    ''' <summary>
    ''' Every Получить_ total loops over this dictionary, so an empty one makes all totals zero; a
    ''' single entry under key "0" triggers the single-battle rating or the bot flag.
    ''' </summary>
    Public Property Vehicles As New Dictionary(Of String, Cls_WR_GamerVehicle)
    Public Property VehicleType As String = ""
    Public Property TypeCompDescr As String = ""
    Public Property WebResourses As New Cls_WR_GamerWeb
    Public Property WG_ID As String = ""
    ' ###
    Public Property АнонимныйНикВлючен As Boolean = False
    Public Property ЖизньМашины As String = ""
    Public Property ЗваниеЛинияФронтаОписание As String = ""
    Public Property ЗваниеЛинияФронта As String = ""  ' "рядовой","сержант","лейтенант","капитан","майор","генерал"
    Public Property ЗваниеЛинияФронта_rank As String = ""  '0-6
    ''' <summary>
    ''' The source value for ЗваниеЛинияФронта; the same number maps to a different title depending
    ''' on the replay's client version, so it must be assigned before ЗаписатьРезультатыБоя runs.
    ''' </summary>
    Public Property ЗваниеЛинияФронта_playerRank As String = ""  '0-6
    Public Property ИнфоОТанке As String = ""
    ''' <summary>
    ''' Counts UsedVehicles rather than Vehicles, so it returns 0 until ЗаписатьРезультатыБоя has
    ''' filled that list.
    ''' </summary>
    Function ИспользованоМашин() As Integer
        Return UsedVehicles.Count
    End Function
    Public Property КартинкаВзвода As String = ""
    Public Property НикДляКттс As String = ""
    Public Property НомерВзвода As Integer = 0
    Public Property ПозицияВкоманде As Integer = 0
    Public Property ПолныйНик As String = ""
    Public Property ПолученоОтметокНаСтвол As Integer = 0
    Public Property ПродолжительностьЖизни As String = ""
    Public Property Стартовый_index As String = "0"
    Public Property ТекущийРанг As String = ""
    Public Property ТекущийРанговыйШеврон As String = ""
    ''' <summary>
    ''' Set to True only when the player's one vehicle is keyed "0" and that vehicle has no tags;
    ''' nothing in this class resets it.
    ''' </summary>
    Public Property ЭтоБот As Boolean = False
    Public Property ЭтоНаблюдатель As Boolean = False
    Public Property IsTeamKiller As Boolean = False
    Public Property IsAlive As Boolean = False
    ''' <summary>
    ''' Gets one key per Vehicles entry each time ЗаписатьРезультатыБоя runs, so the method should
    ''' run once per player; a second call repeats every entry and also appends the indexes to
    ''' Indexes again.
    ''' </summary>
    Public Property UsedVehicles As New List(Of String)
    ' ### присвоенные значения ### присвоенные значения ###
    Public Property ФайлКартинкиЗванияЛФ As String = ""
    Public Property ФайлБольшойКартинкиЗванияЛФ As String = ""

    ' ###
    Public Function ИнфоОМашинах()

        Dim СписокМашин As String = ""
        Dim Счетчик As Integer = 0
        ' Counting once lets the loop know which entry is last, so no comma follows the final
        ' name.
        Dim МашинПоляеМно As Integer = Vehicles.Count
        For Each vehicleID In Vehicles.Keys
            Счетчик += 1
            СписокМашин += Vehicles(vehicleID).Prefs.МашинаКратко
            If Счетчик < МашинПоляеМно Then СписокМашин += ", "
            ' The break follows the comma, so with exactly three vehicles the text ends "A, B, C"
            ' plus a trailing new line.
            If Счетчик = 3 Or Счетчик = 6 Or Счетчик = 9 Then СписокМашин += vbNewLine
        Next
        Return СписокМашин
    End Function

    ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
    ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
    Public Sub ЗаписатьРезультатыБоя()


        ' realName wins when both tags exist; with neither tag present Name keeps whatever value
        ' it already had.
        If (Tags.ContainsKey("realName")) Then
            Name = Tags("realName")
        ElseIf Tags.ContainsKey("name") Then
            Name = Tags("name")
        End If

        If (Tags.ContainsKey("clanAbbrev")) Then
            ClanAbbrev = Tags("clanAbbrev")
        End If

        If Tags.ContainsKey("isTeamKiller") Then
            ' The comparison gives a Boolean and CInt turns True into -1, which converts back to
            ' True on assignment, so "1" gives True and any other text gives False.
            IsTeamKiller = CInt(Tags("isTeamKiller") = "1")
        End If


        If Tags.ContainsKey("isAlive_END") Then
            ' The text "false" maps to 0 and so to False; any other value of the tag, including an
            ' empty one, maps to 1 and so to True.
            IsAlive = If(Tags("isAlive_END") = "false", 0, 1)
        End If

        ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
        ' Инфа о ролике
        ' Звание в ролике
        If ThisReplay.Arena.RollPrefs.Событие = СписокРежимов.ЛинияФронта Then
                ' Newer clients number the ranks one higher with 0 and 1 both meaning the lowest
                ' rank, so playerRank "3" gives лейтенант here but капитан in the older branch
                ' below.
                If ThisReplay.ClientVersion.LongDigits > 1070000000000000 Then
                    Select Case ЗваниеЛинияФронта_playerRank
                        Case "0", "1"
                            ЗваниеЛинияФронта = "рядовой"
                        Case "2"
                            ЗваниеЛинияФронта = "сержант"
                        Case "3"
                            ЗваниеЛинияФронта = "лейтенант"
                        Case "4"
                            ЗваниеЛинияФронта = "капитан"
                        Case "5"
                            ЗваниеЛинияФронта = "майор"
                        Case "6"
                            ЗваниеЛинияФронта = "генерал"
                    End Select
                Else
                    ' In the older numbering "6" matches no case, so ЗваниеЛинияФронта keeps its
                    ' earlier value, as it also does for an empty or unknown playerRank.
                    Select Case ЗваниеЛинияФронта_playerRank
                    Case "0"
                        ЗваниеЛинияФронта = "рядовой"
                    Case "1"
                        ЗваниеЛинияФронта = "сержант"
                    Case "2"
                        ЗваниеЛинияФронта = "лейтенант"
                    Case "3"
                        ЗваниеЛинияФронта = "капитан"
                    Case "4"
                        ЗваниеЛинияФронта = "майор"
                    Case "5"
                        ЗваниеЛинияФронта = "генерал"
                    End Select
                End If

            ' Works from the title rather than the number, so a title already assigned still
            ' selects its description and picture files even when neither rank Select above
            ' matched; rank files run 0 to 5 in step with the six titles.
            Select Case ЗваниеЛинияФронта
                Case "рядовой"
                    ЗваниеЛинияФронтаОписание = "Cохранил звание Рядовой"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank0.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank0.png"
                Case "сержант"
                    ЗваниеЛинияФронтаОписание = "Заслужил звание Сержант"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank1.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank1.png"
                Case "лейтенант"
                    ЗваниеЛинияФронтаОписание = "Заслужил звание Лейтенант"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank2.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank2.png"
                Case "капитан"
                    ЗваниеЛинияФронтаОписание = "Заслужил звание Капитан"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank3.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank3.png"
                Case "майор"
                    ЗваниеЛинияФронтаОписание = "Заслужил звание Майор"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank4.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank4.png"
                Case "генерал"
                    ЗваниеЛинияФронтаОписание = "Заслужил звание Генерал"
                    ФайлКартинкиЗванияЛФ = "list_fl_rank5.png"
                    ФайлБольшойКартинкиЗванияЛФ = "vehicle_fl_rank5.png"
            End Select
        End If

        ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
        ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
        ' индексы
        For Each vehicleID As String In Vehicles.Keys
            UsedVehicles.Add(vehicleID)
            ' Each vehicle records its own results here, before any Получить_ total below reads
            ' them.
            Vehicles(vehicleID).ЗаписатьРезультатыМашины()
            If Vehicles(vehicleID).Tags.ContainsKey("index") Then
                Dim КодИндекса = Vehicles(vehicleID).Tags("index")

                ' Count on a String counts its characters, so 0 means nothing has been added yet
                ' and no leading separator is written.
                Select Case Indexes.Count
                    Case 0
                        Indexes = КодИндекса
                    Case Is > 0
                        Indexes &= ", " & КодИндекса
                End Select
            End If
        Next

        ' A fakeName equal to the real Name does not count as anonymous, so Name_fake stays empty
        ' in that case.
        If Tags.ContainsKey("fakeName") Then
            If Tags("fakeName") <> Name Then
                Name_fake = Tags("fakeName")
                АнонимныйНикВлючен = True
            End If
        End If

        ' ### бабки не суммарные
        Result.Выездов = Получить_Выездов()
        Result.Выстрелов = Получить_Выстрелов()
        Result.ЗаблокированоУрона = Получить_ЗаблокированоУрона()
        Result.ЗаработаноКредитов = Получить_ЗаработаноКредитов()

        Result.Засвечено = Получить_Засвечено()
        Result.ЗастаненоПротивников = Получить_ЗастаненоПротивников()
        Result.НанесеноСнайперскогоУрона = Получить_НанесеноСнайперскогоУрона()

        Result.НанесеноУронаПоСоюзникам = Получить_НанесеноУронаПоСоюзникам()
        Result.НанесеноУрона = Получить_НанесеноУрона()
        Result.ПереданоУронаПоГусле = Получить_ПереданоУронаПоГусле()

        Result.ПереданоУронаПоЗасвету = Получить_ПереданоУронаПоЗасвету()
        Result.ПереданоУронаПоСтану = Получить_ПереданоУронаПоСтану()

        Result.ПоврежденоПротивников = Получить_ПоврежденоПротивников()
        Result.ПолученоЧистогоОпыта = Получить_ПолученоЧистогоОпыта()
        Result.ПолученоОчковЗахватаБазы = Получить_ПолученоОчковЗахватаБазы()

        Result.ПолученоПопаданийБезУрона = Получить_ПолученоПопаданийБезУрона()
        Result.ПолученоПотенциальногоУрона = Получить_ПолученоПотенциальногоУрона()
        Result.ПолученоПробитий = Получить_ПолученоПробитий()

        Result.ПолученоПрямыхПопаданий = Получить_ПолученоПрямыхПопаданий()
        Result.ПолученоУронаБезЗасвета = Получить_ПолученоУронаБезЗасвета()
        Result.ПолученоУрона = Получить_ПолученоУрона()

        Result.ПробитийПоПротивникам = Получить_ПробитийПоПротивникам()
        Result.Пробитий = Получить_Пробитий()
        Result.ПродолжительностьЖизниВБою = Получить_ПродолжительностьЖизниВБою()

        Result.ПродолжительностьЖизниВБоюСДвоеточием = Получить_ПродолжительностьЖизниВБоюСДвоеточием()
        Result.ПродолжительностьСтанаПоПротивникам = Получить_ПродолжительностьСтанаПоПротивникам()
        Result.ПротивниковПолучившихУрон = Получить_ПротивниковПолучившихУрон()
        Result.ПрямыхПопаданийВПротивника = Получить_ПрямыхПопаданийВПротивника()

        Result.НанесеноОскФугасныхПовреждений = Получить_НанесеноОскФугасныхПовреждений()
        Result.ПолученоОскФугасныхПовреждений = Получить_ПолученоОскФугасныхПовреждений()

        Result.СбитоОчковЗахватаБазы = Получить_СбитоОчковЗахватаБазы()
        Result.СколькоРазУничтожен = Получить_СколькоРазУничтожен()
        Result.СлучаевНанесенияСтана = Получить_СлучаевНанесенияСтана()

        Result.УничтоженоСоюзников = Получить_УничтоженоСоюзников()
        Result.Фрагов = Получить_Фрагов()
        Result.ОсталосьЗдоровья = Получить_ОсталосьЗдоровья()
        Result.ПройденоКилометров = Получить_ПройденоКилометров()
        ПосчитатьСуммарныйУрон()

        ' ### Рейтинг для одного боя, если на одной машине сыгран бой
        If Vehicles.Count = 1 AndAlso Vehicles.ContainsKey("0") Then
            ' A vehicle with no tags at all is taken as a bot, and in that case the ratings are
            ' left unset.
            If Vehicles("0").Tags.Count > 0 Then
                Dim Статистон As New Cls_WR_StatisticsCalculator
                Result.Рейтинг_WN8 = Статистон.ПолучитьРейтингWN8дляОдногоБоя_2021(BattleID)
                Result.Рейтинг_EFF = Статистон.ПолучитьРейтингEFFдляОдногоБоя_2021(BattleID)
            Else
                ЭтоБот = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds dealt damage to only the largest of the three assist kinds instead of adding all three
    ''' together.
    ''' </summary>
    Public Sub ПосчитатьСуммарныйУрон()
        Dim ПереданоУронаПоГусле As Integer = 0
        Dim ПереданоУронаПоЗасвету As Integer = 0
        Dim ПереданоУронаПоСтану As Integer = 0
        Dim НанесеноУрона As Integer = 0
        For Each vehicleID In Vehicles.Keys
            ПереданоУронаПоГусле += Vehicles(vehicleID).Results.ПереданоУронаПоГусле
            ПереданоУронаПоЗасвету += Vehicles(vehicleID).Results.ПереданоУронаПоЗасвету
            ПереданоУронаПоСтану += Vehicles(vehicleID).Results.ПереданоУронаПоСтану
            НанесеноУрона += Vehicles(vehicleID).Results.НанесеноУрона
        Next
        ' Takes the largest assist value across track, radio and stun; for example dealt 2000,
        ' track 300, radio 800 and stun 100 give 2000 + 800 = 2800.
        Dim ДопУрон As Integer = ПереданоУронаПоГусле
        If ПереданоУронаПоЗасвету > ДопУрон Then ДопУрон = ПереданоУронаПоЗасвету
        If ПереданоУронаПоСтану > ДопУрон Then ДопУрон = ПереданоУронаПоСтану
        Result.СуммарныйУрон = НанесеноУрона + ДопУрон
    End Sub
    ''' <summary>
    ''' Like every Получить_ function below, it starts at zero and adds the named field of each
    ''' vehicle's Results, so an empty Vehicles dictionary returns 0.
    ''' </summary>
    Public Function Получить_ПолученоОчковЗахватаБазы() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоОчковЗахватаБазы
        Next
        Return Result
    End Function

    Public Function Получить_ЗаработаноКредитов() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ЗаработаноКредитов
        Next
        Return Result
    End Function

    Public Function Получить_ПереданоУронаПоЗасвету() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПереданоУронаПоЗасвету
        Next
        Return Result
    End Function
    Public Function Получить_ПереданоУронаПоСтану() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПереданоУронаПоСтану
        Next
        Return Result
    End Function
    Public Function Получить_ПереданоУронаПоГусле() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПереданоУронаПоГусле
        Next
        Return Result
    End Function
    Public Function Получить_ЗаблокированоУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ЗаблокированоУрона
        Next
        Return Result
    End Function

    Public Function Получить_ПоврежденоПротивников() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПоврежденоПротивников
        Next
        Return Result
    End Function

    ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
    ' ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ### ###
    ' ### вторая прямая
    Public Function Получить_ПолученоЧистогоОпыта() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоЧистогоОпыта
        Next
        Return Result
    End Function
    Public Function Получить_НанесеноУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.НанесеноУрона
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоУрона
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоУронаБезЗасвета() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоУронаБезЗасвета
        Next
        Return Result
    End Function
    Public Function Получить_СколькоРазУничтожен() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.СколькоРазУничтожен
        Next
        Return Result
    End Function

    Public Function Получить_ПрямыхПопаданийВПротивника() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПрямыхПопаданийВПротивника
        Next
        Return Result
    End Function

    Public Function Получить_НанесеноОскФугасныхПовреждений() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.НанесеноОскФугасныхПовреждений
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоОскФугасныхПовреждений() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоОскФугасныхПовреждений
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоПрямыхПопаданий() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоПрямыхПопаданий
        Next
        Return Result
    End Function

    Public Function Получить_СбитоОчковЗахватаБазы() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.СбитоОчковЗахватаБазы
        Next
        Return Result
    End Function

    Public Function Получить_Фрагов() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.Фрагов
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Summed as Double so that fractional distances per vehicle are kept.
    ''' </summary>
    Public Function Получить_ПройденоКилометров() As Double
        Dim Result As Double = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПройденоКилометров
        Next
        Return Result
    End Function
    Public Function Получить_ОсталосьЗдоровья() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ОсталосьЗдоровья
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Gives lifetime as a whole number; the next function sums the same field again and formats it
    ''' as text.
    ''' </summary>
    Public Function Получить_ПродолжительностьЖизниВБою() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПродолжительностьЖизниВБою
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Repeats the lifetime sum rather than calling the function above, then formats it as minutes
    ''' and seconds, for example 125 becomes "2:05".
    ''' </summary>
    Public Function Получить_ПродолжительностьЖизниВБоюСДвоеточием() As String
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПродолжительностьЖизниВБою
        Next
        Return ЧислоВМинутыСекунды(Result)
    End Function

    ''' <summary>
    ''' Integer division gives the whole minutes and the remainder gives the seconds: 600 becomes
    ''' "10:00" and 59 becomes "0:59".
    ''' </summary>
    Private Function ЧислоВМинутыСекунды(число As Integer) As String
        Dim Минут As Integer = число \ 60
        Dim Секунд As Integer = число - Минут * 60
        Dim prefix As String = ""
        ' Pads seconds below ten with a leading zero so they always show two digits; minutes are
        ' never padded.
        If Секунд < 10 Then prefix = "0"
        Return CStr(Минут) & ":" & prefix & CStr(Секунд)
    End Function
    Public Function Получить_ПолученоПопаданийБезУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоПопаданийБезУрона
        Next
        Return Result
    End Function


    Public Function Получить_ПробитийПоПротивникам() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПробитийПоПротивникам
        Next
        Return Result
    End Function

    Public Function Получить_Пробитий() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.Пробитий
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоПробитий() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоПробитий
        Next
        Return Result
    End Function

    Public Function Получить_ПолученоПотенциальногоУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПолученоПотенциальногоУрона
        Next
        Return Result
    End Function
    Public Function Получить_Выездов() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.Выездов
        Next
        Return Result
    End Function

    Public Function Получить_Выстрелов() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.Выстрелов
        Next
        Return Result
    End Function
    Public Function Получить_НанесеноСнайперскогоУрона() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.НанесеноСнайперскогоУрона
        Next
        Return Result
    End Function

    Public Function Получить_Засвечено() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.Засвечено
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Kept as Double because stun duration per vehicle can be fractional.
    ''' </summary>
    Public Function Получить_ПродолжительностьСтанаПоПротивникам() As Double
        Dim Result As Double = 0.0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПродолжительностьСтанаПоПротивникам
        Next
        Return Result
    End Function

    Public Function Получить_ЗастаненоПротивников() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ЗастаненоПротивников
        Next
        Return Result
    End Function

    Public Function Получить_СлучаевНанесенияСтана() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.СлучаевНанесенияСтана
        Next
        Return Result
    End Function

    Public Function Получить_НанесеноУронаПоСоюзникам() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.НанесеноУронаПоСоюзникам
        Next
        Return Result
    End Function
    Public Function Получить_УничтоженоСоюзников() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.УничтоженоСоюзников
        Next
        Return Result
    End Function
    Public Function Получить_ПротивниковПолучившихУрон() As Integer
        Dim Result As Integer = 0
        For Each vehicleID In Vehicles.Keys
            Result += Vehicles(vehicleID).Results.ПротивниковПолучившихУрон
        Next
        Return Result
    End Function


    ' ################
    Function ПолучитьПравуюПанельДляФормыИтогов()
        ' Labels pair with Значения by position, so adding or reordering a line means changing
        ' both lists in step.
        Dim НазваниеПараметров As String() = {"Пройдено километров", "    Обнаружено машин противника", "    Повреждено противников", "    Передано урона по засвету", "    Передано урона по гуслям", "    Очки захвата базы", "    Очки защиты базы", "Уничтожено союзников", "Нанесено повреждений союзникам"}
        Dim СтрокаРезультата As New System.Text.StringBuilder
        ' Count on a String is its character count, so any non-empty description takes the place
        ' of the vehicle header.
        If ЗваниеЛинияФронтаОписание.Count > 0 Then
            СтрокаРезультата.AppendLine(ЗваниеЛинияФронтаОписание & vbNewLine)

        Else
            СтрокаРезультата.AppendLine(Vehicles(UsedVehicles(0)).Prefs.ОМашинеОднаСтрока() & vbNewLine)
        End If
        ' Each value goes through CStr, so the distance is shown in its default Double text form
        ' with no rounding.
        Dim Значения As New List(Of String) From {
            CStr(Result.ПройденоКилометров),
            CStr(Result.Засвечено),
            CStr(Result.ПоврежденоПротивников),
            CStr(Result.ПереданоУронаПоЗасвету),
            CStr(Result.ПереданоУронаПоГусле),
            CStr(Result.ПолученоОчковЗахватаБазы),
            CStr(Result.СбитоОчковЗахватаБазы),
            CStr(Result.УничтоженоСоюзников),
            CStr(Result.НанесеноУронаПоСоюзникам)
            }
        ' Walks the values rather than the labels, so a label with no matching value is silently
        ' skipped.
        For Индекс = 0 To Значения.Count - 1
            СтрокаРезультата.AppendLine(НормализоватьТекст(НазваниеПараметров(Индекс), Значения(Индекс)))
        Next
        ' The extra new line leaves a blank line after the last row, matching the blank line that
        ' follows the header.
        Return СтрокаРезультата.ToString & vbNewLine
    End Function

    ''' <summary>
    ''' Builds the left-hand summary text from the damage-dealt and damage-received totals in
    ''' Result; unlike the right panel it has no header line and so does not need UsedVehicles.
    ''' </summary>
    Function ПолучитьЛевуюПанельДляФормыИтогов()
        ' Labels are matched to Значения below by position, so both lists must keep the same order
        ' and length.
        Dim НазваниеПараметров As String() = {"Всего нанесено урона", "    С дистанции свыше 300 м", "    Выстрелов", "    Попаданий", "    Пробитий", "    Оск.-фуг. повреждений", "Урон, заблокированный бронёй", "    Получено попаданий", "    Получено пробитий", "    Получено оск.-фуг. повреждений", "    Без повреждений"}
        Dim СтрокаРезультата As New System.Text.StringBuilder
        Dim Значения As New List(Of String) From {
            CStr(Result.НанесеноУрона),
            CStr(Result.НанесеноСнайперскогоУрона),
            CStr(Result.Выстрелов),
            CStr(Result.ПрямыхПопаданийВПротивника),
            CStr(Result.Пробитий),
            CStr(Result.НанесеноОскФугасныхПовреждений),
            CStr(Result.ЗаблокированоУрона),
            CStr(Result.ПолученоПрямыхПопаданий),
            CStr(Result.ПолученоПробитий),
            CStr(Result.ПолученоОскФугасныхПовреждений),
            CStr(Result.ПолученоПопаданийБезУрона)
            }
        For Индекс = 0 To Значения.Count - 1
            СтрокаРезультата.AppendLine(НормализоватьТекст(НазваниеПараметров(Индекс), Значения(Индекс)))
        Next
        Return СтрокаРезультата.ToString & vbNewLine
    End Function


    ''' <summary>
    ''' Pads a label and its value to a fixed width with dots. The dot count is the line length less
    ''' the value and label lengths, and two spaces sit on each side of the dots, so a normal row is
    ''' ДлинаСтроки + 4 characters wide.
    ''' </summary>
    Private Function НормализоватьТекст(заголовок As String, значение As String, Optional ДлинаСтроки As Integer = 40) As String
        ' For example "    Выстрелов" (13 characters) with "15" gives 40 - 2 - 13 = 25 dots, so
        ' the row is 13 + 2 + 25 + 2 + 2 = 44 characters.
        Dim КоличествоТочек = ДлинаСтроки - значение.Count - заголовок.Count
        Dim Точки As String = "  "
        ' When label and value together exceed the length, the count is zero or negative, the loop
        ' body never runs, and only the four spaces separate label and value.
        For Индекс = 1 To КоличествоТочек
            Точки &= "."
        Next
        Точки &= "  "
        Return заголовок & Точки & значение
    End Function

    ''' <summary>
    ''' Holds the left-panel labels followed by the right-panel labels, 20 in all, in the same order
    ''' as the two panel functions use.
    ''' </summary>
    Friend MyInfo As String() = {"Всего нанесено урона", "    С дистанции свыше 300 м",
        "    Выстрелов", "    Попаданий", "    Пробитий", "    Оск.-фуг. повреждений",
        "Урон, заблокированный бронёй",
        "    Получено попаданий", "    Получено пробитий", "    Получено оск.-фуг. повреждений", "    Без повреждений",
        "Пройдено километров", "    Обнаружено машин противника", "    Повреждено противников",
        "    Передано урона по засвету", "    Передано урона по гуслям", "    Очки захвата базы", "    Очки защиты базы",
        "Уничтожено союзников", "Нанесено повреждений союзникам"}

    ''' <summary>
    ''' A parallel array to MyInfo with the same 20 entries, so position i here belongs to label i
    ''' there; for example position 2, "shots", belongs to "    Выстрелов".
    ''' </summary>
    Friend MyInfoCode As String() = {"damageDealt", "sniperDamageDealt", "shots", "directHits", "piercings", "explosionHits", "damageBlockedByArmor",
        "directHitsReceived", "piercingsReceived", "explosionHitsReceived", "noDamageDirectHitsReceived",
        "пройденокилометров", "spotted", "damaged", "damageAssistedRadio", "damageAssistedTrack", "capturePoints", "droppedCapturePoints",
        "tkills", "tdamageDealt"}

End Class
End Namespace
