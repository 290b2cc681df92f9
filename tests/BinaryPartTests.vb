''' <summary>
''' The binary part of the test battle: the author (11) drives forty points, the enemy he destroys
''' (21) twenty, and one chat message, laid out as Mod_BinaryPart reads them.
''' </summary>
Public Class BinaryPartTests

    Private Const Сообщение As String = "<font color='#FFC364'>Author&nbsp;:&nbsp;</font>go left"

    ''' <summary>
    ''' Frames one packet the way the reader expects. The payload length comes first as Int32, then
    ''' the type as Int32, the time as Single, then the payload. A 24-byte position payload makes a
    ''' 12 + 24 = 36-byte packet.
    ''' </summary>
    Private Shared Function Пакет(тип As Integer, время As Single, данные As Byte()) As Byte()
        Return BitConverter.GetBytes(данные.Length).Concat(BitConverter.GetBytes(тип)).Concat(BitConverter.GetBytes(время)).Concat(данные).ToArray()
    End Function

    ''' <summary>Position packet: battleId, 4 bytes, X, Z (height), Y.</summary>
    Friend Shared Function Позиция(battleId As Integer, x As Single, y As Single) As Byte()
        ' Type 10 at time 1.5. The payload is the battleId, four zero bytes, X, a fixed height of
        ' 12.5 and Y, 24 bytes in all.
        Return Пакет(10, 1.5F, BitConverter.GetBytes(battleId).Concat(New Byte(3) {}).Concat(BitConverter.GetBytes(x)).
                     Concat(BitConverter.GetBytes(12.5F)).Concat(BitConverter.GetBytes(y)).ToArray())
    End Function

    ''' <summary>
    ''' Builds the clear stream. Packets of battleIds 11 and 21 alternate for the first twenty
    ''' steps, then only 11 follows, and the chat packet closes it. отрезать drops that many bytes
    ''' from the end, so a small cut lands inside the chat packet.
    ''' </summary>
    Friend Shared Function Поток(Optional отрезать As Integer = 0) As Byte()
        Dim пакеты As New List(Of Byte())
        For i = 0 To 39
            пакеты.Add(Позиция(11, -400 + 20 * i, -200 + 10 * i))
            ' This runs only for i < 20, so 21 gets twenty points. The last is i = 19, at 250 -
            ' 285 = -35 and 300 - 380 = -80.
            If i < 20 Then пакеты.Add(Позиция(21, 250 - 15 * i, 300 - 20 * i))
        Next
        ' The chat payload is its own Int32 byte count followed by the UTF-8 text, sent as type
        ' 35.
        Dim текст() As Byte = Text.Encoding.UTF8.GetBytes(Сообщение)
        пакеты.Add(Пакет(35, 2.0F, BitConverter.GetBytes(текст.Length).Concat(текст).ToArray()))
        Dim все() As Byte = пакеты.SelectMany(Function(п) п).ToArray()
        ' Take keeps Length - отрезать bytes; with the default 0 the whole stream is returned.
        Return все.Take(все.Length - отрезать).ToArray()
    End Function

    ''' <summary>The tail as the game writes it: two Int32 values, then the stream zlib-compressed and Blowfish-encrypted.</summary>
    Friend Shared Function Хвост(поток As Byte()) As Byte()
        Dim сжатый As New MemoryStream
        ' Disposing the zlib stream finishes the compressed data, so сжатый is read only after the
        ' Using block. MemoryStream.ToArray still works once the stream is closed.
        Using z As New Org.BouncyCastle.Utilities.Zlib.ZOutputStream(сжатый, 9)
            z.Write(поток, 0, поток.Length)
        End Using
        Dim открытый() As Byte = сжатый.ToArray()
        ' Pads with zero bytes up to a whole number of 8-byte Blowfish blocks. For example, 45
        ' compressed bytes become 48 (last index 47), while a length already divisible by 8 stays
        ' as it is.
        ReDim Preserve открытый(((открытый.Length + 7) \ 8) * 8 - 1)
        ' Each block is encrypted XORed with the clear block before it.
        Dim blowfish As New Org.BouncyCastle.Crypto.Engines.BlowfishEngine()
        blowfish.Init(True, New Org.BouncyCastle.Crypto.Parameters.KeyParameter({&HDE, &H72, &HBE, &HA0, &HDE, &H4, &HBE, &HB1, &HDE, &HFE, &HBE, &HEF, &HDE, &HAD, &HBE, &HEF}))
        Dim шифр(открытый.Length - 1) As Byte, блок(7) As Byte
        ' Walks whole blocks. The first block is XORed with zero, so it is encrypted as it stands.
        For i = 0 To открытый.Length - 8 Step 8
            For j = 0 To 7
                блок(j) = открытый(i + j) Xor If(i > 0, открытый(i + j - 8), CByte(0))
            Next
            ' Writes the encrypted block into шифр at the same offset i, so the cipher keeps the
            ' padded length.
            blowfish.ProcessBlock(блок, 0, шифр, i)
        Next
        ' The header holds the clear stream length and the compressed length before padding. The
        ' padding shows only in the cipher bytes after them.
        Return BitConverter.GetBytes(поток.Length).Concat(BitConverter.GetBytes(сжатый.ToArray().Length)).Concat(шифр).ToArray()
    End Function

    ''' <summary>
    ''' Writes a replay into a fresh folder with the start and results blocks and the given tail.
    ''' Passing Nothing gives a replay with no binary part, as ПравилаДвоичнойЧасти uses it.
    ''' </summary>
    Friend Shared Function Реплей(хвост As Byte()) As String
        Dim путь As String = Path.Combine(НоваяПапкаРеплеев(), "20200506_1200_ussr-R04_T-34_01_karelia.wotreplay")
        ЗаписатьРеплей(путь, {Старт(), Итоги()}, хвост)
        Return путь
    End Function

    ''' <summary>
    ''' Counts the pixels that have any opacity, so a fully transparent layer counts 0. The tests
    ''' ask for more than 100.
    ''' </summary>
    Private Shared Function Закрашено(слой As Bitmap) As Integer
        Dim n As Integer = 0
        For x = 0 To слой.Width - 1
            For y = 0 To слой.Height - 1
                If слой.GetPixel(x, y).A > 0 Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>The reader needs the statistics headers that the program's start sets.</summary>
    Private Shared Sub Подготовить()
        ПодготовитьПапкуКонтента()
        УстановитьТипыЗначений()
    End Sub

    <Fact>
    Public Sub ЧтениеДаётПакетыМаршрутыИЧат()
        Подготовить()
        ПрочестьФайлКакРеплей(Реплей(Хвост(Поток())), GlobalPref.ReadModes.ForUI)
        With ThisReplay.BinaryPart
            Assert.True(ThisReplay.FileOnHdd.ThisIsReplay)
            Assert.True(.IsProcessed)
            Assert.False(.NotExist)
            ' 61 = 40 points of 11 + 20 points of 21 + 1 chat message.
            Assert.Equal(61, .Packets.Count)
            ' Type, time, payload: the length is stripped.
            Assert.Equal(Позиция(21, 250, 300).Skip(4).ToArray(), .Packets(1))
            Assert.Equal(40, .MovingCoordinates("11").Count)
            Assert.Equal({"-400|-200", "-380|-190"}, .MovingCoordinates("11").Take(2).ToArray())
            Assert.Equal("-35|-80", .MovingCoordinates("21").Last())
            Assert.Equal({Сообщение}, .ChatMessages.ToArray())
            Assert.Contains(Сообщение, .ChatContent)
        End With
        ' The route layers carry the drawn routes.
        Assert.Equal(New Size(512, 317), ThisReplay.Arena.MapPrefs.СлойМаршрутовДляГлавнойФормы.Size)
        Assert.True(Закрашено(ThisReplay.Arena.MapPrefs.СлойМаршрутовДляГлавнойФормы) > 100)
        Assert.True(Закрашено(ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя) > 100)
    End Sub

    <Fact>
    Public Sub ГлавноеОкноПоказываетМаршрутыЧатИХронику()
        Dim путь As String = Реплей(Хвост(Поток()))
        Dim окно As frm_UI_Main = ЗапуститьПрограмму(путь)
        ' Waits until the test's file is the current replay and the background read has finished.
        ' The minimap must also show the main form's route layer object itself.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = путь AndAlso Not окно.СчитатьИнфуИзРеплея.IsBusy AndAlso
                                      окно.PictureBox_Миникарта.Image Is ThisReplay.Arena.MapPrefs.СлойМаршрутовДляГлавнойФормы))
        Assert.Equal(New Size(512, 317), НаФорме(окно, Function() окно.PictureBox_Миникарта.Image.Size))
        Assert.True(НаФорме(окно, Function() окно.Button_BattleChat.Visible))
        окно.Invoke(Sub() окно.Button_Chronicle.PerformClick())
        ' Single requires exactly one chronicle window to be open.
        Dim хроника As frm_UI_Chronicle = НаФорме(окно, Function() Application.OpenForms.OfType(Of frm_UI_Chronicle).Single())
        Assert.True(ЖдатьНаФорме(окно, Function() хроника.PictureBox_Routes.BackgroundImage Is ThisReplay.Arena.MapPrefs.СлойМаршрутовДляХроникиБоя))
        Assert.Equal(New Size(900, 900), НаФорме(окно, Function() хроника.PictureBox_Routes.BackgroundImage.Size))
        окно.Invoke(Sub() хроника.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПравилаДвоичнойЧасти()
        Подготовить()
        ' No tail: nothing to process.
        ПрочестьФайлКакРеплей(Реплей(Nothing), GlobalPref.ReadModes.ForUI)
        Assert.True(ThisReplay.BinaryPart.NotExist)
        Assert.True(ThisReplay.BinaryPart.IsProcessed)

        ' A tail that does not decode: the replay stays readable and the windows are let go on.
        ПрочестьФайлКакРеплей(Реплей(Enumerable.Range(0, 100).Select(Function(i) CByte(i)).ToArray()), GlobalPref.ReadModes.ForUI)
        Assert.True(ThisReplay.FileOnHdd.ThisIsReplay)
        Assert.True(ThisReplay.BinaryPart.IsProcessed)
        Assert.Empty(ThisReplay.BinaryPart.Packets)

        ' A stream cut inside its last packet keeps the whole packets before it.
        ПрочестьФайлКакРеплей(Реплей(Хвост(Поток(отрезать:=3))), GlobalPref.ReadModes.ForUI)
        ' The cut falls in the last (chat) packet, so the 40 + 20 position packets remain and no
        ' chat message does.
        Assert.Equal(60, ThisReplay.BinaryPart.Packets.Count)
        Assert.Empty(ThisReplay.BinaryPart.ChatMessages)
    End Sub

End Class
