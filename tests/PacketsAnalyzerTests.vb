''' <summary>
''' frm_DEV_PacketsAnalyzer opened as the tester menu of the main window opens it (the menu itself
''' stays hidden: the key check refuses), on replays with the binary part of BinaryPartTests.
''' </summary>
Public Class PacketsAnalyzerTests

    ''' <summary>
    ''' The main window is returned through окно so the caller can close it after the analyzer.
    ''' </summary>
    Private Shared Function ОткрытьАнализатор(поток As Byte(), ByRef окно As frm_UI_Main) As frm_DEV_PacketsAnalyzer
        ' Wraps the packet stream into a replay file using BinaryPartTests' helpers.
        Dim путь As String = BinaryPartTests.Реплей(BinaryPartTests.Хвост(поток))
        Dim о As frm_UI_Main = ЗапуститьПрограмму(путь)
        окно = о
        ' Waits until the binary part is processed and the route-and-chat timer has stopped, so
        ' the analyzer opens on a finished replay.
        Assert.True(ЖдатьНаФорме(о, Function() ThisReplay.FileOnHdd.Adress = путь AndAlso ThisReplay.BinaryPart.IsProcessed AndAlso Not о.Timer_Маршрут_и_чат.Enabled))
        ' The menu item is clicked on the form's thread, and the analyzer it opened is found among
        ' the open forms; Single requires it to be the only one.
        Return НаФорме(о, Function()
                              о.PacketsAnalyzerToolStripMenuItem.PerformClick()
                              Return Application.OpenForms.OfType(Of frm_DEV_PacketsAnalyzer).Single()
                          End Function)
    End Function

    ''' <summary>The cells of the byte table's row: offset, byte, type, value, description.</summary>
    Private Shared Function Строка(ан As frm_DEV_PacketsAnalyzer, i As Integer) As String
        ' Appending "" turns an empty cell's Nothing into "", so a row reads like
        ' "9|0|----|Author|".
        Return НаФорме(ан, Function() String.Join("|", ан.DGV.Rows(i).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value & ""))))
    End Function

    Private Shared Function Пакет(ан As frm_DEV_PacketsAnalyzer) As String
        ' Only the label's first line is compared, e.g. "Пакет 0 из 61".
        Return НаФорме(ан, Function() Split(ан.Label_текущийПакет.Text, vbCrLf)(0))
    End Function

    ''' <summary>A packet of type 3 with a payload above the "big" threshold of 256 bytes.</summary>
    Private Shared Function Большой(длина As Integer) As Byte()
        ' Four bytes of length, four of type 3, a four-byte 1.0, then длина zero bytes:
        ' Большой(300) is 312 bytes in all.
        Return BitConverter.GetBytes(длина).Concat(BitConverter.GetBytes(3)).Concat(BitConverter.GetBytes(1.0F)).Concat(New Byte(длина - 1) {}).ToArray()
    End Function

    <Fact>
    Public Sub Анализатор_ПеречисляетИПомечаетПакеты_ПоказываетСимволыИКарту()
        ' Errors already collected by earlier tests are counted here and skipped in the check at
        ' the end.
        Dim ошибок As Integer = ОшибкиОкон.Count
        Dim окно As frm_UI_Main = Nothing
        Dim ан = ОткрытьАнализатор(BinaryPartTests.Поток(), окно)
        ' The BinaryPartTests stream yields 61 packets.
        Assert.Equal("Всего пакетов: 61", НаФорме(ан, Function() ан.Label_AboutPackets.Text))
        ' The type list starts with "----", followed by the packet types found, 10 and 35.
        Assert.Equal({"----", "10", "35"}, НаФорме(ан, Function() ан.ComboBox_Type.Items.Cast(Of String).ToArray()))
        Assert.Equal("Пакет 0 из 61", Пакет(ан))
        Assert.Equal("8|11|Int32|11|battleID", Строка(ан, 8))
        Assert.Equal("9|0|----|Author|", Строка(ан, 9))
        Assert.Equal("10|0|----|автор реплея|", Строка(ан, 10))
        Assert.Equal("16|0|Single|-400|X координата", Строка(ан, 16))
        ' The expected text uses a decimal comma, so the check depends on the running culture's
        ' number format.
        Assert.Equal("20|0|Single|12,5|Z координата", Строка(ан, 20))
        Assert.Equal("24|0|Single|-200|Y координата", Строка(ан, 24))

        ан.Invoke(Sub() ан.Button_LoadNext.PerformClick())
        Assert.Equal("Пакет 1 из 61", Пакет(ан))
        Assert.Equal("9|0|----|Enemy1|", Строка(ан, 9))
        Assert.Equal("10|0|----|противник|", Строка(ан, 10))

        ' The chat packet through the type filter, its characters in the viewer.
        Assert.True(ЖдатьНаФорме(ан, Function() Not ан.BW_MapPainter.IsBusy))
        ан.Invoke(Sub()
                      ан.CheckBox_ShowCharsForm.Checked = True
                      ан.ComboBox_Type.Text = "35"
                      ан.Button_LoadNext.PerformClick()
                  End Sub)
        ' With type 35 chosen, the count counts only such packets, and the step jumps straight to
        ' packet 60, the last one.
        Assert.Equal("Всего таких пакетов: 1", НаФорме(ан, Function() ан.Label_AboutPackets.Text))
        Assert.Equal("Пакет 60 из 61", Пакет(ан))
        ' The viewer's text is split on line feeds: the first line holds offsets, the second the
        ' characters.
        Dim символы = Split(НаФорме(ан, Function() Application.OpenForms.OfType(Of Frm_DEV_PacketCharsViewer).Single().RichTextBox1.Text), vbLf)
        Assert.StartsWith("8 9 10 11 12 13 ", символы(0))
        Assert.Contains("A  u  t  h  o  r", символы(1))
        Assert.EndsWith("g  o     l  e  f  t  ", символы(1))

        ' The map: a white row per packet as long as the packet, the chosen type's rows red, and the
        ' current packet's marker (blue) at its place, 60/61 of the way down.
        Assert.True(ЖдатьНаФорме(ан, Function() Not ан.BW_MapPainter.IsBusy AndAlso frm_DEV_PacketsAnalyzer.ThisReplayMap.FrontMapIsShowed()))
        ' A copy of the map image is taken on the form's thread, so its pixels are read from the
        ' copy afterwards.
        Dim карта As New Bitmap(НаФорме(ан, Function() ан.PictureBox_PacketsMap.Image))
        Assert.Equal(New Size(650, 1010), карта.Size)
        Assert.Equal(Color.White.ToArgb(), карта.GetPixel(100, 500).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), карта.GetPixel(400, 500).ToArgb())
        Dim красный As Color = карта.GetPixel(100, 983)
        Assert.True(красный.R = 255 AndAlso красный.G < 64 AndAlso красный.B < 64, красный.ToString())
        ' CInt(60 / 61 * 1000) is 984, so the blue marker is checked at y 989.
        Assert.Equal(Color.Blue.ToArgb(), карта.GetPixel(450, CInt(60 / 61 * 1000) + 5).ToArgb())

        Assert.Empty(ОшибкиОкон.Skip(ошибок))
        ан.Invoke(Sub() ан.Close())
        ' Closing the analyzer also closes the character viewer it opened.
        Assert.False(НаФорме(окно, Function() Application.OpenForms.OfType(Of Frm_DEV_PacketCharsViewer).Any()))
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ПравилаФильтров()
        Dim окно As frm_UI_Main = Nothing
        ' A 300-byte packet is put in front, so this replay has 62 packets and a big one at index
        ' 0.
        Dim ан = ОткрытьАнализатор(Большой(300).Concat(BinaryPartTests.Поток()).ToArray(), окно)

        ' The next replay opened in the main window: its own big packets (the last one), not the first replay's.
        Dim путь As String = BinaryPartTests.Реплей(BinaryPartTests.Хвост(BinaryPartTests.Поток().Concat(Большой(400)).ToArray()))
        окно.Invoke(Sub() окно.ПсевдоДроп_2021(New List(Of String) From {путь}))
        ' The analyzer follows the main window to the newly dropped replay; its label switching to
        ' a type 10 packet shows it reloaded.
        Assert.True(ЖдатьНаФорме(окно, Function() ThisReplay.FileOnHdd.Adress = путь AndAlso ThisReplay.BinaryPart.IsProcessed AndAlso
                                      Not окно.Timer_Маршрут_и_чат.Enabled AndAlso ан.Label_текущийПакет.Text.Contains("Тип пакета: 10")))
        ан.Invoke(Sub()
                      ан.CheckBox_OnlyBig.Checked = True
                      ан.Button_LoadNext.PerformClick()
                  End Sub)
        ' The only big packet of the new replay is its last one, 61, not the first replay's packet
        ' 0.
        Assert.Equal("Пакет 61 из 62", Пакет(ан))

        ' Position packets without those of battleId 11 (packets 0, 2, 4, ...).
        ан.Invoke(Sub()
                      ан.CheckBox_OnlyBig.Checked = False
                      ан.ComboBox_Type.Text = "10"
                      ан.TextBox_BattleID.Text = "11"
                      ан.RadioButton_NotThisID.Checked = True
                      ан.Button_beginAgain.PerformClick()
                  End Sub)
        ' With type 10 and "not battleId 11", the first match is packet 1 and the next is packet
        ' 3.
        Assert.Equal("Пакет 1 из 62", Пакет(ан))
        ан.Invoke(Sub() ан.Button_LoadNext.PerformClick())
        Assert.Equal("Пакет 3 из 62", Пакет(ан))
        ' The rows of the packets that pass this filter carry battleID 21.
        Assert.Equal("8|21|Int32|21|battleID", Строка(ан, 8))
        ан.Invoke(Sub() ан.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

    <Fact>
    Public Sub ТолькоБольшие_БезБольшихПакетов_ОстаётсяНаПакете()
        ОшибкиОкон.Clear()
        Dim окно As frm_UI_Main = Nothing
        Dim ан = ОткрытьАнализатор(BinaryPartTests.Поток(), окно)
        ан.Invoke(Sub()
                      ан.CheckBox_OnlyBig.Checked = True
                      ан.Button_LoadNext.PerformClick()
                      ан.Button_LoadBefore.PerformClick()
                  End Sub)
        ' With no big packets, neither step moves from packet 0, and neither raises an error.
        Assert.Equal("Пакет 0 из 61", Пакет(ан))
        Assert.Empty(ОшибкиОкон)
        ан.Invoke(Sub() ан.Close())
        окно.Invoke(Sub() окно.Close())
    End Sub

End Class
