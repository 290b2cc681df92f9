' Builds the result window's background image and styles its controls. СоздатьДизайнФормы composes
' a bitmap the size of the form: it tiles a middle strip down the whole height, lays top and
' bottom edge strips over it, and draws the title and результатБоя with a black outline. It then
' passes the bitmap to БитваБлогеров_парсер2021, which adds two portraits in the two
' blogger-battle modes, and installs the result as BackgroundImage. The two remaining methods set
' control transparency and text color separately from the background.
Namespace source
Partial Public Class frm_UI_BattleResult


    Inherits System.Windows.Forms.Form


    Public ReadOnly Property Шрифты() As cls_Шрифты
        Get
            Return _Шрифты
        End Get
    End Property

    Public ReadOnly Property ОписаниеШеврона() As frm_UI_PopUp_Badge
        Get
            Return _ОписаниеШеврона
        End Get
    End Property

    Public ReadOnly Property ОписаниеАнонима() As Frm_UI_PopUp_Anonim
        Get
            Return _ОписаниеАнонима
        End Get
    End Property

    Public Property выбранныйВТаблице_BattleID As String
        Get
            Return _выбранныйВТаблице_BattleID
        End Get
        Set(ByVal value As String)
            ' Setting the battle ID also looks up the matching WGID in
            ' ThisReplay.Matrix.BattleId_WgId, so both selections change together.
            _выбранныйВТаблице_BattleID = value
            выбранныйВТаблице_WGID = ThisReplay.Matrix.BattleId_WgId.Item(value)
        End Set
    End Property

#Region "_Оформление_"

#Region "_Дизайн формы_"

    Private Sub СоздатьДизайнФормы()

        Dim memBitmap As New Bitmap(Me.Width, Me.Height)
        Dim memGraphics As Graphics = Graphics.FromImage(memBitmap)

        'заполненная середина
        Dim _window_middle As New Bitmap(My.Resources._window_middle)
        Dim КонтурСередина_Высота As Integer = _window_middle.Height

        ' The loop runs from 0 to the form height inclusive, stretching each tile to the full
        ' width. For example, with a height of 500 and a strip of 64, tiles go at 0, 64 … 448, and
        ' the last one is clipped at the bitmap's bottom edge.
        For i As Integer = 0 To Me.Height Step КонтурСередина_Высота
            Using g As Graphics = Graphics.FromImage(memBitmap)
                Using img As New Bitmap(_window_middle)
                    g.DrawImage(img, 0, i, memBitmap.Width, КонтурСередина_Высота)
                End Using
            End Using
        Next
        _window_middle.Dispose()

        'верх

        Dim _window_top As New Bitmap(My.Resources._window_top)
        Dim КонтурВерх_Высота As Integer = _window_top.Height
        ' The top strip is drawn after the tiling so it covers the first tile.
        Using g As Graphics = Graphics.FromImage(memBitmap)
            Using img As New Bitmap(_window_top)
                g.DrawImage(img, 0, 0, memBitmap.Width, КонтурВерх_Высота)
            End Using
        End Using
        _window_top.Dispose()


        'низ
        Dim _window_bottom As New Bitmap(My.Resources._window_bottom)
        Dim КонтурНиз_Высота As Integer = _window_bottom.Height
        Using g As Graphics = Graphics.FromImage(memBitmap)
            Using img As New Bitmap(_window_bottom)
                ' The Y position of height minus strip height puts the strip's lower edge on the
                ' bitmap's lower edge.
                g.DrawImage(img, 0, memBitmap.Height - КонтурНиз_Высота, memBitmap.Width, КонтурНиз_Высота)
            End Using
        End Using
        _window_bottom.Dispose()


        ' название формы
        Dim шрифт18 As Font = Шрифты.Использовать_Cuprum_Bold(12)
        ' Drawing the text in black at x−1 and x+1 and then in WhiteSmoke at x gives a dark
        ' horizontal outline around light text.
        memGraphics.DrawString(заголовокФормы, шрифт18, Brushes.Black, 19, 20)
        memGraphics.DrawString(заголовокФормы, шрифт18, Brushes.Black, 21, 20)
        memGraphics.DrawString(заголовокФормы, шрифт18, Brushes.WhiteSmoke, 20, 20)

        'итоги боя, сверху по центру

        Dim размер = memGraphics.MeasureString(результатБоя, шрифт18)
        ' The result text is centered horizontally. For example, a form 600 wide with text 200
        ' wide gives x = 200.
        Dim center As Double = Me.Width / 2 - размер.Width / 2
        Dim top As Integer = 43
        memGraphics.DrawString(результатБоя, шрифт18, Brushes.Black, center - 1, top)
        memGraphics.DrawString(результатБоя, шрифт18, Brushes.Black, center + 1, top)
        memGraphics.DrawString(результатБоя, шрифт18, Brushes.WhiteSmoke, center, top)

        '*****************************************************************************************
        ' нарисовать аватары блогеров
        БитваБлогеров_парсер2021(memBitmap)
        '*****************************************************************************************

        memGraphics.Dispose()
        ' The new image is assigned before the old one is disposed, so the form never holds a
        ' disposed background.
        Dim прежнийФон As Image = Me.BackgroundImage
        Me.BackgroundImage = memBitmap
        If прежнийФон IsNot Nothing Then прежнийФон.Dispose()

        АктивироватьКнопкуЗакрытия()
    End Sub 'отрисовка изначального фона
    ''' <summary>
    ''' The method only draws onto the passed bitmap and never reassigns it, despite ByRef. It does
    ''' nothing outside the two blogger-battle modes.
    ''' </summary>
    Public Sub БитваБлогеров_парсер2021(ByRef картинка As Bitmap)    'добавить изображение лица народного героя в меню боя
        Dim текРежимИгры As String = ThisReplay.Arena.RollPrefs.РежимИгры
        If текРежимИгры = СписокРежимов.БитваБлогеров2020 Or текРежимИгры = СписокРежимов.БитваБлогеров2021 Then

            Dim код_Мой_Блогер As Integer = 0, код_Вражеский_Блогер As Integer = 0
            ' Only team values "1" and "2" are handled. Any other value leaves both codes at 0.
            Select Case ThisReplay.Author.Team
                Case "1"
                    код_Мой_Блогер = ThisReplay.Arena.TeamPrefs.Item("1").КодБлогера
                    код_Вражеский_Блогер = ThisReplay.Arena.TeamPrefs.Item("2").КодБлогера
                Case "2"
                    код_Мой_Блогер = ThisReplay.Arena.TeamPrefs.Item("2").КодБлогера
                    код_Вражеский_Блогер = ThisReplay.Arena.TeamPrefs.Item("1").КодБлогера
            End Select

            Dim ЛицоВражескогоБлогера As New Bitmap(118, 220)
            Dim ЛицоБлогераМоего As New Bitmap(118, 220)
            ЛицоВражескогоБлогера.Dispose()
            ЛицоБлогераМоего.Dispose()

            Select Case текРежимИгры
                Case СписокРежимов.БитваБлогеров2020
                    ЛицоБлогераМоего = Mod_Глобальный.ПолучитьКартинкуБлогера2020(код_Мой_Блогер)
                    ЛицоВражескогоБлогера = Mod_Глобальный.ПолучитьКартинкуБлогера2020(код_Вражеский_Блогер)
                Case СписокРежимов.БитваБлогеров2021
                    ЛицоБлогераМоего = Mod_Глобальный.ПолучитьКартинкуБлогера2021(код_Мой_Блогер)
                    ЛицоВражескогоБлогера = Mod_Глобальный.ПолучитьКартинкуБлогера2021(код_Вражеский_Блогер)
            End Select
            ' Both portraits sit on the bitmap's bottom edge at their own size, inset 20 px from
            ' the left and right sides.
            Using g As Graphics = Graphics.FromImage(картинка)
                Using img As New Bitmap(ЛицоБлогераМоего)
                    g.DrawImage(img, 20, картинка.Height - ЛицоБлогераМоего.Height, ЛицоБлогераМоего.Width, ЛицоБлогераМоего.Height)
                End Using
                Using img As New Bitmap(ЛицоВражескогоБлогера)
                    ' The X value is width − (portrait width + 20). For a 600-wide bitmap and a
                    ' 118-wide portrait, that is 462.
                    g.DrawImage(img, картинка.Width - (ЛицоВражескогоБлогера.Width + 20), картинка.Height - ЛицоВражескогоБлогера.Height, ЛицоВражескогоБлогера.Width, ЛицоВражескогоБлогера.Height)
                End Using
            End Using

        End If
    End Sub '[ Перерисовка фона формы: Лица Народных героев]

    ''' <summary>
    ''' Each control is re-parented to the form so that Color.Transparent shows the form's
    ''' BackgroundImage rather than its old container. The property setters on Object are
    ''' late-bound, which needs Option Strict Off.
    ''' </summary>
    Public Sub НастроитьПрозрачностьЭлементов()
        Dim элементы As Object() = {
            RadioButton0, RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7,
            PictureBox_TopLine, Panel_Результаты, LinkLabel1, CheckBox_realNames
        }
        For i = 0 To элементы.Count - 1
            Dim item As Object = элементы(i)
            item.Parent = Me
            item.BackColor = Color.Transparent
        Next
    End Sub
    Public Sub ОформитьПодкрасыФормы()

        ' These labels and the checkbox all take the form's shared textColor.
        Label4.ForeColor = textColor
        Label3.ForeColor = textColor
        Label5.ForeColor = textColor
        Label7.ForeColor = textColor
        Label9.ForeColor = textColor
        Label10.ForeColor = textColor
        BTTL_1.ForeColor = textColor
        LabelЗапросСтаты1.ForeColor = textColor
        CheckBox_realNames.ForeColor = textColor

    End Sub

#End Region '[ _Дизайн формы_]

#End Region '[ _Оформление_]

End Class
End Namespace
