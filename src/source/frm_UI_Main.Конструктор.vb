Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar

Imports source.VB_XML_Data.ТолькоЧтение.ReadPlayerXml

Namespace source
Partial Public Class frm_UI_Main
    Inherits System.Windows.Forms.Form

#Region "Переменные экземпляра формы"

    'Инициализация - объявление public - переменных - экземпляров их классов
    Public Property WoTdata As New Cls_GetWotData

    ''' <summary>
    ''' These New initializers run before the constructor calls InitializeComponent, so each object
    ''' exists once per main form and before its controls do.
    ''' </summary>
    Public Property play As New cls_ВоспроизвестиРеплей
    Public Property клиентИгры As New Cls_WOT_клиент
    Public Property шрифты As New cls_Шрифты
    Public Property формаОписанияАчивки As New frm_UI_PopUp_AchieveDescription

    Public Property формаСтатистики As New frm_UI_PopUp_GamerStatistic

    Public Property формаБоевойЭфф As New frm_UI_PopUp_BattleEff

    Public Property формаЭкономики As New Frm_UI_PopUp_Economics

    Public Property формаИнфоКарты As New Frm_UI_PopUp_MapInfo
    Public Property preferencesXml As New cls_PreferencesXml
    Public Property нарисовать As New Cls_РисованиеИнтерфейса

    '   Объект, осуществляющий поиск обновлений
    Private АвтоОбновление As New cls_AutoUpdater
    '
    '   массив строк достижений
    Private arrStroki As New ArrayList
    '
    '   текстовая строка версии
    Friend версияСтрока As String = " v" & 0 & "." & 9 & "." & 9
    '
    ' текстовая строка версии вместе с датой формирования сборки
    Friend версияДата As String = версияСтрока & " (2021-10-04)"
    '
    ' программа имя + строка версии
    Friend программаИмяВерсия As String = программаИмя & версияСтрока
    '
    ' программа имя + строка версии + дата
    Friend программаИмяВерсияДата As String = программаИмя & версияДата
    '
    Private предПоказано As String = ""
    '
    ' верхняя и нижняя границы достижений
    Private верхняяГраницаАчивок As Integer = 131
    Private нижняяГраницаАчивок As Integer = 202
    '
    Private Property ButtonForward_Visible As Boolean = False
    Private Property ButtonBackward_Visible As Boolean = False
    '
    ' количество точек в строке "establishing connection" (для оформления анимации)
    Private fdots As Integer = 0
    ' уже считали строку из очереди - или ещё?
    Private ОжидаюМаршрут As Boolean = False
    '
    Private dev_методы As New cls_DEV_методы
    '
    Private менюНастроекОткрывается As Boolean = False
    '
    ' координаты мышки
    Private КоординатыМыши As New Point
    '
    ' фон для вывода инфо о картах - создаём всего 1 раз при загрузке
    Private ReadOnly ФонДляИнфоКарты As Bitmap = СоздатьФонДляИнфоКарты()

#End Region

#Region "Конструктор - Dispose"

    ''' <summary>
    ''' Anything touching designer controls must come after InitializeComponent.
    ''' </summary>
    Public Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even when disposing the designer components throws,
        ' so base cleanup still happens.
        Try
            ' components is Nothing when the designer added no components; they are disposed only
            ' when disposing is True, not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms

#End Region

End Class

End Namespace
