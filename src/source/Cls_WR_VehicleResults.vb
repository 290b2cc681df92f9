' Holds a flat set of counters with no logic: most fields are Integers starting at zero, two are
' Doubles, and two are Strings that start as Nothing.
Namespace source
Public Class Cls_WR_VehicleResults
    ''' <summary>
    ''' Integer counters default to zero, so an unset count cannot be told apart from a recorded
    ''' zero.
    ''' </summary>
    Public Property Выездов As Integer
    Public Property Выстрелов As Integer
    Public Property ЗаблокированоУрона As Integer
    Public Property ЗаработаноКредитов As Integer
    Public Property Засвечено As Integer
    Public Property ЗастаненоПротивников As Integer
    Public Property МаксимальноеЗдоровье As Integer
    Public Property ОсталосьЗдоровья As Integer
    Public Property НанесеноСнайперскогоУрона As Integer
    Public Property НанесеноУронаПоСоюзникам As Integer
    Public Property НанесеноУрона As Integer
    Public Property ПереданоУронаПоГусле As Integer
    Public Property ПереданоУронаПоЗасвету As Integer
    Public Property ПереданоУронаПоСтану As Integer
    Public Property ПоврежденоПротивников As Integer
    Public Property ПолученоОчковЗахватаБазы As Integer
    Public Property ПолученоПопаданийБезУрона As Integer
    Public Property ПолученоПотенциальногоУрона As Integer
    Public Property ПолученоПробитий As Integer
    Public Property ПолученоПрямыхПопаданий As Integer
    Public Property ПолученоЧистогоОпыта As Integer
    Public Property ПолученоУронаБезЗасвета As Integer
    Public Property ПолученоУрона As Integer
    ''' <summary>
    ''' Numeric code kept alongside a separate string form on the next property; nothing here keeps
    ''' the two in step.
    ''' </summary>
    Public Property ПричинаУничтожения As Integer
    ''' <summary>
    ''' Starts as Nothing rather than empty text, unlike the string fields of the author class.
    ''' </summary>
    Public Property ПричинаУничтоженияСтрокой As String
    Public Property ПробитийПоПротивникам As Integer
    Public Property Пробитий As Integer
    Public Property ПродолжительностьЖизниВБою As Integer
    ''' <summary>
    ''' Fractional value, unlike the neighbouring integer counters.
    ''' </summary>
    Public Property ПродолжительностьСтанаПоПротивникам As Double
    ''' <summary>
    ''' Double, so fractional distances are kept.
    ''' </summary>
    Public Property ПройденоКилометров As Double
    Public Property ПротивниковПолучившихУрон As Integer
    Public Property ПрямыхПопаданийВПротивника As Integer
    Public Property СбитоОчковЗахватаБазы As Integer
    Public Property СколькоРазУничтожен As Integer
    Public Property СлучаевНанесенияСтана As Integer
	Public Property УничтоженоСоюзников As Integer
	''' <summary>
	''' String with no initializer, so it is Nothing until assigned.
	''' </summary>
	Public Property УничтожившийИгрок As String
    Public Property Фрагов As Integer
    Public Property НанесеноОскФугасныхПовреждений As Integer
    Public Property ПолученоОскФугасныхПовреждений As Integer
End Class
End Namespace
