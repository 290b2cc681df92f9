Imports System.Reflection

''' <summary>
''' The team result window (frm_UI_BattleResult), opened from the main window's button and driven
''' through its controls' own event paths.
''' </summary>
Public Class BattleResultTests

    ''' <summary>Enemy1 (21) plays under another nick; the author changes vehicle; the author's damage differs.</summary>
    Private Shared ReadOnly Аноним As String = Итоги().Replace("""realName"": ""Enemy1""", """realName"": ""Enemy1"", ""fakeName"": ""Shadow""")
    ''' <summary>
    ''' If the quoted text is absent from Итоги(), Replace returns the block unchanged; here it
    ''' appends a second record for account 1001 (typeCompDescr 9999, damageDealt 777) after the
    ''' record that ends "[79, 83]}".
    ''' </summary>
    Private Shared ReadOnly ДвеМашины As String = Итоги().Replace("[79, 83]}]", "[79, 83]}, {""accountDBID"": 1001, ""typeCompDescr"": 9999, ""damageDealt"": 777}]")
    ''' <summary>
    ''' The trailing comma ties the match to the field written as "damageDealt": 300. The value 1234
    ''' is what the arrow and drag-and-drop tests wait for in the panel to know the second replay is
    ''' shown.
    ''' </summary>
    Private Shared ReadOnly ДругойУрон As String = Итоги().Replace("""damageDealt"": 300,", """damageDealt"": 1234,")

    ''' <summary>A folder of its own with one replay per results block.</summary>
    Private Shared Function Реплеи(ParamArray итоги() As String) As String()
        ' A fresh GUID folder per call means these replays never share a folder with those of
        ' another test or call.
        Dim папка As String = Path.Combine(Path.GetTempPath(), "battle_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(папка)
        ' File names differ only in the day: block 0 gives
        ' "20200503_1407_ussr-R04_T-34_01_karelia.wotreplay" and block 1 gives "20200504_…". Map
        ' and vehicle are the same for every block.
        Dim файлы = итоги.Select(Function(и, i) Path.Combine(папка, "2020050" & (3 + i) & "_1407_ussr-R04_T-34_01_karelia.wotreplay")).ToArray()
        ' Every file gets the same start block followed by its own results block.
        For i = 0 To итоги.Length - 1
            ЗаписатьРеплей(файлы(i), {Старт(), итоги(i)})
        Next
        Return файлы
    End Function

    ''' <summary>
    ''' Starts the program on файл, presses its team result button and runs проверка; then closes the
    ''' team result (which shows the main window again) and the program.
    ''' </summary>
    Private Shared Sub ВОкне(файл As String, проверка As Action(Of frm_UI_Main, frm_UI_BattleResult))
        ОшибкиОкон.Clear()
        ' ОшибкиОкон was cleared just before, so the final Assert.Empty sees only errors raised
        ' during this run.
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(файл)
        ' The click is made only once this file is current, its background read is done and the
        ' button is visible, so the window opens on this file's data.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = файл AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso окно.Button_КомРезультат.Visible))
        окно.Invoke(Sub() окно.Button_КомРезультат.PerformClick())
        ' Single throws if no team result window is open or more than one is open, so a window
        ' left over from another run fails here.
        Dim форма As frm_UI_BattleResult = НаФорме(окно, Function() Application.OpenForms.OfType(Of frm_UI_BattleResult).Single())
        ' Finally closes both windows even when the check throws.
        Try
            проверка(окно, форма)
        Finally
            ' A check may already have closed the team result, as the Escape test does, so Close
            ' is invoked only on a live form.
            If Not форма.IsDisposed Then форма.Invoke(Sub() форма.Close())
            окно.Invoke(Sub() окно.Close())
        End Try
        ' This is checked after both windows are closed, so errors raised while closing count as
        ' well.
        Assert.Empty(ОшибкиОкон)
    End Sub

    ''' <summary>Raises an event of a control through its own protected On… method, on its thread.</summary>
    Private Shared Sub Поднять(элемент As Control, метод As String, данные As EventArgs)
        элемент.Invoke(Sub() элемент.GetType().GetMethod(метод, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(элемент, {данные}))
    End Sub

    ''' <summary>
    ''' Returns the row index of the player with this battle id. DataGridView1 keeps ids in column
    ''' "ID" and every other grid in "ID2". First throws when no row has the id.
    ''' </summary>
    Private Shared Function Строка(таблица As DataGridView, id As String) As Integer
        Dim столбец As String = If(таблица.Name = "DataGridView1", "ID", "ID2")
        ' The row is looked up on every call because sorting or renaming can move rows between
        ' calls.
        Return НаФорме(таблица.FindForm(), Function() таблица.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(столбец).Value) = id).Index)
    End Function

    Private Shared Function Панель(форма As frm_UI_BattleResult) As String
        ' Label3 holds the left panel that the tests compare with a player's own panel text.
        Return НаФорме(форма, Function() форма.Label3.Text)
    End Function

    ''' <summary>
    ''' Builds the expected panel text straight from the replay model. Vehicle key "0" is used
    ''' unless a vehicle is named.
    ''' </summary>
    Private Shared Function ПанельИгрока(id As String, Optional машина As String = "0") As String
        ' CStr turns the model's value into the same string form as Label3.Text.
        Return CStr(ThisReplay.Arena.Gamers(id).Vehicles(машина).ПолучитьЛевуюПанельДляФормыИтогов)
    End Function

    ''' <summary>
    ''' Selecting a player is a cell click in column 0 of that player's row in DataGridView2.
    ''' </summary>
    Private Shared Sub ВыбратьИгрока(форма As frm_UI_BattleResult, id As String)
        Поднять(форма.DataGridView2, "OnCellClick", New DataGridViewCellEventArgs(0, Строка(форма.DataGridView2, id)))
    End Sub

    <Fact>
    Public Sub ОкноОткрываетсяСОбеимиКомандами()
        ВОкне(Реплеи(Итоги())(0),
            Sub(окно, форма)
                ' The main window stays hidden while the team result is open.
                Assert.False(НаФорме(окно, Function() окно.Visible))
                ' Each team of the test battle fills three rows of its grid.
                Assert.Equal({3, 3}, НаФорме(форма, Function() {форма.DataGridView1.RowCount, форма.DataGridView2.RowCount}))
                ' The author is selected at first.
                Assert.Equal(ПанельИгрока("11"), Панель(форма))
            End Sub)
    End Sub

    <Fact>
    Public Sub ЗакрытиеВозвращаетГлавноеОкно()
        ВОкне(Реплеи(Итоги())(0),
            Sub(окно, форма)
                Поднять(форма, "OnKeyUp", New KeyEventArgs(Keys.Escape))
                ' Escape on the form closes and disposes it.
                Assert.True(форма.IsDisposed)
                ' Closing the team result brings the main window back.
                Assert.True(НаФорме(окно, Function() окно.Visible))
            End Sub)
    End Sub

    <Fact>
    Public Sub ЩелчокПоИгрокуЗаполняетПанель()
        ВОкне(Реплеи(Итоги())(0),
            Sub(окно, форма)
                ВыбратьИгрока(форма, "22")
                ' The panel switches to the clicked player's own text.
                Assert.Equal(ПанельИгрока("22"), Панель(форма))
            End Sub)
    End Sub

    <Fact>
    Public Sub КнопкиМашинПереключаютРазбивку()
        ВОкне(Реплеи(ДвеМашины)(0),
            Sub(окно, форма)
                Dim автор As Cls_WR_Gamer = ThisReplay.Arena.Gamers("11")
                ' With two vehicles the whole-battle option RadioButton0 starts checked and
                ' RadioButton2 shows the second vehicle. RadioButton3 stays hidden because there
                ' is no third.
                Assert.True(НаФорме(форма, Function() форма.RadioButton0.Checked AndAlso форма.RadioButton2.Visible AndAlso Not форма.RadioButton3.Visible))
                форма.Invoke(Sub() форма.RadioButton2.PerformClick())
                ' RadioButton2 shows the breakdown of the author's second used vehicle, taken from
                ' UsedVehicles(1).
                Assert.Equal(ПанельИгрока("11", автор.UsedVehicles(1)), Панель(форма))
                ' 777 is the damage of the vehicle record added in ДвеМашины.
                Assert.Contains("777", Панель(форма))
                форма.Invoke(Sub() форма.RadioButton0.PerformClick())
                ' Back on RadioButton0, the panel is the gamer's whole-battle panel rather than
                ' that of one vehicle.
                Assert.Equal(CStr(автор.ПолучитьЛевуюПанельДляФормыИтогов), Панель(форма))
            End Sub)
    End Sub

    <Fact>
    Public Sub ЩелчокПоЗаголовкуСортируетОбеТаблицы()
        ВОкне(Реплеи(Итоги())(0),
            Sub(окно, форма)
                ' In the event args below, row -1 marks a header click on this column.
                Dim столбец As Integer = НаФорме(форма, Function() форма.DataGridView1.Columns("Player").Index)
                Поднять(форма.DataGridView1, "OnColumnHeaderMouseClick",
                        New DataGridViewCellMouseEventArgs(столбец, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
                ' Both grids are read in one call, as column name plus sort order.
                Dim вид() As String = НаФорме(форма, Function() {форма.DataGridView1.SortedColumn.Name & форма.DataGridView1.SortOrder.ToString(),
                                                                  форма.DataGridView2.SortedColumn.Name & форма.DataGridView2.SortOrder.ToString()})
                ' Sorting one grid also sorts the other by its paired column in the same
                ' direction.
                Assert.Equal({"PlayerAscending", "Player2Ascending"}, вид)
                Dim имена() As String = НаФорме(форма, Function() форма.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Player2").Value)).ToArray())
                ' Player2 values must already be in ascending default string order.
                Assert.Equal(имена.OrderBy(Function(и) и), имена)
            End Sub)
    End Sub

    <Fact>
    Public Sub ГалочкаРеальныхНиковПереключаетИмена()
        ВОкне(Реплеи(Аноним)(0),
            Sub(окно, форма)
                ВыбратьИгрока(форма, "22")
                ' The function reads the cell again on each call because the checkbox rewrites
                ' names, and the row is found anew by id.
                Dim ник As Func(Of String) = Function() НаФорме(форма, Function() CStr(форма.DataGridView2.Item("Player2", Строка(форма.DataGridView2, "21")).Value))
                ' With the box unchecked, the name shows as "Enemy1[FOE]" rather than the fake
                ' name.
                Assert.Equal("Enemy1[FOE]", ник())
                Поднять(форма.CheckBox_realNames, "OnClick", EventArgs.Empty)
                ' One click switches player 21's cell to the fake name "Shadow".
                Assert.Equal("Shadow", ник())
                ' The selected player stays selected.
                Assert.Equal(ПанельИгрока("22"), Панель(форма))
                Поднять(форма.CheckBox_realNames, "OnClick", EventArgs.Empty)
                ' A second click restores the first form of the name.
                Assert.Equal("Enemy1[FOE]", ник())
            End Sub)
    End Sub

    <Fact>
    Public Sub НаведениеПоказываетШевронИАнонима()
        ВОкне(Реплеи(Аноним)(0),
            Sub(окно, форма)
                Dim над = Sub(таблица As DataGridView, столбец As String, id As String, dx As Integer)
                              ' The point lies 15 px below the cell's top and dx from its left
                              ' edge, inside the hovered row.
                              Dim клетка As Rectangle = НаФорме(форма, Function() таблица.GetCellDisplayRectangle(таблица.Columns(столбец).Index, Строка(таблица, id), False))
                              Поднять(таблица, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, клетка.X + dx, клетка.Y + 15, 0))
                          End Sub
                Dim видно As Func(Of Form, Boolean) = Function(всплывающее) НаФорме(форма, Function() всплывающее.Visible)
                ' The author (11) wears a badge.
                над(форма.DataGridView1, "badge1pic", "11", 10)
                Assert.True(видно(форма.ОписаниеШеврона))
                ' The badge description is bound to the hovered row's battle id.
                Assert.Equal("11", форма.ОписаниеШеврона.BattleID)
                ' The anonymous mark lies at (55, 8) of the 100 px vehicle icon centred in its cell.
                Dim отступ As Integer = НаФорме(форма, Function() (форма.DataGridView2.Columns("ContourIcon2").Width - 100) \ 2)
                над(форма.DataGridView2, "ContourIcon2", "21", отступ + 60)
                ' Moving onto the other grid hides the badge description.
                Assert.False(видно(форма.ОписаниеШеврона))
                Assert.True(видно(форма.ОписаниеАнонима))
                ' The anonymous description carries both names from the Аноним results block.
                Assert.Equal({"Shadow", "Enemy1"}, {форма.ОписаниеАнонима.fakeName, форма.ОписаниеАнонима.realName})
                ' Elsewhere on the icon, and off the grid: nothing.
                над(форма.DataGridView2, "ContourIcon2", "21", отступ + 20)
                ' 20 px into the icon falls outside the mark, so the description hides.
                Assert.False(видно(форма.ОписаниеАнонима))
                над(форма.DataGridView2, "ContourIcon2", "21", отступ + 60)
                Поднять(форма.DataGridView2, "OnMouseLeave", EventArgs.Empty)
                ' Leaving the grid hides the description even when the pointer was last on the
                ' mark.
                Assert.False(видно(форма.ОписаниеАнонима))
            End Sub)
    End Sub

    ''' <summary>
    ''' The test battle's statistics never arrive, so the key is left to the statistics timer's tick;
    ''' the window then shows the other replay with its author selected.
    ''' </summary>
    <Fact>
    Public Sub СтрелкиЛистаютРеплеи()
        ' Both replays lie in one folder, so the arrow keys can move between them.
        Dim файлы = Реплеи(Итоги(), ДругойУрон)
        ВОкне(файлы(0),
            Sub(окно, форма)
                ВыбратьИгрока(форма, "22")
                Поднять(форма, "OnKeyUp", New KeyEventArgs(If(FilesInFolder.IndexOf(файлы(0)) = 0, Keys.Right, Keys.Left)))
                ' Finding "1234" in the panel proves the second replay is shown, not just loaded.
                Assert.True(ЖдатьНаФорме(форма, Function() ThisReplay.FileOnHdd.Adress = файлы(1) AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso форма.Label3.Text.Contains("1234")))
                ' The earlier selection of 22 is dropped and the author is selected again.
                Assert.Equal(ПанельИгрока("11"), Панель(форма))
            End Sub)
    End Sub

    <Fact>
    Public Sub БрошенныйРеплейОткрывается()
        Dim файлы = Реплеи(Итоги(), ДругойУрон)
        ВОкне(файлы(0),
            Sub(окно, форма)
                ' The drop carries one file path, the second replay.
                Dim данные As New DataObject(DataFormats.FileDrop, {файлы(1)})
                Dim вход As New DragEventArgs(данные, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                Поднять(форма.DataGridView2, "OnDragEnter", вход)
                ' DragEnter must set Copy, or the drop that follows would not be accepted.
                Assert.Equal(DragDropEffects.Copy, вход.Effect)
                Поднять(форма.DataGridView2, "OnDragDrop", New DragEventArgs(данные, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                ' The dropped replay replaces the current one, seen from its 1234 damage.
                Assert.True(ЖдатьНаФорме(форма, Function() ThisReplay.FileOnHdd.Adress = файлы(1) AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso форма.Label3.Text.Contains("1234")))
            End Sub)
    End Sub

    ''' <summary>Each column of one team's grid has its counterpart, whichever grid is sorted.</summary>
    <Fact>
    Public Sub СортировкаПереходитНаПарныйСтолбец()
        ВОкне(Реплеи(Итоги())(0),
            Sub(окно, форма)
                ' Each string pairs a DataGridView1 column with its DataGridView2 counterpart,
                ' separated by a space.
                For Each столбцы In {"Sorting Sorting2", "stats stats2", "eff1 eff2", "Damage Damage2", "ID ID2", "isAlive_1 isAlive_2"}
                    Dim п() As String = Split(столбцы)
                    форма.Invoke(Sub() форма.DataGridView1.Sort(форма.DataGridView1.Columns(п(0)), ComponentModel.ListSortDirection.Descending))
                    ' Sorting grid 1 descending sorts grid 2 by the paired column, also
                    ' descending.
                    Assert.Equal(п(1) & "Descending", НаФорме(форма, Function() форма.DataGridView2.SortedColumn.Name & форма.DataGridView2.SortOrder.ToString()))
                    форма.Invoke(Sub() форма.DataGridView2.Sort(форма.DataGridView2.Columns(п(1)), ComponentModel.ListSortDirection.Ascending))
                    ' The reverse holds: sorting grid 2 ascending sorts grid 1.
                    Assert.Equal(п(0) & "Ascending", НаФорме(форма, Function() форма.DataGridView1.SortedColumn.Name & форма.DataGridView1.SortOrder.ToString()))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ИмяУмещаетсяВШиринуСтолбца()
        НаПотокеОкон(
            Sub()
                Using форма As New frm_UI_BattleResult
                    Dim шрифт As New Font(форма.DataGridView1.Font, FontStyle.Bold)
                    ' The private fitting method is called by reflection with a 130 px width and
                    ' the grid's font in bold.
                    Dim уместить = Function(ник As String, клан As String) CStr(GetType(frm_UI_BattleResult).GetMethod("УместитьИмя_парсер2021", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(форма, {ник, клан, 130, шрифт}))
                    ' A short name keeps its full text, with the clan in brackets.
                    Assert.Equal("Author[CLAN]", уместить("Author", "CLAN"))
                    Dim длинный As String = уместить("AVeryLongNicknameOfThePlayer", "CLAN")
                    ' A name that is too long is cut after its first letters and ends in ".."
                    ' before the clan tag.
                    Assert.Matches("^AVery\w*\.\.\[CLAN\]$", длинный)
                    ' The cut text still measures at most 130 px in the bold font.
                    Assert.InRange(TextRenderer.MeasureText(длинный, шрифт).Width, 1, 130)
                    ' With an empty clan no brackets are added.
                    Assert.Matches("^AVery\w*\.\.$", уместить("AVeryLongNicknameOfThePlayer", ""))
                End Using
            End Sub)
    End Sub

    ''' <summary>The profile pages lie on the site of the replay's cluster; a server of no cluster has none.</summary>
    <Fact>
    Public Sub СсылкиИгроковПоКластеру()
        ПодготовитьПапкуКонтента()
        ' The replay is read in UI mode straight from its file, without opening any window.
        Dim путь As String = Реплеи(Итоги())(0)
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        Dim сайты = Function() {ThisReplay.Arena.Gamers("21").WebResourses.WorldOfTanks, ThisReplay.Arena.Gamers("21").WebResourses.Ktts}
        ' A ru-cluster replay gives profile links on worldoftanks.ru and kttc.ru.
        Assert.Equal({"https://worldoftanks.ru/community/accounts/2001-Enemy1/", "http://kttc.ru/wot/ru/user/"}, сайты())
        ЗаписатьРеплей(путь, {Старт(сервер:="XX9"), Итоги()})
        ПрочестьФайлКакРеплей(путь, GlobalPref.ReadModes.ForUI)
        ' After the same file is rewritten with server "XX9", both links are empty.
        Assert.Equal({"", ""}, сайты())
    End Sub

End Class
