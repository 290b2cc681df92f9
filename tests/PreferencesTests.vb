Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' The program settings window and the preferences.xml settings window, driven through
''' the main window's menu and the windows' own click and close routines, in a home folder of the
''' test's own (shortcut folder, Mono's registry store and the settings file live there).
''' </summary>
Public Class PreferencesTests

    ''' <summary>
    ''' The .wotreplay shell key under HKCU\Software\Classes. Its default value names the main verb,
    ''' and aopen, aplay and open are its subkeys.
    ''' </summary>
    Private Const Ключ As String = "Software\Classes\.wotreplay\shell"

    ''' <summary>The tests' home folder starts with no desktop folder; the program makes it.</summary>
    Private Shared Function Ярлык() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "WoT TelriDex.lnk")
    End Function

    Private Shared Function ФайлНастроек() As String()
        ' Only the first line of the boolean settings file is used. It holds "True"/"False" texts
        ' split by "|", whose positions the tests pick with Take and Skip.
        Return Split(File.ReadAllLines(GlobalPref.ФайлБулевыхНастроек)(0), "|")
    End Function

    <Fact>
    Public Sub НастройкиПрограммыПрименяютсяСохраняютсяИЧитаютсяПослеПерезапуска()
        Dim программа As ManualResetEventSlim = Nothing
        ' The event comes back through the ByRef argument, and the test waits on it to see the
        ' program end.
        Dim окно = ЗапуститьПрограммуДо(программа)
        Assert.False(GlobalPref.WaitIfUpdate)
        Dim настройки As frm_UI_Preferences = Nothing
        окно.Invoke(Sub()
                        окно.НастройкиToolStripMenuItem3.PerformClick()
                        настройки = Application.OpenForms.OfType(Of frm_UI_Preferences).First()
                        ' Clicking the four labels turns the first four options on;
                        ' ЗакрытьНастройки then applies and saves them.
                        For Each надпись In {настройки.Label_01, настройки.Label_02, настройки.Label_03, настройки.Label_04}
                            настройки.ЩёлкнутЭлементИнтерфейса(надпись)
                        Next
                        настройки.ЗакрытьНастройки()
                    End Sub)

        ' The shortcut is read as text lines and must carry a TargetPath line naming the program's
        ' executable.
        Assert.Contains("TargetPath=" & Application.ExecutablePath, File.ReadAllLines(Ярлык()))
        Assert.Equal("aplay", Registry.CurrentUser.OpenSubKey(Ключ).GetValue(""))
        Assert.EndsWith("""%1"" ", CStr(Registry.CurrentUser.OpenSubKey(Ключ & "\aopen\command").GetValue("")))
        ' The first four file entries are True and the fifth is still False.
        Assert.Equal({"True", "True", "True", "True", "False"}, ФайлНастроек().Take(5))

        ' A restart reads the file back into the window's toggles. (The program's modules are
        ' touched on its own thread only, where their first use makes its windows.)
        Dim прочитано As Boolean() = Nothing
        окно.Invoke(Sub()
                        ' Both globals are cleared first, so the values read back must come from
                        ' the file.
                        Mod_Глобальный.pref_ярлыкНаСтоле = False
                        Mod_Глобальный.pref_показыватьЧистыеСереброИОпыт = False
                        ЗагрузитьНастройки()
                        настройки.ПрочестьПеременныеВМассивЧекбоксов()
                        прочитано = prefs.состояниеЧекбоксов_UI_Preferences.Take(7).ToArray()
                    End Sub)
        Assert.Equal({False, True, True, True, True, False, False}, прочитано)

        ' Switching the shortcut off removes every shortcut to the program, under any name, and
        ' only those.
        Dim рабочийСтол = Path.GetDirectoryName(Ярлык())
        ' A second shortcut to the program under another name, plus a shortcut text aimed at
        ' another target that must survive.
        File.Copy(Ярлык(), Path.Combine(рабочийСтол, "копия.lnk"))
        File.WriteAllText(Path.Combine(рабочийСтол, "чужой.lnk"), "TargetPath=/other.exe")
        окно.Invoke(Sub()
                        окно.НастройкиToolStripMenuItem3.PerformClick()
                        ' Clicking the three pictures turns options 1–3 off again.
                        For Each картинка In {настройки.PictureBox_01, настройки.PictureBox_02, настройки.PictureBox_03}
                            настройки.ЩёлкнутЭлементИнтерфейса(картинка)
                        Next
                        настройки.ЗакрытьНастройки()
                    End Sub)
        ' Both shortcuts to the program are gone, while the foreign one stays.
        Assert.Equal({Path.Combine(рабочийСтол, "чужой.lnk")}, Directory.GetFiles(рабочийСтол))
        Assert.Null(Registry.CurrentUser.OpenSubKey(Ключ & "\aopen"))
        Assert.Null(Registry.CurrentUser.OpenSubKey(Ключ & "\aplay"))
        ' File entries 1–3 are now False and the fourth is still True.
        Assert.Equal({"False", "False", "False", "True"}, ФайлНастроек().Take(4))

        ' Closing the settings window (Alt+F4) closes the program.
        окно.Invoke(Sub()
                        окно.НастройкиToolStripMenuItem3.PerformClick()
                        настройки.Close()
                    End Sub)
        ' Closing with the form's Close, rather than ЗакрытьНастройки, ends the program, and the
        ' event must be set within 10 s.
        Assert.True(программа.Wait(10000))
    End Sub

    <Fact>
    Public Sub НастройкиPreferencesXmlСохраняютсяИПоказываютсяСнова()
        Dim программа As ManualResetEventSlim = Nothing
        Dim окно = ЗапуститьПрограммуДо(программа)
        Assert.False(GlobalPref.WaitIfUpdate)
        Dim видны As New List(Of Boolean)
        окно.Invoke(Sub()
                        окно.НастройкиКлиентаИгрыToolStripMenuItem.PerformClick()
                        Dim ф = Application.OpenForms.OfType(Of frm_UI_prefs_XML).First()
                        видны.Add(ф.Label_02.Visible)
                        ф.ЩёлкнутЭлементИнтерфейса(ф.Label_01)
                        ф.ЩёлкнутЭлементИнтерфейса(ф.Label_02)
                        ф.ЩёлкнутЭлементИнтерфейса(ф.PictureBox_03)
                        видны.AddRange({ф.Label_02.Visible, ф.Label_03.Visible, ф.Label_As_Button2.Visible})
                        ф.ЗакрытьНастройки()
                        ' The protection global is cleared before the reload, so the visibility
                        ' seen afterwards comes from the saved file.
                        Mod_Глобальный.pref_защититьБоевойФайлНастроек = False
                        ЗагрузитьНастройки()
                        ф.ПрочестьПеременныеВМассивЧекбоксов()
                        окно.НастройкиКлиентаИгрыToolStripMenuItem.PerformClick()
                        видны.Add(ф.Label_03.Visible)
                        ф.ЗакрытьНастройки()
                    End Sub)

        ' Options 2 and 3 show only under option 1; no templates here, so no reset button.
        Assert.Equal({False, True, True, False, True}, видны)
        ' Skip(5).Take(3) checks the file's sixth to eighth entries, the three options set in this
        ' window.
        Assert.Equal({"True", "True", "True"}, ФайлНастроек().Skip(5).Take(3))
        окно.Invoke(Sub() окно.Close())
        Assert.True(программа.Wait(10000))
    End Sub

    <Fact>
    Public Sub СнятиеАссоциацииОставляетКомандуИгрыАГлавныйГлаголСледуетЗаВоспроизведением()
        ' The game's own open command exists before the program associates itself.
        Registry.CurrentUser.CreateSubKey(Ключ & "\open\command").SetValue("", "game.exe ""%1""")
        Reestr(True, False)
        ' Reestr(True, False) makes aopen the main verb, and Reestr(True, True) then switches it
        ' to aplay.
        Assert.Equal("aopen", Registry.CurrentUser.OpenSubKey(Ключ).GetValue(""))
        Reestr(True, True)
        Assert.Equal("aplay", Registry.CurrentUser.OpenSubKey(Ключ).GetValue(""))
        Reestr(False)
        ' Removing the association deletes only the program's verbs, leaving the game's open
        ' command exactly as it was.
        Assert.Equal({"open"}, Registry.CurrentUser.OpenSubKey(Ключ).GetSubKeyNames())
        Assert.Equal("game.exe ""%1""", Registry.CurrentUser.OpenSubKey(Ключ & "\open\command").GetValue(""))
        ' Cleanup, so other tests start with no .wotreplay key.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\.wotreplay")
    End Sub

    <Fact>
    Public Sub СохранениеОставляетНепрочитаннойНастройкеЕёЗначениеПоУмолчанию()
        Dim настройки As New My.MySettings
        ' Only this one setting is read before Save.
        Dim прочитана = настройки.bSilentUpdate
        настройки.Save()
        ' A fresh settings object still finds the default host after Save, so a setting never read
        ' isn't saved over with an empty value.
        Assert.Equal("updates.example", New My.MySettings().sUpdatesHost)
    End Sub

    <Fact>
    Public Sub ОтложенныйФайлНастроекИгры_ВозвращаетсяИБезПапкиШаблонов()
        Dim папкаИгры As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net", "WorldOfTanks")
        Directory.CreateDirectory(папкаИгры)
        Dim настройки As String = Path.Combine(папкаИгры, "preferences.xml")
        ' The real content sits in hidden_preferences.xml and a template in preferences.xml, the
        ' state while protection is active.
        File.WriteAllText(Path.Combine(папкаИгры, "hidden_preferences.xml"), "<root>original</root>")
        File.WriteAllText(настройки, "<root>template</root>")
        Dim шаблоны As String = GlobalPref.ПутьИзменяемыхФайловPreferencesXml
        Try
            ' The protection switch of the preferences.xml window; the templates folder not made yet.
            Mod_Глобальный.pref_защититьБоевойФайлНастроек = True
            ' A random path that is never created, so startup handling runs without a templates
            ' folder.
            GlobalPref.ПутьИзменяемыхФайловPreferencesXml = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
            Call New cls_PreferencesXml().ОбработатьПриЗапускеПрограммы()
        Finally
            ' The globals are restored even on failure, since other tests share them.
            Mod_Глобальный.pref_защититьБоевойФайлНастроек = False
            GlobalPref.ПутьИзменяемыхФайловPreferencesXml = шаблоны
        End Try
        ' Startup handling has put the original content back in place of the template.
        Assert.Equal("<root>original</root>", File.ReadAllText(настройки))
        ' Deleted so other tests don't find a leftover preferences.xml.
        File.Delete(настройки)
    End Sub

End Class
