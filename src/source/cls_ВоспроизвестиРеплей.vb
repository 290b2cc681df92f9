Imports System.Text
Imports System.IO
Imports System.Security.Permissions


Namespace source
Public Class cls_ВоспроизвестиРеплей

    Dim общиеМетоды As New cls_ОбщиеМетоды
    Dim pref_xml As New cls_DATA_pref_xml
    Dim wot_client As New Cls_WOT_клиент

    ''' <summary>
    ''' Возвращает список клиентов с их параметрами парсинга
    ''' </summary>
    Friend Sub НайтиВсехКлиентов()

        Dim ПутиКклиентам As String = ""

        ' If the paths file is missing, this exits before the lists are cleared, so results from
        ' an earlier scan remain.
        If IO.File.Exists(GlobalPref.ФайлПутейкКлиентам) Then ПутиКклиентам = IO.File.ReadAllText(GlobalPref.ФайлПутейкКлиентам, System.Text.Encoding.Default) Else Exit Sub

        arrPaths.Clear()
        arrClientPaths.Clear()
        arrClientVers.Clear()
        arrClientXmls.Clear()
        arrClientNames.Clear()
        arrClientNamesWithFold.Clear()
        arrClientExes.Clear()
        arrClientDateForSort.Clear()

        ' The file holds "|"-separated folder paths; an empty file yields a single empty entry.
        arrPaths.AddRange(Split(ПутиКклиентам, "|"))

        ' Запоминаем количество путей в файле с адресами клиентов. 
        ' Если после коррекции количество поменяется, значит файл нужно будет перезаписать.
        Dim ПервичноеКоличество As Integer = arrPaths.Count

        ' ========== 1. ЕСЛИ ЗАГРУЗКА ПРОГИ НЕ ЗАВЕРШЕНА ==================================

        If loadingComplete = False Then ' Если мы ещё только запустились, не во время использования проги

            ' Проверяем есть ли текущий клиент в списке
            Dim arrДобавитьТекущийКлиент As New ArrayList
            arrДобавитьТекущийКлиент.AddRange(ПроверитьДобавитьТекущийКлиент_2019())

            ' Если нашёлся текущий клиент, то добавляем его в ArrayList paths, для дальнейшего поиска всех клиентов
            If arrДобавитьТекущийКлиент.Count = 1 Then
                If arrPaths.IndexOf(arrДобавитьТекущийКлиент(0)) = -1 Then arrPaths.Add(arrДобавитьТекущийКлиент(0))
            ElseIf arrДобавитьТекущийКлиент.Count = 2 Then
                ' Если нашлись папка диска и папка клиента и обеих ещё нет в списке, то добавляем папку клиента
                For c = 0 To arrPaths.Count - 1 : arrPaths(c) = LCase(arrPaths(c)) : Next
                If arrPaths.IndexOf(LCase(arrДобавитьТекущийКлиент(0))) = -1 AndAlso arrPaths.IndexOf(LCase(arrДобавитьТекущийКлиент(1))) = -1 Then arrPaths.Add(arrДобавитьТекущийКлиент(1))
            End If
            arrPaths.Sort()

            ' Если найденное количество путей в файле не изменилось, то ничего не делаем, а если изменилось - переписываем файл путей
            If arrPaths.Count > ПервичноеКоличество Then

                Dim Тэкст_для_записи_в_файл As String = ""
                For p = 0 To arrPaths.Count - 1
                    Тэкст_для_записи_в_файл = Тэкст_для_записи_в_файл & arrPaths(p)
                    If arrPaths.Count - 1 > p Then Тэкст_для_записи_в_файл = Тэкст_для_записи_в_файл & "|"
                Next
                ЗаписатьТекстВФайл(Тэкст_для_записи_в_файл, GlobalPref.ФайлПутейкКлиентам)

            End If

        End If

        ' ========== 1. КОНЕЦ ДЕЙСТВИЯ ПРИ ЗАПУСКЕ ==================================

        ' Проверяем - если путь к клиенту - это клиент, то записываем его в базу, а если папка - то ищем в ней клиентов
        For p = 0 To arrPaths.Count - 1
            If ЭтоПапкаКлиента(arrPaths(p)) Then
                ДобавитьКлиента(arrPaths(p))
            ElseIf System.IO.Directory.Exists(arrPaths(p)) Then
                Dim arrNext As New ArrayList
                arrNext.AddRange(System.IO.Directory.GetDirectories(arrPaths(p)))
                For n = 0 To arrNext.Count - 1
                    If ЭтоПапкаКлиента(arrNext(n)) Then
                        ДобавитьКлиента(arrNext(n))
                    End If
                Next
            End If
        Next


        ' Сортируем по датам: лучше всегда пересортировать. Могут добавляться новые клиенты и др.

        arrClientDateForSort.Sort()

        ' Обрезаем индекс со времени, чтобы они не мешали проверки при добавлении клиента
        For p = 0 To arrClientDateForSort.Count - 1
            Dim datt As String = arrClientDateForSort(p)
            ' This keeps only the text after the first "|", which is the client index:
            ' "00091701000000000|3" becomes "3". The list thus ends as indexes into arrClientPaths
            ' sorted by version.
            datt = Right(datt, Len(datt) - InStr(datt, "|"))
            arrClientDateForSort(p) = datt
        Next

    End Sub

    ''' <summary>
    ''' This returns an empty list when there is no usable client, one item for a client at a drive
    ''' root, or two items (the parent folder, then the client folder).
    ''' </summary>
    Private Function ПроверитьДобавитьТекущийКлиент_2019() As ArrayList

        ' Если вышла в пет версия, то появился новый ключ: "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command"

        Dim arrПутиКклиенту As New ArrayList

        ' Проверяем новый ключ
        If My.Computer.Registry.GetValue(
            "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "", Nothing) IsNot Nothing Then

            Dim pathKey As String = ""
            pathKey = My.Computer.Registry.GetValue(
            "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "", Nothing)

            ' Чистим строку по типу этой:  "D:\World_of_Tanks_2022\win64\WorldOfTanks.exe" "%1"
            pathKey = Replace(pathKey, "%1", "")
            pathKey = Replace(pathKey, Chr(34), "")
            pathKey = Trim(pathKey)
            ' The win32/win64 level is dropped so the path points at WorldOfTanks.exe in the
            ' client root, the layout ЭтоПапкаКлиента expects.
            pathKey = Replace(pathKey, "\win32\", "\")
            pathKey = Replace(pathKey, "\win64\", "\")

            If IO.File.Exists(pathKey) = False Then Return arrПутиКклиенту

            Dim info As New FileInfo(pathKey)
            Dim path As String = info.DirectoryName

            Dim verXML As String = wot_client.ПолучитьУсечённуюВерсиюКлиентаИзXML(path) ' xml WoT укороченный до корректной версии 
            Dim verLng As Long = wot_client.ВычислитьLongВерсииКлиента(verXML)      ' Версия клиента из Xml clienta
            Dim данныеWot As New Cls_GetWotData
            Dim verNewestDownloaded As String = данныеWot.СамаяСвежаяВерсия()                 ' Уже скачанная с игрового сервера самая свежая версия игры
            Dim verLng_Newest As Long = wot_client.ВычислитьLongВерсииКлиента(verNewestDownloaded)

            ' Если клиент старее самой свежей версии, то выходим
            If verLng < verLng_Newest Then Return arrПутиКклиенту

            ' Проверяем количество обратных слешей
            Dim co As Integer = 0
            For p = 0 To path.Length - 1
                If path(p) = "\" Then co = co + 1
            Next
            If co = 1 Then
                ' Если папка в корне диска
                arrПутиКклиенту.Add(path)
            ElseIf co > 1 Then
                ' This takes the parent folder: "D:\Games\WoT" reversed finds its last "\" at
                ' position 4 from the end, and length 12 − 4 = 8 gives "D:\Games".
                Dim pFold As String = StrReverse(path)
                co = Len(pFold) - InStr(pFold, "\")
                pFold = Left(path, co)
                arrПутиКклиенту.Add(pFold)
                arrПутиКклиенту.Add(path)
            End If

        End If

        Return arrПутиКклиенту

    End Function

    Private Function ЭтоПапкаКлиента(fold As String) As Boolean

        Dim ret As Boolean = False
        ' Если папка содержит файл version.xml и сам клиент worldoftanks.exe, то это наша
        If IO.File.Exists(fold & "\version.xml") Then
            If IO.File.Exists(fold & "\worldoftanks.exe") Then ret = True
        End If
        Return ret

    End Function

    Private Sub ДобавитьКлиента(fold As String)

        ' Определяем версию из файла fold & "version.xml"

        ' Ыходим, если уже есть в базе
        If arrClientPaths.IndexOf(fold & "\worldoftanks.exe") > -1 Then Exit Sub

        ' Парсим
        Dim ver As String = ""
        Dim ver_To_Dir As String = ""
        Dim xmlVer As String = ""
        Dim name As String = ""
        Dim nameWithFold As String = ""
        Dim exe As String = ""
        ' Проверяем версию из XML
        If IO.File.Exists(fold & "\version.xml") Then
            ' Из-за глупейшего бага в XML обновили бинарником, а потом ещё обновили с новым парсером
            'приходится это делать тут. Старт. 
            ' Парсим ПЕРЕДЕЛАННЫМ СПОСОБОМ
            Dim allLinesV1 As String() = (IO.File.ReadAllLines(fold & "\version.xml",
                                                               System.Text.Encoding.Default))
            ' If several lines contain <version>, the last one wins.
            For x = 0 To allLinesV1.Length - 1
                If InStr(allLinesV1(x), "<version>") > 0 Then
                    Dim line As String = allLinesV1(x)
                    line = Replace(line, Chr(9) & "<version>", "")
                    line = Replace(line, "</version>" & Chr(9), "")
                    line = Replace(line, "<version>", "")
                    line = Replace(line, "</version>", "")
                    line = Replace(line, Chr(9), " ")
                    ver = Trim(line)
                End If
            Next
            exe = ver
            xmlVer = ver

            Dim infoFile As New FileInfo(fold & "\version.xml")
            Dim infoDirec As New DirectoryInfo(fold)

            ' Находим дату получения файла
            Dim str As String = infoFile.LastWriteTime
            ' The first 10 characters are assumed to be day, month, year, which are reordered to
            ' yyyy-mm-dd; this depends on the current culture's date format.
            Dim str1 As String = Left(str, 10)
            str1 = Right(str1, 4) & "-" & Mid(str1, 4, 2) & "-" & Left(str1, 2)

            name = ver & " (" & str1 & ")"
            nameWithFold = name & ", папка " & Chr(34) & infoDirec.Name & Chr(34)

            ' This keeps the text before the first space: "v.0.9.22 #818" gives "0.9.22". With no
            ' space, ver becomes empty and the client is skipped below.
            Dim n As Integer = InStr(ver, " ")
            ver = Left(ver, n)
            ver = Trim(ver)
            ver = Replace(ver, "v.", "")

            ver_To_Dir = ver

            ver = wot_client.ОбрезатьНольСправаНомераВерсии(ver)

        End If

        ' Получаем Exe
        Dim iEx As Integer = InStr(exe, " ")
        If iEx > 0 Then exe = Left(exe, iEx - 1)
        exe = Replace(exe, "v.", "")

        ' Получаем Long версию, для логики запуска реплеев
        Dim verLongV As Long = wot_client.ВычислитьLongВерсииКлиента(xmlVer)
        Dim fullVerToArr As String = verLongV
        ' The version is left-padded with zeros to 17 digits so that the string sort matches the
        ' numeric one: 91701000000000 becomes "00091701000000000".
        fullVerToArr = RSet(fullVerToArr, 17)
        fullVerToArr = Replace(fullVerToArr, " ", "0")

        ' All three must be non-empty; they stay empty when version.xml has no <version> line.
        If ver <> "" And name <> "" And exe <> "" Then

            arrClientPaths.Add(fold & "\worldoftanks.exe")
            arrClientVers.Add(ver)
            arrClientXmls.Add(xmlVer)
            arrClientNames.Add(name)
            arrClientNamesWithFold.Add(nameWithFold)
            arrClientExes.Add(ver)
            ' The suffix is this client's index in the parallel lists, so it survives the sort.
            arrClientDateForSort.Add(fullVerToArr & "|" & arrClientPaths.Count - 1)

            ' ДОБАВЛЯЕМ ПАПКУ ДЛЯ МОДА
            ' Проверяем существование папки "res_mods"
            Dim путьПапкиМодов As String = fold & "\res_mods"
            If Not (IO.Directory.Exists(путьПапкиМодов)) Then
                IO.Directory.CreateDirectory(путьПапкиМодов)
            End If
            ' Проверяем существование подпапки в папке "res_mods"
            Dim путьПодпапкиМодов As String = путьПапкиМодов & "\" & ver_To_Dir
            If Not (IO.Directory.Exists(путьПодпапкиМодов)) Then
                IO.Directory.CreateDirectory(путьПодпапкиМодов)
            End If
            ' The extra "mods" folder is created only for clients whose long version is above this
            ' threshold.
            If verLongV > 91701000000000 Then
                Dim путьПапки_modsА As String = fold & "\mods"
                If Not (IO.Directory.Exists(путьПапки_modsА)) Then
                    IO.Directory.CreateDirectory(путьПапки_modsА)
                End If
                Dim путьПодпапки_modsА As String = путьПапки_modsА & "\" & ver_To_Dir
                If Not (IO.Directory.Exists(путьПодпапки_modsА)) Then
                    IO.Directory.CreateDirectory(путьПодпапки_modsА)
                End If
            End If

        End If

    End Sub

    Public Sub НайтиКлиентаДляРеплея()

        НайтиКлиентаДляРеплея_парсер2021()

    End Sub

    Public Sub НайтиКлиентаДляРеплея_парсер2021()

        ' В эту процедуру уже входит не сервер, а файл реплея
        ' Найти все подходящие версии и поместить их в массив.

        Dim col As Color = Color.OrangeRed

        ' For a file that is not .wotreplay, the button shows "0/total" and ButtonPlay's colour is
        ' left unchanged.
        If ThisReplay.FileOnHdd.ЭтотФайл_Wotreplay = False Then

            ' Если это архивный реплей, то подходящего клиента в принципе нет

            frm_UI_Main.ButtonClients.ForeColor = col
            frm_UI_Main.ButtonClients.Text = "0/" & arrClientPaths.Count

        Else

            ' Он добавляется из найденных клиентов

            arrTempPaths.Clear()
            arrTempNames.Clear()
            arrTempXmlVers.Clear()

            Dim listTest As New List(Of String)

            ' ПРОВЕРЯЕМ КЛИЕНТА
            ' Сравниваем версию реплея для воспроизведения с версиями найденных клиентов
            listTest.Add(ThisReplay.ClientVersion.ForPlay)

            For n = 0 To listTest.Count - 1
                For o = 0 To arrClientExes.Count - 1
                    ' This is an exact string match between the client's trimmed version and the
                    ' replay's ForPlay version.
                    If arrClientExes(o) = listTest(n) Then
                        arrTempPaths.Add(arrClientPaths(o))
                        arrTempNames.Add(arrClientNamesWithFold(o))
                        arrTempXmlVers.Add(arrClientXmls(o))
                    End If
                Next
            Next

            If arrTempPaths.Count > 0 Then col = col_4_good

            frm_UI_Main.ButtonPlay.ForeColor = col
            frm_UI_Main.ButtonClients.ForeColor = col
            ' The button shows "matching/total", e.g. "2/5".
            frm_UI_Main.ButtonClients.Text = arrTempPaths.Count & "/" & arrClientPaths.Count

        End If

    End Sub

End Class
End Namespace
