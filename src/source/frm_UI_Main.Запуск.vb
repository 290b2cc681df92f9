' Runs the main window's startup and navigation. The Load handler initializes GlobalPref, swaps
' libraries, runs the startup settings and, unless WaitIfUpdate is set, the deferred tasks, then
' paints the form and reopens a stored replay. Startup also keeps a single window per title: if
' one exists, the command-line argument is written into that window's marker child with WM_SETTEXT
' and this instance exits, and the receiving form handles it in TxtDummy_TextChanged. Buttons open
' other forms by hiding this one, or step through FilesInFolder from the current replay.
Imports System.IO
Imports System.Net
Imports System.ComponentModel

Namespace source
Partial Public Class frm_UI_Main
	Inherits Form


	Public Function GetPanelScrollPos(ByVal панель As Panel) As Point
		' Bar codes 0 and 1 select the horizontal and vertical scroll positions, which become the
		' point's X and Y.
		GetPanelScrollPos = New Point(GetScrollPos(панель.Handle, 0), GetScrollPos(панель.Handle, 1))
	End Function

	Public Sub ЗаполнитьСтроки()
		' Cleared first because ЧтоИзменилось refills the list on every call, and entries would
		' otherwise pile up.
		arrStroki.Clear()

		With arrStroki
			.Add("Адаптация к патчам по 1.14.0.5 включительно")

			.Add("Исправлено: несколько мелких багов, приводивших к невозможности отображения информации реплея в программе")

			.Add("Улучшено: отключен и полностью удален из кода старый парсер")
			.Add("Улучшено: проведены работы по оптимизации и удалению старого кода, значительно уменьшился размер исполняемого файла програмы")


		End With
	End Sub

	Public Sub KickStart_AutoUpdate(ByRef лейблДляСтатусаОбновления As Object)
		' The list is untyped and positional, so order alone tells the receiver which value is
		' which; inserting or moving an entry shifts every later one.
		Dim парметры As New ArrayList
		With парметры
			.Add(9)
			.Add(программаИмяВерсияДата)
			.Add(программаИмя)
			.Add(9)
			.Add(0)
			.Add(ЧтоИзменилось)
			.Add(меткаПрограммы)
			.Add(датаСборки)
			.Add(ярлыкОписание)
			.Add(ярлыкИмя)
			.Add(программаОписание)
			.Add(версияДата)
		End With


		АвтоОбновление.ЗапуститьПроверку(парметры, Me, лейблДляСтатусаОбновления)

	End Sub

	''' <summary>
	''' Numbers each non-empty line by its list index and joins them with ";" plus a newline,
	''' closing with a period. For example, "A", "" and "B" give "1. A;" and "3. B.", keeping a gap
	''' at 2, and a list with no text yields just ".".
	''' </summary>
	Public Function ЧтоИзменилось() As String
		ЗаполнитьСтроки()

		Dim result As String = ""

		For i As Integer = 0 To arrStroki.Count - 1
			If Len(arrStroki(i)) > 0 Then
				If result <> "" Then result &= ";" & vbNewLine
				result &= CStr(i + 1) & ". " & arrStroki(i)
			End If
		Next
		Return result & "."
	End Function

	Private Sub frm_UI_Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Must run first, since LibsPath and every later path are read from GlobalPref.
		Call GlobalPref.Initialize

		Call ЗаменитьЛибы(GlobalPref.LibsPath)

		Call СделатьВсеСтартовыеНастройки()

		If GlobalPref.WaitIfUpdate = False Then
			Call ВыполнитьОтложенно()
		End If

		Call СоздатьДизайнФормы()
		Call НастроитьПрозрачностьЭлементов()
		Call РаскраситьВсеКнопки()
		' Runs after the form is painted, so a reopened replay loads into a finished window.
		Call ПереоткрытьРеплей()

	End Sub

	Public Sub ВыполнитьОтложенно()
		preferencesXml.ОбработатьПриЗапускеПрограммы()
		preferencesXml.ОбновитьЛокальныеШаблоны()
		шрифты.ДобавитьШрифты()
	End Sub

	Public Sub ПереоткрытьРеплей()
		' If a replay is already loaded, the method returns early and leaves the path file in
		' place.
		If File.Exists(GlobalPref.ФайлПутиРеплеяДляПереоткрытия) Then
			If ThisReplay.FileOnHdd.Adress.Count > 0 Then Exit Sub
			Dim путьФайла As String = File.ReadAllText(GlobalPref.ФайлПутиРеплеяДляПереоткрытия)
			If File.Exists(путьФайла) Then
				If InStr(LCase(путьФайла), ".wotreplay") <> 0 Then
					dropFileName = путьФайла
					Call НачатьСчитываниеРеплея()
				End If
			End If

			' The path file is removed even when its stored path was missing or not a replay, so a
			' stale path is not retried.
			File.Delete(GlobalPref.ФайлПутиРеплеяДляПереоткрытия)
		End If

	End Sub

	Public Sub СделатьВсеСтартовыеНастройки()
		If Not Directory.Exists(GlobalPref.ContentFilesPath) Then Directory.CreateDirectory(GlobalPref.ContentFilesPath)

		If Not Directory.Exists(GlobalPref.ПутьИзменяемыхФайловPreferencesXml) Then Directory.CreateDirectory(GlobalPref.ПутьИзменяемыхФайловPreferencesXml)

		' The worker sets developer mode off the UI thread, and its completed handler shows the
		' matching menus.
		BW_mode.RunWorkerAsync()
		play.НайтиВсехКлиентов()
		play.НайтиКлиентаДляРеплея()

		' The same string serves as this window's title and as the key for finding an earlier
		' instance, so the two must match exactly.
		Dim проверяемоеНазвание As String = программаИмяВерсияДата & WoTdata.Совместимость

		Dim handle As UInteger
		Dim marker As UInteger

		Dim input As String = ""
		If My.Application.CommandLineArgs.Count > 0 Then
			input = My.Application.CommandLineArgs(0)
		End If

		handle = FindWindow(Nothing, проверяемоеНазвание)

		If handle <> 0 Then


			If input.Length > 0 Then
				' TxtDummy_TextChanged treats MARKER_TEXT as idle and restores it after each path,
				' so the running window's child stays findable by this text.
				marker = FindWindowEx(handle, 0, Nothing, MARKER_TEXT)
				SendMessage(marker, WM_SETTEXT, 0, input)
			End If

			Application.Exit()
		Else
			BW_checkWG.RunWorkerAsync()

			' A trailing " /play" (6 characters) marks play-and-close. For example, "x.wotreplay
			' /play" sets the flag and leaves "x.wotreplay", and auto-update is not started in
			' that case.
			If Len(input) > 0 And Strings.Right(input, 6) = " /play" Then
				playOpenedFileAndClose = True
				input = Replace(input, " /play", "")
			Else
				Call KickStart_AutoUpdate(Label_обновление)
			End If

			Text = проверяемоеНазвание

			WindowState = FormWindowState.Normal
			ShowInTaskbar = True

			If input <> "" Then
				If InStr(LCase(input), ".wotreplay") <> 0 Then
					' Setting the text raises TextChanged, which loads the replay along the same
					' path as a forwarded argument. Since " /play" was already stripped,
					' playOpenedFile is not set there.
					TxtDummy.Text = input
				End If
			End If

			Call ЗагрузитьНастройки()
			Call УстановитьТипыЗначений()
			Call ЗапуститьТаймерСтатистики()
			Call ПроверитьИВыгрузитьБиблиотеки()

		End If

		' Reached in both branches, including after Application.Exit was requested.
		loadingComplete = True

	End Sub


	Private Sub BW_mode_DoWork(sender As Object, e As DoWorkEventArgs) Handles BW_mode.DoWork
		GlobalPref.УстановитьРежимРазработчика()
	End Sub

	''' <summary>
	''' RunWorkerCompleted is raised on the thread that started the worker, so the menus are changed
	''' from the UI thread.
	''' </summary>
	Private Sub BW_mode_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BW_mode.RunWorkerCompleted
		МенюРазработчика.Visible = GlobalPref.РежимРазработчикаВключен
		MenuStrip_ForTester.Visible = GlobalPref.РежимТестировщикаВключен
	End Sub


	Public Sub СоздатьДизайнФормы()
		Label_обновление.Text = ""
		Label_проверкаПапки.Text = ""

		Label_ПеретащитеРеплей.Font = шрифты.Использовать_Cuprum_Bold(14)
		Label_обновление.Font = шрифты.Использовать_Cuprum_Regular(12)
		Label_проверкаПапки.Font = шрифты.Использовать_Cuprum_Regular(12)
		LinkNaForum.Font = шрифты.Использовать_Cuprum_Regular(12)

		Dim BG As Bitmap

		Me.BackColor = Color.FromArgb(25, 22, 16)

		' The background is layered on one bitmap the size of the form: middle image stretched
		' over all of it, top at its own height, bottom aligned to the lower edge.
		BG = New Bitmap(Width, Height)
		Dim result As Graphics = Graphics.FromImage(BG)

		Dim newSize As Integer

		Dim _window_middle As New Bitmap(My.Resources._window_middle)
		Using grfx As Graphics = Graphics.FromImage(BG)
			Using Img As New Bitmap(_window_middle)
				grfx.DrawImage(Img, 0, 0, BG.Width, BG.Height)
			End Using
		End Using

		Dim _window_top As New Bitmap(My.Resources._window_top)
		newSize = _window_top.Height
		Using grfx As Graphics = Graphics.FromImage(BG)
			Using Img As New Bitmap(_window_top)
				grfx.DrawImage(Img, 0, 0, BG.Width, newSize)
			End Using
		End Using

		Dim _window_bottom As New Bitmap(My.Resources._window_bottom)
		newSize = _window_bottom.Height
		Using grfx As Graphics = Graphics.FromImage(BG)
			Using Img As New Bitmap(_window_bottom)
				grfx.DrawImage(Img, 0, BG.Height - newSize, BG.Width, newSize)
			End Using
		End Using

		Dim b As New SolidBrush(Color.FromArgb(4, 2, 0)) 'цвет кабинки
		result.FillRectangle(b, 10, 58, 1008, 685)
		Dim BGTitle As String = программаИмяВерсияДата & WoTdata.Совместимость

		Dim шрифтЗаголовка As Font = шрифты.Использовать_Cuprum_Bold(12)
		' Drawing the title in black one pixel left and right, then in white between, gives it a
		' dark outline.
		result.DrawString(BGTitle, шрифтЗаголовка, Brushes.Black, 19, 20)
		result.DrawString(BGTitle, шрифтЗаголовка, Brushes.Black, 21, 20)
		result.DrawString(BGTitle, шрифтЗаголовка, Brushes.WhiteSmoke, 20, 20)

		' BG is not disposed because it becomes the form's BackgroundImage.
		result.Dispose()
		b.Dispose()
		_window_middle.Dispose()
		_window_top.Dispose()
		_window_bottom.Dispose()

		BackgroundImage = BG

	End Sub

	Public Sub НастроитьПрозрачностьЭлементов()
		PictureBox_Close.Image = My.Resources._close_button
		' Making the form the parent lets the transparent backcolor show the painted background
		' instead of a container's.
		PictureBox_Close.Parent = Me
		PictureBox_Close.BackColor = Color.Transparent

		PictureBox_Minimize.Image = My.Resources._minimize_button
		PictureBox_Minimize.Parent = Me
		PictureBox_Minimize.BackColor = Color.Transparent


		МенюРазработчика.Parent = Me
		МенюРазработчика.BackColor = Color.Transparent
		МенюРазработчика.ForeColor = Color.Gray

		MenuStrip_ForTester.Parent = Me
		MenuStrip_ForTester.BackColor = Color.Transparent
		MenuStrip_ForTester.ForeColor = Color.Gray


		МенюНастроек.Parent = Me
		МенюНастроек.BackColor = Color.Transparent
		МенюНастроек.ForeColor = Color.Gray

		LinkNaForum.Parent = Me
		LinkNaForum.BackColor = Color.Transparent


		Dim arrLabels() = {Label_ТаблицаРезультатов, Label_обновление, Label_проверкаПапки, labelBackward, labelForward, Label_ПеретащитеРеплей}

		For i As Integer = 0 To arrLabels.Count - 1
			Dim Лейбл As Label = arrLabels(i)
			Лейбл.Parent = Me
			Лейбл.BackColor = Color.Transparent
			Лейбл.ForeColor = Color.Gray
		Next

	End Sub

	Public Sub РаскраситьВсеКнопки()
		Dim arrButtons() = {Button_Взвод, Button_КомРезультат, ButtonPlay, ButtonClients, ButtonForward100, ButtonForward10, ButtonForward, ButtonSorting, ButtonBackward, ButtonBackward10, ButtonBackward100, Button_Chronicle, Button_BattleChat}

		For i As Integer = 0 To arrButtons.Count - 1
			Dim Кнопка As Button = arrButtons(i)
			' Each button gets its own bitmap with the button resource stretched to that button's
			' size.
			Dim buttonBitmap As New Bitmap(Кнопка.Width, Кнопка.Height)
			Dim buttonImage As New Bitmap(My.Resources.button)

			Using grfx As Graphics = Graphics.FromImage(buttonBitmap)
				Using Img As New Bitmap(buttonImage)
					grfx.DrawImage(Img, 0, 0, buttonBitmap.Width, buttonBitmap.Height)
				End Using
			End Using
			Dim цветСтандартный As Color = Color.LightGray

			Кнопка.ForeColor = цветСтандартный
			Кнопка.Image = buttonBitmap
		Next
		play.НайтиКлиентаДляРеплея()
		ButtonPlay.Focus()
	End Sub

	Private Sub TxtDummy_TextChanged(sender As Object, e As EventArgs) Handles TxtDummy.TextChanged
		' Empty text and MARKER_TEXT are ignored, so the reset at the end raises TextChanged again
		' without loading anything.
		If TxtDummy.Text.Length > 0 Then
			If TxtDummy.Text <> MARKER_TEXT Then
				Dim status As String = TxtDummy.Text
				If Strings.Right(status, 6) = " /play" Then
					playOpenedFile = True
					status = Replace(status, " /play", "")
				End If

				If File.Exists(status) Then
					If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
					dropFileName = status
					Call НачатьСчитываниеРеплея()
				Else
					' A path that does not exist clears any play flag set just above.
					playOpenedFile = False
				End If
				TxtDummy.Text = MARKER_TEXT
			End If
		End If
	End Sub


	Private Sub BW_checkWG_DoWork(sender As Object, e As DoWorkEventArgs) Handles BW_checkWG.DoWork
		' The True or False result is discarded here.
		Call CheckWG()

	End Sub

	''' <summary>
	''' Returns True only if the download succeeds; any exception yields False, and the response is
	''' not parsed.
	''' </summary>
	Public Function CheckWG() As Boolean
		Dim url = My.Settings.sStatisticsApi & "ru/wot/encyclopedia/info/?application_id=" & myAppStartID

		Using wc As New WebClient()
			wc.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
			Try
				Dim json As String = wc.DownloadString(url)
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Using
	End Function


	Private Sub frm_Main_newUI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Call СохранитьНастройки()
	End Sub

	Private Sub Button_КомРезультат_Click(sender As Object, e As EventArgs) Handles Button_КомРезультат.Click
		ButtonPlay.Focus()
		Call ОткрытьКомандныйРезультат()

	End Sub
	Public Sub ОткрытьКомандныйРезультат()
		' The other form is shown before this one hides.
		frm_UI_BattleResult.Show()
		Hide()
	End Sub

	Private Sub Button_Chronicle_Click(sender As Object, e As EventArgs) Handles Button_Chronicle.Click
		ButtonPlay.Focus()
		Call ОтрытьХронику()
	End Sub
	Public Sub ОтрытьХронику()
		frm_UI_Chronicle.Show()
		Hide()
	End Sub
	Private Sub ButtonSorting_Click(sender As Object, e As EventArgs) Handles ButtonSorting.Click
		OpenSortingForm()
	End Sub
	Public Sub OpenSortingForm()
		' Does nothing unless the current file is a replay, but focus still returns to ButtonPlay.
		If ThisReplay.FileOnHdd.ЭтотФайл_Wotreplay Then
			Me.Hide()
			Frm_UI_SortingPrefs_2021.Show()
		End If
		ButtonPlay.Focus()
	End Sub


	Private Sub ButtonBackward_Click(sender As Object, e As EventArgs) Handles ButtonBackward.Click
		Call ПерейтиКФайлу(False)
	End Sub
	Private Sub ButtonBackward10_Click(sender As Object, e As EventArgs) Handles ButtonBackward10.Click
		Call ПерейтиКФайлу(False, 10)
	End Sub
	Private Sub ButtonBackward100_Click(sender As Object, e As EventArgs) Handles ButtonBackward100.Click
		Call ПерейтиКФайлу(False, 100)
	End Sub
	Private Sub ButtonForward_Click(sender As Object, e As EventArgs) Handles ButtonForward.Click
		Call ПерейтиКФайлу(True)
	End Sub
	Private Sub ButtonForward10_Click(sender As Object, e As EventArgs) Handles ButtonForward10.Click
		Call ПерейтиКФайлу(True, 10)
	End Sub
	Private Sub ButtonForward100_Click(sender As Object, e As EventArgs) Handles ButtonForward100.Click
		Call ПерейтиКФайлу(True, 100)
	End Sub

	''' <summary>
	''' The branch labelled with was, which is True, handles forward moves. If the current replay is
	''' missing from the list, IndexOf gives -1, so backward opens index 0 and a single forward step
	''' opens index 0 as well.
	''' </summary>
	Public Sub ПерейтиКФайлу(вперёд As Boolean, Optional количество As Integer = 1)
		Dim was As Boolean = True
		' Moves are counted from the current replay's position in FilesInFolder. For example,
		' index 5 with ButtonBackward10 opens index 0, as moves stop at the ends of the list.
		Dim indexOfPrimaryFile As Integer = FilesInFolder.IndexOf(ПолучитьПутькРеплею())

		Select Case вперёд
			Case False
				dropFileName = FilesInFolder(Math.Max(0, indexOfPrimaryFile - количество))
			Case was 'вверх
				dropFileName = FilesInFolder(Math.Min(FilesInFolder.Count - 1, indexOfPrimaryFile + количество))
		End Select

		If File.Exists(dropFileName) = True Then
			Dim dropFile As New FileInfo(dropFileName)
			' A file named temp.wotreplay is never opened this way, and no load starts while the
			' reader is still busy.
			If LCase(dropFile.Name) <> "temp.wotreplay" Then
				If СчитатьИнфуИзРеплея.IsBusy = False Then Call НачатьСчитываниеРеплея()
			End If
		Else
			MsgBox("Файл не существует", MsgBoxStyle.Exclamation, "Упс...")
		End If

		ButtonPlay.Focus()
	End Sub

	Private Sub Button_Взвод_Click(sender As Object, e As EventArgs) Handles Button_Взвод.Click
		Call Наложить_2_картинки_бойцов(Label_ТаблицаРезультатов.Visible)
	End Sub
End Class
End Namespace
