' Annotates a loaded packet shown one byte per row: row i of VirTable matches byte i of the
' packet, column 1 holds the byte as decimal text, and the methods write a type name into column
' 2, player details into column 3 and notes into column 4. The ВыполнитьПоиск85 scanners walk the
' rows for marker bytes (85, 73, 74, 75, 77, 113, 125) and label the bytes that follow each
' marker. The player methods slide a four-byte window over the raw packet from MyPackets to find
' battle IDs that ТакойБатлИдЕстьВ_JSON accepts, then mark names, sides and kills.
' ИнтерпретироватьПоМеткам reads the type names back and colours DGV, so it shows only the labels
' written before it runs.
Imports System.IO
Namespace source
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits Form


    ''' <summary>
    ''' Scans from row nxt to the last row and labels each recognised marker together with its
    ''' payload. Every payload is checked against LoadedPacket.currentPacketLen first; if the check
    ''' fails, the marker is left unlabelled and the scan moves to the next row.
    ''' </summary>
    Public Sub ВыполнитьПоиск85(nxt As Integer)
        Dim max As Integer = VirTable.Rows.Count - 1
        Dim fin As Boolean = False
        ' Each pass starts by incrementing, so stepping back once makes the first row examined the
        ' nxt passed in. Each branch leaves nxt on the last byte it consumed.
        nxt -= 1
        Do Until fin
            nxt += 1
            If nxt > max Then fin = True : Exit Sub
            ' Matches on the decimal text in column 1, so 85 means a byte value of 85.
            Select Case VirTable.Rows(nxt).Item(1)
                Case "85"
                    ' The length byte at nxt+1 must exist before it is read.
                    If LoadedPacket.currentPacketLen < nxt + 2 Then Continue Do
                    Dim len_simv As Integer = VirTable.Rows(nxt + 1).Item(1)
                    Dim fin_nxt As Integer = nxt + 2
                    Dim slovo As String = ""
                    ' Requires the last character row, nxt+1+len_simv, to lie inside the packet.
                    ' For example, with nxt=10 and a length of 3, the characters are rows 12..14
                    ' and the length must exceed 14.
                    If LoadedPacket.currentPacketLen > nxt + 1 + len_simv Then
                        For ii As Integer = nxt + 2 To nxt + 1 + len_simv
                            Dim s As String = ПолучитьИзЭтойСтроки_Char(ii)
                            ' Any byte that is neither a letter, a digit nor punctuation rejects
                            ' the whole tag; Continue Do leaves the For and resumes the outer scan
                            ' at the next row.
                            If Not Char.IsLetterOrDigit(s) And Not Char.IsPunctuation(s) Then
                                Continue Do
                            End If
                        Next
                        VirTable.Rows(nxt).Item(4) = "Тег"
                        nxt += 1
                        VirTable.Rows(nxt).Item(4) = "Длина тега = " & len_simv
                        For ii As Integer = nxt + 1 To nxt + len_simv
                            slovo += ПолучитьИзЭтойСтроки_Char(ii).ToString
                            VirTable.Rows(ii).Item(2) = "Char"
                        Next
                    Else
                        Continue Do
                    End If
                    ' With the example above, nxt is now 11 and becomes 14, the last character, so
                    ' the next pass examines row 15.
                    nxt += len_simv
                    ' The assembled text goes into the note of the first character row, fin_nxt.
                    VirTable.Rows(fin_nxt).Item(4) = slovo
                ' Reads a run of digit characters ended by a byte of value 10. For example, bytes
                ' 73,'1','2',10 at rows 5..8 label rows 6..7 as Char, put "12" on row 6 and mark
                ' row 8 as the end.
                Case "73"
                    Dim beg As Integer = nxt
                    nxt += 1
                    ' The search starts at beg+2, so the character at beg+1 is taken without the
                    ' digit test.
                    Dim fin_nxt As Integer = nxt + 1 ' Номер ПОЛЕ последнего СИМВОЛА строки, которая сейчас собирается...
                    Dim slovo As String = ""
                    Dim finded As Boolean = False
                    ' Stops successfully on a 10 byte and gives up on the first non-digit or at
                    ' the packet end.
                    Do Until finded
                        If LoadedPacket.currentPacketLen > fin_nxt Then
                            If VirTable.Rows(fin_nxt).Item(1) = "10" Then
                                finded = True
                            Else
                                If Char.IsDigit(ПолучитьИзЭтойСтроки_Char(fin_nxt).ToString) Then
                                    fin_nxt += 1
                                Else
                                    Exit Do
                                End If
                            End If
                        Else
                            Exit Do
                        End If
                    Loop
                    If finded Then
                        For ii As Integer = beg + 1 To fin_nxt
                            If ii < fin_nxt Then
                                slovo += ПолучитьИзЭтойСтроки_Char(ii).ToString
                                VirTable.Rows(ii).Item(2) = "Char"
                            Else
                                VirTable.Rows(ii).Item(4) = "Конец числа"
                            End If
                        Next
                        VirTable.Rows(beg).Item(4) = "Значение Число (char)"
                        VirTable.Rows(beg + 1).Item(4) = slovo
                        ' nxt is left on the terminator row, so the next pass starts just after
                        ' it.
                        nxt = fin_nxt
                    Else
                        ' nxt was already moved to beg+1, so the scan resumes at beg+2.
                        Continue Do
                    End If
                Case "74"
                    ' The value bytes nxt+1..nxt+4 must exist; for example, 74 at row 20 needs a
                    ' length of at least 25.
                    If LoadedPacket.currentPacketLen < nxt + 5 Then Continue Do
                    VirTable.Rows(nxt).Item(4) = "Значение Int32"
                    nxt += 1
                    VirTable.Rows(nxt).Item(4) = "= " & ИнтерпретироватьКак_Int32(nxt)
                    VirTable.Rows(nxt).Item(2) = "Int32"
                    ' Leaves nxt on the fourth value byte; with the example, that is row 24, and
                    ' the next pass examines row 25.
                    nxt += 3
                Case "75"
                    If LoadedPacket.currentPacketLen < nxt + 2 Then Continue Do
                    VirTable.Rows(nxt).Item(4) = "Значение Byte"
                    nxt += 1
                    VirTable.Rows(nxt).Item(2) = "Byte"
                    ' A single byte needs no decoding, so its column 1 text is copied as the
                    ' value.
                    VirTable.Rows(nxt).Item(4) = "= " & VirTable.Rows(nxt).Item(1)
                Case "77"
                    If LoadedPacket.currentPacketLen < nxt + 3 Then Continue Do
                    VirTable.Rows(nxt).Item(4) = "Значение Int16"
                    nxt += 1
                    VirTable.Rows(nxt).Item(4) = "= " & ИнтерпретироватьКак_Int16(nxt)
                    VirTable.Rows(nxt).Item(2) = "Int16"
                    ' Leaves nxt on the second Int16 byte.
                    nxt += 1
                ' Labels the marker and the byte after it, and leaves nxt on that second byte.
                Case "113"
                    If LoadedPacket.currentPacketLen < nxt + 2 Then Continue Do
                    VirTable.Rows(nxt).Item(4) = "Двоеточие?"
                    nxt += 1
                    VirTable.Rows(nxt).Item(4) = "Счётчик?"
                ' Labels only the marker row; no payload is consumed.
                Case "125"
                    VirTable.Rows(nxt).Item(4) = "Фиг. скобка"
            End Select
        Loop
    End Sub
    ''' <summary>
    ''' Variant of the scan in which every branch advances nxt itself and only one value is looked
    ''' for directly after each tag, optionally preceded by a 113 pair. Bounds are taken from
    ''' LoadedPacket.currentPacket.Count.
    ''' </summary>
    Public Sub ВыполнитьПоиск85_перваяВерсия(nxt As Integer)
        Dim max As Integer = VirTable.Rows.Count - 1
        Dim fin As Boolean = False
        Do Until fin
            If nxt > max Then fin = True : Exit Sub
            Select Case VirTable.Rows(nxt).Item(1)
                Case "85"
                    ' If the length byte is out of range, the row is stepped over and the loop
                    ' re-checks nxt against max.
                    If LoadedPacket.currentPacket.Count < nxt + 2 Then
                        nxt += 1
                    Else
                        Dim len_simv As Integer = VirTable.Rows(nxt + 1).Item(1)
                        Dim fin_nxt As Integer = nxt + 2
                        Dim slovo As String = ""
                        If LoadedPacket.currentPacket.Count > nxt + len_simv Then
                            For ii As Integer = nxt + 2 To nxt + 1 + len_simv
                                Dim s As String = ПолучитьИзЭтойСтроки_Char(ii)
                                If Not Char.IsLetterOrDigit(s) And Not Char.IsPunctuation(s) Then
                                    ' A rejected tag advances one row and jumps to the end of the
                                    ' loop body, which has the same effect as Continue Do.
                                    nxt += 1 : GoTo etotNePrism
                                End If
                            Next
                            VirTable.Rows(nxt).Item(4) = "Тег"
                            nxt += 1
                            VirTable.Rows(nxt).Item(4) = "Длина тега = " & len_simv
                            For ii As Integer = nxt + 1 To nxt + len_simv
                                slovo += ПолучитьИзЭтойСтроки_Char(ii).ToString
                                VirTable.Rows(ii).Item(2) = "Char"
                            Next
                        Else
                            nxt += 1
                            Continue Do
                        End If
                        ' Moves past the tag: for a tag at 10 with length 3, nxt goes from 11 to
                        ' 15.
                        nxt += len_simv + 1
                        VirTable.Rows(fin_nxt).Item(4) = slovo
                        If VirTable.Rows(nxt).Item(1) = "113" Then
                            VirTable.Rows(nxt).Item(4) = "Разрыв строки?"
                            VirTable.Rows(nxt + 1).Item(4) = "Счётчик?"
                            nxt += 2
                        End If

                        ' Inspects the byte right after the tag, or after the 113 pair, as a value
                        ' marker.
                        Select Case VirTable.Rows(nxt).Item(1)
                            Case "73"
                                Dim finded As Boolean = False
                                VirTable.Rows(nxt).Item(4) = "Значение Число (char)"
                                nxt += 1
                                fin_nxt = nxt
                                Dim slovo2 As String = ""
                                ' The loop ends only on a row whose byte is 10, and nxt is left
                                ' one past it.
                                Do Until finded
                                    If VirTable.Rows(nxt).Item(1) = "10" Then
                                        finded = True
                                        VirTable.Rows(nxt).Item(4) = "Конец числа"
                                    Else
                                        slovo2 += ПолучитьИзЭтойСтроки_Char(nxt).ToString
                                        VirTable.Rows(nxt).Item(2) = "Char"
                                    End If
                                    nxt += 1
                                Loop
                                VirTable.Rows(fin_nxt).Item(4) = slovo2
                            Case "74"
                                VirTable.Rows(nxt).Item(4) = "Значение Int32"
                                nxt += 1
                                VirTable.Rows(nxt).Item(4) = "= " & ИнтерпретироватьКак_Int32(nxt)
                                VirTable.Rows(nxt).Item(2) = "Int32"
                                nxt += 4
                            Case "75"
                                VirTable.Rows(nxt).Item(4) = "Значение Byte"
                                ' nxt stays on the value byte, so the next pass of the outer loop
                                ' examines that row again.
                                nxt += 1
                                VirTable.Rows(nxt).Item(2) = "Byte"
                                VirTable.Rows(nxt).Item(4) = "= " & VirTable.Rows(nxt).Item(1)
                            Case "77"
                                VirTable.Rows(nxt).Item(4) = "Значение Int16"
                                nxt += 1
                                VirTable.Rows(nxt).Item(4) = "= " & ИнтерпретироватьКак_Int16(nxt)
                                VirTable.Rows(nxt).Item(2) = "Int16"
                                nxt += 2
                        End Select
                    End If
                Case "113"
                    VirTable.Rows(nxt).Item(4) = "Разрыв строки?"
                    VirTable.Rows(nxt + 1).Item(4) = "Счётчик?"
                    nxt += 2
                ' Rows that are not markers are stepped over one at a time.
                Case Else
                    nxt += 1
            End Select
etotNePrism:
        Loop
    End Sub
    ''' <summary>
    ''' Same scan as the variant above, but it reads and writes DGV cells directly and makes no
    ''' length checks. The end test runs after each step, so the starting nxt must already be a
    ''' valid row.
    ''' </summary>
    Public Sub ВыполнитьПоиск85_Backup(nxt As Integer)
        Dim max As Integer = DGV.Rows.Count - 1
        Dim fin As Boolean = False
        Do Until fin
            Select Case DGV.Rows(nxt).Cells(1).Value
                Case "85"
                    Dim fin_nxt As Integer = nxt + 2
                    Dim slovo As String = ""
                    DGV.Rows(nxt).Cells(4).Value = "Тег"
                    nxt += 1
                    Dim len_simv As Integer = DGV.Rows(nxt).Cells(1).Value
                    DGV.Rows(nxt).Cells(4).Value = "Длина тега = " & len_simv
                    ' Characters are read through ИнтерпретироватьЭтуСтрокуКак_Char with False as
                    ' the second argument.
                    For ii As Integer = nxt + 1 To nxt + len_simv
                        slovo += ИнтерпретироватьЭтуСтрокуКак_Char(ii, False).ToString
                        DGV.Rows(ii).Cells(2).Value = "Char"
                    Next
                    nxt += len_simv + 1 ' Переход на строку ПОСЛЕ тега
                    DGV.Rows(fin_nxt).Cells(4).Value = slovo
                    If DGV.Rows(nxt).Cells(1).Value = "113" Then
                        DGV.Rows(nxt).Cells(4).Value = "Разрыв строки?"
                        DGV.Rows(nxt + 1).Cells(4).Value = "Счётчик?"
                        nxt += 2
                    End If

                    Select Case DGV.Rows(nxt).Cells(1).Value
                        Case "73"
                            Dim finded As Boolean = False
                            DGV.Rows(nxt).Cells(4).Value = "Значение Число (char)"
                            nxt += 1
                            fin_nxt = nxt
                            Dim slovo2 As String = ""
                            Do Until finded
                                If DGV.Rows(nxt).Cells(1).Value = "10" Then
                                    finded = True
                                    DGV.Rows(nxt).Cells(4).Value = "Конец числа"
                                Else
                                    slovo2 += ИнтерпретироватьЭтуСтрокуКак_Char(nxt, False).ToString
                                    DGV.Rows(nxt).Cells(2).Value = "Char"
                                End If
                                nxt += 1
                            Loop
                            DGV.Rows(fin_nxt).Cells(4).Value = slovo2
                        Case "74"
                            DGV.Rows(nxt).Cells(4).Value = "Значение Int32"
                            nxt += 1
                            DGV.Rows(nxt).Cells(2).Value = "Int32"
                            ' Marks the type of the first value byte but writes no decoded number;
                            ' nxt ends one past the four bytes.
                            nxt += 4
                        Case "75"
                            DGV.Rows(nxt).Cells(4).Value = "Значение Byte"
                            nxt += 1
                            DGV.Rows(nxt).Cells(2).Value = "Byte"
                            DGV.Rows(nxt).Cells(4).Value = "= " & DGV.Rows(nxt).Cells(1).Value
                    End Select
                Case "113"
                    DGV.Rows(nxt).Cells(4).Value = "Разрыв строки?"
                    DGV.Rows(nxt + 1).Cells(4).Value = "Счётчик?"
                    nxt += 2
                Case Else
                    nxt += 1
            End Select
            If nxt > max Then fin = True
        Loop
    End Sub
    ''' <summary>
    ''' Collects, in order of first appearance, every battle ID found in the raw packet, without
    ''' annotating anything.
    ''' </summary>
    Public Sub НайтиВПакетеИгроков()
        Dim pack As Byte() = MyPackets(LoadedPacket.numer)
        LoadedPacket.игрокиВПакете.Clear()
        Dim max As Integer = pack.Count - 1
        ' Every offset from 8 is tried, not just multiples of four, so IDs at any alignment are
        ' found; the first eight bytes are never read as an ID.
        For i As Integer = 8 To max
            If i + 3 > max Then Exit Sub
            Dim bytes As Byte() = {pack(i), pack(i + 1), pack(i + 2), pack(i + 3)}
            Dim ms As New MemoryStream(bytes)
            Dim br As New BinaryReader(ms)
            ' BinaryReader reads little-endian, so bytes 57,48,0,0 give 12345, which is then
            ' tested in its decimal text form.
            Dim id As Integer = br.ReadInt32
            Dim idStr As String = Convert.ToString(id)
            If ТакойБатлИдЕстьВ_JSON(idStr) Then
                ' An ID that appears several times is stored once.
                If Not LoadedPacket.игрокиВПакете.Contains(idStr) Then LoadedPacket.игрокиВПакете.Add(idStr)
            End If
            br.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Delegates to ОтобразитьИгроковПакета_парсер2021.
    ''' </summary>
    Public Sub ОтобразитьИгроковПакета()
        ОтобразитьИгроковПакета_парсер2021()
    End Sub
    ''' <summary>
    ''' Runs the same four-byte scan as НайтиВПакетеИгроков, but also labels each hit in VirTable
    ''' and then marks killer and victim pairs and a few fixed layouts chosen by packet type.
    ''' </summary>
    Public Sub ОтобразитьИгроковПакета_парсер2021()
        Dim pack As Byte() = MyPackets(LoadedPacket.numer)
        Dim max As Integer = pack.Count - 1
        LoadedPacket.игрокиВПакете.Clear()
        ' Both arrays are indexed by the order in which players are first found, so they hold
        ' entries 0..30.
        Dim positions(30) As Integer
        Dim killers(30) As String
        For i As Integer = 8 To max
            If i + 3 > max Then Exit For
            Dim bytes As Byte() = {pack(i), pack(i + 1), pack(i + 2), pack(i + 3)}
            Dim ms As New MemoryStream(bytes)
            Dim br As New BinaryReader(ms)
            Dim id As Integer = br.ReadInt32
            Dim idStr As String = Convert.ToString(id)
            ' superID is tested before the battle-ID lookup and takes priority over it.
            If superID = idStr Then
                VirTable.Rows(i).Item(2) = "Int32"
                VirTable.Rows(i).Item(4) = "SUPER_ID"
            ElseIf ТакойБатлИдЕстьВ_JSON(idStr) Then
                If Not LoadedPacket.игрокиВПакете.Contains(idStr) Then
                    LoadedPacket.игрокиВПакете.Add(idStr)
                    ' A position is recorded for every player. A killer is recorded only for a
                    ' player who was killed.
                    positions(LoadedPacket.игрокиВПакете.Count - 1) = i
                    If ThisReplay.Arena.Gamers(idStr).Result.УбившиеЭтогоИгрока.Count > 0 Then
                        Dim killer As String = ThisReplay.Arena.Gamers(idStr).Vehicles("0").Results.УничтожившийИгрок
                        killers(LoadedPacket.игрокиВПакете.Count - 1) = killer
                    End If
                End If
                ' Unlike the list entry, these labels are written at every occurrence of the ID,
                ' not only the first.
                Dim gamerName As String = ThisReplay.Arena.Gamers(idStr).Name
                Dim side As String = "союзник"
                ' The author is named first; any other player is an ally unless their Team differs
                ' from the author's.
                If idStr = ThisReplay.Author.BattleId Then
                    side = "автор реплея"
                Else
                    If ThisReplay.Author.Team <> ThisReplay.Arena.Gamers(idStr).Team Then side = "противник"
                End If
                VirTable.Rows(i).Item(2) = "Int32"
                VirTable.Rows(i).Item(4) = "battleID"
                VirTable.Rows(i + 1).Item(3) = gamerName
                VirTable.Rows(i + 2).Item(3) = side
                ' For type 10, the coordinate labels are placed only when an ID starts exactly at
                ' offset 8.
                If LoadedPacket.type = 10 And i = 8 Then
                    VirTable.Rows(16).Item(2) = "Single"
                    VirTable.Rows(16).Item(4) = "X координата"
                    VirTable.Rows(20).Item(2) = "Single"
                    VirTable.Rows(20).Item(4) = "Z координата"
                    VirTable.Rows(24).Item(2) = "Single"
                    VirTable.Rows(24).Item(4) = "Y координата"
                End If
                ' For type 1, the fixed coordinate rows are relabelled whenever any known ID is
                ' found, wherever it sits.
                If LoadedPacket.type = 1 Then
                    VirTable.Rows(22).Item(2) = "Single"
                    VirTable.Rows(22).Item(4) = "X координата"
                    VirTable.Rows(26).Item(2) = "Single"
                    VirTable.Rows(26).Item(4) = "Z координата"
                    VirTable.Rows(30).Item(2) = "Single"
                    VirTable.Rows(30).Item(4) = "Y координата"
                End If
            End If
            br.Dispose()
        Next
        ' Pairs need at least two players in the packet.
        If LoadedPacket.игрокиВПакете.Count > 1 Then
            For n As Integer = 0 To LoadedPacket.игрокиВПакете.Count - 1
                Dim killerId As String = ThisReplay.Arena.Gamers(CStr(LoadedPacket.игрокиВПакете(n))).Vehicles("0").Results.УничтожившийИгрок
                ' A player recorded as their own destroyer is skipped.
                If killerId = LoadedPacket.игрокиВПакете(n) Then Continue For
                If LoadedPacket.игрокиВПакете.Contains(killerId) Then
                    Dim killerIndex As Integer = LoadedPacket.игрокиВПакете.IndexOf(killerId)
                    ' Marks column 3 of each player's fourth ID byte, using the offset where that
                    ' player was first seen.
                    VirTable.Rows(positions(killerIndex) + 3).Item(3) = "Убийца"
                    VirTable.Rows(positions(n) + 3).Item(3) = "Убит"
                End If
            Next
        End If
        If LoadedPacket.type = 8 And LoadedPacket.игрокиВПакете.Count = 2 Then
            ' Matches one layout: IDs at bytes 26..29 and 31..34, with the single byte at row 30
            ' between them, which is then typed as Byte.
            If positions(0) = 26 And positions(1) = 31 Then
                VirTable.Rows(12).Item(2) = "Int32"
                VirTable.Rows(12).Item(4) = ""
                VirTable.Rows(16).Item(2) = "Int32"
                VirTable.Rows(16).Item(4) = ""
                VirTable.Rows(20).Item(2) = "Byte"
                VirTable.Rows(20).Item(4) = ""
                VirTable.Rows(21).Item(2) = "Int32"
                VirTable.Rows(21).Item(4) = "Крит?"
                VirTable.Rows(25).Item(2) = "Byte"
                VirTable.Rows(30).Item(2) = "Byte"
                VirTable.Rows(35).Item(2) = "Int16"
                VirTable.Rows(37).Item(2) = "Int16"
                VirTable.Rows(39).Item(2) = "Int16"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paints DGV from the type names in column 2 of VirTable. A multi-byte value is rendered on
    ''' its first row and the rows after it are greyed; for example, Int32 at row 12 renders there,
    ''' rows 13..15 are greyed, and row 16 is examined next.
    ''' </summary>
    Public Sub ИнтерпретироватьПоМеткам()
        ' Closes the character viewer form first if it is open.
        If My.Forms.Frm_DEV_PacketCharsViewer.Visible Then My.Forms.Frm_DEV_PacketCharsViewer.Close()
        Dim skip As Integer = 0
        Dim max As Integer = VirTable.Rows.Count - 1
        Dim isRed As Boolean = False
        For i As Integer = 0 To max
            Dim typeName As String = LCase(VirTable.Rows(i).Item(2).ToString)
            ' While skip is positive, the row belongs to the value started above it.
            If skip > 0 Then
                skip -= 1
                ЭтуСтрокуСерым(i)
            Else
                Select Case typeName
                    Case "byte"
                        ИнтерпретироватьЭтуСтрокуКак_byte(i, True)
                    Case "char"
                        ИнтерпретироватьЭтуСтрокуКак_Char(i, True)
                    ' Each width check requires the whole value to fit before the last row: Int16
                    ' needs i+1 ≤ max, Int32 and Single need i+3 ≤ max, and Int64 and Double need
                    ' i+7 ≤ max. Otherwise the row is shown plain.
                    Case "int16"
                        If i < max Then
                            ИнтерпретироватьЭтуСтрокуКак_int16(i, True)
                            skip = 1
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                    Case "int32"
                        If i < max - 2 Then
                            ИнтерпретироватьЭтуСтрокуКак_int32(i, True)
                            skip = 3
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                    Case "int64"
                        If i < max - 6 Then
                            ИнтерпретироватьЭтуСтрокуКак_int64(i, True)
                            skip = 7
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                    Case "single"
                        If i < max - 2 Then
                            ИнтерпретироватьЭтуСтрокуКак_single(i, True)
                            skip = 3
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                    Case "double"
                        If i < max - 6 Then
                            ИнтерпретироватьЭтуСтрокуКак_double(i, True)
                            skip = 7
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                    ' Untyped rows: a 113 byte and the row right after it are painted red, which
                    ' pairs with the 113 marker and its counter labelled by the scans.
                    Case "----"
                        If VirTable.Rows(i).Item(1) = "113" Then
                            ЭтуСтрокуКрасным(i)
                            ' isRed carries over exactly one row, so the red pair ends after the
                            ' following row.
                            isRed = True
                        ElseIf isRed Then
                            ЭтуСтрокуКрасным(i)
                            isRed = False
                        Else
                            ЭтуСтрокуБелым(i)
                        End If
                        ' Rows whose type name is not listed, including empty ones, are left
                        ' unpainted.
                        DGV.Rows(i).Cells(2).Style.BackColor = Color.LightGray
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks a row as part of a value started above it; the type cell is set to "----" and coloured
    ''' green.
    ''' </summary>
    Public Sub ЭтуСтрокуСерым(x As Integer)
        DGV.Rows(x).Cells(1).Style.BackColor = Color.LightGray
        DGV.Rows(x).Cells(2).Value = "----"
        DGV.Rows(x).Cells(2).Style.BackColor = Color.MediumSeaGreen
        DGV.Rows(x).Cells(3).Style.BackColor = Color.LightGray
    End Sub
    ''' <summary>
    ''' Resets a row to untyped. A row that has a note in column 4 of VirTable keeps its byte and
    ''' note cells highlighted in blue.
    ''' </summary>
    Public Sub ЭтуСтрокуБелым(x As Integer)
        DGV.Rows(x).Cells(2).Value = "----"
        DGV.Rows(x).Cells(3).Style.BackColor = Color.White
        DGV.Rows(x).Cells(3).Value = ""
        If VirTable.AsEnumerable.ElementAtOrDefault(x).Item(4).ToString = "" Then
            DGV.Rows(x).Cells(1).Style.BackColor = Color.White
        Else
            DGV.Rows(x).Cells(4).Style.BackColor = Color.LightSkyBlue
            DGV.Rows(x).Cells(1).Style.BackColor = Color.LightSkyBlue
        End If
    End Sub
    ''' <summary>
    ''' Red marking that also clears any text in column 3.
    ''' </summary>
    Public Sub ЭтуСтрокуКрасным(x As Integer)
        DGV.Rows(x).Cells(1).Style.BackColor = Color.Red
        DGV.Rows(x).Cells(2).Value = "----"
        DGV.Rows(x).Cells(3).Style.BackColor = Color.White
        DGV.Rows(x).Cells(3).Value = ""
    End Sub
    ''' <summary>
    ''' Returns the byte at offset x as decimal text.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Byte(x As Integer) As String
        Dim b As Byte = Convert.ToByte(LoadedPacket.currentPacket(x))
        Return Convert.ToString(b)
    End Function
    ''' <summary>
    ''' Decodes two little-endian bytes at x and x+1, so x+1 must be inside the packet.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Int16(x As Integer) As String
        Dim bytes As Byte() = {LoadedPacket.currentPacket(x), LoadedPacket.currentPacket(x + 1)}
        Dim ms As New MemoryStream(bytes)
        Dim br As New BinaryReader(ms)
        ' The value is sign-extended from Int16: bytes 255,255 give -1, and 16,39 give 10000.
        Dim value As Integer = br.ReadInt16
        br.Dispose()
        Return Convert.ToString(value)
    End Function
    ''' <summary>
    ''' Decodes four little-endian bytes x..x+3. The 74 branch of ВыполнитьПоиск85 ensures x+3 is
    ''' inside the packet before it calls here.
    ''' </summary>
    Public Function ИнтерпретироватьКак_Int32(x As Integer) As String
        Dim bytes As Byte() = {LoadedPacket.currentPacket(x), LoadedPacket.currentPacket(x + 1), LoadedPacket.currentPacket(x + 2), LoadedPacket.currentPacket(x + 3)}
        Dim ms As New MemoryStream(bytes)
        Dim br As New BinaryReader(ms)
        Dim value As Integer = br.ReadInt32
        br.Dispose()
        Return Convert.ToString(value)
    End Function
End Class
End Namespace
