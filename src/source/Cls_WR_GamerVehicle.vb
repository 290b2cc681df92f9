' Turns one vehicle's raw battle tags into typed results and formats them as two text panels for a
' results form. Tags holds text values keyed by tag name. ЗаписатьРезультатыМашины reads each
' value through a Получить_ getter, most of which go through ПолучитьЧисло, and stores it in
' Results. The two panel builders read only Results, so they show current numbers only after
' ЗаписатьРезультатыМашины has run on filled Tags. Both panels pair a fixed heading array with a
' value list by index and pad each pair with dots through НормализоватьТекст.
Imports System.Text

Namespace source
Public Class Cls_WR_GamerVehicle
    ''' <summary>
    ''' Raw tag values as text, keyed by tag names such as "mileage" or "kills". Every getter reads
    ''' from here, and a missing key gives a default instead of an error.
    ''' </summary>
    Property Tags As New Dictionary(Of String, String)
    ''' <summary>
    ''' Supplies the one-line vehicle description that heads the right panel.
    ''' </summary>
    Property Prefs As New Cls_WR_VehiclePreferences

    Property Ассист As String
    Property АссистFull As String

    Property Opponents As New Dictionary(Of String, Cls_WR_Opponent)
    ''' <summary>
    ''' Filled by ЗаписатьРезультатыМашины and read by both panel builders.
    ''' </summary>
    Property Results As New Cls_WR_VehicleResults
    ''' <summary>
    ''' Copies every tag-backed value into Results in one pass. The two death-reason assignments
    ''' must stay in this order, because the text is derived from the numeric code stored just
    ''' before it.
    ''' </summary>
    Sub ЗаписатьРезультатыМашины()
        ' With no tags at all, Results is left as it was rather than reset to zeros, so earlier
        ' values survive an empty call.
        If Tags.Count = 0 Then Exit Sub
        Results.Выездов = Получить_Выездов()
        Results.Выстрелов = Получить_Выстрелов()
        Results.ЗаблокированоУрона = Получить_ЗаблокированоУрона()
        Results.ЗаработаноКредитов = Получить_ЗаработаноКредитов()
        Results.Засвечено = Получить_Засвечено()
        Results.ЗастаненоПротивников = Получить_ЗастаненоПротивников()
        Results.МаксимальноеЗдоровье = Получить_МаксимальноеЗдоровье()
        Results.ОсталосьЗдоровья = Получить_ОсталосьЗдоровья()
        Results.НанесеноСнайперскогоУрона = Получить_НанесеноСнайперскогоУрона()
        Results.НанесеноУронаПоСоюзникам = Получить_НанесеноУронаПоСоюзникам()
        Results.НанесеноУрона = Получить_НанесеноУрона()
        Results.ПереданоУронаПоГусле = Получить_ПереданоУронаПоГусле()
        Results.ПереданоУронаПоЗасвету = Получить_ПереданоУронаПоЗасвету()
        Results.ПереданоУронаПоСтану = Получить_ПереданоУронаПоСтану()
        Results.ПоврежденоПротивников = Получить_ПоврежденоПротивников()
        Results.ПолученоОчковЗахватаБазы = Получить_ПолученоОчковЗахватаБазы()
        Results.ПолученоПопаданийБезУрона = Получить_ПолученоПопаданийБезУрона()
        Results.ПолученоПотенциальногоУрона = Получить_ПолученоПотенциальногоУрона()
        Results.ПолученоПробитий = Получить_ПолученоПробитий()
        Results.ПолученоПрямыхПопаданий = Получить_ПолученоПрямыхПопаданий()
        Results.ПолученоЧистогоОпыта = Получить_ПолученоЧистогоОпыта()
        Results.ПолученоУронаБезЗасвета = Получить_ПолученоУронаБезЗасвета()
        Results.ПолученоУрона = Получить_ПолученоУрона()
        Results.ПричинаУничтожения = Получить_ПричинаУничтожения()
        Results.ПричинаУничтоженияСтрокой = ИнтерпретироватьТег_deathReason(Results.ПричинаУничтожения)
        Results.ПробитийПоПротивникам = Получить_ПробитийПоПротивникам()
        Results.Пробитий = Получить_Пробитий()
        Results.ПродолжительностьЖизниВБою = Получить_ПродолжительностьЖизниВБою()
        Results.ПродолжительностьСтанаПоПротивникам = Получить_ПродолжительностьСтанаПоПротивникам()
        Results.ПройденоКилометров = Получить_ПройденоКилометров()
        Results.ПротивниковПолучившихУрон = Получить_ПротивниковПолучившихУрон()
        Results.ПрямыхПопаданийВПротивника = Получить_ПрямыхПопаданийВПротивника()
        Results.СбитоОчковЗахватаБазы = Получить_СбитоОчковЗахватаБазы()
        Results.СколькоРазУничтожен = Получить_СколькоРазУничтожен()
        Results.СлучаевНанесенияСтана = Получить_СлучаевНанесенияСтана()
        Results.УничтоженоСоюзников = Получить_УничтоженоСоюзников()
        Results.УничтожившийИгрок = Получить_УничтожившийИгрок()
        Results.Фрагов = Получить_Фрагов()
        Results.НанесеноОскФугасныхПовреждений = Получить_НанесеноОскФугасныхПовреждений()
        Results.ПолученоОскФугасныхПовреждений = Получить_ПолученоОскФугасныхПовреждений()

    End Sub

    ''' <summary>
    ''' Maps the numeric death-reason code to a display phrase: -1 means the vehicle survived, 0 to
    ''' 5 name distinct causes, and any other value falls back to a generic destroyed text. The
    ''' cases are string literals compared against an Integer, so matching relies on implicit
    ''' conversion; for example, code 2 matches the "2" case.
    ''' </summary>
    Private Function ИнтерпретироватьТег_deathReason(deathReason As Integer) As String
        Select Case deathReason
            Case "-1"
                Return "машина уцелела"
            Case "0"
                Return "уничтожен выстрелом"
            Case "1"
                Return "машина сгорела"
            Case "2"
                Return "уничтожен тараном"
            Case "3"
                Return "машина разбилась"
            Case "4"
                Return "destroyed by a death zone"
            Case "5"
                Return "машина затоплена"
            Case Else
                Return "машина уничтожена"
        End Select
    End Function

    ''' <summary>
    ''' Converts the mileage tag, a whole number parsed as Int32, into a rounded distance: 12345
    ''' becomes 12.345 and then 12.3. A missing tag yields 0 through implicit conversion of the "0"
    ''' literal. A tag value that is not an integer makes Convert.ToInt32 throw.
    ''' </summary>
    Private Function Получить_ПройденоКилометров() As Double
        ''SourceTag: "mileage"
        If Not Tags.ContainsKey("mileage") Then Return "0"

        Dim mileage = Convert.ToInt32(Tags("mileage"))
        ' The 1000.0 literal forces floating-point division, so the fraction survives until it is
        ' rounded to one decimal place.
        Dim СколькоКилометров As Double = Math.Round((mileage / 1000.0), 1)
        Return СколькоКилометров
    End Function
    ''' <summary>
    ''' Each of these getters reads one tag through ПолучитьЧисло and shares its rules: a missing
    ''' tag gives 0, and a non-numeric or out-of-range value throws.
    ''' </summary>
    Function Получить_ПолученоОчковЗахватаБазы() As Integer
        ''SourceTag: "capturePoints"
        Return ПолучитьЧисло("capturePoints")
    End Function
    Function Получить_ЗаработаноКредитов() As Integer
        ''SourceTag: "credits"
        Return ПолучитьЧисло("credits")
    End Function
    Function Получить_ПереданоУронаПоЗасвету() As Integer
        ''SourceTag: "damageAssistedRadio"
        Return ПолучитьЧисло("damageAssistedRadio")
    End Function
    Function Получить_ПереданоУронаПоСтану() As Integer
        ''SourceTag: "damageAssistedStun"
        Return ПолучитьЧисло("damageAssistedStun")
    End Function
    Function Получить_ПереданоУронаПоГусле() As Integer
        ''SourceTag: "damageAssistedTrack"
        Return ПолучитьЧисло("damageAssistedTrack")
    End Function
    Function Получить_ЗаблокированоУрона() As Integer
        ''SourceTag: "damageBlockedByArmor"
        Return ПолучитьЧисло("damageBlockedByArmor")
    End Function
    Function Получить_ПоврежденоПротивников() As Integer
        ''SourceTag: "damaged"
        Return ПолучитьЧисло("damaged")
    End Function
    Function Получить_НанесеноУрона() As Integer
        ''SourceTag: "damageDealt"
        Return ПолучитьЧисло("damageDealt")
    End Function
    Function Получить_ПолученоУрона() As Integer
        ''SourceTag: "damageReceived"
        Return ПолучитьЧисло("damageReceived")
    End Function
    Function Получить_ПолученоУронаБезЗасвета() As Integer
        ''SourceTag: "damageReceivedFromInvisibles"
        Return ПолучитьЧисло("damageReceivedFromInvisibles")
    End Function
    Function Получить_СколькоРазУничтожен() As Integer
        ''SourceTag: "deathCount"
        Return ПолучитьЧисло("deathCount")
    End Function
    ''' <summary>
    ''' Returns the raw code, which ЗаписатьРезультатыМашины then turns into text. A missing tag
    ''' gives 0, and that maps to the code-0 phrase rather than to the survival phrase for -1.
    ''' </summary>
    Function Получить_ПричинаУничтожения() As Integer
        ''SourceTag: "deathReason"
        Return ПолучитьЧисло("deathReason")
    End Function
    Function Получить_ПрямыхПопаданийВПротивника() As Integer
        ''SourceTag: "directEnemyHits"
        Return ПолучитьЧисло("directEnemyHits")
    End Function
    Function Получить_ПолученоПрямыхПопаданий() As Integer
        ''SourceTag: "directHitsReceived"
        Return ПолучитьЧисло("directHitsReceived")
    End Function
    Function Получить_ПолученоЧистогоОпыта() As Integer
        ''SourceTag: "xp"
        Return ПолучитьЧисло("xp")
    End Function
    Function Получить_СбитоОчковЗахватаБазы() As Integer
        ''SourceTag: "droppedCapturePoints"
        Return ПолучитьЧисло("droppedCapturePoints")
    End Function
    Function Получить_Фрагов() As Integer
        ''SourceTag: "kills"
        Return ПолучитьЧисло("kills")
    End Function

    Function Получить_НанесеноОскФугасныхПовреждений() As Integer
        ''SourceTag: "explosionHits"
        Return ПолучитьЧисло("explosionHits")
    End Function
    Function Получить_ПолученоОскФугасныхПовреждений() As Integer
        ''SourceTag: "explosionHitsReceived"
        Return ПолучитьЧисло("explosionHitsReceived")
    End Function

    ''' <summary>
    ''' Unlike the numeric getters, this returns the tag text unchanged. When the tag is absent,
    ''' ПолучитьСтроку yields the string "0".
    ''' </summary>
    Function Получить_УничтожившийИгрок() As String
        ''SourceTag: "killerID"
        Return ПолучитьСтроку("killerID")

    End Function
    Function Получить_ПродолжительностьЖизниВБою() As Integer
        ''SourceTag: "lifeTime"
        Return ПолучитьЧисло("lifeTime")
    End Function
    Function Получить_МаксимальноеЗдоровье() As Integer
        ''SourceTag: "maxHealth"
        Return ПолучитьЧисло("maxHealth")
    End Function
    Function Получить_ОсталосьЗдоровья() As Integer
        ''SourceTag: "health"
        Return ПолучитьЧисло("health")
    End Function
    Function Получить_ПолученоПопаданийБезУрона() As Integer
        ''SourceTag: "noDamageDirectHitsReceived"
        Return ПолучитьЧисло("noDamageDirectHitsReceived")
    End Function
    Function Получить_ПробитийПоПротивникам() As Integer
        ''SourceTag: "piercingEnemyHits"
        Return ПолучитьЧисло("piercingEnemyHits")
    End Function
    Function Получить_Пробитий() As Integer
        ''SourceTag: "piercings"
        Return ПолучитьЧисло("piercings")
    End Function
    Function Получить_ПолученоПробитий() As Integer
        ''SourceTag: "piercingsReceived"
        Return ПолучитьЧисло("piercingsReceived")
    End Function
    Function Получить_ПолученоПотенциальногоУрона() As Integer
        ''SourceTag: "potentialDamageReceived"
        Return ПолучитьЧисло("potentialDamageReceived")
    End Function
    Function Получить_Выездов() As Integer
        ''SourceTag: "rolloutsCount"
        Return ПолучитьЧисло("rolloutsCount")
    End Function
    Function Получить_Выстрелов() As Integer
        ''SourceTag: "shots"
        Return ПолучитьЧисло("shots")
    End Function
    Function Получить_НанесеноСнайперскогоУрона() As Integer
        ''SourceTag: "sniperDamageDealt"
        Return ПолучитьЧисло("sniperDamageDealt")
    End Function
    Function Получить_Засвечено() As Integer
        ''SourceTag: "spotted"
        Return ПолучитьЧисло("spotted")
    End Function
    ''' <summary>
    ''' Dots are swapped for the current culture's decimal separator before parsing with that
    ''' culture. So "3.46" becomes 3.5 whatever the decimal separator is.
    ''' </summary>
    Function Получить_ПродолжительностьСтанаПоПротивникам() As Double
        ''SourceTag: "stunDuration"
        Dim stunDuration As Double = 0
        ' The variable first holds the tag name for the lookup and is then reused to hold the
        ' converted value text.
        Dim strStunDuration = "stunDuration"
        If Tags.ContainsKey(strStunDuration) Then
            strStunDuration = Replace(Tags(strStunDuration), ".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            stunDuration = Math.Round(Convert.ToDouble(strStunDuration), 1)
        End If
        Return stunDuration
    End Function
    Function Получить_ЗастаненоПротивников() As Integer
        ''SourceTag: "stunned"
        Return ПолучитьЧисло("stunned")
    End Function
    Function Получить_СлучаевНанесенияСтана() As Integer
        ''SourceTag: "stunNum"
        Return ПолучитьЧисло("stunNum")
    End Function
    Function Получить_НанесеноУронаПоСоюзникам() As Integer
        ''SourceTag: "tdamageDealt"
        Return ПолучитьЧисло("tdamageDealt")
    End Function
    Function Получить_УничтоженоСоюзников() As Integer
        ''SourceTag: "tkills"
        Return ПолучитьЧисло("tkills")
    End Function
    Function Получить_ПротивниковПолучившихУрон() As Integer
        ''SourceTag: "totalDamaged"
        Return ПолучитьЧисло("totalDamaged")
    End Function

    ''' <summary>
    ''' Serves all the integer getters. A missing tag returns 0 through implicit conversion of "0".
    ''' A present tag is parsed by Convert.ToInt32, which throws FormatException for non-numeric
    ''' text and OverflowException outside the Int32 range. One bad tag therefore aborts the whole
    ''' ЗаписатьРезультатыМашины pass and leaves Results partly updated.
    ''' </summary>
    Private Function ПолучитьЧисло(tag As String) As Integer
        If Not Tags.ContainsKey(tag) Then Return "0"
        Return Convert.ToInt32(Tags(tag))
    End Function
    ''' <summary>
    ''' A missing tag returns the Integer 0, which is converted to the string "0", so callers cannot
    ''' tell an absent tag from a stored "0".
    ''' </summary>
    Private Function ПолучитьСтроку(tag As String) As String
        If Not Tags.ContainsKey(tag) Then Return 0
        Return Tags(tag)
    End Function

    ''' <summary>
    ''' Builds the right-hand summary text: a header line from Prefs, then nine dotted rows. No
    ''' return type is declared, so callers receive the String as Object. Headings and values are
    ''' matched by index, so both lists must keep the same length and order; an extra value would
    ''' index past the heading array and throw.
    ''' </summary>
    Function ПолучитьПравуюПанельДляФормыИтогов()
        ' Leading spaces indent sub-rows under the first heading. They count toward the
        ' 40-character width, so indented rows get fewer dots.
        Dim Заголовки() As String = {
            "Пройдено километров",
            "    Обнаружено машин противника",
            "    Повреждено противников",
            "    Передано урона по засвету",
            "    Передано урона по гуслям",
            "    Очки захвата базы",
            "    Очки защиты базы",
            "Уничтожено союзников",
            "Нанесено повреждений союзникам"
        }
        Dim sb As New StringBuilder
        ' The explicit CR LF plus AppendLine's own line break leaves a blank line between the
        ' header and the rows.
        sb.AppendLine(Prefs.ОМашинеОднаСтрока() & vbCr & vbLf)

        ' The order here must follow Заголовки exactly, because row x pairs Заголовки(x) with item
        ' x of this list.
        Dim Значения As New List(Of String) From {
            Results.ПройденоКилометров,
            Results.Засвечено,
            Results.ПоврежденоПротивников,
            Results.ПереданоУронаПоЗасвету,
            Results.ПереданоУронаПоГусле,
            Results.ПолученоОчковЗахватаБазы,
            Results.СбитоОчковЗахватаБазы,
            Results.УничтоженоСоюзников,
            Results.НанесеноУронаПоСоюзникам
            }
        For x = 0 To Значения.Count - 1
            sb.AppendLine(НормализоватьТекст(Заголовки(x), Значения(x)))
        Next
        ' The trailing CR LF leaves a blank line after the last row.
        Return sb.ToString() & vbCr & vbLf
    End Function

    ''' <summary>
    ''' Builds the left-hand summary text the same way as the right panel but without a header line.
    ''' It pairs eleven headings by index with eleven Results values, pads each row through
    ''' НормализоватьТекст, and ends with a blank line.
    ''' </summary>
    Function ПолучитьЛевуюПанельДляФормыИтогов() As String
        Dim Заголовки() As String = {"Всего нанесено урона",
            "    С дистанции свыше 300 м",
            "    Выстрелов",
            "    Попаданий",
            "    Пробитий",
            "    Оск.-фуг. повреждений",
            "Урон, заблокированный бронёй",
            "    Получено попаданий",
            "    Получено пробитий",
            "    Получено оск.-фуг. повреждений",
            "    Без повреждений"
            }
        Dim sb As New StringBuilder
        Dim Значения As New List(Of String) From {Results.НанесеноУрона,
                    Results.НанесеноСнайперскогоУрона,
                    Results.Выстрелов,
                    Results.ПрямыхПопаданийВПротивника,
                    Results.Пробитий,
                    Results.НанесеноОскФугасныхПовреждений,
                    Results.ЗаблокированоУрона,
                    Results.ПолученоПрямыхПопаданий,
                    Results.ПолученоПробитий,
                    Results.ПолученоОскФугасныхПовреждений,
                    Results.ПолученоПопаданийБезУрона}

        For x = 0 To Значения.Count - 1
            sb.AppendLine(НормализоватьТекст(Заголовки(x), Значения(x)))
        Next
        Return sb.ToString() & vbCr & vbLf
    End Function

    ''' <summary>
    ''' Joins a heading and a value with a run of dots framed by two spaces on each side. The dot
    ''' count is ДлинаСтроки minus both text lengths, so with the default width each row is 44
    ''' characters. For example, "    Выстрелов" (13 characters) with "25" (2 characters) gets 40 -
    ''' 2 - 13 = 25 dots. When heading and value together exceed ДлинаСтроки, the count is negative,
    ''' the loop does not run, and the two are joined by four spaces only.
    ''' </summary>
    Private Function НормализоватьТекст(заголовок As String, значение As String, Optional ДлинаСтроки As Integer = 40) As String

        ' Count here is the LINQ character count, which equals the string length.
        Dim ДлинаТочек As Integer = ДлинаСтроки - значение.Count - заголовок.Count
        Dim Точки = "  "
        For a = 1 To ДлинаТочек
            Точки = Точки + "."
        Next
        Точки = Точки & "  "
        Return заголовок & Точки & значение
    End Function
End Class

End Namespace
