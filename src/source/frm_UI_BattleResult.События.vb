Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The window fills itself from the current replay before it is first shown; Shown then selects
    ''' the player that the fill chose.
    ''' </summary>
    Private Sub frm_UI_BattleResult_Load(sender As Object, e As EventArgs) Handles Me.Load
        ЗагрузитьКомандныйРезультат()
    End Sub

    ''' <summary>
    ''' Stops the timers and the pop-ups and gives the screen back to the main window, centred on
    ''' this one when it was moved sideways.
    ''' </summary>
    Private Sub frm_UI_BattleResult_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Timer_СтатистикиВсехИгроков.Stop()
        Timer_ПоказатьСтаткуВыбранногоИгрока.Stop()
        If ОписаниеШеврона.Visible Then ОписаниеШеврона.Hide()
        If ОписаниеАнонима.Visible Then ОписаниеАнонима.Hide()
        ' startLocation.Width holds the left edge the window was placed at.
        If startLocation.Width <> Location.X Then РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
        frm_UI_Main.Show()
    End Sub

    ''' <summary>
    ''' Keys work as in the main window. While the statistics timer runs, Left/Right are left to its
    ''' next tick, which stops the timer before the replay changes under it.
    ''' </summary>
    Private Sub frm_UI_BattleResult_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If Timer_СтатистикиВсехИгроков.Enabled AndAlso (e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right) Then
            НаправлениеСменыРеплея = e
            СменитьРеплейЧерезОстановкуСбораСтаты = True
        Else
            frm_UI_Main.ГорячиеКлавишиДругихФорм(e, Me)
        End If
    End Sub

    Private Sub frm_UI_BattleResult_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter, DataGridView1.DragEnter, DataGridView2.DragEnter, Panel_Результаты.DragEnter, PictureBox_TopLine.DragEnter
        frm_UI_Main.DragNEnter(e)
    End Sub

    ''' <summary>
    ''' The statistics timer reads the replay that a drop replaces while it is read, so it stops
    ''' first, as it does before Left/Right; the reload of the new replay starts it again.
    ''' </summary>
    Private Sub frm_UI_BattleResult_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop, DataGridView1.DragDrop, DataGridView2.DragDrop, Panel_Результаты.DragDrop, PictureBox_TopLine.DragDrop
        Timer_СтатистикиВсехИгроков.Stop()
        frm_UI_Main.DragNDrop(e)
    End Sub

    ''' <summary>
    ''' The tables are filled again with the other names; the selected player stays selected and
    ''' the rating marks, reset to "?" by the fill, come back through the statistics timer.
    ''' </summary>
    Private Sub CheckBox_realNames_Click(sender As Object, e As EventArgs) Handles CheckBox_realNames.Click
        Dim выбранный As String = выбранныйВТаблице_BattleID
        НаполнитьТаблицы()
        выбранныйВТаблице_BattleID = выбранный
        ВыбранДругойИгрок(выбранный)
        Timer_СтатистикиВсехИгроков.Start()
    End Sub

    ''' <summary>
    ''' Button 0 shows the player's totals, button N the N-th vehicle used. Checks made by
    ''' ПоказатьРезультатыИгрока itself are skipped.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton0.CheckedChanged, RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged
        Dim кнопка As RadioButton = DirectCast(sender, RadioButton)
        If кнопка.Checked AndAlso Not идетПерерисовкаРезультатовИгрока Then
            Dim кнопки() As RadioButton = {RadioButton0, RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6, RadioButton7}
            ПоказатьРезультатыИгрока(выбранныйВТаблице_BattleID, Array.IndexOf(кнопки, кнопка))
        End If
    End Sub

    ''' <summary>
    ''' The stats panel opens the selected player's profile on the WG site ("Личное дело на сайте WG").
    ''' </summary>
    Private Sub Stata_1_Click(sender As Object, e As EventArgs) Handles Stata_1.Click, WG_1.Click, WIN_1.Click, WN_1.Click, РЭ_1.Click, Label5.Click, Label7.Click, Label9.Click, Label10.Click
        Dim ссылка As String = ThisReplay.Arena.Gamers(выбранныйВТаблице_BattleID).WebResourses.WorldOfTanks
        If ссылка <> "" Then Process.Start(ссылка)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start(ссылкаНаСайтКттс)
        LinkLabel1.LinkVisited = True
    End Sub

    Private Sub LinkLabel1_MouseEnter(sender As Object, e As EventArgs) Handles LinkLabel1.MouseEnter
        LinkLabel1.LinkColor = textColor
    End Sub

    Private Sub LinkLabel1_MouseLeave(sender As Object, e As EventArgs) Handles LinkLabel1.MouseLeave
        LinkLabel1.LinkColor = Color.Gray
    End Sub

    Private Sub DataGridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseMove
        ПоказатьОписаниеПодМышью(DataGridView1, e, "1", "ID", dt1_mouse_Row, dt1_mouse_Column,
                                 столбецАнонимСоюзники, столбецАнонимСоюзникиКрай, строкаАнонимСоюзникиВерх, строкаАнонимСоюзникиНиз)
    End Sub

    Private Sub DataGridView2_MouseMove(sender As Object, e As MouseEventArgs) Handles DataGridView2.MouseMove
        ПоказатьОписаниеПодМышью(DataGridView2, e, "2", "ID2", dt2_mouse_Row, dt2_mouse_Column,
                                 столбецАнонимПротивники, столбецАнонимПротивникиКрай, строкаАнонимПротивникиВерх, строкаАнонимПротивникиНиз)
    End Sub

    Private Sub DataGridView_MouseLeave(sender As Object, e As EventArgs) Handles DataGridView1.MouseLeave, DataGridView2.MouseLeave
        If ОписаниеШеврона.Visible Then ОписаниеШеврона.Hide()
        If ОписаниеАнонима.Visible Then ОписаниеАнонима.Hide()
        dt1_mouse_Row = -1
        dt1_mouse_Column = -1
        dt2_mouse_Row = -1
        dt2_mouse_Column = -1
    End Sub

    ''' <summary>
    ''' Over a badge cell that holds a badge the badge pop-up shows; over the anonymous mark of an
    ''' anonymous row (the zone ЗафиксироватьКоординатыАнонимов recorded) the nick pop-up shows.
    ''' Anywhere else both hide. строка and столбец keep the cell the mouse was last over, so a
    ''' pop-up is rebuilt only when the cell changes.
    ''' </summary>
    Private Sub ПоказатьОписаниеПодМышью(таблица As DataGridView, e As MouseEventArgs, номер As String, столбецID As String,
                                         ByRef строка As Integer, ByRef столбец As Integer,
                                         левыйКрай As Integer, правыйКрай As Integer, верх As Integer, низ As Integer)
        Dim место As DataGridView.HitTestInfo = таблица.HitTest(e.X, e.Y)
        Dim клеткаСменилась As Boolean = место.RowIndex <> строка OrElse место.ColumnIndex <> столбец
        строка = место.RowIndex
        столбец = место.ColumnIndex
        Dim надСтрокой As Boolean = строка > -1 AndAlso столбец > -1
        Dim id As String = If(надСтрокой, CStr(таблица.Item(столбецID, строка).Value), "")
        Dim рядом As Point = таблица.PointToScreen(New Point(e.X + 15, e.Y + 15))

        If надСтрокой AndAlso столбец = таблица.Columns("badge" & номер & "pic").Index AndAlso CStr(таблица.Item("badge" & номер, строка).Value) <> "" Then
            If клеткаСменилась OrElse Not ОписаниеШеврона.Visible Then
                If ОписаниеШеврона.Visible Then ОписаниеШеврона.Hide()
                ОписаниеШеврона.BattleID = id
                ОписаниеШеврона.Show(Me)
                ОписаниеШеврона.Location = рядом
            End If
        ElseIf ОписаниеШеврона.Visible Then
            ОписаниеШеврона.Hide()
        End If

        Dim yВСтроке As Integer = If(надСтрокой, e.Y - таблица.GetRowDisplayRectangle(строка, False).Y, -1)
        If надСтрокой AndAlso столбец = таблица.Columns("ContourIcon" & номер).Index AndAlso CStr(таблица.Item("anonim_" & номер, строка).Value) = "True" AndAlso
           e.X >= левыйКрай AndAlso e.X <= правыйКрай AndAlso yВСтроке >= верх AndAlso yВСтроке <= низ Then
            If клеткаСменилась OrElse Not ОписаниеАнонима.Visible Then
                If ОписаниеАнонима.Visible Then ОписаниеАнонима.Hide()
                ОписаниеАнонима.realName = ThisReplay.Arena.Gamers(id).Name
                ОписаниеАнонима.fakeName = ThisReplay.Arena.Gamers(id).Name_fake
                ОписаниеАнонима.Show(Me)
                ОписаниеАнонима.Location = рядом
            End If
        ElseIf ОписаниеАнонима.Visible Then
            ОписаниеАнонима.Hide()
        End If
    End Sub

End Class
End Namespace
