Namespace source
Public Class Cls_WR_ResultExperience

    ''' <summary>
    ''' Начислено за бой
    ''' </summary>
    Public Property НачисленоЗаБой As Integer = 0

    ''' <summary>
    ''' Штраф за урон союзникам
    ''' </summary>
    Public Property ШтрафЗаУронСоюзникам As Integer = 0

    ''' <summary>
    ''' Управляемый бонус к опыту
    ''' </summary>
    Public Property УправляемыйБонусКОпыту As Integer = 0

    ''' <summary>
    ''' Бонус за боевые задачи и события
    ''' </summary>
    Public Property БонусЗаБоевыеЗадачиИСобытия As Integer = 0

    ''' <summary>
    ''' Надбавка за уровень премиум машины
    ''' </summary>
    Public Property НадбавкаЗаУровеньПремиумМашины As Integer = 0

    ''' <summary>
    ''' За игру взводом
    ''' </summary>
    Public Property ЗаИгруВзводом As Integer = 0

    ''' <summary>
    ''' Итого
    ''' </summary>
    Public Property Итого As Integer = 0

    Private _НаградаЗаПервуюПобедуВДень As Integer = 0
    ''' <summary>
    ''' Setting this recomputes Итого, so set the other amounts first. The multiplier applies only
    ''' to earned plus penalty. The managed bonus is left out. Example: (1000 - 50) * 2 + 300 =
    ''' 2200.
    ''' </summary>
    Public Property НаградаЗаПервуюПобедуВДень() As Integer
        Get
            Return _НаградаЗаПервуюПобедуВДень
        End Get
        Set(ByVal value As Integer)
            _НаградаЗаПервуюПобедуВДень = value
            Итого = (НачисленоЗаБой + ШтрафЗаУронСоюзникам) * value + (НадбавкаЗаУровеньПремиумМашины + БонусЗаБоевыеЗадачиИСобытия + ЗаИгруВзводом)
        End Set
    End Property

End Class
End Namespace
