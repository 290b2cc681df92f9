' Declares three data-only classes whose auto-properties carry per-file replay details, shared
' analysis results and per-team battle totals. None has methods or shared state, so values exist
' only once other code assigns them to an instance. Option Strict On forces explicit conversions
' wherever these typed properties are assigned or read.
Option Strict On
Imports System.Windows.Forms
Imports System.Linq.Enumerable

Namespace source
''' <summary>
''' Every string property here starts as an empty string and every flag as False, so a new instance
''' never returns Nothing for them unless something assigns Nothing.
''' </summary>
Public Class Cls_WR_FileOnHdd
    Public Property ReadMode As String = ""
    Public Property Adress As String = ""
    Public Property FileName As String = ""
    Public Property FilePath As String = ""
    Public Property FileDate As Date                             ' Время изменения файла на диске
    Public Property FileNameForRename As String = ""             ' Новое имя (после переименования)
    Public Property FilePathForResort As String = ""             ' Новый путь (после сортировки)

    Public Property JasonPart As String = ""
    Public Property ЭтотФайл_Wotreplay As Boolean = False        ' .wotreplay
    Public Property ЭтотФайл_МуляжРеплея As Boolean = False
    Public Property WebLink As String = ""
    Public Property ПутьИзМуляжа As String = ""

    Public Property ThisSign As Int32 = 0
    Public Property BlocksCounter As Int32 = 0                   ' Общее количество блоков
    ''' <summary>
    ''' BlocksLen and BlocksText are untyped ArrayLists, so under Option Strict elements must be
    ''' cast when read; each instance gets its own empty lists, and BlocksCounter is a separate
    ''' integer that nothing here keeps in step with their counts.
    ''' </summary>
    Public Property BlocksLen As New ArrayList()                 ' Длина блока
    Public Property BlocksText As New ArrayList()                ' Содержание блоков
    Public Property ThisIsReplay As Boolean = False
    ''' <summary>
    ''' IsFullReplay and IsNotFullReplay are independent flags; a fresh instance has both False.
    ''' </summary>
    Public Property IsFullReplay As Boolean = False              ' Это - нормальный, полноценный реплей (не неполный)
    Public Property IsNotFullReplay As Boolean = False           ' Это - неполный реплей
    Public Property FileLen As Int32 = 0
    Public Property ReplFile As String = ""

End Class

''' <summary>
''' Strings default to empty and flags to False, so unset results read as blank or negative rather
''' than Nothing.
''' </summary>
Public Class Cls_WR_CommonInfo
    Public Property ХешТеговРеплея As String = ""
    Public Property ХешТеговРеплея_БезПропусков As String = ""
    Public Property ЭтотХешИзвестен As Boolean = False
    Public Property ЭтотХешПодходит As Boolean = False
    Public Property КодТекущегоКлиента As String = ""
    Public Property ИзвестноХешейЭтойВерсииКлиента As String = ""
    Public Property ИзвестноВерсийКлиентаДляЭтогоХеша As String = ""
    Public Property КодВерсииКлиента As String = ""
    Public Property ЭтаВерсияДо_0_8_6 As Boolean = False
    Public Property ВерсияВДвеТочки As String = ""
    Public Property ВерсияКорректна As Boolean = False

    Public Property Неизвестные_typeCompDescr As String = ""
    Public Property НеизвестныеМножественныеТеги As String = ""

    Public Property ПоказатьКнопкуДеталейБоя As Boolean = False
    Public Property ПоказатьКнопкуХроники As Boolean = False
    Public Property ПоказатьМиникартуНаФормеДеталей As Boolean = False

    Public Property ХешКодовУничтожения As String = ""

    Public Property Статистика As String = ""

    Public Property СтандартноеИмяРеплея As String = ""
End Class

Public Class TeamResult
    ''' <summary>
    ''' ВсегоБойцов defaults to 1, while the other counters start at 0.
    ''' </summary>
    Public Property ВсегоБойцов As Int32 = 1
    Public Property ВыжившихБойцов As Int32 = 0
    Public Property НанесеноУрона As Int32 = 0
    Public Property РезультатБоя As String = ""
    Public Property РезультатБояРасширенно As String = ""
    Public Property УничтоженоПротивников As Int32 = 0
End Class

End Namespace
