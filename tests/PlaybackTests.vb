''' <summary>
''' Playing a replay in a game client: the stand-in client (stubs/client, worldoftanks.exe) copied
''' into client folders of the given versions, which prefs\clientpaths names.
''' </summary>
Public Class PlaybackTests

    ''' <summary>
    ''' The game's own settings folder under the user's ApplicationData. The play test writes
    ''' preferences.xml here and checks that hidden_preferences.xml appears while the client runs
    ''' and is gone once it ends.
    ''' </summary>
    Private Shared ReadOnly ПапкаНастроекИгры As String =
        Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net", "WorldOfTanks")

    ''' <summary>
    ''' A folder of client folders Client_A, Client_B, ... with the given version.xml versions (the
    ''' capital letters keep a check on the path's case), named in prefs\clientpaths.
    ''' </summary>
    Private Shared Function ПапкаКлиентов(ParamArray версии As String()) As String
        ' A fresh GUID-named temp folder on each call, so one test's clients and the played.txt
        ' traces they leave never mix with another test's.
        Dim папка As String = Path.Combine(Path.GetTempPath(), "clients_" & Guid.NewGuid().ToString("N"))
        Dim exe As String = Path.Combine(Path.GetDirectoryName(GetType(PlaybackTests).Assembly.Location), "worldoftanks.exe")
        ' Clients are made one per version argument, in argument order: версии(0) goes to
        ' Client_A, версии(1) to Client_B, and so on. Tests reach them later through
        ' ПапкаКлиента(папка, i) with the same index.
        For i = 0 To версии.Length - 1
            Dim клиент As String = ПапкаКлиента(папка, i)
            Directory.CreateDirectory(клиент)
            File.Copy(exe, Path.Combine(клиент, "worldoftanks.exe"))
            ' The version text sits between tab characters inside <version>, with LF line ends. An
            ' example is "<version>\tv.1.14.0.5 #123\t</version>".
            File.WriteAllText(Path.Combine(клиент, "version.xml"), "<version.xml>" & vbLf & vbTab & "<version>" & vbTab & версии(i) & vbTab & "</version>" & vbLf & "</version.xml>")
        Next
        НаПотокеОкон(Sub() File.WriteAllText(GlobalPref.ФайлПутейкКлиентам, папка))
        ' The client-paths file was just overwritten with this one folder. Clients made by earlier
        ' calls therefore drop out of the list, and tests that need more paths rewrite the file
        ' themselves.
        Return папка
    End Function

    Private Shared Function ПапкаКлиента(папка As String, номер As Integer) As String
        ' The letter is counted up from "A": number 0 gives Client_A, 1 gives Client_B and 2 gives
        ' Client_C.
        Return Path.Combine(папка, "Client_" & ChrW(AscW("A") + номер))
    End Function

    ''' <summary>What the stand-in client in that folder was asked to play, and "ended" once it ended.</summary>
    Private Shared Function След(клиент As String) As String()
        Dim файл As String = Path.Combine(клиент, "played.txt")
        ' A client that never ran has no played.txt, and that reads as an empty array. Tests can
        ' therefore poll for Length > 0 until a client starts, and use Assert.Empty for a client
        ' that must stay untouched.
        Return If(File.Exists(файл), File.ReadAllLines(файл), {})
    End Function

    ''' <summary>Starts the program on the replay, by default the finished battle of a new replay folder.</summary>
    Private Shared Function ОткрытьРеплей(ByRef реплей As String) As frm_UI_Main
        ' Passing Nothing picks the one file starting with "20200503" in a new replay folder;
        ' Single throws if there is none or more than one. Because реплей is ByRef, the caller
        ' gets the chosen path back to compare with what the client was asked to play.
        If реплей Is Nothing Then реплей = Directory.GetFiles(НоваяПапкаРеплеев(), "20200503*").Single
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(реплей)
        ' Waits until Play is shown and the BW_mode worker is idle, so the tests' later clicks on
        ' Play are never made while that worker still runs.
        Assert.True(ЖдатьНаФорме(окно, Function() окно.ButtonPlay.Visible AndAlso Not окно.BW_mode.IsBusy))
        Return окно
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its On... method.</summary>
    Private Shared Sub Событие(элемент As Control, метод As String, аргументы As EventArgs)
        ' On... methods are protected members declared on Control, which is why they are looked up
        ' with NonPublic and Instance flags on GetType(Control). A name Control doesn't declare
        ' makes GetMethod return Nothing, and the Invoke then throws NullReferenceException.
        GetType(Control).GetMethod(метод, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(элемент, {аргументы})
    End Sub

    Private Shared Function ОткрытаяФорма(Of T As Form)(главное As frm_UI_Main) As T
        ' SingleOrDefault gives Nothing when no form of type T is open and throws if two are open,
        ' so tests can assert both presence and absence of a window.
        Return НаФорме(главное, Function() Application.OpenForms.OfType(Of T).SingleOrDefault())
    End Function

    <Fact>
    Public Sub Воспроизвести_ЗапускаетПодходящийКлиент_аПослеНегоВозвращаетОкноИPreferencesXml()
        Dim папка As String = ПапкаКлиентов("v.1.13.0.0 #100", "v.1.14.0.5 #123")
        Directory.CreateDirectory(ПапкаНастроекИгры)
        Dim настройки As String = Path.Combine(ПапкаНастроекИгры, "preferences.xml")
        ' A marked preferences.xml whose content must survive the protection switch's move and
        ' restore.
        File.WriteAllText(настройки, "<root>original</root>")
        Dim реплей As String = Nothing
        Dim окно = ОткрытьРеплей(реплей)
        Assert.Equal("1/2", НаФорме(окно, Function() окно.ButtonClients.Text))
        ' The protection switch of the preferences.xml window.
        окно.Invoke(Sub() Mod_Глобальный.pref_защититьБоевойФайлНастроек = True)
        окно.Invoke(Sub() окно.ButtonPlay.PerformClick())

        ' The client is started in the background, so its trace appears only some time after the
        ' click; the test polls for it before checking contents.
        Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 1)).Length > 0))
        Assert.Equal({реплей}, След(ПапкаКлиента(папка, 1)))
        Assert.Empty(След(ПапкаКлиента(папка, 0)))
        ' While the client runs, the original settings content sits in hidden_preferences.xml.
        Assert.Equal("<root>original</root>", File.ReadAllText(Path.Combine(ПапкаНастроекИгры, "hidden_preferences.xml")))

        ' Without a window manager the window's state reads Normal throughout; the restore timer
        ' stops as it sets the window back to Normal, once the client is gone.
        Assert.True(НаФорме(окно, Function() окно.TimerВосстановленияНаЭкран_newUI.Enabled))
        Assert.True(ЖдатьНаФорме(окно, Function() Not окно.TimerВосстановленияНаЭкран_newUI.Enabled, 40))
        ' After the client exits, its trace gains "ended", preferences.xml holds its original
        ' content again, and the hidden copy has been removed.
        Assert.Equal({реплей, "ended"}, След(ПапкаКлиента(папка, 1)))
        Assert.Equal("<root>original</root>", File.ReadAllText(настройки))
        Assert.False(File.Exists(Path.Combine(ПапкаНастроекИгры, "hidden_preferences.xml")))
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ДваПодходящихКлиента_ВыборЗакрываетсяПоEsc_аПоEnterИграетВыбранный()
        ' Two clients with the same version both fit, so Play has to ask which one to use instead
        ' of starting one itself.
        Dim папка As String = ПапкаКлиентов("v.1.14.0.5 #123", "v.1.14.0.5 #123")
        Dim реплей As String = Nothing
        Dim окно = ОткрытьРеплей(реплей)
        окно.Invoke(Sub() окно.ButtonPlay.PerformClick())
        Dim выбор = ОткрытаяФорма(Of frm_UI_ClientSelector)(окно)
        Assert.Equal(2, НаФорме(окно, Function() выбор.DataGridView1.RowCount))
        ' While the selector is open, the main window is hidden. Escape must dispose the selector
        ' and show the main window again, without starting any client.
        Assert.False(НаФорме(окно, Function() окно.Visible))
        окно.Invoke(Sub() Событие(выбор, "OnKeyUp", New KeyEventArgs(Keys.Escape)))
        Assert.True(НаФорме(окно, Function() выбор.IsDisposed AndAlso окно.Visible))

        окно.Invoke(Sub() окно.ButtonPlay.PerformClick())
        выбор = ОткрытаяФорма(Of frm_UI_ClientSelector)(окно)
        окно.Invoke(Sub()
                        выбор.DataGridView1.CurrentCell = выбор.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(с) CStr(с.Cells(0).Value).EndsWith("""Client_B""")).Cells(0)
                        Событие(выбор.DataGridView1, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                    End Sub)
        ' Enter on the grid plays the current row, which was set to the row whose first cell ends
        ' with "Client_B" in quotes. So only Client_B's trace fills, Client_A's stays empty, and
        ' the main window comes back.
        Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 1)).Length > 0))
        Assert.Equal({реплей}, След(ПапкаКлиента(папка, 1)))
        Assert.Empty(След(ПапкаКлиента(папка, 0)))
        Assert.True(НаФорме(окно, Function() выбор.IsDisposed AndAlso окно.Visible))
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub БезПодходящегоКлиента_СообщаетОбЭтом_иОткрываетПапкиКлиентов()
        ПапкаКлиентов("v.1.13.0.0 #100")
        Dim реплей As String = Nothing
        Dim окно = ОткрытьРеплей(реплей)
        Assert.Equal("0/1", НаФорме(окно, Function() окно.ButtonClients.Text))
        ' The message box holds the window thread in its own loop, so Play is posted, not awaited.
        окно.BeginInvoke(Sub() окно.ButtonPlay.PerformClick())
        Dim сообщение As Form = Nothing
        ' The message box's class isn't referenced here, so it is found among the open forms by
        ' its type name. Its text is read from the private field msgbox_text.
        Assert.True(ЖдатьНаФорме(окно, Function()
                                           сообщение = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(ф) ф.GetType().Name = "MessageBoxForm")
                                           Return сообщение IsNot Nothing
                                       End Function))
        Dim текст = CStr(сообщение.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(сообщение))
        Assert.StartsWith("Не могу найти подходящий клиент игры для этого реплея!", текст)
        Assert.Contains("версии 1.14.0.5", текст)
        ' The client paths window must not open while the message is still shown.
        Assert.Null(ОткрытаяФорма(Of frm_UI_ClientPaths)(окно))
        окно.Invoke(Sub() сообщение.Close())
        ' Closing the message is what opens the client paths window.
        Assert.True(ЖдатьНаФорме(окно, Function() Application.OpenForms.OfType(Of frm_UI_ClientPaths).Any(Function(ф) ф.Visible)))
        окно.Invoke(Sub() Application.OpenForms.OfType(Of frm_UI_ClientPaths).Single.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПапкиКлиентов_Перетаскивание_УдалениеСтроки_ЦветаДрева_Легенда_иИгратьВЭтомКлиенте()
        Dim папка As String = ПапкаКлиентов("v.1.13.0.0 #100", "v.1.14.0.5 #123")
        ' An empty subfolder, which is a listed path that holds no client.
        Dim пустая As String = Path.Combine(папка, "Empty")
        Directory.CreateDirectory(пустая)
        ' A path that doesn't exist, written as the only entry before the window opens.
        Dim нет As String = Path.Combine(Path.GetTempPath(), "missing_" & Guid.NewGuid().ToString("N"))
        НаПотокеОкон(Sub() File.WriteAllText(GlobalPref.ФайлПутейкКлиентам, нет))
        Dim реплей As String = Nothing
        Dim окно = ОткрытьРеплей(реплей)
        окно.Invoke(Sub() окно.ButtonClients.PerformClick())
        Dim пути = ОткрытаяФорма(Of frm_UI_ClientPaths)(окно)
        ' Three paths dropped at once: the client folder, Client_B inside it, and the empty
        ' folder.
        Dim брошено As New DataObject(DataFormats.FileDrop, {папка, ПапкаКлиента(папка, 1), пустая})
        окно.Invoke(Sub() пути.DragNDrop(New DragEventArgs(брошено, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))

        ' The file lists the dropped paths in drop order, followed by the entry it held before,
        ' joined with "|".
        Assert.Equal(String.Join("|", папка, ПапкаКлиента(папка, 1), пустая, нет), File.ReadAllText(GlobalPref.ФайлПутейкКлиентам))
        ' Color.Name gives a known colour's name such as "White", and "0" for a colour left unset
        ' (Color.Empty).
        Dim цвета = Function(узел As TreeNode) узел.BackColor.Name & "/" & узел.ForeColor.Name
        НаФорме(окно, Function()
                          Dim узлы = пути.TreeView1.Nodes
                          Assert.Equal(4, узлы.Count)
                          ' The folder of clients: 1.13 found, 1.14 fits the replay.
                          Assert.Equal("White/Black", цвета(узлы(0)))
                          ' The 1.13 child keeps an unset back colour and green text. The fitting
                          ' 1.14 child gets col_4_good as its back colour, with black text.
                          Assert.Equal({"0/Green", col_4_good.Name & "/Black"}, узлы(0).Nodes.Cast(Of TreeNode).Select(цвета))
                          Assert.StartsWith("v.1.13.0.0 #100 (", узлы(0).Nodes(0).Text)
                          ' The 1.14 client again, as a folder of its own: a duplicate.
                          Assert.Equal("Yellow/Green", цвета(узлы(1)))
                          Assert.StartsWith(ПапкаКлиента(папка, 1) & " - v.1.14.0.5 #123 (", узлы(1).Text)
                          ' The empty folder shows red on white text and the missing path white
                          ' with red text, which sets both apart from client nodes.
                          Assert.Equal("Red/White", цвета(узлы(2)))
                          Assert.Equal("White/Red", цвета(узлы(3)))
                          Return True
                      End Function)

        окно.Invoke(Sub() пути.DataGridView1.Rows.RemoveAt(3))
        ' Removing the grid's fourth row (the missing path) rewrites the file at once, and the
        ' tree is rebuilt with three nodes.
        Assert.Equal(String.Join("|", папка, ПапкаКлиента(папка, 1), пустая), File.ReadAllText(GlobalPref.ФайлПутейкКлиентам))
        Assert.Equal(3, НаФорме(окно, Function() пути.TreeView1.Nodes.Count))

        окно.Invoke(Sub() пути.Button1.PerformClick())
        ' Button1 opens the colour legend window.
        Assert.True(НаФорме(окно, Function() ОткрытаяФорма(Of frm_UI_ColorLegend)(окно).Visible))

        окно.Invoke(Sub()
                        Dim узел = пути.TreeView1.Nodes(0).Nodes(1)
                        Событие(пути.TreeView1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, узел.Bounds.X + 5, узел.Bounds.Y + 3, 0))
                        Assert.True(пути.PlayreplayToolStripMenuItem.Available)
                        пути.PlayreplayToolStripMenuItem.PerformClick()
                    End Sub)
        Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 1)).Length > 0))
        Assert.Equal({реплей}, След(ПапкаКлиента(папка, 1)))
        Assert.True(НаФорме(окно, Function() пути.IsDisposed AndAlso окно.Visible AndAlso ОткрытаяФорма(Of frm_UI_ColorLegend)(окно) Is Nothing))
        ' The closed window keeps its folders (Mono removes the grid's rows as it disposes it).
        Assert.Equal(String.Join("|", папка, ПапкаКлиента(папка, 1), пустая), File.ReadAllText(GlobalPref.ФайлПутейкКлиентам))
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ОткрытьИИграть_ИграетРеплейИЗавершаетПрограмму_тожеПослеВыбораКлиента()
        Dim реплей As String = Directory.GetFiles(НоваяПапкаРеплеев(), "20200503*").Single
        ' The count of window errors is taken before the run, so the end can check that no new
        ' ones arose.
        Dim ошибок As Integer = ОшибкиОкон.Count
        Try
            Dim папка As String = ПапкаКлиентов("v.1.14.0.5 #123")
            ' "/play" after the path: with one fitting client the program plays the replay and
            ' ends by itself, so the returned task must finish within 60 s.
            Assert.True(НачатьПрограмму(реплей & " /play").Wait(60000))
            Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 0)).Length > 0))
            Assert.Equal({реплей}, След(ПапкаКлиента(папка, 0)))

            папка = ПапкаКлиентов("v.1.14.0.5 #123", "v.1.14.0.5 #123")
            ' Second run with two fitting clients: the selector opens, and the program waits for a
            ' choice before it can end.
            Dim кончилась = НачатьПрограмму(реплей & " /play")
            Dim выбор As frm_UI_ClientSelector = Nothing
            Assert.True(ЖдатьПока(Function()
                                      выбор = Application.OpenForms.OfType(Of frm_UI_ClientSelector).FirstOrDefault()
                                      ' The selector's handle has to exist before Invoke can run
                                      ' on it, so the test waits for IsHandleCreated, not just for
                                      ' the form.
                                      Return выбор IsNot Nothing AndAlso выбор.IsHandleCreated
                                  End Function, 60))
            выбор.Invoke(Sub() Событие(выбор.DataGridView1, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter))))
            Assert.True(кончилась.Wait(60000))
            Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 0)).Concat(След(ПапкаКлиента(папка, 1))).Any()))
            Assert.Equal(ошибок, ОшибкиОкон.Count)
        Finally
            ' The flag is cleared even when an assertion fails, so later tests don't start in
            ' play-and-close mode.
            playOpenedFileAndClose = False
        End Try
    End Sub

    ''' <summary>
    ''' A replay of "World of Tanks v.1.14.0.0 #7" fits clients 1.14.0.0 and 1.14.0 (a trailing ".0"
    ''' of four numbers is dropped on both sides), not 1.14.0.5; of the two, the one whose
    ''' version.xml names the replay's build plays without asking.
    ''' </summary>
    <Fact>
    Public Sub ВерсииСНулёмСправа_Совпадают_аСборкаРеплеяВыбираетКлиентаБезВопроса()
        ' Client_A is v.1.14.0 #9, Client_B is v.1.14.0.0 #7 and Client_C is v.1.14.0.5 #123.
        Dim папка As String = ПапкаКлиентов("v.1.14.0 #9", "v.1.14.0.0 #7", "v.1.14.0.5 #123")
        Dim реплей As String = Path.Combine(НоваяПапкаРеплеев(), "1.14.0.0.wotreplay")
        ЗаписатьРеплей(реплей, {Старт().Replace("1.14.0.5 #123", "World of Tanks v.1.14.0.0 #7").Replace("1, 14, 0, 5", "1, 14, 0, 0"), Итоги()})
        Dim окно = ОткрытьРеплей(реплей)
        ' "2/3": Client_A and Client_B fit, while Client_C does not.
        Assert.Equal("2/3", НаФорме(окно, Function() окно.ButtonClients.Text))
        окно.Invoke(Sub() окно.ButtonPlay.PerformClick())
        Assert.True(ЖдатьПока(Function() След(ПапкаКлиента(папка, 1)).Length > 0))
        Assert.Equal({реплей}, След(ПапкаКлиента(папка, 1)))
        ' No selector opens; Client_B is played because its build #7 is the replay's.
        Assert.Null(ОткрытаяФорма(Of frm_UI_ClientSelector)(окно))
        окно.Invoke(Sub() окно.Close())
    End Sub

    ''' <summary>
    ''' At the start, the client that the system opens replays with (the registry's command) is
    ''' looked at as well; its version.xml may name no build.
    ''' </summary>
    <Fact>
    Public Sub ПриЗапускеКлиентИзРеестраСВерсиейБезСборки_НеМешаетОткрытьРеплей()
        ' A version.xml with no "#" build part.
        Dim папка As String = ПапкаКлиентов("v.1.14.0.5")
        ' Client_A is registered under HKCU as the open command for .wotreplay: the exe path in
        ' quotes, then "%1" for the file.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "",
                                      """" & Path.Combine(ПапкаКлиента(папка, 0), "worldoftanks.exe") & """ ""%1""")
        ОшибкиОкон.Clear()
        Try
            loadingComplete = False
            Dim реплей As String = Nothing
            Dim окно = ОткрытьРеплей(реплей)
            окно.Invoke(Sub() окно.Close())
            Assert.Empty(ОшибкиОкон)
        Finally
            ' The whole open verb is deleted afterwards, so later tests don't find this client
            ' through the registry.
            My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\.wotreplay\shell\open")
        End Try
    End Sub

End Class
