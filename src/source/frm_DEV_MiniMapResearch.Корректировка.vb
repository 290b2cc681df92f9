' Lets a developer crop the minimap picture, place object markers on it and nudge each marker with
' the arrow keys, and can end the game client's process. Each marker is a label whose Text holds
' "team-name-x-y", and an empty Text means the object is not placed. Clicking a placed label
' stores its list position in номерОбъектаКорректировки and locks the rest of the form. Arrow keys
' then redraw that one object on a 900x900 overlay, write the shifted coordinates back into the
' label and restart the blinking. The finish button sets the index back to -1 and unlocks the
' form. The three label lists below, and the key list in ЗафисироватьНомерОбъектаКорректировки,
' are matched by position, so they must keep the same length and order.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.IO

Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits Form

    ''' <summary>
    ''' Crops the current background and returns it stretched to 900x900, clearing every marker
    ''' label. If either coordinate is over 450, the point is treated as the far corner of a region
    ''' anchored at (0,0). Otherwise it is the near corner of a region that runs to the picture
    ''' box's bottom-right edge.
    ''' </summary>
    Function ОбрезатьКартинку(ByVal dot_X As Integer, ByVal dot_Y As Integer) As Bitmap
        Dim размер_X As Integer = 0
        Dim размер_Y As Integer = 0
        ' Example: (500,300) gives a 500x300 region at (0,0). (100,200) on a 900x900 box gives an
        ' 800x700 region at (100,200).
        If dot_X > 450 Or dot_Y > 450 Then
            размер_X = dot_X
            dot_X = 0
            размер_Y = dot_Y
            dot_Y = 0
        Else
            размер_X = PictureBox1.Width - dot_X
            размер_Y = PictureBox1.Height - dot_Y
        End If
        ' The square side is the larger of the two sizes, so the crop keeps its aspect ratio when
        ' stretched to 900x900. The unused strip along the shorter side stays transparent. For the
        ' 800x700 region, the canvas is 800x800 and its bottom 100 rows are empty.
        Dim размер_Сконвертироанного_Bitmp_Выделения = размер_X
        If размер_X < размер_Y Then размер_Сконвертироанного_Bitmp_Выделения = размер_Y

        Dim rectCropArea = New Rectangle(dot_X, dot_Y, размер_X, размер_Y)
        Dim image1 As Image = PictureBox1.BackgroundImage

        Dim кадрированноеИзображение As Bitmap = New Bitmap(размер_Сконвертироанного_Bitmp_Выделения, размер_Сконвертироанного_Bitmp_Выделения)
        Using g As Graphics = Graphics.FromImage(кадрированноеИзображение)
            g.DrawImage(image1, New Rectangle(0, 0, rectCropArea.Width, rectCropArea.Height), rectCropArea, GraphicsUnit.Pixel)
            ' image1 is the same object as PictureBox1.BackgroundImage, so the box keeps a
            ' disposed image until the caller assigns a new one.
            image1.Dispose()
        End Using

        ' 800 to 900 is a scale of 1.125. Every region is scaled to this 900x900 size, which the
        ' overlay bitmaps also use.
        Dim Rzlt = New Bitmap(900, 900)
        Using g As Graphics = Graphics.FromImage(Rzlt)
            Using кадриVano2 = New Bitmap(кадрированноеИзображение)
                g.DrawImage(кадриVano2, 0, 0, 900, 900)
            End Using
        End Using
        кадрированноеИзображение.Dispose()

        СброситьВсеНадписи()


        Return Rzlt
    End Function
    ''' <summary>
    ''' Rebuilds the 900x900 background from s_image.sourceImage and drops the overlay. It then
    ''' clears all markers, resets the crop counter to zero and passes False to
    ''' ДоступностьИнтерфейсаДоОбрезки2.
    ''' </summary>
    Sub ResetPicture()
        Dim Rzlt = New Bitmap(900, 900)
        Using g As Graphics = Graphics.FromImage(Rzlt)
            Using кадриVano2 = New Bitmap(s_image.sourceImage)
                g.DrawImage(кадриVano2, 0, 0, 900, 900)
            End Using
        End Using
        PictureBox1.BackgroundImage = Rzlt
        PictureBox1.Image = Nothing
        PictureBox1.BackColor = Color.Red

        СброситьВсеНадписи()

        операцийОбрезки = 0
        ДоступностьИнтерфейсаДоОбрезки2(False)

    End Sub

    ''' <summary>
    ''' Leaves editing mode. The index -1 makes the KeyUp handler ignore arrow keys. If the kill
    ''' button is showing, the game client process is also ended.
    ''' </summary>
    Private Sub Button_ЗавершитьКорректировку_Click_1(sender As Object, e As EventArgs) Handles Button_ЗавершитьКорректировку.Click
        номерОбъектаКорректировки = -1
        ИзменитьДоступностьИнтерфейса(True)
        ОстановитьМерцаниеОбъекта()

        If Button_KILL_WOT.Visible = True Then УбитьПроцессКлиента()
    End Sub
    ''' <summary>
    ''' Takes the first two dash-separated fields of the clicked label's text, for example "1-r1"
    ''' from "1-r1-100-200", and finds their position in the key list below. That position is then
    ''' used as the index into the label list in НарисоватьОдинОбъект. A label with empty text does
    ''' nothing. Array.IndexOf gives -1 for a key that is not in the list.
    ''' </summary>
    Public Sub ЗафисироватьНомерОбъектаКорректировки(ByRef labl As Object)
        Dim массивЛейблов() As Object = {"1-r1", "1-r2", "1-r3", "1-r4",
                                            "2-r1", "2-r2", "2-r3", "2-r4",
                                            "0-bg", "0-bg1", "0-bg2", "0-bg3",
                                            "1-bc", "1-bc1", "1-bc2", "1-bc3",
                                            "2-bc", "2-bc1", "2-bc2", "2-bc3",
                                            "0-rep1", "0-rep2", "0-rep3", "0-rep4", "0-rep5", "0-rep6", "0-rep7", "0-rep8", "0-rep9", "0-rep10", "0-rep11", "0-rep12", "0-rep13", "0-rep14", "0-rep15", "0-rep16",
                                            "2-flba", "2-flbb", "2-flbc", "2-flbd", "2-flbe", "2-flbf", "1-flba", "1-flbb", "1-flbc", "1-flbd", "1-flbe", "1-flbf",
                                            "2-flb1", "2-flb2", "2-flb3", "2-flb4", "2-flb5", "1-flb1", "1-flb2", "1-flb3", "1-flb4", "1-flb5"}

        ' Text with no dash leaves арСтроки with a single element, so арСтроки(1) would throw.
        If labl.Text <> "" Then
            Dim арСтроки() As String = Split(labl.Text, "-")
            Dim стрНомера As String = арСтроки(0) & "-" & арСтроки(1)
            номерОбъектаКорректировки = Array.IndexOf(массивЛейблов, стрНомера)
            ИзменитьДоступностьИнтерфейса(False)
            НарисоватьОдинОбъект()
        End If
    End Sub
    Private Sub frm_DEV_MiniMapResearch_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Works only while an object is selected. Each key release moves it one pixel. Up lowers
        ' Y, because screen Y grows downward.
        If номерОбъектаКорректировки > -1 Then
            Dim движение_X As Integer = 0
            Dim движение_Y As Integer = 0
            If e.KeyCode = Keys.Right Then движение_X += 1
            If e.KeyCode = Keys.Left Then движение_X -= 1
            If e.KeyCode = Keys.Up Then движение_Y -= 1
            If e.KeyCode = Keys.Down Then движение_Y += 1
            ' Keys other than the arrows leave both offsets at zero, and no redraw happens.
            If (движение_X + движение_Y) <> 0 Then НарисоватьОдинОбъект(движение_X, движение_Y)
        End If
    End Sub
    ''' <summary>
    ''' Redraws the selected object alone, shifted by (x, y), on a new 900x900 transparent bitmap
    ''' stored in s_image.картинкаОдногоОбъекта. The shifted coordinates are written back into the
    ''' label, so repeated arrow presses add up. With the default offsets of 0, it simply draws the
    ''' object at its current place.
    ''' </summary>
    Public Sub НарисоватьОдинОбъект(Optional x As Integer = 0, Optional y As Integer = 0)
        Dim массивЛейблов() As Object = {Lbl_t1_респ1, Lbl_t1_респ2, Lbl_t1_респ3, Lbl_t1_респ4,
                                            Lbl_t2_респ1, Lbl_t2_респ2, Lbl_t2_респ3, Lbl_t2_респ4,
                                            Lbl_neutal_База, Lbl_neutal_База1, Lbl_neutal_База2, Lbl_neutal_База3,
                                            Lbl_t1_База, Lbl_t1_База1, Lbl_t1_База2, Lbl_t1_База3,
                                            Lbl_t2_База, Lbl_t2_База1, Lbl_t2_База2, Lbl_t2_База3,
                                            Lbl_рембаза_1, Lbl_рембаза_2, Lbl_рембаза_3, Lbl_рембаза_4, Lbl_рембаза_5, Lbl_рембаза_6, Lbl_рембаза_7, Lbl_рембаза_8, Lbl_рембаза_9, Lbl_рембаза_10, Lbl_рембаза_11, Lbl_рембаза_12, Lbl_рембаза_13, Lbl_рембаза_14, Lbl_рембаза_15, Lbl_рембаза_16,
                                            Lbl_t1_База_A, Lbl_t1_База_B, Lbl_t1_База_C, Lbl_t1_База_D, Lbl_t1_База_E, Lbl_t1_База_F,
                                            Lbl_t2_База_A, Lbl_t2_База_B, Lbl_t2_База_C, Lbl_t2_База_D, Lbl_t2_База_E, Lbl_t2_База_F,
                                            Lbl_t1_Артбатарея_1, Lbl_t1_Артбатарея_2, Lbl_t1_Артбатарея_3, Lbl_t1_Артбатарея_4, Lbl_t1_Артбатарея_5,
                                            Lbl_t2_Артбатарея_1, Lbl_t2_Артбатарея_2, Lbl_t2_Артбатарея_3, Lbl_t2_Артбатарея_4, Lbl_t2_Артбатарея_5}


        Dim leyble As Object = массивЛейблов(номерОбъектаКорректировки)
        Dim стр As String = leyble.Text
        Dim арСтроки() As String = Split(leyble.Text, "-")
        ' The fields are team, name, X and Y. X and Y go through CDbl and are then stored as
        ' Integer, so a fractional value is rounded.
        Dim символТанка As Integer = арСтроки(0)
        Dim названиеКарты As String = арСтроки(1)
        Dim координатаX As Integer = CDbl(арСтроки(2)) + x
        Dim координатаY As Integer = CDbl(арСтроки(3)) + y

        Dim символТеамы As String = ""
        ' Team 0 gets no suffix. Any other team gets "_g" when it equals s_image.myTeam and "_r"
        ' when it does not. Example: "2-bc1" with myTeam 1 gives "bc1_r".
        If символТанка > 0 Then
            If символТанка = s_image.myTeam Then символТеамы = "_g" Else символТеамы = "_r"
        End If
        Dim назвАртинки As String = названиеКарты
        ' Every name starting with "rep" shares one resource image named "rep", whatever its team.
        If Microsoft.VisualBasic.Left(назвАртинки, 3) = "rep" Then назвАртинки = "rep"
        Dim название As String = назвАртинки & символТеамы
        Dim изображение As Bitmap = My.Resources.ResourceManager.GetObject(название)
        ' The icon is scaled by коэф and centred on the coordinate. Example: a 20x20 icon with
        ' коэф 1.5 at X 101 gives a 30-pixel icon starting at X 86.
        Dim частьX As Integer = координатаX - ((изображение.Width / 2) * коэф)
        Dim частьY As Integer = координатаY - ((изображение.Height / 2) * коэф)
        Dim размерИзображенияX As Integer = изображение.Width * коэф
        Dim размерИзображенияY As Integer = изображение.Height * коэф

        Dim резултат = New Bitmap(900, 900)
        Using g As Graphics = Graphics.FromImage(резултат)
            Using патроны = New Bitmap(изображение)
                g.DrawImage(патроны, частьX, частьY, размерИзображенияX, размерИзображенияY)
            End Using
        End Using

        s_image.картинкаОдногоОбъекта = резултат

        стр = CStr(символТанка) & "-" & названиеКарты & "-" & координатаX & "-" & координатаY

        ' Writes back "team-name-X-Y" in the same layout it was parsed from. Example:
        ' "1-r1-100-200" moved right becomes "1-r1-101-200".
        leyble.Text = стр
        ЗапуститьМерцаниеОбъекта()
    End Sub
    ''' <summary>
    ''' Switches between normal mode (True) and editing mode (False). In editing mode the group
    ''' boxes and main buttons are disabled, and the finish button, editing label and blink checkbox
    ''' are shown.
    ''' </summary>
    Public Sub ИзменитьДоступностьИнтерфейса(интерфейсДоступен As Boolean)
        GroupBox1.Enabled = интерфейсДоступен
        GroupBox2.Enabled = интерфейсДоступен
        GroupBox0.Enabled = интерфейсДоступен
        GroupBox4.Enabled = интерфейсДоступен
        ButtonSaveAndClose.Enabled = интерфейсДоступен
        Button_Обрезать.Enabled = интерфейсДоступен
        ButtonReset.Enabled = интерфейсДоступен

        Button_ЗавершитьКорректировку.Visible = Not интерфейсДоступен
        Label_Корректировка.Visible = Not интерфейсДоступен
        CheckBox_Мерцать.Visible = Not интерфейсДоступен


        ' Runs a WMI process query each time it is called.
        Button_KILL_WOT.Visible = ЛюбойКлиентWotЗапущен()
    End Sub
    ''' <summary>
    ''' Gives every listed button the "button" resource image, stretched to the button's own size,
    ''' with light-gray text.
    ''' </summary>
    Public Sub РаскраситьВсеКнопки()

        Dim массивКнопок() As Object = {Button_KILL_WOT, Button_ЗавершитьКорректировку, Button_Обрезать, Button_ПодгрузитьИзБД, Button_ПодгрузитьИзХардкода, Button_Переснять, Btn_delete_imitate, ButtonReset, ButtonSaveAndClose, Btn_neutral_База, Btn_neutral_База1, Btn_neutral_База2, Btn_neutral_База3, Btn_t1_imitate, Btn_t1_База, Btn_t1_База1, Btn_t1_База2, Btn_t1_База3, Btn_t1_респ1, Btn_t1_респ2, Btn_t1_респ3, Btn_t1_респ4, Btn_t2_imitate, Btn_t2_База, Btn_t2_База1, Btn_t2_База2, Btn_t2_База3, Btn_t2_респ1, Btn_t2_респ2, Btn_t2_респ3, Btn_t2_респ4, Btn_t1_База_A, Btn_t1_База_B, Btn_t1_База_C, Btn_t1_База_D, Btn_t1_База_E, Btn_t1_База_F, Btn_t2_База_A, Btn_t2_База_B, Btn_t2_База_C, Btn_t2_База_D, Btn_t2_База_E, Btn_t2_База_F, Btn_t1_Артбатарея_1, Btn_t1_Артбатарея_2, Btn_t1_Артбатарея_3, Btn_t1_Артбатарея_4, Btn_t1_Артбатарея_5, Btn_t2_Артбатарея_1, Btn_t2_Артбатарея_2, Btn_t2_Артбатарея_3, Btn_t2_Артбатарея_4, Btn_t2_Артбатарея_5, Btn_рембаза_1, Btn_рембаза_2, Btn_рембаза_3, Btn_рембаза_4, Btn_рембаза_5, Btn_рембаза_6, Btn_рембаза_7, Btn_рембаза_8, Btn_рембаза_9, Btn_рембаза_10, Btn_рембаза_11, Btn_рембаза_12, Btn_рембаза_13, Btn_рембаза_14, Btn_рембаза_15, Btn_рембаза_16}

        For n = 0 To массивКнопок.Count - 1
            Dim кнопка As Button = массивКнопок(n)

            Dim bit1 As New Bitmap(кнопка.Width, кнопка.Height)

            ' Works on a copy of the resource bitmap and disposes the copy after drawing. The
            ' stretched bitmap bit1 stays in use as the button image.
            Dim bit As New Bitmap(My.Resources.button)
            Using g As Graphics = Graphics.FromImage(bit1)
                Using кадриVano2 = New Bitmap(bit)
                    g.DrawImage(кадриVano2, 0, 0, bit1.Width, bit1.Height)
                End Using
            End Using
            bit.Dispose()

            Dim c1 As Color = Color.LightGray
            кнопка.ForeColor = c1
            кнопка.Image = bit1
        Next

    End Sub
    Private Sub Button_KILL_WOT_Click(sender As Object, e As EventArgs) Handles Button_KILL_WOT.Click
        УбитьПроцессКлиента()
    End Sub
    ''' <summary>
    ''' Ends the client and hides the button that triggered it.
    ''' </summary>
    Public Sub УбитьПроцессКлиента()
        KILL_WOT()
        Button_KILL_WOT.Visible = False
    End Sub
    ''' <summary>
    ''' Repeats until no "WorldOfTanks.exe" process is found. Each round kills every process with
    ''' that name, waits 500 ms and checks again. GetProcessesByName takes the name without ".exe",
    ''' while ПроцессЗапущен compares full file names.
    ''' </summary>
    Public Sub KILL_WOT()
        Dim РасширениеФайла As String = "WorldOfTanks"
        Dim ИмяПроцесса As String = РасширениеФайла & ".exe"
        Dim текИндекс As Integer = 0
        Dim ЦиклКоличество As Integer = 0
        Dim нужноПовторять As Boolean = ПроцессЗапущен(ИмяПроцесса)
        Do While нужноПовторять = True
            ЦиклКоличество += 1
            ' The process list is fetched again for each kill, so a process that exits mid-loop
            ' can shift the indexes. Any exception here ends the round early, and the outer loop
            ' tries again.
            Dim количествоПроцессов = Diagnostics.Process.GetProcessesByName(РасширениеФайла).Count
            Try
                текИндекс = 0
                While текИндекс <= количествоПроцессов - 1
                    System.Diagnostics.Process.GetProcessesByName(РасширениеФайла)(текИндекс).Kill()
                    текИндекс += 1
                End While
            Catch ex As Exception
            End Try
            Threading.Thread.Sleep(500)
            нужноПовторять = ПроцессЗапущен(ИмяПроцесса)
        Loop
        ' Set only after the check no longer finds the process.
        wotKilled = True
    End Sub
    Public Function ЛюбойКлиентWotЗапущен() As Boolean
        Dim ИмяПроцесса As String = "WorldOfTanks.exe"
        Dim рез = ПроцессЗапущен(ИмяПроцесса)
        Return рез
    End Function
    ''' <summary>
    ''' Searches all processes through WMI and compares only the file-name part of each executable
    ''' path, ignoring case. It returns True at the first match. Processes that report no path, such
    ''' as ones whose path cannot be read, are skipped.
    ''' </summary>
    Public Function ПроцессЗапущен(имяФайла As String) As Boolean
        Using objWMIService As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_Process")
            Using objItems As System.Management.ManagementObjectCollection = objWMIService.Get()
                For Each objItem As System.Management.ManagementObject In objItems
                    ' Disposes each WMI object. The Using blocks also release everything when
                    ' Return leaves early.
                    Using objItem
                        If objItem("ExecutablePath") Is Nothing Then Continue For
                        Dim sPathAndFilename As String = CStr(objItem("ExecutablePath"))
                        Dim sFileName As String = Path.GetFileName(sPathAndFilename)
                        If LCase(sFileName) = LCase(имяФайла) Then
                            Return True
                        End If
                    End Using
                Next
            End Using
        End Using
        Return False
    End Function
    ''' <summary>
    ''' Empties every marker label, which marks every object as not placed. Both the click handler
    ''' and СобратьСтрокуИзВыбранного skip empty labels.
    ''' </summary>
    Public Sub СброситьВсеНадписи()
        Dim массивЛейблов() As Object = {Lbl_t1_респ1, Lbl_t1_респ2, Lbl_t1_респ3, Lbl_t1_респ4,
                                            Lbl_t2_респ1, Lbl_t2_респ2, Lbl_t2_респ3, Lbl_t2_респ4,
                                            Lbl_neutal_База, Lbl_neutal_База1, Lbl_neutal_База2, Lbl_neutal_База3,
                                            Lbl_t1_База, Lbl_t1_База1, Lbl_t1_База2, Lbl_t1_База3,
                                            Lbl_t2_База, Lbl_t2_База1, Lbl_t2_База2, Lbl_t2_База3,
                                            Lbl_рембаза_1, Lbl_рембаза_2, Lbl_рембаза_3, Lbl_рембаза_4, Lbl_рембаза_5, Lbl_рембаза_6, Lbl_рембаза_7, Lbl_рембаза_8, Lbl_рембаза_9, Lbl_рембаза_10, Lbl_рембаза_11, Lbl_рембаза_12, Lbl_рембаза_13, Lbl_рембаза_14, Lbl_рембаза_15, Lbl_рембаза_16,
                                            Lbl_t1_База_A, Lbl_t1_База_B, Lbl_t1_База_C, Lbl_t1_База_D, Lbl_t1_База_E, Lbl_t1_База_F,
                                            Lbl_t2_База_A, Lbl_t2_База_B, Lbl_t2_База_C, Lbl_t2_База_D, Lbl_t2_База_E, Lbl_t2_База_F,
                                            Lbl_t1_Артбатарея_1, Lbl_t1_Артбатарея_2, Lbl_t1_Артбатарея_3, Lbl_t1_Артбатарея_4, Lbl_t1_Артбатарея_5,
                                            Lbl_t2_Артбатарея_1, Lbl_t2_Артбатарея_2, Lbl_t2_Артбатарея_3, Lbl_t2_Артбатарея_4, Lbl_t2_Артбатарея_5}

        Dim стр = ""
        For i = 0 To массивЛейблов.Count - 1
            Dim leyble As Object = массивЛейблов(i)
            leyble.Text = стр
        Next
    End Sub
    ''' <summary>
    ''' Joins the text of every non-empty marker label with "|", in label-list order. Example: two
    ''' placed labels give "1-r1-10-20|0-bg-30-40". When none is placed, it returns an empty string.
    ''' </summary>
    Public Function СобратьСтрокуИзВыбранного() As String
        Dim массивЛейблов() As Object = {Lbl_t1_респ1, Lbl_t1_респ2, Lbl_t1_респ3, Lbl_t1_респ4,
                                            Lbl_t2_респ1, Lbl_t2_респ2, Lbl_t2_респ3, Lbl_t2_респ4,
                                            Lbl_neutal_База, Lbl_neutal_База1, Lbl_neutal_База2, Lbl_neutal_База3,
                                            Lbl_t1_База, Lbl_t1_База1, Lbl_t1_База2, Lbl_t1_База3,
                                            Lbl_t2_База, Lbl_t2_База1, Lbl_t2_База2, Lbl_t2_База3,
                                            Lbl_рембаза_1, Lbl_рембаза_2, Lbl_рембаза_3, Lbl_рембаза_4, Lbl_рембаза_5, Lbl_рембаза_6, Lbl_рембаза_7, Lbl_рембаза_8, Lbl_рембаза_9, Lbl_рембаза_10, Lbl_рембаза_11, Lbl_рембаза_12, Lbl_рембаза_13, Lbl_рембаза_14, Lbl_рембаза_15, Lbl_рембаза_16,
                                            Lbl_t1_База_A, Lbl_t1_База_B, Lbl_t1_База_C, Lbl_t1_База_D, Lbl_t1_База_E, Lbl_t1_База_F,
                                            Lbl_t2_База_A, Lbl_t2_База_B, Lbl_t2_База_C, Lbl_t2_База_D, Lbl_t2_База_E, Lbl_t2_База_F,
                                            Lbl_t1_Артбатарея_1, Lbl_t1_Артбатарея_2, Lbl_t1_Артбатарея_3, Lbl_t1_Артбатарея_4, Lbl_t1_Артбатарея_5,
                                            Lbl_t2_Артбатарея_1, Lbl_t2_Артбатарея_2, Lbl_t2_Артбатарея_3, Lbl_t2_Артбатарея_4, Lbl_t2_Артбатарея_5}

        Dim стр As String = ""
        For i = 0 To массивЛейблов.Count - 1
            Dim leyble As Object = массивЛейблов(i)
            If leyble.Text <> "" Then
                If стр <> "" Then стр += "|"
                стр &= leyble.Text
            End If
        Next
        Dim dd = стр.Count
        Return стр
    End Function
    ''' <summary>
    ''' Each label click handler passes its own label, so selection depends only on that label's
    ''' text and not on which handler ran.
    ''' </summary>
    Private Sub Lbl_neutal_База_Click(sender As Object, e As EventArgs) Handles Lbl_neutal_База.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_neutal_База)
    End Sub
    Private Sub Lbl_neutal_База1_Click(sender As Object, e As EventArgs) Handles Lbl_neutal_База1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_neutal_База1)
    End Sub
    Private Sub Lbl_neutal_База2_Click(sender As Object, e As EventArgs) Handles Lbl_neutal_База2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_neutal_База2)
    End Sub
    Private Sub Lbl_neutal_База3_Click(sender As Object, e As EventArgs) Handles Lbl_neutal_База3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_neutal_База3)
    End Sub
    Private Sub Lbl_t1_База_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База)
    End Sub
    Private Sub Lbl_t1_База1_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База1)
    End Sub
    Private Sub Lbl_t1_База2_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База2)
    End Sub
    Private Sub Lbl_t1_База3_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База3)
    End Sub
    Private Sub Lbl_t1_респ1_Click(sender As Object, e As EventArgs) Handles Lbl_t1_респ1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_респ1)
    End Sub
    Private Sub Lbl_t1_респ2_Click(sender As Object, e As EventArgs) Handles Lbl_t1_респ2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_респ2)
    End Sub
    Private Sub Lbl_t1_респ3_Click(sender As Object, e As EventArgs) Handles Lbl_t1_респ3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_респ3)
    End Sub
    Private Sub Lbl_t1_респ4_Click(sender As Object, e As EventArgs) Handles Lbl_t1_респ4.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_респ4)
    End Sub
    Private Sub Lbl_t2_База_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База)
    End Sub
    Private Sub Lbl_t2_База1_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База1)
    End Sub
    Private Sub Lbl_t2_База2_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База2)
    End Sub
    Private Sub Lbl_t2_База3_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База3)
    End Sub
    Private Sub Lbl_t2_респ1_Click(sender As Object, e As EventArgs) Handles Lbl_t2_респ1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_респ1)
    End Sub
    Private Sub Lbl_t2_респ2_Click(sender As Object, e As EventArgs) Handles Lbl_t2_респ2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_респ2)
    End Sub
    Private Sub Lbl_t2_респ3_Click(sender As Object, e As EventArgs) Handles Lbl_t2_респ3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_респ3)
    End Sub
    Private Sub Lbl_t2_респ4_Click(sender As Object, e As EventArgs) Handles Lbl_t2_респ4.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_респ4)
    End Sub
    Private Sub Lbl_t2_База_A_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_A.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_A)
    End Sub
    Private Sub Lbl_t2_База_B_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_B.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_B)
    End Sub
    Private Sub Lbl_t2_База_C_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_C.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_C)
    End Sub
    Private Sub Lbl_t2_База_D_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_D.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_D)
    End Sub
    Private Sub Lbl_t2_База_E_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_E.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_E)
    End Sub
    Private Sub Lbl_t2_База_F_Click(sender As Object, e As EventArgs) Handles Lbl_t2_База_F.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t2_База_F)
    End Sub
    Private Sub Lbl_t1_База_A_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_A.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_A)
    End Sub
    Private Sub Lbl_t1_База_B_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_B.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_B)
    End Sub
    Private Sub Lbl_t1_База_C_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_C.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_C)
    End Sub
    Private Sub Lbl_t1_База_D_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_D.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_D)
    End Sub
    Private Sub Lbl_t1_База_E_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_E.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_E)
    End Sub
    Private Sub Lbl_t1_База_F_Click(sender As Object, e As EventArgs) Handles Lbl_t1_База_F.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_t1_База_F)
    End Sub
    Private Sub Lbl_рембаза_1_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_1.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_1)
    End Sub
    Private Sub Lbl_рембаза_2_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_2.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_2)
    End Sub
    Private Sub Lbl_рембаза_3_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_3.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_3)
    End Sub
    Private Sub Lbl_рембаза_4_Click(sender As Object, e As EventArgs) Handles Lbl_рембаза_4.Click
        ЗафисироватьНомерОбъектаКорректировки(Lbl_рембаза_4)
    End Sub
End Class
End Namespace
