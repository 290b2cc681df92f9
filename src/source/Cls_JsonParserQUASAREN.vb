' Parses JSON text into a ДжейсонОбъект by walking it one character at a time. ParseJsonString
' routes each character to an Анализировать_ handler, and the handlers change a shared
' TempProperties: its nesting level, input mode, entry type, bracket counts, quote flag and the
' name and value buffers. When a top-level entry ends, a scalar pair goes to Кортежи, while the
' raw text of nested objects and lists goes to Пре_Словари or Пре_Перечисления. PostParse then
' turns those raw strings into Словари and the list collections, calling ParseJsonString again,
' SplitToNormalJsonStrings and ПолучитьПеречислениеИзСтроки. Each recursive call builds its own
' TempProperties, so only the sort flag is shared.
Namespace source
Public Class Cls_JsonParserQUASAREN
    ''' <summary>
    ''' Tags for чтоНабираем that choose the buffer ordinary characters go into; handlers compare
    ''' them by string value.
    ''' </summary>
    Private Structure Набираем
        Public Shared Property ИмяОбъекта As String = "имяОбъекта"
        Public Shared Property ЗначениеОбъекта As String = "значениеОбъекта"
    End Structure
    ''' <summary>
    ''' Tags for типОбъекта that choose where a finished entry is filed: Объект into Кортежи,
    ''' Словарь into Пре_Словари, and the two list tags into the list handling.
    ''' </summary>
    Private Structure Тип
        Public Shared Property Объект As String = "Объект"
        Public Shared Property Словарь As String = "Словарь"
        Public Shared Property Перечисление As String = "Перечисление"
        Public Shared Property ПеречислениеОбъектов As String = "ПеречислениеОбъектов"
    End Structure
    ''' <summary>
    ''' Scanner state for one ParseJsonString call, passed ByRef to every handler; a recursive call
    ''' creates a fresh instance, so parsing nested text cannot disturb the outer state.
    ''' </summary>
    Private Class TempProperties
        ''' <summary>
        ''' -1 before the first "{", 0 inside the top-level object where keys and scalar values are
        ''' read, and above 0 while a nested object's text is copied raw into значениеОбъекта.
        ''' </summary>
        Public Property уровеньОбъекта As Integer = -1
        Public Property имяОбъекта As New Text.StringBuilder
        Public Property значениеОбъекта As New Text.StringBuilder
        Public Property типОбъекта As String = ""
        ''' <summary>
        ''' Starts empty, which matches neither Набираем tag, so characters before the first "{" are
        ''' dropped by Анализировать_ДругойСимвол.
        ''' </summary>
        Public Property чтоНабираем As String = ""
        ''' <summary>
        ''' Current depth of open square brackets; 0 means the scanner is outside any list.
        ''' </summary>
        Public Property открытоКвадратныхСкобок As Integer = 0
        ''' <summary>
        ''' Counts every "[" since its last reset in the Перечисление branches of the closing-brace
        ''' and comma handlers, where 1 marks a flat list and more marks nested lists.
        ''' </summary>
        Public Property былоОткрытоКвадратныхСкобок As Integer = 0
        ''' <summary>
        ''' Flipped by each unescaped quote; while true, braces, brackets and backslashes are
        ''' treated as text by ParseJsonString.
        ''' </summary>
        Public Property кавычкиОткрыты As Boolean = False
        ''' <summary>
        ''' Collects the finished entries of this call and is what ParseJsonString returns.
        ''' </summary>
        Public Property jsonObj As ДжейсонОбъект = New ДжейсонОбъект
        ''' <summary>
        ''' Prepares for the next key by resetting buffers, mode and type only; level, both bracket
        ''' counters and the quote flag carry over.
        ''' </summary>
        Public Sub Очистить()
            имяОбъекта = New Text.StringBuilder
            значениеОбъекта = New Text.StringBuilder
            чтоНабираем = Набираем.ИмяОбъекта
            типОбъекта = Тип.Объект
        End Sub
    End Class
    ''' <summary>
    ''' Sorting of Кортежи happens only when this and GlobalPref.РежимРазработчикаВключен are both
    ''' true.
    ''' </summary>
    Public Property СортироватьСодержимоеСловарей As Boolean = False

    ''' <summary>
    ''' Splits the text of consecutive objects into one string per top-level object, dropping what
    ''' lies between them, e.g. {"a":1},{"b":{"c":2}} gives {"a":1} and {"b":{"c":2}}.
    ''' </summary>
    Public Function SplitToNormalJsonStrings(strJson As String) As List(Of String)
        Dim objects As New List(Of String)
        Dim strBuilder As New Text.StringBuilder
        ' Brace depth, -1 while between objects, so it becomes 0 on an object's opening brace.
        Dim q As Integer = -1
        Dim flgClose = False
        Dim inQuotes As Boolean = False
        Dim escaped As Boolean = False
        For Each simbol As Char In strJson
            ' The character after a backslash in a string is consumed here, so an escaped quote
            ' does not end the string.
            If escaped Then
                escaped = False
            ElseIf inQuotes AndAlso simbol = "\"c Then
                escaped = True
            ElseIf simbol = Chr(34) Then
                inQuotes = Not inQuotes
            End If
            Select Case simbol
                Case "{"
                    ' Braces inside strings do not change the depth.
                    If Not inQuotes Then q += 1
                Case "}"
                    If inQuotes Then Exit Select
                    q -= 1
                    flgClose = True
                    ' The brace that returns q to -1 must be appended here, because the general
                    ' append below only runs while q is above -1.
                    If q = -1 Then strBuilder.Append(simbol)
            End Select
            ' Characters at depth -1, such as the commas and spaces between objects, never reach
            ' the builder.
            If q > -1 Then strBuilder.Append(simbol)
            If q = -1 Then
                ' flgClose stays true after the first object, but the builder is empty until the
                ' next object starts, so nothing extra is added.
                If flgClose = True Then
                    If strBuilder.ToString.Count > 0 Then
                        objects.Add(strBuilder.ToString)
                        strBuilder.Clear()
                    End If
                End If
            End If
        Next
        Return objects
    End Function

    ''' <summary>
    ''' Returns a ДжейсонОбъект whose nested parts are already parsed by PostParse and whose Кортежи
    ''' may be sorted.
    ''' </summary>
    Public Function ParseJsonString(strJson As String) As ДжейсонОбъект

        Dim temp As New TempProperties
        Dim экранировано As Boolean = False
        ' Each Char becomes a one-character String here, so the Select compares it against string
        ' literals.
        For Each simbol As String In strJson
            '-----------------------------------------------------------------------------------------------------
            If экранировано Then
                экранировано = False
                Анализировать_ДругойСимвол(temp, simbol)
                Continue For
            End If
            If temp.кавычкиОткрыты Then
                If simbol = "\" Then экранировано = True
                ' Inside quotes these characters are plain text: they must not change level or
                ' bracket counts, and the backslash is kept so copied nested text still carries
                ' its escapes for the recursive parse.
                If simbol = "{" OrElse simbol = "}" OrElse simbol = "[" OrElse simbol = "]" OrElse simbol = "\" Then
                    Анализировать_ДругойСимвол(temp, simbol)
                    Continue For
                End If
            End If
            ' Each handler then decides by level, mode and type whether the character is
            ' structure, text or dropped.
            Select Case simbol
                Case "{"
                    Анализировать_ОткрывающаяФигурнаяСкобка(temp)
                Case "}"
                    Анализировать_ЗакрывающаяФигурнаяСкобка(temp)
                Case "["
                    Анализировать_ОткрывающаяКвадратнаяСкобка(temp)
                Case "]"
                    Анализировать_ЗакрывающаяКвадратнаяСкобка(temp)
                Case Chr(34)
                    Анализировать_Кавычки(temp)
                Case ":"
                    Анализировать_Двоеточие(temp)
                Case " "
                    Анализировать_Пробел(temp)
                Case ","
                    Анализировать_Запятая(temp)
                Case Else
                    Анализировать_ДругойСимвол(temp, simbol)
            End Select
        Next
        ' Must follow the loop, because the raw nested strings in Пре_Словари and Пре_Перечисления
        ' are only complete once all input is read.
        PostParse(temp)
        ' Only this object's Кортежи are sorted here; nested objects sort their own in their
        ' recursive ParseJsonString calls.
        If МожноОтсортировать() = True Then
            With temp
                СортироватьКортежи(.jsonObj)
            End With
        End If
        Return temp.jsonObj

    End Function

    ''' <summary>
    ''' True only when both the global developer-mode flag and СортироватьСодержимоеСловарей are
    ''' set.
    ''' </summary>
    Private Function МожноОтсортировать() As Boolean
        If GlobalPref.РежимРазработчикаВключен = False Then Return False
        If СортироватьСодержимоеСловарей = False Then Return False
        '------------------------------------------------------------------------------------------------
        Return True
    End Function

    ''' <summary>
    ''' Turns the raw strings saved during scanning into parsed parts; nested objects are parsed
    ''' with this same instance, so they use the same sort setting.
    ''' </summary>
    Private Sub PostParse(ByRef temp As TempProperties)
        For Each objName In temp.jsonObj.Пре_Словари.Keys
            temp.jsonObj.Словари.Add(objName, ParseJsonString(temp.jsonObj.Пре_Словари.Item(objName)))
        Next
        For Each objName As String In temp.jsonObj.Пре_Перечисления.Keys
            Dim strEnumeration As String = temp.jsonObj.Пре_Перечисления.Item(objName)
            ' An empty list such as [] arrives as an empty string and becomes {0:""}.
            If strEnumeration.Count = 0 Then
                temp.jsonObj.ПеречисленияПростые.Add(objName, ПолучитьПеречислениеИзСтроки(""))
                Continue For
            End If
            ' The first character decides the shape: "[" for a list of lists, "{" for a list of
            ' objects, anything else for a flat list.
            If strEnumeration(0) = "[" Then
                ' Works because unquoted spaces at level 0 are dropped by Анализировать_Пробел;
                ' e.g. "[1,2],[3]" becomes "[1,2|3]", then "1,2|3", then
                ' {0:{0:"1",1:"2"},1:{0:"3"}}.
                strEnumeration = Replace(strEnumeration, "],[", "|")
                strEnumeration = Replace(strEnumeration, "[", "")
                strEnumeration = Replace(strEnumeration, "]", "")
                Dim arEn As String() = Split(strEnumeration, "|")
                Dim enDubl As New Dictionary(Of Integer, IDictionary(Of Integer, String))
                For iEn As Integer = 0 To arEn.Count - 1
                    enDubl.Add(iEn, ПолучитьПеречислениеИзСтроки(arEn(iEn)))
                Next
                temp.jsonObj.ПеречисленияДвойные.Add(objName, enDubl)
            ElseIf strEnumeration(0) = "{" Then
                ' Each object becomes its own ParseJsonString call, keyed by position from 0.
                Dim objectsList As List(Of String) = SplitToNormalJsonStrings(strEnumeration)
                Dim enObj As New Dictionary(Of Integer, ДжейсонОбъект)
                For i As Integer = 0 To objectsList.Count - 1
                    Dim strObject As String = objectsList(i)
                    enObj.Add(i, ParseJsonString(strObject))
                Next
                temp.jsonObj.ПеречисленияОбъектов.Add(objName, enObj)
            Else
                ' Quoted items lose their quotes in ПолучитьПеречислениеИзСтроки, and commas
                ' inside quotes stay in the item.
                temp.jsonObj.ПеречисленияПростые.Add(objName, ПолучитьПеречислениеИзСтроки(strEnumeration))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the keys, sorts them with List.Sort's default string comparer, and replaces Кортежи
    ''' with a new dictionary filled in that order; Словари and the list collections keep their
    ''' order.
    ''' </summary>
    Private Sub СортироватьКортежи(ByRef jsonObj As ДжейсонОбъект)
        Dim dictКортежиОписание As New Dictionary(Of String, String)
        Dim listКортежиКлючи As New List(Of String)
        For Each кортеж_Ключ In jsonObj.Кортежи.Keys
            listКортежиКлючи.Add(кортеж_Ключ)
        Next
        listКортежиКлючи.Sort()
        For Each s In listКортежиКлючи
            dictКортежиОписание.Add(s, jsonObj.Кортежи(s))
        Next
        jsonObj.Кортежи = dictКортежиОписание
    End Sub

    ''' <summary>
    ''' Splits on commas outside quotes, drops the quotes around items and keys the parts by
    ''' position: "a,b" gives {0:"a",1:"b"}, and "" gives {0:""}.
    ''' </summary>
    Private Function ПолучитьПеречислениеИзСтроки(ByVal строка As String) As Dictionary(Of Integer, String)
        ' Keys come from enDubl.Count, so they run 0, 1, 2 and so on in order of appearance.
        Dim enDubl As New Dictionary(Of Integer, String)
        Dim элемент As New Text.StringBuilder
        Dim вКавычках As Boolean = False
        Dim экранировано As Boolean = False
        ' A backslash inside quotes and the character after it are both kept, so an escaped quote
        ' neither toggles the quoted state nor is dropped.
        For Each c As Char In строка
            If экранировано Then
                элемент.Append(c)
                экранировано = False
            ElseIf вКавычках AndAlso c = "\"c Then
                элемент.Append(c)
                экранировано = True
            ElseIf c = Chr(34) Then
                вКавычках = Not вКавычках
            ElseIf c = ","c AndAlso Not вКавычках Then
                ' Only a comma outside quotes separates items.
                enDubl.Add(enDubl.Count, элемент.ToString)
                элемент.Clear()
            Else
                элемент.Append(c)
            End If
        Next
        ' The last item is always added, so a trailing comma gives an empty final item: "a," gives
        ' {0:"a",1:""}.
        enDubl.Add(enDubl.Count, элемент.ToString)
        Return enDubl
    End Function

    ''' <summary>
    ''' Handles "{" outside quotes; whether a new nesting level starts depends on whether a list is
    ''' open and on the entry type.
    ''' </summary>
    Private Sub Анализировать_ОткрывающаяФигурнаяСкобка(ByRef temp As TempProperties)
        If temp.открытоКвадратныхСкобок > 0 Then
            ' An object inside a top-level list marks the entry as a list of objects and leaves
            ' the level alone, so its text is copied raw and the closing-brace handler skips the
            ' decrement to match.
            If temp.типОбъекта <> Тип.Словарь Then
                temp.типОбъекта = Тип.ПеречислениеОбъектов
            Else
                ' Inside a nested object the level is raised so the matching "}" lowers it again
                ' without ending the nested object.
                temp.уровеньОбъекта += 1 'начало вложенного объекта или объекта перечисления
            End If
            temp.значениеОбъекта.Append("{")
        Else
            temp.уровеньОбъекта += 1 'начало вложенного объекта или объекта перечисления
            ' The first brace of the text opens the top-level object, where key names are read
            ' first.
            If temp.уровеньОбъекта = 0 Then
                temp.чтоНабираем = Набираем.ИмяОбъекта
                temp.типОбъекта = Тип.Объект
            Else
                ' A brace at level 1 or deeper starts a nested object value; the brace is kept so
                ' the stored text is a complete object for the recursive parse.
                temp.чтоНабираем = Набираем.ЗначениеОбъекта
                temp.типОбъекта = Тип.Словарь
                temp.значениеОбъекта.Append("{")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tracks list depth and copies brackets that belong to raw text.
    ''' </summary>
    Private Sub Анализировать_ОткрывающаяКвадратнаяСкобка(ByRef temp As TempProperties)
        '-----------------------------------------------------------------------------------------------------
        temp.открытоКвадратныхСкобок += 1
        temp.былоОткрытоКвадратныхСкобок += 1
        '-----------------------------------------------------------------------------------------------------
        If temp.уровеньОбъекта > 0 Then
            temp.значениеОбъекта.Append("[")
        ElseIf temp.уровеньОбъекта = 0 Then
            ' A list of objects keeps its tag, so a later bracket cannot turn it back into a plain
            ' list.
            If temp.типОбъекта <> Тип.ПеречислениеОбъектов Then temp.типОбъекта = Тип.Перечисление
            ' The outermost bracket is dropped and inner ones kept: [[1,2],[3]] stores
            ' "[1,2],[3]".
            If temp.открытоКвадратныхСкобок > 1 Then
                temp.значениеОбъекта.Append("[")
            End If
        End If
        '-----------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Closing the outermost list at level 0 stores the list's raw text; other closing brackets are
    ''' copied when they belong to raw text.
    ''' </summary>
    Private Sub Анализировать_ЗакрывающаяКвадратнаяСкобка(ByRef temp As TempProperties)
        '-----------------------------------------------------------------------------------------------------
        temp.открытоКвадратныхСкобок -= 1
        '-----------------------------------------------------------------------------------------------------
        If temp.открытоКвадратныхСкобок = 0 Then
            ' The raw list text is filed under its key for PostParse, and the state is reset to
            ' read the next key.
            If temp.типОбъекта = Тип.ПеречислениеОбъектов Or temp.типОбъекта = Тип.Перечисление Then
                '-----------------------------------------------------------------------------------------------------
                temp.jsonObj.Пре_Перечисления.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                '-----------------------------------------------------------------------------------------------------
                temp.имяОбъекта.Clear()
                temp.значениеОбъекта.Clear()
                temp.чтоНабираем = Набираем.ИмяОбъекта
                temp.типОбъекта = Тип.Объект
                '-----------------------------------------------------------------------------------------------------
            End If
        End If
        '-----------------------------------------------------------------------------------------------------
        If temp.типОбъекта = Тип.Словарь And temp.чтоНабираем = Набираем.ЗначениеОбъекта Then
            '-----------------------------------------------------------------------------------------------------
            temp.значениеОбъекта.Append("]")
            '-----------------------------------------------------------------------------------------------------
        ElseIf temp.открытоКвадратныхСкобок > 0 Then
            '-----------------------------------------------------------------------------------------------------
            temp.значениеОбъекта.Append("]")
            '-----------------------------------------------------------------------------------------------------
        End If
    End Sub


    ''' <summary>
    ''' Separates a key from its value, or keeps the colon as text when it is quoted or inside raw
    ''' nested text.
    ''' </summary>
    Private Sub Анализировать_Двоеточие(ByRef temp As TempProperties)
        If temp.чтоНабираем = Набираем.ИмяОбъекта Then
            If temp.кавычкиОткрыты = True Then
                ' A quoted colon is part of the key name.
                temp.имяОбъекта.Append(":")
            Else
                ' An unquoted colon ends the key, so later characters go to the value buffer.
                temp.чтоНабираем = Набираем.ЗначениеОбъекта
            End If
        ElseIf temp.уровеньОбъекта = 0 AndAlso temp.чтоНабираем = Набираем.ЗначениеОбъекта AndAlso temp.кавычкиОткрыты = True Then
            temp.значениеОбъекта.Append(":")
        ElseIf temp.уровеньОбъекта > 0 Or temp.типОбъекта = Тип.ПеречислениеОбъектов Then
            temp.значениеОбъекта.Append(":")
        End If
    End Sub

    ''' <summary>
    ''' Quote characters toggle the quoted state. At level 0 the quotes themselves are dropped
    ''' outside lists. Nested text and lists keep them, so the later parse sees the same structure.
    ''' </summary>
    Private Sub Анализировать_Кавычки(ByRef temp As TempProperties)
        '-----------------------------------------------------------------------------------------------------
        temp.кавычкиОткрыты = Not temp.кавычкиОткрыты
        '-----------------------------------------------------------------------------------------------------
        If temp.уровеньОбъекта = 0 Then
            '-----------------------------------------------------------------------------------------------------
            ' Если закрывающая кавычка объекта
            If temp.кавычкиОткрыты = False Then
                ' The comma and closing-brace handlers store an entry only when its value is
                ' non-empty, so an empty string value is stored on its closing quote: {"e":""}
                ' gives Кортежи("e","").
                If temp.чтоНабираем = Набираем.ЗначениеОбъекта Then
                    If temp.значениеОбъекта.ToString = "" AndAlso temp.открытоКвадратныхСкобок = 0 Then
                        '-----------------------------------------------------------------------------------------------------
                        ' Если значение объекта пустое - добавляем кортеж
                        temp.jsonObj.Кортежи.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                        '-----------------------------------------------------------------------------------------------------
                        ' очистка временных свойств
                        temp.Очистить()
                        '-----------------------------------------------------------------------------------------------------
                    End If
                End If
            End If
            '-----------------------------------------------------------------------------------------------------
        End If
        '-----------------------------------------------------------------------------------------------------
        If temp.уровеньОбъекта > 0 Or temp.типОбъекта = Тип.ПеречислениеОбъектов Or temp.типОбъекта = Тип.Перечисление Then
            temp.значениеОбъекта.Append(Chr(34))
            Exit Sub
        End If
        '-----------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Only the space character comes here; tabs and line breaks reach Анализировать_ДругойСимвол
    ''' and are appended like text.
    ''' </summary>
    Private Sub Анализировать_Пробел(ByRef temp As TempProperties)
        ' Raw nested text and lists of objects keep their spaces for the later parse.
        If temp.уровеньОбъекта > 0 Or temp.типОбъекта = Тип.ПеречислениеОбъектов Then
            temp.значениеОбъекта.Append(" ")
            Exit Sub
        ElseIf temp.уровеньОбъекта = 0 And temp.кавычкиОткрыты = True Then
            If temp.чтоНабираем = Набираем.ИмяОбъекта Then temp.имяОбъекта.Append(" ")
            If temp.чтоНабираем = Набираем.ЗначениеОбъекта Then temp.значениеОбъекта.Append(" ")
        End If
    End Sub

    ''' <summary>
    ''' Handles "}" outside quotes: at level 0 it ends the current top-level entry, and deeper it is
    ''' part of raw text.
    ''' </summary>
    Private Sub Анализировать_ЗакрывающаяФигурнаяСкобка(ByRef temp As TempProperties)
        '-----------------------------------------------------------------------------------------------------
        Select Case temp.уровеньОбъекта
            Case 0
                '-----------------------------------------------------------------------------------------------------
                If temp.чтоНабираем = Набираем.ИмяОбъекта And temp.кавычкиОткрыты = True Then
                    temp.имяОбъекта.Append("}")
                ElseIf temp.типОбъекта = Тип.ПеречислениеОбъектов Then
                    If temp.открытоКвадратныхСкобок > 0 Then
                        temp.значениеОбъекта.Append("}")
                        Exit Select
                    End If
                    temp.jsonObj.Пре_Перечисления.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                    temp.Очистить()
                Else
                    '-----------------------------------------------------------------------------------------------------
                    ' Добавление объекта в соответствующий массив
                    If temp.имяОбъекта.Length > 0 AndAlso temp.значениеОбъекта.Length > 0 Then
                        '-----------------------------------------------------------------------------------------------------
                        Select Case temp.типОбъекта
                            Case Тип.Словарь
                                ' The nested object's raw text waits for PostParse to parse it
                                ' into Словари.
                                temp.jsonObj.Пре_Словари.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                temp.Очистить()
                            Case Тип.Объект
                                ' A scalar pair, stored as strings with the value's quotes already
                                ' dropped.
                                temp.jsonObj.Кортежи.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                temp.Очистить()
                            Case Тип.Перечисление
                                '-----------------------------------------------------------------------------------------------------
                                ' Добавление перечисления
                                If temp.открытоКвадратныхСкобок = 0 Then
                                    ' With one bracket level seen, the raw value is split on
                                    ' commas at once; nested lists go to Пре_Перечисления for
                                    ' PostParse.
                                    If temp.былоОткрытоКвадратныхСкобок = 1 Then
                                        Dim arEn As String() = Split(temp.значениеОбъекта.ToString, ",")
                                        Dim enDubl As New Dictionary(Of Integer, String)
                                        For i = 0 To arEn.Count - 1
                                            enDubl.Add(i, arEn(i))
                                        Next
                                        temp.jsonObj.ПеречисленияПростые.Add(temp.имяОбъекта.ToString, enDubl)
                                    Else
                                        temp.jsonObj.Пре_Перечисления.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                        temp.Очистить()
                                    End If
                                    ' Resets the counter so the next list is judged on its own
                                    ' brackets.
                                    temp.былоОткрытоКвадратныхСкобок = 0
                                Else
                                    temp.значениеОбъекта.Append("}")
                                End If
                                '-----------------------------------------------------------------------------------------------------
                        End Select
                        '-----------------------------------------------------------------------------------------------------
                    End If
                    '-----------------------------------------------------------------------------------------------------
                End If
            ' Inside a nested object the brace is copied raw.
            Case > 0
                temp.значениеОбъекта.Append("}")
        End Select
        '-----------------------------------------------------------------------------------------------------
        If temp.типОбъекта <> Тип.ПеречислениеОбъектов Then temp.уровеньОбъекта -= 1 'конец вложенного объекта или объекта перечисления
        '-----------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' An unquoted comma at level 0 ends the current entry and files it as the closing-brace
    ''' handler does; quoted commas and commas inside lists or raw text are kept.
    ''' </summary>
    Private Sub Анализировать_Запятая(ByRef temp As TempProperties)
        '-----------------------------------------------------------------------------------------------------
        Select Case temp.уровеньОбъекта
            Case 0
                '-----------------------------------------------------------------------------------------------------
                If temp.чтоНабираем = Набираем.ИмяОбъекта AndAlso temp.кавычкиОткрыты = True Then
                    temp.имяОбъекта.Append(",")
                    '-----------------------------------------------------------------------------------------------------
                ElseIf temp.чтоНабираем = Набираем.ЗначениеОбъекта AndAlso temp.кавычкиОткрыты = True Then
                    temp.значениеОбъекта.Append(",")
                    '-----------------------------------------------------------------------------------------------------
                ElseIf temp.типОбъекта = Тип.ПеречислениеОбъектов Then
                    If temp.открытоКвадратныхСкобок > 0 Then
                        temp.значениеОбъекта.Append(",")
                        Exit Select
                    End If
                    temp.jsonObj.Пре_Перечисления.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                    temp.Очистить()
                Else
                    '-----------------------------------------------------------------------------------------------------
                    ' Добавление объекта в соответствующий массив
                    If temp.имяОбъекта.Length > 0 AndAlso temp.значениеОбъекта.Length > 0 AndAlso temp.кавычкиОткрыты = False Then
                        '-----------------------------------------------------------------------------------------------------
                        Select Case temp.типОбъекта
                            Case Тип.Словарь
                                temp.jsonObj.Пре_Словари.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                temp.Очистить()
                            Case Тип.Объект
                                temp.jsonObj.Кортежи.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                temp.Очистить()
                            Case Тип.Перечисление
                                '-----------------------------------------------------------------------------------------------------
                                ' Добавление перечисления
                                If temp.открытоКвадратныхСкобок = 0 Then
                                    If temp.былоОткрытоКвадратныхСкобок = 1 Then
                                        Dim arEn As String() = Split(temp.значениеОбъекта.ToString, ",")
                                        Dim enDubl As New Dictionary(Of Integer, String)
                                        For i = 0 To arEn.Count - 1
                                            enDubl.Add(i, arEn(i))
                                        Next
                                        temp.jsonObj.ПеречисленияПростые.Add(temp.имяОбъекта.ToString, enDubl)
                                    Else
                                        temp.jsonObj.Пре_Перечисления.Add(temp.имяОбъекта.ToString, temp.значениеОбъекта.ToString)
                                        temp.Очистить()
                                    End If
                                    temp.былоОткрытоКвадратныхСкобок = 0
                                Else
                                    temp.значениеОбъекта.Append(",")
                                End If
                                '-----------------------------------------------------------------------------------------------------
                        End Select
                        '-----------------------------------------------------------------------------------------------------
                    End If
                    '-----------------------------------------------------------------------------------------------------
                End If
            ' Inside a nested object the comma is copied raw.
            Case > 0
                temp.значениеОбъекта.Append(",")
        End Select
        '-----------------------------------------------------------------------------------------------------
    End Sub


    ''' <summary>
    ''' Appends the character to the buffer chosen by чтоНабираем; when the mode matches neither
    ''' tag, the character is dropped.
    ''' </summary>
    Private Sub Анализировать_ДругойСимвол(ByRef temp As TempProperties, s As String)
        Select Case temp.чтоНабираем
            Case Набираем.ЗначениеОбъекта
                temp.значениеОбъекта.Append(s)
            Case Набираем.ИмяОбъекта
                temp.имяОбъекта.Append(s)
        End Select
    End Sub

End Class
End Namespace
