' Holds the fixed display texts for game modes and battle types as shared properties, so other
' code can compare or show these exact strings by name instead of repeating literals. Option
' Strict and Option Explicit make this file reject implicit narrowing conversions and undeclared
' variables. Each property has a setter, so any code can replace a value at run time, and every
' later reader sees the change.
Option Strict On
Option Explicit On

Namespace source
Module Mod_ОбщиеСтруктуры

    ''' <summary>
    ''' Has no instance members, so values are read through the type name, and creating an instance
    ''' adds nothing.
    ''' </summary>
    Public Structure СписокРежимов

        Public Shared Property БитваБлогеров2020 As String = "Битва блогеров 2020"
        Public Shared Property БитваБлогеров2021 As String = "Битва блогеров 2021"
        Public Shared Property БитваЗаУкрепрайон As String = "Битва за укрепрайон"
        Public Shared Property БоевоеОбучение As String = "Боевое обучение"
        Public Shared Property Вылазка As String = "Вылазка"
        Public Shared Property ВысадкаВПровинцию As String = "Высадка в провинцию"
        ''' <summary>
        ''' Unlike its neighbours, the value is the short form, so only that exact abbreviation will
        ''' match.
        ''' </summary>
        Public Shared Property ГлобальнаяКарта As String = "ГК"
        Public Shared Property ГенеральноеСражение As String = "Генеральное сражение"
        Public Shared Property ИсторическийБой As String = "Исторический бой"
        Public Shared Property КомандныйБой As String = "Командный бой"
        Public Shared Property КоролевскаяБитва As String = "Королевская битва"
        Public Shared Property Ладдер As String = "Ладдер"
        Public Shared Property ЛинияФронта As String = "Линия фронта"
        Public Shared Property Наступление As String = "Наступление"
        Public Shared Property РанговыйБой As String = "Ранговый бой"
        Public Shared Property РотныйБой As String = "Ротный бой"
        Public Shared Property СлучайныйБой As String = "Случайный бой"
        Public Shared Property Схватка As String = "Схватка"
        Public Shared Property ТренировочныйБой As String = "Тренировочный бой"
        Public Shared Property Турнир As String = "Турнир"
        Public Shared Property УчебныйБой As String = "Учебный бой"
        Public Shared Property УчебныйПолигон As String = "Учебный полигон"

        ''' <summary>
        ''' Property names in this group may end with a year, but most values do not contain it, so
        ''' the year cannot be recovered from the text alone.
        ''' </summary>
        Public Shared Property Лабиринт_2014 As String = "Лабиринт"
        Public Shared Property ФутбольныеБаталии_2014 As String = "Футбольные баталии World of Tanks"
        Public Shared Property ТанковыеГонки_2014 As String = "Танковые гонки"
        Public Shared Property ЗимняяБитва_2015 As String = "Зимняя битва"
        Public Shared Property БойДоПоследнего As String = "Бой до последнего"
        Public Shared Property ТемнаяСторонаЛуны_2016 As String = "Тёмная сторона Луны"
        ''' <summary>
        ''' Has the same text as СписокВидовБоя.ФутбольныйМатч, so the string alone cannot tell
        ''' which list it came from.
        ''' </summary>
        Public Shared Property ФутбольныйМатч_2016 As String = "Футбольный матч"
        Public Shared Property Конвой_2016 As String = "Конвой"
        Public Shared Property ВечнаяБитва_2017 As String = "Вечная битва"
        Public Shared Property Вторжение_2017 As String = "Вторжение"
        Public Shared Property ТанковыйФутбол_2018 As String = "Танковый футбол 2018"
        Public Shared Property ТёмныйФронт_2018 As String = "Тёмный фронт"
        Public Shared Property ПоследнийРубеж_2019 As String = "Последний рубеж"
        Public Shared Property БольшиеГонки_2019 As String = "Большие гонки"
        Public Shared Property КрадущийсяТигр_2020 As String = "Крадущийся тигр"
        Public Shared Property Мирный13_2020 As String = "Мирный-13"
        Public Shared Property РазведкаБоем As String = "Разведка боем"
        Public Shared Property Топография As String = "Топография"

    End Structure

    ''' <summary>
    ''' Works like СписокРежимов, with shared members only, but lists battle types within a mode.
    ''' </summary>
    Public Structure СписокВидовБоя

        Public Shared Property СБелымТигром As String = "Бой с Белым Тигром"
        Public Shared Property СБотами As String = "Бой с ботами"
        Public Shared Property СЛевиафаном As String = "Бой с Левиафаном"
        Public Shared Property Встречный As String = "Встречный бой"
        ''' <summary>
        ''' Shares its text with СписокРежимов.КомандныйБой, just as ЛинияФронта and УчебныйПолигон
        ''' share theirs with the same-named modes.
        ''' </summary>
        Public Shared Property Командный As String = "Командный бой"
        Public Shared Property ЛинияФронта As String = "Линия фронта"
        Public Shared Property Превосходство As String = "Превосходство"
        ''' <summary>
        ''' This entry and СтальнаяОхота2 differ from their plain pairs only by the surrounding «»
        ''' marks, so an exact comparison matches just one of the two spellings.
        ''' </summary>
        Public Shared Property Превосходство2 As String = "«Превосходство»"
        Public Shared Property Противостояние As String = "Противостояние"
        Public Shared Property СтальнаяОхота As String = "Стальная охота"
        Public Shared Property СтальнаяОхота2 As String = "«Стальная охота»"
        Public Shared Property Стандартный As String = "Стандартный бой"
        Public Shared Property УчебныйПолигон As String = "Учебный полигон"
        Public Shared Property Штурм As String = "Штурм"
        Public Shared Property ФутбольныйМатч As String = "Футбольный матч"

    End Structure

End Module
End Namespace
