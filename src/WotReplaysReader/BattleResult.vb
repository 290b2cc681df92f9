' Declares part of a Windows Forms form class: it releases its designer component container on
' disposal, declares five background workers and a timer with WithEvents, and keeps per-form
' fields for load and sort flags, the selected ID and column captions.
Namespace WotReplaysReader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BattleResult
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only when disposing is True, so a call made with False skips
            ' them.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form's cleanup still runs if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these workers' events.
    ''' </summary>
    Friend WithEvents BW_28 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BW_xx As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimerЗагрузкиСтатистики_версия2 As System.Windows.Forms.Timer
    Friend WithEvents BW_АвторРеплея As System.ComponentModel.BackgroundWorker
    Friend WithEvents BW_взводный1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BW_взводный2 As System.ComponentModel.BackgroundWorker

    Dim loadComplete As Boolean = False
    Dim sortingComplete As Boolean = False
    Dim идДляВыбора As String = ""
    Dim мойВзвод As Integer
    Dim столбСортинг As String = ""
    Dim столбБоец As String = "Боец"
    Dim столбМашина As String = "Машина"
    Dim столбУрон As String = "Урон"
    Dim столбОпыт As String = "Опыт"
    Dim столбIDвБою As String = "IDвБою"
    Dim столбФраги As String = "Фр."
    ''' <summary>
    ''' The Wn8 and Eff captions start empty, unlike the other captions, which hold fixed text.
    ''' </summary>
    Dim столбWn8 As String = ""
    Dim столбEff As String = ""
    Dim ширинаСтаткиWn8 As Integer = 32
    Dim ширинаСтаткиEff As Integer = 23
    Dim ширинаПятьЦифр As Integer = 50
    Dim показатьТестовыйСтолбец As Boolean = False
    Dim lastSorted As String 'для запоминания последней сортировки

    Dim dotz As String 'анимация "бегущих точек"
    ''' <summary>
    ''' Starts at zero for each new form instance.
    ''' </summary>
    Dim счётчикЗагрузкиСтатистики As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
