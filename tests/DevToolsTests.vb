Imports System.Threading

''' <summary>
''' The developer tools, opened as the developer menu of the main window opens them (the menu itself
''' stays hidden: the developer-mode check refuses), on replays made by the tests.
''' </summary>
Public Class DevToolsTests

    ''' <summary>
    ''' Clicks the menu item on the UI thread and returns the one open form of type T. Single fails
    ''' if none or several are open, so each test closes what it opens.
    ''' </summary>
    Private Shared Function ОткрытьЧерезМеню(Of T As Form)(окно As frm_UI_Main, пункт As ToolStripMenuItem) As T
        Return НаФорме(окно, Function()
                                 пункт.PerformClick()
                                 Return Application.OpenForms.OfType(Of T).Single()
                             End Function)
    End Function

    ''' <summary>
    ''' Starts the program on файл and waits until that file is the current replay and the
    ''' background read is idle. Only then do the developer forms see its data.
    ''' </summary>
    Private Shared Function ПрограммаНаРеплее(файл As String) As frm_UI_Main
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(файл)
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = файл AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy))
        Return окно
    End Function

    <Fact>
    Public Sub ПоискВJson_НаходитЗначение_ИПоказываетКлючиCommonTags()
        ' Takes the first path of a fresh test folder by default string order.
        Dim окно = ПрограммаНаРеплее(Directory.GetFiles(НоваяПапкаРеплеев()).Min())
        Dim поиск = ОткрытьЧерезМеню(Of Frm_DEV_JsonObjectsSearcher)(окно, окно.JsonObjectsSearcherToolStripMenuItem)
        ' Searches the values for Karelia. The result text is read after the radio button goes
        ' back to names, and the assertions below need it to still hold the values search.
        Dim найдено = НаФорме(поиск, Function()
                                          поиск.RadioButton_В_значениях.Checked = True
                                          поиск.TextBox1.Text = "Karelia"
                                          поиск.Button_Search.PerformClick()
                                          поиск.RadioButton_В_названиях.Checked = True
                                          Return поиск.RichTextBox1.Text
                                      End Function)
        Assert.Contains("Словарь ""ReplayObjects(0)""", найдено)
        Assert.Contains("Кортеж ""mapDisplayName"" = Karelia", найдено)
        ' Only value matches are listed, so mapName must not appear.
        Assert.DoesNotContain("mapName", найдено)
        ' ListBox2 lists the keys, and arenaUniqueID must be among them.
        Assert.Contains("arenaUniqueID", НаФорме(поиск, Function() поиск.ListBox2.Items.Cast(Of String).ToList()))
        поиск.Invoke(Sub() поиск.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub СкриншотерМиникарты_ОткрываетсяИПроверяетБазуОбъектов()
        Dim окно = ЗапуститьПрограмму()
        окно.BeginInvoke(Sub() окно.FrmDEVMiniMapScreenshoterToolStripMenuItem.PerformClick())
        ' The message box text, returned by the dialog helper.
        Assert.Equal("Не удается подключить БД объектов карт", ЗакрытьДиалог())
        ' The form's own closing reads the main window, so it ends before the main window closes.
        Assert.True(ЖдатьПока(Function() Not форма_frm_DEV_MiniMapScreenshoter_наЭкране))
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub СканерРеплеев_СчитаетПрочитанные_ИСобираетНеизвестные_typeCompDescr()
        Dim папка = НоваяПапкаРеплеев()
        ' Enemy3's T-34-85 under a code the vehicle table does not have.
        ЗаписатьРеплей(Path.Combine(папка, "unknown.wotreplay"), {Старт(), Итоги().Replace("""typeCompDescr"": 1793", """typeCompDescr"": 99999")})
        ' папка_typeCompDescr is shared state. It is pointed at a folder beside the test folder
        ' and set back right after the scan, before any assertion can fail.
        Dim прежняяПапка = папка_typeCompDescr
        папка_typeCompDescr = папка & "_typeCompDescr"
        Dim окно = ЗапуститьПрограмму()
        Dim сканер = НаФорме(окно, Function()
                                       окно.ОткрытьФормуСканированияРеплеев()
                                       Return Application.OpenForms.OfType(Of frm_DEV_ReplaysScanner).Single()
                                   End Function)
        сканер.Invoke(Sub() сканер.DragNDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, {папка}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
        Dim итог = ЗакрытьДиалог()
        папка_typeCompDescr = прежняяПапка
        ' Four files, three of them replays (the fourth is broken).
        Assert.Contains("Проверено: 4" & vbNewLine & "Внесено в базу: 3", итог)
        ' Only the unknown code gets a file, named after the code.
        Assert.Equal({"99999.txt"}, Directory.GetFiles(папка & "_typeCompDescr").Select(Function(ф) Path.GetFileName(ф)).ToArray())
        ' Its text is the vehicle id that carried the code in the results block.
        Assert.Equal("ussr-R07_T-34-85", File.ReadAllText(Path.Combine(папка & "_typeCompDescr", "99999.txt")))
        сканер.Invoke(Sub() сканер.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПоискУникальных_КопируетРеплеиСРазнымиПараметрами_ПаузаДержитПоиск()
        Dim папка = НоваяПапкаРеплеев()
        ' Sorted so that файлы(0), (1) and (2) are fixed for the checks below.
        Dim файлы = Directory.GetFiles(папка).OrderBy(Function(ф) ф).ToArray()
        Dim другойСервер = Path.Combine(папка, "server.wotreplay")
        ' Three vehicles overturned (death reason 7): enough for that reason's top.
        ЗаписатьРеплей(Path.Combine(папка, "map.wotreplay"), {Старт(карта:="02_malinovka"), Итоги().Replace("""deathReason"": -1", """deathReason"": 7")})
        ЗаписатьРеплей(другойСервер, {Старт(сервер:="RU5"), Итоги()})
        ' A .weblink file beside the first replay. Its trailing number reappears in the keys
        ' table.
        File.WriteAllText(файлы(0) & ".weblink", "http://wotreplays.ru/site/download/4242")
        Dim цель = папка & "_out"
        ' Unique replays are copied under this folder of the target.
        Dim уникальные = Path.Combine(цель, "Уникальные реплеи")

        Dim окно = ЗапуститьПрограмму()
        Dim поиск = ОткрытьЧерезМеню(Of frm_DEV_ПоискУникальных)(окно, окно.ПоискУникальныхToolStripMenuItem)
        поиск.Invoke(Sub()
                         поиск.TextBox_Источник.Text = папка
                         поиск.TextBox_Цель.Text = цель
                         ' Only the server tells replays apart.
                         For Each флажок In {поиск.CheckBox1, поиск.CheckBox2, поиск.CheckBox3, поиск.CheckBox4, поиск.CheckBox5, поиск.CheckBox6, поиск.CheckBox7}
                             флажок.Checked = False
                         Next
                         поиск.CheckBox8.Checked = True
                         ' Paused before the start, it stops at the first replay. The start button asks
                         ' for a resume point from its worker thread, a dialog that Mono's Windows Forms
                         ' can deadlock on; the search is started as the rescan starts it, with no prompt.
                         поиск.ПриостановитьПоискКнопкой()
                         ' The private folder properties are set by reflection because the prompt
                         ' that would fill them is skipped.
                         Dim флаги = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                         поиск.GetType().GetProperty("ГдеИскать", флаги).SetValue(поиск, папка)
                         поиск.GetType().GetProperty("КудаСкладывать", флаги).SetValue(поиск, цель)
                         поиск.ЗапуститьПоиск()
                     End Sub)
        ' Paused after its first read: nothing is written until "Далее".
        Assert.True(ЖдатьНаФорме(поиск, Function() поиск.Button_Pause.Enabled AndAlso поиск.BackColor = Color.MistyRose))
        ' Gives the search time to write files if the pause did not hold, so the empty check below
        ' is meaningful.
        Thread.Sleep(500)
        Assert.Empty(Directory.GetFiles(уникальные, "*", SearchOption.AllDirectories))
        поиск.Invoke(Sub() поиск.Button_Pause.PerformClick())
        ' Resuming runs the search to its end, which it reports with a dialog.
        Assert.StartsWith("Задание проверить папку", ЗакрытьДиалог())

        Dim копии = Directory.GetFiles(уникальные, "*.wotreplay", SearchOption.AllDirectories).Select(Function(ф) File.ReadAllBytes(ф)).ToList()
        ' Only the server is compared, so two distinct keys remain and one copy of each is kept.
        Assert.Equal(2, копии.Count)
        Assert.Contains(копии, Function(к) к.SequenceEqual(File.ReadAllBytes(другойСервер)))
        ' The deathReason 7 replay still lands in the overturn top, as one file.
        Assert.Single(Directory.GetFiles(Path.Combine(цель, "Причины уничтожения", "_ТОП", "7_переворот")))
        ' файлы(1) is moved to Неполные inside the source folder.
        Assert.True(File.Exists(Path.Combine(папка, "Неполные", Path.GetFileName(файлы(1)))))
        ' файлы(2) goes to a _bad!_ folder beside the source, under the source folder's name.
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(папка), "_bad!_", Path.GetFileName(папка), Path.GetFileName(файлы(2)))))
        ' The last row of the keys table ends with the server, the number from the .weblink file
        ' and True.
        Assert.EndsWith(vbTab & "ru" & vbTab & "4242" & vbTab & "True" & vbCrLf,
                        File.ReadAllText(Path.Combine(папка, Path.GetFileName(папка) & "_Уникальные ключи реплеев.txtxls")))
        поиск.Invoke(Sub() поиск.Close())
        окно.Invoke(Sub() окно.Close())
        ' The search keeps its folders next to the program.
        File.Delete(Path.Combine(Application.StartupPath, "файлИсточникаПоиска.ini"))
        ' The search writes both .ini files beside the program, so they are removed here.
        File.Delete(Path.Combine(Application.StartupPath, "файлПапкиКудаСохранять.ini"))
    End Sub

    <Fact>
    Public Sub СборщикPreferencesXml_ОткладываетФайл_СохраняетКопии_ИВозвращаетФайл()
        ' The client's folder under the roaming application data.
        Dim папкаWot = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks")
        Dim файл = Path.Combine(папкаWot, "preferences.xml")
        Directory.CreateDirectory(папкаWot)
        File.WriteAllText(файл, "<root><version>45</version></root>")
        НаПотокеОкон(Sub()
                         Dim сборщик As New frm_DEV_СборщикPreferencesXml
                         сборщик.Show()
                         ' Showing the collector moves the client's file away.
                         Assert.False(File.Exists(файл))
                         ' The client writes a fresh file; the playback's own file guard leaves it to the collector.
                         File.WriteAllText(файл, "<root><version>7</version></root>")
                         ' The flag is set only around the call and reset after it, so other tests
                         ' see the guard off.
                         pref_защититьБоевойФайлНастроек = True
                         Call New cls_PreferencesXml().ОбработатьПриЗапускеВоспроизведения("боевой")
                         pref_защититьБоевойФайлНастроек = False
                         сборщик.Button_SaveBackup.PerformClick()
                         сборщик.Button_SaveAnalitic.PerformClick()
                         сборщик.Close()
                     End Sub)
        ' Closing the collector puts the original version 45 file back.
        Assert.Equal("<root><version>45</version></root>", File.ReadAllText(файл))
        Dim копии = Path.Combine(папкаWot, "_WoTprefsBackup")
        ' The backup name starts with the version padded to three digits, so 7 gives 007.
        Assert.Equal("<root><version>7</version></root>", File.ReadAllText(Path.Combine(копии, "007_preferences.xml")))
        ' A second copy also carries the client version of the current replay in its name.
        Assert.True(File.Exists(Path.Combine(копии, "007_" & ThisReplay.ClientVersion.ForPlay & "_preferences.xml")))
    End Sub

    <Fact>
    Public Sub ЭкономикаИОпыт_ПоказываетТаблицуТекущегоРеплея()
        Dim окно = ПрограммаНаРеплее(Directory.GetFiles(НоваяПапкаРеплеев()).Min())
        Dim таблица = ОткрытьЧерезМеню(Of Frm_UI_EcoExpResultsPopOver)(окно, окно.EcoExpResultsPopOverToolStripMenuItem)
        ' Copied on the UI thread, so the pixels are read away from the form.
        Dim картинка = НаФорме(таблица, Function() New Bitmap(таблица.BackgroundImage))
        Assert.Equal(картинка.Size, НаФорме(таблица, Function() таблица.ClientSize))
        ' Rows of text on the plain background.
        Dim фон = картинка.GetPixel(картинка.Width - 1, картинка.Height - 1)
        ' More than 5000 pixels must differ from that background.
        Assert.True(Enumerable.Range(0, картинка.Height).Sum(Function(y) Enumerable.Range(0, картинка.Width).Count(Function(x) картинка.GetPixel(x, y) <> фон)) > 5000)
        таблица.Invoke(Sub() таблица.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

End Class
