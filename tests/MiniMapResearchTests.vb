''' <summary>
''' frm_DEV_MiniMapResearch opened directly on a screenshot picture, driven through its own buttons
''' and its picture-click handler.
''' </summary>
Public Class MiniMapResearchTests

    ''' <summary>
    ''' Exact colours, so that GetPixel results below can be compared with Assert.Equal.
    ''' </summary>
    Private Shared ReadOnly Рамка As Color = Color.FromArgb(255, 40, 40, 40)
    Private Shared ReadOnly Карта As Color = Color.FromArgb(255, 90, 160, 60)

    ''' <summary>
    ''' Opens the form on a 900×900 shot: a dark frame around the map at 100..800. Mono has no
    ''' OleDb, so Load stops at the database check with the database code's own error; the test
    ''' then goes on as Load would, into crop mode.
    ''' </summary>
    Private Shared Function ОткрытьНаКартинке() As frm_DEV_MiniMapResearch
        Dim снимок As New Bitmap(900, 900)
        Using g = Graphics.FromImage(снимок)
            g.Clear(Рамка)
            ' The map is the 700 px square from (100, 100) to (800, 800); everything else is
            ' frame.
            g.FillRectangle(New SolidBrush(Карта), 100, 100, 700, 700)
        End Using
        ' The shot is set before the form is created and shown.
        s_image.sourceImage = снимок
        Dim ошибки As New List(Of Exception)
        ' Catches exceptions raised on the UI thread only for the time of Show, so the error from
        ' Load is collected instead of failing the run.
        Dim обработчик As Threading.ThreadExceptionEventHandler = Sub(s, e) ошибки.Add(e.Exception)
        AddHandler Application.ThreadException, обработчик
        Dim ф As New frm_DEV_MiniMapResearch
        ф.Show()
        RemoveHandler Application.ThreadException, обработчик
        ' Exactly one error is expected, a TypeInitializationException for source.БД_объектов.
        Assert.Equal("source.БД_объектов", Assert.IsType(Of TypeInitializationException)(Assert.Single(ошибки)).TypeName)
        ф.ПереключитьсяВРежимОбрезки()
        Return ф
    End Function

    Private Shared Function Клик(x As Integer, y As Integer) As MouseEventArgs
        ' A single left click at (x, y) in the picture's coordinates.
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ''' <summary>
    ''' Arms the left-top corner and clicks the map's corner, does the same for the right-bottom
    ''' corner at (800, 800), then applies the crop.
    ''' </summary>
    Private Shared Sub ОбрезатьПоКарте(ф As frm_DEV_MiniMapResearch)
        ф.Btn_LeftTop_Select.PerformClick()
        ф.КликПоКартинке_иРедактировать(Клик(100, 100))
        ф.Btn_RightBottom_Select.PerformClick()
        ф.КликПоКартинке_иРедактировать(Клик(800, 800))
        ф.Btn_DoCut.PerformClick()
    End Sub

    ''' <summary>Closes as the screenshoter does, leaving the game client alone.</summary>
    Private Shared Sub Закрыть(ф As frm_DEV_MiniMapResearch)
        ф.неУбиватьWot = True
        ф.Close()
    End Sub

    <Fact>
    Public Sub КнопкиУглов_иПрименитьОбрезку_ОбрезаютКартинкуПоКарте()
        НаПотокеОкон(Sub()
                         Dim ф = ОткрытьНаКартинке()
                         ' Before cropping, (880, 880) still lies in the dark frame.
                         Assert.Equal(Рамка, DirectCast(ф.PictureBox1.BackgroundImage, Bitmap).GetPixel(880, 880))
                         ' In crop mode the editing group is disabled until the crop is applied.
                         Assert.False(ф.GroupBox1.Enabled)
                         ф.Btn_LeftTop_Select.PerformClick()
                         ф.КликПоКартинке_иРедактировать(Клик(100, 100))
                         ф.Btn_RightBottom_Select.PerformClick()
                         ф.КликПоКартинке_иРедактировать(Клик(800, 800))
                         ' A corner armed when the crop is applied is dropped: the next click leaves the picture as it is.
                         ф.Btn_LeftTop_Select.PerformClick()
                         ф.Btn_DoCut.PerformClick()
                         ф.КликПоКартинке_иРедактировать(Клик(300, 300))
                         Dim обрезка = DirectCast(ф.PictureBox1.BackgroundImage, Bitmap)
                         ' Both (10, 10) and (880, 880) now read as map colour, including a point
                         ' that was frame before, so the frame is gone from the picture.
                         Assert.Equal(Карта, обрезка.GetPixel(10, 10))
                         Assert.Equal(Карта, обрезка.GetPixel(880, 880))
                         Assert.False(ф.Btn_DoCut.Visible)
                         Assert.False(ф.Btn_LeftTop_Select.Visible)
                         ' Applying the crop enables the editing groups.
                         Assert.True(ф.GroupBox1.Enabled AndAlso ф.GroupBox4.Enabled AndAlso ф.GroupBox_RepairDots.Enabled)
                         ' No overlay has been drawn yet, so the picture box has only its
                         ' background image.
                         Assert.Null(ф.PictureBox1.Image)
                         Закрыть(ф)
                     End Sub)
    End Sub

    <Fact>
    Public Sub КаждаяКнопкаМетки_СтавитМеткуТуда_КудаЩёлкнули()
        ' Maps each button name's suffix to the prefix its label shows; the click's coordinates
        ' follow the prefix.
        Dim метки As New Dictionary(Of String, String) From {
            {"t1_респ2", "1-r2"}, {"t1_респ3", "1-r3"}, {"t1_респ4", "1-r4"},
            {"t2_База", "2-bc"}, {"t2_База1", "2-bc1"}, {"t2_База2", "2-bc2"}, {"t2_База3", "2-bc3"},
            {"t2_респ1", "2-r1"}, {"t2_респ2", "2-r2"}, {"t2_респ3", "2-r3"}, {"t2_респ4", "2-r4"},
            {"neutral_База", "0-bg"}, {"neutral_База1", "0-bg1"}, {"neutral_База2", "0-bg2"}, {"neutral_База3", "0-bg3"}}
        ' Repair bases 1 to 16 all share the "0-rep" prefix with their number.
        For номер = 1 To 16
            метки.Add("рембаза_" & номер, "0-rep" & номер)
        Next
        ' Frontline objects of team 1 are stored under "2-", those of team 2 under "1-".
        For Each буква In "ABCDEF"
            метки.Add("t1_База_" & буква, "2-flb" & LCase(буква))
            метки.Add("t2_База_" & буква, "1-flb" & LCase(буква))
        Next
        ' Artillery batteries take the same swapped "2-"/"1-" prefixes as the frontline bases,
        ' with their number in place of a letter.
        For номер = 1 To 5
            метки.Add("t1_Артбатарея_" & номер, "2-flb" & номер)
            метки.Add("t2_Артбатарея_" & номер, "1-flb" & номер)
        Next
        НаПотокеОкон(Sub()
                         Dim ф = ОткрытьНаКартинке()
                         ОбрезатьПоКарте(ф)
                         Dim н = 0
                         For Each метка In метки
                             ' Controls.Find searches child controls at any depth, and Single
                             ' requires exactly one match per name.
                             Dim кнопка = DirectCast(ф.Controls.Find("Btn_" & метка.Key, True).Single, Button)
                             ' The neutral labels' names use "neutal"; the buttons' names use
                             ' "neutral".
                             Dim надпись = ф.Controls.Find("Lbl_" & метка.Key.Replace("neutral", "neutal"), True).Single
                             кнопка.PerformClick()
                             ' Each mark gets its own spot: x grows by 15 and y falls by 14 per
                             ' mark, so the first is at (20, 880) and the third at (50, 852).
                             Dim x = 20 + н * 15, y = 880 - н * 14
                             ф.КликПоКартинке_иРедактировать(Клик(x, y))
                             ' The label shows the prefix, then x and y joined by dashes, e.g.
                             ' "1-r2-20-880" for the first mark.
                             Assert.Equal(метка.Value & "-" & x & "-" & y, надпись.Text)
                             ф.Button_ЗавершитьКорректировку.PerformClick()
                             н += 1
                         Next
                         ' A second press disarms the button and clears its label; the next click places nothing.
                         ф.Btn_t2_респ1.PerformClick()
                         ф.Btn_t2_респ1.PerformClick()
                         ф.КликПоКартинке_иРедактировать(Клик(50, 50))
                         ' After the second press the label is empty, and the click at (50, 50)
                         ' does not fill it.
                         Assert.Equal("", ф.Lbl_t2_респ1.Text)
                         Закрыть(ф)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ПодгрузкаИзХардкода_иИмитацияКоманд()
        ' Reads the marker pictures from the form's assembly resources, to compare with what the
        ' imitation draws.
        Dim ресурсы As New Resources.ResourceManager("My.Resources", GetType(frm_DEV_MiniMapResearch).Assembly)
        ' The colour of a marker picture is taken at its pixel (12, 12).
        Dim цвет = Function(имя As String) DirectCast(ресурсы.GetObject(имя), Bitmap).GetPixel(12, 12)
        ' The shared current replay is replaced for this test and restored in Finally, even if the
        ' test fails.
        Dim прежний = Mod_MyReplays.ThisReplay
        Mod_MyReplays.ThisReplay = New Cls_WR__CurrentReplay
        ' Four entries. "9-xx" matches none of the labels, and "2-flba" is team 1's frontline base
        ' A under the swapped prefix.
        Mod_MyReplays.ThisReplay.Arena.MapPrefs.СтрокаОбъектов = "2-flba-300-300|9-xx-1-1|1-bc-100-100|0-rep5-500-500"
        Try
            НаПотокеОкон(Sub()
                             Dim ф = ОткрытьНаКартинке()
                             ОбрезатьПоКарте(ф)
                             ф.Lbl_t2_респ4.Text = "2-r4-1-1"
                             ф.Button_ПодгрузитьИзХардкода.PerformClick()
                             Assert.Equal("1-bc-100-100", ф.Lbl_t1_База.Text)
                             Assert.Equal("2-flba-300-300", ф.Lbl_t1_База_A.Text)
                             ' The collected string leaves out "9-xx", and also the value typed
                             ' into Lbl_t2_респ4 before loading.
                             Assert.Equal("1-bc-100-100|0-rep5-500-500|2-flba-300-300", ф.СобратьСтрокуИзВыбранного())

                             ф.Btn_t1_imitate.PerformClick()
                             Dim слой = DirectCast(ф.PictureBox1.Image, Bitmap)
                             ' For team 1 its base is drawn with the "_g" picture and the
                             ' frontline base with "_r".
                             Assert.Equal(цвет("bc_g"), слой.GetPixel(100, 100))
                             Assert.Equal(цвет("flba_r"), слой.GetPixel(300, 300))
                             Assert.Equal(цвет("rep"), слой.GetPixel(500, 500))
                             ' Where no object lies, the layer stays fully transparent.
                             Assert.Equal(0, слой.GetPixel(700, 700).A)
                             ф.Btn_t2_imitate.PerformClick()
                             слой = DirectCast(ф.PictureBox1.Image, Bitmap)
                             ' Team 2's imitation swaps the two variants at the same points.
                             Assert.Equal(цвет("bc_r"), слой.GetPixel(100, 100))
                             Assert.Equal(цвет("flba_g"), слой.GetPixel(300, 300))
                             ф.Btn_delete_imitate.PerformClick()
                             ' Deleting the imitation leaves the picture box with no overlay.
                             Assert.Null(ф.PictureBox1.Image)
                             Закрыть(ф)
                         End Sub)
        Finally
            Mod_MyReplays.ThisReplay = прежний
        End Try
    End Sub

    <Fact>
    Public Sub ПодгрузкаИзБД_иСохранение_ИдутВКодБазы_аФормаОстаётсяПриОшибке()
        НаПотокеОкон(Sub()
                         Dim ф = ОткрытьНаКартинке()
                         ОбрезатьПоКарте(ф)
                         ф.Lbl_t1_База.Text = "1-bc-100-100"
                         ' Both buttons reach the database code, whose type initializer fails, and
                         ' the exception comes out of PerformClick.
                         Assert.Equal("source.БД_объектов", Assert.Throws(Of TypeInitializationException)(Sub() ф.Button_ПодгрузитьИзБД.PerformClick()).TypeName)
                         Assert.Equal("source.БД_объектов", Assert.Throws(Of TypeInitializationException)(Sub() ф.ButtonSaveAndClose.PerformClick()).TypeName)
                         ' After both failures the form stays open and keeps the label's value.
                         Assert.True(ф.Visible)
                         Assert.Equal("1-bc-100-100", ф.Lbl_t1_База.Text)
                         Закрыть(ф)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Переснять_ЗакрываетФорму_иОткрываетСнимокЭкрана()
        НаПотокеОкон(Sub()
                         Dim ф = ОткрытьНаКартинке()
                         ф.Button_Переснять.PerformClick()
                         ' The retake button disposes this form.
                         Assert.True(ф.IsDisposed)
                         ' Exactly one screenshot form must be open, and it must already hold an
                         ' image.
                         Dim снимок = Application.OpenForms.OfType(Of frm_DEV_DoScreenshot).Single
                         Assert.True(снимок.Visible)
                         Assert.NotNull(снимок.PictureBox1.Image)
                         снимок.Close()
                     End Sub)
    End Sub

End Class
