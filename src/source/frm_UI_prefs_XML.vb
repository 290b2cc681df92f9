' Runs the settings window for the preferences.xml options: three checkbox-style options, each
' drawn as a label paired with a picture box whose image shows the state. On load it copies the
' element names from sds.элементыИнтерфейса_UI_prefs_XML into a parallel name array. It also
' copies the three global pref_ flags into sds.состояниеЧекбоксов_UI_prefs_XML at indices 1 to 3,
' paints the background and checkbox images, and centres itself on frm_UI_Main. Mouse handlers
' find an element's partner by its position in the name array and its state by the number after
' the underscore in its name, so hover, press, leave and click all work on that shared state
' array. Hiding the window writes the array back to the globals and saves them, and showing it
' again re-applies the rule that ties options 2 and 3 to option 1.
Imports source.Mod_Глобальный
Imports source.Mod_ОбщиеПроцедуры


Namespace source
Public Class frm_UI_prefs_XML
    ''' <summary>
    ''' Used for two operations here: asking whether the reset button may be shown, and erasing the
    ''' user settings.
    ''' </summary>
    Dim preferencesXml As New cls_PreferencesXml
    ''' <summary>
    ''' Supplies the title font used by СоздатьДизайнФормы.
    ''' </summary>
    Dim шрифты As New cls_Шрифты

    ''' <summary>
    ''' The order matters: names must be read before any handler looks up a partner, and the state
    ''' array must be filled before ПрорисоватьВсеЭлементы and СпрятатьВторуюНастройку read it.
    ''' </summary>
    Private Sub frm_UI_prefs_XML_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ПрочестьНазванияЭлементов()
        ПрочестьПеременныеВМассивЧекбоксов()
        СоздатьДизайнФормы()
        ПрорисоватьВсеЭлементы()
        НастроитьПрозрачностьЭлементов()
        СпрятатьВторуюНастройку()
        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)
    End Sub


    Sub ПоказатьФайлБоевыхНастроек()
        ' The path is built from the roaming application-data folder plus a fixed subfolder, and
        ' then preferences.xml inside it.
        Dim front_data As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)   'Roaming папка 
        Dim PathToFrontData As String = IO.Path.Combine(front_data, "Wargaming.net\WorldOfTanks")   'Общий путь

        ' If either the folder or the file is missing, nothing happens and no message is shown.
        If IO.Directory.Exists(PathToFrontData) Then
            PathToFrontData = System.IO.Path.Combine(PathToFrontData, "preferences.xml")
            If System.IO.File.Exists(PathToFrontData) Then
                ' The /select switch makes Explorer open the containing folder with the file
                ' highlighted instead of opening the file itself.
                System.Diagnostics.Process.Start("explorer", "/select, " & PathToFrontData)
            End If

        End If

    End Sub
    'данные

    Sub СоздатьДизайнФормы()
        'новая заготовка
        Dim RezultBitmap As New Bitmap(Width, Height)
        ' The whole window background is composed once into a bitmap the size of the form.
        ' RezultGraphic draws the fill and the title, while separate Graphics objects draw the
        ' three textures.
        Dim RezultGraphic As Graphics = Graphics.FromImage(RezultBitmap)

        'Бэкграунд
        Dim BackgroundWindow As New Bitmap(My.Resources._window_middle)
        Using gI As Graphics = Graphics.FromImage(RezultBitmap)
            Using bmp As New Bitmap(BackgroundWindow)
                ' The middle texture is stretched over the entire bitmap as the base layer, so the
                ' top and bottom strips drawn afterwards cover its ends.
                gI.DrawImage(bmp, 0, 0, RezultBitmap.Width, RezultBitmap.Height)
            End Using
        End Using
        'Верх
        Dim TopPanel As New Bitmap(My.Resources._window_top)
        Dim iTopPanelHeight As Integer = TopPanel.Height
        Using gI As Graphics = Graphics.FromImage(RezultBitmap)
            Using bmp As New Bitmap(TopPanel)
                ' The top strip keeps its own height but is stretched to the form width.
                gI.DrawImage(bmp, 0, 0, RezultBitmap.Width, iTopPanelHeight)
            End Using
        End Using
        'Низ
        Dim BottomPanel As New Bitmap(My.Resources._window_bottom)
        Dim iBottomPanelHeight As Integer = BottomPanel.Height
        Using gI As Graphics = Graphics.FromImage(RezultBitmap)
            Using bmp As New Bitmap(BottomPanel)
                ' The bottom strip is placed so its lower edge meets the bitmap edge: for a
                ' 300-pixel-high form and a 30-pixel strip it starts at y = 270.
                gI.DrawImage(bmp, 0, RezultBitmap.Height - iBottomPanelHeight, RezultBitmap.Width, iBottomPanelHeight)
            End Using
        End Using

        'Свой бэкграунд под текст
        Dim HorizontalBars2 As New SolidBrush(Color.FromArgb(4, 2, 0))
        ' Dark panel behind the options, inset 10 pixels on the left and 11 on the right, starting
        ' 58 pixels down; for a 400 by 300 form it spans x 10 to 389 and y 58 to 270.
        RezultGraphic.FillRectangle(HorizontalBars2, 10, 58, RezultBitmap.Width - 21, RezultBitmap.Height - 88)
        ' Сохраняем

        Dim Форма_имя As String = "Настройки работы с файлом preferences.xml"
        Dim Форма_шрифт As Font = шрифты.Использовать_Cuprum_Bold(12)
        ' The title is drawn in black one pixel left and one pixel right of its final spot, then
        ' in WhiteSmoke at x 20 on top, giving the light text a dark horizontal edge.
        RezultGraphic.DrawString(Форма_имя, Форма_шрифт, Brushes.Black, 19, 20)
        RezultGraphic.DrawString(Форма_имя, Форма_шрифт, Brushes.Black, 21, 20)
        RezultGraphic.DrawString(Форма_имя, Форма_шрифт, Brushes.WhiteSmoke, 20, 20)
        RezultGraphic.Dispose()
        HorizontalBars2.Dispose()
        BackgroundWindow.Dispose()
        TopPanel.Dispose()
        BottomPanel.Dispose()
        ' The composed bitmap is handed to the form as its background and is not disposed here,
        ' because the form keeps drawing it.
        BackgroundImage = RezultBitmap
    End Sub

    Sub НастроитьПрозрачностьЭлементов()
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent
        ' Setting Parent to the form and BackColor to transparent lets each control show the
        ' painted form background behind it instead of its own fill.
        Dim Элементы() As Object = {PictureBox_Close}
        Dim Лейблы() As Object = {Label1, Label2, Label3, Label4, Label5, Label6, Label_As_Button1, Label_As_Button2, Label8, Label9, Label_01, Label_03, Label_02}
        ' Equal red, green and blue from sds.clr(1) give the grey for idle text; this form uses
        ' clr(2) for hover and clr(3) for press.
        Dim Цвет As Color = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
        For n As Integer = 0 To Элементы.Count - 1
            Dim i As Object = Элементы(n)
            ' These are late-bound calls on Object: every entry must expose Parent and BackColor,
            ' and every label must also expose ForeColor.
            i.Parent = Me
            i.BackColor = Color.Transparent
        Next
        For n As Integer = 0 To Лейблы.Count - 1
            Dim i As Object = Лейблы(n)
            i.Parent = Me
            i.BackColor = Color.Transparent
            i.forecolor = Цвет
        Next
    End Sub

    Sub ПрочестьНазванияЭлементов()
        ' The name array is resized to match the element array so both share indices; the partner
        ' lookups in the hover, press and leave methods depend on that alignment.
        ReDim sds.названияЭлементов_UI_prefs_XML(sds.элементыИнтерфейса_UI_prefs_XML.Count - 1)

        For n As Integer = 0 To sds.элементыИнтерфейса_UI_prefs_XML.Count - 1
            Dim элементИнтерфейса As Object = sds.элементыИнтерфейса_UI_prefs_XML(n)
            sds.названияЭлементов_UI_prefs_XML(n) = элементИнтерфейса.name.ToString
        Next

    End Sub

    Sub ПрорисоватьВсеЭлементы()
        For n As Integer = 0 To sds.элементыИнтерфейса_UI_prefs_XML.Count - 1
            ' Every element name must have the form Type_Number, e.g. PictureBox_02 splits into
            ' PictureBox and 2. The number is parsed before the type is checked, so a name without
            ' a numeric second part makes CInt throw even for a label.
            Dim nameSplit() = Split(sds.элементыИнтерфейса_UI_prefs_XML(n).name.ToString, "_")
            Dim типЭлемента As String = nameSplit(0)
            Dim кодМассива As Integer = CInt(nameSplit(1))

            ' Only picture boxes get an image; labels in the list are passed over after parsing.
            If типЭлемента = "PictureBox" Then
                Dim состояниеЧекбокса As Boolean = ПолучитьСостояниеПоКодуМассива(кодМассива)
                If состояниеЧекбокса Then
                    sds.элементыИнтерфейса_UI_prefs_XML(n).image = My.Resources.ChBox_cheked
                Else
                    sds.элементыИнтерфейса_UI_prefs_XML(n).image = My.Resources.ChBox_uncheked
                End If
                Continue For
            End If
        Next
    End Sub

    Sub СпрятатьВторуюНастройку()
        ' Option 1 governs options 2 and 3: while it is off, their checkboxes, title labels and
        ' both description labels are hidden.
        Dim Состояние As Boolean = sds.состояниеЧекбоксов_UI_prefs_XML(1)
        Label_03.Visible = Состояние
        PictureBox_03.Visible = Состояние
        Label3.Visible = Состояние
        Label4.Visible = Состояние

        Label_02.Visible = Состояние
        PictureBox_02.Visible = Состояние
        Label8.Visible = Состояние
        Label9.Visible = Состояние

        ' The reset button needs option 1 on and also a true answer from
        ' preferencesXml.ПоказатьКнопкуСбросаЛокальных; with option 1 off it is hidden without
        ' asking.
        If Состояние = False Then
            Label_As_Button2.Visible = False
        Else
            Label_As_Button2.Visible = preferencesXml.ПоказатьКнопкуСбросаЛокальных
        End If
    End Sub
    'Общие

    Private Sub PictureBox_Close_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        ' The close button swaps between idle, hover and pressed images, and Click then hides the
        ' window.
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub

    Private Sub PictureBox_Close_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub

    Private Sub PictureBox_Close_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        ЗакрытьНастройки()
    End Sub

    Private Sub PictureBox_Close_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub

    Sub ЗакрытьНастройки()
        ' Hiding instead of closing keeps this form instance and fires VisibleChanged, which saves
        ' the checkbox states before the main form is shown again, centred on this one.
        Me.Hide()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
        frm_UI_Main.Show()
    End Sub

    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown, Label8.MouseDown, Label6.MouseDown, Label5.MouseDown, Label4.MouseDown, Label3.MouseDown, Label2.MouseDown, Label1.MouseDown, Label9.MouseDown
        ' Capture is released so the form, not the clicked control, handles the next message.
        ' Message 161 with wParam 2 is the Windows non-client left-button-down on the caption, so
        ' the borderless window is dragged as if by a title bar.
        sender.Capture = False
        Me.WndProc(Message.Create(Handle, 161, New IntPtr(2), IntPtr.Zero))
    End Sub

    Private Sub Control_MouseEnter(sender As Object, e As EventArgs)
        Cursor = Cursors.Hand
        Label_01.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
    End Sub

    ''' <summary>
    ''' Returns the pressed-state image for a checkbox state; Case ДаЧек matches True, so each
    ''' Boolean selects one resource.
    ''' </summary>
    Function ПолучитьКартинкуНажатогоЧекбокса(состояние As Boolean) As Bitmap
        Dim ДаЧек As Boolean = True
        Dim Результат As  _
            New Bitmap(14, 14)
        Select Case состояние
            Case False
                Результат = My.Resources.ChBox_uncheked_mouseDown
            Case ДаЧек
                Результат = My.Resources.ChBox_cheked_mouseDown
        End Select
        Return Результат
    End Function
    ''' <summary>
    ''' Same pattern as the pressed variant, returning the focus image shown while the pointer is
    ''' over an option.
    ''' </summary>
    Function ПолучитьКартинкуАктивногоЧекбокса(состояние As Boolean) As Bitmap
        Dim ДаЧек As Boolean = True
        Dim Результат As  _
            New Bitmap(14, 14)
        Select Case состояние
            Case False
                Результат = My.Resources.ChBox_uncheked_inFocus
            Case ДаЧек
                Результат = My.Resources.ChBox_cheked_inFocus
        End Select
        Return Результат
    End Function
    ''' <summary>
    ''' Idle image for a state, used when the pointer leaves an option and when images are first
    ''' drawn.
    ''' </summary>
    Function ПолучитьКартинкуЧекбокса(состояние As Boolean) As Bitmap
        Dim ДаЧек As Boolean = True
        Dim Результат As  _
                 New Bitmap(14, 14)
        Select Case состояние
            Case False
                Результат = My.Resources.ChBox_uncheked
            Case ДаЧек
                Результат = My.Resources.ChBox_cheked
        End Select
        Return Результат
    End Function
    ''' <summary>
    ''' Puts an option pair in its hover look whichever half the pointer is over: it resolves the
    ''' picture box and the label of the pair, then reads the state by the number in the name.
    ''' </summary>
    Sub МышьНадЭлементомИнтерфейса(элемент As Object)
        Dim имя As String = элемент.name.ToString
        Dim ЭлементРиска As Object = элемент
        Dim ЭлементЛейбл As Object = элемент

        Dim nameSplit() = Split(имя, "_")
        Dim кодМассива As Integer = CInt(nameSplit(1))

        If nameSplit(0) = "Label" Then
            ' Pairs are found by position: a label's picture box must come directly after it in
            ' sds.элементыИнтерфейса_UI_prefs_XML, and a picture box's label directly before it.
            ' If Label_01 sits at index 4, index 5 is taken as its picture box.
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            ЭлементРиска = sds.элементыИнтерфейса_UI_prefs_XML(kod + 1)
        ElseIf nameSplit(0) = "PictureBox" Then
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            ЭлементЛейбл = sds.элементыИнтерфейса_UI_prefs_XML(kod - 1)
        End If

        ' The state index comes from the name, not from the list position, so Label_02 and
        ' PictureBox_02 both read entry 2.
        Dim состояниеЧекбокса As Boolean = sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива)

        ЭлементРиска.image = ПолучитьКартинкуАктивногоЧекбокса(состояниеЧекбокса)
        ЭлементЛейбл.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))

    End Sub
    ''' <summary>
    ''' Pressed look: same pairing as the hover method, with the pressed image and the clr(3) grey
    ''' on the label; the state itself is not changed until the click event.
    ''' </summary>
    Sub НажатЭлементИнтерфейса(элемент As Object)
        Dim имя As String = элемент.name.ToString
        Dim ЭлементРиска As Object = элемент
        Dim ЭлементЛейбл As Object = элемент
        Dim nameSplit() = Split(имя, "_")
        Dim кодМассива As Integer = CInt(nameSplit(1))

        If nameSplit(0) = "Label" Then
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            ЭлементРиска = sds.элементыИнтерфейса_UI_prefs_XML(kod + 1)
        ElseIf nameSplit(0) = "PictureBox" Then
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            ЭлементЛейбл = sds.элементыИнтерфейса_UI_prefs_XML(kod - 1)
        End If

        Dim состояниеЧекбокса As Boolean = sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива) 'получаем состояние

        ЭлементРиска.image = ПолучитьКартинкуНажатогоЧекбокса(состояниеЧекбокса)
        ЭлементЛейбл.ForeColor = Color.FromArgb(sds.clr(3), sds.clr(3), sds.clr(3))
    End Sub

    Sub ПокинутЭлементИнтерфейса(элемент As Object)
        Dim имя As String = элемент.name.ToString
        Dim nameSplit() = Split(имя, "_")
        Dim кодМассива As Integer = CInt(nameSplit(1))

        ' A label is redirected to its picture box. Its own colour is restored by the
        ' label's MouseLeave handler after this call; a picture box restores its label here.
        If nameSplit(0) = "Label" Then
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            элемент = sds.элементыИнтерфейса_UI_prefs_XML(kod + 1)
        ElseIf nameSplit(0) = "PictureBox" Then
            Dim kod As Integer = Array.IndexOf(sds.названияЭлементов_UI_prefs_XML, имя)
            sds.элементыИнтерфейса_UI_prefs_XML(kod - 1).ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
        End If

        ' The picture box of the pair, whichever element raised the event, gets the idle image for
        ' the current state.
        Dim состояниеЧекбокса As Boolean = sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива) 'получаем состояние
        элемент.image = ПолучитьКартинкуЧекбокса(состояниеЧекбокса)
    End Sub

    ''' <summary>
    ''' Toggles the state, then redraws the pair in its hover look so the image shows the new state
    ''' while the pointer is still over it. It then re-applies visibility, so toggling option 1
    ''' shows or hides options 2 and 3 at once.
    ''' </summary>
    Sub ЩёлкнутЭлементИнтерфейса(элемент As Object)
        Dim имя As String = элемент.name.ToString
        Dim nameSplit() = Split(имя, "_")
        Dim кодМассива As Integer = CInt(nameSplit(1))

        ИзменитьСостояниеПоКодуМассива(кодМассива)
        МышьНадЭлементомИнтерфейса(элемент)
        СпрятатьВторуюНастройку()

    End Sub
    'Менеджер состояний
    Function ПолучитьСостояниеПоКодуМассива(кодМассива As Integer) As Boolean
        ' The index is the number taken from the element name; indices 1 to 3 are the ones filled
        ' from the globals.
        Return sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива)
    End Function

    Sub ИзменитьСостояниеПоКодуМассива(кодМассива As Integer)
        sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива) = Not (sds.состояниеЧекбоксов_UI_prefs_XML(кодМассива))
    End Sub
    Sub ПрочестьПеременныеВМассивЧекбоксов()
        ' Option numbers 1, 2 and 3 match the suffixes 01, 02 and 03 of the control names; this
        ' method does not touch index 0.
        sds.состояниеЧекбоксов_UI_prefs_XML(1) = Mod_Глобальный.pref_защититьБоевойФайлНастроек
        sds.состояниеЧекбоксов_UI_prefs_XML(2) = Mod_Глобальный.pref_использоватьСтандартныеШаблоны
        sds.состояниеЧекбоксов_UI_prefs_XML(3) = Mod_Глобальный.pref_помнитьНастройкиСтарыхКлиентов
    End Sub
    ''' <summary>
    ''' Copies the three states back to their global flags, assigning only those that differ, and
    ''' then always calls СохранитьНастройки, even when nothing changed.
    ''' </summary>
    Sub СохранитьМассивЧекбоксовВпеременные()
        'Проверяем изменения
        If Not sds.состояниеЧекбоксов_UI_prefs_XML(1) = pref_защититьБоевойФайлНастроек Then pref_защититьБоевойФайлНастроек = sds.состояниеЧекбоксов_UI_prefs_XML(1)
        If Not sds.состояниеЧекбоксов_UI_prefs_XML(2) = pref_использоватьСтандартныеШаблоны Then pref_использоватьСтандартныеШаблоны = sds.состояниеЧекбоксов_UI_prefs_XML(2)
        If Not sds.состояниеЧекбоксов_UI_prefs_XML(3) = pref_помнитьНастройкиСтарыхКлиентов Then pref_помнитьНастройкиСтарыхКлиентов = sds.состояниеЧекбоксов_UI_prefs_XML(3)

        СохранитьНастройки()

    End Sub


    '1)################################
    Private Sub Label_01_MouseEnter(sender As Object, e As EventArgs) Handles Label_01.MouseEnter
        ' The label's hover colour is set on entering. The picture box image and partner are
        ' refreshed by MouseMove, which calls the hover method on every movement.
        Label_01.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
    End Sub

    Private Sub Label_01_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_01.MouseMove
        МышьНадЭлементомИнтерфейса(Label_01)
    End Sub

    Private Sub Label_01_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_01.MouseDown
        НажатЭлементИнтерфейса(Label_01)
    End Sub

    Private Sub Label_01_MouseLeave(sender As Object, e As EventArgs) Handles Label_01.MouseLeave
        ПокинутЭлементИнтерфейса(Label_01)
        ' This runs after ПокинутЭлементИнтерфейса, which restores only the picture box when given
        ' a label, so the label's own idle colour is reset here.
        Label_01.ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
    End Sub

    ''' <summary>
    ''' MouseClick follows MouseDown, so the pressed look set there is replaced by the hover look of
    ''' the toggled state.
    ''' </summary>
    Private Sub Label_01_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_01.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_01)
    End Sub

    Private Sub PictureBox_01_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_01)
    End Sub

    Private Sub PictureBox_01_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseDown
        НажатЭлементИнтерфейса(PictureBox_01)
    End Sub

    ''' <summary>
    ''' Leaving the picture box also restores its label's colour, inside ПокинутЭлементИнтерфейса.
    ''' </summary>
    Private Sub PictureBox_01_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_01.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_01)
    End Sub

    Private Sub PictureBox_01_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_01)
    End Sub

    '2)################################

    Private Sub Label_02_MouseEnter(sender As Object, e As EventArgs) Handles Label_02.MouseEnter
        ' Same handler set as option 1. Label_02 and PictureBox_02 are hidden while option 1 is
        ' off, so these handlers only fire while it is on.
        Label_02.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
    End Sub

    Private Sub Label_02_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_02.MouseMove
        МышьНадЭлементомИнтерфейса(Label_02)
    End Sub

    Private Sub Label_02_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_02.MouseDown
        НажатЭлементИнтерфейса(Label_02)
    End Sub

    Private Sub Label_02_MouseLeave(sender As Object, e As EventArgs) Handles Label_02.MouseLeave
        ПокинутЭлементИнтерфейса(Label_02)
        Label_02.ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
    End Sub

    Private Sub Label_02_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_02.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_02)
    End Sub

    Private Sub PictureBox_02_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_02.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_02)
    End Sub

    Private Sub PictureBox_02_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_02.MouseDown
        НажатЭлементИнтерфейса(PictureBox_02)
    End Sub

    Private Sub PictureBox_02_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_02.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_02)
    End Sub

    Private Sub PictureBox_02_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_02.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_02)
    End Sub

    '3)################################

    Private Sub Label_03_MouseEnter(sender As Object, e As EventArgs) Handles Label_03.MouseEnter
        ' Option 3 follows the same handlers and the same visibility rule as option 2.
        Label_03.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
    End Sub

    Private Sub Label_03_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_03.MouseMove
        МышьНадЭлементомИнтерфейса(Label_03)
    End Sub

    Private Sub Label_03_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_03.MouseDown
        НажатЭлементИнтерфейса(Label_03)
    End Sub

    Private Sub Label_03_MouseLeave(sender As Object, e As EventArgs) Handles Label_03.MouseLeave
        ПокинутЭлементИнтерфейса(Label_03)
        Label_03.ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
    End Sub

    Private Sub Label_03_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_03.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_03)
    End Sub

    Private Sub PictureBox_03_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_03.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_03)
    End Sub

    Private Sub PictureBox_03_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_03.MouseDown
        НажатЭлементИнтерфейса(PictureBox_03)
    End Sub

    Private Sub PictureBox_03_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_03.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_03)
    End Sub

    Private Sub PictureBox_03_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_03.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_03)
    End Sub


    Private Sub frm_UI_prefs_XML_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Hiding the form, whether from the close button or the reset action, is where the states
        ' are saved. Showing it refreshes the option 1 visibility rule and the reset button.
        If Visible = False Then
            СохранитьМассивЧекбоксовВпеременные()
        Else
            СпрятатьВторуюНастройку()
        End If
    End Sub
    'Ссылки

    Private Sub Label_As_Button1_MouseEnter(sender As Object, e As EventArgs) Handles Label_As_Button1.MouseEnter
        ' Link-style label: clr(2) on hover, clr(3) while pressed and clr(1) when idle. The hand
        ' cursor is set on the form, and the label takes it from there.
        Label_As_Button1.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
        Cursor = Cursors.Hand
    End Sub

    Private Sub Label_As_Button1_MouseLeave(sender As Object, e As EventArgs) Handles Label_As_Button1.MouseLeave
        Label_As_Button1.ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
        Cursor = Cursors.Arrow
    End Sub

    Private Sub Label_As_Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_As_Button1.MouseDown
        Label_As_Button1.ForeColor = Color.FromArgb(sds.clr(3), sds.clr(3), sds.clr(3))
    End Sub

    Private Sub Label_As_Button1_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_As_Button1.MouseClick
        ' The hover colour replaces the press colour, then the preferences file is revealed in
        ' Explorer.
        Label_As_Button1.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
        ПоказатьФайлБоевыхНастроек()
    End Sub

    Private Sub Label_As_Button2_MouseEnter(sender As Object, e As EventArgs) Handles Label_As_Button2.MouseEnter
        Label_As_Button2.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
        Cursor = Cursors.Hand
    End Sub

    Private Sub Label_As_Button2_MouseLeave(sender As Object, e As EventArgs) Handles Label_As_Button2.MouseLeave
        Label_As_Button2.ForeColor = Color.FromArgb(sds.clr(1), sds.clr(1), sds.clr(1))
        Cursor = Cursors.Arrow
    End Sub

    Private Sub Label_As_Button2_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_As_Button2.MouseDown
        Label_As_Button2.ForeColor = Color.FromArgb(sds.clr(3), sds.clr(3), sds.clr(3))
    End Sub

    Private Sub Label_As_Button2_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_As_Button2.MouseClick
        Label_As_Button2.ForeColor = Color.FromArgb(sds.clr(2), sds.clr(2), sds.clr(2))
        ' Hiding first fires VisibleChanged, which saves the checkbox states before the user
        ' settings are erased.
        Me.Hide()

        preferencesXml.СтеретьВсеПользовательскиеНастройки()

        ' Showing again fires VisibleChanged once more, which re-evaluates whether this button
        ' stays visible after the erase.
        MyBase.Show()
    End Sub


End Class
End Namespace
