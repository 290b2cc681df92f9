Namespace source
Public Class frm_DEV_ПоискУникальных

#Region " Управление формой "

    Private Property НачалоПоискаМС As Long
    ''' <summary>
    ''' Plain-text files kept beside the executable, holding the resume point, the last source and
    ''' the last target.
    ''' </summary>
    Private ReadOnly Property ФайлПаузыПоискаУникальных As String = "файлПаузыПоискаУникальных.ini"
    Private ReadOnly Property ФайлИсточникаПоиска As String = "файлИсточникаПоиска.ini"
    Private ReadOnly Property ФайлПапкиКудаСохранять As String = "файлПапкиКудаСохранять.ini"
    Private Property АктивироватьКнопкуПаузы As Boolean = False
    ''' <summary>
    ''' Window sizes for setup, the full progress view and the compact progress view.
    ''' </summary>
    Private ReadOnly Property РазмерПриНастройке As Size = New Size(495, 250)
    Private ReadOnly Property РазмерПриПоиске As Size = New Size(580, 285)
    Private ReadOnly Property РазмерПриПоискеМини As Size = New Size(580, 85)
    Private Property КлючевыеСтроки As New ArrayList
    Private Property СписокРеплеев As New List(Of String)
    Private Property ГдеИскать As String
    Private Property КудаСкладывать As String
    Private Property ПапкаДляУникальных As String

    ''' <summary>
    ''' GetTickCount64 returns 64-bit milliseconds since boot, so unlike GetTickCount it does not
    ''' wrap after about 49.7 days.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount64" () As Long
    Private Property Статус As String
    Private Property Статус2 As String
    Private Property Счётчик As String
    Private Property pBarVal As Long
    Private Property pBarMax As Long
    Private Property НачалоПоиска As Date
    Private Property ИмяФормы = "Поиск уникальных реплеев"
    Private Property ЗаменятьРеплеиМуляжами As Boolean
    Private Property ЗапрашиватьТочкуВосстановления As Boolean
    Dim МиникартыЭтихРежимовНеПроверять() As String = {"bootcamp", "fallout", "fallout2", "fallout3", "fallout5", "fallout6", "football", "leviathan"}

    Private Property ТекущийПуть As String
    Private Property ТекущийПлюсПять As String

    ''' <summary>
    ''' Captured when the form is created and restored when a search ends.
    ''' </summary>
    Private Property BaseColor As Color = BackColor
    Private Property DoColor As Color = Color.PaleGreen
    Private Property DoMoulagesColor As Color = Color.LightSkyBlue
    Private Property PauseColor As Color = Color.MistyRose
    Private Property AutoPauseColor As Color = Color.LemonChiffon
    Private Property ПоискПриостановленКнопкой As Boolean = False
    Private Property ПоискПриостановленПриложением As Boolean = False
    Private Property ПриостановитьПоискКакКнопкой As Boolean = False
    Private Property ПоискПрерванЗакрытием As Boolean = False


    Private Const SC_CLOSE As Integer = &HF060
    Private Const MF_BYCOMMAND As Integer = &H0
    Private Const MF_GRAYED As Integer = &H1
    Private Const MF_ENABLED As Integer = &H0

    Private str_ЗаменаМуляжамиВключена As String

    Private Declare Function GetSystemMenu Lib "user32" (hwnd As Integer, revert As Integer) As Integer
    Private Declare Function EnableMenuItem Lib "user32" (menu As Integer, ideEnableItem As Integer, enable As Integer) As Integer

    ''' <summary>
    ''' Grays the Close item of the window's system menu, which also disables the title bar close
    ''' button.
    ''' </summary>
    Public Sub ВыключитьКнопкуЗакрытия()
        EnableMenuItem(GetSystemMenu(Me.Handle.ToInt32, False), SC_CLOSE, MF_GRAYED)
    End Sub

    Public Sub ВключитьКнопкуЗакрытия()
        ' MF_BYCOMMAND and MF_ENABLED are both 0, so passing MF_BYCOMMAND re-enables the close
        ' item.
        EnableMenuItem(GetSystemMenu(Me.Handle.ToInt32, False), SC_CLOSE, MF_BYCOMMAND)
    End Sub

    Private Sub ПоискУникальных_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frm_UI_Main.Hide()
        Me.TopMost = True

        Me.Size = РазмерПриНастройке
        Dim файлИсточника = IO.Path.Combine(Application.StartupPath, ФайлИсточникаПоиска)
        Dim файлКуда = IO.Path.Combine(Application.StartupPath, ФайлПапкиКудаСохранять)

        If IO.File.Exists(файлИсточника) Then
            Dim Источник = IO.File.ReadAllText(файлИсточника, System.Text.Encoding.Default)
            Me.TextBox_Источник.Text = Источник
        End If

        If IO.File.Exists(файлКуда) Then
            Dim Цель = IO.File.ReadAllText(файлКуда, System.Text.Encoding.Default)
            Me.TextBox_Цель.Text = Цель
        End If
    End Sub

    ''' <summary>
    ''' When the form closes during a button pause, the path of the current parser file is saved, so
    ''' the next start offers it as the resume point. Closing is never cancelled.
    ''' </summary>
    Private Sub ПоискУникальных_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ПоискПриостановленКнопкой Then
            If IO.File.Exists(текущийФайлПарсера) Then
                Call ЗаписатьТекстВФайл(текущийФайлПарсера, IO.Path.Combine(Application.StartupPath, ФайлПаузыПоискаУникальных))
            End If
            ПоискПрерванЗакрытием = True
            ПоискПриостановленКнопкой = False
        End If

        СохранитьИсточникИЦель()

        frm_UI_Main.Show()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Replacement mode needs two confirmations. The suffix then marks the window title during
        ' the search.
        If CheckBox_ЗаменитьМуляжами.Checked Then
            Dim str_ВНИМАНИЕ, strВсем As String

            str_ВНИМАНИЕ = "ВНИМАНИЕ!" & vbCrLf &
            "Включен режим замены проверяемых файлов муляжами. После замены на муляж реплей удаляется безвозвратно. Это действие нельзя будет отменить." & vbCrLf & vbCrLf &
            "Уверены, что хотите продолжить?"

            If MsgBox(str_ВНИМАНИЕ, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                strВсем = str_ВНИМАНИЕ & vbCrLf & vbCrLf &
                "ТОЧНО ПРОДОЛЖАЕМ?!"

                If MsgBox(strВсем, vbYesNo) = MsgBoxResult.Yes Then
                    str_ЗаменаМуляжамиВключена = " (режим замены муляжами)"
                    Call ЗапуститьПоискКнопкой()
                End If
            End If
        Else
            str_ЗаменаМуляжамиВключена = ""
            Call ЗапуститьПоискКнопкой()
        End If
    End Sub
    Private Sub CheckBox_Achieves_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Achieves.CheckedChanged
        NumericUpDown1.Enabled = CheckBox_Achieves.Checked
    End Sub
    Private Sub CheckBox_Parameters_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Parameters.CheckedChanged
        GroupBox1.Enabled = CheckBox_Parameters.Checked
    End Sub

    ''' <summary>
    ''' Only the first dropped item is checked. A folder is accepted and a file is refused.
    ''' </summary>
    Private Sub TextBox1_DragEnter(sender As Object, e As DragEventArgs) Handles TextBox_Источник.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim myFiles As String()
            myFiles = e.Data.GetData(DataFormats.FileDrop, True)

            If IO.Directory.Exists(myFiles(0)) Then
                ' Подтверждение перемещения объектов.
                e.Effect = DragDropEffects.Copy
            Else
                ' Запрет перемещения объекта.
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub TextBox1_DragDrop(sender As Object, e As DragEventArgs) Handles TextBox_Источник.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim myFiles As String()

            ' Присвоение myFiles всех файлов и папок, перетянутых в элемент управления textBox.
            myFiles = e.Data.GetData(DataFormats.FileDrop, True)

            ' Перемещение папки в элемент управления textBox.
            If IO.Directory.Exists(myFiles(0)) Then
                TextBox_Источник.Text = myFiles(0)
            End If
        End If
    End Sub

    Private Sub TextBox2_DragEnter(sender As Object, e As DragEventArgs) Handles TextBox_Цель.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim myFiles As String()
            ' Присвоение myFiles всех имен файлов, перетянутых в textBox3
            myFiles = e.Data.GetData(DataFormats.FileDrop, True)

            ' Если это директория, то подтверждаем перемещение объектов
            If IO.Directory.Exists(myFiles(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                ' В противном случае запрещаем перетаскиваиние объектов
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub TextBox2_DragDrop(sender As Object, e As DragEventArgs) Handles TextBox_Цель.DragDrop
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim myFiles As String()

            ' Присвоение myFiles всех файлов и папок, перетянутых в элемент управления textBox3.
            myFiles = e.Data.GetData(DataFormats.FileDrop, True)

            ' Перемещение папки в элемент управления textBox3.
            If IO.Directory.Exists(myFiles(0)) Then
                TextBox_Цель.Text = myFiles(0)
            End If
        End If
    End Sub
    Private Sub Button_Pause_Click(sender As Object, e As EventArgs) Handles Button_Pause.Click
        ПриостановитьПоискКнопкой()
    End Sub
    ''' <summary>
    ''' The pause state lives in the button text: "Пауза" means running and "Далее" means paused.
    ''' Changing these texts breaks the toggle. While paused, the close item is enabled and resizing
    ''' is disabled.
    ''' </summary>
    Public Sub ПриостановитьПоискКнопкой()
        Select Case Button_Pause.Text
            Case "Пауза"
                Button_Pause.Text = "Далее"
                ПоискПриостановленКнопкой = True
                ВключитьКнопкуЗакрытия()
            Case "Далее"
                Button_Pause.Text = "Пауза"
                ПоискПриостановленКнопкой = False
                ВыключитьКнопкуЗакрытия()
        End Select

        Button_МеньшеБольше.Enabled = Not ПоискПриостановленКнопкой
    End Sub
    Private Sub Button_МеньшеБольше_Click(sender As Object, e As EventArgs) Handles Button_МеньшеБольше.Click
        Select Case Button_МеньшеБольше.Text
            Case "Меньше"
                Button_МеньшеБольше.Text = "Больше"
                Me.Size = РазмерПриПоискеМини
            Case "Больше"
                Button_МеньшеБольше.Text = "Меньше"
                Me.Size = РазмерПриПоиске
        End Select

        ПоместитьФормуНаПравильноеМесто(Me)
    End Sub
    ''' <summary>
    ''' Grays the close item again when the window returns to normal size while an unpaused search
    ''' runs.
    ''' </summary>
    Private Sub frm_DEV_ПоискУникальных_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Normal Then
            If BackgroundWorker1.IsBusy = True And ПоискПриостановленКнопкой = False Then
                ВыключитьКнопкуЗакрытия()
            End If
        End If
    End Sub
    Private Sub CheckBox_TopMost_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_TopMost.CheckedChanged
        Me.TopMost = CheckBox_TopMost.Checked
    End Sub
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Dim strПапка = Me.TextBox_Источник.Text

        If IO.Directory.Exists(strПапка) Then
            Process.Start(strПапка)
        End If
    End Sub
    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        Dim strПапка = Me.TextBox_Цель.Text

        If IO.Directory.Exists(strПапка) Then
            Process.Start(strПапка)
        End If
    End Sub
    Private Sub Label2_MouseEnter(sender As Object, e As EventArgs) Handles Label2.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub Label1_MouseEnter(sender As Object, e As EventArgs) Handles Label1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub Label1_MouseLeave(sender As Object, e As EventArgs) Handles Label1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Label2_MouseLeave(sender As Object, e As EventArgs) Handles Label2.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " Подготовка к поиску "
    Public Sub ЗапуститьПоискКнопкой()
        ГдеИскать = TextBox_Источник.Text
        КудаСкладывать = TextBox_Цель.Text

        If НельзяЗапускатьПоиск() Then Return

        ЗаменятьРеплеиМуляжами = CheckBox_ЗаменитьМуляжами.Checked
        ЗапрашиватьТочкуВосстановления = Not ЗаменятьРеплеиМуляжами
        ЗапуститьПоиск()
    End Sub
    ''' <summary>
    ''' Folders are compared as plain text, so only identical text is refused as the same folder. A
    ''' missing source aborts without a message. A missing target is created.
    ''' </summary>
    Public Function НельзяЗапускатьПоиск() As Boolean
        If ГдеИскать = КудаСкладывать Then
            MsgBox("Укажите разные папки где искать и куда складывать!", vbExclamation)
            Return True
        End If

        If IO.Directory.Exists(ГдеИскать) = False Then Return True
        If IO.Directory.Exists(КудаСкладывать) = False Then
            Try
                IO.Directory.CreateDirectory(КудаСкладывать)
            Catch ex As Exception
                MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
                Return True
            End Try
        End If

        Return False
    End Function
    ''' <summary>
    ''' Counters and conditions are reset from the check boxes before the worker starts, because the
    ''' worker and Timer1 read them.
    ''' </summary>
    Public Sub ЗапуститьПоиск()
        Me.TopMost = False
        ПапкаДляУникальных = IO.Path.Combine(КудаСкладывать, "Уникальные реплеи")
        If IO.Directory.Exists(ПапкаДляУникальных) = False Then IO.Directory.CreateDirectory(ПапкаДляУникальных)

        СохранитьИсточникИЦель()

        Поиск.Обнулить()
        Label_Статус1.Text = ""
        Label_Статус2.Text = ""
        Label_Счётчик.Text = ""
        Label_ТекущиеФайлы.Text = ""
        ' Hiding Panel1 hides the start and rescan buttons and all settings while a search runs,
        ' so the worker cannot be started twice.
        Panel1.Visible = False
        Me.Size = РазмерПриПоискеМини

        Button_МеньшеБольше.Text = "Больше"
        Button_МеньшеБольше.Enabled = True
        ПоместитьФормуНаПравильноеМесто(Me)

        Статус = ""

        pBarVal = 0
        ПоискПрерванЗакрытием = False
        ' Starting pBarMax at 1 makes the timer's percentage and progress bar read 0 until the
        ' list is counted. With an empty list the worker sets it to 0 when it finishes.
        pBarMax = 1
        Timer1.Start()
        ВыключитьКнопкуЗакрытия()
        Me.BackgroundWorker1.RunWorkerAsync()
    End Sub
#End Region

#Region " Поиск "
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ПоискРеплеев()
    End Sub

    Private Property файлУникальныхКлючей As String
    ''' <summary>
    ''' The key file lies in the source folder and is named after it. For a source folder named r,
    ''' the file is "r_Уникальные ключи реплеев.txtxls". Its extension keeps it out of the
    ''' *.wotreplay search.
    ''' </summary>
    Public Sub СоздатьИмяФайлаУникальныхКлючей()
        Dim di As New IO.DirectoryInfo(ГдеИскать)
        Dim strName As String = di.Name
        файлУникальныхКлючей = IO.Path.Combine(ГдеИскать, strName + "_Уникальные ключи реплеев.txtxls")
    End Sub

    Private Property ВсегоПровереноФайлов As Long
    Private Property ОжидаемоеКолвоФайлов As Long

    ''' <summary>
    ''' Estimates the finish time from the average time per processed file. Example: 120000 ms for
    ''' 400 files is 300 ms each; with 1000 files left, the finish shown is 300000 ms, five minutes,
    ''' from now. Before the first file it shows placeholder text.
    ''' </summary>
    Public Function ПолучитьПрогнозЗавершения() As String
        If ВсегоПровереноФайлов = 0 Then
            Return "пока неизвестно..."
        End If

        Dim ПрошлоМиллисекунд = GetTickCount() - НачалоПоискаМС
        Dim СреднееМиллисекунд As Long = ПрошлоМиллисекунд / ВсегоПровереноФайлов
        Dim ОсталосьМиллисекунд = СреднееМиллисекунд * ОжидаемоеКолвоФайлов
        Dim ДатаЗавершения = Now.AddMilliseconds(ОсталосьМиллисекунд)
        Return ДатаЗавершения.ToString("yyyy-MM-dd HH:mm")
    End Function

    Public Sub ПоискРеплеев()
        НачалоПоиска = Now
        СписокРеплеев.Clear()

        Dim fileFullPath = IO.Path.Combine(Application.StartupPath, ФайлПаузыПоискаУникальных)
        Dim Восстановление As String = ""

        If IO.File.Exists(fileFullPath) Then
            Восстановление = IO.File.ReadAllText(fileFullPath, System.Text.Encoding.Default)
        End If

        '-- проверяем чтоб совпал путь поиска
        If LCase(ГдеИскать) <> LCase(Microsoft.VisualBasic.Left(Восстановление, ГдеИскать.Count)) Then Восстановление = ""
        Dim startFromText As String = ""

        If ЗапрашиватьТочкуВосстановления Then
            ' The dialog is prefilled with the saved resume point. Cancel or an empty answer
            ' returns an empty string, and the search starts from the first file.
            startFromText = InputBox("Введите полный путь реплея или его примерный номер по порядку. Поиск будет продолжен с этого места:", "Продолжить с прошлого места", Восстановление)
        End If


        Счётчик = "Поиск реплеев в папке"
        ТекущийПуть = ГдеИскать

        СоздатьИмяФайлаУникальныхКлючей()
        ИскатьРеплеивПапке(ГдеИскать, СписокРеплеев, "*.wotreplay")

        ' This folder is inside the source folder but is created after the replay list was built.
        ' Files moved into it during this run are not met again.
        Dim неполные_ТекущаяПапка = IO.Path.Combine(ГдеИскать, "Неполные")
        If IO.Directory.Exists(неполные_ТекущаяПапка) = False Then IO.Directory.CreateDirectory(неполные_ТекущаяПапка)

        ' Creates a "\sorting" sibling when the source path contains "\sort_check". Otherwise the
        ' path is the source itself, which already exists.
        Dim sortBox_SortOrgPath = Replace(ГдеИскать, "\sort_check", "\sorting")
        If IO.Directory.Exists(sortBox_SortOrgPath) = False Then IO.Directory.CreateDirectory(sortBox_SortOrgPath)

        Dim папкаПоиска As New IO.DirectoryInfo(ГдеИскать)
        ' The bad folder sits beside the source: for D:\r\sort_check it is D:\r\_bad!_\sort_check.
        ' It and the incomplete folder are removed at the end only if they stayed empty.
        Dim bad_Folder = IO.Path.Combine(папкаПоиска.Parent.FullName, "_bad!_", папкаПоиска.Name)

        If IO.Directory.Exists(bad_Folder) = False Then IO.Directory.CreateDirectory(bad_Folder)

        If СписокРеплеев.Count > 0 Then
            НачалоПоискаМС = GetTickCount()
            Dim pBarStart As Integer = 0

            ' A full path is used only if it matches a list entry exactly, case included.
            ' Otherwise, text made only of digits is taken as a zero-based list index, while the
            ' counter shows index + 1. Any other text starts from the first file. An index at or
            ' past the list length processes no file.
            If startFromText.Count > 0 Then
                Dim индексРеплея = СписокРеплеев.IndexOf(startFromText)
                If индексРеплея > -1 Then
                    pBarStart = индексРеплея
                Else
                    Dim толькоЦифры As Boolean = True
                    For j = 0 To startFromText.Count - 1
                        Dim символ As String = startFromText(j)
                        If Not Char.IsDigit(символ) Then
                            толькоЦифры = False
                            Exit For
                        End If
                    Next
                    If толькоЦифры Then pBarStart = startFromText
                End If
            End If

            pBarMax = СписокРеплеев.Count
            Dim pBarInterier As Integer = pBarMax - 1

            ' Length of the automatic pause in milliseconds: one minute.
            Dim надписьПодРзмер As Integer = 60000
            Dim recordUpdateThroughout As Integer = 5000
            ' Counts down once per processed file and is never reset. So no automatic pause
            ' happens during the first 4999 files of a run, even if a multiple of 5000 comes
            ' earlier.
            Dim recordUpdatePauseCounter As Integer = recordUpdateThroughout - 1

            ' Aligns the automatic pause with list positions that are multiples of 5000. Starting
            ' from index 0, the counter starts at 5001 and first reaches zero at index 5000.
            ' Resuming at 7001 gives 5000 - (7000 Mod 5000) = 3000, which reaches zero at index
            ' 10000.
            If pBarStart > 0 Then
                recordUpdateThroughout -= (pBarStart - 1) Mod recordUpdateThroughout
            Else
                recordUpdateThroughout += 1
            End If

            АктивироватьКнопкуПаузы = True
            ВсегоПровереноФайлов = 0

            ' ОжидаемоеКолвоФайлов counts the files after the current one. ВсегоПровереноФайлов
            ' counts only this run, so the forecast ignores files skipped by resuming.
            For индекс As Integer = pBarStart To pBarInterier
                ОжидаемоеКолвоФайлов = pBarInterier - индекс
                ВсегоПровереноФайлов += 1
                pBarVal = индекс
                Dim пятьПутейСтрока As String = ""
                Dim пятьНазванийСтрока As String = ""
                Dim пятьТаббы As String = ""

                ' Shows the current file and up to five after it. The first line is the current
                ' file's folder, followed by the names with a growing marker: "name0", "> name1",
                ' ">> name2".
                For i = индекс To индекс + 5
                    If i < pBarMax Then
                        Dim пятьПутей As String = СписокРеплеев(i)
                        Dim infoAfterIndex As System.IO.FileInfo = New System.IO.FileInfo(пятьПутей)
                        If пятьПутейСтрока.Count = 0 Then пятьПутейСтрока = infoAfterIndex.DirectoryName & vbCrLf
                        пятьНазванийСтрока = пятьНазванийСтрока & vbCrLf & пятьТаббы & infoAfterIndex.Name
                        If пятьТаббы.Count = 0 Then пятьТаббы = " "
                        пятьТаббы = ">" & пятьТаббы
                    End If
                Next
                ТекущийПлюсПять = пятьНазванийСтрока
                ТекущийПуть = пятьПутейСтрока

                recordUpdatePauseCounter -= 1
                recordUpdateThroughout -= 1

                ' At every 5000th position the worker sleeps for one minute. This happens only
                ' once 4999 files of this run are done and more than 2500 files remain. The flag
                ' lets Timer1_Tick show the pause colour. The counter is reset to 5000 either way,
                ' which keeps the 5000-step rhythm.
                If recordUpdateThroughout <= 0 Then
                    If recordUpdatePauseCounter < 1 Then
                        If pBarInterier - индекс > 2500 Then
                            ПоискПриостановленПриложением = True
                            System.Threading.Thread.Sleep(надписьПодРзмер)
                            ПоискПриостановленПриложением = False
                        End If
                    End If
                    recordUpdateThroughout = 5000
                End If

                Dim СтатусСтрока = Поиск.СгенерироватьСтатусДляИнтерфейса
                Счётчик = pBarVal + 1 & " из " & pBarMax
                Статус = СтатусСтрока(0)
                Статус2 = СтатусСтрока(1)
                Dim ТекущийРеплей = СписокРеплеев(индекс)

                Try
                    ПрочестьФайлКакРеплей(ТекущийРеплей, GlobalPref.ReadModes.ForUnicSearch)
                    ' A file the reader could not read goes to the bad folder, as a failed read does.
                    If Not ThisReplay.FileOnHdd.ThisIsReplay Then Throw New IO.InvalidDataException(ТекущийРеплей)
                    ' The pause button takes effect here, after the current file has been read and
                    ' before anything is written for it. The loop polls once a second. While
                    ' paused, the close item is enabled, and closing the form then stores the
                    ' current parser file for resuming.
                    Do While ПоискПриостановленКнопкой = True
                        Threading.Thread.Sleep(1000)
                    Loop
                    If ПоискПрерванЗакрытием Then Exit For
                    ЗаписатьУникальныйКлючРеплея(ТекущийРеплей)

                    ' The key line is written before this check, so incomplete replays also get
                    ' one, with the full-replay flag False. Replays moved away here skip all
                    ' sorting below.
                    If ThisReplay.FileOnHdd.IsNotFullReplay Then
                        ОтделитьНеполныйРеплей(ТекущийРеплей, неполные_ТекущаяПапка)
                        Continue For
                    End If

                    Dim СтандартноеИмяРеплея = Get_StandartWgName()

                    ' A replay with an unknown cluster is copied into the error folder and gets no
                    ' other sorting.
                    If КластерИзвестен(СтандартноеИмяРеплея) Then
                        ОтложитьПоКодуУничтожения()
                        ОтложитьПоКоличествуНаградНаЛенте()
                        ОтложитьУникальный()
                        ОтложитьБилдКлиента()
                        ОтложитьКитайскийРеплей(СтандартноеИмяРеплея)
                        ОтложитьПесочныйРеплей(СтандартноеИмяРеплея)
                        ОтложитьТоповыеДостижения(СтандартноеИмяРеплея)
                    End If

                    If ЗаменятьРеплеиМуляжами Then
                        '-- Пока отключена замена на муляжи
                    End If
                Catch ex As Exception
                    Dim infoAfterIndex As System.IO.FileInfo = New System.IO.FileInfo(ТекущийРеплей)
                    Dim badFilePath As String = Replace(infoAfterIndex.DirectoryName, ГдеИскать, bad_Folder)
                    If IO.Directory.Exists(badFilePath) = False Then IO.Directory.CreateDirectory(badFilePath)
                    Dim badFullPath As String = IO.Path.Combine(badFilePath, infoAfterIndex.Name)
                    Call System.IO.File.Move(ТекущийРеплей, badFullPath)

                    '-- Перемещаем еще и вебссылку если она есть
                    Dim ТекущаяВебссылка = ТекущийРеплей & ".weblink"
                    If IO.File.Exists(ТекущаяВебссылка) Then
                        Dim badWebLink = badFullPath & ".weblink"
                        IO.File.Move(ТекущаяВебссылка, badWebLink)
                    End If
                End Try
            Next

            СписокРеплеев.Clear()
        Else
            pBarMax = 0
        End If

        АктивироватьКнопкуПаузы = False

        '-- Удаление пустых папок bad
        УдалитьПапкуЕслиОнаПуста(bad_Folder)
        УдалитьПапкуЕслиОнаПуста(неполные_ТекущаяПапка)
    End Sub


#End Region
    ''' <summary>
    ''' Appends one line per replay that has a sibling .weblink file. The fields are CRC32, MD5, the
    ''' key taken from the link's first line, and the full-replay flag, separated by tabs. Replays
    ''' without a .weblink get no line.
    ''' </summary>
    Public Sub ЗаписатьУникальныйКлючРеплея(файлРеплея As String)
        Dim ВебСсылка = файлРеплея & ".weblink"

        If Not IO.File.Exists(ВебСсылка) Then
            Exit Sub
        End If

        Dim ВебСсылкаРеплея = IO.File.ReadAllLines(ВебСсылка, System.Text.Encoding.Default)

        Dim КлючРеплея = Replace(LCase(ВебСсылкаРеплея(0)), "http://wotreplays.", "")
        КлючРеплея = Replace(КлючРеплея, "/site/download/", vbTab)

        Dim AUlibrary As New cls_AutoUpdater
        Dim crc As String = AUlibrary.GetCRC32fromFile(файлРеплея)
        Dim md5 As String = GetMD5fromFile(файлРеплея)
        Dim strUnicKey = crc & vbTab & md5 & vbTab & КлючРеплея & vbTab &
                ThisReplay.FileOnHdd.IsFullReplay
        ' Lines are only appended, never checked. Scanning the same folder again, or resuming
        ' after a restart, adds repeated lines.
        IO.File.AppendAllText(файлУникальныхКлючей, strUnicKey & vbCrLf, System.Text.Encoding.Default)
    End Sub

    ''' <summary>
    ''' The reported count is the whole list size, including files skipped by resuming.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If ПоискПрерванЗакрытием Then
            Timer1.Stop()
            Return
        End If
        Panel1.Visible = True
        Me.Size = РазмерПриНастройке
        Timer1.Stop()
        BackColor = BaseColor
        Me.Text = ИмяФормы
        ВключитьКнопкуЗакрытия()
        Dim ПрошлоВремени = СколькоВремениПрошло(НачалоПоиска, Now)
        Dim СтатусСтрока = Поиск.СгенерироватьСтатусДляИнтерфейса
        Dim strСообщение As String = "Задание проверить папку """ & ГдеИскать & """ завершено за " & ПрошлоВремени & vbCrLf &
        "Проверено реплеев: " & pBarMax & vbCrLf &
        СтатусСтрока(0) & vbCrLf &
        СтатусСтрока(1)

        Dim стильСообщения As MsgBoxStyle = MsgBoxStyle.Information
        Dim заголовокСообщения As String = "Поиск завершен"
        If e.Error IsNot Nothing Then
            strСообщение = "Поиск в папке """ & ГдеИскать & """ остановлен из-за ошибки на реплее " & pBarVal + 1 & " из " & pBarMax & ":" & vbCrLf &
            e.Error.Message & vbCrLf & vbCrLf &
            СтатусСтрока(0) & vbCrLf &
            СтатусСтрока(1)
            стильСообщения = MsgBoxStyle.Critical
            заголовокСообщения = "Поиск прерван"
        End If

        ' The form is hidden during the message, then shown topmost again at the setup size.
        Me.Hide()
        MsgBox(strСообщение, стильСообщения, заголовокСообщения)
        Show()
        Me.TopMost = True
        Label_Статус1.Text = ""
        Label_Статус2.Text = ""
        Label_Счётчик.Text = ""
        Label_ТекущиеФайлы.Text = ""

        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        ПоместитьФормуНаПравильноеМесто(Me)
    End Sub

    ''' <summary>
    ''' Timer1 is the only bridge from the worker to the controls; it copies the fields the worker
    ''' sets. Colour priority is button pause, then automatic pause, then replacement mode, then
    ''' normal.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Button_Pause.Enabled = АктивироватьКнопкуПаузы
        Label_Счётчик.Text = Счётчик & "  ==>  " & ТекущийПуть
        Label_Статус1.Text = Статус
        Label_Статус2.Text = Статус2
        ' A set flag is applied here, on the UI thread, as a press of the pause button.
        If ПриостановитьПоискКакКнопкой Then
            ПриостановитьПоискКакКнопкой = False
            ПриостановитьПоискКнопкой()
        End If

        If ПоискПриостановленКнопкой Then
            Me.BackColor = PauseColor
        ElseIf ПоискПриостановленПриложением Then
            Me.BackColor = AutoPauseColor
        Else
            If ЗаменятьРеплеиМуляжами Then
                Me.BackColor = DoMoulagesColor
            Else
                Me.BackColor = DoColor
            End If
        End If

        Label_ТекущиеФайлы.Text = ТекущийПлюсПять

        ' Maximum is set before Value. pBarVal is at most pBarMax - 1, so Value stays in range.
        ProgressBar1.Maximum = pBarMax
        ProgressBar1.Value = pBarVal

        ' Pads to two decimals by string length: 5.1 becomes "5.10" and 45.5 becomes "45.50". A
        ' whole number such as 5 stays "5".
        Dim percentprogress As Double = Math.Round(pBarVal / pBarMax * 100, 2)
        Dim pcSTR As String = percentprogress

        If percentprogress < 10 Then
            If pcSTR.Count = 3 Then pcSTR = pcSTR & "0"
        ElseIf percentprogress < 100 Then
            If pcSTR.Count = 4 Then pcSTR = pcSTR & "0"
        End If

        Me.Text = pcSTR & "% - " & ИмяФормы & str_ЗаменаМуляжамиВключена
        Label_Прогноз.Text = "Прогноз времени завершения поиска: " & ПолучитьПрогнозЗавершения()
    End Sub

#Region " Решения поиска "

    ''' <summary>
    ''' Copies the first replay seen for each key string into the unique folder. Keys stay in
    ''' КлючевыеСтроки for the life of the form. The file-existence check also skips keys copied in
    ''' earlier sessions. Returns True even when nothing was copied; only an exception returns
    ''' False.
    ''' </summary>
    Public Function ОтложитьУникальный() As Boolean
        If Not Поиск.Условия.parameters Then
            Return False
        End If

        Try
            Dim КлючеваяСтрока = ПолучитьКлючевуюСтроку()

            If КлючевыеСтроки.IndexOf(КлючеваяСтрока) = -1 Then
                Dim УникальныеРеплеи_НовыйПуть = IO.Path.Combine(ПапкаДляУникальных, КлючеваяСтрока & ".wotreplay")

                ' The key is recorded even when the copy fails, so later replays with the same key
                ' are not tried.
                If Not IO.File.Exists(УникальныеРеплеи_НовыйПуть) Then
                    If СкопироватьРеплей_2019_03(УникальныеРеплеи_НовыйПуть) Then
                        Поиск.Результаты.уникальныеРеплеи += 1
                    End If
                End If

                КлючевыеСтроки.Add(КлючеваяСтрока)
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses one folder per exact award count. With a minimum of 15, a replay with 17 awards goes to
    ''' "Наград на ленте\17".
    ''' </summary>
    Public Sub ОтложитьПоКоличествуНаградНаЛенте()
        If Not Поиск.Условия.achievs Then Return
        Dim КолвоАчивОтЭтогоИгрока = ThisReplay.RollResult.КолвоАчивокВсего
        If КолвоАчивОтЭтогоИгрока < Поиск.Условия.колвоИскомыхНаград Then Return
        Dim СтандартноеИмяРеплея = Get_StandartWgName() & ".wotreplay"

        Dim ПутьДляНаград = IO.Path.Combine(КудаСкладывать, "Наград на ленте", КолвоАчивОтЭтогоИгрока)
        If IO.Directory.Exists(ПутьДляНаград) = False Then IO.Directory.CreateDirectory(ПутьДляНаград)
        Dim ПутьДляИмени = IO.Path.Combine(ПутьДляНаград, СтандартноеИмяРеплея)
        If СкопироватьРеплей_2019_03(ПутьДляИмени) Then
            Поиск.Результаты.наградНаЛенте += 1
        End If
    End Sub

    ''' <summary>
    ''' Keeps one replay per name prefix (version, cluster, mode, battle type) in "Сборки
    ''' клиента\&lt;TwoDots&gt;": the one with the highest xp. Example: with "(xp=800)" present, a
    ''' replay with 1200 deletes it and is copied as "(xp=1200)", counted as replaced. A replay with
    ''' 500 or 800 is not copied. In a new folder, or one with no matching file, the replay is
    ''' copied and counted as added.
    ''' </summary>
    Public Sub ОтложитьБилдКлиента()
        If Not Поиск.Условия.clientBuilds Then
            Exit Sub
        End If

        Dim ВерсияКлиентаДляИмени = ThisReplay.ClientVersion.Basic
        Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
        Dim КластерИгры = ThisReplay.Arena.ServerPrefs.ServerCluster
        Dim НаДорогеЛюдская = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ПолученоЧистогоОпыта
        Dim РежимИгры = ThisReplay.Arena.RollPrefs.РежимИгры
        Dim ВидБоя = ThisReplay.Arena.RollPrefs.ВидБоя
        Dim НачалоИмяФайла = ВставитьСпецСимволы(ВерсияКлиентаДляИмени) & " (" & КластерИгры & ") " & РежимИгры & " - " & ВидБоя & " (xp="
        Dim КонецИмяФайла = ").wotreplay"
        Dim ПолноеИмяФайла = НачалоИмяФайла & НаДорогеЛюдская & КонецИмяФайла
        Dim ПутьДляПод1Версии = IO.Path.Combine(КудаСкладывать, "Сборки клиента", ВерсияКлиентаДляПапки)
        Dim СуществуетДругаяВерсияПод1 = False
        Dim ДляПоискаПодхРеплеев As String = НачалоИмяФайла & "*" & КонецИмяФайла
        Dim ПутьДляНовогоИмениПод1 = IO.Path.Combine(ПутьДляПод1Версии, ПолноеИмяФайла)
        Dim УдалилиСтаруюПод1Версию = False

        Try
            If IO.Directory.Exists(ПутьДляПод1Версии) Then
                Dim ПодходящиеПодРеплеи = IO.Directory.GetFiles(ПутьДляПод1Версии, ДляПоискаПодхРеплеев)

                If ПодходящиеПодРеплеи.Count > 0 Then
                    For q = 0 To (ПодходящиеПодРеплеи.Count - 1)
                        Dim infoAfterIndex As IO.FileInfo = New IO.FileInfo(ПодходящиеПодРеплеи(q))
                        Dim newFilename As String = infoAfterIndex.Name
                        newFilename = Replace(newFilename, НачалоИмяФайла, "")
                        newFilename = Replace(newFilename, КонецИмяФайла, "")
                        ' The text between prefix and suffix is converted to a number implicitly.
                        ' A non-numeric remainder throws and lands in the Catch below.
                        Dim xpРазница As Integer = НаДорогеЛюдская - newFilename

                        If xpРазница > 0 Then
                            IO.File.Delete(ПодходящиеПодРеплеи(q))
                            УдалилиСтаруюПод1Версию = True
                            СуществуетДругаяВерсияПод1 = True
                        End If
                    Next
                Else
                    СуществуетДругаяВерсияПод1 = True
                End If
            Else
                IO.Directory.CreateDirectory(ПутьДляПод1Версии)
                СуществуетДругаяВерсияПод1 = True
            End If

        Catch ex As Exception
            Dim ПрежнийПутьФайла As String = ThisReplay.FileOnHdd.Adress
            Dim СообщениеОбОшибке As String = ex.Message & vbCrLf & vbCrLf &
            "Файл-источник:" & vbCrLf & ПрежнийПутьФайла & vbCrLf & vbCrLf &
            "Файл-цель:" & vbCrLf & ПутьДляНовогоИмениПод1 & vbCrLf & vbCrLf &
            ex.ToString

            Dim СтандартноеИмяРеплея = Get_StandartWgName() & ".wotreplay"
            ' The error copy goes into a folder named after the replay, ".wotreplay" included, and
            ' the file inside carries ".wotreplay" twice. It sits next to a text file with the
            ' exception details.
            Dim newNameFolderRenamingError As String = IO.Path.Combine(КудаСкладывать, "Ошибки\Новый путь файла", СтандартноеИмяРеплея)
            If IO.Directory.Exists(newNameFolderRenamingError) = False Then IO.Directory.CreateDirectory(newNameFolderRenamingError)
            Dim newFilePathRenamingError As String = IO.Path.Combine(newNameFolderRenamingError, СтандартноеИмяРеплея & ".wotreplay")

            Call СкопироватьРеплей_2019_03(newFilePathRenamingError)
            ЗаписатьТекстВФайл(СообщениеОбОшибке, IO.Path.Combine(newNameFolderRenamingError, "Возникла ошибка проверки топа XP.txt"))
        End Try

        If СуществуетДругаяВерсияПод1 Then
            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмениПод1) Then
                If УдалилиСтаруюПод1Версию Then
                    Поиск.Результаты.сборкиКлиента_заменены += 1
                Else
                    Поиск.Результаты.сборкиКлиента_добавлены += 1
                End If
            End If
        End If
    End Sub

    Public Sub ОтложитьТоповыеДостижения(стандартноеИмяРеплея As String)
        ' Nothing in this method runs outside combat clusters.
        If Not ThisReplay.Arena.ServerPrefs.ЭтоБоевойКластер Then Exit Sub

        '-- Топовые дамаги и танкование
        Dim РежимИгры = ThisReplay.Arena.RollPrefs.РежимИгры

        ' Damage, assist, blocking and kill tops apply only to random battles. The xp top checks
        ' its own list of modes.
        If РежимИгры = СписокРежимов.СлучайныйБой Then
            ОтложитьТоп10К_Урон(стандартноеИмяРеплея)
            ОтложитьТоп10К_Ассист(стандартноеИмяРеплея)
            ОтложитьТоп10К_Танкование(стандартноеИмяРеплея)
            ОтложитьТоп_Фраги(стандартноеИмяРеплея)
        End If


        ОтложитьТопНаМашинеПоОпыту(РежимИгры)
    End Sub
    ''' <summary>
    ''' Applies the same keep-the-highest-xp rule as ОтложитьБилдКлиента, per vehicle, under
    ''' "Топы\По опыту на машине\&lt;version&gt;\&lt;cluster&gt;\&lt;mode&gt;", and only for the
    ''' three modes listed. Exceptions from the xp comparison are not caught here. They reach the
    ''' loop's Catch, which moves the source replay to the bad folder.
    ''' </summary>
    Public Sub ОтложитьТопНаМашинеПоОпыту(режимигры As String)
        If Not Поиск.Условия.topForXp Then Exit Sub
        Dim ПодходящиеИгры As Boolean = False

        Select Case режимигры
            Case СписокРежимов.ГенеральноеСражение
                ПодходящиеИгры = True
            Case СписокРежимов.СлучайныйБой
                ПодходящиеИгры = True
            Case СписокРежимов.РанговыйБой
                ПодходящиеИгры = True
        End Select

        If Not ПодходящиеИгры Then Exit Sub

        Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
        Dim КластерИгры = ThisReplay.Arena.ServerPrefs.ServerCluster
        Dim НазваниеМашины = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).VehicleType
        Dim ПолученоЧистогоОпыта = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ПолученоЧистогоОпыта
        Dim НазваниеМашиныКороткое = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Vehicles(0).Prefs.ОМашинеОднаСтрока
        Dim НачалоИмяФайла = НазваниеМашиныКороткое & " # " & НазваниеМашины & " (xp="
        Dim КонецИмяФайла = ").wotreplay"
        Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Топы\По опыту на машине", ВерсияКлиентаДляПапки, КластерИгры, режимигры)
        Dim СуществуетДругаяВерсияПодТоп = False
        Dim УдалилиСтаруюПодТопВерсию = False

        If IO.Directory.Exists(ПутьДляПодТопВерсии) Then
            Dim ДляПоискаПодхРеплеев As String = НачалоИмяФайла & "*" & КонецИмяФайла
            Dim ПодходящиеПодРеплеи = IO.Directory.GetFiles(ПутьДляПодТопВерсии, ДляПоискаПодхРеплеев)

            If ПодходящиеПодРеплеи.Count > 0 Then
                For q = 0 To (ПодходящиеПодРеплеи.Count - 1)
                    Dim infoAfterIndex As System.IO.FileInfo = New System.IO.FileInfo(ПодходящиеПодРеплеи(q))
                    Dim newFilename As String = infoAfterIndex.Name
                    newFilename = Replace(newFilename, НачалоИмяФайла, "")
                    newFilename = Replace(newFilename, КонецИмяФайла, "")
                    Dim xpРазница As Integer = ПолученоЧистогоОпыта - newFilename
                    If xpРазница > 0 Then
                        IO.File.Delete(ПодходящиеПодРеплеи(q))
                        УдалилиСтаруюПодТопВерсию = True
                        СуществуетДругаяВерсияПодТоп = True
                    End If
                Next
            Else
                СуществуетДругаяВерсияПодТоп = True
            End If

        Else
            ' Makes six attempts in all: one plus five retries a second apart. After the last
            ' failure a message is shown, and the copy below is still tried.
            Dim tryCount = 5
            Do
                Try
                    IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
                Catch ex As Exception
                    If tryCount > 0 Then
                        tryCount -= 1
                        Threading.Thread.Sleep(1000)
                        Continue Do
                    End If

                    MsgBox(ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "Не могу создать папку")
                End Try
                Exit Do
            Loop
            СуществуетДругаяВерсияПодТоп = True
        End If

        If СуществуетДругаяВерсияПодТоп Then
            Dim ПолноеИмяФайла As String = НачалоИмяФайла & ПолученоЧистогоОпыта & КонецИмяФайла
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, ПолноеИмяФайла)

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                If УдалилиСтаруюПодТопВерсию Then
                    Поиск.Результаты.топы_ПоОпыту_заменены += 1
                Else
                    Поиск.Результаты.топы_ПоОпыту_добавлены += 1
                End If
            End If
        End If
    End Sub

    Public Sub ОтложитьТоп10К_Урон(стандартноеИмяРеплея As String)
        Dim УронУИгрока = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.НанесеноУрона

        ' More than 9999 means 10000 or more, matching the "10К+" folder name.
        If УронУИгрока > 9999 Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Топы\Урон 10К+", ВерсияКлиентаДляПапки)
            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.топы_Урон10к += 1
            End If
        End If
    End Sub

    Public Sub ОтложитьТоп10К_Ассист(стандартноеИмяРеплея As String)
        ' Assist is the sum of three result fields; the same 10000-or-more rule applies.
        Dim ассист = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ПереданоУронаПоГусле + ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ПереданоУронаПоЗасвету + ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ПереданоУронаПоСтану

        If ассист > 9999 Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Топы\Ассист 10К+", ВерсияКлиентаДляПапки)

            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then
                IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            End If

            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.топы_Ассист10к += 1
            End If
        End If
    End Sub

    Public Sub ОтложитьТоп10К_Танкование(стандартноеИмяРеплея As String)
        Dim забанировано = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.ЗаблокированоУрона

        If забанировано > 9999 Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Топы\Танкование 10К+", ВерсияКлиентаДляПапки)
            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.топы_Танкование10к += 1
            End If
        End If
    End Sub

    Public Sub ОтложитьТоп_Фраги(стандартноеИмяРеплея As String)
        Dim фраги = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).Result.Фрагов

        ' More than 13 kills matches the "14+" folder.
        If фраги > 13 Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Топы\Фрагов 14+", ВерсияКлиентаДляПапки)
            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.топы_Фраги14плюс += 1
            End If
        End If
    End Sub

    Public Sub ОтложитьКитайскийРеплей(стандартноеИмяРеплея As String)
        Dim КластерИгры = LCase(ThisReplay.Arena.ServerPrefs.ServerCluster)

        If КластерИгры = "china" Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Китайские реплеи", ВерсияКлиентаДляПапки)
            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.китайскиеРеплеи += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorts by destruction reasons. The hash string itself names the file, so each distinct hash
    ''' is kept once per game mode under "Причины уничтожения\&lt;mode&gt;". Training battles are
    ''' skipped.
    ''' </summary>
    Public Sub ОтложитьПоКодуУничтожения()
        If Not ThisReplay.UI_Prefs.ПоказатьКнопкуХроники Then Exit Sub

        Dim ХешКодовУничтожения = ThisReplay.RollResult.ХешКодовУничтожения

        If ХешКодовУничтожения.Count = 0 Then Exit Sub
        Dim РежимИгры = ThisReplay.Arena.RollPrefs.РежимИгры
        Select Case РежимИгры
            Case СписокРежимов.ТренировочныйБой
                Exit Sub
        End Select

        Dim СтандартноеИмяРеплея = ХешКодовУничтожения & ".wotreplay"
        Dim ПодПапка_Реплеев = IO.Path.Combine(КудаСкладывать, "Причины уничтожения", РежимИгры)
        Dim ПервыйРеплей = False
        If IO.Directory.Exists(ПодПапка_Реплеев) Then
            Dim РеплеиВПапке = IO.Directory.GetFiles(ПодПапка_Реплеев, СтандартноеИмяРеплея)
            If РеплеиВПапке.Count = 0 Then ПервыйРеплей = True
        Else
            IO.Directory.CreateDirectory(ПодПапка_Реплеев)
            ПервыйРеплей = True
        End If

        If ПервыйРеплей Then
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПодПапка_Реплеев, СтандартноеИмяРеплея)

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.причиныУничтожения += 1
            End If
        End If

        ' The hash is a comma-separated list of "<code>x<count>" entries. A code goes to a top
        ' folder when its count reaches a minimum: code 1 at 5, code 2 at 8, code 3 at 7, code 5
        ' at 10, code 7 at 3; other codes never. Example: "1x5,7x2" puts the replay only into
        ' 1_пожар. An entry without "x" throws, and the replay goes to the bad folder.
        Dim ПодходящиеПричины = Split(ХешКодовУничтожения, ",")
        Dim БазовоеИмяРеплея_ВТопе As String = ""
        For i = 0 To (ПодходящиеПричины.Count - 1)
            Dim ПодходящаяПричина = Split(ПодходящиеПричины(i), "x")
            Dim КолвоПодходящейПричины As Integer = ПодходящаяПричина(1)
            Dim КодПодходящейПричины As String = ПодходящаяПричина(0)
            Dim топПодПапка As String = ""

            Select Case КодПодходящейПричины
                Case "1"
                    If КолвоПодходящейПричины > 4 Then топПодПапка = IO.Path.Combine(КудаСкладывать, "Причины уничтожения\_ТОП\1_пожар")
                Case "2"
                    If КолвоПодходящейПричины > 7 Then топПодПапка = IO.Path.Combine(КудаСкладывать, "Причины уничтожения\_ТОП\2_таран")
                Case "3"
                    If КолвоПодходящейПричины > 6 Then топПодПапка = IO.Path.Combine(КудаСкладывать, "Причины уничтожения\_ТОП\3_разбит")
                Case "5"
                    If КолвоПодходящейПричины > 9 Then топПодПапка = IO.Path.Combine(КудаСкладывать, "Причины уничтожения\_ТОП\5_утонул")
                Case "7"
                    If КолвоПодходящейПричины > 2 Then топПодПапка = IO.Path.Combine(КудаСкладывать, "Причины уничтожения\_ТОП\7_переворот")
            End Select

            If топПодПапка.Count > 0 Then
                ' This creates the mode folder. The top folder itself is created by
                ' СкопироватьРеплей_2019_03.
                If Not IO.Directory.Exists(ПодПапка_Реплеев) Then IO.Directory.CreateDirectory(ПодПапка_Реплеев)
                ' The top file name is built once per replay and reused for every top folder it
                ' qualifies for.
                If БазовоеИмяРеплея_ВТопе.Count = 0 Then
                    Dim дата_время_Боя = ThisReplay.Arena.RollDate.ДатаВремяWG
                    Dim игровойНиксИгрока = ThisReplay.Arena.Gamers(ThisReplay.Author.BattleId).VehicleType
                    Dim вид_карты = ThisReplay.Arena.MapPrefs.КодКарты
                    Dim idКарты = ""
                    If ThisReplay.CommonTags.ContainsKey("arenaUniqueID") Then
                        idКарты = ThisReplay.CommonTags("arenaUniqueID")
                    End If

                    БазовоеИмяРеплея_ВТопе = дата_время_Боя & "_" & игровойНиксИгрока & "_" & вид_карты &
                    "_x" & КолвоПодходящейПричины & "_[" & idКарты & "].wotreplay"
                End If

                Dim НовоеИмя_ИзТоп = IO.Path.Combine(топПодПапка, БазовоеИмяРеплея_ВТопе)

                If Not IO.File.Exists(НовоеИмя_ИзТоп) Then
                    If СкопироватьРеплей_2019_03(НовоеИмя_ИзТоп) Then
                        Поиск.Результаты.причиныУничтоженияТоп += 1
                    End If
                End If
            End If
        Next
    End Sub

    Public Sub ОтложитьПесочныйРеплей(стандартноеИмяРеплея As String)
        Dim КластерИгры = LCase(ThisReplay.Arena.ServerPrefs.ServerCluster)

        If КластерИгры = "sandbox" Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim ПутьДляПодТопВерсии = IO.Path.Combine(КудаСкладывать, "Песочные реплеи", ВерсияКлиентаДляПапки)
            If IO.Directory.Exists(ПутьДляПодТопВерсии) = False Then IO.Directory.CreateDirectory(ПутьДляПодТопВерсии)
            Dim ПутьДляНовогоИмени = IO.Path.Combine(ПутьДляПодТопВерсии, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(ПутьДляНовогоИмени) Then
                Поиск.Результаты.песочныеРеплеи += 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the file the parser last read (ThisReplay.FileOnHdd.Adress), not a path passed in. It
    ''' must therefore run only after ПрочестьФайлКакРеплей for the same replay. It never
    ''' overwrites: an existing target, a missing source, an invalid target path or a failed copy
    ''' all return False.
    ''' </summary>
    Public Function СкопироватьРеплей_2019_03(newFile As String) As Boolean
        Dim существующийФайл = ThisReplay.FileOnHdd.Adress

        If IO.File.Exists(существующийФайл) Then
            Dim newFolder As String = ""

            Try
                Dim infoAfterIndex As System.IO.FileInfo = New System.IO.FileInfo(newFile)
                newFolder = infoAfterIndex.DirectoryName
            Catch ex As Exception
                Return False
            End Try

            If Not IO.File.Exists(newFile) Then
                If Not IO.Directory.Exists(newFolder) Then
                    IO.Directory.CreateDirectory(newFolder)
                    ' Waits 20 ms after creating the folder and gives up if it still does not
                    ' exist.
                    System.Threading.Thread.Sleep(20)
                    If Not IO.Directory.Exists(newFolder) Then Return False
                End If

                Try
                    IO.File.Copy(существующийФайл, newFile)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Moves rather than copies, into one flat folder. The source subfolder is not kept, and a
    ''' same-named replay already there makes File.Move throw.
    ''' </summary>
    Public Sub ОтделитьНеполныйРеплей(реплей As String, папкаДляНеполных As String)
        Dim реплейВебсылка = реплей & ".weblink"
        Dim infoAfterIndex As System.IO.FileInfo = New System.IO.FileInfo(реплей)
        Dim newNotFoolFullPath As String = IO.Path.Combine(папкаДляНеполных, infoAfterIndex.Name)
        IO.File.Move(реплей, newNotFoolFullPath)

        '-- Перемещаем еще и вебссылку если она есть
        If IO.File.Exists(реплейВебсылка) Then
            Dim newNotFoolWebLink = newNotFoolFullPath & ".weblink"
            IO.File.Move(реплейВебсылка, newNotFoolWebLink)
        End If
    End Sub

    Public Sub УдалитьПапкуЕслиОнаПуста(папка As String)
        If IO.Directory.Exists(папка) Then
            If ЭтаПапкаПуста(папка) Then
                IO.Directory.Delete(папка)
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only when the folder holds neither files nor subfolders.
    ''' </summary>
    Public Function ЭтаПапкаПуста(папка As String) As Boolean
        Dim ПодПапки = IO.Directory.GetFiles(папка)
        If ПодПапки.Count = 0 Then
            Dim ПодФайлы = IO.Directory.GetDirectories(папка)
            If ПодФайлы.Count = 0 Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Removes &lt; &gt; " | ? and turns : / \ * into an apostrophe, so "a:b*c?" becomes "a'b'c".
    ''' </summary>
    Public Function ОчиститьНеподдерживаемыеСимволы(stroka As String) As String
        stroka = Replace(stroka, "<", "")
        stroka = Replace(stroka, ">", "")
        stroka = Replace(stroka, ":", "'")
        stroka = Replace(stroka, Chr(34), "")
        stroka = Replace(stroka, "/", "'")
        stroka = Replace(stroka, "\", "'")
        stroka = Replace(stroka, "|", "")
        stroka = Replace(stroka, "?", "")
        stroka = Replace(stroka, "*", "'")
        Return stroka
    End Function

    ''' <summary>
    ''' Only the exact text "неизвестн" counts as unknown. The error folder has the version appended
    ''' directly, e.g. "Ошибки\Кластер1.2".
    ''' </summary>
    Public Function КластерИзвестен(стандартноеИмяРеплея As String) As Boolean
        Dim КластерИгры As String = ThisReplay.Arena.ServerPrefs.ServerCluster

        If КластерИгры = "неизвестн" Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim newFolder As String = IO.Path.Combine(КудаСкладывать, "Ошибки\Кластер" & ВерсияКлиентаДляПапки)

            If Not IO.Directory.Exists(newFolder) Then IO.Directory.CreateDirectory(newFolder)

            Dim newFile As String = IO.Path.Combine(newFolder, стандартноеИмяРеплея & ".wotreplay")

            If СкопироватьРеплей_2019_03(newFile) Then
                Поиск.Результаты.ошибки_Кластер += 1
            End If

            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Builds the key that names a unique replay. The version part becomes folders: with TwoDots
    ''' "1.2 abc" and cluster C it yields "1.2\C\abc\", and with "1.2" it yields "1.2\C\". The other
    ''' enabled parts follow in fixed order, joined by " # ". If every part is off, the key is
    ''' empty, every replay maps to ".wotreplay", and only the first is copied.
    ''' </summary>
    Public Function ПолучитьКлючевуюСтроку() As String
        Dim КлючеваяСтрока As String = ""
        Dim папкаВерсии As String = ""

        If Поиск.Условия.версияИгры Then
            Dim ВерсияКлиентаДляПапки = ThisReplay.ClientVersion.TwoDots
            Dim КластерДляПопкиВерсии As String = ""
            Dim КластерИгры = ThisReplay.Arena.ServerPrefs.ServerCluster
            If КластерИгры <> "" Then КластерДляПопкиВерсии = "\" & КластерИгры
            ' These cluster comparisons are case-sensitive.
            If КластерИгры = "Test" Then ВерсияКлиентаДляПапки = Replace(ВерсияКлиентаДляПапки, " Common Test", "")

            If КластерИгры = "Sandbox" Then
                ВерсияКлиентаДляПапки = Replace(ВерсияКлиентаДляПапки, " SandBox", "")
                ВерсияКлиентаДляПапки = Replace(ВерсияКлиентаДляПапки, " SB", "")
            End If

            ВерсияКлиентаДляПапки = Replace(ВерсияКлиентаДляПапки, "  ", " ")

            ' A space at the very start (InStr = 1) counts as no space, so the cluster is appended
            ' rather than inserted.
            If InStr(ВерсияКлиентаДляПапки, " ") > 1 Then
                ВерсияКлиентаДляПапки = Replace(ВерсияКлиентаДляПапки, " ", КластерДляПопкиВерсии & "\")
            Else
                ВерсияКлиентаДляПапки = ВерсияКлиентаДляПапки & КластерДляПопкиВерсии
            End If

            папкаВерсии = ВерсияКлиентаДляПапки & "\"
        End If

        If Поиск.Условия.режимИгры Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "режимИгры = " & ThisReplay.Arena.RollPrefs.BattleType & "_" & ThisReplay.Arena.RollPrefs.РежимИгры
        End If

        If Поиск.Условия.типБоя Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "типБоя = " & ThisReplay.Arena.RollPrefs.GameplayID & "_" & ThisReplay.Arena.RollPrefs.ВидБоя
        End If

        If Поиск.Условия.названиеКарты Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "названиеКарты = " & ThisReplay.Arena.MapPrefs.РусскоеИмяКарты
        End If

        If Поиск.Условия.респаун Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "респаун = " & ThisReplay.Author.Team
        End If

        If Поиск.Условия.результат Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "результат = " & ThisReplay.RollResult.TeamsResult(ThisReplay.Author.Team).РезультатБоя
        End If

        If Поиск.Условия.finishReason Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "finishReason = " & If(ThisReplay.CommonTags.ContainsKey("finishReason"), ThisReplay.CommonTags("finishReason"), "")
        End If

        If Поиск.Условия.сервер Then
            If КлючеваяСтрока <> "" Then КлючеваяСтрока = КлючеваяСтрока & " # "
            КлючеваяСтрока = КлючеваяСтрока & "сервер = " & ThisReplay.Arena.ServerPrefs.ServerName
        End If

        Return папкаВерсии & КлючеваяСтрока
    End Function

    ''' <summary>
    ''' Puts the form at the bottom right of the primary screen's working area, with a 10-pixel
    ''' margin. Example: a 1920×1040 area and a 580×85 form give location (1330, 945).
    ''' </summary>
    Public Sub ПоместитьФормуНаПравильноеМесто(ByRef форма)
        Dim scr_largeWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim scr_largeHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Dim scr_W_current As Integer = форма.Size.Width
        Dim scr_H_current As Integer = форма.Size.Height
        Dim offset As Integer = 10
        Dim menW As Integer = scr_largeWidth - (scr_W_current + offset)
        Dim menH As Integer = scr_largeHeight - (scr_H_current + offset)
        Dim mnuLocation As New Size(menW, menH)
        форма.Location = mnuLocation
    End Sub

    ''' <summary>
    ''' Only existing folders are saved, so a mistyped path does not replace the stored one.
    ''' </summary>
    Public Sub СохранитьИсточникИЦель()
        If IO.Directory.Exists(TextBox_Источник.Text) Then
            Dim fileFullPath As String = IO.Path.Combine(Application.StartupPath, ФайлИсточникаПоиска)
            ЗаписатьТекстВФайл(TextBox_Источник.Text, fileFullPath)
        End If

        If IO.Directory.Exists(TextBox_Цель.Text) Then
            Dim fileFullPath As String = IO.Path.Combine(Application.StartupPath, ФайлПапкиКудаСохранять)
            ЗаписатьТекстВФайл(TextBox_Цель.Text, fileFullPath)
        End If
    End Sub

    Private Sub Button_RescanErrors_Click(sender As Object, e As EventArgs) Handles Button_RescanErrors.Click
        ЗапуститьПерепроверкуОшибок()
    End Sub
    ''' <summary>
    ''' Moves the target's error folder to the root of the target's drive and scans it as the
    ''' source, so errors are sorted again into a fresh error folder in the target. Example: target
    ''' D:\out uses D:\Ошибки as the temporary source and D:\_bad!_\Ошибки as its bad folder. The
    ''' temporary folder is not deleted here, and while it exists the next rescan refuses to start.
    ''' </summary>
    Public Sub ЗапуститьПерепроверкуОшибок()
        Dim папка_ошибки = IO.Path.Combine(TextBox_Цель.Text, "Ошибки")
        ' Left(…, 3) takes the drive root, e.g. "D:\" from "D:\out".
        Dim папка_ошибки_Переименованная = IO.Path.Combine(Microsoft.VisualBasic.Left(TextBox_Цель.Text, 3), "Ошибки")

        If IO.Directory.Exists(папка_ошибки_Переименованная) Then
            MsgBox("Временная папка ошибок уже существует, сначала удалите её!" & vbCrLf & """" & папка_ошибки_Переименованная & """", vbExclamation)
            Exit Sub
        End If

        Try
            IO.Directory.Move(папка_ошибки, папка_ошибки_Переименованная)
        Catch ex As Exception
            MsgBox("Не удалось переместить ошибки во временную папку!" & vbCrLf & vbCrLf & ex.Message.ToString, vbExclamation)
            Exit Sub
        End Try

        ГдеИскать = папка_ошибки_Переименованная
        КудаСкладывать = TextBox_Цель.Text
        ' With no resume point and no replacement, the rescan runs without any prompt.
        If НельзяЗапускатьПоиск() Then Return
        ЗаменятьРеплеиМуляжами = False
        ЗапрашиватьТочкуВосстановления = False
        ЗапуститьПоиск()

    End Sub

#End Region

    Structure Поиск
        ''' <summary>
        ''' Reads the check boxes through the default instance frm_DEV_ПоискУникальных, so the
        ''' settings come from this window only when it is that instance. All counters and
        ''' conditions are Shared: one set for the whole program.
        ''' </summary>
        Shared Sub Обнулить()
            Результаты.китайскиеРеплеи = 0
            Результаты.песочныеРеплеи = 0
            Результаты.наградНаЛенте = 0
            Результаты.неизвестныеМиникарты = 0
            Результаты.ошибки_ВерсияКлиента = 0
            Результаты.ошибки_НовыйИлиНеподходящийХеш = 0
            Результаты.ошибки_Кластер = 0
            Результаты.причиныУничтожения = 0
            Результаты.причиныУничтоженияТоп = 0
            Результаты.сборкиКлиента_добавлены = 0
            Результаты.сборкиКлиента_заменены = 0
            Результаты.топы_Ассист10к = 0
            Результаты.топы_ПоОпыту_добавлены = 0
            Результаты.топы_ПоОпыту_заменены = 0
            Результаты.топы_Танкование10к = 0
            Результаты.топы_Урон10к = 0
            Результаты.топы_Фраги14плюс = 0
            Результаты.уникальныеРеплеи = 0
            Условия.parameters = frm_DEV_ПоискУникальных.CheckBox_Parameters.Checked

            ' The eight key parts are refreshed only when the parameters box is checked. Otherwise
            ' they keep older values, which ОтложитьУникальный then ignores.
            If Условия.parameters Then
                Условия.режимИгры = frm_DEV_ПоискУникальных.CheckBox1.Checked
                Условия.типБоя = frm_DEV_ПоискУникальных.CheckBox2.Checked
                Условия.версияИгры = frm_DEV_ПоискУникальных.CheckBox3.Checked
                Условия.названиеКарты = frm_DEV_ПоискУникальных.CheckBox4.Checked
                Условия.респаун = frm_DEV_ПоискУникальных.CheckBox5.Checked
                Условия.результат = frm_DEV_ПоискУникальных.CheckBox6.Checked
                Условия.finishReason = frm_DEV_ПоискУникальных.CheckBox7.Checked
                Условия.сервер = frm_DEV_ПоискУникальных.CheckBox8.Checked
            End If

            Условия.topForXp = frm_DEV_ПоискУникальных.CheckBox_TopByXp.Checked
            Условия.achievs = frm_DEV_ПоискУникальных.CheckBox_Achieves.Checked
            Условия.колвоИскомыхНаград = frm_DEV_ПоискУникальных.NumericUpDown1.Value
            Условия.unknownObject = frm_DEV_ПоискУникальных.CheckBox_UnknownObject.Checked
            Условия.clientBuilds = frm_DEV_ПоискУникальных.CheckBox_ClientBuilds.Checked
            Условия.deathReason = True
        End Sub

        ''' <summary>
        ''' Index 0 feeds Label_Статус1 with the sort results. Index 1 feeds Label_Статус2 with
        ''' errors and tops. Both also go into the final message.
        ''' </summary>
        Public Shared Function СгенерироватьСтатусДляИнтерфейса() As String()
            '-- Все условия
            Dim СтатусДляИнтерфейса As String
            '-- Результаты
            Dim СтатусДляИнтерфейса2 As String

            СтатусДляИнтерфейса = "Уникальные реплеи: " & Результаты.уникальныеРеплеи
            СтатусДляИнтерфейса &= vbCrLf & "Наград на ленте >=" & Условия.колвоИскомыхНаград & ": " & Результаты.наградНаЛенте
            СтатусДляИнтерфейса &= vbCrLf & "Сборка клиента: " & Результаты.сборкиКлиента_добавлены & " (заменено:  " & Результаты.сборкиКлиента_заменены & ")"
            СтатусДляИнтерфейса &= vbCrLf & "Кластеры.  Китай: " & Результаты.китайскиеРеплеи & "   Песок: " & Результаты.песочныеРеплеи
            СтатусДляИнтерфейса &= vbCrLf & "Неизвестная миникарта:  " & Результаты.неизвестныеМиникарты
            СтатусДляИнтерфейса &= vbCrLf & "Причина уничтожения:  " & Результаты.причиныУничтожения & " (топы: " & Результаты.причиныУничтоженияТоп & ")"
            СтатусДляИнтерфейса2 = "Ошибки.  Кластера: " & Результаты.ошибки_Кластер & "  Версии: " & Результаты.ошибки_ВерсияКлиента & "  Хеша: " & Результаты.ошибки_НовыйИлиНеподходящийХеш
            СтатусДляИнтерфейса2 &= vbCrLf & "Опыт на танке: " & Результаты.топы_ПоОпыту_добавлены & " (заменено:  " & Результаты.топы_ПоОпыту_заменены & ")"
            СтатусДляИнтерфейса2 &= vbCrLf & "14+ фрагов: " & Результаты.топы_Фраги14плюс
            СтатусДляИнтерфейса2 &= vbCrLf & "10k+ урон: " & Результаты.топы_Урон10к
            СтатусДляИнтерфейса2 &= vbCrLf & "10k+ ассист: " & Результаты.топы_Ассист10к
            СтатусДляИнтерфейса2 &= vbCrLf & "10k+ натанковано: " & Результаты.топы_Танкование10к
            Dim сгенерированныйСтатус = New String() {СтатусДляИнтерфейса, СтатусДляИнтерфейса2}
            Return сгенерированныйСтатус
        End Function

        Structure Условия
            Shared режимИгры As Boolean
            Shared типБоя As Boolean
            Shared версияИгры As Boolean
            Shared названиеКарты As Boolean
            Shared респаун As Boolean
            Shared результат As Boolean
            Shared finishReason As Boolean
            Shared сервер As Boolean
            ''' <summary>
            ''' Taken from NumericUpDown1, whose default is 15.
            ''' </summary>
            Shared колвоИскомыхНаград As Integer
            Shared parameters As Boolean
            Shared topForXp As Boolean
            Shared achievs As Boolean
            Shared unknownObject As Boolean
            Shared clientBuilds As Boolean
            Shared deathReason As Boolean
        End Structure


        Structure Результаты
            Shared китайскиеРеплеи As Integer
            Shared песочныеРеплеи As Integer
            Shared наградНаЛенте As Integer
            Shared неизвестныеМиникарты As Integer
            Shared ошибки_ВерсияКлиента As Integer
            Shared ошибки_НовыйИлиНеподходящийХеш As Integer
            Shared ошибки_Кластер As Integer
            Shared причиныУничтожения As Integer
            Shared причиныУничтоженияТоп As Integer
            Shared сборкиКлиента_добавлены As Integer
            Shared сборкиКлиента_заменены As Integer
            Shared топы_Ассист10к As Integer
            Shared топы_ПоОпыту_добавлены As Integer
            Shared топы_ПоОпыту_заменены As Integer
            Shared топы_Танкование10к As Integer
            Shared топы_Урон10к As Integer
            Shared топы_Фраги14плюс As Integer
            Shared уникальныеРеплеи As Integer
        End Structure

    End Structure


End Class
End Namespace
