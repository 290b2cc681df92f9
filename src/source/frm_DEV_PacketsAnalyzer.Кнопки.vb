' Drives the packet analyzer form's buttons and combo boxes. It loads the current replay's packets
' into MyPackets, steps through them and filters the packet map by type and length. It also reads
' the unread bytes of the shown packet as byte, char, integer or floating values. The type combo
' fills both ComboBox_Len and the parallel list счётчикиДлинПакетов, whose positions must match,
' because the length handler reads a count by the selected length index. Reinterpretation writes
' into column 3 of DGV or VirTable and uses cell background colours as state. Most actions first
' ask НельзяПродолжить, which blocks them when the loaded file is not a replay.
Imports System.Text 'чтобы расширение находилось
Imports System.Text.RegularExpressions  ' чтобы расширения находились

Namespace source
Partial Public Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns are created before the replay is loaded, so the table has its five columns when
    ''' packet rows are written; DataTable rejects duplicate column names, so СоздатьСтолбцыТаблицы
    ''' can only run once per table.
    ''' </summary>
    Private Sub frm_DEV_PacketsAnalyzer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        УстановитьНачальныйРазмерПоложениеФормы()
        СоздатьСтолбцыТаблицы()
        ЗагрузитьДругойРеплей()
    End Sub

    ''' <summary>
    ''' Column positions matter: the interpretation methods write results to index 3 (ReadedValue),
    ''' recolour index 2 (Interpretator) when asked, and whiten index 1 (ByteValue).
    ''' </summary>
    Sub СоздатьСтолбцыТаблицы()
        VirTable.Columns.Add("ByteNum", Type.GetType("System.String"))
        VirTable.Columns.Add("ByteValue", Type.GetType("System.String"))
        VirTable.Columns.Add("Interpretator", Type.GetType("System.String"))
        VirTable.Columns.Add("ReadedValue", Type.GetType("System.String"))
        VirTable.Columns.Add("Description", Type.GetType("System.String"))
    End Sub
    ''' <summary>
    ''' Resets the packet cursor with the total packet count, then steps forward once, so viewing
    ''' restarts from wherever Reset leaves the cursor.
    ''' </summary>
    Private Sub Button_beginAgain_Click(sender As Object, e As EventArgs) Handles Button_beginAgain.Click
        Me.Cursor = Cursors.AppStarting
        LoadedPacket.Reset(MyPackets.Count)
        ЗагрузитьСледующийПакет(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Three cases: with no packets nothing happens. When LoadedPacket.allPacketsCount equals
    ''' MyPackets.Count, the mark-based interpretation runs. Otherwise the button behaves like
    ''' LoadNext. For example, 50 packets with allPacketsCount 50 interprets, while allPacketsCount
    ''' 0 loads the next packet.
    ''' </summary>
    Private Sub Button_InterpretPackage_Click(sender As Object, e As EventArgs) Handles Button_InterpretPackage.Click
        Select Case MyPackets.Count
            Case Is = 0 : Exit Sub
            Case Is = LoadedPacket.allPacketsCount
                Me.Cursor = Cursors.AppStarting
                ИнтерпретироватьПоМеткам()
                Me.Cursor = Cursors.Default
            Case Else
                ЗагрузитьСледующийПакет(True)
        End Select
    End Sub

    ''' <summary>
    ''' Steps backward; unlike LoadNext it leaves the cursor unchanged.
    ''' </summary>
    Private Sub Button_LoadBefore_Click(sender As Object, e As EventArgs) Handles Button_LoadBefore.Click
        ЗагрузитьСледующийПакет(False)
    End Sub

    Private Sub Button_LoadNext_Click(sender As Object, e As EventArgs) Handles Button_LoadNext.Click
        Me.Cursor = Cursors.AppStarting
        ЗагрузитьСледующийПакет(True)
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub ComboBox_Type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Type.SelectedIndexChanged
        Обновить_ComboBox_Type()
    End Sub
    ''' <summary>
    ''' Rebuilds the length filter for the chosen type. Given the length variants "12|20" and the
    ''' counters "3|5", ComboBox_Len becomes "----","12","20" and the counts list becomes 8,"3","5",
    ''' so the "----" entry shows the total. A single variant "12" with counter "7" gives no "----"
    ''' entry and the counts list "7". Both strings are expected to have the same number of "|"
    ''' parts; otherwise index 0 may not exist or the counts shift against the items.
    ''' </summary>
    Sub Обновить_ComboBox_Type()
        ' SelectedItem must be set here; ToString on Nothing throws.
        Dim s As String = ComboBox_Type.SelectedItem.ToString

        ComboBox_Len.Items.Clear()
        счётчикиДлинПакетов.Clear()
        ' Choosing a concrete type unchecks CheckBox_OnlyBig, so the two filters are not both
        ' active.
        If s <> "----" Then
            CheckBox_OnlyBig.Checked = False
            Dim t As Integer = Convert.ToInt32(s)
            ' The type is found by its position in FinalTypes; a type missing from that list gives
            ' index -1, and the lookup fails.
            Dim s_len As String = PacketsCollectionInfo.FinalLenVariants(PacketsCollectionInfo.FinalTypes.IndexOf(t))
            Dim ss_len = Split(s_len, "|")
            If ss_len.Count > 1 Then
                ComboBox_Len.Items.Add("----")
                счётчикиДлинПакетов.Add("----")
            End If
            ComboBox_Len.Items.AddRange(ss_len)

            Dim s_counter As String = PacketsCollectionInfo.FinalLenCounter(PacketsCollectionInfo.FinalTypes.IndexOf(t))
            Dim ss_counter = Split(s_counter, "|")
            If ss_counter.Count > 1 Then
                Dim summa As Integer = 0
                For Each item In ss_counter
                    summa += Convert.ToInt32(item)
                Next
                счётчикиДлинПакетов(0) = summa
                счётчикиДлинПакетов.AddRange(Split(s_counter, "|"))
            Else ' 1
                счётчикиДлинПакетов.Add(s_counter)
            End If
        Else ' s = "----"
            ' With no type filter the length list has only "----", and the counts list stays
            ' empty; Обновить_ComboBox_Len then uses MyPackets.Count instead.
            ComboBox_Len.Items.Add("----")
        End If
        ' Items.Clear reset the selection to -1, so setting 0 raises
        ' ComboBox_Len_SelectedIndexChanged, which refreshes the label and the map before the map
        ' call below.
        ComboBox_Len.SelectedIndex = 0

        ПоказатьКартуПакетов()
    End Sub
    Private Sub ComboBox_Len_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_Len.SelectedIndexChanged
        Обновить_ComboBox_Len()
    End Sub
    Sub Обновить_ComboBox_Len()
        Dim s As String = ""
        If ComboBox_Type.Text = "----" Then
            s = "Всего пакетов: " & MyPackets.Count
        Else
            ' Relies on the counts list matching ComboBox_Len item for item, as built in
            ' Обновить_ComboBox_Type.
            Dim numb As String = счётчикиДлинПакетов(ComboBox_Len.SelectedIndex)
            s = "Всего таких пакетов: " & numb
        End If
        Label_AboutPackets.Text = s
        ПоказатьКартуПакетов()
    End Sub

#Region "СкопироватьТип"
    Private Sub Button_TypeCopy_Click(sender As Object, e As EventArgs) Handles Button_TypeCopy.Click
        If НельзяПродолжить() Then Exit Sub
        ' Setting Text to a value that matches an item selects it, which in turn runs the
        ' type-change handler and rebuilds the length list.
        ComboBox_Type.Text = LoadedPacket.type
    End Sub

    Private Sub Button_TypeZero_Click(sender As Object, e As EventArgs) Handles Button_TypeZero.Click
        If НельзяПродолжить() Then Exit Sub
        ComboBox_Type.Text = "----"
    End Sub
#End Region
#Region "СкопироватьДлину"
    Private Sub Button_LenCopy_Click(sender As Object, e As EventArgs) Handles Button_LenCopy.Click 'копирует длину пакета
        If НельзяПродолжить() Then Exit Sub
        ' The type is set first, so ComboBox_Len already holds that type's lengths when the length
        ' text is assigned.
        ComboBox_Type.Text = LoadedPacket.type
        ' The 8 leading bytes are not counted, matching the 8 rows the bulk interpretation skips;
        ' for example a 30-byte packet sets "22".
        ComboBox_Len.Text = LoadedPacket.currentPacket.Length - 8
    End Sub
    Private Sub Button_LenZero_Click(sender As Object, e As EventArgs) Handles Button_LenZero.Click
        If НельзяПродолжить() Then Exit Sub
        ComboBox_Len.Text = "----"
    End Sub
#End Region
#Region "BattleID"
    Private Sub Button_ClearBattleID_Click(sender As Object, e As EventArgs) Handles Button_ClearBattleID.Click
        TextBox_BattleID.Text = ""
    End Sub

    Private Sub Button_AddBattleID_Click(sender As Object, e As EventArgs) Handles Button_AddBattleID.Click
        ' Copies whatever the selected grid cell holds; there must be a current cell.
        Dim o As String = DGV.CurrentCell.Value
        TextBox_BattleID.Text = o
    End Sub
#End Region


    ''' <summary>
    ''' True when the loaded file is not a replay; every action guarded by it then does nothing.
    ''' </summary>
    Function НельзяПродолжить() As Boolean
        Return Not ThisReplay.FileOnHdd.ThisIsReplay
    End Function

    ''' <summary>
    ''' Bulk pass over the grid from row 8 on. Only cells still white in column 3 are rewritten; a
    ''' light pink cell is first turned white, so earlier single guesses are replaced, while yellow
    ''' or other coloured cells are kept.
    ''' </summary>
    Sub ИнтерпретироватьНеизвестныеЗначения(tip As String)
        If НельзяПродолжить() Then Exit Sub

        Me.Cursor = Cursors.AppStarting
        ' Closes an open chars viewer so it is reopened below with fresh text.
        If My.Forms.Frm_DEV_PacketCharsViewer.Visible = True Then My.Forms.Frm_DEV_PacketCharsViewer.Close()
        ' Parallel lists for the "char" mode: finRy holds padded characters and finNx their row
        ' numbers, added in the same order.
        Dim finRy As New ArrayList
        Dim finNx As New ArrayList
        For x = 8 To DGV.Rows.Count - 1
            If DGV.Rows(x).Cells(3).Style.BackColor = Color.LightPink Then   ' значение было интерпретировано как single предыдущей операцией
                DGV.Rows(x).Cells(3).Style.BackColor = Color.White
            End If

            If DGV.Rows(x).Cells(3).Style.BackColor = Color.White _
                Or
                DGV.Rows(x).Cells(3).Style.BackColor = Color.LightPink Then 'значение не было интерпретировано любыми предыдущими операциями

                Select Case tip
                    Case Is = "byte"
                        DGV.Rows(x).Cells(3).Value = ИнтерпретироватьКак_Byte(x)

                    Case Is = "int16"
                        ' Multi-byte reads need enough rows after x. With 20 rows, int16 is
                        ' allowed up to x=18, int32 and single up to x=16, and int64 and double up
                        ' to x=12. Rows past that are whitened instead.
                        If x < DGV.Rows.Count - 1 Then
                            DGV.Rows(x).Cells(3).Value = ИнтерпретироватьКак_Int16(x)
                        Else
                            ЭтуСтрокуБелым(x)
                        End If

                    Case Is = "int32"
                        If x < DGV.Rows.Count - 3 Then
                            DGV.Rows(x).Cells(3).Value = ИнтерпретироватьКак_Int32(x)
                        Else
                            ЭтуСтрокуБелым(x)
                        End If
                    Case Is = "int64"
                        If x < DGV.Rows.Count - 7 Then
                            DGV.Rows(x).Cells(3).Value = ИнтерпретироватьКак_Int64(x)
                        Else
                            ЭтуСтрокуБелым(x)
                        End If
                    Case Is = "single"
                        If x < DGV.Rows.Count - 3 Then
                            Dim singleValue As Single = ИнтерпретироватьКак_Single(x)
                            DGV.Rows(x).Cells(3).Value = singleValue
                            ' Pink marks a plausible float: between -900 and 900 and printed
                            ' without an exponent. For example 12.5 turns pink and 1.2E-20 stays
                            ' white. The next bulk run clears pink first, so these cells are
                            ' rewritten.
                            If singleValue < 900 And singleValue > -900 And InStr(Convert.ToString(singleValue), "E") < 1 Then
                                DGV.Rows(x).Cells(3).Style.BackColor = Color.LightPink
                            Else
                                DGV.Rows(x).Cells(3).Style.BackColor = Color.White
                            End If
                        Else
                            ЭтуСтрокуБелым(x)
                        End If

                    Case Is = "double"
                        If x < DGV.Rows.Count - 7 Then
                            DGV.Rows(x).Cells(3).Value = ИнтерпретироватьКак_Double(x)
                        Else
                            ЭтуСтрокуБелым(x)
                        End If

                    Case Is = "----"
                        ЭтуСтрокуБелым(x)

                    Case Is = "char"
                        ' Called without recolouring; characters that are not a letter, digit,
                        ' punctuation or symbol are shown as a space so the viewer line keeps its
                        ' layout.
                        Dim result As Char = ИнтерпретироватьЭтуСтрокуКак_Char(x, False)
                        Select Case True
                            Case Char.IsLetterOrDigit(result) Or Char.IsPunctuation(result) Or Char.IsSymbol(result)
                            Case Else
                                result = " "
                        End Select
                        Dim c As String = result.ToString
                        ' Pads each character to the width of its row number plus one space, so
                        ' the two viewer lines align. For row 123, line a gets "123 " and line b
                        ' gets the character and three spaces, four characters each.
                        Select Case x
                            Case Is > 99999 : c += "      "
                            Case Is > 9999 : c += "     "
                            Case Is > 999 : c += "    "
                            Case Is > 99 : c += "   "
                            Case Is > 9 : c += "  "
                            Case Else : c += " "
                        End Select
                        finRy.Add(c)
                        finNx.Add(x)

                End Select
            End If
        Next
        ' The viewer shows row numbers on the first line and the matching characters on the
        ' second.
        If tip = "char" And CheckBox_ShowCharsForm.Checked = True Then
            Dim a As String = ""
            Dim b As String = ""
            For x = 0 To finRy.Count - 1
                a &= finNx(x) & " "
                b &= finRy(x)
            Next
            My.Forms.Frm_DEV_PacketCharsViewer.Show()
            My.Forms.Frm_DEV_PacketCharsViewer.RichTextBox1.Text = a & vbNewLine & b
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button_InterpretBlanckAsNothing_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsNothing.Click
        ИнтерпретироватьНеизвестныеЗначения("----")
    End Sub

    Private Sub Button_InterpretBlanckAsString_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsChar.Click
        ИнтерпретироватьНеизвестныеЗначения("char")
    End Sub

    Private Sub Button_InterpretBlanckAsByte_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsByte.Click
        ИнтерпретироватьНеизвестныеЗначения("byte")
    End Sub
    Private Sub Button_InterpretBlanckAsInt16_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsInt16.Click
        ИнтерпретироватьНеизвестныеЗначения("int16")
    End Sub
    Private Sub Button_InterpretBlanckAsInt32_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsInt32.Click
        ИнтерпретироватьНеизвестныеЗначения("int32")
    End Sub
    Private Sub Button_InterpretBlanckAsInt64_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsInt64.Click
        ИнтерпретироватьНеизвестныеЗначения("int64")
    End Sub
    Private Sub Button_InterpretBlanckAsSingle_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsSingle.Click
        ИнтерпретироватьНеизвестныеЗначения("single")
    End Sub
    Private Sub Button_InterpretBlanckAsDouble_Click(sender As Object, e As EventArgs) Handles Button_InterpretBlanckAsDouble.Click
        ИнтерпретироватьНеизвестныеЗначения("double")
    End Sub

    ''' <summary>
    ''' Writes the byte's character into VirTable and returns it, without touching any cell colours.
    ''' </summary>
    Function ПолучитьИзЭтойСтроки_Char(x As Integer) As Char
        Dim o As Char = ChrW(ИнтерпретироватьКак_Byte(x))
        VirTable.Rows(x).Item(3) = o.ToString
        Return o
    End Function
    ''' <summary>
    ''' Same read as ПолучитьИзЭтойСтроки_Char. With перекрасить it also marks the result yellow and
    ''' the interpreter cell with цветИнтерпретатора, and it always whitens the byte cell.
    ''' </summary>
    Function ИнтерпретироватьЭтуСтрокуКак_Char(x As Integer, Optional перекрасить As Boolean = False) As Char
        Dim newIntepreted = ChrW(ИнтерпретироватьКак_Byte(x))
        VirTable.Rows(x).Item(3) = newIntepreted.ToString
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
        Return newIntepreted
    End Function
    ''' <summary>
    ''' Each typed variant below follows the same pattern: it stores the value in VirTable column 3,
    ''' optionally marks columns 3 and 2, and whitens column 1. None of them check bounds; the
    ''' callers do.
    ''' </summary>
    Sub ИнтерпретироватьЭтуСтрокуКак_byte(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Byte(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
    End Sub
    Sub ИнтерпретироватьЭтуСтрокуКак_int16(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Int16(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
    End Sub
    Sub ИнтерпретироватьЭтуСтрокуКак_int32(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Int32(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
    End Sub
    Sub ИнтерпретироватьЭтуСтрокуКак_int64(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Int64(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White

    End Sub
    Sub ИнтерпретироватьЭтуСтрокуКак_single(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Single(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
    End Sub
    Sub ИнтерпретироватьЭтуСтрокуКак_double(x As Integer, Optional перекрасить As Boolean = False)
        VirTable.Rows(x).Item(3) = ИнтерпретироватьКак_Double(x)
        If перекрасить = True Then
            DGV.Rows(x).Cells(3).Style.BackColor = Color.Yellow
            DGV.Rows(x).Cells(2).Style.BackColor = цветИнтерпретатора
        End If
        DGV.Rows(x).Cells(1).Style.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Single-row buttons act on DGV.CurrentRow, so a row must be selected.
    ''' </summary>
    Private Sub Button_InterpretOneBlanckAsNothing_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsNothing.Click
        If НельзяПродолжить() Then Exit Sub
        ЭтуСтрокуБелым(DGV.CurrentRow.Index)
    End Sub

    Private Sub Button_InterpretOneBlanckAsChar_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsChar.Click
        If НельзяПродолжить() Then Exit Sub
        ИнтерпретироватьЭтуСтрокуКак_Char(DGV.CurrentRow.Index)
    End Sub

    Private Sub Button_InterpretOneBlanckAsByte_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsByte.Click
        If НельзяПродолжить() Then Exit Sub
        ИнтерпретироватьЭтуСтрокуКак_byte(DGV.CurrentRow.Index)
    End Sub

    Private Sub Button_InterpretOneBlanckAsInt16_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsInt16.Click
        If НельзяПродолжить() Then Exit Sub
        Dim i = DGV.CurrentRow.Index
        ' Bounds here come from the packet's byte count, not the grid's row count, so rows are
        ' treated as indices into currentPacket.
        Dim y As Integer = LoadedPacket.currentPacket.Count - 1
        ' For a 20-byte packet y is 19, so int16 is allowed up to row 18, its last byte being 19.
        If i < y Then
            ИнтерпретироватьЭтуСтрокуКак_int16(i)
        Else
            ЭтуСтрокуБелым(i)
        End If

    End Sub

    Private Sub Button_InterpretOneBlanckAsInt32_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsInt32.Click
        If НельзяПродолжить() Then Exit Sub
        Dim i = DGV.CurrentRow.Index
        Dim y As Integer = LoadedPacket.currentPacket.Count - 1
        ' The value needs four bytes: for 20 bytes, y-2 is 17, so the read starts at row 16 at
        ' most and covers 16 to 19.
        If i < y - 2 Then
            ИнтерпретироватьЭтуСтрокуКак_int32(i)
        Else
            ЭтуСтрокуБелым(i)
        End If

    End Sub

    Private Sub Button_InterpretOneBlanckAsInt64_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsInt64.Click
        If НельзяПродолжить() Then Exit Sub
        Dim i = DGV.CurrentRow.Index
        Dim y As Integer = LoadedPacket.currentPacket.Count - 1
        ' The value needs eight bytes: for 20 bytes, y-6 is 13, so the read starts at row 12 at
        ' most and covers 12 to 19.
        If i < y - 6 Then
            ИнтерпретироватьЭтуСтрокуКак_int64(i)
        Else
            ЭтуСтрокуБелым(i)
        End If
    End Sub

    Private Sub Button_InterpretOneBlanckAsSingle_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsSingle.Click
        If НельзяПродолжить() Then Exit Sub
        Dim i = DGV.CurrentRow.Index
        Dim y As Integer = LoadedPacket.currentPacket.Count - 1
        If i < y - 2 Then
            ИнтерпретироватьЭтуСтрокуКак_single(i)
        Else
            ЭтуСтрокуБелым(i)
        End If
    End Sub

    Private Sub Button_InterpretOneBlanckAsDouble_Click(sender As Object, e As EventArgs) Handles Button_InterpretOneBlanckAsDouble.Click
        If НельзяПродолжить() Then Exit Sub
        Dim i = DGV.CurrentRow.Index
        Dim y As Integer = LoadedPacket.currentPacket.Count - 1
        If i < y - 6 Then
            ИнтерпретироватьЭтуСтрокуКак_double(i)
        Else
            ЭтуСтрокуБелым(i)
        End If
    End Sub

    ''' <summary>
    ''' Resets the cursor to zero and applies CheckBox1 to TopMost. Packets are replaced only when
    ''' the replay's binary part is processed; otherwise the old MyPackets stay in place.
    ''' </summary>
    Sub ЗагрузитьДругойРеплей()

        LoadedPacket.Reset(0)
        TopMost = CheckBox1.Checked

        If ThisReplay.BinaryPart.IsProcessed Then
            MyPackets.Clear()
            MyPackets.AddRange(ThisReplay.BinaryPart.Packets)
            ' Stores the replay's client version so later interpretation of this replay's packets
            ' can use it.
            clientVersionLong = ThisReplay.ClientVersion.LongDigits
            ЗагрузитьСледующийПакет(True)
            ПоказатьКартуПакетов()
        End If
    End Sub

End Class
End Namespace
