' Holds one vehicle's identity and attributes and formats them into Russian display captions. The
' usual entry point is СтрокаОписания, whose setter splits an '@'-separated record and passes each
' field through the other property setters. Those setters translate the nation code, derive a
' numeric type code and adjust the availability wording. The ОМашине functions then read the
' backing fields to build one-line, two-line or array captions, with special cases for an empty
' VehicleID and the observer ID.
Imports System.IO.Compression

Namespace source
Public Class Cls_WR_VehiclePreferences
    Property VehicleID As String
    Property Машина As String
    Property МашинаКратко As String
    Property НацияМашины As String
    ''' <summary>
    ''' Setting this stores the lowercased code in НацияМашины and a Russian name in the backing
    ''' field, so reading it back returns the translation; e.g. "USSR" gives НацияМашины "ussr" and
    ''' СтранаМашины "СССР".
    ''' </summary>
    Property СтранаМашины As String
        Set(value As String)
            НацияМашины = LCase(value)
            'ussr
            'usa
            'germany
            'uk
            'france
            'japan
            'china
            'czech
            'italy
            'poland
            'sweden
            Select Case НацияМашины
                Case "china"
                    _СтранаМашины = "Китай"
                Case "czech"
                    _СтранаМашины = "Чехия"
                Case "france"
                    _СтранаМашины = "Франция"
                Case "germany"
                    _СтранаМашины = "Германия"
                Case "italy"
                    _СтранаМашины = "Италия"
                Case "japan"
                    _СтранаМашины = "Япония"
                Case "poland"
                    _СтранаМашины = "Польша"
                Case "sweden"
                    _СтранаМашины = "Швеция"
                Case "uk"
                    _СтранаМашины = "Британия"
                Case "usa"
                    _СтранаМашины = "США"
                Case "ussr"
                    _СтранаМашины = "СССР"
                ' Unknown codes keep their original casing for display, while НацияМашины still
                ' holds the lowercased form; e.g. "Brazil" stays "Brazil" here.
                Case Else
                    _СтранаМашины = value
            End Select

        End Set
        Get
            Return _СтранаМашины
        End Get
    End Property

    ''' <summary>
    ''' Joins name, availability, type, level and country into one caption, e.g. "Name(Исследуемая
    ''' ПТ 5-го лвл, СССР)" for a level 5 ussr ПТ.
    ''' </summary>
    Function ОМашинеОднаСтрока() As String
        ' Count counts the string's characters, so only an empty ID takes this branch.
        If VehicleID.Count = 0 Then
            Return "Неизвестный танк!"
        ElseIf VehicleID = "ussr-Observer" Then
            Return "Наблюдатель"
        Else
            Return Машина & "(" & _ДоступностьТехники & " " & _ТипТехники & " " & УровеньМашины & "-го лвл, " & _СтранаМашины & ")"
        End If
    End Function
    ''' <summary>
    ''' Returns two elements for a normal vehicle but only one for an empty or observer ID, so
    ''' callers must check the length before reading index 1.
    ''' </summary>
    Function ОМашинеДвеСтрокиМассив() As String()
        If VehicleID.Count = 0 Then
            Return {"Неизвестный танк!"}
        ElseIf VehicleID = "ussr-Observer" Then
            Return {"Наблюдатель"}
        Else
            Return {Машина, ("(" & _ДоступностьТехники & " " & _ТипТехники & " " & УровеньМашины & "-го лвл, " & _СтранаМашины & ")")}
        End If
    End Function
    ''' <summary>
    ''' Same as ОМашинеДвеСтрокиМассив, except that the bracketed part leaves out availability.
    ''' </summary>
    Function ОМашинеБезДоступностиДвеСтрокиМассив() As String()
        If VehicleID.Count = 0 Then
            Return {"Неизвестный танк!"}
        ElseIf VehicleID = "ussr-Observer" Then
            Return {"Наблюдатель"}
        Else
            Return {Машина, ("(" & _ТипТехники & " " & УровеньМашины & "-го лвл, " & _СтранаМашины & ")")}
        End If
    End Function
    ''' <summary>
    ''' Same caption as ОМашинеОднаСтрока, with CR+LF between the name and the bracketed details.
    ''' </summary>
    Function ОМашинеДвеСтроки() As String
        If VehicleID.Count = 0 Then
            Return "Неизвестный танк!"
        ElseIf VehicleID = "ussr-Observer" Then
            Return "Наблюдатель"
        Else
            Return Машина & vbCrLf & "(" & _ДоступностьТехники & " " & _ТипТехники & " " & УровеньМашины & "-го лвл, " & _СтранаМашины & ")"
        End If
    End Function
    Property СтрокаОписания As String
        Set(value As String)
            _СтрокаОписания = value
            Dim аМассив As String() = Strings.Split(_СтрокаОписания, "@")
            ' A record with any other field count is kept only as text and leaves every derived
            ' property as it was. ТипТехники must be assigned before ДоступностьТехники, because
            ' the availability setter reads the type. For example,
            ' "ussr@ПТ@Исследуемый@5@Name@Short" yields СССР, ТипТехникиЦифрой "3" and
            ' availability "Исследуемая".
            If аМассив.Count = 6 Then
                СтранаМашины = аМассив(0)
                ТипТехники = аМассив(1)
                ДоступностьТехники = аМассив(2)
                УровеньМашины = аМассив(3)
                Машина = аМассив(4)
                МашинаКратко = аМассив(5)
            End If
        End Set
        Get
            Return _СтрокаОписания
        End Get
    End Property
    ''' <summary>
    ''' Backing field that holds the translated country name, not the raw code.
    ''' </summary>
    Private _СтранаМашины As String
    ''' <summary>
    ''' Raw description as last set, kept even when it did not split into six fields.
    ''' </summary>
    Private _СтрокаОписания As String
    Property ТипТехники As String
        Set(value As String)
            _ТипТехники = value
            ' A value outside these five leaves ТипТехникиЦифрой at its previous value, or Nothing
            ' if no value ever matched.
            Select Case value
                Case "ТТ"
                    ТипТехникиЦифрой = "1"
                Case "СТ"
                    ТипТехникиЦифрой = "2"
                Case "ПТ"
                    ТипТехникиЦифрой = "3"
                Case "САУ"
                    ТипТехникиЦифрой = "4"
                Case "ЛТ"
                    ТипТехникиЦифрой = "5"
            End Select
        End Set
        Get
            Return _ТипТехники
        End Get
    End Property
    Private _ТипТехники As String
    ''' <summary>
    ''' Filled by the ТипТехники setter with "1" to "5"; writing it directly does not change
    ''' ТипТехники.
    ''' </summary>
    Property ТипТехникиЦифрой As String
    Property ДоступностьТехники As String
        Set(value As String)
            _ДоступностьТехники = value
            ' Becomes true for ПТ and САУ, whose availability words are switched to feminine forms
            ' below; this depends on ТипТехники already being set.
            Dim ПТилиСАУ As Boolean = False
            'Типы доступности для единообразия должны быть такими, как выводит Википедия
            'Secret - ?екретный
            'Event - ?венто
            'Premium - ?емиумная
            'Refund - ???раждаемая (не выдается клиентом, т.к. нету)
            'Research - ?сследуемая
            'Purchase - ?окупаемая
            'Rent - ?рендуемая
            'Limited - ?трибутная
            If ТипТехники = "САУ" Or ТипТехники = "ПТ" Then ПТилиСАУ = True
            Select Case _ДоступностьТехники ' уменьшают по уровню. но могут быть причины, при которых сначала исследуется техника, а потом она будет ?оступной
                'в ?икито заметил, что лбл тт растет по уровню, но до высоки могут даже 3-4го топа тт-шки встередиться
                Case "Арендный"
                    If ПТилиСАУ Then _ДоступностьТехники = "Арендная"
                Case "Исследуемый"
                    If ПТилиСАУ Then _ДоступностьТехники = "Исследуемая"
                Case "Коллекционный"
                    If ПТилиСАУ Then _ДоступностьТехники = "Коллекционная"
                Case "Наградной"
                    If ПТилиСАУ Then _ДоступностьТехники = "Наградная"
                Case "Премиум'"

                Case "Премиумный"
                    If ПТилиСАУ Then _ДоступностьТехники = "Премиумная"
                Case "Секретный"
                    If ПТилиСАУ Then _ДоступностьТехники = "Секретная"
            End Select
        End Set
        Get
            Return _ДоступностьТехники
        End Get
    End Property
    ''' <summary>
    ''' Holds the availability after the gender adjustment, so reading it back can differ from the
    ''' value written.
    ''' </summary>
    Private _ДоступностьТехники As String

    ' "US_Ru22_Invicta": "\"Инвикта\"@ЛТ@Ис?л.@4@M10@Invicta" & vbCrLf,
    'Контуры ?танков в резлютуии 244 х 68
    Property УровеньМашины As String
    Property ФайлИконкиМашины As String
    ''' <summary>
    ''' 244х68
    ''' </summary>
    ''' <returns></returns>
    Property ФайлBigИконкиМашины As String
    ''' <summary>
    ''' выбираю на глаз, какие цвета в обводке - оставляю, какие сливаются - убираю
    ''' </summary>
    ''' <returns></returns>
    Property ФайлКонтурИконкиМашины As String
End Class
End Namespace
