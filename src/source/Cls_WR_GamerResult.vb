' Holds one player's statistics for a single battle as settable counters, defaulting to zero or to
' empty strings and collections, plus a computed accuracy. Each instance gets its own new lists
' and dictionaries, so callers can add entries without first creating them. Точность reads
' Выстрелов and ПрямыхПопаданийВПротивника, so both should be filled in before it is called.
Namespace source
Public Class Cls_WR_GamerResult
    Public Property Выездов As Integer = 0
    ''' <summary>
    ''' Выстрелов, в том числе автошот
    ''' </summary>
    Public Property Выстрелов As Integer = 0
    Public Property ЗаблокированоУрона As Integer = 0
    Public Property ЗаработаноКредитов As Integer = 0
    Public Property Засвечено As Integer = 0
    Public Property ЗастаненоПротивников As Integer = 0
    Public Property НанесеноСнайперскогоУрона As Integer = 0
    Public Property НанесеноУронаПоСоюзникам As Integer = 0
    Public Property НанесеноУрона As Integer = 0
    Public Property ПереданоУронаПоГусле As Integer = 0
    Public Property ПереданоУронаПоЗасвету As Integer = 0
    Public Property ПереданоУронаПоСтану As Integer = 0
    ''' <summary>
    ''' В том числе уничтоженных
    ''' </summary>
    Public Property ПоврежденоПротивников As Integer = 0
    Public Property ПолученоЧистогоОпыта As Integer = 0
    Public Property ПолученоОчковЗахватаБазы As Integer = 0
    Public Property ПолученоПопаданийБезУрона As Integer = 0
    Public Property ПолученоПотенциальногоУрона As Integer = 0
    Public Property ПолученоПробитий As Integer = 0
    Public Property ПолученоПрямыхПопаданий As Integer = 0
    Public Property ПолученоУронаБезЗасвета As Integer = 0
    Public Property ПолученоУрона As Integer = 0
    Public Property ПричинаУничтожения As List(Of Integer) = New List(Of Integer)
    Public Property ПробитийПоПротивникам As Integer = 0
    Public Property Пробитий As Integer = 0
    Public Property ПродолжительностьЖизниВБою As Integer = 0
    ''' <summary>
    ''' Nothing here derives this text from ПродолжительностьЖизниВБою, so the two values stay
    ''' consistent only if callers set both.
    ''' </summary>
    Public Property ПродолжительностьЖизниВБоюСДвоеточием As String = ""
    Public Property ПродолжительностьСтанаПоПротивникам As Double = 0.0
    Public Property ПройденоКилометров As Double = 0.0
    Public Property ПротивниковПолучившихУрон As Integer = 0
    Public Property ПрямыхПопаданийВПротивника As Integer = 0
    Public Property НанесеноОскФугасныхПовреждений As Integer = 0
    Public Property ПолученоОскФугасныхПовреждений As Integer = 0
    Public Property Рейтинг_EFF As Integer = 0   'Эффективность
    Public Property Рейтинг_WN8 As Integer = 0   'Рейтинг игры по формуле WN
    Public Property СбитоОчковЗахватаБазы As Integer = 0
    Public Property СколькоРазУничтожен As Integer = 0
    Public Property СлучаевНанесенияСтана As Integer = 0
    Public Property СуммарныйУрон As Integer = 0
    ''' <summary>
    ''' Dictionary keys must be unique: Add with a key already present throws, while indexer
    ''' assignment overwrites the earlier value.
    ''' </summary>
    Public Property УбившиеЭтогоИгрока As New Dictionary(Of String, String)
    Public Property УбитыеЭтимИгроком As New Dictionary(Of String, String)
    Public Property УничтоженоСоюзников As Integer = 0
    Public Property Фрагов As Integer = 0
    Public Property ОсталосьЗдоровья As Integer = 0
    Public Property СписокЗасвеченных As New List(Of String)
    Public Property СписокУбитых As New List(Of String)
    Public Property СписокПолучившихУрон As New List(Of String)

    ''' <summary>
    ''' Returns direct hits as a whole percentage of shots, rounded by CInt to the nearest even
    ''' number on a tie. For example, 7 hits over 20 shots gives 35, and 1 hit over 8 shots gives
    ''' 12.5, which rounds to 12. Nothing caps the result, so more hits than shots gives a value
    ''' above 100.
    ''' </summary>
    Public Function Точность() As Integer
        Точность = 0
        ' With no shots the result stays 0, which also avoids dividing by zero.
        If Выстрелов > 0 Then
            Точность = CInt(CDbl(ПрямыхПопаданийВПротивника / CDbl(Выстрелов)) * 100)
        End If
    End Function


End Class
End Namespace
