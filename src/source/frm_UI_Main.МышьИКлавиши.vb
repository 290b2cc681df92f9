' Handles the main form's mouse and keyboard input: title-bar image buttons, dragging the
' borderless window, the squad button's background, hover popups and hotkeys. Three owned popup
' forms are shared across the handlers: формаСтатистики for player statistics, формаБоевойЭфф for
' battle-effectiveness cells and формаОписанияАчивки for medals. The fields предПоказано and
' последняяПоказаннаяАчивка remember the last popup key, so repeated MouseMove events with the
' same key leave the popup alone. Leaving a control, clicking a drag area or leaving the form
' hides a popup and clears its key, so the next hover builds it again. Drag-enter checks decide
' whether dropped files, folders or text are accepted.
Imports System.ComponentModel
Imports System.Diagnostics.Eventing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Namespace source
Partial Public Class frm_UI_Main
    Inherits System.Windows.Forms.Form

#Region "Оглавление"
    '  показатьОписаниеАчивки
    '  ПоместитьОкноTopMost()
    '  ОкноВперед()
    '  DragNEnter
    '  DragNDrop
#End Region

    ''' <summary>
    ''' Chooses the squad button's background from ThisReplay.Author.Squaders. The bitmap always
    ''' matches the button's current Width and Height, and the caption colour ends up WhiteSmoke in
    ''' both branches.
    ''' </summary>
    Public Sub ПодкраситьКнопкуВзвода()
        Dim ПокраситьЕщеРаз As Boolean = True
        Dim цветНадписиКнопкиВзвода As Color = Color.WhiteSmoke
        ' Holds 0 or 1 coerced to False or True. It becomes True only when the author has at least
        ' one squad mate and the mode is not a training battle.
        Dim СуществуетВзвод As Boolean = 0
        If ThisReplay.Author.Squaders.Count > 0 AndAlso режимигры <> СписокРежимов.ТренировочныйБой Then
            СуществуетВзвод = 1
        End If
        ' With no squad, the "button" resource is stretched over the whole bitmap. The temporary
        ' copies are disposed, and only pict stays alive as the button image.
        If СуществуетВзвод = 0 Then
            Dim pict As New Bitmap(Button_Взвод.Width, Button_Взвод.Height)
            Dim pictureColor As New Bitmap(My.Resources.button)
            Using gr As Graphics = Graphics.FromImage(pict)
                Using bm As New Bitmap(pictureColor)
                    gr.DrawImage(bm, 0, 0, pict.Width, pict.Height)
                End Using
            End Using
            pictureColor.Dispose()
            Button_Взвод.Image = pict
        ElseIf СуществуетВзвод = ПокраситьЕщеРаз Then
            Dim pict As New Bitmap(Button_Взвод.Width, Button_Взвод.Height)
            Dim цветВерхний As Color = Color.OrangeRed
            Dim цветНижний As Color = Color.DarkRed
            Dim i As Integer
            For j As Integer = 0 To Button_Взвод.Width - 1
                ' Integer conversion rounds Height/2.5. For a 30-pixel button, border is 12, so
                ' rows 0 to 12 get the upper colour and rows 13 to 29 get the lower one.
                Dim border As Integer = Button_Взвод.Height / 2.5
                For i = 0 To border
                    pict.SetPixel(j, i, цветВерхний)
                Next
                ' After the previous For loop ends, i equals border+1, so the lower colour starts
                ' on the first row the upper loop did not paint.
                For k As Integer = i To Button_Взвод.Height - 1
                    pict.SetPixel(j, k, цветНижний)
                Next
            Next
            Button_Взвод.Image = pict
        End If
        Button_Взвод.ForeColor = цветНадписиКнопкиВзвода
    End Sub

    Private Sub ButtonPlay_Click(sender As Object, e As EventArgs) Handles ButtonPlay.Click
        ЗапуститьВоспроизведениеРеплея()
    End Sub
    Private Sub ButtonClients_Click(sender As Object, e As EventArgs) Handles ButtonClients.Click
        frm_UI_ClientPaths.Show()
    End Sub
    Private Sub PictureBox_Close_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub
    Private Sub PictureBox_Close_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub
    Private Sub PictureBox_Close_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        Me.Close()
    End Sub
    Private Sub PictureBox_Close_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub
    Private Sub PictureBox_Minimize_Click(sender As Object, e As EventArgs) Handles PictureBox_Minimize.Click
        ' Minimizing also reveals the developer menu when developer mode is on in GlobalPref.
        Me.WindowState = FormWindowState.Minimized
        If GlobalPref.РежимРазработчикаВключен Then МенюРазработчика.Visible = True
    End Sub
    Private Sub PictureBox_Minimize_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Minimize.MouseDown
        PictureBox_Minimize.Image = My.Resources._minimize_button_click
    End Sub
    Private Sub PictureBox_Minimize_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Minimize.MouseEnter
        PictureBox_Minimize.Image = My.Resources._minimize_button_active
    End Sub
    Private Sub PictureBox_Minimize_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Minimize.MouseLeave
        PictureBox_Minimize.Image = My.Resources._minimize_button
    End Sub
#Region "Перемещение окна"
    ''' <summary>
    ''' Each listed control works as a grab handle for moving the borderless form.
    ''' </summary>
    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) _
    Handles Me.MouseDown, Label_ПеретащитеРеплей.MouseDown, PictureBox_КартинкаСМедалями.MouseDown, Panel_БоеваяЭффективность.MouseDown, PictureBox_КомуДосталось.MouseDown, PictureBox_Миникарта.MouseDown, PictureBox_НазваниеКарты.MouseDown, PictureBox_Автор_Стандартный.MouseDown, PictureBox_Автор_Узкий.MouseDown, PictureBox_Взводный1_Стандартный.MouseDown, PictureBox_Взводный1_Узкий.MouseDown, PictureBox_Взводный2_Узкий.MouseDown, Label_ТаблицаРезультатов.MouseDown
        ' The late-bound Capture reset makes the control give up the mouse, so the synthetic
        ' message below can start the move.
        sender.Capture = False
        If формаОписанияАчивки.Visible Then
            формаОписанияАчивки.Hide()
            последняяПоказаннаяАчивка = ""
        End If
        ' 0xA1 with wParam 2 is the Win32 non-client left-button-down on the caption. Passing it
        ' to WndProc makes Windows run its normal window-move loop.
        Dim msg As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.WndProc(msg)
    End Sub

#End Region
#Region "Статистика игрока"
    ''' <summary>
    ''' Statistics hovers all follow one pattern: hide any open popup, set WG_ID for the player
    ''' under the cursor, show the popup owned by this form, then move it. The popup is placed
    ''' relative to the form and the picture box: 105 pixels lower, and 280 pixels right for
    ''' standard boxes or 120 for narrow ones.
    ''' </summary>
    Private Sub PictureBox_Автор_Стандартный_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_Автор_Стандартный.MouseHover
        If формаСтатистики.Visible Then формаСтатистики.Hide()
        формаСтатистики.WG_ID = ThisReplay.Author.WgId
        Dim locationStatistic As Size
        locationStatistic.Height = Me.Location.Y + PictureBox_Автор_Стандартный.Location.Y + 105
        locationStatistic.Width = Me.Location.X + PictureBox_Автор_Стандартный.Location.X + 280
        формаСтатистики.Show(Me)
        формаСтатистики.Location = locationStatistic
    End Sub
    Private Sub PictureBox_Автор_Стандартный_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Автор_Стандартный.MouseLeave
        If формаСтатистики.Visible Then формаСтатистики.Visible = False
    End Sub
    Private Sub PictureBox_Автор_Узкий_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_Автор_Узкий.MouseHover
        If формаСтатистики.Visible Then формаСтатистики.Hide()
        формаСтатистики.WG_ID = ThisReplay.Author.WgId
        Dim locationStatistic As Size
        locationStatistic.Height = Me.Location.Y + PictureBox_Автор_Узкий.Location.Y + 105
        locationStatistic.Width = Me.Location.X + PictureBox_Автор_Узкий.Location.X + 120
        формаСтатистики.Show(Me)
        формаСтатистики.Location = locationStatistic
    End Sub
    Private Sub PictureBox_Автор_Узкий_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Автор_Узкий.MouseLeave
        If формаСтатистики.Visible Then формаСтатистики.Visible = False
    End Sub

    Private Sub PictureBox_Взводный1_Стандартный_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_Взводный1_Стандартный.MouseHover
        If формаСтатистики.Visible Then формаСтатистики.Hide()
        формаСтатистики.WG_ID = ThisReplay.Matrix.BattleId_WgId(ThisReplay.Author.Squaders.Item(0))
        Dim locationStatistic As Size
        locationStatistic.Height = Me.Location.Y + PictureBox_Взводный1_Стандартный.Location.Y + 105
        locationStatistic.Width = Me.Location.X + PictureBox_Взводный1_Стандартный.Location.X + 280
        формаСтатистики.Show(Me)
        формаСтатистики.Location = locationStatistic
    End Sub
    Private Sub PictureBox_Взводный1_Стандартный_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Взводный1_Стандартный.MouseLeave
        If формаСтатистики.Visible Then формаСтатистики.Visible = False
    End Sub
    Private Sub PictureBox_Взводный1_Узкий_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_Взводный1_Узкий.MouseHover
        If формаСтатистики.Visible Then формаСтатистики.Hide()
        формаСтатистики.WG_ID = ThisReplay.Matrix.BattleId_WgId(ThisReplay.Author.Squaders.Item(0))
        Dim locationStatistic As Size
        locationStatistic.Height = Me.Location.Y + PictureBox_Взводный1_Узкий.Location.Y + 105
        locationStatistic.Width = Me.Location.X + PictureBox_Взводный1_Узкий.Location.X + 120
        формаСтатистики.Show(Me)
        формаСтатистики.Location = locationStatistic
    End Sub
    Private Sub PictureBox_Взводный1_Узкий_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Взводный1_Узкий.MouseLeave
        If формаСтатистики.Visible Then формаСтатистики.Visible = False
    End Sub
    Private Sub PictureBox_Взводный2_Узкий_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_Взводный2_Узкий.MouseHover
        If формаСтатистики.Visible Then формаСтатистики.Hide()
        формаСтатистики.WG_ID = ThisReplay.Matrix.BattleId_WgId(ThisReplay.Author.Squaders.Item(1))
        Dim locationStatistic As Size
        locationStatistic.Height = Me.Location.Y + PictureBox_Взводный2_Узкий.Location.Y + 105
        locationStatistic.Width = Me.Location.X + PictureBox_Взводный2_Узкий.Location.X + 120
        формаСтатистики.Show(Me)
        формаСтатистики.Location = locationStatistic
    End Sub
    Private Sub PictureBox_Взводный2_Узкий_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Взводный2_Узкий.MouseLeave
        If формаСтатистики.Visible Then формаСтатистики.Visible = False
    End Sub
#End Region
#Region "Боевая эффективность"
    ''' <summary>
    ''' Maps the cursor onto a table of 34-pixel rows that starts 3 pixels down. Seven 22-pixel-wide
    ''' columns start after x 253, 286, 319, 353, 385, 419 and 452. A popup appears only over a cell
    ''' that УзнатьБоевуюЭффективность reports as non-empty.
    ''' </summary>
    Private Sub PictureBox_КомуДосталось_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_КомуДосталось.MouseMove
        Const строкаМЗ_шир As Integer = 34
        Const координатаЭлемента As Integer = 3
        Dim координатаXМышиБЭ As Integer = e.X
        Dim координатаYМышиБЭ As Integer = e.Y
        ' This gives a zero-based row. For y=50, (50-3)/34 is 1.38, the ceiling is 2, so the row
        ' is 1. For y=3, the result is -1, above the table.
        Dim строкаМЗ As Integer = Math.Ceiling((координатаYМышиБЭ - координатаЭлемента) / строкаМЗ_шир) - 1
        ' IEEERemainder rounds to the nearest multiple, so the result lies between -17 and 17. For
        ' y=50 it is 47-34=13. For y=30 it is 27-34=-7, which the later step corrects.
        Dim остатокСтрокиМЗ As Integer = Math.IEEERemainder(координатаYМышиБЭ - координатаЭлемента, строкаМЗ_шир)
        Dim колОбрубаNX As Integer = 0
        Dim МЗ As Integer = 0
        ' Select Case takes the first matching branch, so the thresholds are tested from right to
        ' left. In a gap such as x=445, the case is entered, but the inner test fails and МЗ stays
        ' 0. колОбрубаNX is the cell's left edge minus x, for example -8 at x=460.
        Select Case координатаXМышиБЭ
            Case Is > 452
                If координатаXМышиБЭ < 474 Then МЗ = 7 : колОбрубаNX = 452 - координатаXМышиБЭ
            Case Is > 419
                If координатаXМышиБЭ < 441 Then МЗ = 6 : колОбрубаNX = 419 - координатаXМышиБЭ
            Case Is > 385
                If координатаXМышиБЭ < 407 Then МЗ = 5 : колОбрубаNX = 385 - координатаXМышиБЭ
            Case Is > 353
                If координатаXМышиБЭ < 375 Then МЗ = 4 : колОбрубаNX = 353 - координатаXМышиБЭ
            Case Is > 319
                If координатаXМышиБЭ < 341 Then МЗ = 3 : колОбрубаNX = 319 - координатаXМышиБЭ
            Case Is > 286
                If координатаXМышиБЭ < 308 Then МЗ = 2 : колОбрубаNX = 286 - координатаXМышиБЭ
            Case Is > 253
                If координатаXМышиБЭ < 275 Then МЗ = 1 : колОбрубаNX = 253 - координатаXМышиБЭ
        End Select
        ' Adding one row height turns a negative remainder into the offset within the row. For
        ' example, -7 becomes 27 for y=30.
        If остатокСтрокиМЗ < 0 Then остатокСтрокиМЗ = остатокСтрокиМЗ - (-строкаМЗ_шир)
        Dim столбикМЗ As Integer = 0
        ' Only offsets 7 to 27 count as a cell. The top and bottom bands of each row leave the
        ' column at 0, which hides the popup.
        If остатокСтрокиМЗ > 6 And остатокСтрокиМЗ < 28 Then столбикМЗ = МЗ
        If строкаМЗ > -1 And столбикМЗ > 0 Then
            Dim показать As String = строкаМЗ & "|" & столбикМЗ
            ' The "row|column" key stops the popup being rebuilt on every mouse move inside the
            ' same cell. The key is stored even when the cell is empty, so that cell is not looked
            ' up again.
            If показать <> предПоказано Then
                If УзнатьБоевуюЭффективность(строкаМЗ, столбикМЗ) <> vbNullString Then
                    If формаБоевойЭфф.Visible Then формаБоевойЭфф.Hide()
                    формаБоевойЭфф.строка = УзнатьБоевуюЭффективность(строкаМЗ, столбикМЗ)
                    формаБоевойЭфф.Show(Me)
                    Dim scrollPos As Size = New Size(GetPanelScrollPos(Panel_БоеваяЭффективность))
                    Dim locationBattle As Size
                    ' Adding колОбрубаNX cancels the cursor's x inside the cell. The popup's right
                    ' edge then lines up with the cell's left boundary wherever the cursor sits in
                    ' it.
                    locationBattle.Width = Me.Location.X + Panel_БоеваяЭффективность.Location.X +
                                           PictureBox_КомуДосталось.Location.X + координатаXМышиБЭ - формаБоевойЭфф.Width + колОбрубаNX
                    ' The y minus the row offset gives the cell's top, so the popup sits just
                    ' above the cell row. It is shifted by the height from GetPanelScrollPos.
                    locationBattle.Height = Me.Location.Y + Panel_БоеваяЭффективность.Location.Y +
                                            координатаYМышиБЭ - формаБоевойЭфф.Height - scrollPos.Height - остатокСтрокиМЗ
                    формаБоевойЭфф.Location = locationBattle
                End If
                предПоказано = показать
            End If
        ElseIf столбикМЗ = 0 Then
            ' This runs only when no column is hit. A hit column with row -1 leaves the current
            ' popup as it is.
            If формаБоевойЭфф.Visible Then формаБоевойЭфф.Hide()
            предПоказано = ""
        End If

    End Sub
    Private Sub PictureBox_КомуДосталось_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_КомуДосталось.MouseLeave
        If формаБоевойЭфф.Visible Then формаБоевойЭфф.Hide()
    End Sub

#End Region
#Region "Информация об ачивке"

    ''' <summary>
    ''' Handles medal hovers. A medal key is looked up only inside the vertical band between
    ''' верхняяГраницаАчивок and нижняяГраницаАчивок (both exclusive). The key then selects a
    ''' Cls_WR_AchievementInfo from ThisReplay.RollResult.АчивкиНаЛенте.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_КартинкаСМедалями.MouseMove
        Dim координатаXМыши As Integer = e.X
        Dim координатаYМыши As Integer = e.Y
        Dim cls_GetBitmap_PopupClass As New Cls_GetBitmap
        Dim nullImage As Boolean

        If координатаYМыши > верхняяГраницаАчивок And координатаYМыши < нижняяГраницаАчивок Then

            ' ПоказатьОписаниеАчивки returns the marker "пусто" when no medal lies at this x, and
            ' that hides the popup.
            Dim строка As String = ПоказатьОписаниеАчивки(координатаXМыши)
            If строка = "пусто" Then
                If формаОписанияАчивки.Visible Then
                    формаОписанияАчивки.Hide()
                    последняяПоказаннаяАчивка = ""
                End If
            Else
                ' The popup is built only when the medal under the cursor changes from the one
                ' last shown.
                If строка <> последняяПоказаннаяАчивка Then
                    If формаОписанияАчивки.Visible Then формаОписанияАчивки.Hide()
                    последняяПоказаннаяАчивка = строка
                    Dim thisAchiev As Cls_WR_AchievementInfo = ThisReplay.RollResult.АчивкиНаЛенте.Item(строка)
                    Dim bitmapPictureBig As Bitmap = cls_GetBitmap_PopupClass.FromSource(thisAchiev.PictBig, nullImage)
                    ' The placeholder picture replaces the result whenever FromSource leaves
                    ' nullImage False.
                    If nullImage = False Then bitmapPictureBig = My.Resources.achiev_noImage_big
                    формаОписанияАчивки.PictureBox1.Image = bitmapPictureBig
                    формаОписанияАчивки.Label2.Text = thisAchiev.NameRussian
                    Dim DescRussian As String
                    DescRussian = thisAchiev.DescRussian
                    ' ConditionRussian, the repeat count and HeroInfo are appended only when they
                    ' are non-empty. A repeatable medal's count is added only when TagExtension
                    ' starts with a digit, and it gets an extra blank line before it when no hero
                    ' note follows.
                    If thisAchiev.ConditionRussian.Count > 0 Then DescRussian += Environment.NewLine & thisAchiev.ConditionRussian
                    If thisAchiev.Type = "repeatable" AndAlso thisAchiev.TagExtension.Count > 0 AndAlso
                       Char.IsDigit(thisAchiev.TagExtension.Chars(0)) Then
                        DescRussian += If(thisAchiev.HeroInfo.Count = 0, Environment.NewLine, "") & Environment.NewLine &
                                       "Всего наград получено: " & thisAchiev.TagExtension
                    End If
                    If thisAchiev.HeroInfo.Count > 0 Then DescRussian += Environment.NewLine & Environment.NewLine &
                                                                          "Историческая справка:" & Environment.NewLine &
                                                                          thisAchiev.HeroInfo
                    ' Literal "\n", "\t" and "nbsp;" sequences in the text become real line breaks
                    ' and spaces. Two lines of spaces are then appended to the label text.
                    DescRussian = Replace(DescRussian, "\n", Environment.NewLine)
                    DescRussian = Replace(DescRussian, "nbsp;", " ")
                    DescRussian = Replace(DescRussian, "\t", " ")
                    формаОписанияАчивки.Label1.Text = DescRussian & Environment.NewLine & "         " & Environment.NewLine & "         "
                    Dim locationAchieve As Size
                    locationAchieve.Height = Me.Location.Y + PictureBox_КартинкаСМедалями.Location.Y + 208
                    ' Past x=500, the popup opens to the left of the cursor, with its right edge
                    ' 10 pixels before it. Otherwise it opens 20 pixels to the right. Its top is
                    ' always 208 pixels below the medal strip's top.
                    If координатаXМыши > 500 Then
                        locationAchieve.Width = Me.Location.X + PictureBox_КартинкаСМедалями.Location.X + координатаXМыши -
                                                формаОписанияАчивки.Width - 10
                    Else
                        locationAchieve.Width = Me.Location.X + PictureBox_КартинкаСМедалями.Location.X + координатаXМыши + 20
                    End If
                    формаОписанияАчивки.Show(Me)
                    формаОписанияАчивки.Location = locationAchieve
                End If
            End If
        Else
            If формаОписанияАчивки.Visible Then
                формаОписанияАчивки.Hide()
                последняяПоказаннаяАчивка = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the medal key at the given x, or "пусто" when УзнатьНаградуПоКоординате gives an
    ''' empty result. The function has no declared type, so it returns Object.
    ''' </summary>
    Public Function ПоказатьОписаниеАчивки(координата As Integer)
        Dim строка As String = "пусто"
        If Mod_КоординатыНаград.УзнатьНаградуПоКоординате(координата) <> vbNullString Then _
            строка = Mod_КоординатыНаград.УзнатьНаградуПоКоординате(координата)
        Return строка
    End Function

    Private Sub PictureBox_КартинкаСМедалями_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_КартинкаСМедалями.MouseLeave
        If формаОписанияАчивки.Visible Then
            формаОписанияАчивки.Hide()
            последняяПоказаннаяАчивка = ""
        End If
    End Sub
    Private Sub frm_UI_Main_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        If формаОписанияАчивки.Visible Then
            формаОписанияАчивки.Hide()
            последняяПоказаннаяАчивка = ""
        End If
    End Sub
#End Region

    Private Sub frm_UI_Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ГорячиеКлавишиЭтойФормы(e)
    End Sub

    ''' <summary>
    ''' Lets other forms share the arrow navigation. When there is no file in the requested
    ''' direction, the calling form is closed instead. формаВызова is late-bound and only needs a
    ''' Close method.
    ''' </summary>
    Friend Sub ГорячиеКлавишиДругихФорм(ByRef e As KeyEventArgs, ByRef формаВызова As Object)
        If e.KeyCode = Keys.Right Then
            If ButtonForward_Visible Then
                ПерейтиКФайлу(True, 1)
            Else
                формаВызова.Close()
            End If
        End If
        If e.KeyCode = Keys.Left Then
            If ButtonBackward_Visible Then
                ПерейтиКФайлу(False, 1)
            Else
                формаВызова.Close()
            End If
        End If
        ' Escape always closes the calling form, not this one.
        If e.KeyCode = Keys.Escape Then формаВызова.Close()
    End Sub
    ''' <summary>
    ''' Each key check is independent, so one key event can trigger more than one action. Right and
    ''' Left move one file only while the matching button is visible.
    ''' </summary>
    Private Sub ГорячиеКлавишиЭтойФормы(ByRef e As KeyEventArgs)
        If e.KeyCode = Keys.Right Then
            If ButtonForward.Visible Then ПерейтиКФайлу(True, 1)
            ' Focus goes back to ButtonPlay after navigating or playing, whether or not a move
            ' happened.
            ButtonPlay.Focus()
        End If
        If e.KeyCode = Keys.Left Then
            If ButtonBackward.Visible Then ПерейтиКФайлу(False, 1)
            ButtonPlay.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ЗапуститьВоспроизведениеРеплея()
            ButtonPlay.Focus()
        End If
        ' On this form, Escape minimizes rather than closes.
        If e.KeyCode = Keys.Escape Then Me.WindowState = FormWindowState.Minimized
        ' X or [ opens the chronicle, and R or K opens the team result, but only while the
        ' matching button is shown.
        If e.KeyCode = Keys.X Or e.KeyCode = Keys.OemOpenBrackets Then If Button_Chronicle.Visible Then ОтрытьХронику()
        If e.KeyCode = Keys.R Or e.KeyCode = Keys.K Then If Button_КомРезультат.Visible Then ОткрытьКомандныйРезультат()
    End Sub

    ''' <summary>
    ''' First raises the named process's window into the topmost band, then gives it the foreground,
    ''' then clears TopMost on the supplied form.
    ''' </summary>
    Public Sub ПоместитьОкноВперед(имяПроцесса As String, ByRef форма As Object)
        ПоместитьОкноTopMost(имяПроцесса)
        ОкноВперед(имяПроцесса)

        форма.TopMost = False
    End Sub
    ''' <summary>
    ''' Only the first process with this name is used. With none running, indexing the empty array
    ''' throws, and the empty Catch turns that into a no-op.
    ''' </summary>
    Private Sub ПоместитьОкноTopMost(имяПроцесса As String)

        Try

            Dim localById = Process.GetProcessesByName(имяПроцесса)(0)
            Dim p As IntPtr = localById.MainWindowHandle
            ' Handle -1 places the window in the topmost band. Flags 3 keep its current size and
            ' position, which is why the coordinates are zeros.
            SetWindowPos(p, New IntPtr(-1), 0, 0, 0, 0, 3)

        Catch e As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same first-process lookup and silent failure as ПоместитьОкноTopMost.
    ''' </summary>
    Private Sub ОкноВперед(имяПроцесса As String)

        Try
            Dim localById = Process.GetProcessesByName(имяПроцесса)(0)
            Dim p As IntPtr = localById.MainWindowHandle
            SetForegroundWindow(p)
        Catch e As Exception
        End Try

    End Sub

    Private Property dropFileName As String
    '---------------Forward and Backward---------------------------------

    Private Sub Label_ПеретащитеРеплей_VisibleChanged(sender As Object, e As EventArgs) Handles Label_ПеретащитеРеплей.VisibleChanged
        ' When the drag-hint label appears, all navigation, sorting and play controls are hidden.
        ' Hiding the label does not bring them back.
        If Label_ПеретащитеРеплей.Visible Then
            labelBackward.Visible = False
            labelForward.Visible = False
            ButtonBackward.Visible = False
            ButtonBackward10.Visible = False
            ButtonBackward100.Visible = False
            ButtonForward.Visible = False
            ButtonForward10.Visible = False
            ButtonForward100.Visible = False
            ButtonSorting.Visible = False
            ButtonPlay.Visible = False
        End If
    End Sub
    Private Sub frm_UI_Main_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub frm_UI_Main_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        DragNDrop(e)
    End Sub
    ''' <summary>
    ''' Decides the drop effect without reading any file. e is untyped and used late-bound. Only the
    ''' first dropped item is examined.
    ''' </summary>
    Sub DragNEnter(ByRef e)
        ' Drops are refused while the folder-check worker is busy or GlobalPref.WaitIfUpdate is
        ' set.
        If BW_проверкаПапки.IsBusy Or GlobalPref.WaitIfUpdate Then e.Effect = DragDropEffects.None : Exit Sub
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim data() As String = e.Data.GetData(DataFormats.FileDrop, True)
            If File.Exists(data(0)) Then
                ' InStr is 1-based, so the name must contain ".wotreplay" or "replays.mdb" after
                ' its first character. This is a containment test, not an extension test.
                If InStr(LCase(data(0)), ".wotreplay") > 1 Then
                    e.Effect = DragDropEffects.Copy
                ElseIf InStr(LCase(data(0)), "replays.mdb") > 1 Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            ElseIf Directory.Exists(data(0)) Then
                Dim fileNames() As String
                ' Without a SearchOption, only the top level of the folder is searched. One
                ' matching file is enough to accept the drop.
                fileNames = Directory.GetFiles(data(0), "*.wotreplay*")
                If fileNames.Count > 0 Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            Else
                e.Effect = DragDropEffects.None
            End If
        ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
            ' Text is accepted if it contains ".wotreplay" anywhere, or if its first
            ' CRLF-separated line is an existing folder.
            Dim dataString As String = e.Data.GetData(DataFormats.Text, True)
            Dim startIndex As Integer = InStr(LCase(dataString), ".wotreplay")
            If startIndex > 0 Then
                e.Effect = DragDropEffects.Copy
            Else
                Dim dataArr() As String = Split(dataString, vbCrLf)
                If dataArr.Count > 0 And Directory.Exists(dataArr(0)) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

End Class
End Namespace
