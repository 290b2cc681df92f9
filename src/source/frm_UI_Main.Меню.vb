' Handles the main form's developer, settings and tester menus, the hover popups over the minimap
' and the economics area, desktop and Startup shortcuts, and the return of the window once a
' replay-playing client has exited. Most developer toggles flip a shared flag or path setting and
' then call ПеречитатьТекущийРеплей, which clears the form and reloads the replay on the
' СчитатьИнфуИзРеплея worker. The map popup relies on КоординатыМыши being stored by the minimap
' MouseMove handler before МожноПоказатьИнфоКарты reads it. Process checks query WMI's
' Win32_Process list and compare executable paths case-insensitively.
Imports System.Management

Namespace source
Partial Public Class frm_UI_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick first counts отсчётДоВосстановленияНаЭкран down to zero; after that, every tick
    ''' polls WMI for the client path until that process is gone. Only then does the timer stop and
    ''' the window come back, so restoring is delayed by both the countdown and the client's
    ''' lifetime.
    ''' </summary>
    Friend Sub TimerВосстановленияНаЭкран_newUI_Tick(sender As Object, e As EventArgs) Handles TimerВосстановленияНаЭкран_newUI.Tick
        If отсчётДоВосстановленияНаЭкран = 0 Then
            ' The client is matched by full path. Once the path is cleared to "" below, a later
            ' check can never match it.
            If ПроцессЗапущен_2(PlayReplay.путьКлиентаВоспроизводящегоРеплей) = False Then
                TimerВосстановленияНаЭкран_newUI.Stop()
                PlayReplay.путьКлиентаВоспроизводящегоРеплей = ""
                ' The playback-finished handler runs only when a client type was recorded for this
                ' playback.
                If PlayReplay.типЗапущенногоКлиента <> "" Then
                    preferencesXml.ОбработатьПриЗавершенииВоспроизведения()
                End If
                ' When the minimap research form is flagged as on screen, that form is
                ' un-minimised instead of the main window.
                If форма_MiniMapResearch_наЭкране Then
                    If frm_DEV_MiniMapResearch.WindowState = FormWindowState.Minimized Then frm_DEV_MiniMapResearch.WindowState = FormWindowState.Normal
                Else
                    WindowState = FormWindowState.Normal
                End If
            End If
        Else
            отсчётДоВосстановленияНаЭкран -= 1
        End If
    End Sub

    ''' <summary>
    ''' Only the file name is compared, so "x.exe" matches both "C:\a\X.EXE" and "D:\b\x.exe".
    ''' </summary>
    Public Function ПроцессЗапущен_1(имяФайла As String) As Boolean
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Process")
        For Each proc As ManagementObject In searcher.Get()
            ' WMI can report a process without an executable path; those entries are skipped, not
            ' treated as a match.
            If proc("ExecutablePath") IsNot Nothing Then
                Dim processPath As String = proc("ExecutablePath").ToString()
                Dim processName As String = IO.Path.GetFileName(processPath)
                If LCase(processName) = LCase(имяФайла) Then
                    ' Процесс с указанным именем запущен
                    Return True
                End If
            End If
        Next
        ' Процесс с указанным именем не найден
        Return False
    End Function
    ''' <summary>
    ''' Matches the whole path, ignoring case: "C:\Game\Client.exe" matches "c:\game\client.EXE" but
    ''' not "D:\Game\Client.exe". Returns False at the first pass where nothing matches.
    ''' </summary>
    Public Function ПроцессЗапущен_2(полныйПутьФайла As String) As Boolean
        Using searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Process")
            Using результаты As ManagementObjectCollection = searcher.Get()
                For Each proc As ManagementObject In результаты
                    If proc("ExecutablePath") IsNot Nothing Then
                        Dim processPath As String = proc("ExecutablePath").ToString()
                        If LCase(полныйПутьФайла) = LCase(processPath) Then Return True
                    End If
                Next
            End Using
        End Using
        Return False
    End Function

    Private Sub ИмитироватьСообшениеОбновленияToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ИмитироватьСообшениеОбновленияToolStripMenuItem.Click
        Hide()
        ' The main form stays hidden while the modal box is open and is shown again once it is
        ' dismissed.
        MsgBox("Обновление успешно завершено!" & vbCrLf & vbCrLf & "Новое в этой версии:" & vbCrLf & ЧтоИзменилось(), , программаИмяВерсияДата)
        Show()
    End Sub

    Private Sub СкрытьЭтоМенюToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles СкрытьЭтоМенюToolStripMenuItem.Click
        МенюРазработчика.Visible = False
    End Sub

    Private Sub ПеречитатьТекущийРеплейToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ПеречитатьТекущийРеплейToolStripMenuItem.Click
        ПеречитатьТекущийРеплей()
    End Sub

    Private Sub ПубликацияToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ПубликацияToolStripMenuItem.DropDownOpening
        МенюРазработчика.ForeColor = Color.Black
        РежимСовместимостиВерсийВключенToolStripMenuItem.Checked = dev_режимСовместимостиВерсийВключен
        ИспользоватьЛокальныеКартинкиToolStripMenuItem.Checked = GlobalPref.Use_DevPictureFilesPath
        СкриншотитьМиникартуToolStripMenuItem.Checked = dev_предлагатьСкриншотированиеМиникарты
        ' The current-replay submenu is enabled only while a replay is loaded, that is, while the
        ' drop prompt label is hidden.
        CurrentReplayToolStripMenuItem.Enabled = Not Label_ПеретащитеРеплей.Visible
        UseEmbeddedFontsToolStripMenuItem.Checked = dev_использоватьВстроенныеШрифты
    End Sub

    Private Sub ПубликацияToolStripMenuItem_DropDownClosed(sender As Object, e As EventArgs) Handles ПубликацияToolStripMenuItem.DropDownClosed
        МенюРазработчика.ForeColor = Color.Gray
    End Sub

    Private Sub ПубликацияToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles ПубликацияToolStripMenuItem.MouseEnter
        МенюРазработчика.ForeColor = Color.Black
    End Sub

    Private Sub ПубликацияToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles ПубликацияToolStripMenuItem.MouseLeave
        ' The header stays black while its dropdown is open; DropDownClosed greys it once the
        ' dropdown closes.
        If ПубликацияToolStripMenuItem.DropDown.Visible = False Then МенюРазработчика.ForeColor = Color.Gray
    End Sub

    Private Sub ПоискУникальныхToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ПоискУникальныхToolStripMenuItem.Click
        frm_DEV_ПоискУникальных.Show()
    End Sub

    Private Sub РежимСовместимостиВерсийВключенToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles РежимСовместимостиВерсийВключенToolStripMenuItem.Click
        ' Checked was synced from the flag when the dropdown opened, so negating it flips the
        ' flag. The next opening re-syncs the check mark.
        dev_режимСовместимостиВерсийВключен = Not РежимСовместимостиВерсийВключенToolStripMenuItem.Checked
        ПеречитатьТекущийРеплей()
    End Sub

    ''' <summary>
    ''' Used by every toggle here, so a setting change takes effect by re-reading the whole replay.
    ''' </summary>
    Public Sub ПеречитатьТекущийРеплей()
        ' The visible drop prompt means no replay is loaded, so there is nothing to reread.
        If Label_ПеретащитеРеплей.Visible = True Then Exit Sub
        ОчиститьФорму(False)
        СчитатьИнфуИзРеплея.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Switch_ContentPaths changes GlobalPref.Use_DevPictureFilesPath, which the check mark shows
    ''' the next time the menu opens.
    ''' </summary>
    Private Sub ИспользоватьЛокальныеКартинкиToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ИспользоватьЛокальныеКартинкиToolStripMenuItem.Click
        GlobalPref.Switch_ContentPaths()
        ПеречитатьТекущийРеплей()
    End Sub

    Private Sub UseEmbeddedFontsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UseEmbeddedFontsToolStripMenuItem.Click
        ' The form design is rebuilt before the reread so that the reloaded data is drawn with the
        ' chosen fonts.
        dev_использоватьВстроенныеШрифты = Not UseEmbeddedFontsToolStripMenuItem.Checked
        СоздатьДизайнФормы()
        ПеречитатьТекущийРеплей()
    End Sub

    Private Sub СкриншотитьМиникартуToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles СкриншотитьМиникартуToolStripMenuItem.Click
        dev_предлагатьСкриншотированиеМиникарты = Not СкриншотитьМиникартуToolStripMenuItem.Checked
        ПеречитатьТекущийРеплей()
    End Sub

    Private Sub FrmDEVChronicleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrmDEVChronicleToolStripMenuItem.Click
        ОтрытьХронику()
    End Sub

    Private Sub FrmDEVReplaysScannerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrmDEVReplaysScannerToolStripMenuItem.Click
        ОткрытьФормуСканированияРеплеев()
    End Sub
    ''' <summary>
    ''' The main form hides while the scanner form is on screen.
    ''' </summary>
    Public Sub ОткрытьФормуСканированияРеплеев()
        Hide()
        frm_DEV_ReplaysScanner.Show()
    End Sub

    Private Sub FrmDEVMiniMapScreenshoterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FrmDEVMiniMapScreenshoterToolStripMenuItem.Click
        frm_DEV_MiniMapScreenshoter.Show()
    End Sub

    Private Sub OpenStartUpPathToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenStartUpPathToolStripMenuItem.Click
        ' Passing a folder path to Process.Start opens it in the shell's file browser.
        Process.Start(Application.StartupPath)
    End Sub

    Private Sub НастройкиКлиентаИгрыToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles НастройкиКлиентаИгрыToolStripMenuItem.Click
        ' The main form is hidden, and the settings form is centred over it before it appears.
        Hide()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_prefs_XML, Me)
        frm_UI_prefs_XML.Show()
    End Sub

    Private Sub SeeInExplorerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SeeInExplorerToolStripMenuItem.Click
        ' Explorer's /select switch opens the folder that holds the current replay file with that
        ' file highlighted.
        Process.Start("explorer", "/select, " & ThisReplay.FileOnHdd.Adress)
    End Sub

    Private Sub ReportAboutPrefXmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ReportAboutPrefXmlToolStripMenuItem1.Click
        preferencesXml.ПоказатьОтчет()
        ' After the report, the boolean from ПоказатьКнопкуСбросаЛокальных is shown in a message
        ' box for checking.
        MsgBox("ПоказатьКнопкуСбросаЛокальных = " & preferencesXml.ПоказатьКнопкуСбросаЛокальных())
    End Sub

    Private Sub СборщикPreferencesXmlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles СборщикPreferencesXmlToolStripMenuItem1.Click
        frm_DEV_СборщикPreferencesXml.Show()
    End Sub

    Private Sub DevModeOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DevModeOffToolStripMenuItem.Click
        ' Turning developer mode off hides the menu at once and rereads the replay so the
        ' developer-only output goes away.
        GlobalPref.РежимРазработчикаВключен = False
        МенюРазработчика.Visible = False
        ПеречитатьТекущийРеплей()
    End Sub

    Private Sub EcoExpResultsPopOverToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EcoExpResultsPopOverToolStripMenuItem.Click
        Frm_UI_EcoExpResultsPopOver.Show()
    End Sub

    Private Sub JsonObjectsSearcherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JsonObjectsSearcherToolStripMenuItem.Click
        Frm_DEV_JsonObjectsSearcher.Show()
    End Sub

    ''' <summary>
    ''' Both items are disabled again every time this submenu opens.
    ''' </summary>
    Private Sub CurrentReplayToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles CurrentReplayToolStripMenuItem.DropDownOpening
        СоздатьФайлыОтладкиToolStripMenuItem.Enabled = False
        ОтложитьЭтотРеплейToolStripMenuItem.Enabled = False
    End Sub

    Private Sub PacketAnalyzerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PacketAnalyzerToolStripMenuItem.Click
        frm_DEV_PacketsAnalyzer.Show()
    End Sub

    Private Sub НастройкиToolStripMenuItem1_DropDownClosed(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem1.DropDownClosed
        МенюНастроек.ForeColor = Color.Gray
    End Sub

    Private Sub НастройкиToolStripMenuItem1_DropDownOpening(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem1.DropDownOpening
        МенюНастроек.ForeColor = Color.Black
        менюНастроекОткрывается = True
        менюНастроекОткрывается = False
    End Sub

    Private Sub НастройкиToolStripMenuItem1_MouseEnter(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem1.MouseEnter
        МенюНастроек.ForeColor = Color.Black
    End Sub

    Private Sub НастройкиToolStripMenuItem1_MouseLeave(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem1.MouseLeave
        If НастройкиToolStripMenuItem1.DropDown.Visible = False Then МенюНастроек.ForeColor = Color.Gray
    End Sub

    Private Sub ОтменаСортировкиToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ОтменаСортировкиToolStripMenuItem.Click
        ' Showing and then hiding the default sorting-preferences instance makes its Load run
        ' before the cancel form appears.
        Hide()
        Frm_UI_SortingPrefs_2021.Show()
        Frm_UI_SortingPrefs_2021.Hide()
        frm_UI_SortingCancel.Show()
    End Sub

    Private Sub НастройкиToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles НастройкиToolStripMenuItem3.Click
        ПоказатьФормуНастроек()
    End Sub

    ''' <summary>
    ''' The main form hides while the settings form is open, and that form is centred on the main
    ''' form's position.
    ''' </summary>
    Public Sub ПоказатьФормуНастроек()
        Hide()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_Preferences, Me)
        frm_UI_Preferences.Show()
    End Sub

    ''' <summary>
    ''' When checked, a shortcut is created only if none pointing at this executable exists. When
    ''' unchecked, every such shortcut in the chosen folder is deleted. Автозагрузка selects the
    ''' Startup folder instead of the desktop.
    ''' </summary>
    Public Sub ОбработатьЧекбоксЯрлыка(CheckBoxChecked As Boolean, Optional Автозагрузка As Boolean = False)
        Dim ПутьПриложения As String = Application.ExecutablePath
        If CheckBoxChecked = True Then
            ' "Ярлык не найден" is the sentinel НайтиЯрлык returns when nothing matches; any other
            ' value is a list of paths.
            If НайтиЯрлык(ПутьПриложения, Автозагрузка) = "Ярлык не найден" Then
                СоздатьЯрлык(ПутьПриложения, ярлыкИмя, ярлыкОписание, Автозагрузка)
            Else
                'ярлык уже существует
            End If
        Else
            Dim НайденныеЯрлыки As String = НайтиЯрлык(ПутьПриложения, Автозагрузка)
            If НайденныеЯрлыки <> "Ярлык не найден" Then
                ' The list is joined with vbCrLf but split on vbCr, so "A.lnk" & vbCrLf & "B.lnk"
                ' gives "A.lnk" and vbLf & "B.lnk". The Replace calls below strip the stray line
                ' feed.
                Dim мяРекламныхРаздач() As String = Split(НайденныеЯрлыки, vbCr)
                For iii As Integer = 0 To мяРекламныхРаздач.Length - 1
                    Dim ЯрлыкДляУдаления As String = Replace(мяРекламныхРаздач(iii), vbCr, "")
                    ЯрлыкДляУдаления = Replace(ЯрлыкДляУдаления, vbLf, "")
                    ' A file that cannot be deleted is skipped silently, and the loop goes on with
                    ' the rest.
                    Try
                        IO.File.Delete(ЯрлыкДляУдаления)
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the top level of the folder is scanned. The result holds the full names of the .lnk
    ''' files whose target equals ExePath, ignoring case, joined with vbCrLf. For example:
    ''' "C:\Users\X\Desktop\WoT TelriDex.lnk" &amp; vbCrLf &amp; "...\Copy.lnk".
    ''' </summary>
    Public Function НайтиЯрлык(ExePath As String, Optional Автозагрузка As Boolean = False) As String
        ' Unlike the desktop, the Startup folder is not created here, so listing it requires that
        ' it exist.
        Dim files() As String
        ' Windows always has a desktop folder; Mono names ~/Desktop even when it is missing, and
        ' listing or saving into a missing folder throws, so it is made here.
        System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        files = System.IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' With Автозагрузка the desktop listing is thrown away and the Startup folder is searched
        ' instead.
        If Автозагрузка Then files = System.IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.Startup))
        Dim НайденныеЯрлыки As String = ""
        For i As Integer = 0 To files.Length - 1
            Dim Fi As New System.IO.FileInfo(files(i))
            If LCase(Fi.Extension) = ".lnk" Then
                ' CreateShortcut on an existing .lnk path loads that shortcut so its TargetPath
                ' can be read; nothing is written unless Save is called.
                Dim WshShell As New IWshRuntimeLibrary.WshShell
                Dim Shortcut As IWshRuntimeLibrary.WshShortcut
                Shortcut = CType(WshShell.CreateShortcut(files(i)), IWshRuntimeLibrary.WshShortcut)
                If LCase(Shortcut.TargetPath) = LCase(ExePath) Then
                    If НайденныеЯрлыки <> "" Then НайденныеЯрлыки += vbCrLf
                    НайденныеЯрлыки += Shortcut.FullName
                End If
            End If
        Next
        ' Callers test for the sentinel text, not for an empty string.
        If НайденныеЯрлыки <> "" Then
            Return НайденныеЯрлыки
        Else
            Return "Ярлык не найден"
        End If
    End Function

    ''' <summary>
    ''' Does nothing when ExePath is not an existing file. The shortcut is named ИмяЯрлыка plus
    ''' ".lnk" and goes on the desktop or, with Автозагрузка, in Startup.
    ''' </summary>
    Public Sub СоздатьЯрлык(ExePath As String, ИмяЯрлыка As String, Описание As String, Optional Автозагрузка As Boolean = False)
        Dim Shortcut As IWshRuntimeLibrary.WshShortcut
        If System.IO.File.Exists(ExePath) Then
            Dim WshShell As New IWshRuntimeLibrary.WshShell
            Dim ПутьДляЯрлыка As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            If Автозагрузка Then ПутьДляЯрлыка = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
            Dim Fi As New System.IO.FileInfo(ExePath)
            Shortcut = CType(WshShell.CreateShortcut(ПутьДляЯрлыка & "\" & ИмяЯрлыка & ".lnk"), IWshRuntimeLibrary.WshShortcut)
            With Shortcut
                .TargetPath = ExePath
                ' 1 is the normal-window style. The working directory is the executable's folder,
                ' and ", 0" selects the first icon inside the executable.
                .WindowStyle = 1
                .Description = Описание
                .WorkingDirectory = Fi.DirectoryName
                .IconLocation = ExePath & ", 0"
                .Save()
            End With
        End If
    End Sub

    Private Sub LinkNaForum_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkNaForum.LinkClicked
        ' Opens the forum topic in the default browser through the shell.
        Process.Start("http://forum.worldoftanks.ru/index.php?/topic/1733561-wot-replays-info-reader-%D0%BF%D1%80%D0%BE%D0%B3%D1%80%D0%B0%D0%BC%D0%BC%D0%B0-%D0%B4%D0%BB%D1%8F-%D0%BF%D1%80%D0%BE%D1%81%D0%BC%D0%BE%D1%82%D1%80%D0%B0-%D0%B8%D0%BD%D1%84%D0%BE%D1%80%D0%BC%D0%B0%D1%86%D0%B8%D0%B8-%D0%B8%D0%B7-%D1%80%D0%B5%D0%BF/")
    End Sub

    Private Sub LinkNaForum_MouseEnter(sender As Object, e As EventArgs) Handles LinkNaForum.MouseEnter
        LinkNaForum.LinkColor = Color.CornflowerBlue
    End Sub

    Private Sub LinkNaForum_MouseLeave(sender As Object, e As EventArgs) Handles LinkNaForum.MouseLeave
        LinkNaForum.LinkColor = Color.Gray
    End Sub

    Private Sub Button_BattleChat_Click(sender As Object, e As EventArgs) Handles Button_BattleChat.Click
        ' The button's text names the view that a click will switch to: "Миникарта" while the chat
        ' is showing, "Боевой чат" while the minimap is showing.
        If Button_BattleChat.Text = "Миникарта" Then
            BattleChatBrowser.Visible = False
            Button_BattleChat.Text = "Боевой чат"
        Else
            ' The chat browser becomes visible only if the minimap picture is visible; otherwise
            ' it stays hidden even though the caption changes.
            BattleChatBrowser.Visible = PictureBox_Миникарта.Visible
            Button_BattleChat.Text = "Миникарта"
        End If
    End Sub

    Private Sub PacketsAnalyzerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PacketsAnalyzerToolStripMenuItem.Click
        frm_DEV_PacketsAnalyzer.Show()
    End Sub

    Private Sub TestToolStripMenuItem1_DropDownClosed(sender As Object, e As EventArgs) Handles TestToolStripMenuItem1.DropDownClosed
        MenuStrip_ForTester.ForeColor = Color.Gray
    End Sub

    Private Sub TestToolStripMenuItem1_DropDownOpening(sender As Object, e As EventArgs) Handles TestToolStripMenuItem1.DropDownOpening
        MenuStrip_ForTester.ForeColor = Color.Black
    End Sub

    Private Sub TestToolStripMenuItem1_MouseEnter(sender As Object, e As EventArgs) Handles TestToolStripMenuItem1.MouseEnter
        MenuStrip_ForTester.ForeColor = Color.Black
    End Sub

    Private Sub TestToolStripMenuItem1_MouseLeave(sender As Object, e As EventArgs) Handles TestToolStripMenuItem1.MouseLeave
        MenuStrip_ForTester.ForeColor = Color.Gray
    End Sub

    Private Sub PictureBox_EconomicsCatcher_MouseHover(sender As Object, e As EventArgs) Handles PictureBox_EconomicsCatcher.MouseHover
        ПоказатьЭкономику()
    End Sub
    Public Sub ПоказатьЭкономику()
        ' Nothing is shown until the replay has prepared the economics image.
        If ThisReplay.UI_Prefs.PopUpEconomicsReady = True Then
            формаЭкономики.BackgroundImage = ThisReplay.UI_Prefs.PopUpEconomics
            формаЭкономики.Size = ThisReplay.UI_Prefs.PopUpEconomics.Size
            ' Width carries X and Height carries Y when the Size is assigned as a location. The
            ' popup's bottom edge sits 740 px below the form's top: with the form at (100, 50) and
            ' a 300 px image, the popup goes to (305, 490).
            Dim КоординатыФормыЭкономики As New Size
            КоординатыФормыЭкономики.Height = Location.Y + 740 - формаЭкономики.Size.Height
            КоординатыФормыЭкономики.Width = Location.X + 205
            формаЭкономики.Show(Me)
            формаЭкономики.Location = КоординатыФормыЭкономики
        End If
    End Sub

    Private Sub PictureBox_EconomicsCatcher_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_EconomicsCatcher.MouseLeave
        If формаЭкономики.Visible Then формаЭкономики.Visible = False
    End Sub

    Public Sub ПоказатьИнфоКарты()
        ' The early exit means the background is drawn only once each time the popup appears, not
        ' on every mouse move.
        If формаИнфоКарты.Visible = True Then Exit Sub
        Dim КоординатыФормыИнфоКарты As New Size
        КоординатыФормыИнфоКарты.Height = Location.Y + PictureBox_Миникарта.Location.Y + WM_SETTEXT
        КоординатыФормыИнфоКарты.Width = Location.X + PictureBox_Миникарта.Location.X + 520
        ' A copy of the shared background is drawn on, so ФонДляИнфоКарты itself is left unchanged
        ' for later calls.
        Dim ИнфоКартыПодготовленныйФон As New Bitmap(ФонДляИнфоКарты)
        Dim шрифт As Font = шрифты.Использовать_Cuprum_Bold(12)
        Using gr As Graphics = Graphics.FromImage(ИнфоКартыПодготовленныйФон), кисть As New SolidBrush(Color.LightGray)
            gr.DrawString(ThisReplay.Arena.MapPrefs.РусскоеИмяКарты, шрифт, кисть, 11, 8)
        End Using
        ' The old background is disposed only after the new one is assigned, so the form never
        ' holds a disposed image.
        Dim староеИзображение As Image = формаИнфоКарты.BackgroundImage
        формаИнфоКарты.BackgroundImage = ИнфоКартыПодготовленныйФон
        If староеИзображение IsNot Nothing Then староеИзображение.Dispose()
        формаИнфоКарты.Label1.Text = ThisReplay.Arena.MapPrefs.ОписаниеКарты
        формаИнфоКарты.Show(Me)
        формаИнфоКарты.Location = КоординатыФормыИнфоКарты
    End Sub
    Public Sub СкрытьИнфоКарты()
        If формаИнфоКарты.Visible Then формаИнфоКарты.Hide()
    End Sub
    ''' <summary>
    ''' Requires КоординатыМыши to be already set from the minimap's MouseMove.
    ''' </summary>
    Public Function МожноПоказатьИнфоКарты() As Boolean
        ' Count on a String counts its characters, so an empty description means no popup.
        If ThisReplay.Arena.MapPrefs.ОписаниеКарты.Count = 0 Then Return False
        ' Shows only when the cursor is past x 205 and y 12 inside the minimap: (210, 20) gives
        ' True, (210, 12) gives False.
        If КоординатыМыши.X > 205 And КоординатыМыши.Y > 12 Then Return True
        Return False
    End Function

    Private Sub PictureBox_Миникарта_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_Миникарта.MouseMove
        КоординатыМыши = e.Location
        Dim МожноПоказатьИнфоКартыЗнач As Boolean = МожноПоказатьИнфоКарты()
        Select Case МожноПоказатьИнфоКартыЗнач
            Case True
                ПоказатьИнфоКарты()
            Case Else
                СкрытьИнфоКарты()
        End Select
    End Sub

    Private Sub PictureBox_Миникарта_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Миникарта.MouseLeave
        СкрытьИнфоКарты()
    End Sub

    ''' <summary>
    ''' Builds a 300 by 300 bitmap filled with a dark colour and edged with a one-pixel lighter
    ''' border, which ПоказатьИнфоКарты uses as the map popup's background.
    ''' </summary>
    Public Function СоздатьФонДляИнфоКарты()
        Dim Ширина = 300
        Dim Высота = 300
        Dim ICBmp As New Bitmap(Ширина, Высота)
        Dim Сер60 As Color = Color.FromArgb(60, 58, 48)
        Dim КистьГраница60 As New SolidBrush(Сер60)
        Dim ОфСер25 As Color = Color.FromArgb(25, 23, 17)
        Dim КистьОфСер25 As New SolidBrush(ОфСер25)
        With Graphics.FromImage(CType(ICBmp, Image))
            .FillRectangle(КистьОфСер25, 0, 0, ICBmp.Width, ICBmp.Height)
            .FillRectangle(КистьГраница60, 0, 0, 1, Высота)
            .FillRectangle(КистьГраница60, 0, 0, Ширина, 1)
            .FillRectangle(КистьГраница60, Ширина - 1, 0, 1, Высота)
            .FillRectangle(КистьГраница60, 0, Высота - 1, Ширина, Высота)
        End With
        Return ICBmp
    End Function

End Class
End Namespace
