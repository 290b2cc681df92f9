' Lets the user choose how the replays in the current replay folder are renamed and sorted into
' nested folders, keeps those choices in two small settings files, and runs the job on a
' BackgroundWorker. The start button turns the form's choices into a file-name mask and a folder
' mask in GlobalPref. It then hides this form, shows a status form and starts the worker, which
' reads each replay, computes its target path and moves it, sending duplicates with the same MD5
' to the Recycle Bin. While the worker runs, a UI timer estimates the finish time from the
' counters the worker updates and redraws a progress picture on the status form. When the worker
' ends, the replays left at the folder's top level go back to the main form, and this form closes
' and saves its settings.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

Namespace source
Public Class Frm_UI_SortingPrefs_2021
    ''' <summary>
    ''' Font helper. It is declared before шрифтНадписи because field initializers run in
    ''' declaration order and that field calls it.
    ''' </summary>
    Private шрифты As New cls_Шрифты

    ''' <summary>
    ''' Bound to the 64-bit tick counter, so the Long result is milliseconds since system start and
    ''' does not wrap the way the 32-bit counter does.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount64" () As Long


    ''' <summary>
    ''' Replay folder being processed. Load takes it from ThisReplay as its last step, and it is the
    ''' root for listing replays, building targets and writing the error log.
    ''' </summary>
    Dim filePath As String
    ''' <summary>
    ''' Display labels paired by index with listAdress below, so listNames(4) " Название карты" goes
    ''' with listAdress(4) "mapDisplayName". Index 0 is the empty choice in both arrays.
    ''' </summary>
    Private listNames() As String = {"", " Версия игры", " Версия клиента", " Классность", " Название карты", " Название машины", " Ник автора реплея", " Ник [с тегом клана]", " Режим игры", " Тип боя", " Тип техники"}
    Private listAdress() As String = {"", "clientVersionForPlay", "clientVersionFromXml", "markOfMastery", "mapDisplayName", "машина", "playerName", "имяигрока", "режимигры", "видбоя", "типтехники"}

    ''' <summary>
    ''' Developer-only labels, paired by index with listAdressDevelop in the same way.
    ''' </summary>
    Private listNamesDevelop() As String = {"*Код карты", "*Сервер", "*Кластер", "*Забил голов", "*Автоголов", "*Результат боя", "*Респаун", "*gameplayID (тип боя)", "*finishReason",
                "*результатподробно", "*battleType (режим)", "*Изображение карты", "*Текущий ранг", "*Текущий шеврон", "*Код блогера союзников", "*Код блогера противников"}
    Private listAdressDevelop() As String = {"mapName", "serverName", "serverCluster", "numGoals", "numAutoGoals", "результат", "team", "gameplayID", "finishReason",
                                             "результатподробно", "battleType", "ИзображениеКарты", "текущийРанг", "текущийРанговыйШеврон", "teamAllyBobCode", "teamEnemyBobCode"}

    ''' <summary>
    ''' Run counters raised by ПереместитьРеплей and reported in результат. They count successful
    ''' moves, failures logged to логОшибок, and duplicates sent to the Recycle Bin.
    ''' </summary>
    Private переименованныхРеплеев As Integer
    Private неУдалосьПереименовать As Integer
    Private удаленоДублей As Integer

    ''' <summary>
    ''' Set only after LoadPrefs has applied the saved settings, so CheckedChanged handlers that
    ''' fire during loading do not show the date warning.
    ''' </summary>
    Private ФормаЗагружена As Boolean = False

    'состояние процесса сортировки
    Private pBarMax As Long
    ''' <summary>
    ''' Progress state written by the worker thread for each file: the index of the current file and
    ''' a "N из M" status line.
    ''' </summary>
    Private pBarVal As Long
    Private statusTxt As String

    'зафиксированный выбор пользователя
    Private LVL_1 As String
    Private LVL_2 As String
    Private LVL_3 As String
    Private LVL_4 As String
    Private LVL_5 As String

    ''' <summary>
    ''' Snapshot taken by ЗафиксироватьВыбор before the worker starts. LVL_1..LVL_5 hold the five
    ''' folder-level texts, rb1/rb2/rb3 the file-name mode (by selection, standard, fixed set), rb5
    ''' folder creation and rb6 leaving names unchanged.
    ''' </summary>
    Private rb1 As Boolean
    Private rb2 As Boolean
    Private rb3 As Boolean
    Private rb5 As Boolean
    Private rb6 As Boolean

    ''' <summary>
    ''' cb0..cb11 mirror the name-part check boxes in their own order (cb0 is client version, cb1
    ''' battle date), which is not the order used in the settings file.
    ''' </summary>
    Private cb0 As Boolean
    Private cb1 As Boolean
    Private cb2 As Boolean
    Private cb3 As Boolean
    Private cb4 As Boolean
    Private cb5 As Boolean
    Private cb6 As Boolean
    Private cb7 As Boolean
    Private cb8 As Boolean
    Private cb9 As Boolean
    Private cb10 As Boolean
    Private cb11 As Boolean

    ''' <summary>
    ''' Error entries built by ЗаписатьОшибкуПеремещения during a run. СохранитьЛогФайл writes them
    ''' out only when the list is not empty.
    ''' </summary>
    Dim логОшибок As New ArrayList

    ''' <summary>
    ''' Sorted labels for the folder-level combo boxes. listNamesArr collects them, and
    ''' listNamesMass is the array copy given to Items.AddRange.
    ''' </summary>
    Private listNamesArr As New List(Of String)
    Private listNamesMass() As String

    Private listAdressArr As New List(Of String)

    Private заголовокФормы As String = "Сортировка и переименование реплеев"
    ''' <summary>
    ''' Makes the warning about removing the battle date appear at most once per form instance.
    ''' </summary>
    Private предупреждены As Boolean = False

    'просчитываем прогноз
    Private startTics As Long = 0 'запускаем таймер при загрузке файла, и каждые 500 мс фиксируем значения
    ''' <summary>
    ''' Holds the tick count when a pause began. While it is non-zero the estimate treats the run as
    ''' paused, and on resume startTics is shifted later by the paused span.
    ''' </summary>
    Private pauseTics As Long = 0 'актуально для игрового таймера
    ''' <summary>
    ''' Value of проверено at the last estimate, so the finish time is recomputed only when progress
    ''' changes.
    ''' </summary>
    Private lastVal As Long = 0
    Private сделатьПаузу As Boolean 'если приостанавливаем процесс сохранения
    Private завершитьПрогноз As Boolean '= true, - когда нажали паузу

    Private прогноз As String
    ''' <summary>
    ''' Total replays and replays already passed. The worker thread sets them, and the timer reads
    ''' them for the estimate and the percentage.
    ''' </summary>
    Private всего As Long = 0
    Private проверено As Long = 0

    'ПолучитьКартинкуВыполнения
    Private ПрогрессБар As New cls_ProgressBarWG
    ''' <summary>
    ''' Fixed canvas size of the status picture in pixels. The progress bar inside is drawn 534
    ''' wide, which leaves 8 px on each side.
    ''' </summary>
    Private ширина As Integer = 550
    Private высота As Integer = 50

    Private цветФона As Color = Color.FromArgb(25, 20, 18)
    Private цветРамки As Color = Color.FromArgb(60, 58, 48)

    Private цветНадписи As Color = Color.FromArgb(160, 160, 160)
    Private кистьНадписи As New SolidBrush(цветНадписи)

    Private цветПроцентов As Color = Color.FromArgb(255, 255, 255)
    Private кистьПроцентов As New SolidBrush(цветПроцентов)

    Private кистьФона As New SolidBrush(цветФона)
    Private ручкаРамки As New Pen(цветРамки)
    Private шрифтНадписи As Font = шрифты.Использовать_Cuprum_Regular(11)

    'свитч перерисовки
    Private рисоватьНижнююКартинку As Boolean = False

    ''' <summary>
    ''' Last generated status bitmap. On one timer tick it is built fresh for the picture box, and
    ''' on the next the same bitmap becomes the status form's background.
    ''' </summary>
    Private statusPict As Bitmap

    ''' <summary>
    ''' Builds the sorted item list for the first folder level: an empty entry plus the user keys of
    ''' GlobalPref.FolderNaming, and the developer keys too when developer mode is on. Sorting puts
    ''' the empty string first, so index 0 means "no level", which SavePrefs and LoadPrefs rely on.
    ''' The list is appended to, not cleared; Load calls this method once.
    ''' </summary>
    Public Sub ВключитьПунктыСортировкиПоПапкам()
        listNamesArr.Add("")
        listNamesArr.AddRange(GlobalPref.FolderNaming.DropDownListForUser.Keys)
        If GlobalPref.РежимРазработчикаВключен Then
            listNamesArr.AddRange(GlobalPref.FolderNaming.DropDownListForDeveloper.Keys)
        End If
        listNamesArr.Sort()

        ' Copied into a plain array for ComboBox.Items.AddRange.
        ReDim listNamesMass(listNamesArr.Count - 1)
        For i = 0 To listNamesArr.Count - 1
            listNamesMass(i) = listNamesArr.Item(i)
        Next
    End Sub

    ''' <summary>
    ''' The order of calls matters. The level list must exist before the first combo box is filled,
    ''' and LoadPrefs must come after that because the saved indices refer to those items.
    ''' ФормаЗагружена is raised only afterwards, and the button caption is refreshed once the
    ''' restored choices are in place.
    ''' </summary>
    Private Sub ReplaySorter_Load(sender As Object, e As EventArgs) Handles Me.Load
        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)
        СоздатьДизайнФормы()
        АктивироватьКнопкуЗакрытия()
        НастроитьЭлементыУправления()
        РаскраситьВсеКнопки()

        ВключитьПунктыСортировкиПоПапкам()
        ЗагрузитьСписокВариантовУровней()

        LoadPrefs()
        ФормаЗагружена = True
        ПереименоватьКнопку()
        ' The replay folder is fixed here, from the replay currently loaded in the program.
        filePath = ThisReplay.FileOnHdd.FilePath
    End Sub

    ''' <summary>
    ''' Stops the estimate timer if it is still running, saves the settings, and shows the main form
    ''' again, centred where this one was.
    ''' </summary>
    Private Sub ReplaySorter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If ТаймерПрогноза.Enabled = True Then ТаймерПрогноза.Stop()

        SavePrefs()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
        frm_UI_Main.Show()
    End Sub

    ''' <summary>
    ''' The masks must be in GlobalPref before the worker starts reading replays.
    ''' </summary>
    Private Sub Button_StartRename_Click(sender As Object, e As EventArgs) Handles Button_StartRename.Click
        Me.СоздатьКлюч()

        ЗапуститьСортировкуРеплеев()
    End Sub

    ''' <summary>
    ''' Turns the form's choices into two ordered key lists in GlobalPref. FileSortingMask holds one
    ''' key per non-empty folder level, LVL_1 first, taken from the user dictionary or else the
    ''' developer one. FileRenameMask holds the name parts. Both lists are replaced on every call,
    ''' and a list stays empty when its option is off; for example, RB_NotChangeName leaves
    ''' FileRenameMask empty.
    ''' </summary>
    Public Sub СоздатьКлюч()
        Dim listNamesFolders As New List(Of String)
        If RB_MakeFolders.Checked Then

            For Each itm In {ComboBox_LVL_1, ComboBox_LVL_2, ComboBox_LVL_3, ComboBox_LVL_4, ComboBox_LVL_5}
                If itm.Text <> "" Then
                    listNamesFolders.Add(If(GlobalPref.FolderNaming.DropDownListForUser.ContainsKey(itm.Text), GlobalPref.FolderNaming.DropDownListForUser(itm.Text), GlobalPref.FolderNaming.DropDownListForDeveloper(itm.Text)))
                End If
            Next

        End If

        Dim listNamesFiles As New List(Of String)
        ' Name parts are added in this fixed code order, not in the order the boxes were ticked.
        ' With date and map both checked, the mask is always date then map.
        If RB_ChangeForSelection.Checked Then

            If CheckBox_NickName.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.NickName)
            End If
            If CheckBox_BattleDate.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.BattleDate)
            End If
            If CheckBox_ClientVer.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.ClientVer)
            End If
            If CheckBox_Result.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.Result)
            End If
            If CheckBox_BattleTypeRus.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.BattleTypeRus)
            End If
            If CheckBox_BattleLevel.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.BattleLevel)
            End If
            If CheckBox_MapRus.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.MapRus)
            End If
            If CheckBox_VehicleRus.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.VehicleRus)
            End If
            If CheckBox_ClassSign.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.ClassSign)
            End If
            If CheckBox_Server.Checked Then
                listNamesFiles.Add(GlobalPref.FileNaming.Server)
            End If
        ElseIf RB_ChangeToEvberen.Checked Then
            'здесь порядок выгодно менять, но только в жесткой привязке ко всегда одним полям

            listNamesFiles.Add(GlobalPref.FileNaming.BattleDate)
            listNamesFiles.Add(GlobalPref.FileNaming.Result)
            listNamesFiles.Add(GlobalPref.FileNaming.BattleTypeRus)
            listNamesFiles.Add(GlobalPref.FileNaming.MapRus)
            listNamesFiles.Add(GlobalPref.FileNaming.VehicleRus)

        ElseIf RB_ChangeToStandartWG.Checked Then
            ' Standard mode stores a single key for the whole name.
            listNamesFiles.Add(GlobalPref.FileNaming.StandartWgName)

        End If

        GlobalPref.FileRenameMask = listNamesFiles
        GlobalPref.FileSortingMask = listNamesFolders

    End Sub



    ''' <summary>
    ''' &amp;HA1 with wParam 2 is the Windows non-client left-button-down on the caption, so the
    ''' system starts a window drag. Releasing mouse capture first lets the drag take over the
    ''' press.
    ''' </summary>
    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles GroupBox1.MouseDown, GroupBox2.MouseDown, Me.MouseDown
        'позволяем перемещать форму по экрану путём захвата за элементы управления
        sender.Capture = False
        Me.WndProc(Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero))
    End Sub


    ''' <summary>
    ''' Composes the frameless window background in one bitmap. The middle strip is tiled down the
    ''' full height, the top and bottom pieces are stretched to the width and drawn over the ends,
    ''' and the title is drawn last.
    ''' </summary>
    Private Sub СоздатьДизайнФормы()
        BackColor = Color.FromArgb(25, 22, 16)
        Dim objImg_s As New System.Drawing.Bitmap(Me.Width, Me.Height)
        Dim graphic As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objImg_s) 'чтобы имелась возможность рисовать на ней

        Dim middleHeight As Integer
        Dim bmp As New System.Drawing.Bitmap(My.Resources._window_middle)
        middleHeight = bmp.Height
        ' The last tile may run past the bottom edge. The bitmap clips it, and the bottom piece
        ' covers that area.
        For i = 0 To Me.Height Step middleHeight
            Using gr = System.Drawing.Graphics.FromImage(objImg_s)
                Using ImageForBackGround = New System.Drawing.Bitmap(bmp)
                    gr.DrawImage(ImageForBackGround, 0, i, objImg_s.Width, bmp.Height)
                End Using
            End Using
        Next

        Dim TopCurrentImage As Bitmap = New System.Drawing.Bitmap(My.Resources._window_top)
        Dim TopCurentHeigth As Integer = TopCurrentImage.Height
        Using gr = System.Drawing.Graphics.FromImage(objImg_s)
            Using ImageForBackGround = New System.Drawing.Bitmap(TopCurrentImage)
                gr.DrawImage(ImageForBackGround, 0, 0, objImg_s.Width, TopCurentHeigth)
            End Using
        End Using

        Dim BottomCurrentImage As Bitmap = New System.Drawing.Bitmap(My.Resources._window_bottom)
        Dim BottomCurentHeigth As Integer = BottomCurrentImage.Height
        Using gr = System.Drawing.Graphics.FromImage(objImg_s)
            Using ImageForBackGround = New System.Drawing.Bitmap(BottomCurrentImage)
                gr.DrawImage(ImageForBackGround, 0, objImg_s.Height - BottomCurentHeigth, objImg_s.Width, BottomCurentHeigth)
            End Using
        End Using

        Dim title As String = заголовокФормы
        Dim fontcurrent As Font = шрифты.Использовать_Cuprum_Bold(12)
        ' Two black copies one pixel to the left and right, under the WhiteSmoke text, give the
        ' title a dark edge.
        graphic.DrawString(title, fontcurrent, Brushes.Black, 19, 20)
        graphic.DrawString(title, fontcurrent, Brushes.Black, 21, 20)
        graphic.DrawString(title, fontcurrent, Brushes.WhiteSmoke, 20, 20)

        Me.BackgroundImage = objImg_s
    End Sub

    ''' <summary>
    ''' Reparents the group boxes to the form so their transparent backgrounds show the painted form
    ''' image.
    ''' </summary>
    Private Sub НастроитьЭлементыУправления()
        For Each itm In {GroupBox1, GroupBox2}
            Dim current = itm
            current.Parent = Me
            current.BackColor = Color.Transparent
            current.ForeColor = textColor
        Next

        For Each itm In {CheckBox_ClientVer, CheckBox_BattleDate, CheckBox_BattleLevel, CheckBox_Result, CheckBox_BattleTypeRus, CheckBox_MapRus, CheckBox_VehicleRus, CheckBox_7,
            CheckBox_Server, CheckBox_9, CheckBox_ClassSign, CheckBox_NickName, Button_StartRename}
            Dim current = itm
            current.ForeColor = textColor
        Next
    End Sub

    ''' <summary>
    ''' Stretches the shared button image to each button's own size and sets it as that button's
    ''' image, so buttons of different sizes use one resource.
    ''' </summary>
    Sub РаскраситьВсеКнопки()
        For Each cur In {Button_StartRename, Button_CancelSorting}
            Dim current As Button = cur
            Dim objImg_s As System.Drawing.Bitmap
            objImg_s = New System.Drawing.Bitmap(current.Width, current.Height)
            Dim graphic As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(objImg_s) 'чтобы имелась возможность рисовать на ней

            Dim buttonImage As Bitmap
            buttonImage = New System.Drawing.Bitmap(My.Resources.button)

            Using gr = System.Drawing.Graphics.FromImage(objImg_s)
                Using ImageForBackGround = New System.Drawing.Bitmap(buttonImage)
                    gr.DrawImage(ImageForBackGround, 0, 0, objImg_s.Width, objImg_s.Height)
                End Using
            End Using

            current.ForeColor = Color.LightGray
            current.Image = objImg_s
        Next

    End Sub

    Private Sub АктивироватьКнопкуЗакрытия()
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' These three handlers swap the close picture for its hover, pressed and normal states. The
    ''' click handler closes the form, and FormClosing then saves the settings.
    ''' </summary>
    Private Sub PictureBox5_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub

    Private Sub PictureBox5_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub

    Private Sub PictureBox5_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Restores settings from two files. The first holds one digit per control, and position i goes
    ''' to case i. A shorter file leaves the remaining controls unchanged, and extra characters are
    ''' ignored. Val turns each character into its number, so "1" checks a control and "0" or any
    ''' non-digit clears it.
    ''' </summary>
    Public Sub LoadPrefs()
        If File.Exists(GlobalPref.ФайлНастройкиПереименованияФайлов) Then
            Dim текст As String = File.ReadAllText(GlobalPref.ФайлНастройкиПереименованияФайлов)

            For i = 0 To текст.Length - 1

                Dim знач As Integer = Val(текст(i))

                Select Case i
                    Case 0
                        RB_ChangeForSelection.Checked = знач <> 0
                    Case 1
                        CheckBox_BattleDate.Checked = знач <> 0

                    Case 2
                        CheckBox_BattleLevel.Checked = знач <> 0
                    Case 3
                        CheckBox_Result.Checked = знач <> 0
                    Case 4
                        CheckBox_BattleTypeRus.Checked = знач <> 0
                    Case 5
                        CheckBox_MapRus.Checked = знач <> 0
                    Case 6
                        CheckBox_VehicleRus.Checked = знач <> 0
                    Case 7
                        CheckBox_7.Checked = знач <> 0
                    Case 8
                        CheckBox_Server.Checked = знач <> 0
                    Case 9
                        CheckBox_ClientVer.Checked = знач <> 0
                    Case 10
                        CheckBox_9.Checked = знач <> 0
                    Case 11
                        RB_ChangeToStandartWG.Checked = знач <> 0
                    Case 12
                        RB_ChangeToEvberen.Checked = знач <> 0
                    Case 13
                        RB_NotMakeFolders.Checked = знач <> 0
                    Case 14
                        RB_MakeFolders.Checked = знач <> 0
                    Case 15
                        CheckBox_ClassSign.Checked = знач <> 0
                    Case 16
                        RB_NotChangeName.Checked = знач <> 0
                    Case 17
                        CheckBox_NickName.Checked = знач <> 0

                End Select
            Next
        End If

        ' Folder levels are stored as five indices joined by "|", for example "3|5|0|0|0". They
        ' are applied in order because picking level n refills level n+1 through
        ' ИзменитьКомбобоксы. So the 5 for LVL_2 counts within the list left after LVL_1's choice
        ' is removed. A 0, the empty item, ends the restore.
        If File.Exists(GlobalPref.ФайлНастройкиСозданияПапок) Then
            Dim текст As String = File.ReadAllText(GlobalPref.ФайлНастройкиСозданияПапок, Encoding.Default)
            Dim шаблон() As String
            шаблон = Split(текст, "|")
            Dim itemIndex As Integer = 0
            If шаблон.Count > 0 Then
                itemIndex = шаблон(0).ToString

                If itemIndex > ComboBox_LVL_1.Items.Count - 1 Then 'не загружаем шаблон, если есть отсутствующие поля
                    Exit Sub
                ElseIf itemIndex > 0 Then
                    ComboBox_LVL_1.SelectedIndex = itemIndex
                Else
                    Exit Sub
                End If
            End If

            If шаблон.Count > 1 Then
                itemIndex = шаблон(1).ToString

                If itemIndex > ComboBox_LVL_2.Items.Count - 1 Then 'не загружаем шаблон, если есть отсутствующие поля
                    Exit Sub
                ElseIf itemIndex > 0 Then
                    ComboBox_LVL_2.SelectedIndex = itemIndex
                Else
                    Exit Sub
                End If
            End If

            If шаблон.Count > 2 Then
                itemIndex = шаблон(2).ToString

                If itemIndex > ComboBox_LVL_3.Items.Count - 1 Then 'не загружаем шаблон, если есть отсутствующие поля
                    Exit Sub
                ElseIf itemIndex > 0 Then
                    ComboBox_LVL_3.SelectedIndex = itemIndex
                Else
                    Exit Sub
                End If
            End If
            If шаблон.Count > 3 Then
                itemIndex = шаблон(3).ToString

                If itemIndex > ComboBox_LVL_4.Items.Count - 1 Then 'не загружаем шаблон, если есть отсутствующие поля
                    Exit Sub
                ElseIf itemIndex > 0 Then
                    ComboBox_LVL_4.SelectedIndex = itemIndex
                Else
                    Exit Sub
                End If
            End If
            If шаблон.Count > 4 Then
                itemIndex = шаблон(4).ToString

                If itemIndex > ComboBox_LVL_5.Items.Count - 1 Then 'не загружаем шаблон, если есть отсутствующие поля
                    Exit Sub
                ElseIf itemIndex > 0 Then
                    ComboBox_LVL_5.SelectedIndex = itemIndex
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the two settings files that LoadPrefs reads back. In the first, a Boolean times -1
    ''' gives 1 for True and 0 for False. The file is therefore 18 digits in the same positions as
    ''' LoadPrefs' cases, and it starts "11" when by-selection naming and battle date are both on.
    ''' </summary>
    Public Sub SavePrefs()
        'сохраняем настройки имён файлов
        Dim r As String = ""

        Dim найдено As Boolean = (RB_ChangeForSelection.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_BattleDate.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_BattleLevel.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_Result.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_BattleTypeRus.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_MapRus.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_VehicleRus.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_7.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_Server.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_ClientVer.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_9.Checked)
        r = r & найдено * -1
        найдено = (RB_ChangeToStandartWG.Checked)
        r = r & найдено * -1
        найдено = (RB_ChangeToEvberen.Checked)
        r = r & найдено * -1
        найдено = (RB_NotMakeFolders.Checked)
        r = r & найдено * -1
        найдено = (RB_MakeFolders.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_ClassSign.Checked)
        r = r & найдено * -1
        найдено = (RB_NotChangeName.Checked)
        r = r & найдено * -1
        найдено = (CheckBox_NickName.Checked)
        r = r & найдено * -1

        ' Strips any minus sign so that only digits reach the file.
        r = Replace(r, "-", "")

        ЗаписатьТекстВФайл(r, GlobalPref.ФайлНастройкиПереименованияФайлов)

        'теперь сохраняем настройки создания папок
        r = ""

        ' SelectedIndex is -1 when nothing is selected. Both -1 and 0 are written as 0, the empty
        ' item, which LoadPrefs treats as the end of the levels.
        Dim найдоЦ As Integer

        найдоЦ = ComboBox_LVL_1.SelectedIndex
        If найдоЦ < 1 Then
            найдоЦ = 0
        End If

        r = r & найдоЦ & "|"
        найдоЦ = ComboBox_LVL_2.SelectedIndex
        If найдоЦ < 1 Then
            найдоЦ = 0
        End If
        r = r & найдоЦ & "|"
        найдоЦ = ComboBox_LVL_3.SelectedIndex
        If найдоЦ < 1 Then
            найдоЦ = 0
        End If
        r = r & найдоЦ & "|"
        найдоЦ = ComboBox_LVL_4.SelectedIndex
        If найдоЦ < 1 Then
            найдоЦ = 0
        End If
        r = r & найдоЦ & "|"
        найдоЦ = ComboBox_LVL_5.SelectedIndex
        If найдоЦ < 1 Then
            найдоЦ = 0
        End If
        r = r & найдоЦ

        ЗаписатьТекстВФайл(r, GlobalPref.ФайлНастройкиСозданияПапок)
    End Sub


    ''' <summary>
    ''' Builds one log entry: a timestamp, the source and destination paths, whether each file
    ''' exists (with its MD5 when it does), and the exception text if there is one. The entry is
    ''' added to логОшибок. ПереместитьРеплей calls this on each failed move.
    ''' </summary>
    Public Sub ЗаписатьОшибкуПеремещения(какой As String, куда As String, текстОшибки As String)
        Dim критическаяОшибка = Now & vbNewLine & "Не удалось переместить файл" & vbNewLine & какой & vbNewLine & "в файл" & vbNewLine & куда & vbNewLine & vbNewLine

        Dim исТоФ = File.Exists(какой)
        Dim кудаФ = File.Exists(куда)
        If исТоФ Then
            критическаяОшибка = критическаяОшибка & "Исходный файл существует, md5: " & GetMD5fromFile(какой) & vbNewLine
        Else
            критическаяОшибка &= "Исходный файл НЕ существует" & vbNewLine
        End If

        If кудаФ Then
            критическаяОшибка = критическаяОшибка & "Исходный файл существует, md5: " & GetMD5fromFile(куда) & vbNewLine & vbNewLine
        Else
            критическаяОшибка &= "Исходный файл НЕ существует" & vbNewLine & vbNewLine
        End If

        If Len(текстОшибки) > 0 Then
            критическаяОшибка = критическаяОшибка & "Текст ошибки: " & текстОшибки & vbNewLine & vbNewLine
        End If

        логОшибок.Add(критическаяОшибка)

    End Sub

    ''' <summary>
    ''' Joins the collected entries into one text numbered from 0 and writes it next to the replays,
    ''' under a name stamped with the current time. The message box appears only when
    ''' ЗаписатьТекстВФайл reports success. The worker run calls this at its end, so it executes on
    ''' the worker thread.
    ''' </summary>
    Public Sub СохранитьЛогФайл()
        'добавляем строку в лог файл
        If логОшибок.Count > 0 Then
            Dim лог As String = "Лог ошибок перемещения. Всего ошибок: " & логОшибок.Count

            For i = 0 To логОшибок.Count - 1
                лог = лог & "Ошибка " & i & vbNewLine & vbNewLine
                лог = лог & логОшибок.Item(i) & vbNewLine & vbNewLine
            Next

            Dim файл As String = filePath & "\_лог_ошибок_перемещения_" & ПреобразоватьДатувЧисло(Now) & ".txt"

            If ЗаписатьТекстВФайл(лог, файл) Then
                MsgBox("Лог ошибок сохранён в файл " & vbNewLine & файл, vbInformation)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Snapshots the choices, hides this form behind the status form, starts the clocks the
    ''' estimate uses, and then starts the worker. рисоватьНижнююКартинку is reset so the first tick
    ''' builds a new picture rather than reusing an old one.
    ''' </summary>
    Public Sub ЗапуститьСортировкуРеплеев()
        ЗафиксироватьВыбор()

        Me.Hide()

        frm_UI_SortingStatus.Show()

        startTics = GetTickCount
        Timer_Сортировки.Start()

        рисоватьНижнююКартинку = False
        ТаймерПрогноза.Start()

        СортировщикРеплеев.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. Its results come back through the shared fields and результат.
    ''' </summary>
    Private Sub СортировщикРеплеев_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles СортировщикРеплеев.DoWork
        СортироватьРеплеи_2021()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the worker ends. Only the folder's top level is listed again, so
    ''' replays moved into subfolders are not in the list given to the main form. The error text or
    ''' результат is shown first; then the list is passed on and this form closes, which saves the
    ''' settings.
    ''' </summary>
    Private Sub СортировщикРеплеев_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles СортировщикРеплеев.RunWorkerCompleted
        frm_UI_SortingStatus.Close()
        'создаем массив из обновлённой папки
        Dim listWot As New List(Of String)
        listWot.AddRange(Directory.GetFiles(filePath, "*.wotreplay"))
        If e.Error IsNot Nothing Then
            MsgBox("При сортировке произошла ошибка:" & vbNewLine & vbNewLine & e.Error.ToString, MsgBoxStyle.Exclamation)
        Else
            MsgBox(результат, MsgBoxStyle.OkOnly, "Задание завершено!")
        End If

        frm_UI_Main.ПсевдоДроп_2021(listWot)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every relevant control value into fields in one step at start, so the fields hold one
    ''' consistent set of choices even if the controls change later.
    ''' </summary>
    Public Sub ЗафиксироватьВыбор()
        'фиксируем выбора пользователей в комбобоксах сортировки
        LVL_1 = ComboBox_LVL_1.Text
        LVL_2 = ComboBox_LVL_2.Text
        LVL_3 = ComboBox_LVL_3.Text
        LVL_4 = ComboBox_LVL_4.Text
        LVL_5 = ComboBox_LVL_5.Text

        ' == Критерий переименования файла

        Dim rb1ББ As Boolean = RB_ChangeForSelection.Checked
        Dim rb2ББ As Boolean = RB_ChangeToStandartWG.Checked
        Dim rb3ББ As Boolean = RB_ChangeToEvberen.Checked

        rb1 = rb1ББ
        rb2 = rb2ББ
        rb3 = rb3ББ

        Dim rb5ББ As Boolean = RB_MakeFolders.Checked

        rb5 = rb5ББ
        Dim rb6ББ As Boolean = RB_NotChangeName.Checked
        rb6 = rb6ББ

        cb0 = CheckBox_ClientVer.Checked
        cb1 = CheckBox_BattleDate.Checked
        cb2 = CheckBox_BattleLevel.Checked
        cb3 = CheckBox_Result.Checked
        cb4 = CheckBox_BattleTypeRus.Checked
        cb5 = CheckBox_MapRus.Checked
        cb6 = CheckBox_VehicleRus.Checked
        cb7 = CheckBox_7.Checked
        cb8 = CheckBox_Server.Checked
        cb9 = CheckBox_9.Checked
        cb10 = CheckBox_ClassSign.Checked
        cb11 = CheckBox_NickName.Checked
    End Sub

    ''' <summary>
    ''' Moves one replay and its optional ".weblink" companion, and returns True only when the
    ''' replay was actually moved. A bad destination path is caught while building the FileInfo and
    ''' logged. If the destination is free, missing folders are created first. If it is taken, MD5
    ''' hashes decide: equal hashes mean a duplicate, so the source goes to the Recycle Bin and
    ''' False is returned. Different hashes mean a name clash, resolved by appending "_" and the
    ''' source hash.
    ''' </summary>
    Public Function ПереместитьРеплей(какой As String, куда As String) As Boolean
        Dim файл As FileInfo
        Try
            файл = New FileInfo(куда)
        Catch ex As Exception
            ЗаписатьОшибкуПеремещения(какой, куда, ex.ToString)
            неУдалосьПереименовать += 1
            Return False
        End Try

        Dim каталогНазначения = файл.DirectoryName

        If Not File.Exists(куда) Then

            Try
                If Not Directory.Exists(каталогНазначения) Then
                    Directory.CreateDirectory(каталогНазначения)
                End If
                File.Move(какой, куда)

                If File.Exists(какой & ".weblink") Then
                    File.Move(какой & ".weblink", куда & ".weblink")
                End If

                переименованныхРеплеев += 1
                Return True
            Catch ex As Exception
                ЗаписатьОшибкуПеремещения(какой, куда, ex.ToString)
                неУдалосьПереименовать += 1
                Return False
            End Try
        Else
            Dim mdOT = GetMD5fromFile(какой)
            Dim mdК = GetMD5fromFile(куда)

            ' The length check stops two empty or very short hash results from counting as a
            ' match.
            If Len(mdOT) > 3 And mdOT = mdК Then
                ' FileIO.FileSystem is what My.Computer.FileSystem hands the call on to. Mono's
                ' My.Computer.FileSystem.DeleteFile calls DeleteDirectory instead and throws.
                FileIO.FileSystem.DeleteFile(какой, UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
                If File.Exists(какой & ".weblink") Then
                    FileIO.FileSystem.DeleteFile(какой & ".weblink", UIOption.OnlyErrorDialogs, RecycleOption.SendToRecycleBin)
                End If
                удаленоДублей += 1

                Return False
            Else
                ' For example, target "D:\r\x.wotreplay" with source hash H becomes
                ' "D:\r\x_H.wotreplay". A failure on that move is caught and logged like the
                ' others.
                Dim супрефакс As String = "_" & mdOT
                куда = файл.DirectoryName & "\" & IO.Path.GetFileNameWithoutExtension(файл.Name) & супрефакс & файл.Extension

                Try
                    File.Move(какой, куда)
                    If File.Exists(какой & ".weblink") Then
                        File.Move(какой & ".weblink", куда & ".weblink")
                    End If

                    переименованныхРеплеев += 1
                    Return True
                Catch ex As Exception
                    ЗаписатьОшибкуПеремещения(какой, куда, ex.ToString)
                    неУдалосьПереименовать += 1
                    Return False
                End Try
            End If
        End If
    End Function

    Private результат As String

    ''' <summary>
    ''' Worker body. It lists the replays at the top of the folder and skips temp.wotreplay in any
    ''' letter case. For each replay it calls ПрочестьФайлКакРеплей in rename mode and uses the
    ''' paths left in ThisReplay.FileOnHdd to choose the target. Incomplete replays go under
    ''' "неполные" with the same subfolder and name, others go to the computed target, and a file
    ''' whose target equals its current path is counted as left in place. Finally it writes the
    ''' error log and builds the summary in результат.
    ''' </summary>
    Public Sub СортироватьРеплеи_2021()
        Dim startTick As Long = GetTickCount()

        Dim начало As DateTime
        начало = Now
        Dim f_1 As Integer
        Dim f_2 As Integer

        Dim listWot() As String = Directory.GetFiles(filePath, "*.wotreplay")
        'запрошенные файлы добавляем в список

        Dim listWot2Real As New List(Of String)

        For i = 0 To listWot.Length - 1
            Dim file As New FileInfo(listWot(i))
            If LCase(file.Name) <> "temp.wotreplay" Then listWot2Real.Add(listWot(i))
        Next

        pBarMax = listWot2Real.Count
        всего = listWot2Real.Count

        Dim count As Integer = listWot2Real.Count
        For i = 0 To listWot2Real.Count - 1
            ' Progress is zero-based: while file i+1 is being handled, проверено is i, so it
            ' counts only files finished before this one.
            pBarVal = i
            проверено = i
            statusTxt = ((i + 1) & " из " & count & " - cортировка и переименование реплеев ")

            Dim replayPath As String = listWot2Real.Item(i)

            Dim file As New FileInfo(replayPath)
            ' Empty files are skipped without being read and are not counted in any counter.
            If file.Length = 0 Then
                Continue For
            End If

            'читаем реплей, как единый пакет и делаем все подстановки, если не было ошибок
            ПрочестьФайлКакРеплей(replayPath, GlobalPref.ReadModes.ForRename)

            '2. Получаем путь и папку, куда сохраняем файл
            Dim umlautSewer As String = ThisReplay.FileOnHdd.FilePath & ThisReplay.FileOnHdd.FilePathForResort & "\" & ThisReplay.FileOnHdd.FileNameForRename
            ' The same target placed under the "неполные" subfolder of the replay folder.
            Dim umlautSewer2 As String = ThisReplay.FileOnHdd.FilePath & "\неполные" & ThisReplay.FileOnHdd.FilePathForResort & "\" & ThisReplay.FileOnHdd.FileNameForRename

            'неполные реплеи переносим в отдельную папку
            If ThisReplay.FileOnHdd.IsNotFullReplay Then
                'папка "неполные"
                'Если папки нет, создаём, и переносим
                If ПереместитьРеплей(replayPath, umlautSewer2) Then f_1 += 1


            ' The target is joined with "\", the listed path with the system's separator.
            ElseIf replayPath <> umlautSewer.Replace("\", Path.DirectorySeparatorChar) Then
                ПереместитьРеплей(replayPath, umlautSewer)
            Else
                ' The file is not moved and is not counted as renamed.
                f_2 += 1
            End If
        Next

        Dim конец As DateTime = Now
        СохранитьЛогФайл()

        Dim endTick As Long = GetTickCount()

        Dim deltaTick As Int64 = endTick - startTick

        ' Average seconds per replay and its inverse: 10,000 ms for 20 replays gives 0.5 s each
        ' and 2 replays per second.
        Dim средТиков As Double = deltaTick / listWot2Real.Count / 1000
        Dim рпс As Double = Math.Round(1 / средТиков, 1)

        результат = "Всего обработано реплеев: " & listWot2Real.Count & vbNewLine & vbNewLine & "Переименовано/перемещено: " & переименованныхРеплеев & vbNewLine

        ' Optional lines appear only for non-zero counts. f_1 counts only incomplete replays whose
        ' move succeeded.
        If f_1 > 0 Then
            результат &= "В том числе неполных реплеев: " & f_1 & vbNewLine
        End If

        If f_2 > 0 Then
            результат &= "Оставлены на месте: " & f_2 & vbNewLine
        End If

        If удаленоДублей > 0 Then
            результат &= "Удалено дублей: " & удаленоДублей & vbNewLine & "(ищите в корзине Windows)" & vbNewLine
        End If

        If неУдалосьПереименовать > 0 Then
            результат &= "Не удалось обработать: " & неУдалосьПереименовать & vbNewLine
        End If

        результат &= vbNewLine & "Обработка заняла " & СколькоВремениПрошло(начало, конец)
        результат &= vbNewLine & vbNewLine & "Реплеев в секунду = " & рпс & " шт."
        результат &= vbNewLine & vbNewLine & "Среднее время на реплей = " & средТиков & " сек."
    End Sub

    ''' <summary>
    ''' Warns once, only after loading and only in by-selection mode, when battle date is unticked,
    ''' because the date keeps the new names unique.
    ''' </summary>
    Private Sub CheckBox_1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_BattleDate.CheckedChanged
        If Not предупреждены And ФормаЗагружена Then
            'выводим сообщение, что нежелательно не вставлять атрибут battleTime
            If Not CheckBox_BattleDate.Checked And RB_ChangeForSelection.Checked Then
                MsgBox("Рекомендуется не исключать дату/время из имени файла реплея, так как именно она является уникальным ключом. В противном случае часть файлов будет невозможно переименовать из-за совпадения их новых имён.", vbOKOnly, "W.o.T. R.i.R.")
                предупреждены = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name-part boxes can be changed only in by-selection mode.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RB_ChangeForSelection.CheckedChanged
        'Переименовываем структуру
        'в соответствии с выбором
        Dim состояниеПереименовывания As Boolean = RB_ChangeForSelection.Checked

        CheckBox_ClientVer.Enabled = состояниеПереименовывания
        CheckBox_BattleDate.Enabled = состояниеПереименовывания
        CheckBox_BattleLevel.Enabled = состояниеПереименовывания
        CheckBox_Result.Enabled = состояниеПереименовывания
        CheckBox_BattleTypeRus.Enabled = состояниеПереименовывания
        CheckBox_MapRus.Enabled = состояниеПереименовывания
        CheckBox_VehicleRus.Enabled = состояниеПереименовывания
        CheckBox_7.Enabled = состояниеПереименовывания
        CheckBox_Server.Enabled = состояниеПереименовывания
        CheckBox_9.Enabled = состояниеПереименовывания
        CheckBox_ClassSign.Enabled = состояниеПереименовывания
        CheckBox_NickName.Enabled = состояниеПереименовывания
    End Sub

    ''' <summary>
    ''' The folder level boxes can be changed only when folders are being made.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RB_MakeFolders.CheckedChanged
        Dim состояние = RB_MakeFolders.Checked
        ComboBox_LVL_1.Enabled = состояние
        ComboBox_LVL_2.Enabled = состояние
        ComboBox_LVL_3.Enabled = состояние
        ComboBox_LVL_4.Enabled = состояние
        ComboBox_LVL_5.Enabled = состояние
    End Sub

    ''' <summary>
    ''' Fills only the first level. Selecting index 0, the empty item, fires SelectedValueChanged,
    ''' and ИзменитьКомбобоксы then hides and clears levels 2 to 5.
    ''' </summary>
    Public Sub ЗагрузитьСписокВариантовУровней()
        'заполняем значения для комбобоксов как отсортированный список значений
        ComboBox_LVL_1.Items.Clear()
        ComboBox_LVL_1.Items.AddRange(listNamesMass)
        ComboBox_LVL_1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox_LVL_1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_LVL_1.SelectedValueChanged
        'обновляем содержимое следующего за ним комбобокса
        ИзменитьКомбобоксы(1)
    End Sub

    Private Sub ComboBox_LVL_2_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_LVL_2.SelectedValueChanged
        'обновляем содержимое следующего за ним комбобокса
        ИзменитьКомбобоксы(2)
    End Sub

    Private Sub ComboBox_LVL_3_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_LVL_3.SelectedValueChanged
        'обновляем содержимое следующего за ним комбобокса
        ИзменитьКомбобоксы(3)
    End Sub

    Private Sub ComboBox_LVL_4_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox_LVL_4.SelectedValueChanged
        'обновляем содержимое следующего за ним комбобокса
        ИзменитьКомбобоксы(4)
    End Sub

    ''' <summary>
    ''' Keeps the level boxes a chain: each level offers the previous level's items minus that
    ''' level's choice, so one key cannot appear twice. An empty choice hides and clears every level
    ''' below it; any other choice shows and refills the next level. The handlers in this form pass
    ''' 1 to 4.
    ''' </summary>
    Public Sub ИзменитьКомбобоксы(ByVal уровень_от_1_до_5 As Integer)
        Dim теущийКомб = ComboBox_LVL_1
        Dim следКомб = ComboBox_LVL_2

        Select Case уровень_от_1_до_5
            Case 2
                теущийКомб = ComboBox_LVL_2
                следКомб = ComboBox_LVL_3
            Case 3
                теущийКомб = ComboBox_LVL_3
                следКомб = ComboBox_LVL_4
            Case 4
                теущийКомб = ComboBox_LVL_4
                следКомб = ComboBox_LVL_5
            Case 5
                теущийКомб = ComboBox_LVL_5
                следКомб = Nothing
        End Select

        Dim selectedValue As String = теущийКомб.Text

        'если вернули пустую строку, то очищаем все последующие комбобоксы и обнуляем значения
        If selectedValue = "" Then
            ' The number of levels below this one. Level 1 gives 4, so LVL_2..LVL_5 are all
            ' hidden; level 3 gives 2, which hides LVL_4 and LVL_5.
            Dim УничтожитьПоток As Integer = 5 - уровень_от_1_до_5
            'эта обертка нужная!
            If УничтожитьПоток > 3 Then
                ComboBox_LVL_2.Visible = False
                ComboBox_LVL_2.Text = ""
            End If
            If УничтожитьПоток > 2 Then
                ComboBox_LVL_3.Visible = False
                ComboBox_LVL_3.Text = ""
            End If
            If УничтожитьПоток > 1 Then
                ComboBox_LVL_4.Visible = False
                ComboBox_LVL_4.Text = ""
            End If
            If УничтожитьПоток > 0 Then
                ComboBox_LVL_5.Visible = False
                ComboBox_LVL_5.Text = ""
            End If

        Else
            'выбрали пункт из списка
            'удаляем выбранное значение из списка для следующего комбобокса

            Dim ar As New ArrayList
            ar.AddRange(теущийКомб.Items)
            ' For example, LVL_1 items {"", A, B, C} with B chosen leave {"", A, C} for LVL_2. The
            ' empty item stays so the chain can still be ended there.
            ar.RemoveAt(ar.IndexOf(selectedValue))

            'включаем следующий комбобокс
            следКомб.Visible = True
            'очищаем его предыдущее значение


            следКомб.Text = ""
            следКомб.Items.Clear()
            For i = 0 To ar.Count - 1
                следКомб.Items.Add(ar.Item(i))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hides this form and shows the cancel form instead of running the job.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button_CancelSorting.Click
        Me.Hide()

        frm_UI_SortingCancel.Show()
    End Sub

    Private Sub ReplaySorter_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RB_NotChangeName.CheckedChanged
        ПереименоватьКнопку()
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RB_NotMakeFolders.CheckedChanged
        ПереименоватьКнопку()
    End Sub

    ''' <summary>
    ''' Joining the two Booleans yields text such as "FalseTrue", which picks the caption. When both
    ''' options are active, the caption also depends on whether a first folder level is chosen.
    ''' </summary>
    Public Sub ПереименоватьКнопку()

        Select Case RB_NotMakeFolders.Checked & RB_NotChangeName.Checked
            Case "FalseFalse"
                If Len(ComboBox_LVL_1.Text) > 0 Then
                    Button_StartRename.Text = "Выполнить сортировку" & vbNewLine & "и переименование"
                Else
                    Button_StartRename.Text = "Выполнить переименование"
                End If

            Case "FalseTrue"
                Button_StartRename.Text = "Выполнить сортировку"

            Case "TrueFalse"
                Button_StartRename.Text = "Выполнить переименование"

            Case "TrueTrue"
                Button_StartRename.Text = "Только отделить неполные реплеи"

        End Select

    End Sub

    ''' <summary>
    ''' Needed because the caption in the "FalseFalse" case depends on LVL_1's text.
    ''' </summary>
    Private Sub ComboBox_LVL_1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox_LVL_1.TextChanged
        ПереименоватьКнопку()
    End Sub

    ''' <summary>
    ''' Each tick updates the estimate first and then the status picture.
    ''' </summary>
    Private Sub ТаймерПрогноза_Tick(sender As Object, e As EventArgs) Handles ТаймерПрогноза.Tick
        ГенераторПрогнозаВыполнения()
        НарисоватьСтатусВыполнения()
    End Sub

    ''' <summary>
    ''' Estimates the finish time from the average time per checked replay. For example, 20,000 ms
    ''' for 40 of 100 replays gives 20,000/40*60 = 30,000 ms, so the estimate is now plus 30 s. When
    ''' завершитьПрогноз is set, the timer stops and all estimate state is cleared.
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

        If startTics = 0 Then startTics = GetTickCount() 'переустанавливаем таймер на запуск с начала, если он был сдвинут
        Dim sec As Long

        'поправляем игровой таймер (отбрасываем время паузы)
        If сделатьПаузу And pauseTics = 0 Then
            pauseTics = GetTickCount()
        ElseIf Not сделатьПаузу And pauseTics > 0 Then
            Dim t As Long = GetTickCount()
            pauseTics -= t
            startTics -= pauseTics
            pauseTics = 0
        End If

        If Not сделатьПаузу Then


            If проверено > 0 Then
                'считаем последнее выполненное значение
                'при каждом изменении lastVal добавляем строку


                If lastVal <> проверено Then
                    sec = CLng((GetTickCount() - startTics) / проверено * (всего - проверено))

                    Dim time As Date = Now.AddMilliseconds(sec)
                    Dim Tm() As String
                    ' Date.ToString uses the current culture. Splitting on spaces takes its first
                    ' two parts as the date and the time.
                    Tm = Split(time.ToString, " ")

                    прогноз = Tm(0) & " в " & Tm(1)

                    lastVal = проверено
                End If

            Else
                прогноз = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Alternates between two jobs on successive ticks. One tick builds a new picture for
    ''' PictureBox1, and the next puts the same bitmap on the status form's background. Case Not
    ''' switch matches False, and Case switch matches True.
    ''' </summary>
    Public Sub НарисоватьСтатусВыполнения()
        'прорисовка верхней картинки
        Dim switch As Boolean = True

        Select Case рисоватьНижнююКартинку
            Case Not switch
                statusPict = ПолучитьКартинкуВыполнения()
                frm_UI_SortingStatus.PictureBox1.Image = statusPict
            Case switch
                'нанести на pbx
                frm_UI_SortingStatus.BackgroundImage = statusPict
        End Select

        рисоватьНижнююКартинку = Not рисоватьНижнююКартинку

    End Sub

    ''' <summary>
    ''' Draws the 550×50 status picture: a dark fill and border, the progress bar from ПрогрессБар
    ''' at (8,35), the finish estimate at the top left and the percentage right-aligned. If всего is
    ''' 0 the percentage stays 0; 45 of 180 shows "25 %".
    ''' </summary>
    Public Function ПолучитьКартинкуВыполнения() As Bitmap
        Dim bmp = New Bitmap(ширина, высота)
        Dim g = Graphics.FromImage(bmp)
        g.FillRectangle(кистьФона, 1, 1, ширина, высота)
        g.DrawRectangle(ручкаРамки, 0, 0, ширина - 1, высота - 1)

        Using gr = System.Drawing.Graphics.FromImage(bmp)
            Using ImageForBackGround = New System.Drawing.Bitmap(ПрогрессБар.НарисоватьПрогрессБарWG(534, всего, проверено))
                gr.DrawImage(ImageForBackGround, 8, 35, ImageForBackGround.Width, ImageForBackGround.Height)
            End Using
        End Using

        Dim заберетна = "Сортировка реплеев завершится " & прогноз

        g.DrawString(заберетна, шрифтНадписи, кистьНадписи, 8, 12)

        Dim процент As Double = 0
        If всего > 0 Then
            процент = проверено / всего
        End If

        Dim stp As Integer = CInt(процент * 100)
        Dim textPercent As String = stp & " %"
        Dim pCtrSize As SizeF = g.MeasureString(textPercent, шрифтНадписи)
        ' Subtracting the measured text width from the right margin places the percentage 8 px
        ' from the right edge.
        Dim PL As Integer = (ширина - 8) - pCtrSize.Width
        g.DrawString(textPercent, шрифтНадписи, кистьПроцентов, PL, 12)

        Return bmp
    End Function


End Class
End Namespace
