' A developer form that searches the parsed object tree in ReplayObjects and shows the hits as an
' indented text outline in RichTextBox1. It also keeps a sorted search history in ListBox1, lists
' the keys of ThisReplay.CommonTags in ListBox2 as ready-made queries, and can save the tuples of
' the "personal" dictionary to a text file. Every search goes through НайтиИЗаполнить to
' НайтиВсеВхожденияВОбъектах. That function runs the recursive НайтиВхожденияВОбъекте over each
' top-level object into one flat list of lines, then drops repeated header lines before the text
' is shown. How names are compared is read from the shared fields of Искать, which the radio
' buttons set.
Namespace source
Public Class Frm_DEV_JsonObjectsSearcher

    ''' <summary>
    ''' Fills ListBox2 on load, so the tag keys can be picked before any search.
    ''' </summary>
    Private Sub Frm_DEV_JsonObjectsSearcher_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetFromThisReplay()
    End Sub

    Private Sub Button_Search_Click(sender As Object, e As EventArgs) Handles Button_Search.Click

        ' An empty box stays out of the history but is still searched, and an empty query lists
        ' everything.
        Dim txt As String = ""
        If TextBox1.Text.Count > 0 Then
            txt = TextBox1.Text
            ДобавитьВИсторию(txt)
        End If
        НайтиИЗаполнить(txt)

    End Sub
    Private Sub Button_SeeAll_Click(sender As Object, e As EventArgs) Handles Button_SeeAll.Click
        НайтиИЗаполнить("")
    End Sub
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ' With no selection the handler does nothing, because the empty branch is deliberate.
        If ListBox1.SelectedIndex <= (-1) Then
        Else
            Dim txt As String = ListBox1.Items(ListBox1.SelectedIndex).ToString
            TextBox1.Text = txt
            НайтиИЗаполнить(txt)
        End If
    End Sub
    ''' <summary>
    ''' Replaces the output text rather than appending to it, then moves the caret to the top of the
    ''' result.
    ''' </summary>
    Public Sub НайтиИЗаполнить(txt As String)
        RichTextBox1.Text = НайтиВсеВхожденияВОбъектах(txt)
        SetCaretToRow(0, RichTextBox1)
    End Sub
    ''' <summary>
    ''' GetFirstCharIndexFromLine returns -1 for a row past the end, so the caret is only moved when
    ''' the row exists.
    ''' </summary>
    Public Sub SetCaretToRow(ByVal RowIndex As Integer, ByVal RTB As RichTextBox)
        Dim firstCharIndex As Integer = RTB.GetFirstCharIndexFromLine(RowIndex)
        If firstCharIndex >= 0 Then
            RTB.Select(firstCharIndex, 0) 'set the cursor to it
            RTB.Focus() 'select the RichTextBox
        Else
        End If
    End Sub
    ''' <summary>
    ''' Selecting the whole query on click lets the next keystroke replace it.
    ''' </summary>
    Private Sub TextBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseClick

        TextBox1.SelectionStart = 0
        TextBox1.SelectionLength = TextBox1.Text.Length

    End Sub
    Private Sub Button_Minus_Click(sender As Object, e As EventArgs) Handles Button_Minus.Click
        If ListBox1.SelectedIndex <= (-1) Then
        Else
            Dim txt As String = ListBox1.Items(ListBox1.SelectedIndex).ToString
            УдалитьИзИстории(txt)
        End If
    End Sub
    Private Sub ListBox2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox2.MouseDoubleClick
        ' Here the tag is added to the history but the search is written directly, so the caret is
        ' not moved to row 0.
        If ListBox2.SelectedIndex <= (-1) Then
        Else
            Dim txt As String = ListBox2.Items(ListBox2.SelectedIndex).ToString
            TextBox1.Text = txt
            ДобавитьВИсторию(txt)
            RichTextBox1.Text = НайтиВсеВхожденияВОбъектах(txt)
        End If
    End Sub
    Private Sub Button_Plus_Click(sender As Object, e As EventArgs) Handles Button_Plus.Click
        GetFromThisReplay()
    End Sub
    Private Sub Button_SavePersonal_Click(sender As Object, e As EventArgs) Handles Button_SavePersonal.Click

        СохранитьКортежиПодсловарей_personal_НаДиск()

    End Sub


    ''' <summary>
    ''' Writes each tuple of every dictionary inside "personal" under ReplayObjects(1) as
    ''' semicolon-separated lines, then opens the file. It needs at least two entries in
    ''' ReplayObjects.
    ''' </summary>
    Sub СохранитьКортежиПодсловарей_personal_НаДиск()

        ' The save only runs when the global preference allows it.
        If GlobalPref.СохранятьКортежиПодсловарей_personal_НаДиск = False Then Exit Sub

        Dim personal As New Dictionary(Of String, source.ДжейсонОбъект)
        ' Without a "personal" dictionary the file gets only the header line and the separator
        ' block.
        If ReplayObjects(1).Словари.ContainsKey("personal") Then
            For Each name As String In ReplayObjects(1).Словари("personal").Словари.Keys
                personal.Add(name, ReplayObjects(1).Словари("personal").Словари(name))
            Next
        End If

        ' Part3 builds a separator block of five "0;" lines, with the slash rule on the middle
        ' one. It is reused after the header and after each dictionary.
        Dim Part1 As String = "0;"
        Dim Part2 As String = vbLf + Part1
        Dim Part3 As String = Part1 + Part2 + Part2 + "///////////////////////////////////////////" + Part2 + Part2
        Dim stb As New System.Text.StringBuilder
        stb.AppendLine("0;" + ThisReplay.FileOnHdd.Adress + Part3)

        For Each objName In personal.Keys
            stb.AppendLine(Part1 + objName + Part2)
            Dim strs As New List(Of String)
            ' Each entry is built as "name;value" before sorting, so the list comes out ordered by
            ' tuple name.
            For Each tupleName In personal(objName).Кортежи.Keys
                strs.Add(tupleName + ";" + personal(objName).Кортежи(tupleName))
            Next
            strs.Sort()
            For Each str As String In strs
                stb.AppendLine("1;" + str)
            Next
            stb.AppendLine(Part3)
        Next

        ' Replace removes the replay extension wherever it occurs in the path, and the suffix is
        ' added to the result. The file is overwritten on each save.
        Dim filename As String = Replace(ThisReplay.FileOnHdd.Adress, ".wotreplay", "") + " - КортежиПодсловарей_personal.txtxls"
        IO.File.WriteAllText(filename, stb.ToString, System.Text.Encoding.UTF8)

        ' Opens the file with whatever program the shell associates with its extension.
        Process.Start(filename)

    End Sub


    ''' <summary>
    ''' Keeps the history free of duplicates and sorted. The list box is rebuilt from the list so
    ''' both always match.
    ''' </summary>
    Public Sub ДобавитьВИсторию(txt As String)
        If историяПоиска.Contains(txt) Then
        Else
            историяПоиска.Add(txt)
            историяПоиска.Sort()
            ListBox1.Items.Clear()
            For Each str As String In историяПоиска
                ListBox1.Items.Add(str)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes only the first matching entry; duplicates cannot occur because ДобавитьВИсторию
    ''' refuses them.
    ''' </summary>
    Public Sub УдалитьИзИстории(txt As String)
        If историяПоиска.Contains(txt) Then
            историяПоиска.RemoveAt(историяПоиска.IndexOf(txt))
            ListBox1.Items.Clear()
            For Each str As String In историяПоиска
                ListBox1.Items.Add(str)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reloads the quick-search list from the current replay's CommonTags keys, replacing the old
    ''' contents.
    ''' </summary>
    Public Sub GetFromThisReplay()
        ListBox2.Items.Clear()
        For Each key In ThisReplay.CommonTags.Keys
            ListBox2.Items.Add(key)
        Next
    End Sub
    ''' <summary>
    ''' The search history lives only as long as this form instance.
    ''' </summary>
    Dim историяПоиска As New List(Of String)

    ''' <summary>
    ''' Builds the output in two passes. The first collects raw lines, each match preceded by its
    ''' full chain of header lines. The second prints each header chain once and repeats a header
    ''' only when it is needed to show where later lines belong.
    ''' </summary>
    Public Function НайтиВсеВхожденияВОбъектах(имяДляПоиска As String) As String

        Dim result = New List(Of String)
        For index = 0 To ReplayObjects.Count - 1
            Dim глубинаСвыше = New List(Of String)
            НайтиВхожденияВОбъекте(ReplayObjects(index), имяДляПоиска, "ReplayObjects(" & index & ")", result, глубинаСвыше)
            ' A line made of Dummy alone marks the end of one top-level object. The second pass
            ' treats it as a reset point.
            result.Add(Dummy)
        Next


        Dim strBuilder As New System.Text.StringBuilder
        Dim printed As New List(Of String)
        ' Holds the indent level of the last printed line, so a header that was already printed is
        ' not repeated while output continues at a deeper level.
        Dim PrintedСловариНаУровне As Integer = 0
        Dim ПеречисленияОбъектовНаУровне As Integer = 0
        For Each resultStr In result
            If resultStr = Dummy Then
                ' Headers are deduplicated only within one top-level object, so each object shows
                ' its own chain.
                printed.Clear()
                strBuilder.AppendLine(Dummy)
                Continue For
            End If
            ' InStrRev gives the position of the last Dummy, so the value grows with indentation.
            ' With Dummy at 9 characters, zero, one, two and three units give 0, 1, 10 and 19.
            Dim уровень = InStrRev(resultStr, Dummy)
            ' Leaving an object-list block, by moving to a shallower line, stops the extra header
            ' reprinting allowed inside it.
            If ПеречисленияОбъектовНаУровне > уровень Then ПеречисленияОбъектовНаУровне = 0
            If InStr(resultStr, "Словарь") > 0 Then

                ' A header is printed the first time it is seen.
                If Not printed.Contains(resultStr) Then 'проверку на принтед пробовал удалить, не особо помогло
                    printed.Add(resultStr)
                    strBuilder.AppendLine(resultStr)
                    PrintedСловариНаУровне = уровень
                ElseIf Not уровень < PrintedСловариНаУровне Then
                    strBuilder.AppendLine(resultStr)
                    PrintedСловариНаУровне = уровень
                ElseIf ПеречисленияОбъектовНаУровне > 0 AndAlso Not уровень < ПеречисленияОбъектовНаУровне Then
                    strBuilder.AppendLine(resultStr)
                End If

            ElseIf InStr(resultStr, "Перечисление объектов") > 0 Then
                ПеречисленияОбъектовНаУровне = уровень
                If Not printed.Contains(resultStr) Then 'проверку на принтед пробовал удалить, не особо помогло
                    printed.Add(resultStr)
                    strBuilder.AppendLine(resultStr)
                    PrintedСловариНаУровне = уровень
                ElseIf Not уровень < PrintedСловариНаУровне Then
                    strBuilder.AppendLine(resultStr)
                    PrintedСловариНаУровне = уровень
                End If
            Else
                ' Tuple lines and count lines are always printed. They set the level that later
                ' repeated headers are compared against.
                strBuilder.AppendLine(resultStr)
                PrintedСловариНаУровне = уровень
            End If
        Next

        Return strBuilder.ToString

    End Function
    ''' <summary>
    ''' Appends to result the lines for one object and then recurses into its object lists and
    ''' nested dictionaries. глубинаСвыше carries the header chain of the ancestors.
    ''' </summary>
    Private Sub НайтиВхожденияВОбъекте(объект As ДжейсонОбъект, имяДляПоиска As String, имяОбъекта As String _
                                      , ByRef result As List(Of String) _
                                      , глубинаСвыше As List(Of String), Optional уровень As Integer = 0)

        ' sovm is a copy, so adding this object's header does not change the caller's list that is
        ' shared with siblings.
        Dim sovm = New List(Of String)
        sovm.AddRange(глубинаСвыше)
        sovm.Add("Словарь """ & имяОбъекта & """")
        '=== как искать
        Dim язИПолн As String = LCase(имяДляПоиска)
        Dim НапечаталиСловарь As Boolean = False
        ' The header at index i is indented by i Dummy units. depth ends one unit deeper than the
        ' last header and is used for this object's tuples.
        Dim visual As New List(Of String)
        Dim depth As String = ""
        For i = 0 To sovm.Count - 1
            visual.Add(depth & sovm(i))
            depth = depth & Dummy
        Next

        '==== перебираем
        For Each name As String In объект.Кортежи.Keys
            ' Names and values are tested separately. When both modes are on, a tuple that matches
            ' on name and on value is added once for each.
            If Искать.В_названиях Then
                If Искать.ПолноеСовпадение Then
                    ' Full match compares the name exactly, case included. An empty query matches
                    ' every tuple.
                    If name = имяДляПоиска Or имяДляПоиска = "" Then
                        ' The header chain is emitted once per object, before the first tuple
                        ' match only.
                        If Not НапечаталиСловарь Then result.AddRange(visual) : НапечаталиСловарь = True
                        Dim str = depth & "Кортеж """ & name & """ = " & объект.Кортежи(name)
                        result.Add(str)
                    End If
                Else
                    ' Partial match is a case-insensitive substring test, done by lower-casing
                    ' both sides.
                    If InStr(LCase(name), язИПолн) > 0 Or язИПолн = "" Then
                        If Not НапечаталиСловарь Then result.AddRange(visual) : НапечаталиСловарь = True
                        Dim str = depth & "Кортеж """ & name & """ = " & объект.Кортежи(name)
                        result.Add(str)
                    End If
                End If
            End If
            If Искать.В_значениях Then
                If Искать.ПолноеСовпадение Then
                    If объект.Кортежи(name) = имяДляПоиска Or имяДляПоиска = "" Then
                        If Not НапечаталиСловарь Then result.AddRange(visual) : НапечаталиСловарь = True
                        Dim str = depth & "Кортеж """ & name & """ = " & объект.Кортежи(name)
                        result.Add(str)
                    End If
                Else
                    ' The same substring test applied to the tuple value.
                    If InStr(LCase(объект.Кортежи(name)), язИПолн) > 0 Or язИПолн = "" Then
                        If Not НапечаталиСловарь Then result.AddRange(visual) : НапечаталиСловарь = True
                        Dim str = depth & "Кортеж """ & name & """ = " & объект.Кортежи(name)
                        result.Add(str)
                    End If
                End If

            End If
        Next
        'Если в пустую ищем (т.е. все), то его тоже печатаем
        If имяДляПоиска = "" Then
            ' Enumeration and dictionary names are matched only by exact key, whatever the mode.
            ' With an empty query every pair enumeration is listed with its count.
            For Each enumerableName In объект.ПеречисленияДвойные.Keys
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str7 = depth2 & "Перечисление двойное """ & enumerableName & """ count = " & объект.ПеречисленияДвойные(enumerableName).Count
                result.Add(str7)
            Next
        ElseIf объект.ПеречисленияДвойные.ContainsKey(имяДляПоиска) Then

            Dim depth2 As String = ""
            For i = 0 To sovm.Count - 1
                result.Add(depth2 & sovm(i))
                depth2 = depth2 & Dummy
            Next

            Dim str7 = depth2 & "Перечисление двойное """ & имяДляПоиска & """ count = " & объект.ПеречисленияДвойные(имяДляПоиска).Count
            result.Add(str7)
        End If

        ' The header chain is written again before each count line, because these lines do not use
        ' НапечаталиСловарь.
        If объект.ПеречисленияОбъектов.Count > 0 Then
            'если в пустую ищем, то и его тоже печатаем
            If объект.ПеречисленияОбъектов.ContainsKey(имяДляПоиска) Then
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str7 = depth2 & "Перечисление объектов """ & имяДляПоиска & """ count = " & объект.ПеречисленияОбъектов(имяДляПоиска).Count
                result.Add(str7)
            End If
            For Each enumerableName In объект.ПеречисленияОбъектов.Keys
                ' With an empty query each object list is announced with its count before its
                ' elements are searched.
                If имяДляПоиска = "" Then
                    Dim depth2 As String = ""
                    For i = 0 To sovm.Count - 1
                        result.Add(depth2 & sovm(i))
                        depth2 = depth2 & Dummy
                    Next
                    Dim str2 = depth2 & "Перечисление объектов """ & enumerableName & """ count = " & объект.ПеречисленияОбъектов(enumerableName).Count
                    result.Add(str2)
                End If
                ' Every element of every object list is searched, whatever the query. The element
                ' key becomes its header name under an extra object-list header.
                For Each yndex In объект.ПеречисленияОбъектов(enumerableName).Keys
                    Dim sovm2 = New List(Of String)
                    sovm2.AddRange(sovm)
                    sovm2.Add("Перечисление объектов """ & enumerableName & """")
                    НайтиВхожденияВОбъекте(объект.ПеречисленияОбъектов(enumerableName)(yndex), имяДляПоиска, CStr(yndex), result, sovm2)
                Next
            Next
        End If

        ' Simple enumerations follow the same rules as pair enumerations.
        If имяДляПоиска = "" Then
            For Each enumerableName In объект.ПеречисленияПростые.Keys
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str5 = depth2 & "Перечисление простое """ & enumerableName & """ count = " & объект.ПеречисленияПростые(enumerableName).Count
                result.Add(str5)
            Next
        ElseIf объект.ПеречисленияПростые.ContainsKey(имяДляПоиска) Then

            Dim depth2 As String = ""
            For i = 0 To sovm.Count - 1
                result.Add(depth2 & sovm(i))
                depth2 = depth2 & Dummy
            Next

            Dim str7 = depth2 & "Перечисление простое """ & имяДляПоиска & """ count = " & объект.ПеречисленияПростые(имяДляПоиска).Count
            result.Add(str7)
        End If

        If объект.Словари.Count > 0 Then

            ' A dictionary whose key equals the query gets its own header line. Its contents are
            ' then searched by the recursion below like any other child.
            If объект.Словари.ContainsKey(имяДляПоиска) Then
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str1 = depth2 & "Словарь """ & имяДляПоиска & """"
                result.Add(str1)

            End If
            ' Child dictionaries receive sovm unchanged and add their own header. Nesting depth
            ' therefore grows by one unit per dictionary level.
            For Each dictName In объект.Словари.Keys
                НайтиВхожденияВОбъекте(объект.Словари(dictName), имяДляПоиска, dictName, result, sovm)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Matches only by exact key, ignores the Искать settings, and writes the header chain before
    ''' every hit. Its recursion calls НайтиВхожденияВОбъекте, not itself.
    ''' </summary>
    Private Sub НайтиВхожденияВОбъекте_Backup(объект As ДжейсонОбъект, имяДляПоиска As String, имяОбъекта As String _
                                      , ByRef result As List(Of String) _
                                      , глубинаСвыше As List(Of String), Optional уровень As Integer = 0)

        Dim sovm = New List(Of String)
        sovm.AddRange(глубинаСвыше)
        sovm.Add("Словарь """ & имяОбъекта & """")


        If объект.Кортежи.ContainsKey(имяДляПоиска) Then
            Dim depth2 As String = ""
            For i = 0 To sovm.Count - 1
                result.Add(depth2 & sovm(i))
                depth2 = depth2 & Dummy
            Next
            Dim str2 = depth2 & "Кортеж """ & имяДляПоиска & """ = " & объект.Кортежи(имяДляПоиска)
            result.Add(str2)
        End If
        If объект.ПеречисленияДвойные.ContainsKey(имяДляПоиска) Then
            Dim depth2 As String = ""
            For i = 0 To sovm.Count - 1
                result.Add(depth2 & sovm(i))
                depth2 = depth2 & Dummy
            Next
            Dim str7 = depth2 & "Перечисление двойное """ & имяДляПоиска & """ count = " & объект.ПеречисленияДвойные(имяДляПоиска).Count
            result.Add(str7)
        End If

        If объект.ПеречисленияОбъектов.Count > 0 Then

            If объект.ПеречисленияОбъектов.ContainsKey(имяДляПоиска) Then
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str2 = depth2 & "Перечисление объектов """ & имяДляПоиска & """ count = " & объект.ПеречисленияОбъектов(имяДляПоиска).Count
                result.Add(str2)
            End If
            For Each enumerableName In объект.ПеречисленияОбъектов.Keys
                For Each yndex In объект.ПеречисленияОбъектов(enumerableName).Keys
                    Dim sovm2 = New List(Of String)
                    sovm2.AddRange(sovm)
                    sovm2.Add("Перечисление объектов """ & enumerableName & """")
                    НайтиВхожденияВОбъекте(объект.ПеречисленияОбъектов(enumerableName)(yndex), имяДляПоиска, CStr(yndex), result, sovm2)
                Next
            Next
        End If


        If объект.ПеречисленияПростые.ContainsKey(имяДляПоиска) Then
            Dim depth2 As String = ""
            For i = 0 To sovm.Count - 1
                result.Add(depth2 & sovm(i))
                depth2 = depth2 & Dummy
            Next
            Dim str5 = depth2 & "Перечисление простое """ & имяДляПоиска & """ count = " & объект.ПеречисленияПростые(имяДляПоиска).Count

            result.Add(str5)

        End If
        If объект.Словари.Count > 0 Then

            If объект.Словари.ContainsKey(имяДляПоиска) Then
                Dim depth2 As String = ""
                For i = 0 To sovm.Count - 1
                    result.Add(depth2 & sovm(i))
                    depth2 = depth2 & Dummy
                Next
                Dim str1 = depth2 & "Словарь """ & имяДляПоиска & """"
                result.Add(str1)
            End If
            For Each dictName In объект.Словари.Keys
                НайтиВхожденияВОбъекте(объект.Словари(dictName), имяДляПоиска, dictName, result, sovm)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Serves both as one unit of indentation and, standing alone, as the line that separates
    ''' top-level objects.
    ''' </summary>
    Dim Dummy As String = "|        "
    ''' <summary>
    ''' The fields are Shared, so the search mode is shared by every instance of this form and kept
    ''' between searches.
    ''' </summary>
    Public Structure Искать
        Public Shared В_названиях As Boolean = True
        Public Shared В_значениях As Boolean = False
        Public Shared ПолноеСовпадение As Boolean = True
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member, and this private
        ''' field meets that rule.
        ''' </summary>
        Private Заполнитель As Boolean
    End Structure
    ''' <summary>
    ''' CheckedChanged also fires on the button being cleared, so each handler acts only when its
    ''' own button becomes checked.
    ''' </summary>
    Private Sub RadioButton_Везде_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Везде.CheckedChanged
        If RadioButton_Везде.Checked Then
            Искать.В_названиях = True
            Искать.В_значениях = True
        End If
    End Sub
    Private Sub RadioButton_В_значениях_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_В_значениях.CheckedChanged
        If RadioButton_В_значениях.Checked Then
            Искать.В_названиях = False
            Искать.В_значениях = True
        End If
    End Sub
    Private Sub RadioButton_В_названиях_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_В_названиях.CheckedChanged
        If RadioButton_В_названиях.Checked Then
            Искать.В_названиях = True
            Искать.В_значениях = False
        End If
    End Sub
    ''' <summary>
    ''' Full match is on only while this button is checked; otherwise substring matching is used.
    ''' </summary>
    Private Sub RadioButton_Совпадение_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton_Совпадение.CheckedChanged
        Искать.ПолноеСовпадение = RadioButton_Совпадение.Checked
    End Sub
    ''' <summary>
    ''' Reloads the current replay through the main form. The tag list here is refreshed only by the
    ''' plus button or on load.
    ''' </summary>
    Private Sub Button_ПеречитатьТекущийРеплей_Click(sender As Object, e As EventArgs) Handles Button_ПеречитатьТекущийРеплей.Click
        My.Forms.frm_UI_Main.ПеречитатьТекущийРеплей()
    End Sub

    ''' <summary>
    ''' Searches for the text selected in the output, which narrows the result to a name picked from
    ''' the outline.
    ''' </summary>
    Private Sub Button_Filtr_Click(sender As Object, e As EventArgs) Handles Button_Filtr.Click
        Dim text As String = RichTextBox1.SelectedText
        TextBox1.Text = text
        НайтиИЗаполнить(text)
    End Sub
End Class
End Namespace
