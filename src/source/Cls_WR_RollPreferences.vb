Namespace source
''' <summary>
''' This is a plain data holder with no logic. Strings default to "" and numbers to 0, except
''' BattleType.
''' </summary>
Public Class Cls_WR_RollPreferences

    ''' <summary>
    ''' Starts at 1, not 0, unlike the other numeric fields here.
    ''' </summary>
    Property BattleType As Integer = 1
    ''' <summary>
    ''' Empty until assigned. Nothing here checks its format.
    ''' </summary>
    Property GameplayID As String = ""
    ''' <summary> Минимальный уровень техники в XML-файле. Не нужно путать с "Уровнем боя" </summary>
    Property LowLevel As Integer = 0
    ''' <summary> Максимальный уровень техники в XML-файле. Не нужно путать с "Уровнем боя" </summary>
    Property TopLevel As Integer = 0

    ''' <summary> XVM-параметр боя. Находится в чертах боя от 1 до 3 </summary>
    Property Балансбоя As String = ""

    ''' <summary> Бой с Белым тигром </summary>
    Property БойCБелымТигром As Boolean = False

    ''' <summary> В боевом составе есть аноним </summary>
    Property ВБоюЕстьАнонимы As Boolean = False

    ''' <summary> В боевом составе есть боты </summary>
    Property ВБоюЕстьБоты As Boolean = False

    ''' <summary> Определяет, ЕСТЬ В БОЕ СМЕНА МАШИН </summary>
    Property ВБоюЕстьСменаМашин As Boolean = False

    ''' <summary> То, что находится в XVM-чертах боя </summary>
    Property ВидБоя As String = ""

    ''' <summary> Название типа боя </summary>
    Property ВидБояОписание As String = ""

    ''' <summary> То, что находится в XVM-чертах уровня техники </summary>
    Property КУровнюМашины As String = ""

    ''' <summary> Количество игроков, не доживших до конца боя </summary>
    Property КолвоНеЖивыхИгроков As Integer = 0

    ''' <summary> Вычислённая строка вид 2500 vs 2618 </summary>
    Property КтоПротивКого As String = ""

    ''' <summary> Значение в полученном XML под именем room_type: как и Strongholds или Epic </summary>
    Property РежимИгры As String = ""

    ''' <summary> Описание события боя </summary>
    Property Событие As String = ""

    ''' <summary>
    ''' These are independent flags. Any combination of them, including none, may be set.
    ''' </summary>
    Property ТехникаВБою_ЛТ As Boolean = False
    Property ТехникаВБою_ПТ As Boolean = False
    Property ТехникаВБою_САУ As Boolean = False
    Property ТехникаВБою_СТ As Boolean = False
    Property ТехникаВБою_ТТ As Boolean = False

    ''' <summary> Уровень боя. То, что стоит в XVM-чертах. Не нужно путать с min_level и max_level </summary>
    Property Уровеньбоя As Integer = 0

    ''' <summary> True, если цель загрузки файла - загрузка в статистику случайных боёв </summary>
    Property ИдётВСтатистикуСлучайныхБоёв As Boolean = False


End Class
End Namespace
