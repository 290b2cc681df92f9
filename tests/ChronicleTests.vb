''' <summary>
''' The chronicle of the test battle, opened as the user does: Enemy3 destroys Ally at 220 s, the
''' author destroys Enemy1 at 230 s and the mate Enemy2 at 240 s. The binary part carries the routes
''' of the author and of Enemy1. The picture puts one second on one pixel of the time axis (x 952,
''' 0 s at y 65) and the kill rows 31 px apart from y 70; allied kills leave the left column at x 812,
''' lost vehicles the right one at x 1092.
''' </summary>
Public Class ChronicleTests

    Private Const Имя As String = "20200503_1407_ussr-R04_T-34_01_karelia.wotreplay"
    Private Shared ReadOnly Зелёный As Color = Color.FromArgb(89, 156, 7), Красный As Color = Color.FromArgb(254, 7, 6)

    ''' <summary>A finished battle with routes for the given battleIds; правка changes the JSON text.</summary>
    Private Shared Function Реплей(папка As String, имя As String, Optional правка As Func(Of String, String) = Nothing, Optional маршруты As Integer() = Nothing) As String
        Dim пакеты As New List(Of Byte())
        For Each id In If(маршруты, {11, 21})
            For i = 0 To 19
                пакеты.Add(BinaryPartTests.Позиция(id, -400 + 20 * i + id, -200 + 10 * i))
            Next
        Next
        Dim путь As String = Path.Combine(папка, имя)
        If правка Is Nothing Then правка = Function(т) т
        ЗаписатьРеплей(путь, {правка(Старт()), правка(Итоги())}, BinaryPartTests.Хвост(пакеты.SelectMany(Function(п) п).ToArray()))
        Return путь
    End Function

    Private Shared Function НоваяПапка() As String
        Dim папка As String = Path.Combine(Path.GetTempPath(), "chronicle_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(папка)
        Return папка
    End Function

    Private Shared Function Открыть(окно As frm_UI_Main, путь As String) As frm_UI_Chronicle
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = путь AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso окно.Button_Chronicle.Visible))
        окно.Invoke(Sub() окно.Button_Chronicle.PerformClick())
        Return НаФорме(окно, Function() Application.OpenForms.OfType(Of frm_UI_Chronicle).Single())
    End Function

    ''' <summary>A pixel near цвет in the rectangle.</summary>
    Private Shared Function Есть(картинка As Bitmap, x As Integer, y As Integer, ш As Integer, в As Integer, цвет As Color) As Boolean
        For i = x To x + ш - 1
            For j = y To y + в - 1
                Dim п As Color = картинка.GetPixel(i, j)
                If Math.Abs(CInt(п.R) - цвет.R) + Math.Abs(CInt(п.G) - цвет.G) + Math.Abs(CInt(п.B) - цвет.B) < 40 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>The kill of row строка: its mark at время on the time axis and its line leaving its column, in цвет.</summary>
    Private Shared Function Убийство(картинка As Bitmap, строка As Integer, время As Integer, цвет As Color) As Boolean
        Return Есть(картинка, 948, 60 + время, 10, 10, цвет) AndAlso
            Есть(картинка, If(цвет = Зелёный, 813, 1085), 82 + 31 * строка, 6, 6, цвет)
    End Function

    <Fact>
    Public Sub ХроникаПоказываетУбийстваТопыИМаршруты()
        Dim путь As String = Реплей(НоваяПапка(), Имя)
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(путь)
        Dim хроника As frm_UI_Chronicle = Открыть(окно, путь)
        НаФорме(окно, Function()
                          Assert.False(окно.Visible)
                          Assert.NotNull(хроника.PictureBox_Minimize.Image)
                          Dim картинка As Bitmap = хроника.BackgroundImage
                          Assert.True(Убийство(картинка, 0, 220, Красный))
                          Assert.True(Убийство(картинка, 1, 230, Зелёный))
                          Assert.True(Убийство(картинка, 2, 240, Зелёный))
                          ' Top-3 by damage, from y 66: Enemy3 800, Enemy2 700, Enemy1 600, each row as the
                          ' chronicle builds it, over the empty background.
                          For Each топ In {"100800|23|2", "100700|22|2", "100600|21|2"}.Select(Function(т, i) New With {т, .y = 66 + 32 * i})
                              Dim ожидание As Bitmap = картинка.Clone(New Rectangle(35, 650, 250, 30), картинка.PixelFormat)
                              Using g As Graphics = Graphics.FromImage(ожидание)
                                  g.DrawImage(хроника.ПолучитьКартинкуТопа_2021(топ.т), 0, 0, 250, 30)
                              End Using
                              For x = 0 To 249
                                  For y = 0 To 29
                                      Assert.Equal(ожидание.GetPixel(x, y), картинка.GetPixel(35 + x, топ.y + y))
                                  Next
                              Next
                          Next
                          Assert.Same(ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя, хроника.PictureBox_Routes.BackgroundImage)
                          Dim слой As Bitmap = хроника.PictureBox_Routes.BackgroundImage
                          Assert.True(Есть(слой, 0, 0, слой.Width, слой.Height, Color.FromArgb(255, 0, 0)))
                          Return True
                      End Function)
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub СтрелкиМеняютРеплейEscЗакрывает()
        Dim папка As String = НоваяПапка()
        Dim первый As String = Реплей(папка, Имя)
        ' In the second battle the author destroys Enemy1 at 330 s.
        Dim второй As String = Реплей(папка, "20200504_1000_ussr-R04_T-34_01_karelia.wotreplay", Function(т) т.Replace("""lifeTime"": 230", """lifeTime"": 330"))
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(первый)
        ' The order of the folder is the file system's: the second file lies one way of the first.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = первый AndAlso окно.Button_Chronicle.Visible))
        Dim вперёд As Boolean = НаФорме(окно, Function() окно.ButtonForward.Visible)
        Dim хроника As frm_UI_Chronicle = Открыть(окно, первый)
        Dim клавиша As Reflection.MethodInfo = GetType(Form).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each шаг In {New With {.клавиша = If(вперёд, Keys.Right, Keys.Left), .путь = второй, .метка = True},
                         New With {.клавиша = If(вперёд, Keys.Left, Keys.Right), .путь = первый, .метка = False}}
            Dim прежняя As Image = НаФорме(окно, Function() хроника.BackgroundImage)
            окно.Invoke(Sub() клавиша.Invoke(хроника, {New KeyEventArgs(шаг.клавиша)}))
            Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = шаг.путь AndAlso хроника.BackgroundImage IsNot прежняя))
            НаФорме(окно, Function()
                              Assert.True(хроника.Visible)
                              Assert.Equal(шаг.метка, Есть(хроника.BackgroundImage, 948, 390, 10, 10, Зелёный))
                              Assert.Same(ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя, хроника.PictureBox_Routes.BackgroundImage)
                              Return True
                          End Function)
        Next
        окно.Invoke(Sub() клавиша.Invoke(хроника, {New KeyEventArgs(Keys.Escape)}))
        Assert.True(НаФорме(окно, Function() хроника.IsDisposed AndAlso окно.Visible))
        окно.Invoke(Sub() окно.Close())
    End Sub

    ''' <summary>
    ''' A battle whose deaths carry no time has no kill rows: the chronicle still draws its frame, time
    ''' axis and tops. A team killer of the author's team (Mate) gets the allied row, his name
    ''' right-aligned to x 120 of it (an enemy row starts it at 133), under four tops of three rows
    ''' (damage, assist, frags, defence).
    ''' </summary>
    <Fact>
    Public Sub БойБезУбийствИТимкиллерСоюзника()
        Dim путь As String = Реплей(НоваяПапка(), Имя,
                                    Function(т) Text.RegularExpressions.Regex.Replace(т, """lifeTime"": 2\d\d", """lifeTime"": 0").Replace(
                                        """name"": ""Mate"", ""team"": 1, ""isAlive"": true, ""isTeamKiller"": false", """name"": ""Mate"", ""team"": 1, ""isAlive"": true, ""isTeamKiller"": 1"))
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(путь)
        ОшибкиОкон.Clear()
        Dim хроника As frm_UI_Chronicle = Открыть(окно, путь)
        Assert.Empty(ОшибкиОкон)
        НаФорме(окно, Function()
                          Assert.False(Есть(хроника.BackgroundImage, 940, 60, 20, 300, Зелёный))
                          Assert.True(Есть(хроника.BackgroundImage, 952, 100, 2, 2, Color.GhostWhite))
                          Assert.True(Есть(хроника.BackgroundImage, 35, 598, 125, 30, Зелёный))
                          Assert.False(Есть(хроника.BackgroundImage, 165, 598, 120, 30, Зелёный))
                          Return True
                      End Function)
        окно.Invoke(Sub() окно.Close())
    End Sub

    ''' <summary>A destroyed author with no recorded route leaves the others' routes on the chronicle's layer.</summary>
    <Fact>
    Public Sub МаршрутыБезМаршрутаПогибшегоАвтора()
        ПодготовитьПапкуКонтента()
        ПрочестьФайлКакРеплей(Реплей(НоваяПапка(), Имя, Function(т) т.Replace("""isAlive"": true, ""isTeamKiller"": false, ""badges"": [[33]",
                                                                              """isAlive"": false, ""isTeamKiller"": false, ""badges"": [[33]"), {21}), GlobalPref.ReadModes.ForUI)
        Dim слой As Bitmap = ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя
        Assert.Equal(New Size(900, 900), слой.Size)
        Assert.True(Есть(слой, 0, 0, слой.Width, слой.Height, Color.FromArgb(255, 0, 0)))
    End Sub

End Class
