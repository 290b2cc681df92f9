' Positions windows on screen. Top-level windows are found by exact title through user32
' FindWindow and then moved and resized with SetWindowPos, while a form is placed near the lower
' right corner. All sizes come from the working area of the first entry in Screen.AllScreens, and
' each client layout is applied to both window titles in turn.
Option Explicit On
Imports System.Runtime.InteropServices

Namespace source
Public Class cls_WindowPosition

    ' Для функции SetWindowPos:
    Const SWP_HIDEWINDOW As Integer = &H80
    Const SWP_SHOWWINDOW As Integer = &H40

    <DllImport("user32.dll", SetLastError:=True)> Private Shared Function SetWindowPos(hWnd As IntPtr, hWndInsertAfter As IntPtr, X As Integer, Y As Integer, cx As Integer, cy As Integer, uFlags As UInt32) As Boolean
    End Function
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function

    Public Sub ЗадатьПозициюОкна(ByVal названиеОкна As String, ByVal отступСлева As Integer, ByVal отступСверху As Integer, _
                                     ByVal ширинаОкна As Integer, ByVal высотаОкна As Integer)
        Dim hWnd As IntPtr = FindWindow(Nothing, названиеОкна)
        ' Passing 0 as hWndInsertAfter places the window at the top of the Z order, and
        ' SWP_SHOWWINDOW also makes it visible.
        SetWindowPos(hWnd, 0, отступСлева, отступСверху, ширинаОкна, высотаОкна, SWP_SHOWWINDOW)
    End Sub
    '---переместить форму в правый нижний угол
    Public Sub ПереместитьФорму_кТрею(ByRef форма As Object, Optional ByVal допОтступОтТреяВверх As Integer = 0)
        Dim Screens() As Screen = Screen.AllScreens()
        Dim w As Integer = Screens(0).WorkingArea.Width
        Dim h As Integer = Screens(0).WorkingArea.Height

        Dim w1 As Integer = форма.Size.Width
        Dim h1 As Integer = форма.Size.Height

        Dim Размер As Size
        Размер.Width = w - w1 - 10
        Размер.Height = h - h1 - 10 - допОтступОтТреяВверх

        форма.Location = Размер
    End Sub

    '---перемесить окно  WoT Client на весь экран минус 30 кнопки
    Public Sub РазместитьКлиентДляСнятияСкриншотаМиникарты()
        Dim Screens() As Screen = Screen.AllScreens()
        ' Leaves 400 pixels free on the right and places the window at (1,1) with the full
        ' working-area height.
        Dim w As Integer = Screens(0).WorkingArea.Width - 400
        Dim h As Integer = Screens(0).WorkingArea.Height

        ЗадатьПозициюОкна("WoT Client", 1, 1, w, h)
        ЗадатьПозициюОкна("W.o.T. Client", 1, 1, w, h)
    End Sub
    '---перемесить окно  WoT Client на центр экрана
    Public Sub РазместитьКлиентПоЦентруЭкранаНаМинималках()
        Dim Screens() As Screen = Screen.AllScreens()
        ' Centres a 1024×768 window; a 1920×1040 working area gives position (448, 136).
        Dim w As Integer = Screens(0).WorkingArea.Width / 2 - (1024 / 2)
        Dim h As Integer = Screens(0).WorkingArea.Height / 2 - (768 / 2)
        ЗадатьПозициюОкна("WoT Client", w, h, 1024, 768)
        ЗадатьПозициюОкна("W.o.T. Client", w, h, 1024, 768)
    End Sub
    '---перемесить окно  WoT Client на центр экрана в ширину раздуть
    Public Sub РазместитьКлиентПоЦентруЭкрана21х9()
        Dim Screens() As Screen = Screen.AllScreens()
        ' The width is 768·21\9 = 1792 using integer division. On a 1920-wide working area, x is
        ' 960 − 896 = 64.
        Dim w As Integer = Screens(0).WorkingArea.Width / 2 - (768 / 2 * 21 / 9)
        Dim h As Integer = Screens(0).WorkingArea.Height / 2 - (768 / 2)
        ЗадатьПозициюОкна("WoT Client", w, h, 768 * 21 \ 9, 768)
        ЗадатьПозициюОкна("W.o.T. Client", w, h, 768 * 21 \ 9, 768)
    End Sub

End Class
End Namespace
