' Scans dropped or chosen replay files and folders on a BackgroundWorker, reading each file in the
' ForTypeCompDescrSearch mode and writing every unknown typeCompDescr it reports into its own text
' file. Paths arrive in stroki from drag-and-drop or the folder menu, and then НачатьСканирование
' shows the progress controls and starts both timers and the worker. The worker updates the shared
' fields проверено, обработано, всего and обрабатываемыйФайл. TimerСтатуса reads them on the UI
' thread to draw progress, and ТаймерПрогноза turns them into an estimated finish time. The pause
' checkbox sets сделатьПаузу, which the worker polls between files, and on completion the worker's
' summary is shown while завершитьПрогноз makes the forecast timer stop and reset.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace source
Public Class frm_DEV_ReplaysScanner

    Dim БД As New cls_БД_сканированныхРеплеев
    Dim WoTdata As New Cls_GetWotData


    ''' <summary>
    ''' Holds the dropped or chosen paths that the worker expands. Each drop or folder pick replaces
    ''' it whole, and it is only assigned after an IsBusy check, so it does not change while the
    ''' worker reads it.
    ''' </summary>
    Dim stroki(1) As String

    ''' <summary>
    ''' Written by the worker thread and read by the timers. проверено counts every file read,
    ''' обработано counts only those flagged as replays, and всего counts the files found.
    ''' </summary>
    Dim проверено As Integer
    Dim обработано As Integer
    Dim всего As Integer
    Dim обрабатываемыйФайл As String

    ''' <summary>
    ''' Used with EnableMenuItem to grey out or re-enable the window's close command during a scan.
    ''' </summary>
    Private Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Integer, ByVal revert As Integer) As Integer
    Private Const SC_CLOSE As Integer = &HF060&
    Private Declare Function EnableMenuItem Lib "user32" (ByVal Menu As Integer, ByVal ideEnableItem As Integer, ByVal enable As Integer) As Integer
    Const MF_BYCOMMAND As Integer = 0
    Const MF_GRAYED As Integer = 1
    Const MF_ENABLED As Integer = 0
    ''' <summary>
    ''' Aliased to GetTickCount64, which gives milliseconds since system start as a 64-bit value, so
    ''' every timing difference here is in milliseconds.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount64" () As Long

    Dim муляжи As String


    Dim путьРеплеяГлавнойФормы As String = ""

    ''' <summary>
    ''' Remembers the folder of текущийФайлПарсера at load so that closing can hand it to
    ''' frm_UI_Main. It stays empty when that file does not exist.
    ''' </summary>
    Public Sub ЗафиксироватьПутьРеплеяГлавнойФормы()
        If File.Exists(текущийФайлПарсера) Then
            Dim файл As New System.IO.FileInfo(текущийФайлПарсера)
            путьРеплеяГлавнойФормы = файл.DirectoryName
        End If
    End Sub

    Private Sub frm_ReplaysScanner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ЗафиксироватьПутьРеплеяГлавнойФормы()
    End Sub

    ' Путь к последнему открытому ранее реплею из папки с отсканированными реплеями:
    Private Sub frm_ReplaysScanner_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' CancelAsync throws unless WorkerSupportsCancellation is true, so it is set first.
        ' сделатьПаузу is cleared because a paused worker sits in its sleep loop and would never
        ' reach the CancellationPending check.
        If BW_Сканирование.IsBusy Then
            BW_Сканирование.WorkerSupportsCancellation = True
            BW_Сканирование.CancelAsync()
            сделатьПаузу = False
        End If
        If Directory.Exists(путьРеплеяГлавнойФормы) Then
            frm_UI_Main.ПсевдоДроп(путьРеплеяГлавнойФормы)
        End If
        frm_UI_Main.Show()
    End Sub

    Private Sub frm_ReplaysScanner_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        DragNEnter(e)
    End Sub

    Private Sub frm_ReplaysScanner_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        DragNDrop(e)
    End Sub
    ''' <summary>
    ''' Accepts the drag as a copy when any item is an existing folder or an existing file whose
    ''' lowercased name contains ".wotreplay" anywhere. Drags during a scan are refused, and so are
    ''' drags with no such item. Text drags are split into one path per line.
    ''' </summary>
    Sub DragNEnter(ByRef e)
        Dim НужноОтпустить As Boolean = True
        If BW_Сканирование.IsBusy = True Then

            e.Effect = DragDropEffects.None
            Exit Sub

        End If

        Dim Сигнал As Boolean = False
        Dim files As New ArrayList



        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            files.AddRange(e.Data.GetData(DataFormats.FileDrop, True))
        ElseIf e.Data.GetDataPresent(DataFormats.Text) = True Then
            Dim ddd As String = e.Data.GetData(DataFormats.Text, True)
            files.AddRange(Split(e.Data.GetData(DataFormats.Text, True), vbCr))
        End If

        For i = 0 To files.Count - 1

            If File.Exists(files.Item(i)) Then


                If InStr(LCase(files(i)), ".wotreplay") Then
                    Сигнал = True
                    Exit For
                End If

            ElseIf Directory.Exists(files(i)) Then
                Сигнал = True
                Exit For
            End If
        Next


        If Сигнал = False Then
            e.Effect = DragDropEffects.None
        Else
            ' НужноОтпустить is always True, so any match gives the Copy effect.
            If Сигнал = НужноОтпустить Then
                e.Effect = DragDropEffects.Copy
            End If
        End If


    End Sub

    ''' <summary>
    ''' Takes the same formats as DragNEnter. Entries that are not replays are filtered later by
    ''' СканироватьСтроки, not here.
    ''' </summary>
    Sub DragNDrop(e As DragEventArgs)
        If BW_Сканирование.IsBusy Then Exit Sub
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            stroki = e.Data.GetData(DataFormats.FileDrop, True)
        ElseIf e.Data.GetDataPresent(DataFormats.Text) = True Then
            stroki = Split(e.Data.GetData(DataFormats.Text, True), vbNewLine)
        End If

        НачатьСканирование()



    End Sub

    ''' <summary>
    ''' The timers start before the worker, so the status display shows the search phase while
    ''' проверено is still zero.
    ''' </summary>
    Sub НачатьСканирование()
        If Not BW_Сканирование.IsBusy Then

            Cursor = Cursors.AppStarting

            ПрогрессСканирования(True)

            TimerСтатуса.Start()

            ТаймерПрогноза.Start()

            BW_Сканирование.RunWorkerAsync()

        End If
    End Sub

    ''' <summary>
    ''' Label1 is the idle text and the rest are progress controls, so the two groups are always
    ''' toggled opposite each other.
    ''' </summary>
    Sub ПрогрессСканирования(отобразить As Boolean)
        Label1.Visible = Not отобразить
        Label2.Visible = отобразить
        Label3.Visible = отобразить
        Label4.Visible = отобразить
        CheckBox1.Visible = отобразить
        ProgressBar1.Visible = отобразить
        Label_Прогноз.Visible = отобразить
    End Sub

    Dim сделатьПаузу As Boolean

    Private Sub TimerСтатуса_Tick(sender As Object, e As EventArgs) Handles TimerСтатуса.Tick
        ' Maximum is assigned before Value, because a Value above the current Maximum throws.
        ProgressBar1.Maximum = всего
        ProgressBar1.Value = проверено
        Label_Прогноз.Text = прогноз

        ' проверено stays zero while the worker is still collecting files, and this guard also
        ' keeps the divisions below from dividing by zero. For example, 50 checked, 40 added and
        ' 200 total give 80% added, 150 left, and 25% in the title.
        If проверено > 0 Then

            Cursor = Cursors.Arrow

            Label2.Text = "Проверено " & проверено & vbNewLine &
                "Добавлено " & обработано & " (" & Math.Round((обработано / проверено) * 100, 2) & "%)" & vbNewLine &
                "Осталось проверить " & (всего - проверено) & " из " & всего

            Label3.Text = обрабатываемыйФайл

            Label4.Text = Math.Round((проверено / всего) * 100, 1) & "%"

            Text = Label4.Text & " - Сканер реплеев"


            CheckBox1.Visible = True

            ' While paused, the close box is enabled and the form turns pink. While running, the
            ' close command is greyed out.
            If сделатьПаузу Then
                EnableMenuItem(GetSystemMenu(Handle.ToInt32, 0), SC_CLOSE, MF_ENABLED)
                BackColor = Color.LightPink
            Else
                EnableMenuItem(GetSystemMenu(Handle.ToInt32, 0), SC_CLOSE, MF_GRAYED)
                BackColor = Color.WhiteSmoke
            End If
        Else
            Cursor = Cursors.AppStarting

            Label2.Text = vbNewLine & vbNewLine & "Поиск реплеев..."
            Label3.Text = ""
            Label4.Text = ""
            CheckBox1.Visible = False
        End If


    End Sub

    Private Sub BW_Сканирование_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BW_Сканирование.DoWork
        СканироватьСтроки()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It first expands stroki: a folder contributes every *.wotreplay
    ''' file in all its subfolders, and a single file counts only when its lowercased name ends in
    ''' .wotreplay. It then reads each file, counting and recording unknown codes for those flagged
    ''' as replays.
    ''' </summary>
    Public Sub СканироватьСтроки()

        проверено = 0

        обработано = 0

        Dim перебор As Long
        Dim endTics As Long
        Dim finishTics As Long
        Dim sumTics As Long

        перебор = GetTickCount()

        Dim files As New ArrayList

        For Each elem In stroki

            If Directory.Exists(elem) Then
                files.AddRange(Directory.GetFiles(elem, "*.wotreplay", IO.SearchOption.AllDirectories))

            ElseIf File.Exists(elem) Then
                If Strings.Right(LCase(elem), 10) = ".wotreplay" Then
                    files.Add(elem)
                End If
            End If
        Next

        Dim lineTics As Double
        Dim readFilesPerSecond As Double

        всего = files.Count


        endTics = GetTickCount()

        ' The shared startTics is set to the end of the search, so the forecast measures only file
        ' processing.
        startTics = endTics

        For Each file In files

            обрабатываемыйФайл = file

            ПрочестьФайлКакРеплей(file, GlobalPref.ReadModes.ForTypeCompDescrSearch)

            проверено += 1
            If ThisReplay.FileOnHdd.ThisIsReplay Then
                обработано += 1
                ЗаписатьНеизвестные_typeCompDescr()
            End If

            ' The worker sleeps in 100 ms steps while сделатьПаузу is set. Cancellation is checked
            ' only after that, once per file.
            Do
                If Not сделатьПаузу Then Exit Do
                Threading.Thread.Sleep(100)
            Loop

            If BW_Сканирование.CancellationPending Then Exit For

        Next

        ' Three spans in ms follow: sumTics is the total, перебор is reused for the search time,
        ' and endTics is reused for the processing time.
        finishTics = GetTickCount()

        sumTics = finishTics - перебор

        перебор = endTics - перебор

        endTics = finishTics - endTics

        lineTics = 0

        ' Gives seconds per added replay. For example, 50000 ms for 200 added gives 0.25 s and 4
        ' replays per second, and both values stay 0 when nothing was added.
        If обработано > 0 Then lineTics = endTics / обработано / 1000

        readFilesPerSecond = 0

        If lineTics > 0 Then readFilesPerSecond = Math.Round(1 / lineTics, 1)

        результатСканирования = "Готово!" & vbNewLine & Now & vbNewLine & "Общее время: " & ПолучитьСтрокуИзТиков(sumTics) & vbNewLine & "Поиск реплеев занял: " & ПолучитьСтрокуИзТиков(перебор) & vbNewLine & "Проверено: " & проверено & vbNewLine & "Внесено в базу: " & обработано & vbNewLine & "Реплеев в секунду: " & readFilesPerSecond & " шт." & vbNewLine & "Среднее время на реплей: " & lineTics & " сек." & vbNewLine & "(все подстановки обновлены)"

    End Sub

    ''' <summary>
    ''' Each typeCompDescr of the replay that the vehicle table does not know gets a file of its own
    ''' in папка_typeCompDescr, named by the code and holding the vehicle's code.
    ''' </summary>
    Sub ЗаписатьНеизвестные_typeCompDescr()
        ' Each line is expected as a code, a tab, then a value. Blank lines, such as a trailing
        ' one, are skipped, and a repeated code overwrites the same file.
        For Each строка As String In Split(ThisReplay.CommonInfo.Неизвестные_typeCompDescr, vbCrLf)
            If строка = "" Then Continue For
            Dim код() As String = Split(строка, vbTab)
            Directory.CreateDirectory(папка_typeCompDescr)
            File.WriteAllText(Path.Combine(папка_typeCompDescr, код(0) & ".txt"), код(1))
        Next
    End Sub

    ''' <summary>
    ''' Converts milliseconds to "h:m:s" with no zero padding and drops the leftover milliseconds.
    ''' For example, 3725500 gives 3725 s, then 62 min 5 s, then 1 h 2 min, so "1:2:5".
    ''' </summary>
    Public Function ПолучитьСтрокуИзТиков(ByVal allTicks As Long)

        Dim hours As Integer = 0
        Dim minutes As Integer
        Dim seconds As Integer

        allTicks = allTicks \ 1000

        If allTicks > 59 Then
            minutes = allTicks \ 60
            allTicks = allTicks - (minutes * 60)
        End If

        seconds = allTicks

        If minutes > 59 Then
            hours = minutes \ 60
            minutes = minutes - (hours * 60)
        End If

        Return hours & ":" & minutes & ":" & seconds

    End Function

    Private Sub BW_Сканирование_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW_Сканирование.RunWorkerCompleted
        ' Completion can arrive after the form has closed, so a disposed form is left untouched.
        If IsDisposed Then Exit Sub
        ЗавершитьСканированиеРеплеев()
    End Sub

    ''' <summary>
    ''' Restores the idle UI and re-enables closing. The forecast timer is not stopped here but on
    ''' its next tick, through завершитьПрогноз. The form hides while the summary box is up, and the
    ''' summary is cleared so it is shown only once.
    ''' </summary>
    Public Sub ЗавершитьСканированиеРеплеев()
        TimerСтатуса.Stop()
        завершитьПрогноз = True
        EnableMenuItem(GetSystemMenu(Handle.ToInt32, 0), SC_CLOSE, MF_ENABLED)
        Cursor = Cursors.Arrow

        Text = " Сканер реплеев"

        ПрогрессСканирования(False)

        If результатСканирования <> "" Then
            Hide()
            MsgBox(результатСканирования)
            результатСканирования = ""
            Show()
        End If

        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Normal
        End If
    End Sub


    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        сделатьПаузу = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' Scans one chosen folder, with the dialog starting at the remembered folder. The pick is
    ''' ignored while a scan runs.
    ''' </summary>
    Private Sub ВыбратьПапкуСРеплеямиToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ВыбратьПапкуСРеплеямиToolStripMenuItem.Click
        ВыборПапки.SelectedPath = путьРеплеяГлавнойФормы
        If ВыборПапки.ShowDialog() = DialogResult.OK Then
            Dim SelectedPath As String = ВыборПапки.SelectedPath
            If Not BW_Сканирование.IsBusy Then
                ReDim stroki(0)
                stroki(0) = SelectedPath
                НачатьСканирование()
            End If
        End If
    End Sub

    Dim pauseTics As Long = 0

    Private Sub ТаймерПрогноза_Tick(sender As Object, e As EventArgs) Handles ТаймерПрогноза.Tick
        ГенераторПрогнозаВыполнения()
    End Sub

    Dim lastVal As Long = 0
    Dim прогноз As String
    Dim результатСканирования As String = ""
    Dim завершитьПрогноз As Boolean
    Dim startTics As Long = 0

    ''' <summary>
    ''' InputBox shows the last path in a selectable box, and its return value is discarded.
    ''' </summary>
    Private Sub LastScannedFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastScannedFileToolStripMenuItem.Click
        Hide()
        InputBox("Последний отсканированный файл", "Последний отсканированный файл", обрабатываемыйФайл)
        Show()
    End Sub

    ''' <summary>
    ''' On each tick, when завершитьПрогноз is set, the method stops its own timer and resets all
    ''' forecast state for the next scan. Otherwise it extrapolates the elapsed time per checked
    ''' file to the remaining files.
    ''' </summary>
    Public Sub ГенераторПрогнозаВыполнения()

        If завершитьПрогноз Then
            ТаймерПрогноза.Stop()
            startTics = 0
            pauseTics = 0
            lastVal = 0
            прогноз = ""
            завершитьПрогноз = False
            Exit Sub
        End If

        If startTics = 0 Then startTics = GetTickCount()

        ' Pause time is excluded by shifting startTics. A pause at 10000 and a resume at 15000
        ' leave pauseTics at -5000, so startTics moves 5000 later.
        If сделатьПаузу And pauseTics = 0 Then
            pauseTics = GetTickCount()
        ElseIf Not сделатьПаузу And pauseTics > 0 Then
            Dim endTics As Long = GetTickCount()
            pauseTics -= endTics
            startTics -= pauseTics
            pauseTics = 0
        End If

        If Not сделатьПаузу Then

            ' Needs more than 2 checked files and recomputes only when the count has changed. For
            ' example, 20000 ms for 100 of 600 files gives 200 ms each and 100000 ms left, so the
            ' finish time is now plus 100 s. While paused, the previous text stays.
            If проверено > 2 Then
                If lastVal <> проверено Then
                    Dim estimateTics As Long = Math.Round((GetTickCount() - startTics) / проверено * (всего - проверено))
                    Dim estimateTime As DateTime = Now.AddMilliseconds(estimateTics)
                    прогноз = "Прогнозируемое время завершения: " & estimateTime
                    lastVal = проверено
                End If
            Else
                прогноз = ""
            End If
        End If


    End Sub

End Class
End Namespace
