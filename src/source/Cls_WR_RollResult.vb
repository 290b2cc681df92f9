Namespace source
''' <summary>
''' Holds one battle's results from a replay. Every collection and economics object is created with
''' the instance, so a new result reads as zero counts and empty sums rather than Nothing.
''' </summary>
Public Class Cls_WR_RollResult
    Public Property TeamsResult As New Dictionary(Of String, TeamResult)
    Public Property Продолжительность As String = ""
    ''' <summary>
    ''' Nothing in this class keeps Duration in step with Продолжительность.
    ''' </summary>
    Public Property Duration As Double = 0
    Public Property ПодробнаяТаблицаРезультатов_новыйUI As String = ""
    Public Property ПремиумАккаунтВключен As Boolean = False
    Public Property ХешКодовУничтожения As String = ""

#Region "ОРДЕНА И МЕДАЛИ"
    Public Property АчивкиСлева As New List(Of String)
    Public Property АчивкиСправа As New List(Of String)
    ''' <summary>
    ''' Ачивки на ленте, отображаемые как слева так и справа
    ''' </summary>
    ''' <remarks>Ключи в словаре должны быть уникальны.</remarks>
    Public Property АчивкиНаЛенте As New Dictionary(Of String, Cls_WR_AchievementInfo)
    ''' <summary>
    ''' Set apart from КолвоАчивокВсего; nothing in this class keeps the two equal.
    ''' </summary>
    Public Property МедалейСЛентой As Integer = 0
    Public Function КолвоАчивокВсего() As Integer
        ' Counts the keys of АчивкиНаЛенте, not the left and right lists added together.
        Return АчивкиНаЛенте.Count
    End Function
    Public Function КолвоАчивокСлева() As Integer
        ' The lists allow repeats, so a string added twice counts twice here.
        Return АчивкиСлева.Count
    End Function
    Public Function КолвоАчивокСправа() As Integer
        Return АчивкиСправа.Count
    End Function
#End Region

#Region "ОПЫТ И ЗОЛОТО"
    Public Property ПолученоЗолота As Integer = 0
    Public Property ПолученоБон As Integer = 0
#End Region

#Region "СЕРЕБРО"
    'Неделимые числа серебра
    Public Property СереброЧистыми As Integer = 0

    ''' <summary>Серебро на ленте, относящееся ко всему боевому опыту за сессию, с учётом множителя ОТОБРАЖАЕМОЕ в отчёте</summary>
    Public Property СереброНаЛенту As Integer = 0

    'более подробно по компонентам получаемого серебра, они дольжны алгебраически сложиться надо стоимостью снарядов
    Public Property Серебро_ПополнениеБоекомплекта As Integer = 0
    Public Property Серебро_ПополнениеСнаряжения As Integer = 0
    Public Property Серебро_Ремонт As Integer = 0
    Public Property Серебро_Штраф As Integer = 0

    ''' <summary>Серебро можно добавлять в хранилище в таком количестве, в каком его заработано, то есть х10</summary>
    Public Property Серебро_ДобавлениеВХранилищеВключено As Boolean = False

    ''' <summary>Серебро можно добавлять в хранилище в таком количестве, в каком его заработано, то есть х10</summary>
    Public Property Серебро_ДобавленоВХранилищеФакт As Integer = 0

    ''' <summary>Используется для отображения в таблице с условием, что оно было добавлено в хранилище. Поэтому считается по Серебро_ПодПремиумом</summary>
    Public Function Серебро_ДобавленоВХранилище() As Integer
        ' Uses the premium totals, not Серебро_ДобавленоВХранилищеФакт. The / gives a Double and
        ' CInt rounds half to even, so 125 gives 12 and 135 gives 14.
        Return CInt(Me.Серебро_ПодПремиумом.ИтогоЗаБой() / 10)
    End Function

    ''' <summary>Серебро без учёта коэф. Премиум аккаунта, как при отключенном префе "Сохранять серебро в хранилище "</summary>
    Public Property Серебро_БезПремиума As New Cls_WR_ResultEconomics

    ''' <summary>Серебро с учётом коэф. Премиум аккаунта, как при включенном префе "Сохранять серебро в хранилище "</summary>
    Public Property Серебро_ПодПремиумом As New Cls_WR_ResultEconomics
#End Region

#Region "ОПЫТ"
    ''' <summary>Опыт на ленте, бывший базовый, увеличеный множителем ПА</summary>
    Public Property ОпытНаЛенту As Integer = 0

    ''' <summary>Опыт чистый, включая все бонусные слагаемые</summary>
    Public Property ОпытЧистый As Integer = 0

    ''' <summary>Опыт без учёта коэф. Премиум аккаунта, как при отключенном префе "Сохранять серебро в хранилище " Включает все виды опыта</summary>
    Public Property Опыт_БезПремиума As New Cls_WR_ResultExperience

    ''' <summary>Опыт с учётом коэф. Премиум аккаунта, как при включенном префе "Сохранять серебро в хранилище " Включает все виды опыта</summary>
    Public Property Опыт_ПодПремиумом As New Cls_WR_ResultExperience

    ''' <summary>Опыт без учёта коэф. Премиум аккаунта, как при отключенном префе "Сохранять серебро в хранилище " Только Свободный опыт (но и бесплатненький)</summary>
    Public Property ОпытСвободный_БезПремиума As New Cls_WR_ResultExperience

    ''' <summary>Опыт с учётом коэф. Премиум аккаунта, как при включенном префе "Сохранять серебро в хранилище " Только Свободный опыт (но и бесплатненький)</summary>
    Public Property ОпытСвободный_ПодПремиумом As New Cls_WR_ResultExperience
#End Region

End Class
End Namespace
