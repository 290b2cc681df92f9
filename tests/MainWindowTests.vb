''' <summary>
''' The main window on a read replay: hover pop-ups and view switches, through the form's own
''' handlers on its thread.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Clears ОшибкиОкон so that the Assert.Empty in Закрыть sees only errors raised while this
    ''' test's window was open. It then opens the program on one replay from a fresh folder and
    ''' returns the window only once that replay has been read.
    ''' </summary>
    Private Shared Function Открыть() As frm_UI_Main
        ОшибкиОкон.Clear()
        ' Min() compares the paths as strings, so the same folder contents always give the same
        ' file, whatever order the file system lists them in.
        Dim файл As String = Directory.GetFiles(НоваяПапкаРеплеев()).Min()
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(файл)
        ' All three conditions are checked in one evaluation on the form. The window is returned
        ' only when the loaded replay is this exact file, the background read has finished and the
        ' platoon button is shown. The tests below read both the replay data and that button.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = файл AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso окно.Button_Взвод.Visible))
        Return окно
    End Function

    ''' <summary>Calls the form's private handler имя as its control's event would.</summary>
    Private Shared Sub Событие(окно As frm_UI_Main, имя As String, Optional аргумент As EventArgs = Nothing)
        окно.Invoke(Sub() GetType(frm_UI_Main).GetMethod(имя, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(окно, {Nothing, If(аргумент, EventArgs.Empty)}))
    End Sub

    ''' <summary>
    ''' Calls the handler and tells, in the same step, whether it showed the pop-up: the real pointer
    ''' of the display may lie where the pop-up opens, and the window's next MouseLeave would hide it.
    ''' </summary>
    Private Shared Function Показано(окно As frm_UI_Main, имя As String, всплывающее As Form, Optional аргумент As EventArgs = Nothing) As Boolean
        Return НаФорме(окно, Function()
                                 Событие(окно, имя, аргумент)
                                 Return всплывающее.Visible
                             End Function)
    End Function

    Private Shared Function Мышь(x As Integer, y As Integer) As MouseEventArgs
        ' No button, no clicks and no wheel delta: a plain pointer position in the control's own
        ' coordinates, as the MouseMove handlers receive it.
        Return New MouseEventArgs(MouseButtons.None, 0, x, y, 0)
    End Function

    Private Shared Sub Закрыть(окно As frm_UI_Main)
        ' Some tests close the window themselves through the close picture; calling Invoke on a
        ' disposed form would throw, so it is closed only if it is still alive.
        If Not окно.IsDisposed Then окно.Invoke(Sub() окно.Close())
        ' Runs after the close, so errors raised while the window is closing also fail the test.
        Assert.Empty(ОшибкиОкон)
    End Sub

    <Fact>
    Public Sub МедальНаЛентеПоказываетОписание()
        Dim окно = Открыть()
        Dim ф = окно.формаОписанияАчивки
        ' The right side of the strip holds 120, 79 and 83 from x 663, 67 px each.
        Assert.True(Показано(окно, "PictureBox1_MouseMove", ф, Мышь(700, 190)))
        ' With slots 67 px wide from x 663, x 700 falls in the first slot (663..729), which holds
        ' medal "120".
        Assert.Equal(ThisReplay.RollResult.АчивкиНаЛенте("120").NameRussian, НаФорме(окно, Function() ф.Label2.Text))
        Assert.Contains("Всего наград получено: 5", НаФорме(окно, Function() ф.Label1.Text))
        ' Sized to its wrapped text before it was placed: its right edge is 10 px left of the cursor.
        Assert.True(НаФорме(окно, Function() ф.Label1.Height >= ф.Label1.GetPreferredSize(New Size(330, 0)).Height AndAlso ф.ClientSize.Height > ф.Label1.Bottom))
        ' 690 is the cursor's x of 700 less the 10 px gap. The pop-up's screen Right is therefore
        ' the window's X plus the strip's X plus 690.
        Assert.Equal(НаФорме(окно, Function() окно.Location.X + окно.PictureBox_КартинкаСМедалями.Location.X + 690), НаФорме(окно, Function() ф.Right))
        Событие(окно, "PictureBox1_MouseMove", Мышь(700, 100))
        ' y 100 is off the medal row, so the same MouseMove handler hides the pop-up rather than
        ' moving it.
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Событие(окно, "PictureBox1_MouseMove", Мышь(780, 190))
        ' x 780 falls in the second slot (730..796), which holds 79, so the pop-up switches
        ' without a MouseLeave between.
        Assert.Equal("«Воин»", НаФорме(окно, Function() ф.Label2.Text))
        Событие(окно, "PictureBox_КартинкаСМедалями_MouseLeave")
        ' MouseLeave needs no position; it hides the pop-up wherever the last move left it.
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub ЯчейкаЭффективностиПоказываетСвоюСтроку()
        Dim окно = Открыть()
        ' Row 1 (Enemy1's Cromwell), column 6: the author's damage to it.
        Assert.True(Показано(окно, "PictureBox_КомуДосталось_MouseMove", окно.формаБоевойЭфф, Мышь(430, 54)))
        ' The pop-up's text must be exactly what УзнатьБоевуюЭффективность builds for the same row
        ' and column; (430, 54) is where that cell lies in the picture.
        Assert.Equal(УзнатьБоевуюЭффективность(1, 6), окно.формаБоевойЭфф.строка)
        Assert.Contains("600", окно.формаБоевойЭфф.строка)
        Событие(окно, "PictureBox_КомуДосталось_MouseLeave")
        Assert.False(НаФорме(окно, Function() окно.формаБоевойЭфф.Visible))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub БлокСеребраПоказываетЭкономику()
        Dim окно = Открыть()
        Dim ф = окно.формаЭкономики
        Assert.True(Показано(окно, "PictureBox_EconomicsCatcher_MouseHover", ф))
        Assert.Same(ThisReplay.UI_Prefs.PopUpEconomics, НаФорме(окно, Function() ф.BackgroundImage))
        ' The economics pop-up takes a fixed width, unlike the medal pop-up, which is sized to its
        ' text.
        Assert.Equal(603, НаФорме(окно, Function() ф.Width))
        ' Its bottom is tied to the window's top (Y + 740), not to the pointer: a MouseHover
        ' carries no position.
        Assert.Equal(НаФорме(окно, Function() окно.Location.Y + 740), НаФорме(окно, Function() ф.Bottom))
        Событие(окно, "PictureBox_EconomicsCatcher_MouseLeave")
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub МиникартаПоказываетОписаниеКарты()
        Dim окно = Открыть()
        Dim ф = окно.формаИнфоКарты
        Assert.True(Показано(окно, "PictureBox_Миникарта_MouseMove", ф, Мышь(350, 150)))
        Assert.Equal(ThisReplay.Arena.MapPrefs.ОписаниеКарты, НаФорме(окно, Function() ф.Label1.Text))
        ' The map description pop-up keeps a fixed 300×300 size whatever the text.
        Assert.Equal(New Size(300, 300), НаФорме(окно, Function() ф.Size))
        ' Left of the map (the battle parameters column) it hides.
        Событие(окно, "PictureBox_Миникарта_MouseMove", Мышь(100, 150))
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Событие(окно, "PictureBox_Миникарта_MouseMove", Мышь(350, 150))
        Событие(окно, "PictureBox_Миникарта_MouseLeave")
        ' The pop-up is shown again first, so this line checks that MouseLeave itself hides it,
        ' not the earlier move off the map.
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub СтатистикаАвтораИВзводного()
        Dim окно = Открыть()
        Dim ф = окно.формаСтатистики
        Assert.True(Показано(окно, "PictureBox_Автор_Стандартный_MouseHover", ф))
        ' 1001 and 1002 are the ids of the author and the platoon mate in the test replay.
        Assert.Equal(1001L, ф.WG_ID)
        Событие(окно, "PictureBox_Автор_Стандартный_MouseLeave")
        Assert.False(НаФорме(окно, Function() ф.Visible))
        окно.Invoke(Sub() окно.Button_Взвод.PerformClick())
        ' The platoon mate's picture is hidden in the first view, so the button is clicked first
        ' to make it the one hovered.
        Assert.True(Показано(окно, "PictureBox_Взводный1_Стандартный_MouseHover", ф))
        Assert.Equal(1002L, ф.WG_ID)
        Событие(окно, "PictureBox_Взводный1_Стандартный_MouseLeave")
        Assert.False(НаФорме(окно, Function() ф.Visible))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub КнопкаВзводаПереключаетВид()
        Dim окно = Открыть()
        ' Joins five properties into one string so that a whole view state is compared in one
        ' assertion; the button's text holds two spaces.
        Dim вид = Function() String.Join(" ", окно.Button_Взвод.Text, окно.Label_ТаблицаРезультатов.Visible, окно.PictureBox_Взводный1_Стандартный.Visible,
                                         окно.PictureBox_Миникарта.Visible, окно.Panel_БоеваяЭффективность.Visible)
        ' The first view shows the minimap and the efficiency panel and hides the results table
        ' and the platoon mate.
        Assert.Equal("Взвод  +1 False False True True", НаФорме(окно, вид))
        окно.Invoke(Sub() окно.Button_Взвод.PerformClick())
        Assert.Equal("Бой True True False False", НаФорме(окно, вид))
        Assert.Equal(ThisReplay.RollResult.ПодробнаяТаблицаРезультатов_новыйUI, НаФорме(окно, Function() окно.Label_ТаблицаРезультатов.Text))
        окно.Invoke(Sub() окно.Button_Взвод.PerformClick())
        ' A second click returns exactly to the first view, so the button toggles between two
        ' states.
        Assert.Equal("Взвод  +1 False False True True", НаФорме(окно, вид))
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub КартинкаЗакрытияЗакрываетОкно()
        Dim окно = Открыть()
        Событие(окно, "PictureBox_Close_Click")
        ' The click handler closes and disposes the window inside the Invoke. Закрыть then skips
        ' Close and only checks the errors.
        Assert.True(окно.IsDisposed)
        Закрыть(окно)
    End Sub

    <Fact>
    Public Sub НеполныйРеплей_НаПолосеРезультатаЕстьПредупреждение()
        ПодготовитьПапкуКонтента()
        ПрочестьФайлКакРеплей(Directory.GetFiles(НоваяПапкаРеплеев(), "20200504*").Single(), GlobalPref.ReadModes.ForUI)
        ' The file picked by its name prefix must be read as an incomplete replay, or the warning
        ' under test would not be drawn.
        Assert.True(ThisReplay.FileOnHdd.IsNotFullReplay)
        ' A blank 1008×235 bitmap goes into the picture cache under the broken-replay wall's name,
        ' so any bright pixel below can only come from the drawn warning.
        PictureCasher("ui_main_wall_replayBroken.png") = New Bitmap(1008, 235)
        Try
            Using полоса As Bitmap = New Cls_РисованиеИнтерфейса().Картинку_сМедалями_После_1_4("")
                ' The warning is drawn in WhiteSmoke on the blank wall, from y 40.
                Assert.Contains(Enumerable.Range(0, 1008 * 36), Function(i) полоса.GetPixel(i Mod 1008, 40 + i \ 1008).GetBrightness() > 0.8F)
            End Using
        Finally
            ' Removed in Finally so the blank wall stays out of the shared cache even when the
            ' assertion fails.
            PictureCasher.Remove("ui_main_wall_replayBroken.png")
        End Try
    End Sub

    <Fact>
    Public Sub БлокМиникартыБезСтрокиОбъектов_РисуетСлой()
        ПодготовитьПапкуКонтента()
        ПрочестьФайлКакРеплей(Directory.GetFiles(НоваяПапкаРеплеев()).Min(), GlobalPref.ReadModes.ForUI)
        ' With the object string emptied, the block still has to draw the map's layer image.
        ThisReplay.Arena.MapPrefs.СтрокаОбъектов = ""
        Dim слой As New Bitmap(300, 300)
        Using g = Graphics.FromImage(слой)
            g.Clear(Color.Red)
        End Using
        ' A solid red 300×300 bitmap goes into the cache under the layer's file name, so the
        ' layer's pixels can be told from the map's.
        PictureCasher(ThisReplay.Arena.MapPrefs.ФайлИзображенияСлоя) = слой
        Try
            ' (357, 162) is the middle of the layer's area, 207 + 150 and 12 + 150.
            Using блок As Bitmap = New Cls_РисованиеИнтерфейса().Блок_с_миникартой()
                ' The layer lies over the map, from (207, 12) to (507, 312).
                Assert.Equal(Color.Red.ToArgb(), блок.GetPixel(357, 162).ToArgb())
            End Using
        Finally
            ' Removed in Finally so the red layer does not stay in the shared cache for other
            ' tests.
            PictureCasher.Remove(ThisReplay.Arena.MapPrefs.ФайлИзображенияСлоя)
        End Try
    End Sub

    <Fact>
    Public Sub ШагЗаПустойФайлНаКраюПапки_ЧитаетЕгоСнова()
        ОшибкиОкон.Clear()
        ' A random folder under the temp path holds only these two files, which is why
        ' FilesInFolder.Count is expected to be 2.
        Dim папка As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(папка)
        Dim реплей As String = Path.Combine(папка, "a.wotreplay"), пустой As String = Path.Combine(папка, "b.wotreplay")
        ЗаписатьРеплей(реплей, {Старт(), Итоги()})
        ' A zero-byte file with the replay extension, so the folder step reaches it like any
        ' replay.
        File.WriteAllBytes(пустой, {})
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(реплей)
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = реплей AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso FilesInFolder.Count = 2))
        ' The folder's order is the file system's: the step goes towards the empty file.
        Dim кнопка As Button = If(FilesInFolder.IndexOf(реплей) = 0, окно.ButtonForward, окно.ButtonBackward)
        окно.Invoke(Sub() кнопка.PerformClick())
        ' Stepping onto the empty file still makes it the current file once its read has ended.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = пустой AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
        ' The empty file leaves the buttons as they were, so the same step is offered again.
        окно.Invoke(Sub() кнопка.PerformClick())
        Assert.True(ЖдатьНаФорме(окно, Function() Not окно.СчитатьИнфуИзРеплея.IsBusy))
        ' After the second click of the same button, the current file is still the empty one: it
        ' was read again, not skipped or left.
        Assert.Equal(пустой, ThisReplay.FileOnHdd.Adress)
        ' Checked directly because this test did not open through Открыть and closes the window
        ' without Закрыть.
        Assert.Empty(ОшибкиОкон)
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПеретаскиваниеСпискаПапок_иРеплеяВоВремяЧтения_НеЗапускаетЗанятоеЧтение()
        Dim окно As frm_UI_Main = Открыть()
        Dim первая As String = НоваяПапкаРеплеев(), вторая As String = НоваяПапкаРеплеев()
        ' A text drop of two folder paths on separate lines, as a dragged list of folders arrives.
        Dim список As New DragEventArgs(New DataObject(DataFormats.Text, первая & vbNewLine & вторая), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        окно.Invoke(Sub() окно.DragNDrop(список))
        Assert.True(ЖдатьНаФорме(окно, Function() Not окно.BW_проверкаПапки.IsBusy AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
        ' After the folder check and the read, the replay shown comes from the first folder of the
        ' list.
        Assert.Equal(первая, Path.GetDirectoryName(ThisReplay.FileOnHdd.Adress))

        ' Sorted by name, so файлы(0) is the same file on every run.
        Dim файлы() As String = Directory.GetFiles(вторая, "*.wotreplay").OrderBy(Function(ф) ф).ToArray()
        окно.Invoke(Sub()
                        ' Both drops happen in one Invoke, so the second arrives while the read
                        ' started by the first is still busy.
                        For Each файл In {файлы(0), файлы(1)}
                            окно.DragNDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, {файл}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                        Next
                    End Sub)
        Assert.True(ЖдатьНаФорме(окно, Function() Not окно.СчитатьИнфуИзРеплея.IsBusy))
        ' Only the first dropped file ends up read; the drop made during the busy read does not
        ' start a second read.
        Assert.Equal(файлы(0), ThisReplay.FileOnHdd.Adress)
        Закрыть(окно)
    End Sub

End Class
