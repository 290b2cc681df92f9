' Flattens a folder tree back into its root folder. A dropped folder is scanned on a background
' worker, every file from every nested folder is moved up into the root, and the emptied folders
' are then deleted, deepest first. The worker writes всего, проверено and statusTxt, and a timer
' on the UI thread reads them to repaint a progress picture on frm_UI_SortingStatus. When the
' worker finishes, the result text is shown, this form and the preferences form close, and the
' root's .wotreplay files are handed to the main form. путь must be set before the worker starts,
' because every later step reads it.
Imports System.IO

Namespace source
Public Class frm_UI_SortingCancel


#Region " Переменные--------------------------------------------------------------------- "

#Region " Заголовок, шрифты --------------------------------------------------------- "
    Private шрифты As cls_Шрифты = New cls_Шрифты
    Private заголовокФормы As String = "Отмена сортировки по папкам"
#End Region

#Region " Обслуживание сортировщика ----------------------------------------- "
    ''' <summary>
    ''' Built at the end of UpAllFiles and shown by the completion handler; holds the moved-file and
    ''' deleted-folder counts.
    ''' </summary>
    Private результат As String 'результат сортировки
#End Region

#Region " Переменные для сортировщика ----------------------------------------- "
    Dim pBarMax As Long 'кол-во файлов
    Dim pBarVal As Long 'проверенно файлов
#Region " Переменные для сортировщика ----------------------------------------- "
    ''' <summary>
    ''' Progress line drawn into the status picture; the worker rewrites it for each file or folder
    ''' and the timer only reads it.
    ''' </summary>
    Dim statusTxt As String
#End Region
#End Region
    ''' <summary>
    ''' Bound to GetTickCount64, so the millisecond count is 64-bit and matches the Long return
    ''' type.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount64" () As Long
    Private путь As String
    ''' <summary>
    ''' Counts every failed folder delete across all retry passes, not distinct folders; a nonzero
    ''' value adds the pass count to the result.
    ''' </summary>
    Private неУдаленныеПапки As Integer
    ''' <summary>
    ''' Dirs holds every nested folder in the order found, parents before children; Files holds the
    ''' full paths of files from those folders only, not files already in the root.
    ''' </summary>
    Private Dirs As New ArrayList
    Private Files As New ArrayList
    ''' <summary>
    ''' Timing state for ГенераторПрогнозаВыполнения: the start tick, the pause-start tick and the
    ''' last проверено value used, all reset to 0 when the forecast ends.
    ''' </summary>
    Private startTics As Long = 0
    Private pauseTics As Long = 0
    Private lastVal As Long = 0
    Private сделатьПаузу As Boolean
    Private завершитьПрогноз As Boolean
    Private прогноз As String
    ''' <summary>
    ''' Reused by both phases: the file count and index while moving, then the folder count and
    ''' index while deleting.
    ''' </summary>
    Private всего As Long = 0
    Private проверено As Long = 0
#Region "переменные для изменения размера шкалы компакта"
    Private ПрогрессБар As New cls_ProgressBarWG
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

#End Region

#Region " Таймер перерисовки статуса выполнения ------------------------------"
    ''' <summary>
    ''' Toggled on each timer tick, so a new picture is built on one tick and shown as the
    ''' background on the next.
    ''' </summary>
    Private рисоватьНижнююКартинку As Boolean = False
    Private statusPict As Bitmap
    ''' <summary>
    ''' The picture last set as the background, kept so it can be disposed once a newer one replaces
    ''' it.
    ''' </summary>
    Private прежняяКартинка As Bitmap
#End Region

#End Region

#Region " ОСНОВНЫЕ ПРОЦЕДУРЫ -------------------------------------------------"
    ''' <summary>
    ''' Draws the skin, then puts Label1 directly on the form with a transparent background so the
    ''' skin shows through, and centres the form over the main form.
    ''' </summary>
    Private Sub FilePopup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.СоздатьДизайнФормы()
        Label1.Parent = Me
        Label1.BackColor = Color.Transparent
        Label1.ForeColor = textColor

        АктивироватьКнопкуЗакрытия()

        Call РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)

    End Sub
    ''' <summary>
    ''' Composes the whole window skin into one bitmap: the middle image is stretched to full width
    ''' and tiled down the height, then the top and bottom images are drawn over the first and last
    ''' strips.
    ''' </summary>
    Private Sub СоздатьДизайнФормы()
        Me.BackColor = Color.FromArgb(25, 22, 16)
        Dim раскладка As New Bitmap(Me.Width, Me.Height)
        Dim граф = Drawing.Graphics.FromImage(раскладка)

        Dim startPosY As Integer
        Dim endPosY As Integer

        Dim tileBackground As Bitmap = New Bitmap(My.Resources._window_middle)
        Dim tileHeight As Integer = tileBackground.Height
        For i = 0 To Me.Height Step tileHeight
            Using gfxTile = Graphics.FromImage(раскладка)
                Using bmp As New Bitmap(tileBackground)
                    gfxTile.DrawImage(bmp, 0, i, раскладка.Width, tileBackground.Height)
                End Using
            End Using
        Next

        Dim middle = New Bitmap(My.Resources._window_top)
        startPosY = middle.Height
        Using gfx = Graphics.FromImage(раскладка)
            Using bmp As New Bitmap(middle)
                gfx.DrawImage(bmp, 0, 0, раскладка.Width, startPosY)
            End Using
        End Using
        Dim bottom = New Bitmap(My.Resources._window_bottom)
        endPosY = bottom.Height
        Using gfx = Graphics.FromImage(раскладка)
            Using bmp As New Bitmap(bottom)
                gfx.DrawImage(bmp, 0, раскладка.Height - endPosY, раскладка.Width, endPosY)
            End Using
        End Using
        'добавляем заголовок
        Dim шрифтЗаголовка As Font = шрифты.Использовать_Cuprum_Bold(12)
        граф.DrawString(заголовокФормы, шрифтЗаголовка, Brushes.Black, 19, 20)
        граф.DrawString(заголовокФормы, шрифтЗаголовка, Brushes.Black, 21, 20)
        граф.DrawString(заголовокФормы, шрифтЗаголовка, Brushes.WhiteSmoke, 20, 20)

        ' The title was drawn in black at x 19 and 21 under white at 20, giving it a dark edge on
        ' both sides.
        Me.BackgroundImage = раскладка
    End Sub
    Private Sub АктивироватьКнопкуЗакрытия()
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent

    End Sub
    Private Sub PictureBox5_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub
    Private Sub PictureBox5_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub
    Private Sub PictureBox5_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub
    ''' <summary>
    ''' Closes first, then centres the main form over this one; FormClosing has already shown the
    ''' main form.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        Me.Close()
        Call РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
    End Sub
    ''' <summary>
    ''' Releases mouse capture and feeds the window a non-client left-button-down (&amp;HA1) on the
    ''' caption area (2), so the borderless form can be dragged by its body or by Label1.
    ''' </summary>
    Private Sub Control_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, Label1.MouseDown
        sender.Capture = False
        Dim wnd As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.WndProc(wnd)
    End Sub

#End Region

#Region " СОРТИРОВЩИК: ОБЩИЕ ПРОЦЕДУРЫ ---------------------------------------- "

    ''' <summary>
    ''' Stores the root folder, hides this form, shows the status form and starts both the repaint
    ''' timer and the worker. неУдаленныеПапки is reset so failures from an earlier run do not reach
    ''' this result.
    ''' </summary>
    Public Sub ЗапуститьСортировкуРеплеев(txt As String)
        путь = txt
        Me.Hide()
        неУдаленныеПапки = 0
        frm_UI_SortingStatus.Show()

        рисоватьНижнююКартинку = False
        ТаймерПрогноза.Start()
        СортировщикРеплеев.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Runs on the worker thread; an exception from UpAllFiles arrives in RunWorkerCompleted as
    ''' e.Error.
    ''' </summary>
    Private Sub СортировщикРеплеев_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles СортировщикРеплеев.DoWork
        UpAllFiles()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. On error, only the message is shown and the form closes. Otherwise
    ''' the root's .wotreplay files are listed before any form closes, and they are passed to the
    ''' main form after the result box is dismissed.
    ''' </summary>
    Private Sub СортировщикРеплеев_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles СортировщикРеплеев.RunWorkerCompleted
        frm_UI_SortingStatus.Close()
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, vbOKOnly, "ошибка сортировки")
            Me.Close()
            Return
        End If
        Dim files = New List(Of String)()
        files.AddRange(Directory.GetFiles(путь, "*.wotreplay"))
        MsgBox(результат, vbOKOnly, "Задание завершено!")
        Me.Close()
        Frm_UI_SortingPrefs_2021.Close()

        frm_UI_Main.ПсевдоДроп_2021(files)
    End Sub

    ''' <summary>
    ''' Only the first dropped item is checked. The drop is allowed as a copy when that item is a
    ''' folder and refused otherwise. e is untyped, so its members are bound late.
    ''' </summary>
    Public Sub DragNEnter(ByRef e)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim filesList() As String = e.Data.GetData(DataFormats.FileDrop, True)
            If Directory.Exists(filesList(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    Public Function DragNDrop(ByVal e As System.Windows.Forms.DragEventArgs) As String
        Dim filesList() As String = e.Data.GetData(DataFormats.FileDrop, True)
        Dim путь_к_клипу As String = ""
        If Directory.Exists(filesList(0)) Then
            путь_к_клипу = filesList(0)
        End If
        Return путь_к_клипу

    End Function
    ''' <summary>
    ''' Runs the whole job in three phases: gather the nested folders and their files, move each
    ''' file into путь, then delete the folders in repeated passes. A folder whose file list cannot
    ''' be read is skipped, so its files stay and the folder cannot be deleted.
    ''' </summary>
    Public Sub UpAllFiles()
        'Очищаем предыдущие массивы (Важно для повторных сортировок)
        If (Dirs.Count > 0) Then Dirs.Clear()
        If (Files.Count > 0) Then Files.Clear()

        'собираем файлы в памяти
        ДобавитьПапкиИзПапки(путь)

        'собираем файлы в памяти
        For Each i In Dirs
            Dim FileLines() As String = Nothing
            Try
                FileLines = Directory.GetFiles(i)
            Catch ex As Exception
                Continue For
            End Try
            For Each j In FileLines
                Files.Add(j)
            Next
        Next

        всего = Files.Count
        Dim перемещено As Integer = 0
        'переносим файлы из вложенных в конечную папку
        For f = 0 To Files.Count - 1
            проверено = f
            statusTxt = "Перемещение реплеев: " & f + 1 & " из " & всего
            ПереместитьФайл(Files(f), путь)
            ' A file counts as moved when its source path no longer exists, so a failed move
            ' leaves the count unchanged.
            If Not File.Exists(Files(f)) Then перемещено += 1
        Next

        ' ДобавитьПапкиИзПапки adds each parent before its children. Reversed, the list puts
        ' children first, so a non-recursive delete can empty each level before it reaches the
        ' parent.
        Dirs.Reverse() 'поворачиваем список папок, чтобы удалять их с конца, иначе не хватает прав

        'Пробуем удалить папки до тех пор, пока можно или пока не надоест
        Dim УдалитьПапки As Boolean = False, Попытки As Integer = 100
        ' Stops after the first pass with no exception, or after 100 passes. A folder that still
        ' holds files throws on every pass, so it uses up all 100.
        Do Until УдалитьПапки Or Попытки = 0
            УдалитьПапки = УдалитьВсеПапки()
            Попытки -= 1
        Loop

        ' Counts the folders that are gone from disk, whichever pass removed them.
        Dim удалено As Integer = 0
        For Each d In Dirs
            If Not Directory.Exists(d) Then удалено += 1
        Next
        результат = "Перемещено файлов: " & перемещено & vbCrLf & _
                    "Удалено папок: " & удалено
        If неУдаленныеПапки > 0 Then
            результат &= vbCrLf & "(сделано попыток удаления: " & 100 - Попытки & ")"
        End If

    End Sub
    ''' <summary>
    ''' One pass over Dirs: each existing folder is deleted without recursion, and any exception
    ''' marks the pass as failed and increments неУдаленныеПапки. Folders already gone are skipped,
    ''' so later passes only retry the ones left.
    ''' </summary>
    Public Function УдалитьВсеПапки() As Boolean
        УдалитьВсеПапки = True
        всего = Dirs.Count
        'Пробуем удалить папки, если не можем - увеличиваем счетчик, просим еще попробовать(если попыток осталось)
        For i = 0 To Dirs.Count - 1
            проверено = i
            statusTxt = "Удаление папок: " & i + 1 & " из " & всего
            Try
                If (Directory.Exists(Dirs(i))) Then
                    ' The delete is not recursive, so a folder that still holds anything,
                    ' including a file whose move failed, is kept.
                    Directory.Delete(Dirs(i), False)
                End If
            Catch ex As Exception
                неУдаленныеПапки += 1
                УдалитьВсеПапки = False
            End Try
        Next

    End Function
    ''' <summary>
    ''' Depth-first walk in which each subfolder is added before its own subfolders are read. An
    ''' error while reading a child is swallowed after the child is already in Dirs; an error on the
    ''' top folder is not caught here.
    ''' </summary>
    Public Sub ДобавитьПапкиИзПапки(путь As String)
        Dim FileEntries() As String = Directory.GetDirectories(путь)
        For Each childPath In FileEntries
            Try
                Dirs.Add(childPath)
                ДобавитьПапкиИзПапки(childPath)
            Catch ex As Exception
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Keeps the file's name unless that name is taken in TargetPath, then tries numbered suffixes.
    ''' For example, if replay.wotreplay is taken the file becomes replay_1.wotreplay, or
    ''' replay_2.wotreplay if that is taken too. A failed move only shows the exception text.
    ''' </summary>
    Public Sub ПереместитьФайл(SourceFile As String, TargetPath As String)
        Dim исходныйФайл = New FileInfo(SourceFile)

        Dim destFile As String = TargetPath & "\" & исходныйФайл.Name
        If File.Exists(destFile) Then
            Dim flag As Boolean
            Dim countFile As Integer = 1
            While (Not flag)
                destFile = TargetPath & "\" & IO.Path.GetFileNameWithoutExtension(исходныйФайл.Name) & "_" & countFile & исходныйФайл.Extension
                If (Not File.Exists(destFile)) Then
                    flag = True
                End If
                countFile += 1
            End While
        End If

        Try
            System.IO.File.Move(SourceFile, destFile) ' Move the file.

        Catch ex As Exception
            MsgBox(ex.ToString(), vbOKOnly, "ошибка перемещения файла")
        End Try
    End Sub
#End Region

#Region " СОРТИРОВЩИК: КОНТЕЙНЕРЫ ---------------------------------------------- "

#Region " БОЛЬШОЙ КОНТЕЙНЕР ------------------------"
    Private Sub Label1_DragEnter(sender As Object, e As DragEventArgs) Handles Label1.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub Label1_DragDrop(sender As Object, e As DragEventArgs) Handles Label1.DragDrop
        ЗапуститьСортировкуРеплеев(DragNDrop(e))
    End Sub
#End Region

#Region " ОКНО - УНИВЕРСАЛЬНОЕ - FilePopup ------------------------"

    ''' <summary>
    ''' Any close of this form also closes the preferences form and shows the main form again.
    ''' </summary>
    Private Sub FilePopup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Frm_UI_SortingPrefs_2021.Close()
        frm_UI_Main.Show()
    End Sub

    Private Sub FilePopup_DragEnter(sender As Object, e As DragEventArgs) Handles MyBase.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub FilePopup_DragDrop(sender As Object, e As DragEventArgs) Handles MyBase.DragDrop
        ЗапуститьСортировкуРеплеев(DragNDrop(e))
    End Sub

#End Region

#Region " ГОРЯЧИЕ КЛАВИШИ: ОБЩИЕ------------------------"
    Private Sub FilePopup_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
#End Region

#End Region

#Region " СТАТУС ВЫПОЛНЕНИЯ ------------------------ "

    Private Sub ТаймерПрогноза_Tick(sender As Object, e As EventArgs) Handles ТаймерПрогноза.Tick
        НарисоватьСтатусВыполнения()
    End Sub

    ''' <summary>
    ''' Estimates the finish time from the average time per item so far, excluding paused time.
    ''' Example: start at 1000 ms, pause at 5000, resume at 8000 gives pauseTics -3000 and startTics
    ''' 4000. At 10000, 6000 ms have elapsed; with 3 of 10 done, 6000 / 3 * 7 gives 14000 ms ahead.
    ''' Setting завершитьПрогноз stops the timer and clears the state.
    ''' </summary>
    Public Sub ГенераторПрогнозаВыполнения()
        If завершитьПрогноз Then
            ТаймерПрогноза.Stop()
            startTics = 0
            pauseTics = 0
            lastVal = 0
            прогноз = ""
            завершитьПрогноз = False
        Else
            If startTics = 0 Then startTics = GetTickCount()

            If сделатьПаузу And pauseTics = 0 Then
                pauseTics = GetTickCount()
            ElseIf Not сделатьПаузу And pauseTics > 0 Then
                Dim buffer As Long = GetTickCount()
                pauseTics -= buffer
                startTics -= pauseTics
                pauseTics = 0
            End If

            If Not сделатьПаузу Then
                If проверено > 0 Then
                    ' Recomputed only when проверено has changed, so the shown time stays fixed
                    ' between items.
                    If Not lastVal = проверено Then
                        Dim oneTic As Long = (GetTickCount() - startTics) / проверено * (всего - проверено)
                        Dim newtime As Date = Now.AddMilliseconds(oneTic)
                        прогноз = newtime
                        lastVal = проверено
                    End If
                Else
                    прогноз = ""
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' On one tick a new picture is built and put in PictureBox1. On the next tick the same picture
    ''' becomes the form background and the picture it replaces is disposed, so each bitmap is freed
    ''' one cycle after it was built.
    ''' </summary>
    Public Sub НарисоватьСтатусВыполнения()
        'СортировкаРеплеев

        Dim Topic As Boolean = True
        Select Case рисоватьНижнююКартинку
            Case Not Topic
                statusPict = ПолучитьКартинкуВыполнения()
                frm_UI_SortingStatus.PictureBox1.Image = statusPict
            Case Topic
                frm_UI_SortingStatus.BackgroundImage = statusPict
                If прежняяКартинка IsNot Nothing AndAlso прежняяКартинка IsNot statusPict Then прежняяКартинка.Dispose()
                прежняяКартинка = statusPict
        End Select

        рисоватьНижнююКартинку = Not рисоватьНижнююКартинку
    End Sub
    ''' <summary>
    ''' Builds a new 550 x 50 picture: a dark fill, a one-pixel border, statusTxt at (8, 12) and a
    ''' 534-wide bar from всего and проверено at (8, 35). The caller owns the returned bitmap.
    ''' </summary>
    Function ПолучитьКартинкуВыполнения() As Bitmap

        Dim фонРисунок As New Bitmap(ширина, высота)
        Dim billet = Drawing.Graphics.FromImage(фонРисунок)
        billet.FillRectangle(кистьФона, 1, 1, ширина, высота)
        billet.DrawRectangle(ручкаРамки, 0, 0, ширина - 1, высота - 1)

        Using gfxTile = Graphics.FromImage(фонРисунок)
            Using bmp As New Bitmap(ПрогрессБар.НарисоватьПрогрессБарWG(534, всего, проверено))
                gfxTile.DrawImage(bmp, 8, 35, bmp.Width, bmp.Height)
            End Using
        End Using
        billet.DrawString(statusTxt, шрифтНадписи, кистьНадписи, 8, 12)
        billet.Dispose()

        Return фонРисунок
    End Function

#End Region

    ''' <summary>
    ''' Every fifth double-click on Label1 hides the form, shows an input box filled with the value
    ''' from Cls_UnicHash.GetUnicHash, then shows the form again and resets counter to 5.
    ''' </summary>
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick

        counter -= 1
        If counter = 0 Then
            counter = 5
            Dim hash As New Cls_UnicHash
            Dim TextInBox As String = hash.GetUnicHash()
            Me.Hide()
            TextInBox = InputBox("Ваш уникальный ID здесь:", frm_UI_Main.программаИмяВерсияДата, TextInBox)
            Me.Show()
        End If


    End Sub
    Dim counter As Integer = 5

End Class
End Namespace
