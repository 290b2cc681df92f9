Namespace source
Public Class Cls_WR_MapPreferences

    ''' <summary> Путь к файлу изображения карты </summary>
    Property ИзображениеКарты As String = ""

    ''' <summary> Путь к файлу изображения карты Stats.WG.com </summary>
    Property ИзображениеStatsMap As String = ""

    Property КодКарты As String = ""
    Property ОписаниеКарты As String = ""
    Property РусскоеИмяКарты As String = ""
    Property ИмяКартыКакВРеплее As String = ""

    Property СтрокаОбъектов As String = ""
    Property СтрокаРазмеров As String = ""
    Property ФайлИзображенияКарты As String = ""
    Property ФайлИзображенияСлоя As String = ""

    ''' <summary>
    ''' Small placeholder bitmaps keep these properties from being Nothing before a route layer is
    ''' assigned. Each instance gets its own pair.
    ''' </summary>
    Property СлойМаршрутовДляГлавнойФормы As Bitmap = New Bitmap(10, 10)
    Property СлойМаршрутовДляХроникиБоя As Bitmap = New Bitmap(10, 10)


End Class
End Namespace
