' Runs a borderless settings window whose six custom checkboxes are each a Label and a PictureBox
' sharing a numeric name suffix. On load it paints its own window background, copies six global
' preference flags into prefs.состояниеЧекбоксов_UI_Preferences, caches the control names and
' paints the labels and checkbox images from that array. Mouse handlers parse the number from the
' control's name and use it as the index into the state array, swapping the hover, pressed or
' plain image and toggling the flag on click. When the form is hidden or closing, the flags are
' copied back to the globals, changed ones trigger their side effects, and everything is saved.
Namespace source
Public Class frm_UI_Preferences

#Region " Шрифты "

    ''' <summary>
    ''' Font helper kept for the form's lifetime; СоздатьДизайнФормы takes the title font from it.
    ''' </summary>
    Dim шрифты As New cls_Шрифты

#End Region

#Region " Инициализация "

    ''' <summary>
    ''' The order matters: the background is built first, the arrays must be sized before flags are
    ''' copied in, and the flags must be present before ПрорисоватьВсеЭлементы reads them to pick
    ''' checkbox images. The name cache filled here is what the mouse handlers search to map a Label
    ''' to its PictureBox.
    ''' </summary>
    Private Sub frm_UI_Preferences_Load(sender As Object, e As EventArgs) Handles Me.Load
        СоздатьДизайнФормы()
        ИнициализироватьМассивы()
        ПрочестьПеременныеВМассивЧекбоксов()
        ПрочестьназванияЭлементов_UI_Preferences()

        ПерекраситьИнтерфейс()
        ПрорисоватьВсеЭлементы()
        НастроитьПрозрачностьЭлементов()

        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)
    End Sub

    ''' <summary> Инициализировать массивы интерфейса </summary>
    Public Sub ИнициализироватьМассивы()

        ' от 1 т.к. 0 это название формы
        ReDim prefs.названияЭлементов_UI_Preferences(prefs.элементыИнтерфейса_UI_Preferences.Count - 1)
        ' от 1 т.к. 0 это название формы
        ReDim prefs.состояниеЧекбоксов_UI_Preferences(prefs.названияЧекбоксов_UI_Preferences.Count - 1)

    End Sub

    ''' <summary> Перекрасить интерфейс </summary>
    Public Sub ПерекраситьИнтерфейс()
        ' The colour comes from the shared prefs object, so repainting picks up whatever colour
        ' was stored there last.
        Me.BackColor = prefs.цветФона
    End Sub

    ''' <summary> Прочесть названия элементов интерфейса в массив названий </summary>
    Public Sub ПрочестьназванияЭлементов_UI_Preferences()
        ' ReDim without Preserve recreates the array, so the names are always rebuilt from scratch
        ' in the same order as prefs.элементыИнтерфейса_UI_Preferences, and position i in both
        ' collections refers to the same control.
        ReDim prefs.названияЭлементов_UI_Preferences(prefs.элементыИнтерфейса_UI_Preferences.Count - 1)

        ' The loop keeps the two collections index-aligned; Array.IndexOf on this array later
        ' returns a position that is valid in the element list.
        For i = 0 To prefs.элементыИнтерфейса_UI_Preferences.Count - 1
            Dim obj = prefs.элементыИнтерфейса_UI_Preferences(i)
            prefs.названияЭлементов_UI_Preferences(i) = obj.name.ToString
        Next
    End Sub

    ''' <summary> Прочесть переменные в массив </summary>
    Public Sub ПрочестьПеременныеВМассивЧекбоксов()
        ' Slots 1 to 6 match the numeric suffixes of the controls (Label_01 parses to 1), so
        ' названияЧекбоксов_UI_Preferences needs at least seven entries for the state array to
        ' reach index 6; slot 0 is left untouched.
        prefs.состояниеЧекбоксов_UI_Preferences(1) = pref_ярлыкНаСтоле
        prefs.состояниеЧекбоксов_UI_Preferences(2) = pref_открыватьРеплей_WotTelridex
        prefs.состояниеЧекбоксов_UI_Preferences(3) = pref_воспроизвестиПриОткрытии
        prefs.состояниеЧекбоксов_UI_Preferences(4) = pref_показыватьЧистыеСереброИОпыт
        prefs.состояниеЧекбоксов_UI_Preferences(5) = pref_помнитьПереключениеНаВзвод
        prefs.состояниеЧекбоксов_UI_Preferences(6) = pref_принудительноВоспроизводить32х
    End Sub

    ''' <summary> Сохранить переменные из массива </summary>
    Public Sub СохранитьМассивЧекбоксовВпеременные()

        ' Each flag is compared with its global first, so a side effect runs only for a setting
        ' the user actually changed while the form was open.
        If Not prefs.состояниеЧекбоксов_UI_Preferences(1) = pref_ярлыкНаСтоле Then
            pref_ярлыкНаСтоле = prefs.состояниеЧекбоксов_UI_Preferences(1)
            frm_UI_Main.ОбработатьЧекбоксЯрлыка(pref_ярлыкНаСтоле, False)
        End If

        ' The global is updated before Reestr is called, so Reestr receives the new value together
        ' with the current value of the other flag.
        If Not prefs.состояниеЧекбоксов_UI_Preferences(2) = pref_открыватьРеплей_WotTelridex Then
            pref_открыватьРеплей_WotTelridex = prefs.состояниеЧекбоксов_UI_Preferences(2)
            Reestr(pref_открыватьРеплей_WotTelridex, pref_воспроизвестиПриОткрытии)
        End If

        ' Reestr takes both flags. If flags 2 and 3 both changed, it runs twice: the first call
        ' still gets the old value of flag 3, and the second gets both new values.
        If Not prefs.состояниеЧекбоксов_UI_Preferences(3) = pref_воспроизвестиПриОткрытии Then
            pref_воспроизвестиПриОткрытии = prefs.состояниеЧекбоксов_UI_Preferences(3)
            Reestr(pref_открыватьРеплей_WotTelridex, pref_воспроизвестиПриОткрытии)
        End If

        ' Changing this flag makes the main form redraw the battle result so it reflects the new
        ' setting at once.
        If Not prefs.состояниеЧекбоксов_UI_Preferences(4) = pref_показыватьЧистыеСереброИОпыт Then
            pref_показыватьЧистыеСереброИОпыт = prefs.состояниеЧекбоксов_UI_Preferences(4)
            frm_UI_Main.РисуемРезультатБоя()
        End If

        ' Flags 5 and 6 have no immediate side effect and are copied back unconditionally; the
        ' persisting call that follows saves all six.
        pref_помнитьПереключениеНаВзвод = prefs.состояниеЧекбоксов_UI_Preferences(5)
        pref_принудительноВоспроизводить32х = prefs.состояниеЧекбоксов_UI_Preferences(6)

        СохранитьНастройки()
    End Sub

    ''' <summary> Прорисовать все элементы </summary>
    Public Sub ПрорисоватьВсеЭлементы()

        ' Runs over every element of the shared list and handles it by the type prefix of its
        ' name. A Label gets its caption and a PictureBox gets its image; anything else is
        ' skipped.
        For i = 0 To prefs.элементыИнтерфейса_UI_Preferences.Count - 1

            ' Names must have the form Type_NN, for example "PictureBox_03", which splits into
            ' "PictureBox" and "03". CType turns "03" into 3, the index used both for the caption
            ' array and for the state array.
            Dim nameParts = Split(prefs.элементыИнтерфейса_UI_Preferences(i).name.ToString, "_")
            Dim elementType = CType(nameParts(0), String)
            Dim elementCodeInArray As Integer = CType(nameParts(1), Integer)

            Select Case elementType
                Case "Label"
                    ' The caption is looked up by the same index as the checkbox state and is
                    ' prefixed with six spaces; the text is painted grey (170, 170, 170).
                    prefs.элементыИнтерфейса_UI_Preferences(i).text = "      " & prefs.названияЧекбоксов_UI_Preferences(elementCodeInArray)
                    prefs.элементыИнтерфейса_UI_Preferences(i).forecolor = Color.FromArgb(170, 170, 170) ' серый

                Case "PictureBox"
                    ' The checked or unchecked image is chosen from the current value in the state
                    ' array, so this must run after the flags have been read in.
                    Dim состояние As Boolean = ПолучитьСостояниеПоКодуМассива(CType(elementCodeInArray, Integer))
                    If состояние Then
                        prefs.элементыИнтерфейса_UI_Preferences(i).image = My.Resources.ChBox_cheked
                    Else
                        prefs.элементыИнтерфейса_UI_Preferences(i).image = My.Resources.ChBox_uncheked
                    End If

                Case Else
                    Continue For
            End Select

        Next

    End Sub

    ''' <summary> Получить код в массиве по элементу интерфейса </summary>
    Public Function ПолучитьКодВМассивеПоЭлементуИнтерфейса(ByRef элемент As Object) As Integer
        Dim nameParts = Split(элемент.name.ToString, "_")
        Dim elementType = CType(nameParts(0), String)
        Dim elementCodeInArray As Integer = CType(nameParts(1), Integer)

        Return 0
    End Function

    ''' <summary> Получить состояние по коду массива </summary>
    Public Function ПолучитьСостояниеПоКодуМассива(кодМассива As Integer) As Boolean
        ' No range check is made here: the index comes straight from a control name, and an index
        ' outside the array throws.
        Return prefs.состояниеЧекбоксов_UI_Preferences(кодМассива)
    End Function

    ''' <summary> Изменить состояние по коду массива </summary>
    Public Sub ИзменитьСостояниеПоКодуМассива(кодМассива As Integer)
        ' Toggles the flag in place in the shared array; the globals are not touched until the
        ' form is hidden or closed.
        prefs.состояниеЧекбоксов_UI_Preferences(кодМассива) = Not prefs.состояниеЧекбоксов_UI_Preferences(кодМассива)
    End Sub

#End Region

#Region " Картинки в Чекбоксах"

    ''' <summary> Получить картинку нажатого чекбокса по состоянию Чек </summary>
    Public Function ПолучитьКартинкуНажатогоЧекбокса(состояние As Boolean) As Bitmap
        ' Returns the pressed-state image for the given check state.
        Const есть As Boolean = True
        Dim retAsBmp As New Bitmap(14, 14)

        ' Case Not есть matches False and Case есть matches True, so together the two cases cover
        ' every Boolean and the 14x14 bitmap is always replaced by a resource image. The two
        ' functions below use the same pattern.
        Select Case состояние
            Case Not есть
                retAsBmp = My.Resources.ChBox_uncheked_mouseDown
            Case есть
                retAsBmp = My.Resources.ChBox_cheked_mouseDown
        End Select

        Return retAsBmp
    End Function

    ''' <summary> Получить картинку активного чекбокса по состоянию Чек </summary>
    Public Function ПолучитьКартинкуАктивногоЧекбокса(состояние As Boolean) As Bitmap
        ' Returns the hover (in-focus) image for the given check state; МышьНадЭлементомИнтерфейса
        ' uses it, and so does the click handler after toggling.
        Const есть As Boolean = True
        Dim retAsBmp As New Bitmap(14, 14)

        Select Case состояние
            Case Not есть
                retAsBmp = My.Resources.ChBox_uncheked_inFocus
            Case есть
                retAsBmp = My.Resources.ChBox_cheked_inFocus
        End Select

        Return retAsBmp
    End Function

    ''' <summary> Получить картинку обычного чекбокса по состоянию Чек </summary>
    Public Function ПолучитьКартинкуЧекбокса(состояние As Boolean) As Bitmap
        ' Returns the resting image for the given check state; the mouse-leave handler uses it to
        ' restore the normal look.
        Const есть As Boolean = True
        Dim retAsBmp As New Bitmap(14, 14)

        Select Case состояние
            Case Not есть
                retAsBmp = My.Resources.ChBox_uncheked
            Case есть
                retAsBmp = My.Resources.ChBox_cheked
        End Select

        Return retAsBmp
    End Function

#End Region

#Region " Чекбокс "

    ''' <summary> Мышь на элементом интерфейса </summary>
    ''' <remarks> Отдельные таймеры не нужны. Используется замыкание получения элемента </remarks>
    Public Sub МышьНадЭлементомИнтерфейса(элемент As Object)
        ' The suffix index is parsed from the control that raised the event. A Label and its
        ' PictureBox share that suffix, so both resolve to the same slot in the state array.
        Dim elementName = элемент.name.ToString
        Dim parts = Split(elementName, "_")
        Dim elementCodeInArray As Integer = CType(parts(1), Integer)
        ' если тип Лейбл, находим номер массива интерфейса, в следующем элементе - чекбокс, его и заполняем
        If parts(0) = "Label" Then
            ' This relies on the element list placing each Label directly before its PictureBox.
            ' The Label's position in the cached name array plus one is the PictureBox whose image
            ' is changed.
            Dim pos As Integer = Array.IndexOf(prefs.названияЭлементов_UI_Preferences, elementName)
            элемент = prefs.элементыИнтерфейса_UI_Preferences(pos + 1)
        End If

        ' The state is read before the image is chosen, so the hover image always shows the
        ' current flag, including one just toggled by a click.
        Dim состояние As Boolean = prefs.состояниеЧекбоксов_UI_Preferences(elementCodeInArray)
        элемент.image = ПолучитьКартинкуАктивногоЧекбокса(состояние)
    End Sub

    ''' <summary> Кликнуть на элемент интерфейса </summary>
    ''' <remarks> Отдельные таймеры не нужны. Используется замыкание получения элемента </remarks>
    Public Sub НажатЭлементИнтерфейса(элемент As Object)
        ' Same Label-to-PictureBox resolution as the hover handler, but it shows the pressed
        ' image. MouseDown fires before MouseClick, so the user sees the pressed look before the
        ' toggle.
        Dim elementName = элемент.name.ToString
        Dim parts = Split(elementName, "_")
        Dim elementCodeInArray As Integer = CType(parts(1), Integer)
        ' если тип Лейбл, находим номер массива интерфейса, в следующем элементе - чекбокс, его и заполняем
        If parts(0) = "Label" Then
            Dim pos As Integer = Array.IndexOf(prefs.названияЭлементов_UI_Preferences, elementName)
            элемент = prefs.элементыИнтерфейса_UI_Preferences(pos + 1)
        End If

        Dim состояние As Boolean = prefs.состояниеЧекбоксов_UI_Preferences(elementCodeInArray)
        элемент.image = ПолучитьКартинкуНажатогоЧекбокса(состояние)
    End Sub

    ''' <summary> Покинуть элемент интерфейса </summary>
    ''' <remarks> Отдельные таймеры не нужны. Используется замыкание получения элемента </remarks>
    Public Sub ПокинутЭлементИнтерфейса(элемент As Object)
        ' Restores the resting image when the pointer leaves either the Label or the PictureBox of
        ' a row, using the same suffix parsing and Label-to-PictureBox step.
        Dim elementName = элемент.name.ToString
        Dim parts = Split(elementName, "_")
        Dim elementCodeInArray As Integer = CType(parts(1), Integer)
        ' если тип Лейбл, находим номер массива интерфейса, в следующем элементе - чекбокс, его и заполняем
        If parts(0) = "Label" Then
            Dim pos As Integer = Array.IndexOf(prefs.названияЭлементов_UI_Preferences, elementName)
            элемент = prefs.элементыИнтерфейса_UI_Preferences(pos + 1)
        End If

        Dim состояние As Boolean = prefs.состояниеЧекбоксов_UI_Preferences(elementCodeInArray)
        элемент.image = ПолучитьКартинкуЧекбокса(состояние)
    End Sub

    ''' <summary> Щёлкнуть на элемент интерфейса </summary>
    ''' <remarks> Отдельные таймеры не нужны. Используется замыкание получения элемента </remarks>
    Public Sub ЩёлкнутЭлементИнтерфейса(элемент As Object)
        ' No Label-to-PictureBox step is needed here, because only the numeric suffix is used for
        ' the toggle. МышьНадЭлементомИнтерфейса then resolves the PictureBox and repaints it with
        ' the hover image for the new state.
        Dim elementName = элемент.name.ToString
        Dim parts = Split(elementName, "_")
        Dim elementCodeInArray As Integer = CType(parts(1), Integer)

        ИзменитьСостояниеПоКодуМассива(elementCodeInArray)
        МышьНадЭлементомИнтерфейса(элемент)
    End Sub

#End Region

#Region " Закрытие и сохранение"

    ''' <summary>
    ''' Unsaved checkbox changes are written back and persisted before the main form is closed as
    ''' well.
    ''' </summary>
    Private Sub frm_UI_Preferences_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        СохранитьМассивЧекбоксовВпеременные()
        frm_UI_Main.Close()
    End Sub

    ''' <summary>
    ''' Hiding the form counts as leaving the settings, so the flags are copied back and saved here.
    ''' ЗакрытьНастройки reaches this through Me.Hide.
    ''' </summary>
    Private Sub frm_UI_Preferences_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = False Then
            СохранитьМассивЧекбоксовВпеременные()
        End If
    End Sub

#End Region

#Region " Прорисовка дизайна формы "

    ''' <summary> Сделать элементы прозрачными для формы </summary>
    Public Sub НастроитьПрозрачностьЭлементов()

        ' The close button starts with its normal image, and reparenting it to the form with a
        ' transparent back colour lets the painted background show around it.
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent

        ' Every registered Label and PictureBox gets the same treatment. WinForms transparency
        ' shows the parent's background, so the parent is set to the form explicitly.
        For i = 0 To prefs.элементыИнтерфейса_UI_Preferences.Count - 1
            Dim o = prefs.элементыИнтерфейса_UI_Preferences(i)
            o.Parent = Me
            o.BackColor = Color.Transparent
        Next

    End Sub

    ''' <summary> Создать дизайн формы </summary>
    ''' <remarks> Перенесено из Form_Load. Обязательно запускать первой при старте программы </remarks>
    Public Sub СоздатьДизайнФормы()
        ' в эту картинку будет записан весь интерфейс..
        Dim im As New Bitmap(Width, Height)
        ' This Graphics object stays open while the three window-frame layers are drawn through
        ' separate Graphics objects. It paints the inner rectangle and the title afterwards, so
        ' those end up on top.
        Dim gr As Graphics = Graphics.FromImage(im)

        ' загружаем в переменные 3 палки на форму учитывая её размеры
        Dim windowMidle As New Bitmap(My.Resources._window_middle)
        Dim windowTopHeaght As Integer
        Dim windowBottomHeaght As Integer
        Using g As Graphics = Graphics.FromImage(im)
            Using b As New Bitmap(windowMidle)
                ' The middle piece is stretched over the whole bitmap first as the base layer; the
                ' top and bottom strips drawn next cover its edges.
                g.DrawImage(b, 0, 0, im.Width, im.Height)
            End Using
        End Using

        Dim windowTop As New Bitmap(My.Resources._window_top)
        ' The top strip keeps its own resource height but is stretched to the form's width.
        windowTopHeaght = windowTop.Height
        Using g As Graphics = Graphics.FromImage(im)
            Using b As New Bitmap(windowTop)
                g.DrawImage(b, 0, 0, im.Width, windowTopHeaght)
            End Using
        End Using

        Dim windowBottom As New Bitmap(My.Resources._window_bottom)
        windowBottomHeaght = windowBottom.Height
        Using g As Graphics = Graphics.FromImage(im)
            Using b As New Bitmap(windowBottom)
                ' The bottom strip is anchored to the bottom edge: for a form 300 high and a strip
                ' 20 high it is drawn from y = 280.
                g.DrawImage(b, 0, im.Height - windowBottomHeaght, im.Width, windowBottomHeaght)
            End Using
        End Using

        ' рисуем по центру прямоугольник загрузки
        Dim viewBrush As New SolidBrush(Color.FromArgb(4, 2, 0))
        ' The dark panel is inset from the frame: for a 400x300 form it starts at (10, 58) and is
        ' 379 wide and 212 high.
        gr.FillRectangle(viewBrush, 10, 58, im.Width - 21, im.Height - 88)

        ' вставляем текст, по лево
        Dim title = "Настройки W.o.T. R.i.R."
        Dim шрифт = шрифты.Использовать_Cuprum_Bold(12)
        ' The title is drawn in black at x 19 and x 21 and then in WhiteSmoke at x 20, all at y
        ' 20, so the light text gets a dark edge on both sides.
        gr.DrawString(title, шрифт, Brushes.Black, 19, 42 - 22)
        gr.DrawString(title, шрифт, Brushes.Black, 21, 42 - 22)
        gr.DrawString(title, шрифт, Brushes.WhiteSmoke, 20, 42 - 22)
        ' The bitmap im is not disposed, because it becomes the form's BackgroundImage below.
        gr.Dispose()
        viewBrush.Dispose()
        windowMidle.Dispose()
        windowTop.Dispose()
        windowBottom.Dispose()

        ' картинка в фон
        Me.BackgroundImage = im
    End Sub

#End Region

#Region " Управление формой "

    ''' <summary>
    ''' Pressing Escape closes the settings the same way the close button does.
    ''' </summary>
    Private Sub frm_UI_Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            ЗакрытьНастройки()
        End If
    End Sub

    Public Sub ЗакрытьНастройки()
        ' Hiding first raises VisibleChanged, which saves the flags before the main form is
        ' repositioned and shown again.
        Me.Hide()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
        frm_UI_Main.Show()
    End Sub

    Private Sub PictureBox_Close_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        ' The close button swaps between its normal, hover and pressed images on mouse enter,
        ' leave and down.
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

    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' The handler is attached to the form itself. Mouse capture is released, and the message
        ' built from these constants is passed straight to the form's own WndProc, which processes
        ' it as if Windows had sent it.
        sender.Capture = False
        Dim msg As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.WndProc(msg)
    End Sub

#End Region

#Region "На 14"
    ' 1
    Private Sub Label_01_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_01.MouseMove
        МышьНадЭлементомИнтерфейса(Label_01)
    End Sub
    ''' <summary>
    ''' Every row repeats this pattern: the Label and the PictureBox with the same suffix both
    ''' forward move, down, leave and click to the shared handlers, so clicking either toggles the
    ''' same flag.
    ''' </summary>
    Private Sub Label_01_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_01.MouseDown
        НажатЭлементИнтерфейса(Label_01)
    End Sub
    Private Sub Label_01_MouseLeave(sender As Object, e As EventArgs) Handles Label_01.MouseLeave
        ПокинутЭлементИнтерфейса(Label_01)
    End Sub
    Private Sub Label_01_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_01.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_01)
    End Sub
    ''' <summary>
    ''' The PictureBox of row 1 drives the same state slot as Label_01, because both names parse to
    ''' index 1.
    ''' </summary>
    Private Sub PictureBox_01_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_01)
    End Sub
    Private Sub PictureBox_01_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseDown
        НажатЭлементИнтерфейса(PictureBox_01)
    End Sub
    Private Sub PictureBox_01_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_01.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_01)
    End Sub
    Private Sub PictureBox_01_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_01.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_01)
    End Sub
    ' 2
    Private Sub Label_02_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_02.MouseMove
        МышьНадЭлементомИнтерфейса(Label_02)
    End Sub
    Private Sub Label_02_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_02.MouseDown
        НажатЭлементИнтерфейса(Label_02)
    End Sub
    Private Sub Label_02_MouseLeave(sender As Object, e As EventArgs) Handles Label_02.MouseLeave
        ПокинутЭлементИнтерфейса(Label_02)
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
    ' 3
    Private Sub Label_03_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_03.MouseMove
        МышьНадЭлементомИнтерфейса(Label_03)
    End Sub
    Private Sub Label_03_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_03.MouseDown
        НажатЭлементИнтерфейса(Label_03)
    End Sub
    Private Sub Label_03_MouseLeave(sender As Object, e As EventArgs) Handles Label_03.MouseLeave
        ПокинутЭлементИнтерфейса(Label_03)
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
    ' 4
    Private Sub Label_04_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_04.MouseMove
        МышьНадЭлементомИнтерфейса(Label_04)
    End Sub
    Private Sub Label_04_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_04.MouseDown
        НажатЭлементИнтерфейса(Label_04)
    End Sub
    Private Sub Label_04_MouseLeave(sender As Object, e As EventArgs) Handles Label_04.MouseLeave
        ПокинутЭлементИнтерфейса(Label_04)
    End Sub
    Private Sub Label_04_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_04.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_04)
    End Sub
    Private Sub PictureBox_04_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_04.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_04)
    End Sub
    Private Sub PictureBox_04_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_04.MouseDown
        НажатЭлементИнтерфейса(PictureBox_04)
    End Sub
    Private Sub PictureBox_04_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_04.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_04)
    End Sub
    Private Sub PictureBox_04_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_04.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_04)
    End Sub
    ' 5
    Private Sub Label_05_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_05.MouseMove
        МышьНадЭлементомИнтерфейса(Label_05)
    End Sub
    Private Sub Label_05_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_05.MouseDown
        НажатЭлементИнтерфейса(Label_05)
    End Sub
    Private Sub Label_05_MouseLeave(sender As Object, e As EventArgs) Handles Label_05.MouseLeave
        ПокинутЭлементИнтерфейса(Label_05)
    End Sub
    Private Sub Label_05_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_05.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_05)
    End Sub
    Private Sub PictureBox_05_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_05.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_05)
    End Sub
    Private Sub PictureBox_05_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_05.MouseDown
        НажатЭлементИнтерфейса(PictureBox_05)
    End Sub
    Private Sub PictureBox_05_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_05.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_05)
    End Sub
    Private Sub PictureBox_05_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_05.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_05)
    End Sub
    ' 6
    Private Sub Label_06_MouseMove(sender As Object, e As MouseEventArgs) Handles Label_06.MouseMove
        МышьНадЭлементомИнтерфейса(Label_06)
    End Sub
    Private Sub Label_06_MouseDown(sender As Object, e As MouseEventArgs) Handles Label_06.MouseDown
        НажатЭлементИнтерфейса(Label_06)
    End Sub
    Private Sub Label_06_MouseLeave(sender As Object, e As EventArgs) Handles Label_06.MouseLeave
        ПокинутЭлементИнтерфейса(Label_06)
    End Sub
    Private Sub Label_06_MouseClick(sender As Object, e As MouseEventArgs) Handles Label_06.MouseClick
        ЩёлкнутЭлементИнтерфейса(Label_06)
    End Sub
    Private Sub PictureBox_06_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox_06.MouseMove
        МышьНадЭлементомИнтерфейса(PictureBox_06)
    End Sub
    Private Sub PictureBox_06_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_06.MouseDown
        НажатЭлементИнтерфейса(PictureBox_06)
    End Sub
    Private Sub PictureBox_06_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_06.MouseLeave
        ПокинутЭлементИнтерфейса(PictureBox_06)
    End Sub
    ''' <summary>
    ''' The last row is index 6, the highest slot written and read by the copy-in and copy-back
    ''' methods.
    ''' </summary>
    Private Sub PictureBox_06_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox_06.MouseClick
        ЩёлкнутЭлементИнтерфейса(PictureBox_06)
    End Sub

#End Region

End Class
End Namespace
