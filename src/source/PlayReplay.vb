Namespace source
Module PlayReplay

    Friend путьКлиентаВоспроизводящегоРеплей As String                '  Конкретный выбранный на данный момент клиент, который будет воспроизводить реплей. Или по папке, или по версии
    Friend клиент_win32 As String, клиент_win64 As String            ' Путь к клиентам для Серверного запуска, если они есть. Только 2019+
    Friend типЗапущенногоКлиента As String                           ' win32 / win64

    ''' <summary>
    ''' arrClientPaths through arrClientExes are parallel lists: index o describes the same client
    ''' in each of them.
    ''' </summary>
    Friend arrPaths As New ArrayList                 ' Таблица (ПутьКПапке, это_ПапкаКлиента)
    Friend arrClientPaths As New ArrayList           ' (ПутьКПапке, ПутьКПапкеWoT)
    Friend arrClientVers As New ArrayList            '   , Версия
    Friend arrClientXmls As New ArrayList            '   , версия_XML
    Friend arrClientExes As New ArrayList            '   , версия_EXE
    Friend arrClientNames As New ArrayList           ' Для показа юзеру. Типа "WoT v.0.9.22 #818 (2018-05-25)"
    Friend arrClientNamesWithFold As New ArrayList           ' Для показа юзеру. Типа "WoT v.0.9.22 #818 (2018-05-25), папка build"
    ''' <summary>
    ''' After НайтиВсехКлиентов this holds only client indexes, as strings, ordered by ascending
    ''' client version.
    ''' </summary>
    Friend arrClientDateForSort As New ArrayList     '   , Дата_с_индексом            

    ' Временные массивы для отбора подходящих клиентов в выпад. меню
    Friend arrTempPaths As New ArrayList
    Friend arrTempNames As New ArrayList
    Friend arrTempXmlVers As New ArrayList    ' для проверки правильности парсинга. Сравнить с xmlВерсией из реплея

End Module
End Namespace
