' Provides a topmost helper window that captures the primary screen on a hotkey and marks whether
' the current replay's map and battle type are already stored in a map-object database. Load
' registers four Shift hotkeys, connects the database and colours the form. WndProc and the
' buttons route presses to the capture or to the window-placement helper. FormClosing undoes the
' registrations and the connection, and the shared on-screen flag brackets the form's lifetime.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices


Namespace source
Public Class frm_DEV_MiniMapScreenshoter

#Region "запихнуть в отдельный класс"

    ''' <summary>
    ''' Win32 modifier flags that can be combined bitwise. Load passes the raw value 4, which is
    ''' MOD_SHIFT, so every hotkey here is Shift plus a key.
    ''' </summary>
    Enum HotKeyModifiers
        MOD_ALT = 1
        MOD_CONTROL = 2
        MOD_SHIFT = 4
        MOD_WIN = 8
    End Enum


    ''' <summary>
    ''' Message Windows posts to this window when one of its registered hotkeys is pressed; WParam
    ''' carries the id given at registration.
    ''' </summary>
    Const WM_HOTKEY As Integer = &H312
    Private ReadOnly имяФайлаБД As String = "_DEV-05-1_map objects.mdb"
    Private ReadOnly путь_бд_объектов As String = IO.Path.Combine("E:\big_arch\coding\_WoT\DEV для WoT TelriDex\до переделки", имяФайлаБД)
    Private ReadOnly бд_объектов_резерв As String = IO.Path.Combine(Application.StartupPath, имяФайлаБД)
    Private ReadOnly БД As New cls_БД_объектовСлоёвКарт
    Private бд_подключилась As Boolean

    Private ReadOnly windowPos As New cls_WindowPosition

    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function RegisterHotKey(
        ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Boolean
    End Function

    <DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Shared Function UnregisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean
    End Function

#End Region

    Private Sub frm_DEV_MiniMapScreenshoter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        форма_frm_DEV_MiniMapScreenshoter_наЭкране = True
        TopMost = True

        ' Ids 100 to 103 must match the cases in WndProc and the UnregisterHotKey calls in
        ' FormClosing. The Boolean results are ignored, so a key combination already taken
        ' elsewhere fails silently.
        RegisterHotKey(Me.Handle, 100, 4, Keys.Z)
        RegisterHotKey(Me.Handle, 101, 4, Keys.D1)
        RegisterHotKey(Me.Handle, 102, 4, Keys.D2)
        RegisterHotKey(Me.Handle, 103, 4, Keys.D3)

        windowPos.ПереместитьФорму_кТрею(Me, 0)

        ' The copy beside the executable takes priority, and the fixed path is only a fallback. If
        ' neither file exists, the connection counts as failed.
        If IO.File.Exists(бд_объектов_резерв) Then
            бд_подключилась = БД_объектов.Назначить_иПодключить_БД_объектов(бд_объектов_резерв)
        ElseIf IO.File.Exists(путь_бд_объектов) Then
            бд_подключилась = БД_объектов.Назначить_иПодключить_БД_объектов(путь_бд_объектов)
        Else
            бд_подключилась = False
        End If

        If Not бд_подключилась Then
            MsgBox("Не удается подключить БД объектов карт")
            ' Closing from Load still raises FormClosing, which unregisters the hotkeys. Because
            ' the connected flag is False there, no disconnect is attempted. Exit Sub skips
            ' colouring, which needs the database.
            Close()
            Exit Sub
        End If

        ПодкраситьФорму()

    End Sub

    Private Sub frm_DEV_MiniMapScreenshoter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        If бд_подключилась Then БД_объектов.БД_объектовОтключена()
        UnregisterHotKey(Handle, 100)
        UnregisterHotKey(Handle, 101)
        UnregisterHotKey(Handle, 102)
        UnregisterHotKey(Handle, 103)
        If frm_UI_Main.WindowState = FormWindowState.Minimized Then frm_UI_Main.WindowState = FormWindowState.Normal

        If frm_DEV_MiniMapResearch.Visible Then frm_DEV_MiniMapResearch.Close()

        форма_frm_DEV_MiniMapScreenshoter_наЭкране = False

    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Base processing runs first, so normal window messages are unaffected. Only WM_HOTKEY is
        ' inspected afterwards.
        MyBase.WndProc(m)
        If m.Msg = WM_HOTKEY Then
            Select Case m.WParam.ToInt32()
                Case 100
                    СделатьСкриншот()
                Case 101
                    windowPos.РазместитьКлиентДляСнятияСкриншотаМиникарты()

                Case 102
                    windowPos.РазместитьКлиентПоЦентруЭкранаНаМинималках()

                Case 103
                    windowPos.РазместитьКлиентПоЦентруЭкрана21х9()
            End Select
        End If
    End Sub

    Public Sub СделатьСкриншот()

        ' Acts as a toggle: a second press closes an open capture instead of taking another.
        If frm_DEV_DoScreenshot.Visible Then
            frm_DEV_DoScreenshot.Close()
        Else
            If frm_DEV_MiniMapResearch.Visible Then
                ' The flag is set before Close so that the research form's closing logic can see
                ' it.
                frm_DEV_MiniMapResearch.неУбиватьWot = True
                frm_DEV_MiniMapResearch.Close()
            End If

            ShowScreen()
        End If

    End Sub


    Public Sub ShowScreen()

        ' Only the primary monitor is captured. The bitmap matches its bounds, and the copy starts
        ' at the monitor's own origin, which may not be 0,0.
        Dim bmpScreen As New Bitmap(Screen.PrimaryScreen.Bounds.Width,
                                Screen.PrimaryScreen.Bounds.Height, PixelFormat.Format32bppArgb)
        Dim gfxScreen As Graphics = Graphics.FromImage(bmpScreen)

        gfxScreen.CopyFromScreen(Screen.PrimaryScreen.Bounds.X, Screen.PrimaryScreen.Bounds.Y, 0, 0,
                             Screen.PrimaryScreen.Bounds.Size, CopyPixelOperation.SourceCopy)
        ' The Graphics object is released right away. The bitmap itself passes to the PictureBox
        ' and stays alive.
        gfxScreen.Dispose()


        frm_DEV_DoScreenshot.PictureBox1.Image = bmpScreen
        frm_DEV_DoScreenshot.Show()

        Dim размерЭкрана As New Size
        размерЭкрана.Width = Screen.PrimaryScreen.Bounds.Width
        размерЭкрана.Height = Screen.PrimaryScreen.Bounds.Height

        ' The display form is resized to the full screen after it is shown.
        frm_DEV_DoScreenshot.Size = размерЭкрана

    End Sub

#Region "Кнопки на форме"

    Public Function ПодкраситьФорму() As Color

        ' An empty gameplay id is treated as "ctf", so replays without one are looked up under
        ' that battle type.
        Dim типБоя As String = ThisReplay.Arena.RollPrefs.GameplayID

        If типБоя = "" Then типБоя = "ctf"

        Dim ИзображениеКарты As String = ThisReplay.Arena.MapPrefs.ИзображениеКарты

        Dim карта_уже_исследована As Boolean = БД.Ключ_КартаТипБоя_УжеЕстьвБазе(ИзображениеКарты, типБоя)

        Label_info.Text = ИзображениеКарты & " (" & типБоя & ")"

        ' Green with black text means this map and battle type pair is already stored; red with
        ' white text means it is not yet researched.
        If карта_уже_исследована Then
            BackColor = Color.LightGreen

            Label1.ForeColor = Color.Black
            Label_info.ForeColor = Color.Black
            Label_HotKeys.ForeColor = Color.Black
        Else
            BackColor = Color.Red

            Label1.ForeColor = Color.White
            Label_info.ForeColor = Color.White
            Label_HotKeys.ForeColor = Color.White
        End If

    End Function

    ''' <summary>
    ''' Buttons 1 to 3 do the same as hotkeys 101 to 103.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        windowPos.РазместитьКлиентДляСнятияСкриншотаМиникарты()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        windowPos.РазместитьКлиентПоЦентруЭкранаНаМинималках()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        windowPos.РазместитьКлиентПоЦентруЭкрана21х9()
    End Sub


    ''' <summary>
    ''' A double-click on this label toggles the capture, just like hotkey 100.
    ''' </summary>
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.DoubleClick
        СделатьСкриншот()
    End Sub

#End Region

End Class
End Namespace
