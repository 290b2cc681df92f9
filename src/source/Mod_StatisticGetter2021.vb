' Drains queued player results into per-account statistics on a Windows Forms timer. Each tick,
' unless paused, at the limit of five concurrent downloads, or with an empty queue, moves the last
' entry of КешРезультатовИгроков into Аккаунты and starts a calculator for that account.
' ЗапуститьТаймерСтатистики must be called before anything is drained.
Option Explicit On
Option Compare Binary
Option Infer Off
Option Strict On
Namespace source
Module Mod_StatisticGetter2021

#Region "ПОЛУЧЕНИЕ РЕЗУЛЬТАТОВ"
    Public Class РезультатыИгрока
        Public Property Аккаунт As New Dictionary(Of String, String)
        Public Property Регион As String = ""
        Public Property Статистика As New Dictionary(Of String, String)
    End Class
    Public Class СтатистикаАккаунта
        Public Property BattleCount As Integer = 0
        ''' <summary>
        ''' CType(Nothing, Date) yields Date.MinValue, so this property and LastBattleDate start at
        ''' that value.
        ''' </summary>
        Public Property Created_at As Date = CType(Nothing, Date)
        Public Property EFF As Integer = 0
        Public Property LastBattleDate As Date = CType(Nothing, Date)
        Public Property NickName As String = ""
        ''' <summary>
        ''' Set from local time when the object is built, which happens when the account leaves the
        ''' cache.
        ''' </summary>
        Public Property ParseDate As Date = Now
        Public Property Region As String = ""
        Public Property WGR As Integer = 0
        Public Property WGID As String = ""
        Public Property Win As Integer = 0
        Public Property WinPercent As Single = 0
        Public Property WN8 As Integer = 0
        Public Property Готова As Boolean = False
        Public Property АккаунтСуществует As Boolean = False
        Public Property Результаты As РезультатыИгрока
    End Class
    Public Property КешРезультатовИгроков As New Dictionary(Of String, РезультатыИгрока)
    Public Property Аккаунты As New Dictionary(Of String, СтатистикаАккаунта)
    Public Property ПриостановитьСкачиваниеСтатистики As Boolean = False
    ''' <summary>
    ''' Nothing in this module changes this count; the tick handler only compares it against 5.
    ''' </summary>
    Public ОдновременноСкачиваетсяСтата As Integer = 0
    Public Sub Запустить_ПолучениеРезультатовИгрокаДляАвтораИСовзводных()
        Dim Калькулятор As New Cls_WR_StatisticsCalculator
        Калькулятор.Запустить_ПолучениеРезультатовИгрокаДляАвтораИСовзводных()
    End Sub
    Public Sub Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки()
        Dim Калькулятор As New Cls_WR_StatisticsCalculator
        Калькулятор.Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки()
    End Sub
#End Region

#Region "СКАЧИВАНИЕ СТАТИСТИКИ"
    Private ТаймерСтатистики As New Windows.Forms.Timer()
    Public Sub ЗапуститьТаймерСтатистики()
        AddHandler ТаймерСтатистики.Tick, AddressOf ТаймерСтатистики_Tick
        ТаймерСтатистики.Interval = 30
        ТаймерСтатистики.Start()
    End Sub
    Private Sub ТаймерСтатистики_Tick(sender As Object, e As EventArgs)
        If ПриостановитьСкачиваниеСтатистики = True Then Exit Sub
        If ОдновременноСкачиваетсяСтата >= 5 Then Exit Sub
        If КешРезультатовИгроков.Count = 0 Then Exit Sub

        СкачатьСтатистикуОдногоАккаунта()
    End Sub
    Private Sub СкачатьСтатистикуОдногоАккаунта()
        ' The tick handler has already checked that Count is at least 1, so index Count - 1 is
        ' valid and AccName is an existing key.
        Dim AccName As String = КешРезультатовИгроков.Keys.ElementAtOrDefault(КешРезультатовИгроков.Count - 1)

        Dim ВремСтат As New СтатистикаАккаунта
        ВремСтат.Результаты = КешРезультатовИгроков.Item(AccName)

        Аккаунты.Add(AccName, ВремСтат)
        КешРезультатовИгроков.Remove(AccName)

        Dim Калькулятор As New Cls_WR_StatisticsCalculator
        Калькулятор.Запустить_ПолучениеИВычислениеСтатистики(AccName)
    End Sub

#End Region

End Module
End Namespace
