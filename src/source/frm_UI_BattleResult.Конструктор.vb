' Holds this form's constructor, its Dispose override and its fields: sort column captions, column
' widths, colours, per-team counters and state flags. VB runs every field initializer here before
' the constructor body, so the popup forms and the font object exist before InitializeComponent is
' called.
Imports System.ComponentModel

Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Dim СменитьРеплейЧерезОстановкуСбораСтаты As Boolean = False

#Region "Шрифты"
    Private WithEvents _Шрифты As New cls_Шрифты
#End Region

#Region "________Переменные для формы________"
    ''' <summary>
    ''' Each popup form is created once with this form and then reused; WithEvents lets Handles
    ''' clauses catch its events.
    ''' </summary>
    Dim WithEvents _ОписаниеШеврона As New frm_UI_PopUp_Badge
    Dim WithEvents _ОписаниеАнонима As New Frm_UI_PopUp_Anonim
    Dim loadComplete As Boolean = False
    Dim сортировкаЗавершена As Boolean = True
    Dim _выбранныйВТаблице_BattleID As String = ""
    Dim выбранныйВТаблице_WGID As String = ""
    'Вырианты заголовков столбцов для сортинга
    Dim столбСортинг As String = ""
    Dim столбБоец As String = "Боец"
    Dim столбМашина As String = "Машина"
    Dim столбУрон As String = "Урон"
    Dim столбОпыт As String = "Опыт"
    Dim столбIDвБою As String = "IDвБою"
    Dim столбФраги As String = "Фр."
    ''' <summary>
    ''' The Wn8 and Eff captions start empty, but their widths of 32 and 23 are already set.
    ''' </summary>
    Dim столбWn8 As String = ""
    Dim столбEff As String = ""
    Dim ширинаСтаткиWn8 As Integer = 32
    Dim ширинаСтаткиEff As Integer = 23
    Dim ширинаПятьЦифр As Integer = 50

    Dim показатьТестовыйСтолбец As Boolean = False
    Dim заголовокФормы As String = "Командный результат"
    Dim результатБоя As String = ""
    Dim back_Color As Color = Color.FromArgb(64, 65, 49)
    ''' <summary>
    ''' Header colour (53,54,35) is a darker shade of the body colour (64,65,49).
    ''' </summary>
    Dim back_Color_column_header As Color = Color.FromArgb(53, 54, 35)
    Dim ссылкаНаСайтКттс As String = ""

    Dim ширинаИмени As Integer = 130

    'показатели команд
    Dim тт1 As Integer = 0
    Dim тт2 As Integer = 0
    Dim ст1 As Integer = 0
    Dim ст2 As Integer = 0
    Dim лт1 As Integer = 0
    Dim лт2 As Integer = 0
    Dim пт1 As Integer = 0
    Dim пт2 As Integer = 0
    Dim сау1 As Integer = 0
    Dim сау2 As Integer = 0
    Dim health1 As Integer = 0
    Dim health2 As Integer = 0
    Dim идетПерерисовкаРезультатовИгрока As Boolean = False
    Dim статаЗагружена As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Dispose runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
