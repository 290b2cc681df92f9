' Declares the controls and shared state of a Windows Forms window, and holds its constructor and
' disposal logic. The controls include buttons, picture boxes, three statistics panels with their
' labels and context menus, background workers, timers and a WebClient. The three panels Stata_1
' to Stata_3 share a naming scheme with the field sets suffixed 1 to 3. Version strings are put
' together from integer constants while the instance is being created. Dispose releases the
' designer container before handing off to the base form.
Imports System.Net
Namespace WotReplaysReader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispose releases this container only when it is not Nothing, so leaving it unset is allowed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these are declared WithEvents, Handles clauses bind to whatever object each field
    ''' holds, and assigning a new control to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonBackward As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonForward As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelСоВзвод2 As System.Windows.Forms.Label
    Friend WithEvents LabelСоВзвод1 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxMap As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents СтатаИгрока As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents СтатаСовзводного1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents СтатаСовзводного2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SeeStatisticsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeeStatisticsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeeStatisticsToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonPlay As System.Windows.Forms.Button
    Friend WithEvents Stata_1 As System.Windows.Forms.Panel
    Friend WithEvents WN_1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents РЭ_1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WG_1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' BackgroundWorker runs DoWork off the UI thread, so the labels and panels here should only be
    ''' updated from ProgressChanged or RunWorkerCompleted, which run back on the UI thread.
    ''' </summary>
    Friend WithEvents СкачатьСтату As System.ComponentModel.BackgroundWorker
    Friend WithEvents WIN_1 As System.Windows.Forms.Label
    Friend WithEvents BTTL_1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Stata_2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents WIN_2 As System.Windows.Forms.Label
    Friend WithEvents WN_2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents РЭ_2 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents WG_2 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents BTTL_2 As System.Windows.Forms.Label
    Friend WithEvents Stata_3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents WIN_3 As System.Windows.Forms.Label
    Friend WithEvents WN_3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents РЭ_3 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents WG_3 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents BTTL_3 As System.Windows.Forms.Label
    Friend WithEvents SeeNoobmeterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeeNoobmeterToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeeNoobmeterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents СкачатьАрхив As System.ComponentModel.BackgroundWorker
    Friend WithEvents СкачатьКартинки As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch controls
    ''' directly but block the window while they run.
    ''' </summary>
    Friend WithEvents TimerPict As System.Windows.Forms.Timer
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ПроверитьОбновление As System.ComponentModel.BackgroundWorker
    Friend WithEvents СкачатьОбновление As System.ComponentModel.BackgroundWorker
    Friend WithEvents TimerЗапускПроверкиКартинок As System.Windows.Forms.Timer
    Friend WithEvents LabelЗапросСтаты1 As System.Windows.Forms.Label
    Friend WithEvents LabelЗапросСтаты3 As System.Windows.Forms.Label
    Friend WithEvents LabelЗапросСтаты2 As System.Windows.Forms.Label
    Friend WithEvents ЗапросСтаты As System.Windows.Forms.Timer

    Dim DeveloperMode As Boolean = False

    Private Const МеткаПрограммы As String = "wotreplaysreader"




    Private Const strProgramName As String = "WOT replays info reader"
    Private Const strDescription As String = "Просмотр информации из реплеев игры World of Tanks"
    Public Const ShortCutDescription As String = "Просмотр информации из реплеев игры World of Tanks"
    Public Const ShortCutName As String = "Replays Reader"
    ''' <summary>
    ''' These three version parts are Integers despite the str prefix, and string concatenation
    ''' converts them, so 0, 2 and 2 give " v0.2.2 " ahead of BuildDate.
    ''' </summary>
    Private Const strVer As Integer = 0
    Private Const strSubVer As Integer = 2
    Private Const strBuild As Integer = 2
    ''' <summary>
    ''' Field initializers run before the constructor body, so this string and the next ones are
    ''' fixed before InitializeComponent and do not change if the constants are later edited at run
    ''' time.
    ''' </summary>
    Friend strVersion As String = " v" & strVer & "." & strSubVer & "." & strBuild & " " & BuildDate
    Friend strProgNameVersion As String = strProgramName & strVersion
    ''' <summary>
    ''' Gives the same text as strProgNameVersion without the trailing space and BuildDate, but
    ''' repeats the program name as a literal, so renaming strProgramName does not change it.
    ''' </summary>
    Friend strProgNameVerБезДаты As String = "WOT replays info reader v" & strVer & "." & strSubVer & "." & strBuild


    Dim ReplayOK As Boolean
    Dim PictStat As String = "Проверка сервера обновлений"
    Dim ПроверитьКартинки As Boolean = False
    ''' <summary>
    ''' Starts True while ПроверитьКартинки starts False, so the window begins in the checking state
    ''' before any picture check has been requested.
    ''' </summary>
    Dim ИдётПроверкаКартинок As Boolean = True


    ''' <summary>
    ''' Untyped ArrayLists hand their items back as Object, so readers must cast each value.
    ''' </summary>
    Dim arrClientsVer As New ArrayList
    Dim arrClientsCRC As New ArrayList
    Dim arrClientsRazmer As New ArrayList
    Dim arrClientsPath As New ArrayList

    Dim textColor As Color = Color.Beige
    Dim fonColor As Color = Color.Black

    Dim crcPath As String = "http://replays-updates.example/picts.crc"
    Dim arhPath As String = "http://replays-updates.example/picts.zip"

    Dim dots As Integer = 0
    Dim fin As Integer = 0
    ''' <summary>
    ''' Six colors ordered by their names from very bad to unique, given as explicit RGB values.
    ''' </summary>
    Dim col_1_very_bad As Color = Color.FromArgb(254, 14, 0)
    Dim col_2_bad As Color = Color.FromArgb(254, 121, 3)
    Dim col_3_normal As Color = Color.FromArgb(248, 244, 0)
    Dim col_4_good As Color = Color.FromArgb(96, 255, 0)
    Dim col_5_very_good As Color = Color.FromArgb(2, 201, 179)
    Dim col_6_unique As Color = Color.FromArgb(208, 66, 243)


    Friend ArrNicks As New ArrayList

    ''' <summary>
    ''' Three parallel field sets, suffixed 1 to 3, with Integer, String and Double values; each ok
    ''' flag starts False.
    ''' </summary>
    Friend wn1 As Integer

    Friend ef1 As Integer
    Friend wg1 As Integer
    Friend bt1 As Integer
    Friend d1 As String
    Friend win1 As Double
    Friend ok1 As Boolean = False
    Friend wn2 As Integer

    Friend ef2 As Integer
    Friend wg2 As Integer
    Friend bt2 As Integer
    Friend d2 As String
    Friend win2 As Double
    Friend ok2 As Boolean = False
    Friend wn3 As Integer

    Friend ef3 As Integer
    Friend wg3 As Integer
    Friend bt3 As Integer
    Friend d3 As String
    Friend win3 As Double
    Friend ok3 As Boolean = False

    Dim dotz As String
    Friend ИдетПроверкаОбновлений As Boolean

    Dim bFileLoaded As Boolean = False
    ''' <summary>
    ''' Created during field initialization, so the WebClient and its WithEvents wiring exist before
    ''' the constructor body runs.
    ''' </summary>
    Private WithEvents wc As New WebClient

    '---------UPDATER UPDATER UPDATER ----------
    Friend DM As String = "DeveloperModeEnabledDalraRio"
    'SERVER LOCATION FOR UPDATING===================
    Dim ServerPath As String
    Dim VerXml As String
    Dim VerExe As String

    Dim ИспользоватьПрокси As Boolean

    ''' <summary>
    ''' Built once per instance from the current user's ApplicationData folder plus a fixed subpath.
    ''' </summary>
    Dim ПутьРаспаковки As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\!DalraRio\wotreplaysreader\webtemp"
    Dim strXML As String

    Dim AfterUpdate As Boolean

    ''' <summary>
    ''' InitializeComponent has to run here, because until it does every WithEvents control field
    ''' above stays Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks the method so the debugger steps over it instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so other managed objects
            ' are left alone and only the base class cleans up.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
