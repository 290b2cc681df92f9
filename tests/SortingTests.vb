Imports System.Threading

''' <summary>
''' Sorting the current replay's folder into subfolders with new names, and undoing the sorting by
''' dropping the folder on the undo window: through the windows' own buttons, menu and drop.
''' </summary>
Public Class SortingTests

    ''' <summary>Starts the program on the file, opens the sorting window, sets it and starts.</summary>
    Private Function Сортировать(файл As String, настроить As Action(Of Frm_UI_SortingPrefs_2021)) As frm_UI_Main
        ' Each call starts the program on the given file and waits until that file is read and the
        ' worker is idle, so the sorting window opens on this replay.
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(файл)
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = файл AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
        окно.Invoke(Sub()
                        окно.ButtonSorting.PerformClick()
                        ' Only a visible sorting window is taken, since Single over every open
                        ' form of that type would throw if a hidden one were also open.
                        Dim сортировка = Application.OpenForms.OfType(Of Frm_UI_SortingPrefs_2021).Single(Function(ф) ф.Visible)
                        настроить(сортировка)
                        сортировка.Button_StartRename.PerformClick()
                    End Sub)
        Return окно
    End Function

    Private Function Имена(папка As String) As IEnumerable(Of String)
        ' Bare file names, sorted, so comparisons don't depend on the order the directory listing
        ' returns.
        Return Directory.GetFiles(папка).Select(Function(ф) Path.GetFileName(ф)).OrderBy(Function(ф) ф)
    End Function

    <Fact>
    Public Sub СортировкаПоКартеИМашинеСвоимиИменамиИОтмена()
        ОшибкиОкон.Clear()
        Dim папка As String = НоваяПапкаРеплеев()
        Dim файлы() As String = Directory.GetFiles(папка).OrderBy(Function(ф) ф).ToArray()
        ' A companion file to files(1), which the checks below find next to that replay after the
        ' move and the undo.
        File.WriteAllText(файлы(1) & ".weblink", "link")
        ' The same battle twice; an unfinished one that gets the finished one's new name.
        File.Copy(файлы(0), Path.Combine(папка, "copy.wotreplay"))
        ЗаписатьРеплей(Path.Combine(папка, "unfinished.wotreplay"), {Старт()})
        ' Map codes the table lacks take the start block's display name, "Karelia": one new name, two contents.
        ЗаписатьРеплей(Path.Combine(папка, "a.wotreplay"), {Старт(карта:="02_malinovka", сервер:="RU5"), Итоги()})
        ЗаписатьРеплей(Path.Combine(папка, "b.wotreplay"), {Старт(карта:="05_prohorovka", сервер:="RU5"), Итоги()})
        ' temp.wotreplay and the empty file must stay where they are.
        File.Copy(файлы(0), Path.Combine(папка, "temp.wotreplay"))
        File.WriteAllBytes(Path.Combine(папка, "empty.wotreplay"), {})

        Dim окно As frm_UI_Main = Сортировать(файлы(0), Sub(ф)
            ф.RB_MakeFolders.Checked = True
            ф.ComboBox_LVL_1.SelectedItem = " Название карты"
            ф.ComboBox_LVL_2.SelectedItem = " Название машины"
            ф.RB_ChangeForSelection.Checked = True
            ' Every name part except date and server is switched off, which gives names such as
            ' "2020-05-03_1407 - RU4.wotreplay".
            For Each поле In {ф.CheckBox_NickName, ф.CheckBox_ClientVer, ф.CheckBox_Result, ф.CheckBox_BattleTypeRus, ф.CheckBox_BattleLevel, ф.CheckBox_MapRus, ф.CheckBox_VehicleRus, ф.CheckBox_ClassSign}
                поле.Checked = False
            Next
            ф.CheckBox_BattleDate.Checked = True
            ф.CheckBox_Server.Checked = True
        End Sub)
        Dim итог As String = ЗакрытьДиалог()
        For Each строка In {"Всего обработано реплеев: 8", "Переименовано/перемещено: 5", "В том числе неполных реплеев: 2", "Оставлены на месте: 1", "Удалено дублей: 1"}
            Assert.Contains(строка, итог)
        Next

        Dim карелия As String = Path.Combine(папка, "Карелия", "T-34")
        Assert.Equal({"2020-05-03_1407 - RU4.wotreplay"}, Имена(карелия))
        ' The file kept in Карелия\T-34 has the same bytes as temp.wotreplay, a copy of files(0).
        Assert.Equal(File.ReadAllBytes(Path.Combine(папка, "temp.wotreplay")), File.ReadAllBytes(Path.Combine(карелия, "2020-05-03_1407 - RU4.wotreplay")))
        Assert.Equal({"2020-05-03_1407 - RU4.wotreplay", "2020-05-04_1000 - RU4.wotreplay", "2020-05-04_1000 - RU4.wotreplay.weblink"},
                     Имена(Path.Combine(папка, "неполные", "Карелия", "T-34")))
        ' The second of the two contents keeps its own MD5 in its name.
        Dim karelia() As String = Directory.GetFiles(Path.Combine(папка, "Karelia", "T-34")).OrderBy(Function(ф) ф.Length).ToArray()
        Assert.Equal(2, karelia.Length)
        Assert.Equal("2020-05-03_1407 - RU5.wotreplay", Path.GetFileName(karelia(0)))
        ' Both contents get the same new name, so the second keeps its own MD5 before the
        ' extension.
        Assert.Equal("2020-05-03_1407 - RU5_" & GetMD5fromFile(karelia(1)) & ".wotreplay", Path.GetFileName(karelia(1)))
        ' The broken file's name is its own: it stays, as do temp.wotreplay and the empty file.
        Dim наМесте() As String = {Path.GetFileName(файлы(2)), "empty.wotreplay", "temp.wotreplay"}
        Assert.Equal(наМесте, Имена(папка))
        ' After sorting, the main window shows the first replay left in the folder.
        Assert.True(ЖдатьНаФорме(окно, Function() окно.Visible AndAlso ThisReplay.FileOnHdd.Adress = Directory.GetFiles(папка, "*.wotreplay")(0)))

        ' Undo: the main menu's "Отмена сортировки", then the folder dropped on its window.
        окно.Invoke(Sub() окно.ОтменаСортировкиToolStripMenuItem.PerformClick())
        Dim отмена As frm_UI_SortingCancel = НаФорме(окно, Function() Application.OpenForms.OfType(Of frm_UI_SortingCancel).Single())
        Assert.True(НаФорме(отмена, Function() отмена.Visible))
        отмена.Invoke(Sub() GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(отмена,
                          {New DragEventArgs(New DataObject(DataFormats.FileDrop, {папка}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)}))
        ' Undo reports moved files and removed folders.
        Assert.Equal("Перемещено файлов: 6" & vbCrLf & "Удалено папок: 7", ЗакрытьДиалог())

        ' Every subfolder created by the sorting is gone after the undo.
        Assert.Empty(Directory.GetDirectories(папка))
        ' Names kept; a clash gets "_1".
        Assert.Equal(наМесте.Concat({"2020-05-03_1407 - RU4.wotreplay", "2020-05-03_1407 - RU4_1.wotreplay", "2020-05-03_1407 - RU5.wotreplay", Path.GetFileName(karelia(1)),
                                   "2020-05-04_1000 - RU4.wotreplay", "2020-05-04_1000 - RU4.wotreplay.weblink"}).OrderBy(Function(ф) ф),
                     Имена(папка))
        ' The main window again shows the first .wotreplay in the folder.
        Assert.True(ЖдатьНаФорме(окно, Function() окно.Visible AndAlso ThisReplay.FileOnHdd.Adress = Directory.GetFiles(папка, "*.wotreplay")(0)))
        окно.Invoke(Sub() окно.Close())
        Assert.Empty(ОшибкиОкон)
    End Sub

    <Fact>
    Public Sub БезПапокИИменНеполныеОтделяютсяАНеудачаПишетсяВЛог()
        ОшибкиОкон.Clear()
        Dim папка As String = НоваяПапкаРеплеев()
        Dim файлы() As String = Directory.GetFiles(папка).OrderBy(Function(ф) ф).ToArray()
        ' A file where the folder "неполные" should go: the unfinished replay cannot be moved.
        File.WriteAllText(Path.Combine(папка, "неполные"), "")
        Dim окно As frm_UI_Main = Сортировать(файлы(0), Sub(ф)
            ф.RB_NotMakeFolders.Checked = True
            ф.RB_NotChangeName.Checked = True
        End Sub)
        Dim сообщение As String = ЗакрытьДиалог()
        Dim логи() As String = Directory.GetFiles(папка, "_лог_ошибок_перемещения_*.txt")
        ' The first dialog names the error log that the failed move wrote into the folder.
        Assert.Contains(Path.GetFileName(логи.Single()), сообщение)
        ' The log lists files(1), the replay that could not be moved.
        Assert.Contains(файлы(1), File.ReadAllText(логи(0)))
        ' The second dialog is the sorting summary.
        Dim итог As String = ЗакрытьДиалог()
        Assert.Contains("Не удалось обработать: 1", итог)
        Assert.Contains("Оставлены на месте: 2", итог)
        ' Without folders or new names, every original file is still in place.
        Assert.All(файлы, Sub(ф) Assert.True(File.Exists(ф)))
        Assert.True(ЖдатьНаФорме(окно, Function() окно.Visible))
        окно.Invoke(Sub() окно.Close())
        Assert.Empty(ОшибкиОкон)
    End Sub

    <Fact>
    Public Sub ОтменаПриСовпаденииИмён_ОставляетИмяДоПоследнегоРасширения()
        Dim папка As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(папка, "Карелия"))
        File.WriteAllText(Path.Combine(папка, "a.wotreplay.wotreplay"), "1")
        File.WriteAllText(Path.Combine(папка, "Карелия", "a.wotreplay.wotreplay"), "2")
        НаПотокеОкон(Sub()
                         Using отмена As New frm_UI_SortingCancel()
                             отмена.ПереместитьФайл(Path.Combine(папка, "Карелия", "a.wotreplay.wotreplay"), папка)
                         End Using
                     End Sub)
        ' The name clash inserts "_1" before the last extension only, so "a.wotreplay.wotreplay"
        ' becomes "a.wotreplay_1.wotreplay".
        Assert.Equal("2", File.ReadAllText(Path.Combine(папка, "a.wotreplay_1.wotreplay")))
        Directory.Delete(папка, True)
    End Sub

End Class
