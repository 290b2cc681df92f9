' Walks the replay's raw packets in MyPackets and shows them one at a time in the DGV grid through
' the VirTable table; each packet is a byte array that starts with an Int32 type and a Single
' time. НельзяЗагружатьСледующийПакет notices a new file by its packet count and then runs
' ПосчитатьДлиныВсехПакетов and Найти_SuperID, which fill PacketsCollectionInfo, the big-packet
' lists, the type combo and superID. Navigation starts in ЗагрузитьСледующийПакет, which either
' steps LoadedPacket.numer through ДругойПакетНеСуществует with filters or cycles through
' BigPackets. Every loader stores type, time and bytes in LoadedPacket before
' ОтрисоватьЗагруженныйПакет rebuilds the table and labels the known fields for that packet type.
Imports System.IO

Namespace source
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    'Я считаю длины всех пакетов, чтобы не зацикливаться на них.
    Public Sub ПосчитатьДлиныВсехПакетов()
        ' All statistics and the big-packet lists are rebuilt from scratch, so a second run on the
        ' same packets gives the same result. ТекущийБольшойПакет = -1 makes the first forward
        ' step in ЗагрузитьСледующийБольшойПакет land on index 0 and the first backward step wrap
        ' to the last big packet.
        PacketsCollectionInfo.Reset()
        ' The author's BattleId is compared below with the decimal text of an Int32 read from
        ' type-7 packets.
        Dim ThisBattleID As String = ThisReplay.Author.BattleId
        Dim ник_автора_реплея_найден As Boolean = False
        ТекущийБольшойПакет = -1
        BigPackets.Clear()
        BigPacketsLen.Clear()

        ' One pass over all packets, each with its own reader. Only the leading 4 bytes are read
        ' unless the type-7 search below continues.
        For i As Integer = 0 To MyPackets.Count - 1
            Dim bytes() As Byte = MyPackets(i)
            Dim stream = New MemoryStream(bytes)
            Dim reader = New BinaryReader(stream)
            Dim packetType = reader.ReadInt32

            'Пихаем инфу о пакете в нужный метод, попутно собирая все варианты типов:
            If packetType > -1 Then
                ' The length excludes the 8-byte header (Int32 type plus Single time), so a
                ' 20-byte packet counts as 12. Packets whose type reads negative are left out of
                ' both the type statistics and the big-packet list.
                Dim packetLen As Int32 = bytes.Count - 8
                PacketsCollectionInfo.AddVariant(packetType, packetLen)

                'Я хочу найти все большие пакеты, чтобы потом
                'разбираться с ними особенно внимательно:
                If packetLen > ЧтоСчитатьБольшимПакетом Then
                    BigPackets.Add(i)
                    ' BigPacketsLen is keyed by the position inside BigPackets, not by the packet
                    ' index. If packets 5 and 9 are big, BigPackets holds 5 and 9 and
                    ' BigPacketsLen maps 0 and 1 to their lengths, matching how
                    ' ТекущийБольшойПакет indexes BigPackets.
                    BigPacketsLen.Add(BigPackets.Count - 1, packetLen)
                End If
            End If

            'Я отыскиваю в этом списке координатор битвы
            'ТОЛЬКО в случае, если его до этого не обнаруживал.

            'Бывает, что таковой имеется сразу в первом
            'пакете, бывает что не в первом, а в каком-нибудь
            'другом.
            If ник_автора_реплея_найден = False Then
                ' Until the flag is set, every type-7 packet is checked. Its time at offset 4 is
                ' kept, and its Int32 at offset 8, as text, must equal the author's BattleId. The
                ' Int32 at offset 12 must then exceed 3 before the code looks backwards.
                If packetType = 7 Then
                    Dim time = reader.ReadSingle
                    Dim ник = Convert.ToString(reader.ReadInt32)
                    If ник = ThisBattleID Then
                        Dim num_coordinator = reader.ReadInt32
                        If num_coordinator > 3 Then
                            ' Looks at up to 7 preceding packets; the i - rewind > 0 test keeps
                            ' packet 0 out of the look-back. bytes, stream and reader are
                            ' reassigned here, so the Dispose at the end of the outer iteration
                            ' acts on the last reader opened in this loop.
                            For rewind = 1 To 7
                                If i - rewind > 0 Then
                                    bytes = MyPackets(i - rewind)
                                    stream = New MemoryStream(bytes)
                                    reader = New BinaryReader(stream)
                                    packetType = reader.ReadInt32
                                    'Выискиваем строго только ДО
                                    'начала битвы. Номер "32" пакет имеет
                                    'за 2 секунды до начала боя, при чем
                                    'у зрителей не такой как у игроков:
                                    If packetType = 32 Then
                                        ' In a type-32 packet the Int32 at offset 4 is read past,
                                        ' and the Int32 at offset 8 must be 0 for a match.
                                        Dim _num_coordinator = reader.ReadInt32
                                        Dim _time_zero = reader.ReadInt32
                                        'У зрителя таймер всегда «0»
                                        If _time_zero = 0 Then
                                            ник_автора_реплея_найден = True
                                            ' The corrector is the time of the type-7 packet, not
                                            ' of the type-32 packet found in the look-back. A
                                            ' second match in the same look-back writes the same
                                            ' value again.
                                            PacketsCollectionInfo.StartBattleCorrector = time
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            End If

            reader.Dispose()
        Next

        'Формируем и сортируем список всех типов
        PacketsCollectionInfo.ВариантыЗакончились()

        ComboBox_Type.Items.Clear()
        ' VB array bounds are inclusive, so this array has Count + 1 slots. Slot 0 holds the
        ' "----" no-filter entry and the types shift up by one: FinalTypes 0, 5, 7 become "----",
        ' "0", "5", "7". SelectedIndex 0 then starts with no type filter.
        Dim oneArray(PacketsCollectionInfo.FinalTypes.Count) As String
        For i = 0 To PacketsCollectionInfo.FinalTypes.Count - 1
            oneArray(i + 1) = PacketsCollectionInfo.FinalTypes(i)
        Next
        oneArray(0) = "----"
        ComboBox_Type.Items.AddRange(oneArray)
        ComboBox_Type.SelectedIndex = 0
    End Sub

    'Я разыскиваю superID.
    Public Sub Найти_SuperID()
        'Осуществляется по принципу «Самое первое
        '4-битное знаковое целое 123456789 встреченное
        'в 0-пакете в районе 8-го по счету байта»:
        For ii = 0 To MyPackets.Count - 1
            'Я отыскиваю первый пакет реплея:
            Dim bytes() As Byte = MyPackets(ii)
            ' Copies bytes 0–3 into their own stream so the reader takes the packet type as a
            ' little-endian Int32.
            Dim first4Bytes() As Byte = {bytes(0), bytes(1),
                                         bytes(2), bytes(3)}
            Dim stream = New MemoryStream(first4Bytes)
            Dim reader = New BinaryReader(stream)
            Dim packetType As Int32 = reader.ReadInt32
            If packetType = 0 Then
                'Я отыскиваю superID в первом пакете реплея:
                Dim eighth2tenBytes() As Byte = {bytes(8), bytes(9),
                                                 bytes(10), bytes(11)}
                ' Bytes 8–11 form the value, so the first type-0 packet must be at least 12 bytes
                ' long or the array indexing throws.
                stream = New MemoryStream(eighth2tenBytes)
                reader = New BinaryReader(stream)
                Dim val As Int32 = reader.ReadInt32
                ' Stored as decimal text. Exit For makes the first type-0 packet the only one
                ' used; if no packet has type 0, superID keeps its earlier value.
                superID = Convert.ToString(val)
                Exit For
            End If
            reader.Dispose()
        Next
    End Sub

    'Я определяю - пора уже остановиться, или не пора.
    Public Function НельзяЗагружатьСледующийПакет(вперед As Boolean) As Boolean
        ' The character viewer is closed on every navigation attempt that passes through here.
        If Frm_DEV_PacketCharsViewer.Visible Then
            Frm_DEV_PacketCharsViewer.Close()
        End If

        ' The message chosen here is the one ДругойПакетНеСуществует shows when stepping fails; it
        ' speaks of "such" packets whenever a type or length filter is set.
        If ComboBox_Len.Text = "----" And ComboBox_Type.Text = "----" Then
            сообщение_пакетовНет = "Больше пакетов нет"
        Else
            сообщение_пакетовНет = "Больше таких пакетов нет"
        End If

        'Если файл сменился, то все актуальные сведения пересчитываются:
        Dim новый_counter = MyPackets.Count
        ' A new file is recognised by MyPackets.Count differing from LoadedPacket.allPacketsCount.
        ' On a different count, LoadedPacket is reset with the new count first, then lengths and
        ' types are recounted, both combos are refreshed and superID is searched, in that order.
        Select Case новый_counter

            'Файл пустой? Да это всё ненормально, не работаем с таким!
            Case 0
                ' An empty packet list stops navigation at once, and nothing is recalculated.
                Return True

            ' Same count as the loaded file: no derived data is recalculated.
            Case LoadedPacket.allPacketsCount
                'Вообще-то так делать можно?
                'Хоть и работает.

            Case Else

                '2. Очищаем поле BattleID
                Me.TextBox_BattleID.Text = ""

                '3. Обновляем об открываемом pkt-файле
                LoadedPacket.Reset(новый_counter)

                '4. Пересчитаем все длины пакетов
                ПосчитатьДлиныВсехПакетов()

                '5. Обновляем ComboBox_Type
                Обновить_ComboBox_Type()

                '6. Обновляем ComboBox_Len
                Обновить_ComboBox_Len()

                '7. Находим superID
                Найти_SuperID()
        End Select

        'Стартовый кордон.
        'Попробуем ли открыть № за пределами counter?
        If LoadedPacket.numer = новый_counter - 1 Then
            ' If the current position is the last packet, LoadedPacket is reset again with the
            ' count before the step below is attempted.
            LoadedPacket.Reset(новый_counter)
        End If

        'Необходимо определить - пора останавливаться?
        If ДругойПакетНеСуществует(вперед) Then Return True

        ' False means ДругойПакетНеСуществует has already moved LoadedPacket.numer one packet
        ' forward or back, and the caller reads from that new position.
        Return False
    End Function

    'Я подгружаю по номеру пакета:
    Public Sub ЗагрузитьЗаданныйПакет(номерПакета As Int32)
        'МоиПакеты
        Dim bytes() As Byte = MyPackets(номерПакета)

        ' Loads by index with no filter. The header gives the Int32 type and the Single time, and
        ' these go into LoadedPacket together with the bytes before drawing, because the table and
        ' labels are built from LoadedPacket.
        Dim stream = New MemoryStream(bytes)
        Dim reader = New BinaryReader(stream)

        Dim type As Int32 = reader.ReadInt32
        Dim time As Single = reader.ReadSingle
        LoadedPacket.numer = номерПакета
        LoadedPacket.type = type
        LoadedPacket.time = time
        LoadedPacket.currentPacket = bytes
        ОтрисоватьЗагруженныйПакет()

        reader.Dispose()
    End Sub

    ''' <summary>
    ''' True when the ID is a key of ThisReplay.Arena.Gamers. The filter in
    ''' ЗагрузитьСледующийЛюбойПакет applies its radio buttons only to IDs found there.
    ''' </summary>
    Public Function ТакойБатлИдЕстьВ_JSON(battleID As String) As Boolean
        If ThisReplay.Arena.Gamers.ContainsKey(battleID) Then Return True
        Return False
    End Function

    'Я подгружаю следующий пакет:
    Public Sub ЗагрузитьСледующийПакет(вперед As Boolean)

        ' The checkbox picks between walking every packet through the type, length and battle ID
        ' filters and cycling only through the big packets found by ПосчитатьДлиныВсехПакетов.
        Select Case CheckBox_OnlyBig.Checked
            Case False
                ЗагрузитьСледующийЛюбойПакет(вперед)
            Case True
                ЗагрузитьСледующийБольшойПакет(вперед)
        End Select

    End Sub

    'Я подгружаю следующий ЛЮБОЙ ПАКЕТ:
    Sub ЗагрузитьСледующийЛюбойПакет(вперед As Boolean)

        ' This call may recalculate everything for a new file. When it returns False it has
        ' already stepped LoadedPacket.numer, so the loop below begins at the new packet.
        If НельзяЗагружатьСледующийПакет(вперед) Then Exit Sub

        Dim battleID As String = TextBox_BattleID.Text
        Dim показывать_пакеты_только_этого_battleID As Boolean = RadioButton_OnlyThisID.Checked
        Dim не_показывать_пакеты_этого_battleID As Boolean = RadioButton_NotThisID.Checked

        Dim tip As Int32 = -1
        ' "----" means no filter and leaves -1. Any other text must be an integer, or
        ' Convert.ToInt32 throws.
        If ComboBox_Type.Text <> "----" Then tip = Convert.ToInt32(ComboBox_Type.Text)

        Dim len As Int32 = -1
        ' The length filter is consulted only inside the type check below, so a length chosen
        ' while the type is "----" has no effect.
        If ComboBox_Len.Text <> "----" Then len = Convert.ToInt32(ComboBox_Len.Text)

        Dim пакет_найден As Boolean = False
        ' Each pass examines the packet at LoadedPacket.numer. On a mismatch
        ' ДругойПакетНеСуществует steps once more, and the sub exits when it reports the end of
        ' the list.
        Do Until пакет_найден

            Dim bytes() As Byte = MyPackets(LoadedPacket.numer)

            Dim stream = New MemoryStream(bytes)
            Dim reader = New BinaryReader(stream)

            Dim type As Int32 = reader.ReadInt32
            Dim time As Single = reader.ReadSingle

            Dim тип_подходит As Boolean = False
            Dim тип_не_найден As Boolean = False
            ' A packet matches when no type is chosen, or when its type equals the chosen one and,
            ' if a length is chosen, its length without the 8-byte header equals it. For example,
            ' type 5 with length 60 accepts only a 68-byte packet of type 5.
            If tip > -1 Then
                If type = tip Then
                    If len > -1 Then
                        Dim len_пакета As Int32 = bytes.Count - 8

                        If len_пакета = len Then
                            тип_подходит = True
                        Else
                            тип_не_найден = True
                        End If
                    Else
                        тип_подходит = True
                    End If
                Else
                    тип_не_найден = True
                End If
            Else
                тип_подходит = True
            End If

            ' Both branches below accept the packet, so every type match moves on to the battle ID
            ' check.
            If тип_подходит Then
                'Все прочие фильтры бессмысленны,
                'когда есть пакеты, большие чем ЧтоСчитатьБольшимПакетом:

                Dim len_пакета As Int32 = bytes.Count - 8
                If len_пакета > ЧтоСчитатьБольшимПакетом Then
                    пакет_найден = True
                Else
                    'Продолжаем фильтровать:
                    пакет_найден = True
                End If
            End If

            ' On a type mismatch the loop steps once and tries again. Reaching either end stops
            ' the search after ДругойПакетНеСуществует has cleared the label and the grid.
            If тип_не_найден Then
                If ДругойПакетНеСуществует(вперед) Then
                    reader.Dispose()
                    Exit Sub
                End If
            End If

            If пакет_найден Then

                'В этом пакете я ищу игроков:
                НайтиВПакетеИгроков()

                ' НайтиВПакетеИгроков runs before this check because the check reads
                ' LoadedPacket.игрокиВПакете.
                Dim имяБатлИдЕстьВ_пакете As Boolean = True
                ' With an empty ID box every packet passes. With an ID, a packet without players
                ' is rejected whichever radio button is set. With players, the radio buttons apply
                ' only when the ID is a key in Gamers; otherwise the packet passes. Example: the
                ' ID is in Gamers, "only this ID" is set and the packet's players lack it, so the
                ' packet is skipped.
                If battleID <> "" Then
                    If LoadedPacket.игрокиВПакете.Count > 0 Then
                        If ТакойБатлИдЕстьВ_JSON(battleID) Then
                            If показывать_пакеты_только_этого_battleID Then
                                If Not LoadedPacket.игрокиВПакете.Contains(battleID) Then
                                    имяБатлИдЕстьВ_пакете = False
                                End If
                            ElseIf не_показывать_пакеты_этого_battleID Then
                                If LoadedPacket.игрокиВПакете.Contains(battleID) Then
                                    имяБатлИдЕстьВ_пакете = False
                                End If
                            End If
                        End If
                    Else
                        имяБатлИдЕстьВ_пакете = False
                    End If
                End If

                If имяБатлИдЕстьВ_пакете Then

                    ' The displayed length counts from byte 8 onward, the same length used for
                    ' filtering and for big packets.
                    Dim текущий_пакет As String = "Пакет " & LoadedPacket.numer &
                        " из " & LoadedPacket.allPacketsCount & vbCrLf &
                        "Тип пакета: " & type & vbCrLf & vbCrLf &
                        "Время пакета: " & time & " сек." & vbCrLf & vbCrLf &
                        "Длина пакета: " & bytes.Count - 8 & " байт" & vbCrLf & vbCrLf &
                        "(учитываются байты данных" & vbCrLf &
                        "начиная с 8-го байта)"
                    Label_текущийПакет.Text = текущий_пакет

                    ' numer was already set by the stepping, so only type, time and bytes are
                    ' stored before drawing. пакет_найден stays True, which ends the loop after
                    ' the Dispose below.
                    LoadedPacket.type = type
                    LoadedPacket.time = time
                    LoadedPacket.currentPacket = bytes

                    ОтрисоватьЗагруженныйПакет()
                Else
                    пакет_найден = False
                    ' The battle ID filter rejected this packet: step on and retry, or stop at the
                    ' end of the list.
                    If ДругойПакетНеСуществует(вперед) Then
                        reader.Dispose()
                        Exit Sub
                    End If
                End If

            End If

            ' A new reader is opened on every pass, so this one is disposed before the next
            ' iteration.
            reader.Dispose()
        Loop

    End Sub

    'Я подгружаю следующий БОЛЬШОЙ ПАКЕТ:
    Public Sub ЗагрузитьСледующийБольшойПакет(вперед As Boolean)
        ' With no big packets nothing changes. Navigation wraps around: with 3 big packets,
        ' forward from 2 gives 0 and backward from 0 gives 2. From the -1 start, forward gives 0
        ' and backward gives 2.
        If BigPackets.Count = 0 Then Exit Sub
        Dim следующий As Int32 = 0
        Select Case вперед
            Case False
                следующий = ТекущийБольшойПакет - 1
                If следующий < 0 Then следующий = BigPackets.Count - 1
            Case True
                следующий = ТекущийБольшойПакет + 1
                If следующий > BigPackets.Count - 1 Then
                    следующий = 0
                End If
        End Select

        ТекущийБольшойПакет = следующий
        ' This path does not check for a changed file and applies no type, length or battle ID
        ' filter. It sets numer directly instead of stepping through ДругойПакетНеСуществует.
        LoadedPacket.numer = BigPackets(ТекущийБольшойПакет)
        Dim bytes() As Byte = MyPackets(LoadedPacket.numer)
        Dim stream = New MemoryStream(bytes)
        Dim reader = New BinaryReader(stream)

        Dim type As Int32 = reader.ReadInt32
        Dim time As Single = reader.ReadSingle

        Dim текущий_пакет As String = "Пакет " & LoadedPacket.numer &
                        " из " & LoadedPacket.allPacketsCount & vbCrLf &
                        "Тип пакета: " & type & vbCrLf & vbCrLf &
                        "Время пакета: " & time & " сек." & vbCrLf & vbCrLf &
                        "Длина пакета: " & bytes.Count - 8 & " байт" & vbCrLf & vbCrLf &
                        "(учитываются байты данных" & vbCrLf &
                        "начиная с 8-го байта)"
        Label_текущийПакет.Text = текущий_пакет

        LoadedPacket.type = type
        LoadedPacket.time = time
        LoadedPacket.currentPacket = bytes

        ОтрисоватьЗагруженныйПакет()
    End Sub

    'Я полностью отрисываю пакет.
    Sub ОтрисоватьЗагруженныйПакет()
        ' The grid is detached before VirTable is cleared and refilled. It is rebound only after
        ' the byte rows, labels and players are in place, and ИнтерпретироватьПоМеткам and the
        ' highlighting run after binding.
        DGV.DataSource = Nothing
        VirTable.Clear()
        ЗаполнитьТаблицуБайтовПакета()
        РасставитьМеткиПоКодуПакета()
        ОтобразитьИгроковПакета()
        DGV.DataSource = VirTable
        ИнтерпретироватьПоМеткам()

        Select Case LoadedPacket.type
            ' Types 35 and 49 also go through ИнтерпретироватьНеизвестныеЗначения with "char";
            ' other types skip that step.
            Case 35, 49
                ИнтерпретироватьНеизвестныеЗначения("char")
            Case Else
        End Select

        ПодсветитьПакет()

        ' Columns 0–4 match the five values each row receives in ЗаполнитьТаблицуБайтовПакета:
        ' index, byte, data type, an empty column and a description.
        DGV.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DGV.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DGV.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DGV.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DGV.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
    End Sub

    'Я ищу другой пакет, который существует:
    Public Function ДругойПакетНеСуществует(вперед As Boolean)
        ' No return type is declared, so callers receive the Boolean as Object. LoadedPacket.numer
        ' moves by exactly one and only while it stays within 0 to MyPackets.Count - 1. At either
        ' end it is left unchanged and True comes back.
        Dim vse_propalo As Boolean = True

        If вперед Then
            If LoadedPacket.numer < MyPackets.Count - 1 Then
                LoadedPacket.numer += 1
                vse_propalo = False
            End If
        Else
            If LoadedPacket.numer > 0 Then
                LoadedPacket.numer -= 1
                vse_propalo = False
            End If
        End If

        If vse_propalo Then
            ' At the end of the list the label and the bound grid are cleared, and the message
            ' prepared by НельзяЗагружатьСледующийПакет is shown.
            Label_текущийПакет.Text = ""
            If DGV.Rows.Count > 0 Then
                DGV.DataSource = Nothing
            End If

            MsgBox(сообщение_пакетовНет)
        End If

        Return vse_propalo
    End Function

    'Заполняю таблицу пакетом, которого еще нет
    Public Sub ЗаполнитьТаблицуБайтовПакета()

        ' Appends one row per packet byte, so VirTable must be empty beforehand, as
        ' ОтрисоватьЗагруженныйПакет ensures. Bytes are shown in decimal. Only rows 0 and 4 get a
        ' type and a description, for the header's Int32 type and Single time. Every other row
        ' shows "----" until РасставитьМеткиПоКодуПакета labels it.
        For i As Integer = 0 To LoadedPacket.currentPacket.Count - 1

            Dim oneByte As Int32 = LoadedPacket.currentPacket(i)
            Dim row1 As String = Convert.ToString(i)
            Dim row2 As String = Convert.ToString(oneByte)
            Dim row3 As String = "----"
            Dim row5 As String = ""
            Select Case i
                Case 0
                    row3 = "Int32"
                    row5 = "Тип пакета"
                Case 4
                    row3 = "Single"
                    row5 = "Время, сек."
                Case Else
            End Select
            Dim baseRow() As Object = {row1, row2, row3, "", row5}

            VirTable.Rows.Add(baseRow)
        Next
    End Sub

    'Старую версию я оставил на всякий случай. Думаю на всякий пускай висит за ненужностью:
    Public Sub ЗаполнитьТаблицуБайтовПакета_Backup()
        '1. Если в программе открывается не первый реплей, то
        'перед новой загрузкой чистируем таблицу.
        If DGV.Rows.Count > 0 Then
            ' Writes straight into DGV rows rather than into VirTable, and removes existing rows
            ' first.
            DGV.Rows.Clear()
        End If

        '2. Строим таблицу заново:
        For i As Integer = 0 To LoadedPacket.currentPacket.Count - 1
            DGV.Rows.Add()
            Dim ii As Integer = DGV.RowCount - 1

            'Номер строки:
            DGV.Rows(ii).Cells(0).Value = i

            'Сам байт пакета:
            Dim oneByte As Int32 = LoadedPacket.currentPacket(i)
            DGV.Rows(ii).Cells(1).Value = Convert.ToString(oneByte)

            'Смотрим: может это нулевой байт с типом пакета...
            'или может это 4 байта со временем пакета?
            'Мне по-барабану ;)
            Select Case i
                Case 0
                    DGV.Rows(i).Cells(2).Value = "Int32"
                    DGV.Rows(i).Cells(4).Value = "Тип пакета"
                Case 4
                    DGV.Rows(i).Cells(2).Value = "Single"
                    DGV.Rows(i).Cells(4).Value = "Время, сек."
                Case Else
                    DGV.Rows(i).Cells(2).Value = "----"
            End Select
        Next

    End Sub

    'Я нахожу ник от байта с его длиной
    Public Function НайтиНикИзЭтойПозиции(pos As Int32) As Int32
        ' pos is the row of the length byte, and the name characters fill rows pos + 1 to pos +
        ' length. The description column spreads its caption over rows pos to pos + 2, with the
        ' assembled name on row pos + 2.
        Dim длина_ника = pos + 1
        Dim начало_ника = длина_ника + 1

        'длина ника:
        Dim имя_len As Int32 = VirTable.Rows(pos)(1)
        'строка ника:
        Dim имя_ника As String = ""

        VirTable.Rows(pos)(4) = "Длина ника = " & имя_len
        VirTable.Rows(длина_ника)(4) = "автор реплея"
        Dim ii As Int32 = 0
        ' After a VB For loop the counter is one past the end, so the result is the row just after
        ' the name. Example: pos 22 with length 5 marks rows 23–27 and returns 28, and a length of
        ' 0 returns pos + 1.
        For ii = длина_ника To pos + имя_len
            VirTable.Rows(ii)(2) = "Char"
            имя_ника += ПолучитьИзЭтойСтроки_Char(ii).ToString
        Next
        VirTable.Rows(начало_ника)(4) = имя_ника

        Return ii
    End Function

    Public Sub РасставитьМеткиПоКодуПакета()
        Select Case LoadedPacket.type
            Case 0

                ' The starting 12 is replaced in every version branch below by the row after the
                ' last string read. That row is where ВыполнитьПоиск85 begins.
                Dim Row_sled_ProfileName As Int32 = 12
                'Интересно, априори - разные версии клиентов
                'в ПРИНЦИПЕ предусматривают различные реквизиты,
                'записанные в IDAT-пакетах, или использующиеся
                'в них? (Типа, ранние - одни, поздние - другие).
                'Пока случаев за глаза, вот три варианта:
                'версии ниже 9.14,
                'версии выше 9.14, но ниже 10.7, и
                'версии выше 10.7.
                Select Case ThisReplay.ClientVersion.LongDigits
                    ' LongDigits is checked against these thresholds in order. A value of exactly
                    ' 1070000000000000 takes the last case.
                    Case < 91400000000000
                        ' Here the author-name length byte is at row 18; in the two later branches
                        ' it is at row 22.
                        Dim next_row_number =
                            НайтиНикИзЭтойПозиции(pos:=18)
                        Row_sled_ProfileName = next_row_number
                    Case < 1070000000000000
                        Dim next_row_number =
                            НайтиНикИзЭтойПозиции(pos:=22)
                        Row_sled_ProfileName = next_row_number
                    Case >= 1070000000000000
                        ' The name is followed by a battle ID: its length byte sits on the
                        ' returned row and its characters follow. Example: name length 5 at row 22
                        ' gives pos 28, and an ID length of 8 marks rows 29–36 and moves pos to
                        ' 37.
                        Dim pos = НайтиНикИзЭтойПозиции(pos:=22)

                        'длина идентификатора бОЯ:
                        Dim боя_ИД_len As Int32 = VirTable.Rows(pos)(1)
                        'сам идентификатор бОЯ (пока сообщается
                        'именно так, и тип пакета 0 это
                        'общение сервера с нами по поводу того,
                        'где сейчас находятся игроки):
                        Dim боя_ИД As String = ""

                        ' As with the name, the caption covers rows pos to pos + 3 of the
                        ' description column, and the last of them holds the assembled ID.
                        VirTable.Rows(pos)(4) = "Длина ID = " & боя_ИД_len
                        'длина строки ИД
                        VirTable.Rows(pos + 1)(4) = "battleID"
                        VirTable.Rows(pos + 2)(4) = "автора реплея"
                        'После строки ИД, последовательно следуют
                        'строки ника игрока 1, ника игрока 2 и т.д.
                        'Больше пока ничего мне неизвестно (разве
                        'что уточнится, что после всего этого
                        'безобразия может следовать еще какая-нибудь
                        'хрень, то тогда я пересмотрю мой код).
                        For ii As Int32 = pos + 1 To pos + боя_ИД_len
                            VirTable.Rows(ii)(2) = "Char"
                            боя_ИД += ПолучитьИзЭтойСтроки_Char(ii).ToString
                        Next
                        VirTable.Rows(pos + 3)(4) = боя_ИД

                        pos += боя_ИД_len + 1

                        Row_sled_ProfileName = pos
                End Select

                'Поиск числа 85:
                ВыполнитьПоиск85(Row_sled_ProfileName)

            Case 5
                ' Labels apply only when exactly one player was found in the packet and it is
                ' longer than 68 bytes, which covers every fixed row used here, the highest being
                ' 67.
                If LoadedPacket.игрокиВПакете.Count = 1 And
                    LoadedPacket.currentPacket.Count > 68 Then

                    VirTable.Rows(26)(2) = "Single"
                    VirTable.Rows(26)(4) = "X координата"

                    VirTable.Rows(30)(2) = "Single"
                    VirTable.Rows(30)(4) = "Z координата"

                    VirTable.Rows(34)(2) = "Single"
                    VirTable.Rows(34)(4) = "Y координата"

                    ' The name starts at row 67, and that row is included in the character run
                    ' below.
                    VirTable.Rows(67)(4) = "Ник игрока"
                    'Следующий за ним байт помечаем как char:
                    For iii = 67 To LoadedPacket.currentPacket.Count - 1
                        If LoadedPacket.currentPacket(iii) > 15 Then
                            VirTable.Rows(iii)(2) = "Char"
                        Else
                            Exit For
                        End If
                    Next
                End If

            Case 15

                ' The same character run starts at row 17. No length is checked, so the fixed
                ' labels on rows 17 and 18 need a packet of at least 19 bytes.
                For iii = 17 To LoadedPacket.currentPacket.Count - 1
                    If LoadedPacket.currentPacket(iii) > 15 Then
                        VirTable.Rows(iii)(2) = "Char"
                    Else
                        Exit For
                    End If
                Next

                VirTable.Rows(17)(4) = "Текстуры"
                VirTable.Rows(18)(4) = "карты"


            Case 24
                ' An Int32 at row 8, then every row from 12 to the end is treated as text. The
                ' label on row 12 needs at least 13 rows.
                VirTable.Rows(8)(2) = "Int32"
                VirTable.Rows(12)(4) = "Версия клиента"
                For qq = 12 To VirTable.Rows.Count - 1
                    VirTable.Rows(qq)(2) = "Char"
                Next

            Case 26
                ' Two Single triples at rows 8/12/16 and 24/28/32, each labelled X, Z, Y in that
                ' order. Row 32 must exist, so the packet needs at least 33 bytes.
                VirTable.Rows(8)(2) = "Single"
                VirTable.Rows(8)(4) = "X координата"

                VirTable.Rows(12)(2) = "Single"
                VirTable.Rows(12)(4) = "Z координата"

                VirTable.Rows(16)(2) = "Single"
                VirTable.Rows(16)(4) = "Y координата"

                VirTable.Rows(24)(2) = "Single"
                VirTable.Rows(24)(4) = "X координата"

                VirTable.Rows(28)(2) = "Single"
                VirTable.Rows(28)(4) = "Z координата"

                VirTable.Rows(32)(2) = "Single"
                VirTable.Rows(32)(4) = "Y координата"


            Case 45
                ' Like type 24 but without a description: an Int32 at row 8 and text from row 12
                ' onward.
                VirTable.Rows(8)(2) = "Int32"
                For qq = 12 To VirTable.Rows.Count - 1
                    VirTable.Rows(qq)(2) = "Char"
                Next

            Case 48
                ' Same layout as type 24, with a different caption on row 12.
                VirTable.Rows(8)(2) = "Int32"
                VirTable.Rows(12)(4) = "Тип клиента"
                For qq = 12 To VirTable.Rows.Count - 1
                    VirTable.Rows(qq)(2) = "Char"
                Next

            Case 59
                ' Every row from 12 to the end is read as a character. The joined text goes on row
                ' 13, under the caption on row 12.
                VirTable.Rows(12)(4) = "Какой-то хеш"
                Dim count = VirTable.Rows.Count - 1
                Dim ник_автора_реплея = ""
                For jj = 12 To count
                    VirTable.Rows(jj)(2) = "Char"
                    ник_автора_реплея += ПолучитьИзЭтойСтроки_Char(jj).ToString
                Next
                VirTable.Rows(13)(4) = ник_автора_реплея

            Case Else
                ' Any other packet longer than 100 bytes is searched from row 22.
                If VirTable.Rows.Count > 100 Then
                    ВыполнитьПоиск85(22)
                End If


        End Select
    End Sub

    'Старую версию я оставил на всякий случай. Думаю на всякий пускай висит за ненужностью:
    Public Sub РасставитьМеткиПоКодуПакета_Backup()

        ' Works on DGV cells directly. For type 0 it always takes the name length from row 22,
        ' whatever the client version; the other types label the same rows as the VirTable version
        ' above.
        Select Case LoadedPacket.type
            Case 0

                'длина строки ника:
                Dim name_len As Int32 = DGV.Rows(22).Cells(1).Value

                'сама строка ника:
                Dim ник_автора_реплея = ""

                DGV.Rows(22).Cells(4).Value = "Длина ника = " & name_len
                'длина строки ника
                DGV.Rows(23).Cells(4).Value = "автор реплея"
                'После строки ника, следуют последовательно
                'строки: ID, ник ID и больше, вероятно,
                'мне неизвестно ничего
                Dim last_line = 22 + name_len
                For jj As Int32 = 23 To last_line
                    DGV.Rows(jj).Cells(2).Value = "Char"
                    ник_автора_реплея +=
                        ИнтерпретироватьЭтуСтрокуКак_Char(jj, False).ToString
                Next
                DGV.Rows(24).Cells(4).Value = ник_автора_реплея

                ' The ID length row is 23 + name length, the same row НайтиНикИзЭтойПозиции
                ' returns for pos 22.
                Dim Pos = 23 + name_len
                'длина идентификатора бОЯ:
                Dim боя_ИД_len As Int32 = DGV.Rows(Pos).Cells(1).Value
                'сам идентификатор бОЯ (пока сообщается
                'именно так, и тип пакета 0 это
                'общение сервера с нами по поводу того,
                'где сейчас находятся игроки):
                Dim боя_ИД As String = ""

                DGV.Rows(Pos).Cells(4).Value = "Длина ID = " & боя_ИД_len
                'длина строки ИД
                DGV.Rows(Pos + 1).Cells(4).Value = "battleID"
                DGV.Rows(Pos + 2).Cells(4).Value = "автора реплея"
                'После строки ИД, последовательно следуют
                'строки ника игрока 1, ника игрока 2 и т.д.
                'Больше пока ничего мне неизвестно (разве
                'что уточнится, что после всего этого
                'безобразия может следовать еще какая-нибудь
                'хрень, то тогда я пересмотрю мой код).
                For jj As Int32 = Pos + 1 To Pos + боя_ИД_len
                    DGV.Rows(jj).Cells(2).Value = "Char"
                    боя_ИД +=
                        ИнтерпретироватьЭтуСтрокуКак_Char(jj, False).ToString
                Next
                DGV.Rows(Pos + 3).Cells(4).Value = боя_ИД

                ' Pos ends on the row after the ID's last character, which is where
                ' ВыполнитьПоиск85 starts.
                Pos += боя_ИД_len + 1

                'Поиск числа 85:
                ВыполнитьПоиск85(Pos)


            Case 5
                If LoadedPacket.игрокиВПакете.Count = 1 And
                    LoadedPacket.currentPacket.Count > 68 Then

                    DGV.Rows(26).Cells(2).Value = "Single"
                    DGV.Rows(26).Cells(4).Value = "X координата"

                    DGV.Rows(30).Cells(2).Value = "Single"
                    DGV.Rows(30).Cells(4).Value = "Z координата"

                    DGV.Rows(34).Cells(2).Value = "Single"
                    DGV.Rows(34).Cells(4).Value = "Y координата"

                    DGV.Rows(67).Cells(4).Value = "Ник игрока"
                    'Следующий за ним байт помечаем как char:
                    For iii = 67 To LoadedPacket.currentPacket.Count - 1
                        If LoadedPacket.currentPacket(iii) > 15 Then
                            DGV.Rows(iii).Cells(2).Value = "Char"
                        Else
                            Exit For
                        End If
                    Next
                End If

            Case 15

                For iii = 17 To LoadedPacket.currentPacket.Count - 1
                    If LoadedPacket.currentPacket(iii) > 15 Then
                        DGV.Rows(iii).Cells(2).Value = "Char"
                    Else
                        Exit For
                    End If
                Next

                DGV.Rows(17).Cells(4).Value = "Текстуры"
                DGV.Rows(18).Cells(4).Value = "карты"


            Case 24
                DGV.Rows(8).Cells(2).Value = "Int32"

                DGV.Rows(12).Cells(4).Value = "Версия клиента"

                For qq = 12 To DGV.RowCount - 1
                    DGV.Rows(qq).Cells(2).Value = "Char"
                Next

            Case 26
                DGV.Rows(8).Cells(2).Value = "Single"
                DGV.Rows(8).Cells(4).Value = "X координата"

                DGV.Rows(12).Cells(2).Value = "Single"
                DGV.Rows(12).Cells(4).Value = "Z координата"

                DGV.Rows(16).Cells(2).Value = "Single"
                DGV.Rows(16).Cells(4).Value = "Y координата"

                DGV.Rows(24).Cells(2).Value = "Single"
                DGV.Rows(24).Cells(4).Value = "X координата"

                DGV.Rows(28).Cells(2).Value = "Single"
                DGV.Rows(28).Cells(4).Value = "Z координата"

                DGV.Rows(32).Cells(2).Value = "Single"
                DGV.Rows(32).Cells(4).Value = "Y координата"


            Case 45
                DGV.Rows(8).Cells(2).Value = "Int32"
                For qq = 12 To DGV.RowCount - 1
                    DGV.Rows(qq).Cells(2).Value = "Char"
                Next

            Case 48
                DGV.Rows(8).Cells(2).Value = "Int32"

                DGV.Rows(12).Cells(4).Value = "Тип клиента"

                For qq = 12 To DGV.RowCount - 1
                    DGV.Rows(qq).Cells(2).Value = "Char"
                Next

            Case 59
                DGV.Rows(12).Cells(4).Value = "Какой-то хеш"
                Dim count = DGV.RowCount - 1
                Dim ник_автора_реплея = ""
                For jj = 12 To count
                    DGV.Rows(jj).Cells(2).Value = "Char"
                    ник_автора_реплея +=
                        ИнтерпретироватьЭтуСтрокуКак_Char(jj, False).ToString
                Next
                DGV.Rows(13).Cells(4).Value = ник_автора_реплея

            Case Else
                ' The size test counts grid rows here instead of VirTable rows.
                If DGV.RowCount > 100 Then
                    ВыполнитьПоиск85(22)
                End If


        End Select
    End Sub

End Class
End Namespace
