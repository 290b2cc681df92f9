' Renders a battle chronicle for the loaded replay into one form-sized bitmap, which becomes the
' form's background: kill rows for each side, a central time axis with minute ticks, running team
' scores, top lists, a result block and the minimap. ПостроитьЛиниюВремени runs from Load, reads
' ThisReplay and packs each kill and statistic into pipe-separated strings whose numbers are
' offset so that plain string sorting orders them. It then paints one layer after another, most of
' them switched by the shared flags in Рисовать. The icon helpers build 250×30 player captions
' that the kill plates and top lists combine. The form also swaps button images, moves when
' dragged by its body, passes drag-and-drop and keys to frm_UI_Main, and shows that form again on
' closing.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace source
Public Class frm_UI_Chronicle
    ''' <summary>
    ''' Declared above the background properties whose initializers call it. Instance initializers
    ''' run in textual order, so moving this field below them would leave it Nothing when they run.
    ''' </summary>
    Private ReadOnly GetBitmap As New Cls_GetBitmap

    ''' <summary>
    ''' Font factory used by the font property initializers that follow, so it must also stay above
    ''' them.
    ''' </summary>
    Public Property Шрифты As New cls_Шрифты

    ''' <summary>
    ''' The author's team, cached for the team-killer rows. It stays Nothing until
    ''' ПостроитьЛиниюВремени assigns it.
    ''' </summary>
    Public Property Myteam As String
    ''' <summary>
    ''' Digits on the running-score plates and in the top-list rows.
    ''' </summary>
    Public Property ШрифтСчёт As Font = Шрифты.Использовать_Cuprum_Regular(15)
    Public Property ШрифтЗаголовка As Font = Шрифты.Использовать_Cuprum_Regular(11)
    ''' <summary>
    ''' Used for column headers, minute labels, kill times and reason captions on the kill plates.
    ''' </summary>
    Public Property ШрифтТехникаДвеСтроки As Font = Шрифты.Использовать_Cuprum_Bold(10)
    ''' <summary>
    ''' Caption font of the player pictures. Every width measured inside the icon helpers uses it,
    ''' so a change here moves the point where names are truncated.
    ''' </summary>
    Public Property ШрифтЗаголовкаДвеСтроки As Font = Шрифты.Использовать_Cuprum_Regular(10)
    ''' <summary>
    ''' Used instead of the regular caption font only when a caller passes both уничтожен and
    ''' зачёркивать.
    ''' </summary>
    Public Property ШрифтЗаголовкаДвеСтрокиУбит As Font = Шрифты.Использовать_Cuprum_Strikeout(10)

    ''' <summary>
    ''' Gray is used for the short vehicle name on captions and for the colon on a tied score plate.
    ''' </summary>
    Public Property КистьОбщая As New SolidBrush(Color.Gray)
    Public Property КистьТипМашины As New SolidBrush(Color.LightGray)
    ''' <summary>
    ''' Black serves only as an outline. Type-and-level text is drawn with it one pixel left and
    ''' right of the light-gray copy, and kill-plate lines get a 3 px black stroke under the
    ''' coloured one.
    ''' </summary>
    Public Property КистьТипМашиныBack As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Orange is reserved for the replay author's own name.
    ''' </summary>
    Public Property КистьАвтор As New SolidBrush(Color.Orange)
    ''' <summary>
    ''' Green and red colour allied and enemy names, score digits, kill-plate marks and event lines.
    ''' A caption's colour comes from the player's real team, not from the layout it is drawn in.
    ''' </summary>
    Public Property КистьСоюзник As New SolidBrush(Color.FromArgb(89, 156, 7))
    Public Property КистьПротивник As New SolidBrush(Color.FromArgb(254, 7, 6))
    ''' <summary>
    ''' Cyan marks team kills and the team-killer header; yellow marks a player recorded as his own
    ''' killer.
    ''' </summary>
    Public Property КистьТимКилл As New SolidBrush(Color.FromArgb(4, 226, 246))
    Public Property КистьСелфКилл As New SolidBrush(Color.Yellow)

    ''' <summary>
    ''' ПодложкаДвеЛинии goes under the score plates, top rows and kill plates. ПодложкаКрасная is
    ''' laid over it only on top rows and kill plates. Callers always draw a New Bitmap copy of
    ''' these, not the properties themselves.
    ''' </summary>
    Public Property ПодложкаДвеЛинии As New Bitmap(GetBitmap.FromSource("ui_commonResult_two_black_lines_2.png"))
    Public Property ПодложкаКрасная As New Bitmap(GetBitmap.FromSource("ui_commonResult_red_fog.png"))

    ''' <summary>
    ''' Sets the window size before painting, because ПостроитьЛиниюВремени sizes its canvas from
    ''' the form. It also stores the centred position so that FormClosing can tell whether the
    ''' window was moved.
    ''' </summary>
    Private Sub frm_DEV_Chronicle_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The larger size fits the full layout: the right score column ends near x 1605 and the
        ' right frame edge is at x 1612, both beyond the smaller 1110 px width.
        If Рисовать.НовуюХронику Then
            Size = New Size(1675, 1015)
        Else
            Size = New Size(1110, 1010)
        End If
        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, True)
        ' Location is a Point stored into a Size, so X lands in Width and Y in Height.
        startLocation = Location


        АктивироватьКнопкуЗакрытия()
        АктивироватьКнопкуМинимизации()
        ПостроитьЛиниюВремени()

    End Sub

#Region "НАДПИСИ"
    ''' <summary>
    ''' Written once in Load after centring. Only its Width, which holds the X coordinate, is read
    ''' back, at closing.
    ''' </summary>
    Public Property startLocation() As Size

    Private Sub frm_DEV_Chronicle_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing


        ' Only X is compared, so a purely vertical drag counts as not moved and the main form is
        ' not re-centred on this one.
        If startLocation.Width = Location.X Then
        Else
            РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
        End If

        ' Runs on every close, whichever branch was taken above.
        frm_UI_Main.Show()

    End Sub

    ''' <summary>
    ''' Drag-and-drop events are passed unchanged to frm_UI_Main, which does all the handling.
    ''' </summary>
    Private Sub frm_UI_Chronicle_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        frm_UI_Main.DragNEnter(e)

    End Sub

    Private Sub frm_UI_Chronicle_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        frm_UI_Main.DragNDrop(e)
    End Sub

    ''' <summary>
    ''' Key releases go to the main form's shared hot-key handler, with this form passed as the
    ''' source.
    ''' </summary>
    Private Sub frm_UI_Chronicle_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        frm_UI_Main.ГорячиеКлавишиДругихФорм(e, Me)
    End Sub


    ''' <summary>
    ''' Both picture boxes are reparented to the form and given a transparent back colour, so the
    ''' painted background shows through them. PictureBox_Routes later receives the route layer as
    ''' its own background image.
    ''' </summary>
    Private Sub АктивироватьКнопкуЗакрытия()
        PictureBox_Close.Image = My.Resources._close_button
        PictureBox_Close.Parent = Me
        PictureBox_Close.BackColor = Color.Transparent
        PictureBox_Routes.Parent = Me
        PictureBox_Routes.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' The close button image follows the pointer: the active image on enter, the normal one on
    ''' leave and the pressed one on mouse down. Click closes the form, which triggers FormClosing.
    ''' </summary>
    Private Sub PictureBox5_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseEnter
        PictureBox_Close.Image = My.Resources._close_button_active
    End Sub

    Private Sub PictureBox5_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Close.MouseLeave
        PictureBox_Close.Image = My.Resources._close_button
    End Sub

    Private Sub PictureBox5_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Close.MouseDown
        PictureBox_Close.Image = My.Resources._close_button_click
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox_Close.Click
        Close()
    End Sub

    Private Sub АктивироватьКнопкуМинимизации()
        PictureBox_Minimize.Image = My.Resources._minimize_button
        PictureBox_Minimize.Parent = Me
        PictureBox_Minimize.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Uses the same image swapping as the close button. The click minimizes this window only; the
    ''' main form is left as it is.
    ''' </summary>
    Private Sub PictureBox_Minimize_Click(sender As Object, e As EventArgs) Handles PictureBox_Minimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PictureBox_Minimize_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox_Minimize.MouseDown
        PictureBox_Minimize.Image = My.Resources._minimize_button_click
    End Sub

    Private Sub PictureBox_Minimize_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox_Minimize.MouseEnter
        PictureBox_Minimize.Image = My.Resources._minimize_button_active
    End Sub

    Private Sub PictureBox_Minimize_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox_Minimize.MouseLeave
        PictureBox_Minimize.Image = My.Resources._minimize_button
    End Sub

    ''' <summary>
    ''' Turns the whole form body into a drag handle. sender is late-bound here and is the form
    ''' itself, through Handles Me.MouseDown.
    ''' </summary>
    Private Sub Control_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        ' Capture is released first; otherwise the form would keep the mouse and the window move
        ' would not start.
        sender.Capture = False
        ' 0xA1 is the Windows non-client left-button-down message and 2 is the caption hit-test
        ' value. Passing this message to WndProc makes Windows treat the press as one on the title
        ' bar and begin moving the window.
        Dim M As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.WndProc(M)

    End Sub

    ''' <summary>
    ''' Shared switches, one per drawing layer, checked by ПостроитьЛиниюВремени as it paints.
    ''' Because they are Shared, a change affects every chronicle built afterwards. Фон also
    ''' controls the title and column headers, and ЛиниюВремени also controls the result block.
    ''' </summary>
    Structure Рисовать
        ''' <summary>
        ''' In this form the flag only chooses the window size in Load.
        ''' </summary>
        Public Shared Property НовуюХронику As Boolean = True
        Public Shared Property Фон As Boolean = True
        Public Shared Property ПлашкиСобытий As Boolean = True
        Public Shared Property СчётКоманд As Boolean = True
        Public Shared Property ЛиниюВремени As Boolean = True
        Public Shared Property БлокТопов As Boolean = True
        Public Shared Property Рамку As Boolean = True
    End Structure

    ''' <summary>
    ''' Builds a 250×30 caption in the left layout: the vehicle picture flipped horizontally, name
    ''' and clan right-aligned on the top row to end at x 120, and the short vehicle name plus
    ''' type-and-level on the lower row. The colour follows the player's real team, so an enemy
    ''' drawn in this layout is still red.
    ''' </summary>
    Public Function ПолучитьИконкуСоюзникаДвеСтроки_2021(battle_id As String, Optional уничтожен As Boolean = False, Optional зачёркивать As Boolean = False) As Bitmap
        Dim GetBmp As New Cls_GetBitmap
        Dim FromResorces As Boolean
        ' All text right-aligns to BulletPoint + LeftTextPoint = 120. LeftTextPoint is also the
        ' width budget for the name plus the clan tag.
        Dim BulletPoint As Integer = 5
        Dim LeftTextPoint As Integer = 115
        Dim Team = ThisReplay.Arena.Gamers(battle_id).Team

        Dim ИтоговаяКартинка As New Bitmap(250, 30) 'Итоговая картинка

        Dim ГО As Graphics = Graphics.FromImage(ИтоговаяКартинка) 'Выбираем, где будем рисовать

        '----

        Dim НашаМашина As Bitmap = GetBmp.FromSource(ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.ФайлИконкиМашины, FromResorces)
        ' If FromSource leaves the flag False, the placeholder resource is drawn instead.
        If Not FromResorces Then НашаМашина = My.Resources.veh_noImage
        ' Only this area of the vehicle picture, x 12–160 and y 15–74, is copied into P, which is
        ' then scaled into a 69×28 slot.
        Dim rectangl As New Rectangle(12, 15, 148, 59)

        Dim P As New Bitmap(rectangl.Width, rectangl.Height)
        Using graph As Graphics = Graphics.FromImage(P)
            graph.DrawImage(НашаМашина, New Rectangle(0, 0, rectangl.Width, rectangl.Height), rectangl, GraphicsUnit.Pixel)
            НашаМашина.Dispose()
        End Using
        ' The negative width flips the image: it is painted from x 181 leftward to x 112.
        Using ГО_НашаМашина As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using BB As New Bitmap(P)
                ГО_НашаМашина.DrawImage(BB, 181, 1, -69, 28)
            End Using

            P.Dispose()
        End Using

        Dim КартинкаВзвода As Bitmap = GetBmp.FromSource(ThisReplay.Arena.Gamers(battle_id).КартинкаВзвода, FromResorces)
        ' The platoon badge is drawn only if its image was found; otherwise nothing is drawn in
        ' that spot.
        If FromResorces Then
            ГО.DrawImage(КартинкаВзвода, 157, 1, 18, 20)
            КартинкаВзвода.Dispose()
        End If


        Dim НашаМашинаКратко = ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.МашинаКратко
        Dim НашаМашинаТипТехникиИУровень = ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.ТипТехники & ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.УровеньМашины

        Dim Размер As SizeF = ГО.MeasureString(НашаМашинаКратко, ШрифтЗаголовкаДвеСтроки)
        ' The short name is right-aligned. For example, a 40 px name starts at 120 − 40 = 80 and
        ' ends where the type-and-level text begins at 119.
        Dim X As Integer = BulletPoint + LeftTextPoint - Размер.Width
        ГО.DrawString(НашаМашинаКратко, ШрифтЗаголовкаДвеСтроки, КистьОбщая, X, 14)


        ' The type-and-level text is drawn three times: black one pixel to the left and right,
        ' then light gray in the middle, which gives it a dark edge on any background.
        Dim БуллитПоинтМастерПатч As Integer = BulletPoint + LeftTextPoint - 1
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашиныBack, БуллитПоинтМастерПатч - 1, 14)
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашиныBack, БуллитПоинтМастерПатч + 1, 14)
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашины, БуллитПоинтМастерПатч, 14)


        Dim ИгровоеИмя As String = ThisReplay.Arena.Gamers(battle_id).Name
        Dim ИгровойКлан As String = ThisReplay.Arena.Gamers(battle_id).ClanAbbrev

        Dim ИмяКлана As String
        Dim СтрокаРазмерИмяКлана As SizeF
        Dim ОкончательноеИмяКлана As String
        Dim ШиринаИмяКлана As Integer
        Dim ТекущийМаксимальныйРазмер As Single

        Dim ОбрезатьИмя As Boolean = False
        Dim ДописатьТочки As String
        Dim ИгровоеИмяИКлан As String


        Dim ТекущееИмя As String
        Dim ТекущийРазмер As Integer


        Dim ИтоговыйРазмерИмениКлана As String


        Dim ТекущийРазмерШрифтШирина As Single


        Dim ТипШрифта As Font


        Dim Кисть As SolidBrush


        Dim НазваниеНама As String
        ИмяКлана = ИгровойКлан
        ОкончательноеИмяКлана = ""
        ШиринаИмяКлана = 0
        ' If there is a clan, the bracketed tag is measured and its width taken out of the name
        ' budget. With no clan the budget stays at the full 115 px.
        If ИмяКлана <> "" Then
            ОкончательноеИмяКлана = "[" & ВставитьСпецСимволы(ИмяКлана) & "]"
            СтрокаРазмерИмяКлана = ГО.MeasureString(ОкончательноеИмяКлана, ШрифтЗаголовкаДвеСтроки)
            ШиринаИмяКлана = CInt(СтрокаРазмерИмяКлана.Width)
        End If
        ТекущийРазмер = LeftTextPoint - ШиринаИмяКлана


        ОбрезатьИмя = False
        ДописатьТочки = ""
        ИгровоеИмяИКлан = ВставитьСпецСимволы(ИгровоеИмя)
        ' Removes one character per pass. After the first overflow, every later measurement
        ' includes the two trailing dots, so the final name fits together with them. Example: a
        ' budget of 115 − 35 = 80 px and a 95 px name lose characters until name plus ".."
        ' measures 80 or less.
        While ОбрезатьИмя = False
            ТекущееИмя = ИгровоеИмяИКлан + ДописатьТочки
            ТекущийМаксимальныйРазмер = ГО.MeasureString(ТекущееИмя, ШрифтЗаголовкаДвеСтроки).Width
            If ТекущийМаксимальныйРазмер > ТекущийРазмер Then
                ДописатьТочки = ".."
                ИгровоеИмяИКлан = Strings.Left(ИгровоеИмяИКлан, Len(ИгровоеИмяИКлан) - 1)
            Else
                ОбрезатьИмя = True
            End If
        End While


        ИтоговыйРазмерИмениКлана = ИгровоеИмяИКлан + ДописатьТочки + ОкончательноеИмяКлана
        СтрокаРазмерИмяКлана = ГО.MeasureString(ИтоговыйРазмерИмениКлана, ШрифтЗаголовкаДвеСтроки)
        ТекущийРазмерШрифтШирина = BulletPoint + LeftTextPoint - СтрокаРазмерИмяКлана.Width
        ТипШрифта = ШрифтЗаголовкаДвеСтроки
        ' Both flags are needed for strike-out; уничтожен alone changes nothing.
        If зачёркивать Then
            If уничтожен Then ТипШрифта = ШрифтЗаголовкаДвеСтрокиУбит
        End If
        Кисть = КистьПротивник
        ' The default is red. A player on the author's team gets green, and the author's own
        ' battle_id gets orange.
        If ThisReplay.Author.Team = Team Then
            НазваниеНама = battle_id
            If НазваниеНама = ThisReplay.Author.BattleId Then
                Кисть = КистьАвтор
            Else
                Кисть = КистьСоюзник
            End If
        End If


        ГО.DrawString(ИтоговыйРазмерИмениКлана, ТипШрифта, Кисть, ТекущийРазмерШрифтШирина, 0)
        ГО.Dispose()

        ' The Graphics object is disposed but the bitmap goes to the caller, which either copies
        ' it or disposes it.
        Return ИтоговаяКартинка

    End Function

    ''' <summary>
    ''' Builds the same kind of caption for the right layout. The vehicle picture is unflipped at x
    ''' 68–137, name, clan and short vehicle name are left-aligned at x 133, and type-and-level is
    ''' right-aligned just before that. Truncation and colouring follow the same rules as
    ''' ПолучитьИконкуСоюзникаДвеСтроки_2021.
    ''' </summary>
    Public Function ПолучитьИконкуПротивникаДвеСтроки_2021(battle_id As String, Optional уничтожен As Boolean = False, Optional зачёркивать As Boolean = False) As Bitmap
        Dim GetBmp As New Cls_GetBitmap
        Dim FromResorces As Boolean
        ' Left edge for both text rows; text grows rightward from here.
        Dim BulletPoint As Integer = 133
        Dim LeftTextPoint As Integer = 115
        Dim Team = ThisReplay.Arena.Gamers(battle_id).Team
        Dim ИтоговаяКартинка As New Bitmap(250, 30) 'Итоговая картинка

        Dim ГО As Graphics = Graphics.FromImage(ИтоговаяКартинка) 'Выбираем, где будем рисовать

        '----

        Dim НашаМашина As Bitmap = GetBmp.FromSource(ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.ФайлИконкиМашины, FromResorces)
        If Not FromResorces Then НашаМашина = My.Resources.veh_noImage
        Dim rectangl As New Rectangle(12, 15, 148, 59)

        Dim P As New Bitmap(rectangl.Width, rectangl.Height)
        Using graph As Graphics = Graphics.FromImage(P)
            graph.DrawImage(НашаМашина, New Rectangle(0, 0, rectangl.Width, rectangl.Height), rectangl, GraphicsUnit.Pixel)
            НашаМашина.Dispose()
        End Using
        Using ГО_НашаМашина As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using BB As New Bitmap(P)
                ГО_НашаМашина.DrawImage(BB, 68, 1, 69, 28)
            End Using

            P.Dispose()
        End Using

        Dim КартинкаВзвода As Bitmap = GetBmp.FromSource(ThisReplay.Arena.Gamers(battle_id).КартинкаВзвода, FromResorces)
        If FromResorces Then
            ГО.DrawImage(КартинкаВзвода, 73, 1, 18, 20)
            КартинкаВзвода.Dispose()
        End If

        Dim НашаМашинаКратко = ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.МашинаКратко
        ГО.DrawString(НашаМашинаКратко, ШрифтЗаголовкаДвеСтроки, КистьОбщая, BulletPoint, 14)


        Dim НашаМашинаТипТехникиИУровень = ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.ТипТехники & ThisReplay.Arena.Gamers(battle_id).Vehicles("0").Prefs.УровеньМашины
        Dim Размер As SizeF = ГО.MeasureString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки)
        ' The text is right-aligned to end one pixel before BulletPoint. For example, a 20 px
        ' string starts at 133 − 20 − 1 = 112.
        Dim X As Integer = BulletPoint - Размер.Width - 1
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашиныBack, X - 1, 14)
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашиныBack, X + 1, 14)
        ГО.DrawString(НашаМашинаТипТехникиИУровень, ШрифтЗаголовкаДвеСтроки, КистьТипМашины, X, 14)


        Dim ИгровоеИмя As String = ThisReplay.Arena.Gamers(battle_id).Name
        Dim ИгровойКлан As String = ThisReplay.Arena.Gamers(battle_id).ClanAbbrev


        Dim ИмяКлана As String
        Dim СтрокаРазмерИмяКлана As SizeF
        Dim ОкончательноеИмяКлана As String
        Dim ШиринаИмяКлана As Integer
        Dim ТекущийМаксимальныйРазмер As Single

        Dim ОбрезатьИмя As Boolean = False
        Dim ДописатьТочки As String
        Dim ИгровоеИмяИКлан As String


        Dim ТекущееИмя As String
        Dim ТекущийРазмер As Integer


        Dim ИтоговыйРазмерИмениКлана As String


        Dim ТипШрифта As Font


        Dim Кисть As SolidBrush


        Dim НазваниеНама As String
        ИмяКлана = ИгровойКлан
        ОкончательноеИмяКлана = ""
        ШиринаИмяКлана = 0
        ' Uses the same budget as the left layout: 115 px minus the width of the bracketed clan
        ' tag.
        If ИмяКлана <> "" Then
            ОкончательноеИмяКлана = "[" & ВставитьСпецСимволы(ИмяКлана) & "]"
            СтрокаРазмерИмяКлана = ГО.MeasureString(ОкончательноеИмяКлана, ШрифтЗаголовкаДвеСтроки)
            ШиринаИмяКлана = CInt(СтрокаРазмерИмяКлана.Width)
        End If
        ТекущийРазмер = LeftTextPoint - ШиринаИмяКлана


        ОбрезатьИмя = False
        ДописатьТочки = ""
        ИгровоеИмяИКлан = ВставитьСпецСимволы(ИгровоеИмя)
        While ОбрезатьИмя = False
            ТекущееИмя = ИгровоеИмяИКлан + ДописатьТочки
            ТекущийМаксимальныйРазмер = ГО.MeasureString(ТекущееИмя, ШрифтЗаголовкаДвеСтроки).Width
            If ТекущийМаксимальныйРазмер > ТекущийРазмер Then
                ДописатьТочки = ".."
                ИгровоеИмяИКлан = Strings.Left(ИгровоеИмяИКлан, Len(ИгровоеИмяИКлан) - 1)
            Else
                ОбрезатьИмя = True
            End If
        End While


        ИтоговыйРазмерИмениКлана = ИгровоеИмяИКлан + ДописатьТочки + ОкончательноеИмяКлана
        ТипШрифта = ШрифтЗаголовкаДвеСтроки
        If зачёркивать Then
            If уничтожен Then ТипШрифта = ШрифтЗаголовкаДвеСтрокиУбит
        End If
        Кисть = КистьПротивник
        If ThisReplay.Author.Team = Team Then
            НазваниеНама = battle_id
            If НазваниеНама = ThisReplay.Author.BattleId Then
                Кисть = КистьАвтор
            Else
                Кисть = КистьСоюзник
            End If
        End If


        ГО.DrawString(ИтоговыйРазмерИмениКлана, ТипШрифта, Кисть, BulletPoint, 0)
        ГО.Dispose()

        Return ИтоговаяКартинка

    End Function

    ''' <summary>
    ''' Builds one top-list row from a "score|battle_id|team" string made in ПостроитьЛиниюВремени.
    ''' The score was stored as 100000 + value for sorting, so the offset is removed here; for
    ''' example "101250|…" shows 1250.
    ''' </summary>
    Public Function ПолучитьКартинкуТопа_2021(строкаМассива As String) As Bitmap
        Dim ИтоговаяКартинка As New Bitmap(250, 30)
        Dim ГО As Graphics = Graphics.FromImage(ИтоговаяКартинка)
        Dim Топ() = Split(строкаМассива, "|")
        ' VB converts the text field to a number for this subtraction.
        Dim Результат As Integer = Топ(0) - 100000


        Dim ИконкаИгрока As Bitmap
        Dim ОтступСправаВзвода As Integer
        Dim Кисть As SolidBrush
        ' The side is taken from ThisReplay.Author.Team, not Myteam. Rows of the author's team use
        ' the left layout with the score right-aligned to end at x 225. Any other team uses the
        ' right layout with the score at x 30, left of the vehicle.
        Select Case Топ(2)
            Case ThisReplay.Author.Team
                ИконкаИгрока = ПолучитьИконкуСоюзникаДвеСтроки_2021(Топ(1))
                Dim РазмерЦелевыхТоповых As SizeF = ГО.MeasureString(Результат, ШрифтСчёт)
                ОтступСправаВзвода = 225 - РазмерЦелевыхТоповых.Width
                Кисть = КистьСоюзник
            Case Else
                ИконкаИгрока = ПолучитьИконкуПротивникаДвеСтроки_2021(Топ(1))
                ОтступСправаВзвода = 30
                Кисть = КистьПротивник
        End Select


        ' Both backgrounds are stretched to the caption's 250×30 size and the caption is drawn
        ' over them. The score is drawn last through ГО, so it sits on top of everything.
        Using ГоИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using Подложка As New Bitmap(ПодложкаДвеЛинии)
                ГоИтоговаяКартинка.DrawImage(Подложка, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)
            End Using
            Using Подложка As New Bitmap(ПодложкаКрасная)
                ГоИтоговаяКартинка.DrawImage(Подложка, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)
            End Using
        End Using

        Using ГоИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using ПсевдонимИгрока As New Bitmap(ИконкаИгрока)
                ГоИтоговаяКартинка.DrawImage(ПсевдонимИгрока, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)

            End Using
        End Using
        ГО.DrawString(Результат, ШрифтСчёт, Кисть, ОтступСправаВзвода, 5)
        ИконкаИгрока.Dispose()

        Return ИтоговаяКартинка
    End Function

    ''' <summary>
    ''' Builds a team-killer row from a "battle_id|team" string. It has no number, only the two
    ''' backgrounds and the caption.
    ''' </summary>
    Public Function ПолучитьКартинкуТимКиллера_2021(строкаМассива As String) As Bitmap
        Dim ИтоговаяКартинка As New Bitmap(250, 30)
        Dim ГО As Graphics = Graphics.FromImage(ИтоговаяКартинка)
        Dim Топ() = Split(строкаМассива, "|")
        Dim ИконкаИгрока As Bitmap
        Dim Кисть As SolidBrush
        ' The side is decided by Myteam. While Myteam is still Nothing, any non-empty team takes
        ' the right layout.
        Select Case Топ(1)
            Case Myteam
                ИконкаИгрока = New Bitmap(ПолучитьИконкуСоюзникаДвеСтроки_2021(Топ(0)))
                Кисть = КистьСоюзник
            Case Else
                ИконкаИгрока = New Bitmap(ПолучитьИконкуПротивникаДвеСтроки_2021(Топ(0)))
                Кисть = КистьПротивник
        End Select


        Using ГоИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using Подложка As New Bitmap(ПодложкаДвеЛинии)
                ГоИтоговаяКартинка.DrawImage(Подложка, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)
            End Using
            Using Подложка As New Bitmap(ПодложкаКрасная)
                ГоИтоговаяКартинка.DrawImage(Подложка, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)
            End Using
        End Using


        Using ГоИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
            Using ПсевдонимИгрока As New Bitmap(ИконкаИгрока)
                ГоИтоговаяКартинка.DrawImage(ПсевдонимИгрока, 0, 0, ИконкаИгрока.Width, ИконкаИгрока.Height)

            End Using
        End Using

        Return ИтоговаяКартинка
    End Function
#End Region


    ''' <summary>
    ''' Reads ThisReplay and paints the whole chronicle into one bitmap the size of the form. It
    ''' first collects kills and per-player statistics into string lists with offset numbers (time +
    ''' 10000, amounts + 100000) so ArrayList.Sort orders them numerically. It then assigns a y
    ''' position to each kill row. Finally it draws background, frame, axis, score plates, kill
    ''' plates with their lines to the axis, result block, top lists and minimap, in that order, so
    ''' later layers cover earlier ones.
    ''' </summary>
    Public Sub ПостроитьЛиниюВремени()
        ' Clears any route layer from an earlier run. A new one is set at the end only if the
        ' binary part was processed.
        PictureBox_Routes.BackgroundImage = New Bitmap(10, 10)
        ' The team-killer rows take their side from Myteam.
        Myteam = ThisReplay.Author.Team

        Dim ТекущаяДата As String = ThisReplay.Arena.RollDate.ДатаВремяWG_2
        Dim ВидБоя As String = ThisReplay.Arena.RollPrefs.ВидБоя
        Dim РежимИгры = ThisReplay.Arena.RollPrefs.РежимИгры
        Dim НазваниеКарты As String = ВидБоя & " на карте """ & ThisReplay.Arena.MapPrefs.РусскоеИмяКарты & """"
        Dim Заголовок As String = "Хроника уничтожения техники в режиме """ & РежимИгры & """ – " & ТекущаяДата & " (бета-версия)"


        ' Duration becomes the axis length at one pixel per unit, with minute ticks every 60 px. A
        ' 437-unit battle therefore draws a 437 px white bar that ends between the 7- and 8-minute
        ' ticks.
        Dim ИнтервалВремени As Double = ThisReplay.RollResult.Duration
        Dim МаксимальнаяШкала As Integer = Convert.ToInt32(ИнтервалВремени)
        Dim Продолжительность As String = ThisReplay.RollResult.Продолжительность

        Dim РезультатРеплея As String = ThisReplay.RollResult.TeamsResult(ThisReplay.Author.Team).РезультатБоя
        Dim ПодробныйРезультатРеплея As String = ThisReplay.RollResult.TeamsResult(ThisReplay.Author.Team).РезультатБояРасширенно


        ' Height of the tick scale: 900 px covers fifteen 60 px steps, and 600 px for the Штурм
        ' battle type covers ten.
        Dim СдвигВверхТекстаТаймлайн As Integer = 900
        If ВидБоя = СписокВидовБоя.Штурм Then СдвигВверхТекстаТаймлайн = 600


        ' Vertical layout: the first kill row is at y 70, the frame and axis start at 55 + 10 =
        ' 65, and the column headers sit at 46.
        Dim ОтступВерхЗаголовка As Integer = 70
        Dim ОтступВерхРезультата As Integer = ОтступВерхЗаголовка - 15
        Dim ОтступВерхБуллетПоинтов As Integer = ОтступВерхЗаголовка - 24

        ' The horizontal layout is derived from this value: the allied kill column at 412 and the
        ' enemy column at 1092, each plate 400 px wide. The same value is the minimap's side
        ' length.
        Dim НачалоДуэлиИзОкна As Integer = 250
        Dim ДуэлиСтолбецСоюзник As Integer = НачалоДуэлиИзОкна + 162
        Dim ДуэлиСтолбецПротивник As Integer = ДуэлиСтолбецСоюзник + 680


        ' The frame spans 520 px on each side, starting at x 287 on the left and ending at x 1612
        ' on the right.
        Dim ОбщееВремяДуэлиИзОкна As Integer = 520
        Dim ДуэлиПростойЛевыйОтсечений As Integer = ДуэлиСтолбецСоюзник - 125
        Dim ДуэлиПростойПравыйОтсечений As Integer = ДуэлиСтолбецПротивник + ОбщееВремяДуэлиИзОкна


        ' The 114 px score plates sit at x 297, just left of the allied column, and at x 1491,
        ' just right of the enemy plates.
        Dim ОтступСтолбацГолд As Integer = ДуэлиСтолбецСоюзник - 220 + 105
        Dim ОтступСтолбацБрон As Integer = ДуэлиСтолбецПротивник + 280 + 119


        ' Centres the axis in the gap between the allied plates' right edge (812) and the enemy
        ' column (1092): (1092 − 412 − 400) / 2 = 140, which puts the axis at x 952.
        Dim ОтступҐлавногоТаймлайн As Integer = (ДуэлиСтолбецПротивник - ДуэлиСтолбецСоюзник - 400) / 2
        Dim ГоловнойТаймлайн As Integer = ДуэлиСтолбецСоюзник + 400 + ОтступҐлавногоТаймлайн
        Dim НачалоВремениДляВнесения As Integer = ДуэлиСтолбецСоюзник - 55
        ' 812 and 1092 are the points where event lines leave the allied and enemy plates on their
        ' way to the axis.
        Dim НачалоГоловногоТаймлайн As Integer = ГоловнойТаймлайн - ОтступҐлавногоТаймлайн
        Dim ОбщееВремяГоловногоТаймлайн As Integer = ГоловнойТаймлайн + ОтступҐлавногоТаймлайн


        ' CountDeath holds one "time|killer|victim|victimTeam|killerTeam|reason" string per
        ' counted death. The statistic lists hold "amount|battle_id|team" strings, except
        ' ТимКиллы, which holds "battle_id|team". ТипСобытия later receives the parsed rows.
        Dim CountDeath As New ArrayList
        Dim ТипСобытия As New ArrayList
        Dim ОчковЗахватаБазы As New ArrayList
        Dim СбитоОчковЗахватаБазы As New ArrayList
        Dim ОбщийУрон As New ArrayList
        Dim ПереданоУрома As New ArrayList
        Dim ТимКиллы As New ArrayList
        Dim ОбщиеФраги As New ArrayList

        For Each gamer As String In ThisReplay.Arena.Gamers.Keys
            Dim Team As String = ThisReplay.Arena.Gamers(gamer).Team

            ' Only players with exactly one entry among their killers get a row. Players with no
            ' entry or with several entries are left out of the chronicle and the running score.
            If ThisReplay.Arena.Gamers(gamer).Result.УбившиеЭтогоИгрока.Count = 1 Then
                Dim Killer As String = ""
                Dim Death As Integer = 0
                For Each Item As String In ThisReplay.Arena.Gamers(gamer).Result.УбившиеЭтогоИгрока.Keys
                    Killer = Item
                    Death = Convert.ToInt32(ThisReplay.Arena.Gamers(gamer).Result.УбившиеЭтогоИгрока(Item))
                Next
                ' The 10000 offset gives every time below 90000 five digits, so string sorting
                ' follows time. "10065" sorts before "10437", whereas unpadded "65" would sort
                ' after "437".
                Dim ВремяФрага As Integer = 10000 + ThisReplay.Arena.Gamers(gamer).Result.ПродолжительностьЖизниВБою 'Время, на котором произошёл фраг.

                ' A lifetime of zero gives exactly 10000, and such a death gets no row.
                If ВремяФрага = (10000) Then Continue For

                ' The killer must also be a key in Gamers, because its team is read from there.
                Dim КиллерТим As String = ThisReplay.Arena.Gamers(Killer).Team

                Dim ОКП = ВремяФрага & "|" & Killer & "|" & gamer & "|" & Team & "|" & КиллерТим & "|" & Death
                CountDeath.Add(ОКП)

            End If

            Dim ОчковЗахвата As Integer = ThisReplay.Arena.Gamers(gamer).Result.ПолученоОчковЗахватаБазы
            ' Amounts get the 100000 offset for the same reason. For example, 950 and 1200 become
            ' "100950" and "101200", which sort in numeric order, and the top block takes the last
            ' three entries.
            If ОчковЗахвата > 0 Then ОчковЗахватаБазы.Add(CStr(100000 + ОчковЗахвата) & "|" & gamer & "|" & Team)

            Dim СбитоОчковЗахвата As Integer = ThisReplay.Arena.Gamers(gamer).Result.СбитоОчковЗахватаБазы
            If СбитоОчковЗахвата > 0 Then СбитоОчковЗахватаБазы.Add(CStr(100000 + СбитоОчковЗахвата) & "|" & gamer & "|" & Team)

            ' The second counter is subtracted from the first. A player whose total does not
            ' exceed it is not listed.
            Dim НанесоУрон As Integer = ThisReplay.Arena.Gamers(gamer).Result.НанесеноУрона - ThisReplay.Arena.Gamers(gamer).Result.НанесеноУронаПоСоюзникам

            If НанесоУрон > 0 Then ОбщийУрон.Add(CStr(100000 + НанесоУрон) & "|" & gamer & "|" & Team)
            ' The sum of two passed-damage counters; players with a zero sum are not listed.
            Dim УронПоЗасветке As Integer = ThisReplay.Arena.Gamers(gamer).Result.ПереданоУронаПоЗасвету + ThisReplay.Arena.Gamers(gamer).Result.ПереданоУронаПоГусле

            If УронПоЗасветке > 0 Then ПереданоУрома.Add(CStr(100000 + УронПоЗасветке) & "|" & gamer & "|" & Team)
            Dim ТимКиллер As Boolean = ThisReplay.Arena.Gamers(gamer).IsTeamKiller
            ' Team killers are stored without a number and are never sorted, so they appear in the
            ' order Gamers.Keys returns them.
            If ТимКиллер Then ТимКиллы.Add(gamer & "|" & Team)

            Dim Фраги As Integer = ThisReplay.Arena.Gamers(gamer).Result.Фрагов
            If Фраги > 0 Then ОбщиеФраги.Add(CStr(100000 + Фраги) & "|" & gamer & "|" & Team)

        Next

        ОбщиеФраги.Sort()


        ' String sorting puts the rows in time order. Rows with equal times are ordered by killer
        ' id and then by the rest of the string.
        CountDeath.Sort()
        ОчковЗахватаБазы.Sort()
        СбитоОчковЗахватаБазы.Sort()
        ОбщийУрон.Sort()
        ПереданоУрома.Sort()

        Me.BackColor = Color.FromArgb(25, 22, 16)

        ' The canvas takes its size from the form, so Load must set Size before this method runs.
        Dim ИтоговаяКартинка As New Bitmap(Me.Width, Me.Height) 'Итоговая картинка
        Dim ГО As Graphics = Graphics.FromImage(ИтоговаяКартинка) 'Выбираем, где будем рисовать
        ГО.SmoothingMode = SmoothingMode.HighQuality
        Dim ПодложкаВрЧерКампаней As Bitmap
        If Рисовать.Фон = True Then
            ПодложкаВрЧерКампаней = New Bitmap(My.Resources._window_middle)

            Dim ВысотаПодложки As Integer = ПодложкаВрЧерКампаней.Height

            Dim ПредлВысотаМеню As Integer = Me.Height
            Dim ТекущаяВысотаПодложки As Integer = ВысотаПодложки

            ' Tiles the middle texture down the full height, each copy stretched to the canvas
            ' width. The top and bottom strips are drawn afterwards over the first and last tiles.
            For i = 0 To ПредлВысотаМеню Step ТекущаяВысотаПодложки
                Using ГО_ПодложкаВрЧерКампаний As Graphics = Graphics.FromImage(ИтоговаяКартинка)
                    Using ВрЧерКампаний As New Bitmap(ПодложкаВрЧерКампаней)
                        ГО_ПодложкаВрЧерКампаний.DrawImage(ВрЧерКампаний, 0, i, ИтоговаяКартинка.Width, ПодложкаВрЧерКампаней.Height)
                    End Using
                End Using
            Next

            'Верхняя частьь элементов
            Dim ПодложкаВрХронику As Bitmap = New Bitmap(My.Resources._window_top)
            Dim ВысотаПодложкиВерхней As Integer
            ВысотаПодложкиВерхней = ПодложкаВрХронику.Height
            Using ГО_ПодложкаВрХроники As Graphics = Graphics.FromImage(ИтоговаяКартинка)
                Using ВрХроники As New Bitmap(ПодложкаВрХронику)
                    ГО_ПодложкаВрХроники.DrawImage(ВрХроники, 0, 0, ИтоговаяКартинка.Width, ВысотаПодложкиВерхней)
                End Using
            End Using

            'Нижняя часть элементов

            Dim ПодложкаНиженейЧасти As Bitmap = New Bitmap(My.Resources._window_bottom)
            Dim ВысотаПодложкиНиженйЧасти As Integer
            ВысотаПодложкиНиженйЧасти = ПодложкаНиженейЧасти.Height
            Using ГО_ПодложкаНиженейЧасти As Graphics = Graphics.FromImage(ИтоговаяКартинка)
                Using НижняяЧасть As New Bitmap(ПодложкаНиженейЧасти)
                    ГО_ПодложкаНиженейЧасти.DrawImage(НижняяЧасть, 0, ИтоговаяКартинка.Height - ВысотаПодложкиНиженйЧасти, ИтоговаяКартинка.Width, ВысотаПодложкиНиженйЧасти)
                End Using
            End Using

            'Загаловок
            Dim ЗаголовокХроники As Font = Шрифты.Использовать_Cuprum_Bold(12)
            ГО.DrawString(Заголовок, ЗаголовокХроники, Brushes.Black, 19, 20)
            ГО.DrawString(Заголовок, ЗаголовокХроники, Brushes.Black, 21, 20)
            ГО.DrawString(Заголовок, ЗаголовокХроники, Brushes.WhiteSmoke, 20, 20)
            ГО.DrawString("Фраги в пользу союзников", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ДуэлиСтолбецСоюзник + 135, ОтступВерхБуллетПоинтов)
            ГО.DrawString("Фраги в пользу противника", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ДуэлиСтолбецПротивник + 135, ОтступВерхБуллетПоинтов)
            ГО.DrawString("Счёт фрагов", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступСтолбацГолд + 20, ОтступВерхБуллетПоинтов)
            ГО.DrawString("Счёт фрагов", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступСтолбацБрон + 20, ОтступВерхБуллетПоинтов)


            ГО.DrawString("Время в бою", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ГоловнойТаймлайн - 32, ОтступВерхБуллетПоинтов)
        End If


        ' Index of the last kill row, or −1 when there are no kills, in which case every per-kill
        ' loop below runs zero times.
        Dim teams = CountDeath.Count - 1

        Dim ВкладВремени As Integer = 0
        Dim СобытиеID As String = ""
        Dim УбившийID As String = ""

        ' ID(i) is False when row i shares its line with the previous row. YY(i) is the row's top
        ' y.
        Dim ID As New ArrayList
        Dim YY As New ArrayList
        ' Marks a kill as mutual when some row contains the reverse pair at the same time. It
        ' searches every row for the substring "victim|killer" and compares the time fields. A row
        ' whose killer and victim are the same contains its own key, so it is marked as well.
        For i = 0 To CountDeath.Count - 1
            Dim KPD() = Split(CountDeath(i), "|")
            Dim key As String = KPD(2) & "|" & KPD(1)

            Dim fff As Boolean = False
            For ii = 0 To CountDeath.Count - 1
                Dim Cell As String = CountDeath(ii)

                Dim pos As Integer = InStr(Cell, key)
                If pos > 0 Then
                    Dim KPD2() = Split(CountDeath(ii), "|")
                    If KPD(0) = KPD2(0) Then
                        fff = True
                    End If
                End If
            Next
            ' The flag is appended as the text "True" or "False" and becomes the seventh field,
            ' which is read back into взаимно.
            CountDeath(i) &= "|" & fff
        Next

        For i = 0 To teams
            Dim ОчкиТМС() = Split(CountDeath(i), "|")


            ' Fields come back as strings; VB converts them on assignment, время to Integer and
            ' взаимно to Boolean.
            Dim ОКП As New Событие() With {
                    .время = ОчкиТМС(0),
                    .killerID = ОчкиТМС(1),
                    .victimID = ОчкиТМС(2),
                    .victimTeam = ОчкиТМС(3),
                    .killerTeam = ОчкиТМС(4),
                    .deathReason = ОчкиТМС(5),
                    .взаимно = ОчкиТМС(6)
              }


            ТипСобытия.Add(ОКП)

            Dim ВремяСобытий As Integer = ОКП.время
            ВремяСобытий -= 10000

            Dim ФайтингСобытияID As String = ОКП.killerID
            Dim ЖертваСобытияID As String = ОКП.victimID

            Dim Истина As Boolean = True

            ' УбившийID holds the previous row's victim and СобытиеID its killer, so this tests
            ' whether the row is the reverse of the previous kill. If it is, the row takes the
            ' previous y. Example: rows at 70 and 101 followed by a reverse pair; the pair also
            ' gets 101 and the next row gets 132.
            If (ФайтингСобытияID = УбившийID) And (ЖертваСобытияID = СобытиеID) Then
                Истина = False
                ОтступВерхЗаголовка -= 31
            End If

            ID.Add(Истина)
            YY.Add(ОтступВерхЗаголовка)
            ВкладВремени = ВремяСобытий
            СобытиеID = ФайтингСобытияID
            УбившийID = ЖертваСобытияID

            ОтступВерхЗаголовка += 31
        Next
        ' The frame and the result block go under the last row. With no kills that is the row
        ' above the first, so the frame closes under the headers and the block follows the battle end.
        If YY.Count = 0 Then YY.Add(ОтступВерхЗаголовка - 31)

        If Рисовать.Рамку = True Then

            Dim ТолщинаСиреневойЛинии As Integer = 1

            Dim НачальнаяСиреневаяЛиния As Integer = ОтступВерхРезультата + 10

            ' The frame runs from y 65 to 35 px below the top of the last row. For a last row at
            ' 101 the height is 101 − 65 + 35 = 71 and the bottom edge is at 65 + 71 − 1 = 135.
            Dim КонечнаяСиреневаяЛиния As Integer = YY(YY.Count - 1) - НачальнаяСиреневаяЛиния + 35

            Dim КонецСиреневойЛинии As Integer = НачальнаяСиреневаяЛиния + КонечнаяСиреневаяЛиния - ТолщинаСиреневойЛинии
            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойЛевыйОтсечений + 1, НачальнаяСиреневаяЛиния, ОбщееВремяДуэлиИзОкна, ТолщинаСиреневойЛинии)
            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойЛевыйОтсечений + 1, КонецСиреневойЛинии, ОбщееВремяДуэлиИзОкна, ТолщинаСиреневойЛинии)

            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойПравыйОтсечений + 1 - ОбщееВремяДуэлиИзОкна, НачальнаяСиреневаяЛиния, ОбщееВремяДуэлиИзОкна, ТолщинаСиреневойЛинии)
            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойПравыйОтсечений + 1 - ОбщееВремяДуэлиИзОкна, КонецСиреневойЛинии, ОбщееВремяДуэлиИзОкна, ТолщинаСиреневойЛинии)

            'Вертикальные Сиреневые линии
            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойЛевыйОтсечений, НачальнаяСиреневаяЛиния, ТолщинаСиреневойЛинии, КонечнаяСиреневаяЛиния)
            ГО.FillRectangle(Brushes.DarkGray, ДуэлиПростойПравыйОтсечений, НачальнаяСиреневаяЛиния, ТолщинаСиреневойЛинии, КонечнаяСиреневаяЛиния)


        End If

        'НАРИСУЕМ ГЛАВНЫЙ ТАЙМ-ЛАЙН
        If Рисовать.ЛиниюВремени = True Then

            ГО.FillRectangle(Brushes.DarkGray, ГоловнойТаймлайн - 1, ОтступВерхРезультата + 9, 4, СдвигВверхТекстаТаймлайн + 2)
            ГО.FillRectangle(Brushes.GhostWhite, ГоловнойТаймлайн, ОтступВерхРезультата + 10, 2, МаксимальнаяШкала)

            ' Major ticks every 60 px over the full scale height. Ticks within the battle's length
            ' are white and unlabelled here; later ticks are gray and carry a minute label.
            Dim ВремяСмещения As Integer = 0
            For i = ОтступВерхРезультата + 10 To ОтступВерхРезультата + СдвигВверхТекстаТаймлайн + 10 Step 60

                ' Example: a scale of 437 gives a limit of 55 + 437 + 10 = 502. Ticks from 65 to
                ' 485 are white (0–7 min), and from 545 on they are gray, labelled 8 min and up.
                If i < (ОтступВерхРезультата + МаксимальнаяШкала + 10) Then
                    ГО.DrawLine(Pens.GhostWhite, ГоловнойТаймлайн - 6, i, ГоловнойТаймлайн + 9, i)

                Else
                    ГО.DrawLine(Pens.DarkGray, ГоловнойТаймлайн - 6, i, ГоловнойТаймлайн + 9, i)

                    ГО.DrawString(ВремяСмещения & " " & "мин.", ШрифтТехникаДвеСтроки, Brushes.DarkGray, ГоловнойТаймлайн + 14, i - 7)

                End If

                ВремяСмещения += 1
            Next

            ' Minor ticks every 10 px use the same white and gray split.
            For j = ОтступВерхРезультата + 10 To ОтступВерхРезультата + СдвигВверхТекстаТаймлайн + 10 Step 10

                If j < (ОтступВерхРезультата + МаксимальнаяШкала + 10) Then
                    ГО.DrawLine(Pens.GhostWhite, ГоловнойТаймлайн - 3, j, ГоловнойТаймлайн + 5, j)
                Else
                    ГО.DrawLine(Pens.DarkGray, ГоловнойТаймлайн - 3, j, ГоловнойТаймлайн + 5, j)
                End If

            Next
        End If
        'РИСУЕМ СЧЁТ КОМАНД

        If Рисовать.СчётКоманд = True Then
            ' Running score: a victim on the author's team counts for the enemy, and every other
            ' victim counts for the allies, including self and team kills among the enemy.
            Dim НашСчётFor = 0
            Dim ВражескийСчётFor = 0

            For i = 0 To teams
                Dim ИтоговаяПлашка As New Bitmap(114, 31)
                Dim ГО_ИтоговаяПлашка As Graphics = Graphics.FromImage(ИтоговаяПлашка)

                Dim ОчкиТМС() = Split(CountDeath(i), "|")

                If ThisReplay.Author.Team = ОчкиТМС(3) Then
                    ВражескийСчётFor += 1
                Else
                    НашСчётFor += 1
                End If

                ' When the next row shares this line (ID(i + 1) is False), this plate is skipped
                ' so that the shared line shows the score after both kills.
                If i < teams Then
                    Dim пДвевадинии As Boolean = ID(i + 1)

                    If пДвевадинии = False Then
                        ГО_ИтоговаяПлашка.Dispose()
                        ИтоговаяПлашка.Dispose()
                        Continue For
                    End If
                End If


                Using ГО_Подложка As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                    Using двеЛинии As New Bitmap(ПодложкаДвеЛинии)
                        ГО_Подложка.DrawImage(двеЛинии, 1, 1, ИтоговаяПлашка.Width, 31)
                    End Using
                End Using

                ' The leader picks the backdrop: an allied lead draws the ally image shifted 105
                ' px left, and an enemy lead draws the enemy image at 1. A tie draws neither image
                ' and adds the colon instead.
                If НашСчётFor > ВражескийСчётFor Then
                    Using ГО_Победа As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                        Using Победа As New Bitmap(GetBitmap.FromSource("ui_chronicle_win_to_ally.png"))
                            ГО_Победа.DrawImage(Победа, -105, 2, Победа.Width, 28)
                        End Using
                    End Using

                ElseIf НашСчётFor < ВражескийСчётFor Then
                    Using ГО_Победа As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                        Using Победа As New Bitmap(GetBitmap.FromSource("ui_chronicle_win_to_enemy.png"))
                            ГО_Победа.DrawImage(Победа, 1, 2, Победа.Width, 28)
                        End Using
                    End Using
                End If

                Dim ЦентровкаВПлашке As Integer = 57
                Dim РазмерСчётаДуэлиНаиГроков = ГО_ИтоговаяПлашка.MeasureString(НашСчётFor, ШрифтСчёт)
                ' The two numbers are centred 25 px on either side of x 57. For example, a 10 px
                ' wide digit on the left starts at 57 − 25 − 5 = 27.
                Dim ОтступСлеваСчётаДуэли As Integer = ЦентровкаВПлашке - 25 - РазмерСчётаДуэлиНаиГроков.Width / 2
                Dim РазмерСчётаДуэли = ГО_ИтоговаяПлашка.MeasureString(ВражескийСчётFor, ШрифтСчёт)
                Dim ОтступСправаСчётаДуэли As Integer = ЦентровкаВПлашке + 25 - РазмерСчётаДуэли.Width / 2
                Dim РазмерДвоеточия = ГО_ИтоговаяПлашка.MeasureString(":", ШрифтСчёт)
                Dim ОтступСлеваДвоеточия As Integer = ЦентровкаВПлашке - РазмерДвоеточия.Width / 2
                Dim ОтступВерхСчётаДуэли As Integer = 16 - РазмерСчётаДуэлиНаиГроков.Height / 2
                ГО_ИтоговаяПлашка.DrawString(НашСчётFor, ШрифтСчёт, КистьСоюзник, ОтступСлеваСчётаДуэли, ОтступВерхСчётаДуэли)
                ГО_ИтоговаяПлашка.DrawString(ВражескийСчётFor, ШрифтСчёт, КистьПротивник, ОтступСправаСчётаДуэли, ОтступВерхСчётаДуэли)

                If НашСчётFor = ВражескийСчётFor Then ГО_ИтоговаяПлашка.DrawString(":", ШрифтСчёт, КистьОбщая, ОтступСлеваДвоеточия, ОтступВерхСчётаДуэли)
                ГО_ИтоговаяПлашка.Dispose()


                ' The same plate is drawn in both score columns. Using on the existing variable
                ' disposes it afterwards.
                Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
                    Using ИтоговаяПлашка
                        ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступСтолбацГолд, YY(i), ИтоговаяПлашка.Width, ИтоговаяПлашка.Height)
                        ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступСтолбацБрон, YY(i), ИтоговаяПлашка.Width, ИтоговаяПлашка.Height)

                    End Using
                End Using
            Next
        End If

        'НАРИСУЕМ НАЧАЛЬНЫЕ ПЛАШКИ
        If Рисовать.ПлашкиСобытий = True Then

            ' Draws one 400×31 plate per kill. It goes in the allied column, or in the enemy
            ' column when the victim is on the author's team, and a line joins it to the axis at
            ' the kill time.
            For ij = 0 To teams

                Dim ИтоговаяПлашка As New Bitmap(400, 31)
                Dim ГО_ИтоговаяПлашка As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                ГО_ИтоговаяПлашка.SmoothingMode = SmoothingMode.HighQuality

                Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                    Using ДвеЛинии As New Bitmap(ПодложкаДвеЛинии)
                        ГО_ИтоговаяКартинка.DrawImage(ДвеЛинии, 0, 1, 400, 30)
                    End Using
                    Using Красная As New Bitmap(ПодложкаКрасная)
                        ГО_ИтоговаяКартинка.DrawImage(Красная, 0, 1, 400, 30)
                    End Using
                End Using

                Dim СобытиеГроков = New Событие()
                СобытиеГроков = CType(ТипСобытия(ij), Событие)

                Dim KS = СобытиеГроков
                Dim TMB As Boolean = False

                Dim Заголовок1 As String = KS.killerID
                Dim Заголовок2 As String = KS.victimID
                ' When the victim is on the author's team the pair is swapped: the left, flipped
                ' caption shows the victim and the right caption the killer. Otherwise the killer
                ' is on the left and the victim on the right.
                If ThisReplay.Author.Team = KS.victimTeam Then
                    TMB = True
                    Заголовок1 = KS.victimID
                    Заголовок2 = KS.killerID
                End If


                ' When killer and victim are the same, only one caption is drawn: the left one
                ' when TMB is set, the right one otherwise.
                Dim без_фрага As Boolean = False
                If Заголовок1 = Заголовок2 Then без_фрага = True

                Dim первый_союзник As Boolean = True
                Dim первый_противник As Boolean = True


                If без_фрага = True Then
                    If TMB = True Then

                        первый_противник = False

                    Else
                        первый_союзник = False

                    End If
                End If

                Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяПлашка)

                    If первый_союзник = True Then
                        ' Captions are copied and placed at x 0 and x 150 on the plate.
                        Dim БуллетСоюзник As Bitmap = New Bitmap(ПолучитьИконкуСоюзникаДвеСтроки_2021(Заголовок1))
                        Using СоюзникIDД As New Bitmap(БуллетСоюзник)
                            ГО_ИтоговаяКартинка.DrawImage(СоюзникIDД, 0, 1, БуллетСоюзник.Width, БуллетСоюзник.Height)
                        End Using
                    End If

                    If первый_противник = True Then
                        Dim БуллетПротивник As Bitmap = New Bitmap(ПолучитьИконкуПротивникаДвеСтроки_2021(Заголовок2))
                        Using ПротивникIDД As New Bitmap(БуллетПротивник)
                            ГО_ИтоговаяКартинка.DrawImage(ПротивникIDД, 150, 1, БуллетПротивник.Width, БуллетПротивник.Height)
                        End Using
                    End If
                End Using

                Dim ДругОтДруга As Boolean = False
                If KS.victimTeam = KS.killerTeam Then ДругОтДруга = True

                ' Builds minutes and seconds from the stored time. Stored 10437 gives 437; 437 \
                ' 60 = 7 with remainder 17, shown as "7:17". A time of 65 shows "1:05" thanks to
                ' the padded zero.
                Dim ВремяСобытий As Integer = KS.время
                ВремяСобытий -= 10000
                Dim ТекущиеМинуты As Integer = ВремяСобытий \ 60
                Dim ТекущиеСекунды As Integer
                Math.DivRem(ВремяСобытий, 60, ТекущиеСекунды)
                Dim СекундыСтринг As String = ТекущиеСекунды
                If ТекущиеСекунды < 10 Then СекундыСтринг = "0" & СекундыСтринг
                Dim ТекущееВремя = ТекущиеМинуты & ":" & СекундыСтринг


                ' The reason field is converted to Integer. Each listed code selects its own icon
                ' file and caption, and any other code draws no icon.
                Dim ProverkaRamk As Integer = KS.deathReason
                Dim НазваниеРамки As String = ""

                Dim ИконкаПоражения As New Bitmap(27, 27)
                Dim ДобавлятьИконку As Boolean = True
                Dim Размер As Integer = 1
                Dim Селфкидер As Boolean = False


                Select Case ProverkaRamk
                    Case 0
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_0.png"))
                        НазваниеРамки = "Самоуничтожился"
                    Case 1
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_1.png"))
                        НазваниеРамки = "Сгорел"
                    Case 2
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_2.png"))
                        НазваниеРамки = "Затаранился"
                        If TMB Then Селфкидер = True
                    Case 3
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_3.png"))
                        НазваниеРамки = "Разбился"
                        If TMB Then Селфкидер = True
                    Case 5
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_5.png"))
                        НазваниеРамки = "Утопился"
                    Case 7
                        ИконкаПоражения = New Bitmap(GetBitmap.FromSource("ui_chronicle_deathReason_7.png"))
                        НазваниеРамки = "Перевернулся"
                        If TMB Then Селфкидер = True
                    Case Else
                        ДобавлятьИконку = False
                End Select

                Dim СдвигРамки As Integer = 69
                Dim СдвигБулитПоинтВерхWG As Integer = 15
                Dim ПрямойСдвигРамки As Integer = 32
                Dim СдвигИконкиПорядка As Integer = 2


                Dim ЦентровкаНазваниеРамки As Integer = -1
                Dim ЦентрИконкиПрограмма As Integer = 178
                ' A flipped icon is drawn with negative width from x 178 + 27 = 205 back to 178,
                ' so it fills the same 27 px box as an unflipped icon.
                If Селфкидер Then
                    Размер = -1
                    ЦентрИконкиПрограмма += 27
                End If

                Dim ЦветРамки As SolidBrush
                Dim ИконкаКилера As Bitmap


                ' On the author's side, self deaths are yellow, team kills cyan and kills by the
                ' other team red; on the other side the last case is green instead. Only self
                ' deaths keep a reason caption, and it becomes ЭТО ДЕЗЕРТИР (АФК) when the death
                ' falls in the last two units of the battle.
                If TMB Then
                    If ДругОтДруга = True Then
                        If без_фрага Then
                            ЦветРамки = КистьСелфКилл
                            ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_ally_gray.png"))
                            ' Example: with a scale of 437, a self death at 436 is past 435 and
                            ' gets the АФК caption.
                            If ВремяСобытий > (МаксимальнаяШкала - 2) Then
                                НазваниеРамки = "ЭТО ДЕЗЕРТИР (АФК)"
                            End If

                        Else
                            НазваниеРамки = ""
                            ЦветРамки = КистьТимКилл
                            ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_ally_team.png"))


                        End If

                        ' On this side a non-empty caption starts at x 232. A value of −1 means no
                        ' caption is drawn.
                        If НазваниеРамки.Count > 0 Then ЦентровкаНазваниеРамки = 232
                    Else
                        ЦветРамки = КистьПротивник
                        ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_ally_gray.png"))
                    End If

                Else
                    ЦентрИконкиПрограмма = 192
                    If ДругОтДруга = True Then
                        If без_фрага Then
                            ЦветРамки = КистьСелфКилл
                            ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_enemy_gray.png"))

                            If ВремяСобытий > (МаксимальнаяШкала - 2) Then
                                НазваниеРамки = "ЭТО ДЕЗЕРТИР (АФК)"
                            End If

                        Else
                            НазваниеРамки = ""
                            ЦветРамки = КистьТимКилл
                            ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_enemy_team.png"))
                        End If

                        ' On the other side the caption is right-aligned to end at x 168.
                        If НазваниеРамки.Count > 0 Then
                            Dim РазмерНазваниеРамки = ГО_ИтоговаяПлашка.MeasureString(НазваниеРамки, ШрифтТехникаДвеСтроки)
                            ЦентровкаНазваниеРамки = 168 - РазмерНазваниеРамки.Width
                        End If

                    Else
                        ЦветРамки = КистьСоюзник
                        ИконкаКилера = New Bitmap(GetBitmap.FromSource("ui_chronicle_death_enemy_gray.png"))
                    End If

                    СдвигРамки = 235
                    СдвигБулитПоинтВерхWG = -15

                    ' The time is right-aligned to end at x 368, and the killer icon moves to x
                    ' 370 at the plate's right end.
                    Dim РазмерВремя = ГО_ИтоговаяПлашка.MeasureString(ТекущееВремя, ШрифтТехникаДвеСтроки)
                    ПрямойСдвигРамки = 368 - РазмерВремя.Width
                    СдвигИконкиПорядка = 370
                End If

                If ДобавлятьИконку = True Then

                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                        Using ИконкаПоражения
                            ГО_ИтоговаяКартинка.DrawImage(ИконкаПоражения, ЦентрИконкиПрограмма, 1, ИконкаПоражения.Width * Размер, ИконкаПоражения.Height)
                        End Using
                    End Using
                End If

                If ЦентровкаНазваниеРамки > 0 Then ГО_ИтоговаяПлашка.DrawString(НазваниеРамки, ШрифтТехникаДвеСтроки, ЦветРамки, ЦентровкаНазваниеРамки, 8)

                ' Two crossed lines form the mark between the captions. In the allied column they
                ' run from (220, 27) to (330, 3) and from (235, 3) to (315, 27); in the enemy
                ' column the same shape spans x 69–179.
                Dim ИксНачалаРамки As Integer = СдвигРамки + СдвигБулитПоинтВерхWG
                Dim ИксКонцаРамки As Integer = СдвигРамки + 95
                Dim ИксРазворотаРамки As Integer = ИксКонцаРамки + СдвигБулитПоинтВерхWG


                ' Each line is drawn 3 px wide in black first, then 2 px wide in the row colour on
                ' top, leaving a dark outline.
                Using ПероКонтура As New Pen(КистьТипМашиныBack, 3), ПероРамки As New Pen(ЦветРамки, 2)
                    ГО_ИтоговаяПлашка.DrawLine(ПероКонтура, ИксНачалаРамки, 27, ИксКонцаРамки, 3)
                    ГО_ИтоговаяПлашка.DrawLine(ПероРамки, ИксНачалаРамки, 27, ИксКонцаРамки, 3)
                    ГО_ИтоговаяПлашка.DrawLine(ПероКонтура, СдвигРамки, 3, ИксРазворотаРамки, 27)
                    ГО_ИтоговаяПлашка.DrawLine(ПероРамки, СдвигРамки, 3, ИксРазворотаРамки, 27)
                End Using
                ГО_ИтоговаяПлашка.DrawString(ТекущееВремя, ШрифтТехникаДвеСтроки, ЦветРамки, ПрямойСдвигРамки, 15)

                Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяПлашка)
                    Using ИконкаКилера
                        ГО_ИтоговаяКартинка.DrawImage(ИконкаКилера, СдвигИконкиПорядка, 2, 28, 27)
                    End Using
                End Using


                ' The plate's x position: the allied column, or the enemy column when TMB is set.
                Dim Верх As Integer = ДуэлиСтолбецСоюзник

                If TMB Then Верх = ДуэлиСтолбецПротивник

                Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)
                    Using Плашка As New Bitmap(ИтоговаяПлашка)
                        ГО_ИтоговаяКартинка.DrawImage(Плашка, Верх, YY(ij), ИтоговаяПлашка.Width, ИтоговаяПлашка.Height)
                    End Using
                End Using
                ГО_ИтоговаяПлашка.Dispose()
                ИтоговаяПлашка.Dispose()

                'Линии событий
                Dim ВерхЛинииТекущегоВремени As Integer = YY(ij) + 15
                ' The line runs from the plate's vertical middle (row y + 15) to the kill time on
                ' the axis at 55 + 9 + time. A row at 101 with time 437 gives a line from y 116 to
                ' y 501.
                Dim НижняяЛинииТекущегоВремени As Integer = ОтступВерхРезультата + 9 + ВремяСобытий
                If ВерхЛинииТекущегоВремени > НижняяЛинииТекущегоВремени Then НижняяЛинииТекущегоВремени += 1

                Dim ЛинииСобытийИксЗакрепления As Integer
                ' The line starts at the enemy column's left edge (1092) for victims on the
                ' author's team, otherwise at the allied plates' right edge (812). It ends one
                ' pixel left of the axis.
                If ThisReplay.Author.Team = KS.victimTeam Then
                    ЛинииСобытийИксЗакрепления = ОбщееВремяГоловногоТаймлайн
                Else
                    ЛинииСобытийИксЗакрепления = НачалоГоловногоТаймлайн
                End If
                ' Mutual kills across teams draw a 4 px line in one team colour under a 2 px line
                ' in the other, giving a two-toned line. Same-team or self rows draw a single line
                ' in the row colour.
                If KS.взаимно = True Then

                    Dim PenКилл As Pen

                    Dim PenДобивание As Pen
                    Dim PenДобитый As Pen

                    PenКилл = New Pen(ЦветРамки, 2)

                    PenДобивание = New Pen(ЦветРамки, 2)

                    PenДобитый = New Pen(ЦветРамки, 4)
                    If ДругОтДруга = False And без_фрага = False Then

                        If TMB Then

                            PenКилл = New Pen(КистьСоюзник, 2)
                            PenДобивание = New Pen(КистьСоюзник, 2)
                            PenДобитый = New Pen(КистьПротивник, 4)

                        Else
                            PenКилл = New Pen(КистьПротивник, 2)
                            PenДобитый = New Pen(КистьСоюзник, 4)

                            PenДобивание = New Pen(КистьПротивник, 2)

                        End If

                        ГО.DrawLine(PenДобитый, ЛинииСобытийИксЗакрепления, ВерхЛинииТекущегоВремени, ГоловнойТаймлайн - 1, НижняяЛинииТекущегоВремени)
                        ГО.DrawLine(PenДобивание, ЛинииСобытийИксЗакрепления, ВерхЛинииТекущегоВремени, ГоловнойТаймлайн - 1, НижняяЛинииТекущегоВремени)

                    Else
                        ГО.DrawLine(PenКилл, ЛинииСобытийИксЗакрепления, ВерхЛинииТекущегоВремени, ГоловнойТаймлайн - 1, НижняяЛинииТекущегоВремени)
                    End If
                    ГО.DrawEllipse(PenКилл, ГоловнойТаймлайн - 2, ОтступВерхРезультата + 7 + ВремяСобытий, 5, 5)
                Else
                    ' Non-mutual kills draw one 2 px line: red on the author's side, green on the
                    ' other, or the row colour for team and self kills. A 5 px circle marks the
                    ' time on the axis.
                    Dim PenЖертва As Pen

                    PenЖертва = New Pen(ЦветРамки, 2)
                    If ДругОтДруга = False And без_фрага = False Then


                        If TMB Then

                            PenЖертва = New Pen(КистьПротивник, 2)
                        Else
                            PenЖертва = New Pen(КистьСоюзник, 2)


                        End If

                    End If

                    ГО.DrawLine(PenЖертва, ЛинииСобытийИксЗакрепления, ВерхЛинииТекущегоВремени, ГоловнойТаймлайн - 1, НижняяЛинииТекущегоВремени)
                    ГО.DrawEllipse(PenЖертва, ГоловнойТаймлайн - 2, ОтступВерхРезультата + 7 + ВремяСобытий, 5, 5)

                End If
            Next
        End If

        ' These labels are drawn after the event lines, so the labels within the battle's length
        ' paint over any line that crosses them. The label for 0 is skipped.
        If Рисовать.ЛиниюВремени = True Then

            Dim СтолбацНумераВремени As Integer = 0

            For ik = ОтступВерхРезультата + 10 To ОтступВерхРезультата + СдвигВверхТекстаТаймлайн + 10 Step 60

                If ik < (ОтступВерхРезультата + МаксимальнаяШкала + 10) Then
                    If СтолбацНумераВремени > 0 Then
                        ГО.DrawString(СтолбацНумераВремени & " " & "мин.", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ГоловнойТаймлайн + 14, ik - 7)
                    End If
                End If

                СтолбацНумераВремени += 1
            Next


            ' Places the result block 5 px above the last row's top, one row lower when there are
            ' fewer than 30 rows, and lower still, 15 px above the battle end, when that end is
            ' further down. Example: a last row at 380 with 10 rows gives 406; the battle end at
            ' 502 is lower, so the block goes to 487.
            Dim YYY As Integer = YY(YY.Count - 1) - 5
            If YY.Count < 30 Then
                YYY += 31
            End If

            Dim ГоловнойТаймлайнПрямой As Integer = ГоловнойТаймлайн
            ' The y where the white bar ends on the axis.
            Dim TheinNumber As Integer = ОтступВерхРезультата + МаксимальнаяШкала + 10

            If TheinNumber > YYY Then
                YYY = TheinNumber - 15
            End If


            Dim СдвигОтГлавнойСтрелке As Integer = ГоловнойТаймлайн - 50
            Dim ПравыйБолтМеткиВремени As Integer = YYY + 20

            ' A white pointer runs from 50 px left of the axis, 20 px below the block's top, to
            ' the battle end on the axis.
            Dim ПеромЧёрным As New Pen(New SolidBrush(Color.White), 2)
            ГО.DrawLine(ПеромЧёрным, СдвигОтГлавнойСтрелке, ПравыйБолтМеткиВремени, ГоловнойТаймлайнПрямой, TheinNumber)

            ' The result text is right-aligned to end at x 902 and outlined by black copies offset
            ' by one pixel. The duration starts at x 912. The small detail line starts at the
            ' result's left x instead of being aligned on its own.
            Dim ПрямойСдвиг_0 As SizeF = ГО.MeasureString(РезультатРеплея, ШрифтСчёт)
            Dim планируемВерх_0 As Integer = СдвигОтГлавнойСтрелке - ПрямойСдвиг_0.Width
            Dim Ява_0 = YYY + 1
            Dim Икс_72 = СдвигОтГлавнойСтрелке + 10
            Dim КонечныйРазмерТипТакSilk As Font = Шрифты.Использовать_Cuprum_Regular(15)
            Dim КонечныйРазмерЗаголовкаШрифт As Font = Шрифты.Использовать_Cuprum_Regular(13)
            Dim КонечныйРазмерТипМаленькийТAWG As Font = Шрифты.Использовать_Cuprum_Regular(8)

            ГО.DrawString(РезультатРеплея, КонечныйРазмерТипТакSilk, Brushes.Black, планируемВерх_0 - 1, YYY + 9)
            ГО.DrawString(РезультатРеплея, КонечныйРазмерТипТакSilk, Brushes.Black, планируемВерх_0 + 1, YYY + 11)
            ГО.DrawString(РезультатРеплея, КонечныйРазмерТипТакSilk, Brushes.Black, планируемВерх_0 - 1, YYY + 11)
            ГО.DrawString(РезультатРеплея, КонечныйРазмерТипТакSilk, Brushes.Black, планируемВерх_0 - 1, YYY + 9)
            ГО.DrawString(РезультатРеплея, КонечныйРазмерТипТакSilk, Brushes.GhostWhite, планируемВерх_0, YYY + 10)

            ГО.DrawString(Продолжительность, КонечныйРазмерЗаголовкаШрифт, Brushes.Black, Икс_72 - 1, Ява_0 + 9)
            ГО.DrawString(Продолжительность, КонечныйРазмерЗаголовкаШрифт, Brushes.Black, Икс_72 + 1, Ява_0 + 11)
            ГО.DrawString(Продолжительность, КонечныйРазмерЗаголовкаШрифт, Brushes.Black, Икс_72 - 1, Ява_0 + 11)
            ГО.DrawString(Продолжительность, КонечныйРазмерЗаголовкаШрифт, Brushes.Black, Икс_72 - 1, Ява_0 + 9)
            ГО.DrawString(Продолжительность, КонечныйРазмерЗаголовкаШрифт, Brushes.GhostWhite, Икс_72, Ява_0 + 10)

            ГО.DrawString(ПодробныйРезультатРеплея, КонечныйРазмерТипМаленькийТAWG, Brushes.Black, планируемВерх_0, YYY + 29)
            ГО.DrawString(ПодробныйРезультатРеплея, КонечныйРазмерТипМаленькийТAWG, Brushes.Black, планируемВерх_0, YYY + 31)
            ГО.DrawString(ПодробныйРезультатРеплея, КонечныйРазмерТипМаленькийТAWG, Brushes.Black, планируемВерх_0 + 2, YYY + 29)
            ГО.DrawString(ПодробныйРезультатРеплея, КонечныйРазмерТипМаленькийТAWG, Brushes.Black, планируемВерх_0 + 2, YYY + 31)
            ГО.DrawString(ПодробныйРезультатРеплея, КонечныйРазмерТипМаленькийТAWG, Brushes.GhostWhite, планируемВерх_0 + 1, YYY + 30)
        End If

        ' Each top list takes the last three entries of its sorted list, highest first, draws a
        ' header and then one 32 px row per entry at x 35, and leaves 17 px before the next list.
        ' An empty list is skipped entirely, so the lists after it move up.
        If Рисовать.БлокТопов = True Then

            ' The lists start at the column-header height, y 46.
            Dim ОтступТоповаяезание As Integer = ОтступВерхБуллетПоинтов
            Dim ОтступДляТоповДуше As Integer = 35
            Dim ОтступХэдерЗаголовка As Integer = 17
            Dim ОтступЧутьТопы As Integer = 32

            '---ТОП ПО ЧЁРНОМУ УРОНУ---------------------------------------------------------------------------------------------------------

            If ОбщийУрон.Count > 0 Then

                Dim Фильтрованный_Топ As New ArrayList

                Фильтрованный_Топ.Add(ОбщийУрон(ОбщийУрон.Count - 1))
                If ОбщийУрон.Count > 1 Then
                    Фильтрованный_Топ.Add(ОбщийУрон(ОбщийУрон.Count - 2))
                End If
                If ОбщийУрон.Count > 2 Then
                    Фильтрованный_Топ.Add(ОбщийУрон(ОбщийУрон.Count - 3))
                End If


                ГО.DrawString("Топ-" & Фильтрованный_Топ.Count & " по урону", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание += 20

                ' Rows are built by ПолучитьКартинкуТопа_2021 and copied onto the canvas.
                For i = 0 To Фильтрованный_Топ.Count - 1
                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТопа_2021(Фильтрованный_Топ(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using
                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If


            '---ТОП ПО УРОНУДНЕЙ ЗАЛИВКИ---------------------------------------------------------------------------------------------------------

            If ПереданоУрома.Count > 0 Then

                Dim Фильтрованный_Топ As New ArrayList

                Фильтрованный_Топ.Add(ПереданоУрома(ПереданоУрома.Count - 1))
                If ПереданоУрома.Count > 1 Then
                    Фильтрованный_Топ.Add(ПереданоУрома(ПереданоУрома.Count - 2))
                End If
                If ПереданоУрома.Count > 2 Then
                    Фильтрованный_Топ.Add(ПереданоУрома(ПереданоУрома.Count - 3))
                End If

                ГО.DrawString("Топ-" & Фильтрованный_Топ.Count & " по ассиссту", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание = ОтступТоповаяезание + 20

                For i = 0 To Фильтрованный_Топ.Count - 1

                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТопа_2021(Фильтрованный_Топ(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using

                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If

            '---ТОП ПО ФРАГАМ---------------------------------------------------------------------------------------------------------

            If ОбщиеФраги.Count > 0 Then
                Dim Фильтрованный_Топ As New ArrayList

                Фильтрованный_Топ.Add(ОбщиеФраги(ОбщиеФраги.Count - 1))
                If ОбщиеФраги.Count > 1 Then
                    Фильтрованный_Топ.Add(ОбщиеФраги(ОбщиеФраги.Count - 2))
                End If
                If ОбщиеФраги.Count > 2 Then
                    Фильтрованный_Топ.Add(ОбщиеФраги(ОбщиеФраги.Count - 3))
                End If


                ГО.DrawString("Топ-" & Фильтрованный_Топ.Count & " по фрагам", ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание = ОтступТоповаяезание + 20

                For i = 0 To Фильтрованный_Топ.Count - 1
                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТопа_2021(Фильтрованный_Топ(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using

                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If

            '---ТОП ПО ЗАХВАТУ---------------------------------------------------------------------------------------------------------

            If ОчковЗахватаБазы.Count > 0 Then
                Dim Фильтрованный_Топ As New ArrayList

                Фильтрованный_Топ.Add(ОчковЗахватаБазы(ОчковЗахватаБазы.Count - 1))

                If (ОчковЗахватаБазы.Count > 1) Then
                    Фильтрованный_Топ.Add(ОчковЗахватаБазы(ОчковЗахватаБазы.Count - 2))
                End If


                If (ОчковЗахватаБазы.Count > 2) Then
                    Фильтрованный_Топ.Add(ОчковЗахватаБазы(ОчковЗахватаБазы.Count - 3))
                End If

                ' Header text: a single entry gets the singular title, a list shown in full gets
                ' the plural title without a count, and otherwise the header reads "Топ-3 из N".
                ' Five capturers give "Топ-3 из 5"; two give the plural title.
                Dim ТекстЗаголовка = "Топ-" & Фильтрованный_Топ.Count & " из " & ОчковЗахватаБазы.Count & " захватчиков базы"

                If Фильтрованный_Топ.Count = 1 Then
                    ТекстЗаголовка = "Захватчик базы"
                ElseIf ОчковЗахватаБазы.Count = Фильтрованный_Топ.Count Then
                    ТекстЗаголовка = "Захватчики базы"
                End If
                ГО.DrawString(ТекстЗаголовка, ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание = ОтступТоповаяезание + 20

                For i = 0 To Фильтрованный_Топ.Count - 1
                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТопа_2021(Фильтрованный_Топ(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using

                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If


            '---ТОП ПО ЗАЩИТЕ---------------------------------------------------------------------------------------------------------

            If СбитоОчковЗахватаБазы.Count > 0 Then

                Dim Фильтрованный_Топ As New ArrayList

                Фильтрованный_Топ.Add(СбитоОчковЗахватаБазы(СбитоОчковЗахватаБазы.Count - 1))

                If (СбитоОчковЗахватаБазы.Count > 1) Then
                    Фильтрованный_Топ.Add(СбитоОчковЗахватаБазы(СбитоОчковЗахватаБазы.Count - 2))

                End If
                If (СбитоОчковЗахватаБазы.Count > 2) Then
                    Фильтрованный_Топ.Add(СбитоОчковЗахватаБазы(СбитоОчковЗахватаБазы.Count - 3))
                End If
                ' Follows the same header rules as the capture list.
                Dim ТекстЗаголовка = "Топ-" & Фильтрованный_Топ.Count & " из " & СбитоОчковЗахватаБазы.Count & " защитников базы"

                If Фильтрованный_Топ.Count = 1 Then
                    ТекстЗаголовка = "Защитник базы"
                ElseIf СбитоОчковЗахватаБазы.Count = Фильтрованный_Топ.Count Then
                    ТекстЗаголовка = "Защитники базы"
                End If
                ГО.DrawString(ТекстЗаголовка, ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание = ОтступТоповаяезание + 20

                For i = 0 To Фильтрованный_Топ.Count - 1
                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТопа_2021(Фильтрованный_Топ(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using

                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If


            '---ТВОРЦЫ ТИМНЫХ УБИЙСТВ---------------------------------------------------------------------------------------------------------

            If ТимКиллы.Count > 0 Then

                ГО.DrawString("Тимкиллеры", ШрифтТехникаДвеСтроки, КистьТимКилл, ОтступДляТоповДуше + 30, ОтступТоповаяезание)

                ОтступТоповаяезание = ОтступТоповаяезание + 20

                ' All team killers are listed, not only three, each built by
                ' ПолучитьКартинкуТимКиллера_2021.
                For i = 0 To ТимКиллы.Count - 1

                    Dim ИтоговаяКартинкаТоп = New Bitmap(ПолучитьКартинкуТимКиллера_2021(ТимКиллы(i)))
                    Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

                        Using ИтоговаяПлашка As New Bitmap(ИтоговаяКартинкаТоп)
                            ГО_ИтоговаяКартинка.DrawImage(ИтоговаяПлашка, ОтступДляТоповДуше, ОтступТоповаяезание, ИтоговаяКартинкаТоп.Width, ИтоговаяКартинкаТоп.Height)
                        End Using

                    End Using

                    ОтступТоповаяезание = ОтступТоповаяезание + ОтступЧутьТопы
                Next
                ОтступТоповаяезание = ОтступТоповаяезание + ОтступХэдерЗаголовка
            End If

        End If


        'НАРИСУЕМ МИНИКАРТУ И дату боя

        Dim ii_2 As New Cls_РисованиеИнтерфейса
        ' The minimap comes from a separate drawing class. It is scaled to 250×250 at x 25, with
        ' its top 280 px above the form's bottom edge.
        Dim bmp As Bitmap = ii_2.ПолучитьМиникарту

        Dim MiniMapY As Integer = Size.Height - НачалоДуэлиИзОкна - 30
        Dim MiniMapX As Integer = 25

        Using ГО_ИтоговаяКартинка As Graphics = Graphics.FromImage(ИтоговаяКартинка)

            Using ИконкаМиникарты As New Bitmap(bmp)
                ГО_ИтоговаяКартинка.DrawImage(ИконкаМиникарты, 25, MiniMapY, НачалоДуэлиИзОкна, НачалоДуэлиИзОкна)
            End Using
        End Using

        Dim РазмерРисунка = ГО.MeasureString(НазваниеКарты, ШрифтТехникаДвеСтроки)
        ' The map title is centred over the minimap's width, shifted 8 px right, 18 px above the
        ' minimap. For example, a 150 px title starts at 25 + 50 + 8 = 83.
        Dim ИксСмещенияТекстаПодКартой As Integer = MiniMapX + (НачалоДуэлиИзОкна - РазмерРисунка.Width) / 2 + 8


        ГО.DrawString(НазваниеКарты, ШрифтТехникаДвеСтроки, Brushes.GhostWhite, ИксСмещенияТекстаПодКартой, MiniMapY - 18)

        ' The finished canvas becomes the form background; nothing more is drawn on it after this
        ' point.
        Me.BackgroundImage = ИтоговаяКартинка

        ' The route layer goes into PictureBox_Routes, which sits over the canvas with a
        ' transparent back colour.
        If ThisReplay.BinaryPart.IsProcessed Then
            PictureBox_Routes.BackgroundImage = ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя
        End If


    End Sub

    ''' <summary>
    ''' The parsed form of one CountDeath row. Rows are stored in ТипСобытия in the same order, and
    ''' the kill plates read them back by index alongside YY and ID.
    ''' </summary>
    Private Class Событие
        Public Property deathReason As String

        Public Property killerID As String

        Public Property killerTeam As String

        Public Property victimID As String

        Public Property victimTeam As String

        ''' <summary>
        ''' True when the reverse kill exists at the same time, or when killer and victim are the
        ''' same.
        ''' </summary>
        Public Property взаимно As Boolean

        ''' <summary>
        ''' Keeps the 10000 offset; callers subtract it before using the value as a time.
        ''' </summary>
        Public Property время As Integer

    End Class
End Class
End Namespace
