' Turns a drop of a folder, a replay file, a replays.mdb database or a text list of paths into one
' replay path, reads that replay off the window thread, then draws the result view and the
' folder-navigation buttons and may start playback. For a folder drop, two BackgroundWorkers run
' one after the other: BW_проверкаПапки only picks dropFileName, and its completion handler starts
' СчитатьИнфуИзРеплея, whose completion handler draws. Form fields carry data between these steps:
' dropFileName, папкаДляПроверки, режимигры, ОжидаюМаршрут, ПриостановитьСкачиваниеСтатистики, and
' ThisReplay, which every drawing method reads. Timer_Маршрут_и_чат waits until the replay's
' binary part is processed before showing routes and chat. Playback picks a game client from
' arrTempPaths, launches it with the replay path, and then either minimizes or closes the form.
Imports System.ComponentModel

Namespace source
Partial Public Class frm_UI_Main
    Inherits Form

    ''' <summary>
    ''' Set to 10 when playback starts, together with starting TimerВосстановленияНаЭкран_newUI;
    ''' while that timer runs, ЗапуститьВоспроизведениеРеплея returns at once.
    ''' </summary>
    Public Property отсчётДоВосстановленияНаЭкран As Integer

    'Helpers
    Public Sub DragNDrop(e As DragEventArgs)
        ' A second RunWorkerAsync on a busy BackgroundWorker throws, so drops are refused while a
        ' folder is being scanned or a replay is being read.
        If BW_проверкаПапки.IsBusy = True Or СчитатьИнфуИзРеплея.IsBusy = True Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        Dim arr() As String
        Dim i As Integer

        'Перетасаскиваем файл или папку
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first dropped path is used; any other selected items are ignored.
            arr = e.Data.GetData(DataFormats.FileDrop, True)
            Dim s = arr(0)
            ' Cleared before dispatch; a folder scan that finds no replay leaves it as it is here.
            dropFileName = ""

            'Перетаскиваем папку
            If IO.Directory.Exists(s) Then
                папкаДляПроверки = s
                ПроверитьДропнутуюПапку()

            ElseIf IO.File.Exists(s) = True Then
                'Перетаскиваем реплей
                If InStr(LCase(s), ".wotreplay") Then
                    ' The match is a substring test on the lower-cased path, so a name ending in
                    ' .wotreplay.moulage also lands here.
                    dropFileName = s
                    НачатьСчитываниеРеплея()

                    'Подключаем базу реплеев
                ElseIf InStr(LCase(s), "replays.mdb") > 1 Then
                    ' The "> 1" test means the name must not start at the first character. The
                    ' form hides while the Yes/No box is up: on Yes it stays hidden and the
                    ' replay-scanning form opens, on No it reappears.
                    Me.Hide()
                    If MsgBox("Подключить эту БД?" & vbNewLine & s, MsgBoxStyle.YesNo, "Подключение БД") = MsgBoxResult.Yes Then
                        НазначитьБД(s)
                        ОткрытьФормуСканированияРеплеев()
                    Else
                        Me.Show()
                    End If
                End If
            End If

            'Перетаскиваем список файлов
        ElseIf e.Data.GetDataPresent(DataFormats.Text) Then

            ' Split breaks the text on CR LF, so each line is one candidate path; lines separated
            ' only by LF stay joined into one string.
            Dim strarr() As String = Split((e.Data.GetData(DataFormats.Text, True)), vbNewLine)
            Dim strCount As Integer = strarr.Count - 1

            ' Stops at the first line naming a replay or an existing folder; a folder starts a folder
            ' scan.
            For i = 0 To strCount
                Dim s = strarr(i)

                ' Replay lines are taken without checking that the file exists; only folder lines
                ' are tested on disk.
                Dim ReplayInStr As Integer = InStr(LCase(s), ".wotreplay")
                If ReplayInStr > 0 Then
                    dropFileName = s
                    НачатьСчитываниеРеплея()
                    Exit For

                ElseIf IO.Directory.Exists(s) Then
                    папкаДляПроверки = s
                    ПроверитьДропнутуюПапку()
                    Exit For
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Runs on the window thread: it hides the result pictures, starts the dots animation and hands
    ''' the directory listing to BW_проверкаПапки. The caller must make sure that worker is not
    ''' busy, as DragNDrop does.
    ''' </summary>
    Public Sub ПроверитьДропнутуюПапку()
        ОчиститьФорму(False)
        Label_проверкаПапки.Visible = True
        Timer_проверкиПапки.Start()
        BW_проверкаПапки.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Synchronous version of a folder drop: it reads and draws the first .wotreplay file, then
    ''' looks for clients, all on the calling thread without either BackgroundWorker. Unlike
    ''' BW_проверкаПапки, it has no fallback to .wotreplay.moulage files, and it leaves dropFileName
    ''' untouched.
    ''' </summary>
    Public Sub ПсевдоДроп(folder As String)
        ОчиститьФорму(False)

        Dim fils As New List(Of String)
        ' Directory.GetFiles returns paths in no guaranteed order, so fils(0) is whichever file
        ' the file system lists first.
        fils.AddRange(IO.Directory.GetFiles(folder, "*.wotreplay"))

        If fils.Count > 0 Then
            ФайлыВПапке(fils(0))
            ПрочестьФайлКакРеплей(fils(0), GlobalPref.ReadModes.ForUI)
            РисуемРезультатБоя()
            play.НайтиВсехКлиентов()
            play.НайтиКлиентаДляРеплея()
        Else
            Label_ПеретащитеРеплей.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ПсевдоДроп but with a list from the caller, so the caller decides which file
    ''' comes first and which files count.
    ''' </summary>
    Public Sub ПсевдоДроп_2021(fils As List(Of String))
        ОчиститьФорму(False)

        If fils.Count > 0 Then
            ФайлыВПапке(fils(0))

            ПрочестьФайлКакРеплей(fils(0), GlobalPref.ReadModes.ForUI)
            РисуемРезультатБоя()
            play.НайтиВсехКлиентов()
            play.НайтиКлиентаДляРеплея()
        Else
            Label_ПеретащитеРеплей.Visible = True
        End If
    End Sub

    'Contol_Handlers
    Private Sub Timer_проверкиПапки_Tick(sender As Object, e As EventArgs) Handles Timer_проверкиПапки.Tick
        ' fdots cycles through 0 to 14 and then wraps. Space(n) with its spaces replaced gives n
        ' dots, so fdots 3 shows "Сканирую папку...".
        If fdots = 14 Then
            fdots = 0
        Else
            fdots += 1
        End If
        Label_проверкаПапки.Text = "Сканирую папку" & Replace(Space(fdots), " ", ".")
    End Sub
    Private Sub BW_проверкаПапки_DoWork(sender As Object, e As DoWorkEventArgs) Handles BW_проверкаПапки.DoWork
        ' Runs on a worker thread and touches no controls; its only output is dropFileName, which
        ' the completion handler hands to the replay read.
        Dim filsInDir() As String = IO.Directory.GetFiles(папкаДляПроверки, "*.wotreplay")

        If filsInDir.Count > 0 Then
            dropFileName = filsInDir(0)

        Else
            ' Used only when the folder has no plain .wotreplay file; if neither pattern matches,
            ' dropFileName is not assigned.
            filsInDir = IO.Directory.GetFiles(папкаДляПроверки, "*.wotreplay.moulage")
            If filsInDir.Count > 0 Then
                dropFileName = filsInDir(0)
            End If
        End If

    End Sub
    Private Sub BW_проверкаПапки_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BW_проверкаПапки.RunWorkerCompleted
        ' Back on the window thread, so it may touch the label and start the second worker. The
        ' replay read follows every folder scan, whatever the scan found.
        Timer_проверкиПапки.Stop()
        Label_проверкаПапки.Visible = False
        НачатьСчитываниеРеплея()
    End Sub

    'Public_Helpers
    Public Sub НачатьСчитываниеРеплея()
        ОчиститьФорму(False)

        ПриостановитьСкачиваниеСтатистики = True
        СчитатьИнфуИзРеплея.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Reads dropFileName in ForUI mode on the worker thread. While it runs,
    ''' ПриостановитьСкачиваниеСтатистики stays True, which also keeps Timer_Маршрут_и_чат from
    ''' drawing routes from a half-read replay.
    ''' </summary>
    Private Sub СчитатьИнфуИзРеплея_DoWork(sender As Object, e As DoWorkEventArgs) Handles СчитатьИнфуИзРеплея.DoWork
        ПрочестьФайлКакРеплей(dropFileName, GlobalPref.ReadModes.ForUI)
    End Sub
    ''' <summary>
    ''' The pause flag is cleared before the zero-length check, so the route and chat timer can act
    ''' again even when nothing below is drawn.
    ''' </summary>
    Private Sub СчитатьИнфуИзРеплея_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles СчитатьИнфуИзРеплея.RunWorkerCompleted

        ПриостановитьСкачиваниеСтатистики = False
        ' A zero-length file skips client lookup and drawing; the form stays as ОчиститьФорму left
        ' it.
        If текущийФайлРеплеяНулевойДлины Then Exit Sub

        play.НайтиВсехКлиентов()
        play.НайтиКлиентаДляРеплея()

        ' With playOpenedFileAndClose, playback starts without drawing and
        ' ВоспроизвестиРеплей_newUI then closes the form. playOpenedFile instead draws first, and
        ' it is a one-shot flag, reset before the launch so later reads only draw.
        If playOpenedFileAndClose Then
            ЗапуститьВоспроизведениеРеплея()

        Else
            РисуемРезультатБоя()
            ФайлыВПапке(dropFileName)

            If playOpenedFile = True Then
                playOpenedFile = False
                ЗапуститьВоспроизведениеРеплея()
            End If

            ' The developer tools follow the newly read replay: the minimap screenshoter form gets
            ' ПодкраситьФорму or is closed, depending on dev_предлагатьСкриншотированиеМиникарты,
            ' and a visible economics pop-over is repainted.
            If GlobalPref.РежимРазработчикаВключен Then
                If dev_предлагатьСкриншотированиеМиникарты Then
                    If форма_frm_DEV_MiniMapScreenshoter_наЭкране Then frm_DEV_MiniMapScreenshoter.ПодкраситьФорму()
                Else
                    If форма_frm_DEV_MiniMapScreenshoter_наЭкране Then frm_DEV_MiniMapScreenshoter.Close()
                End If

                If Frm_UI_EcoExpResultsPopOver.Visible Then Frm_UI_EcoExpResultsPopOver.Paint()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Taken from ThisReplay rather than dropFileName, so playback uses the file that was actually
    ''' read, including one read by ПсевдоДроп.
    ''' </summary>
    Public Function ПолучитьПутькРеплею() As String
        Return ThisReplay.FileOnHdd.Adress
    End Function
    ''' <summary>
    ''' Rebuilds FilesInFolder from the folder that holds path and sets the navigation controls from
    ''' path's position in that list. The 10-step and 100-step buttons appear only when more than
    ''' that many files lie in that direction.
    ''' </summary>
    Public Sub ФайлыВПапке(path As String)
        FilesInFolder.Clear()

        Dim fil As New IO.FileInfo(path)
        Dim pp = fil.DirectoryName

        Dim hasBack As Boolean
        Dim hasNext As Boolean
        Dim has10Back As Boolean
        Dim has10Next As Boolean
        Dim has100Back As Boolean
        Dim has100Next As Boolean
        Dim hasFiles As Boolean
        Dim wiilplay As Boolean = False

        If IO.Directory.Exists(pp) Then
            FilesInFolder.AddRange(IO.Directory.GetFiles(pp, "*.wotreplay"))
            ' .wotreplay.moulage files are listed only when the folder has no .wotreplay file at
            ' all, and wiilplay then leaves ButtonPlay's visibility unchanged.
            If FilesInFolder.Count = 0 Then
                FilesInFolder.AddRange(IO.Directory.GetFiles(pp, "*.wotreplay.moulage"))
                wiilplay = True
            End If

        End If

        Dim filsCount = FilesInFolder.Count

        If filsCount > 0 Then

            ' filsCount becomes the last index, so filsCount - ind counts the files after path.
            ' For example, 25 files with path at index 3 give 3 before and 21 after, which shows
            ' ButtonBackward, ButtonForward and ButtonForward10 but neither 100-step button.
            filsCount -= 1

            hasFiles = True

            ' List.IndexOf is an exact, case-sensitive match against the GetFiles output, so path
            ' must be spelled the same way; otherwise ind is -1 and no backward control shows.
            Dim ind = FilesInFolder.IndexOf(path)

            If ind > 0 Then
                ' hasNext tracks the files before path and drives the Backward controls; hasBack
                ' tracks the files after it and drives the Forward controls.
                hasNext = True
                labelBackward.Text = ind
                If ind > 10 Then
                    has10Back = True
                    If ind > 100 Then
                        has100Back = True
                    End If
                End If
            End If

            If filsCount - ind > 0 Then
                hasBack = True
                labelForward.Text = filsCount - ind
                If filsCount - ind > 10 Then
                    has10Next = True
                    If filsCount - ind > 100 Then
                        has100Next = True
                    End If
                End If
            End If

        End If

        labelBackward.Visible = hasNext
        labelForward.Visible = hasBack
        ButtonBackward.Visible = hasNext
        ButtonForward.Visible = hasBack
        ButtonBackward10.Visible = has10Back
        ButtonForward10.Visible = has10Next
        ButtonBackward100.Visible = has100Back
        ButtonForward100.Visible = has100Next
        If wiilplay = False Then ButtonPlay.Visible = hasFiles
        ButtonSorting.Visible = hasFiles

        ' The arrow states are also stored in these fields, paired the same way as the controls
        ' above.
        ButtonForward_Visible = hasBack
        ButtonBackward_Visible = hasNext

    End Sub
    ''' <summary>
    ''' Refreshes whichever secondary window is open for the new replay, closes one whose button the
    ''' new replay does not offer, and brings the chosen window forward. When both windows stay
    ''' open, frm_UI_BattleResult is chosen because it is checked second.
    ''' </summary>
    Public Sub ОбработатьАктивнуюФорму()
        Dim tempForm As Object = Me
        If frm_UI_Chronicle.Visible = True Then
            If ThisReplay.UI_Prefs.ПоказатьКнопкуХроники Then
                frm_UI_Chronicle.ПостроитьЛиниюВремени()
                frm_UI_Chronicle.PictureBox_Routes.Image = ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя
                tempForm = frm_UI_Chronicle
            Else
                frm_UI_Chronicle.Close()
            End If
        End If

        If frm_UI_BattleResult.Visible = True Then
            If ThisReplay.UI_Prefs.ПоказатьКнопкуДеталейБоя Then
                frm_UI_BattleResult.ЗагрузитьКомандныйРезультат()
                tempForm = frm_UI_BattleResult
            Else
                frm_UI_BattleResult.Close()
            End If
        End If

        Dim fil = New IO.FileInfo(Application.ExecutablePath.ToString)
        ' The process name is the executable's file name with its extension text removed; for
        ' example, "app.exe" gives "app".
        Dim procname = Replace(fil.Name, (fil.Extension), "")
        ПоместитьОкноВперед(procname, tempForm)
    End Sub
    ''' <summary>
    ''' Entry point for drawing after a read. It fills every result picture from ThisReplay, then
    ''' ОчиститьФорму(True) shows the standard set and hides the squad and chat controls. After that
    ''' the squad view may be put back, and the buttons are shown.
    ''' </summary>
    Public Sub РисуемРезультатБоя()
        If ThisReplay.FileOnHdd.ThisIsReplay Then

            ' Read before drawing: if the results table was on screen and
            ' pref_помнитьПереключениеНаВзвод is set, the table view is put back afterwards.
            Dim ДоРисования = Label_ТаблицаРезультатов.Visible
            Label_ПеретащитеРеплей.Visible = False

            режимигры = ThisReplay.Arena.RollPrefs.РежимИгры

            Dim clientV As Long = ThisReplay.ClientVersion.LongDigits

            ' Versions compare as one long number; a value exactly equal to the threshold matches
            ' neither branch, so the medals picture and the title are not replaced.
            If clientV < 1040100000000000 Then
                Наложить_1_картинку_с_медалями_До_1_4()
                Наложить_3_название_карты()

            ElseIf clientV > 1040100000000000 Then
                Наложить_1_картинку_с_медалями_После_1_4()
                Наложить_3_название_клиента()

            End If

            Наложить_2_картинки_бойцов(True)
            ' The hover pop-up over the author's and squad's pictures shows their statistics.
            Запустить_ПолучениеРезультатовИгрокаДляАвтораИСовзводных()

            Наложить_4_миникарту()

            Наложить_5_БоевуюЭффективность()

            ОчиститьФорму(True)

            ' Must follow ОчиститьФорму(True), which shows the minimap pictures that the False
            ' view hides again.
            If ДоРисования = True AndAlso pref_помнитьПереключениеНаВзвод Then Наложить_2_картинки_бойцов(False)

            ПоказатьКнопки()
            ОбработатьАктивнуюФорму()

        Else
            Label_ПеретащитеРеплей.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the standard result pictures together, and in both cases hides the squad
    ''' pictures, the squad, team-result and chronicle buttons, and the chat. It also sets
    ''' ОжидаюМаршрут and starts Timer_Маршрут_и_чат, so routes and chat are filled once the binary
    ''' part is ready.
    ''' </summary>
    Public Sub ОчиститьФорму(показатьСтандартныеОБъекты As Boolean)
        PictureBox_Автор_Стандартный.Visible = показатьСтандартныеОБъекты
        PictureBox_КартинкаСМедалями.Visible = показатьСтандартныеОБъекты
        PictureBox_КомуДосталось.Visible = показатьСтандартныеОБъекты
        PictureBox_Миникарта.Visible = показатьСтандартныеОБъекты
        PictureBox_EconomicsCatcher.Visible = показатьСтандартныеОБъекты
        PictureBox_НазваниеКарты.Visible = показатьСтандартныеОБъекты
        Panel_БоеваяЭффективность.Visible = показатьСтандартныеОБъекты

        Button_Взвод.Visible = False
        Button_КомРезультат.Visible = False
        Button_Chronicle.Visible = False

        PictureBox_Автор_Узкий.Visible = False
        PictureBox_Взводный1_Стандартный.Visible = False
        PictureBox_Взводный1_Узкий.Visible = False
        PictureBox_Взводный2_Узкий.Visible = False

        BattleChatBrowser.Visible = False
        Button_BattleChat.Visible = False

        ОжидаюМаршрут = True
        If Timer_Маршрут_и_чат.Enabled = False Then Timer_Маршрут_и_чат.Start()

        ' Only the clearing call before a read looks up the client; the drawing call passes True
        ' and skips it.
        If показатьСтандартныеОБъекты = False Then play.НайтиКлиентаДляРеплея()

    End Sub
    Private Sub Timer_Маршрут_и_чат_Tick(sender As Object, e As EventArgs) Handles Timer_Маршрут_и_чат.Tick
        ' Polls until a route is awaited, no replay read is running and the binary part is
        ' processed. It then stops itself, so each ОчиститьФорму call leads to at most one
        ' routes-and-chat update.
        If ОжидаюМаршрут AndAlso
                ПриостановитьСкачиваниеСтатистики = False AndAlso
                ThisReplay.BinaryPart.IsProcessed = True Then

            Timer_Маршрут_и_чат.Stop()
            ОжидаюМаршрут = False

            PictureBox_Миникарта.Image = ThisReplay.Arena.MapPrefs.СлойМаршрутовДляГлавнойФормы

            ' The chat button appears only when chat content is non-empty; ОчиститьФорму hid it,
            ' so a replay without chat leaves it hidden.
            If ThisReplay.BinaryPart.ChatContent.Count > 0 Then
                BattleChatBrowser.DocumentText = ThisReplay.BinaryPart.ChatContent
                BattleChatBrowser.ScrollBarsEnabled = True

                Button_BattleChat.Text = "Боевой чат"
                Button_BattleChat.Visible = True

            End If

            ' An open packets analyzer is told to load the newly processed replay.
            If frm_DEV_PacketsAnalyzer.Visible Then frm_DEV_PacketsAnalyzer.ЗагрузитьДругойРеплей()

        End If
    End Sub

    'Draw Methods
    Public Sub Наложить_1_картинку_с_медалями_До_1_4()
        верхняяГраницаАчивок = 131
        нижняяГраницаАчивок = 202
        ' The two bounds give a 71-pixel band: 131 to 202 here, 158 to 229 in the post-1.4 layout.
        ' The drawn picture is copied into a new Bitmap, and the PictureBox takes its size.
        Dim btm As New Bitmap(нарисовать.Картинку_сМедалями_До_1_4(режимигры))

        PictureBox_КартинкаСМедалями.Image = btm
        PictureBox_КартинкаСМедалями.Width = btm.Width
        PictureBox_КартинкаСМедалями.Height = btm.Height
        PictureBox_КартинкаСМедалями.Location = New Size(10, 58)
    End Sub
    Public Sub Наложить_1_картинку_с_медалями_После_1_4()
        верхняяГраницаАчивок = 158
        нижняяГраницаАчивок = 229
        Dim btm As New Bitmap(нарисовать.Картинку_сМедалями_После_1_4(режимигры))

        PictureBox_КартинкаСМедалями.Image = btm
        PictureBox_КартинкаСМедалями.Width = btm.Width
        PictureBox_КартинкаСМедалями.Height = btm.Height
        ' The post-1.4 picture sits 10 pixels higher than the pre-1.4 one, at y 48 instead of 58.
        PictureBox_КартинкаСМедалями.Location = New Size(10, 48)
    End Sub

    ''' <summary>
    ''' True gives the map view: author picture, efficiency panel and minimap. False gives the table
    ''' view: the detailed results table with pictures chosen by squad size.
    ''' </summary>
    Public Sub Наложить_2_картинки_бойцов(показатьКарту As Boolean)
        Dim состояние = ThisReplay.Author.Squaders.Count

        ' A training battle is drawn as solo, whatever the squad list holds.
        If режимигры = Global.source.СписокРежимов.ТренировочныйБой Then состояние = 0

        Select Case показатьКарту

            Case False
                BattleChatBrowser.Visible = False
                Label_ТаблицаРезультатов.Text = ThisReplay.RollResult.ПодробнаяТаблицаРезультатов_новыйUI

                Label_ТаблицаРезультатов.Visible = True

                Button_Взвод.Text = "Бой"

                ' 0 shows the author alone, 1 shows the author and one squadmate in standard
                ' pictures, and 2 shows three narrow pictures. Any other count matches no Case and
                ' leaves the pictures as they were.
                Select Case состояние
                    Case 0 'Один боец

                        PictureBox_Автор_Стандартный.Image = нарисовать.СтандартнуюКартинкуБойца(ThisReplay.Author.BattleId)

                        PictureBox_Автор_Стандартный.Visible = True
                        Panel_БоеваяЭффективность.Visible = True

                        PictureBox_Взводный1_Стандартный.Visible = False
                        PictureBox_Автор_Узкий.Visible = False
                        PictureBox_Взводный1_Узкий.Visible = False
                        PictureBox_Взводный2_Узкий.Visible = False

                    Case 1 'По-еще

                        PictureBox_Автор_Стандартный.Image = нарисовать.СтандартнуюКартинкуБойца(ThisReplay.Author.BattleId)
                        PictureBox_Взводный1_Стандартный.Image = нарисовать.СтандартнуюКартинкуБойца(ThisReplay.Author.Squaders(0))

                        PictureBox_Автор_Стандартный.Visible = True

                        Panel_БоеваяЭффективность.Visible = False
                        PictureBox_Взводный1_Стандартный.Visible = True
                        PictureBox_Автор_Узкий.Visible = False
                        PictureBox_Взводный1_Узкий.Visible = False
                        PictureBox_Взводный2_Узкий.Visible = False

                    Case 2 'Троица

                        PictureBox_Автор_Узкий.Image = нарисовать.УзкуюКартинкуБойца(ThisReplay.Author.BattleId)
                        PictureBox_Взводный1_Узкий.Image = нарисовать.УзкуюКартинкуБойца(ThisReplay.Author.Squaders(0))
                        PictureBox_Взводный2_Узкий.Image = нарисовать.УзкуюКартинкуБойца(ThisReplay.Author.Squaders(1))

                        PictureBox_Автор_Стандартный.Visible = False

                        Panel_БоеваяЭффективность.Visible = False
                        PictureBox_Взводный1_Стандартный.Visible = False
                        PictureBox_Автор_Узкий.Visible = True
                        PictureBox_Взводный1_Узкий.Visible = True
                        PictureBox_Взводный2_Узкий.Visible = True

                End Select

            Case True

                ' The False view hid the chat browser; it returns only when Button_BattleChat
                ' reads "Миникарта".
                If Button_BattleChat.Text = "Миникарта" Then BattleChatBrowser.Visible = True

                PictureBox_Автор_Стандартный.Image = нарисовать.СтандартнуюКартинкуБойца(ThisReplay.Author.BattleId)

                PictureBox_Автор_Стандартный.Visible = True

                Panel_БоеваяЭффективность.Visible = True

                PictureBox_Взводный1_Стандартный.Visible = False

                PictureBox_Автор_Узкий.Visible = False
                PictureBox_Взводный1_Узкий.Visible = False
                PictureBox_Взводный2_Узкий.Visible = False

                Label_ТаблицаРезультатов.Visible = False

                ' For example, two squadmates give "Взвод  +2"; a solo or training battle gives
                ' "Инфо".
                If состояние > 0 Then
                    Button_Взвод.Text = "Взвод  +" & состояние
                Else
                    Button_Взвод.Text = "Инфо"
                End If

        End Select

        PictureBox_Миникарта.Visible = показатьКарту
        PictureBox_EconomicsCatcher.Visible = показатьКарту
    End Sub

    Public Sub Наложить_3_название_карты()
        PictureBox_НазваниеКарты.Image = нарисовать.НазваниеКарты()
    End Sub
    Public Sub Наложить_3_название_клиента()
        PictureBox_НазваниеКарты.Image = нарисовать.НазваниеКлиента_2(режимигры)
    End Sub

    Public Sub Наложить_4_миникарту()
        PictureBox_Миникарта.BackgroundImage = нарисовать.Блок_с_миникартой()
        ' A blank 100×100 Bitmap starts fully transparent, so only the minimap background shows
        ' until Timer_Маршрут_и_чат puts the routes layer here.
        PictureBox_Миникарта.Image = New Bitmap(100, 100)
        PictureBox_EconomicsCatcher.Image = нарисовать.Блок_СеребраОпыта_СлеваОтМиникарты()
        ' The credits block's pop-up, drawn here on the window thread like the rest and not by the
        ' read worker: GDI+ objects such as the shared fonts are not for two threads at once.
        ThisReplay.UI_Prefs.PopUpEconomics = нарисовать.ЭкономикуОпыт()
    End Sub

    Public Sub Наложить_5_БоевуюЭффективность()
        Select Case ThisReplay.Arena.RollPrefs.РежимИгры
            Case Global.source.СписокРежимов.ЛинияФронта

                PictureBox_КомуДосталось.Image = нарисовать.БоевуюЭффективностьЛинииФронта()

            Case Global.source.СписокРежимов.БитваБлогеров2020

                ' Composes the panel image: the opposing blogger picture is drawn first, then the
                ' efficiency picture at (1,1) on top, so the efficiency picture covers the blogger
                ' wherever they overlap.
                Dim bmp As New Bitmap(Panel_БоеваяЭффективность.Width - 5, Panel_БоеваяЭффективность.Height - 5)
                Dim bmp2 As New Bitmap(нарисовать.БоевуюЭффективность())

                Dim чужаяКоманда As String
                ' The opposing team comes from the author's team string: "1" gives "2", and any
                ' other value gives "1".
                If ThisReplay.Author.Team = "1" Then
                    чужаяКоманда = "2"
                Else
                    чужаяКоманда = "1"
                End If
                Dim кодБлогерачужойкоманды As Integer = ThisReplay.Arena.TeamPrefs(чужаяКоманда).КодБлогера
                Dim bmp3 As New Bitmap(ПолучитьКартинкуБлогера2020(кодБлогерачужойкоманды))

                Using g As Graphics = Graphics.FromImage(bmp)

                    Using bmpBlogerFromTeam As New Bitmap(bmp3)
                        ' Drawn at 83×154 starting 90 pixels from the right and 130 from the
                        ' bottom, so it ends 7 pixels short of the right edge and its lowest 24
                        ' pixels fall outside the bitmap.
                        g.DrawImage(bmpBlogerFromTeam, bmp.Width - 90, bmp.Height - 130, 83, 154)
                    End Using


                    Using bmpTemp2 As New Bitmap(bmp2)
                        g.DrawImage(bmpTemp2, 1, 1, bmp2.Width, bmp2.Height)
                    End Using
                End Using

                PictureBox_КомуДосталось.Image = bmp

            Case Global.source.СписокРежимов.БитваБлогеров2021

                ' Same composition as the 2020 case, with the blogger picture from
                ' ПолучитьКартинкуБлогера2021.
                Dim bmp As New Bitmap(Panel_БоеваяЭффективность.Width - 5, Panel_БоеваяЭффективность.Height - 5)
                Dim bmp2 As New Bitmap(нарисовать.БоевуюЭффективность())

                Dim чужаяКоманда As String
                If ThisReplay.Author.Team = "1" Then
                    чужаяКоманда = "2"
                Else
                    чужаяКоманда = "1"
                End If
                Dim кодБлогерачужойкоманды As Integer = ThisReplay.Arena.TeamPrefs(чужаяКоманда).КодБлогера
                Dim bmp3 As New Bitmap(ПолучитьКартинкуБлогера2021(кодБлогерачужойкоманды))

                Using g As Graphics = Graphics.FromImage(bmp)

                    Using bmpBlogerFromTeam As New Bitmap(bmp3)
                        g.DrawImage(bmpBlogerFromTeam, bmp.Width - 90, bmp.Height - 130, 83, 154)
                    End Using


                    Using bmpTemp2 As New Bitmap(bmp2)
                        g.DrawImage(bmpTemp2, 1, 1, bmp2.Width, bmp2.Height)
                    End Using
                End Using

                PictureBox_КомуДосталось.Image = bmp

            Case Else

                ' For other modes, the per-replay setting chooses between the list layout and the
                ' standard efficiency picture.
                If ThisReplay.UI_Prefs.РисоватьБоевуюЭффективностьПоСпискам Then
                    PictureBox_КомуДосталось.Image = нарисовать.БоевуюЭффективностьПоСпискам()

                Else
                    PictureBox_КомуДосталось.Image = нарисовать.БоевуюЭффективность()

                End If

        End Select

    End Sub

    Public Sub ПоказатьКнопки()
        Button_КомРезультат.Visible = ThisReplay.UI_Prefs.ПоказатьКнопкуДеталейБоя
        Button_Chronicle.Visible = ThisReplay.UI_Prefs.ПоказатьКнопкуХроники

        ' The squad button is offered only for full replays, and ПодкраситьКнопкуВзвода then runs
        ' for it.
        If ThisReplay.FileOnHdd.IsFullReplay Then
            Button_Взвод.Visible = True
            ПодкраситьКнопкуВзвода()
        End If
    End Sub
    ''' <summary>
    ''' With no candidate client, it shows a message and opens frm_UI_ClientPaths, and with one it
    ''' launches that client. With several, it matches ClientVersion.Basic against arrTempXmlVers
    ''' and launches only when exactly one version matches; otherwise it opens the selector.
    ''' </summary>
    Public Sub ЗапуститьВоспроизведениеРеплея()
        If TimerВосстановленияНаЭкран_newUI.Enabled = True Then Exit Sub
        путьКлиентаВоспроизводящегоРеплей = ""
        Select Case arrTempPaths.Count
            Case 0
                Dim st = "Не могу найти подходящий клиент игры для этого реплея!"

                ' The required version is added to the message only when ClientVersion.ForPlay is
                ' non-empty.
                If ThisReplay.ClientVersion.ForPlay <> "" Then st &= Chr(13) & Chr(10) &
                "Требуется клиент ""World of Tanks"" версии " & ThisReplay.ClientVersion.ForPlay & Chr(13) & Chr(10) &
                "Укажи его местоположение в следующем окне..."

                MsgBox(st, vbExclamation, Nothing)
                frm_UI_ClientPaths.Show()
            Case 1
                Dim client As String = arrTempPaths(0)
                ВоспроизвестиРеплей_newUI(client)
            Case Is > 1
                Dim reqWoTVer = ThisReplay.ClientVersion.Basic
                ' arrTempXmlVers runs in step with arrTempPaths: the version at index i belongs to
                ' the path at index i, so the index found here picks the exe.
                Dim arrInd = arrTempXmlVers.IndexOf(reqWoTVer)
                If arrInd > -1 Then
                    Dim cnt = 0
                    For i = 0 To arrTempXmlVers.Count - 1
                        If arrTempXmlVers(i) = reqWoTVer Then cnt += 1
                    Next
                    If cnt = 1 Then
                        Dim client As String = arrTempPaths(arrTempXmlVers.IndexOf(reqWoTVer))
                        ВоспроизвестиРеплей_newUI(client)
                    Else
                        ОткрытьФормуВыбораКлиента()
                    End If
                Else
                    ОткрытьФормуВыбораКлиента()
                End If
        End Select
    End Sub
    Public Sub ОткрытьФормуВыбораКлиента()
        frm_UI_ClientSelector.Label1.Text = "Версия реплея: " & ThisReplay.ClientVersion.Basic
        frm_UI_ClientSelector.Show()
    End Sub
    ''' <summary>
    ''' Checks that the chosen exe still exists and runs the preferencesXml step for its client
    ''' type. It may swap in the win64 or win32 build, then passes the replay path in double quotes
    ''' as the only argument, so spaces in it survive.
    ''' </summary>
    Public Sub ВоспроизвестиРеплей_newUI(клиент As String)

        If IO.File.Exists(клиент) = False Then
            MsgBox("Этот клиент больше недоступен")

        Else

            Dim enumer = клиентИгры.ВычислитьТипКлиентаПоЕхе(клиент)
            preferencesXml.ОбработатьПриЗапускеВоспроизведения(enumer)

            ' The path keeps its case (a case-sensitive file system needs it); the exe name is
            ' replaced whatever its case.
            Select Case pref_принудительноВоспроизводить32х
                Case False
                    ' The exe name is replaced by win64\worldoftanks.exe in the same folder, and
                    ' that path is used only if it exists; otherwise the given exe runs.
                    Dim file_64 = Replace(клиент, "worldoftanks.exe", "win64\worldoftanks.exe", Compare:=CompareMethod.Text)
                    If IO.File.Exists(file_64) Then клиент = file_64

                Case True
                    Dim file_32 = Replace(клиент, "worldoftanks.exe", "win32\worldoftanks.exe", Compare:=CompareMethod.Text)
                    If IO.File.Exists(file_32) Then клиент = file_32

            End Select

            Process.Start(клиент, Chr(34) & ПолучитьПутькРеплею() & Chr(34))
            ' In play-and-close mode (" /play"), the form closes right after the launch instead
            ' of minimizing.
            If Not playOpenedFileAndClose Then

                ' After the launch, путьКлиентаВоспроизводящегоРеплей records the exe actually
                ' started, win64 or win32 variant included, and the restore countdown starts from
                ' 10.
                Me.WindowState = FormWindowState.Minimized
                путьКлиентаВоспроизводящегоРеплей = клиент
                отсчётДоВосстановленияНаЭкран = 10
                TimerВосстановленияНаЭкран_newUI.Start()

                If GlobalPref.РежимРазработчикаВключен = True Then
                    If форма_frm_DEV_MiniMapScreenshoter_наЭкране = False Then frm_DEV_MiniMapScreenshoter.Show()
                End If

            Else
                Me.Close()

            End If

        End If
    End Sub

End Class
End Namespace
