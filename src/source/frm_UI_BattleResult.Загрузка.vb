' Loads one replay's team result into a battle-result form with two mirrored player grids.
' ЗагрузитьКомандныйРезультат drives everything. It may close the form straight away, picks a wide
' layout with the minimap or a narrow one without it, styles both grids, fills them, builds the
' result header text, redraws the header art, and starts the player statistics loading and its
' timer. The replay data comes from Mod_MyReplays.ThisReplay. The form fields высотаЛинииСчёта,
' результатБоя and loadComplete link the steps. The player is selected once by the Shown handler
' after the first display, and directly at the end of every later reload.
Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    'Шапка 


    'оформление

    Public Sub ПереименоватьСтолбцы()

        'Заголовки
        DataGridView1.Columns("Sorting").HeaderText = столбСортинг
        ' Columns are looked up by name, and DataGridViewColumnCollection returns Nothing for an
        ' unknown name, so a renamed designer column makes this line throw at run time.
        DataGridView1.Columns("Player").HeaderText = столбБоец
        DataGridView1.Columns("Player").Width = ширинаИмени + 1
        DataGridView1.Columns("Vehicle").HeaderText = столбМашина
        DataGridView1.Columns("Damage").HeaderText = столбУрон
        DataGridView1.Columns("Xp").HeaderText = столбОпыт
        DataGridView1.Columns("ID").HeaderText = столбIDвБою
        DataGridView1.Columns("Frags").HeaderText = столбФраги
        DataGridView1.Columns("stats").HeaderText = столбWn8
        DataGridView1.Columns("eff1").HeaderText = столбEff

        ' Frags gets both a minimum and a starting width from the Wn8 width, while stats only gets
        ' a minimum and keeps its designer width if that is wider.
        DataGridView1.Columns("Frags").MinimumWidth = ширинаСтаткиWn8
        DataGridView1.Columns("Frags").Width = ширинаСтаткиWn8
        DataGridView1.Columns("stats").MinimumWidth = ширинаСтаткиWn8
        DataGridView1.Columns("eff1").MinimumWidth = ширинаСтаткиEff

        DataGridView1.Columns("Damage").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns("Xp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns("Frags").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' The second grid repeats the first grid's setup under "2"-suffixed column names, so a
        ' column added to one block needs its twin in the other.
        DataGridView2.Columns("Sorting2").HeaderText = столбСортинг
        DataGridView2.Columns("Player2").HeaderText = столбБоец
        DataGridView2.Columns("Player2").Width = ширинаИмени + 1
        DataGridView2.Columns("Vehicle2").HeaderText = столбМашина
        DataGridView2.Columns("Damage2").HeaderText = столбУрон
        DataGridView2.Columns("Xp2").HeaderText = столбОпыт
        DataGridView2.Columns("ID2").HeaderText = столбIDвБою
        DataGridView2.Columns("Frags2").HeaderText = столбФраги
        DataGridView2.Columns("stats2").HeaderText = столбWn8
        DataGridView2.Columns("eff2").HeaderText = столбEff

        DataGridView2.Columns("Frags2").MinimumWidth = ширинаСтаткиWn8
        DataGridView2.Columns("Frags2").Width = ширинаСтаткиWn8
        DataGridView2.Columns("stats2").MinimumWidth = ширинаСтаткиWn8
        DataGridView2.Columns("eff2").MinimumWidth = ширинаСтаткиEff

        'Скрытые/Открытые столбцы - тест
        DataGridView1.Columns("TEST1").Visible = показатьТестовыйСтолбец
        DataGridView2.Columns("TEST2").Visible = показатьТестовыйСтолбец

        DataGridView2.Columns("Damage2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Xp2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView2.Columns("Frags2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Ссздаём настройки таблиц с отменой стандартной раскраски и применением своей
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = back_Color_column_header
        DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Mod_Глобальный.textColor

        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.ColumnHeadersDefaultCellStyle.BackColor = back_Color_column_header
        DataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Mod_Глобальный.textColor

        'Делаем невидимым цвет отметки ячейки
        DataGridView1.Columns("Sorting").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("Player").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("Vehicle").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView1.Columns("Damage").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("Xp").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView1.Columns("ID").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("Frags").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("stats").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("eff1").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("badge1pic").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("platoon1pic").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("vehType1").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView1.Columns("ContourIcon1").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView2.Columns("Sorting2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("Player2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("Vehicle2").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView2.Columns("Damage2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("Xp2").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView2.Columns("ID2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("Frags2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("stats2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("eff2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("badge2pic").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("platoon2pic").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("vehType2").DefaultCellStyle.SelectionBackColor = Color.Transparent
        DataGridView2.Columns("ContourIcon2").DefaultCellStyle.SelectionBackColor = Color.Transparent

        DataGridView1.BackgroundColor = back_Color
        DataGridView2.BackgroundColor = back_Color

        ' Header alignments are mirrored: grid 1 puts Player left and Vehicle right, and grid 2
        ' does the opposite, so the two teams read as facing each other.
        DataGridView1.Columns("Player").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns("Vehicle").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView2.Columns("Vehicle2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView2.Columns("Player2").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub


    ''' <summary>
    ''' Shown fires once, after the first load has finished and the form is visible. Setting
    ''' loadComplete afterwards is what lets later calls to ЗагрузитьКомандныйРезультат select the
    ''' player themselves without doubling the first selection.
    ''' </summary>
    Private Sub BattleResult_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ВыбранДругойИгрок(выбранныйВТаблице_BattleID)
        loadComplete = True
    End Sub


    Sub СменитьРазмерФормыДляПросмотраМаршрутов()

        ' Size is a structure, so this is a copy whose Width can be changed and then assigned
        ' back; Me.Size.Width cannot be set in place.
        Dim ЦелевойРазмерОкна = New Size(Me.Size)

        'Если окно меньше чем надо - увеличиваем
        If ЦелевойРазмерОкна.Width < 1650 Then
            ЦелевойРазмерОкна.Width = 1650
            Me.Size = ЦелевойРазмерОкна

            СоздатьДизайнФормы()

            НарисоватьКартинкуНадТаблицами()

        End If

        'Создаём картинку миникарты
        Dim ОбъектРисованиеИнтерфейса As New Cls_РисованиеИнтерфейса
        ' A new minimap bitmap is built on every call, even when the form was already wide enough
        ' and was not redesigned. The score line height becomes 45 here and 50 in the no-routes
        ' layout.
        Dim КартинкаМиникарты As Bitmap = ОбъектРисованиеИнтерфейса.ПолучитьМиникарту()
        Dim ПрежняяКартинка As Image = PictureBox_Routes.BackgroundImage
        PictureBox_Routes.BackgroundImage = КартинкаМиникарты
        ' The old image is disposed only after the PictureBox points at the new one, so the
        ' control never paints a disposed image. The check skips disposal when the same instance
        ' comes back.
        If ПрежняяКартинка IsNot Nothing AndAlso ПрежняяКартинка IsNot КартинкаМиникарты Then ПрежняяКартинка.Dispose()
        PictureBox_Routes.Visible = True

        'Меняем высоту линии счёта
        высотаЛинииСчёта = 45

    End Sub

    ''' <summary>
    ''' The form shrinks only when wider than 1280, for example 1650 to 1280 with a redesign, while
    ''' 1200 is left as it is. The minimap is only hidden; its bitmap stays assigned.
    ''' </summary>
    Sub СменитьРазмерФормыДляПросмотраБезМаршрутов()
        Dim ЦелевойРазмерОкна = New Size(Me.Size)
        If ЦелевойРазмерОкна.Width > 1280 Then
            ЦелевойРазмерОкна.Width = 1280
            Me.Size = ЦелевойРазмерОкна

            СоздатьДизайнФормы()

            НарисоватьКартинкуНадТаблицами()
        End If


        PictureBox_Routes.Visible = False

        'Меняем высоту линии
        высотаЛинииСчёта = 50
    End Sub


    ''' <summary>
    ''' The order matters. Layout and grid styling come before НаполнитьТаблицы, and the header
    ''' design is redrawn after результатБоя is built. результатБоя reads "result - extended result
    ''' - date - battle type на карте map (team-й респ)", with the author's team used both as the
    ''' TeamsResult key and as the respawn number. Statistics loading and its timer start last.
    ''' </summary>
    Sub ЗагрузитьКомандныйРезультат()

        ' Unless developer mode is on, a replay whose preferences hide the details button closes
        ' the form before anything is loaded or styled.
        If GlobalPref.РежимРазработчикаВключен = False Then
            If Mod_MyReplays.ThisReplay.UI_Prefs.ПоказатьКнопкуДеталейБоя = False Then
                Me.Close()
                Exit Sub
            End If
        End If

        ' Both layout routines redraw the design only when the width actually changes, and the
        ' design is drawn again later in this method, once результатБоя is set.
        If Mod_MyReplays.ThisReplay.UI_Prefs.ПоказатьМиникартуНаФормеДеталей = True Then
            СменитьРазмерФормыДляПросмотраМаршрутов()
        Else
            СменитьРазмерФормыДляПросмотраБезМаршрутов()
        End If

        'Меняем форму указатель мыши
        Me.Cursor = Cursors.AppStarting

        ОформитьПодкрасыФормы()

        'Переименовываем заголовки стоблцов
        ПереименоватьСтолбцы()

        ' Dropping onto the top picture is enabled on every load, not only the first.
        PictureBox_TopLine.AllowDrop = True

        'Заполняем таблицы событиями
        НаполнитьТаблицы()

        АвторазмерПоКоличествуБойцов_парсер2021()

        'Меняем шапку формы
        Me.Text = заголовокФормы

        '- Результат боя
        Dim РазачЯ As String = Mod_MyReplays.ThisReplay.Author.Team
        результатБоя = Mod_MyReplays.ThisReplay.RollResult.TeamsResult(РазачЯ).РезультатБоя & " - " & Mod_MyReplays.ThisReplay.RollResult.TeamsResult(РазачЯ).РезультатБояРасширенно

        '-Дата боя
        результатБоя += " - " & Mod_MyReplays.ThisReplay.Arena.RollDate.ДатаТекстом()

        '-Вид боя
        результатБоя += " - " & Mod_MyReplays.ThisReplay.Arena.RollPrefs.ВидБоя & " на карте " & Mod_MyReplays.ThisReplay.Arena.MapPrefs.РусскоеИмяКарты & " (" & РазачЯ & "-й респ)"

        'Устанавливаем прозрачность элементам управления
        НастроитьПрозрачностьЭлементов()

        'Создаём элементы дизайна формы (картинки, тексты) с альфа-каналом или без
        СоздатьДизайнФормы()

        'Рисуем картинку шапки формы
        НарисоватьКартинкуНадТаблицами()

        'Запускаем заполнение общей статистики игроков кластера
        Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки()


        'Показываем статистику

        Timer_СтатистикиВсехИгроков.Start()

        ' A reload for another replay (the first load is followed by Shown) selects its player.
        If loadComplete Then ВыбранДругойИгрок(выбранныйВТаблице_BattleID)
    End Sub

End Class
End Namespace
