' Aggregates per-opponent battle statistics, held as text key/value tags, into typed totals.
' Callers fill TagsByIndex with one inner tag dictionary per index, then call РазобратьРезультаты.
' It walks every index and hands each property, with its tag name, to one of four helpers. Most
' counts are summed across indices. Crits and death reason are overwritten instead, so the last
' index enumerated that carries the tag decides them.
Namespace source
Public Class Cls_WR_Opponent

    ' Results:
    '   Dictionary[index]
    Public Property TagsByIndex As New Dictionary(Of String, Dictionary(Of String, String))


    ''' <summary>
    ''' Totals are not reset at the start, so a second call adds the same tags onto the existing
    ''' sums.
    ''' </summary>
    Sub РазобратьРезультаты()
        For Each index In TagsByIndex.Keys
            ЗаполнитьСвойство_Integer(index, ЗаблокированоУрона, "damageBlockedByArmor")
            ЗаполнитьСвойство_Integer(index, Засвечено, "spotted")
            ЗаполнитьСвойство_Long_Replace(index, Криты, "crits")
            ЗаполнитьСвойство_Integer(index, НанесеноУрона, "damageDealt")
            ЗаполнитьСвойство_Integer(index, ПереданоУронаПоВдохновлению, "damageAssistedInspire")
            ЗаполнитьСвойство_Integer(index, ПереданоУронаПоГусле, "damageAssistedTrack")
            ЗаполнитьСвойство_Integer(index, ПереданоУронаПоДыму, "damageAssistedSmoke")
            ЗаполнитьСвойство_Integer(index, ПереданоУронаПоЗасвету, "damageAssistedRadio")
            ЗаполнитьСвойство_Integer(index, ПереданоУронаПоСтану, "damageAssistedStun")
            ЗаполнитьСвойство_Integer(index, ПолученоРикошетов, "rickochetsReceived")
            ЗаполнитьСвойство_Integer(index, ПолученоУрона, "damageReceived")
            ЗаполнитьСвойство_Integer(index, ПопаданийБезУрона, "noDamageDirectHitsReceived")
            ЗаполнитьСвойство_Integer_Replace(index, ПричинаУничтожения, "deathReason")
            ЗаполнитьСвойство_Integer(index, ПробитийПоПротивникам, "piercingEnemyHits")
            ЗаполнитьСвойство_Integer(index, Пробитий, "piercings")
            ЗаполнитьСвойство_Double(index, ПродолжительностьСтанаПоПротивникам, "stunDuration")
            ЗаполнитьСвойство_Integer(index, ПрямыхПопаданийВПротивника, "directEnemyHits")
            ЗаполнитьСвойство_Integer(index, ПрямыхПопаданий, "directHits")
            ЗаполнитьСвойство_Integer(index, СлучаевНанесенияСтана, "stunNum")
            ЗаполнитьСвойство_Integer(index, Уничтожений, "targetKills")
            ЗаполнитьСвойство_Integer(index, УронПожаром, "fire")
            ЗаполнитьСвойство_Integer(index, ФугасныйУрон, "explosionHits")
        Next
    End Sub


    ''' <summary>
    ''' Passing a property ByRef makes Visual Basic copy its value into a boxed Object and write the
    ''' result back after the call, which is how the sum reaches the property. A missing tag leaves
    ''' the value untouched, and non-numeric text throws FormatException. For example, tag "12"
    ''' added to a current 30 gives 42.
    ''' </summary>
    Private Sub ЗаполнитьСвойство_Integer(ByVal index$, ByRef свойство As Object, ByVal заголовок$)
        If TagsByIndex(index).ContainsKey(заголовок) Then свойство += Convert.ToInt32(TagsByIndex(index)(заголовок))
    End Sub
    ''' <summary>
    ''' Overwrites rather than adds, so with several indices only the last one enumerated that has
    ''' the tag keeps its value.
    ''' </summary>
    Private Sub ЗаполнитьСвойство_Integer_Replace(ByVal index$, ByRef свойство As Object, ByVal заголовок$)
        If TagsByIndex(index).ContainsKey(заголовок) Then свойство = Convert.ToInt32(TagsByIndex(index)(заголовок))
    End Sub
    ''' <summary>
    ''' Follows the same overwrite rule but parses as 64-bit, so tag values beyond the Int32 range
    ''' fit into the Long property.
    ''' </summary>
    Private Sub ЗаполнитьСвойство_Long_Replace(ByVal index$, ByRef свойство As Object, ByVal заголовок$)
        If TagsByIndex(index).ContainsKey(заголовок) Then свойство = Convert.ToInt64(TagsByIndex(index)(заголовок))
    End Sub
    Private Sub ЗаполнитьСвойство_Double(ByVal index$, ByRef свойство As Object, ByVal заголовок$)
        ' Commas are turned into dots and parsed with the invariant culture, so "1,5" and "1.5"
        ' both add 1.5 whatever the machine locale.
        If TagsByIndex(index).ContainsKey(заголовок) Then свойство += Convert.ToDouble(Replace(TagsByIndex(index)(заголовок), ",", "."), Globalization.CultureInfo.InvariantCulture)
    End Sub


    ''' <summary>
    ''' Typed results all start at zero, and each keeps that default when no index has the matching
    ''' tag.
    ''' </summary>
    Public Property ЗаблокированоУрона As Integer = 0
    Public Property Засвечено As Integer = 0
    Public Property Криты As Long = 0
    Public Property НанесеноУрона As Integer = 0
    Public Property ПереданоУронаПоВдохновлению As Integer = 0
    Public Property ПереданоУронаПоГусле As Integer = 0
    Public Property ПереданоУронаПоДыму As Integer = 0
    Public Property ПереданоУронаПоЗасвету As Integer = 0
    Public Property ПереданоУронаПоСтану As Integer = 0
    Public Property ПолученоРикошетов As Integer = 0
    Public Property ПолученоУрона As Integer = 0
    Public Property ПопаданийБезУрона As Integer = 0
    Public Property ПричинаУничтожения As Integer = 0
    Public Property ПробитийПоПротивникам As Integer = 0
    Public Property Пробитий As Integer = 0
    Public Property ПродолжительностьСтанаПоПротивникам As Double = 0
    Public Property ПрямыхПопаданийВПротивника As Integer = 0
    Public Property ПрямыхПопаданий As Integer = 0
    Public Property СлучаевНанесенияСтана As Integer = 0
    Public Property Уничтожений As Integer = 0
    Public Property УронПожаром As Integer = 0
    Public Property ФугасныйУрон As Integer = 0


End Class
End Namespace
