' Declares the main form's controls as WithEvents fields, so handlers can bind to them with
' Handles clauses. It also imports native user32 functions for reading and setting scroll
' positions, finding windows by class and title, sending text to a window, and placing or focusing
' a window. Being Partial, the class shares these members with any other declaration of
' frm_UI_Main. Its state is two private string properties, one string field, and constants holding
' the program's identity and version numbers.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.Threading
Imports System.Drawing.Text
Imports System.Runtime.InteropServices

Namespace source
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_UI_Main
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a pool thread and raises progress and
    ''' completion events back on the UI thread.
    ''' </summary>
    Friend WithEvents BW_Decrypt As System.ComponentModel.BackgroundWorker
    Friend WithEvents BattleChatBrowser As WebBrowser
    Friend WithEvents Button_BattleChat As Button
    Friend WithEvents PacketAnalyzerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip_ForTester As MenuStrip
    Friend WithEvents TestToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PacketsAnalyzerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Timer_Маршрут_и_чат As System.Windows.Forms.Timer
    Friend WithEvents JsonObjectsSearcherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Parser2021ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EcoExpResultsPopOverToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox_EconomicsCatcher As PictureBox

	''' <summary>
	''' Declare passes the window handle as a 32-bit Integer; nBar takes SB_HORZ or SB_VERT below.
	''' </summary>
	Public Declare Function GetScrollPos Lib "user32.dll" (ByVal hWnd As Integer, ByVal nBar As Integer) As Integer
	Public Declare Function SetScrollPos Lib "user32.dll" (ByVal hWnd As Integer, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Boolean) As Integer
	''' <summary>
	''' Win32 scroll bar selectors: 0 is the horizontal bar and 1 the vertical.
	''' </summary>
	Private Const SB_HORZ As Integer = 0
	Private Const SB_VERT As Integer = 1

	Private Const MARKER_TEXT = "«©»"
	''' <summary>
	''' Win32 message number for replacing a window's text, sent through SendMessage with the new
	''' text in lParam.
	''' </summary>
	Private Const WM_SETTEXT As Integer = &HC

	''' <summary>
	''' The A alias calls the ANSI entry point, so lParam is marshaled as an ANSI string.
	''' </summary>
	Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As UInteger, ByVal wMsg As Integer, ByVal wParam As UInteger, ByVal lParam As String) As UInteger
	''' <summary>
	''' Returns 0 when no top-level window matches both the class name and the title.
	''' </summary>
	Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, ByVal lpWindowName As String) As UInteger
	''' <summary>
	''' Passing 0 as hWnd2 starts the search at the first child of hWnd1.
	''' </summary>
	Public Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hWnd1 As UInteger, ByVal hWnd2 As UInteger, <MarshalAs(UnmanagedType.LPStr)> ByVal lpsz1 As String, ByVal lpsz2 As String) As UInteger

	''' <summary>
	''' SetLastError lets Marshal.GetLastWin32Error report the cause when this returns False.
	''' </summary>
	<DllImport("user32.dll", SetLastError:=True)>
	Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer, ByVal uFlags As UInteger) As Boolean
	End Function

	<DllImport("user32.dll", SetLastError:=True)>
	Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As IntPtr
	End Function

#Region "============================== ДЕКЛАРАЦИИ ===="


#Region "ПЕРЕМЕННЫЕ ФУНКЦИЙ и ОБЪЕКТОВ ФОРМЫ"
	Private Property последняяПоказаннаяАчивка As String
	Private Property режимигры As String

#End Region

#Region "ПЕРЕМЕННЫЕ ПРОГРАММЫ"

#Region "ИНФОРМАЦИЯ О ПРОГРАММЕ"
	''' <summary>
	''' With the two constants below, these form the version 0.9.9.
	''' </summary>
	Private Const версия = 0
	Private Const подверсия = 9
	Private Const сборка = 9
	Private Const датаСборки = "(2021-10-04)"
	Private Const меткаПрограммы As String = "wotreplaysreader"
	Friend Const программаИмя As String = "W.o.T. R.i.R."
	Private Const программаОписание As String = "Просмотр информации из реплеев игры World of Tanks"
	Private Const ярлыкИмя As String = "WoT TelriDex"
	Private Const ярлыкОписание As String = "Управление реплеями World of Tanks"
#End Region

#End Region

#Region "ПЕРЕМЕННЫЕ ИНТЕРФЕЙСА"

#End Region

#End Region


#Region "============================== GUI ==============================================="

#Region "Показ результатов"

#End Region


#Region "=== Оформление включения / выключения курсора над интерактивными объектами ==="

	Private Const FLAGS As Integer = 3

#End Region


#End Region

#Region "============================ СОБЫТИЯ ФОРМЫ =========================="

#End Region

#Region "Асинхронное считывание инфы из реплея"

#End Region

#Region "Проверка папки"
#End Region


#Region "Показ результатов"


#Region "Обновления Ничего не появилось"

	''' <summary>
	''' A class-level Dim is a private instance field, shared by all methods of the form.
	''' </summary>
	Dim папкаДляПроверки As String
#End Region

#Region "====================== Выбор игрового язык ======================"

#End Region


#End Region

#Region "Открытие меню настроек"

#End Region

#Region "ВСПОМОГАТЕЛЬНОЕ"

#End Region

End Class
End Namespace
