Namespace source
Public Class Cls_WR_ResultEconomics

    ''' <summary>
    ''' Начислено за бой
    ''' </summary>
    Public Property НачисленоЗаБой As Integer = 0

    ''' <summary>
    ''' Бонус за боевые задачи и события
    ''' </summary>
    Public Property БонусЗаБоевыеЗадачиИСобытия As Integer = 0

    ''' <summary>
    ''' Бонус за игру во взводе
    ''' </summary>
    Public Property БонусЗаИгруВоВзводе As Integer = 0

    ''' <summary>
    ''' Бонус Новогоднего наступления
    ''' </summary>
    Public Property БонусНовогоднегоНаступления As Integer = 0

    ''' <summary>
    ''' Все затраты
    ''' </summary>
    Public Property ВсеЗатраты As Integer = 0

    ''' <summary>
    ''' Штраф за урон союзникам
    ''' </summary>
    Public Property ШтрафЗаУронСоюзникам As Integer = 0

    ''' <summary>
    ''' Компенсация за урон от союзников
    ''' </summary>
    Public Property КомпенсацияЗаУронОтСоюзников As Integer = 0

    ''' <summary>
    ''' The ally-damage penalty is added, not subtracted, so it lowers the total only when stored as
    ''' a negative number. Example: 1000 + 200 + 50 - 30 = 1220.
    ''' </summary>
    Public Function ИтогоЗаБой() As Integer
        Return НачисленоЗаБой + БонусЗаБоевыеЗадачиИСобытия + БонусЗаИгруВоВзводе + БонусНовогоднегоНаступления + КомпенсацияЗаУронОтСоюзников + ШтрафЗаУронСоюзникам
    End Function
    ''' <summary>
    ''' Costs are subtracted, so they are stored as a positive number. Example: 1220 - 400 = 820.
    ''' </summary>
    Public Function Итого() As Integer
        Return ИтогоЗаБой() - ВсеЗатраты
    End Function

End Class
End Namespace
