' Renames and sorts the .wotreplay files of one folder using fields read from each replay, and
' keeps the form's choices in two small settings files between runs. On load, the first
' folder-level list is filled and the saved choices are restored. On close they are written back,
' so LoadPrefs and SavePrefs must handle the controls in the same order. Button1 hands a folder to
' СортироватьРеплеи, which builds a target folder and a new name for each file from key lookups in
' arrName and the values at the same index in arrData, then moves the file.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO



Namespace WotReplaysReader
''' <summary>
''' The form's state is its controls plus a few fields: the loaded flag, the rename counters and the
''' once-only warning flags. Handlers lean on the loaded flag to tell user clicks from the restore
''' done in LoadPrefs.
''' </summary>
Public Class ReplaySorter
    ''' <summary>
    ''' The first file holds one character per check box or radio button. The second holds one digit
    ''' per folder-level combo box.
    ''' </summary>
    Dim ФайлНастроек As String = ПутьДляНастроечныхФайлов & "\renameprefs", ФайлНастроекПапок As String = ПутьДляНастроечныхФайлов & "\renamefolderprefs"
    ''' <summary>
    ''' Stays False while LoadPrefs restores the controls, so the handlers it triggers show no
    ''' warnings.
    ''' </summary>
    Dim ФормаЗагружена As Boolean = False

    ' счётчики результата и флаги однократного показа предупреждений
    Private переименованы As Integer
    Private непереименованы As Integer
    Private предупреждены As Boolean = False
    Private предупреждены2 As Boolean = False

    ''' <summary>
    ''' This array and listAdress are parallel. The display text at an index here maps to the
    ''' arrName key at the same index there, e.g. "Название карты" at index 4 goes with
    ''' "mapDisplayName". Index 0 is the empty entry meaning "no level", and being index 0 is what
    ''' lets the settings file store 0 for "stop here".
    ''' </summary>
    Dim listNames() As String = {"", "Версия клиента", "Вид боя", "Классность", "Название карты", "Название машины", "Ник автора реплея", "Ник [с тегом клана]", "Режим игры", "Тип техники"}
    ''' <summary>
    ''' Holds keys for ПолучитьИмяПапки, looked up by a combo box's text through its position in
    ''' listNames. The order must stay aligned with listNames.
    ''' </summary>
    Dim listAdress() As String = {"", "clientVersionFromExe", "видбоя", "markOfMastery", "mapDisplayName", "машина", "playerName", "имяигрока", "режимигры", "типтехники"}

    '###################################################################################
    '###################################################################################
    '###################################################################################
    '###################################################################################

    Private Sub ReplaySorter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ЗагрузитьСписокВариантовУровней()
        ' The level list must be filled before LoadPrefs, because the saved values are
        ' SelectedIndex positions in that list. The loaded flag is set only afterwards.
        LoadPrefs()
        ФормаЗагружена = True

    End Sub
    Private Sub ReplaySorter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the Escape key and the close at the end of sorting, so
        ' the current choices are always saved.
        SavePrefs()
        Form1.Show()
    End Sub

    ''' <summary>
    ''' Hides the form and runs the whole sort on the UI thread. The folder is the value stored
    ''' under the "путькфайлу" key.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
        СортироватьРеплеи(arrData(arrName.IndexOf("путькфайлу")))
    End Sub

    ''' <summary>
    ''' Applies the shared textColor and fonColor to the form, both group boxes and Button1.
    ''' </summary>
    Sub mycolors()
        Me.GroupBox2.ForeColor = textColor
        Me.GroupBox1.ForeColor = textColor
        Me.Button1.ForeColor = textColor
        Me.Button1.BackColor = fonColor
        Me.BackColor = fonColor
    End Sub

    ''' <summary>
    ''' Restores the controls from the two settings files. A missing file leaves the controls at
    ''' their designer defaults.
    ''' </summary>
    Sub LoadPrefs()
        Dim a As Integer, s As String, i As Integer, s2 As String, dost As Integer
        If IO.File.Exists(ФайлНастроек) = True Then
            'открытие файла чтение строки
            s = IO.File.ReadAllText(ФайлНастроек)
            'парс строки
            i = 0
            ' The file holds one '0' or '1' per control, in exactly the order SavePrefs writes
            ' them. Val of a non-digit gives 0, which means unchecked. Setting Checked fires the
            ' CheckedChanged handlers, so the cross-unchecking between options runs here too.
            ' A shorter file restores what it holds; the remaining controls keep their defaults.
            Try
            a = Val(s.Chars(i))
            ' в переменную помещаем число, которое пытаемся взять, если ошибка - получаем 0 (см. VB-help)
            CheckBox1.Checked = a
            'выставление переключателей согласно прочитанным значениям
            i += 1
            a = Val(s.Chars(i))
            ' опять берём значение, но шаг "i" уже будет другим
            ' и выставляем другие переключатели - галки сортировки
            CheckBox2.Checked = a
            ' оказывается, Val() принимает за 0 всё нечисловое, поэтому можно было бы указывать по порядку,
            ' но если был бы изначально строчный файл - то нет, так что не будем его применять
            i += 1
            a = Val(s.Chars(i))
            CheckBox3.Checked = a
            i += 1
            a = Val(s.Chars(i))
            RadioButton1.Checked = a

            i += 1
            a = Val(s.Chars(i))
            CheckBox_1.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_2.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_3.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_4.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_5.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_6.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_7.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_8.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_0.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_9.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox4.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox5.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox6.Checked = a
            i += 1
            a = Val(s.Chars(i))
            RadioButton2.Checked = a
            i += 1
            a = Val(s.Chars(i))
            RadioButton3.Checked = a
            i += 1
            a = Val(s.Chars(i))
            RadioButton4.Checked = a
            i += 1
            a = Val(s.Chars(i))
            RadioButton5.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox7.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox_10.Checked = a
            i += 1
            a = Val(s.Chars(i))
            CheckBox8.Checked = a
            Catch ex As IndexOutOfRangeException
            End Try
        End If

        ' The folder-level file is used only when it is exactly 5 characters long, one digit per
        ' combo box. Reading stops at the first 0, so "40000" restores only LVL_1 = index 4.
        ' Setting LVL_1 first raises its SelectedValueChanged, which fills LVL_2 with the reduced
        ' list, so the later digits index into those reduced lists, not into listNames.
        If IO.File.Exists(ФайлНастроекПапок) = True Then
            'открытие файла чтение строки
            s2 = IO.File.ReadAllText(ФайлНастроекПапок, System.Text.Encoding.Default)
            'парс строки
            If Len(s2) = 5 Then
                dost = 0
                ' The one-character string is converted implicitly to Integer. A non-digit
                ' character here would throw, since this part has no Try.
                dost = s2.Chars(0).ToString
                If dost > 0 Then
                    ComboBox_LVL_1.SelectedIndex = dost
                    dost = s2.Chars(1).ToString
                    If dost > 0 Then
                        ComboBox_LVL_2.SelectedIndex = dost
                        dost = s2.Chars(2).ToString
                        If dost > 0 Then
                            ComboBox_LVL_3.SelectedIndex = dost
                            dost = s2.Chars(3).ToString
                            If dost > 0 Then
                                ComboBox_LVL_4.SelectedIndex = dost
                                dost = s2.Chars(4).ToString
                                If dost > 0 Then
                                    ComboBox_LVL_5.SelectedIndex = dost
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes one character per control, in exactly the order LoadPrefs reads them. Adding or
    ''' moving a control means changing both methods together.
    ''' </summary>
    Sub SavePrefs()
        Dim s As String = "", i As Integer
        ' A Boolean converts to -1 for True and 0 for False, so a checked box first appends "-1".
        ' The Replace below strips the minus, leaving "1".
        i = CheckBox1.Checked
        s = s & i
        i = CheckBox2.Checked
        s = s & i
        i = CheckBox3.Checked
        s = s & i
        i = RadioButton1.Checked
        s = s & i
        i = CheckBox_1.Checked
        s = s & i
        i = CheckBox_2.Checked
        s = s & i
        i = CheckBox_3.Checked
        s = s & i
        i = CheckBox_4.Checked
        s = s & i
        i = CheckBox_5.Checked
        s = s & i
        i = CheckBox_6.Checked
        s = s & i
        i = CheckBox_7.Checked
        s = s & i
        i = CheckBox_8.Checked
        s = s & i
        i = CheckBox_0.Checked
        s = s & i
        i = CheckBox_9.Checked
        s = s & i
        i = CheckBox4.Checked
        s = s & i
        i = CheckBox5.Checked
        s = s & i
        i = CheckBox6.Checked
        s = s & i
        i = RadioButton2.Checked
        s = s & i
        i = RadioButton3.Checked
        s = s & i
        i = RadioButton4.Checked
        s = s & i
        i = RadioButton5.Checked
        s = s & i
        i = CheckBox7.Checked
        s = s & i
        i = CheckBox_10.Checked
        s = s & i
        i = CheckBox8.Checked
        s = s & i

        ' запись состояния галок в настроечный файл
        s = Replace(s, "-", "")
        ' Output mode truncates and rewrites the whole file. File number 1 is opened and closed
        ' within this method.
        FileOpen(1, ФайлНастроек, OpenMode.Output)
        Print(1, s)
        FileClose(1)

        ' запись состояния падапок в настроечный файл
        s = ""
        ' Any SelectedIndex below 1 is written as 0, including -1 for no selection. Each index is
        ' below 10 because the lists have at most 10 entries, so one digit per level is enough.
        i = ComboBox_LVL_1.SelectedIndex
        If i < 1 Then i = 0
        s = s & i
        i = ComboBox_LVL_2.SelectedIndex
        If i < 1 Then i = 0
        s = s & i
        i = ComboBox_LVL_3.SelectedIndex
        If i < 1 Then i = 0
        s = s & i
        i = ComboBox_LVL_4.SelectedIndex
        If i < 1 Then i = 0
        s = s & i
        i = ComboBox_LVL_5.SelectedIndex
        If i < 1 Then i = 0
        s = s & i
        FileOpen(1, ФайлНастроекПапок, OpenMode.Output)
        Print(1, s)
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Returns a path segment beginning with "\" for the given arrName key, or "" when the replay
    ''' has no such key. For markOfMastery the stored "0".."4" is mapped to folder names, e.g. "3"
    ''' becomes "\1". Any other value gives just "\", which adds no new folder level.
    ''' </summary>
    Function ПолучитьИмяПапки(ByVal индексМассива As String)
        ПолучитьИмяПапки = ""
        If (arrName.IndexOf(индексМассива) > -1) Then

            If индексМассива = "markOfMastery" Then
                Dim klass As String = ""
                Select Case arrData(arrName.IndexOf(индексМассива))
                    Case "0"
                        klass = "нет классности"
                    Case "1"
                        klass = "3"
                    Case "2"
                        klass = "2"
                    Case "3"
                        klass = "1"
                    Case "4"
                        klass = "_мастер"
                End Select
                ПолучитьИмяПапки = "\" & klass
            Else
                ' Other keys use their raw value, passed through ЧастьИмени so it is valid as a
                ' folder name.
                If (arrName.IndexOf(индексМассива) > -1) Then ПолучитьИмяПапки = "\" & ЧастьИмени(CStr(arrData(arrName.IndexOf(индексМассива))))
            End If
        End If
    End Function

    ''' <summary>
    ''' Makes a string usable as one path segment. Every character the platform reports as invalid
    ''' in file names becomes "-", e.g. "a:b" becomes "a-b". Nothing gives "".
    ''' </summary>
    Private Function ЧастьИмени(ByVal имя As String) As String
        If имя Is Nothing Then Return ""
        For Each c As Char In IO.Path.GetInvalidFileNameChars()
            имя = имя.Replace(c, "-"c)
        Next
        ' A non-empty name made only of dots and spaces would resolve to the current or parent
        ' folder, so its dots become underscores. For example, ".." becomes "__" and " . " becomes
        ' " _ ".
        If имя <> "" AndAlso имя.Trim("."c, " "c) = "" Then имя = имя.Replace("."c, "_"c)
        Return имя
    End Function

    ''' <summary>
    ''' Handles the top level of the folder only. For each replay it reads the fields, picks the
    ''' target folder, builds the name, then moves the file, counting successes and failures.
    ''' </summary>
    Sub СортироватьРеплеи(ByVal path As String)
        Dim myfiles() As String = Directory.GetFiles(path) ' файлы на входе
        Dim arrayList As New ArrayList ' массив для списка файлов на входе
        Dim rival As Integer = 0
        ' чистка неподходящих по расширению файлов, наложение файлов в массив
        For i = rival To myfiles.Length - 1
            Dim finfo As New FileInfo(myfiles(i))
            If LCase(finfo.Extension) = ".wotreplay" And LCase(finfo.Name) <> "temp.wotreplay" Then
                arrayList.Add(myfiles(i))
            End If
        Next

        ' The progress bar's maximum is the number of replays found. It is advanced once per file
        ' at the top of the loop.
        RenameStatus.Show()
        RenameStatus.ProgressBar1.Maximum = arrayList.Count

        For i = 0 To arrayList.Count - 1

            RenameStatus.ProgressBar1.Value = i
            ' After this call, the rest of the iteration reads the current replay's fields by key
            ' through arrName and arrData. A missing key just skips that part of the folder or
            ' name.
            Form1._1__ReadInfoFromReplay(arrayList.Item(i))

            Dim finfo As New FileInfo(arrayList.Item(i))
            Dim FileName_ As String = finfo.Name ' имя файла
            Dim DirName_ As String = finfo.DirectoryName ' имя папки
            Dim BaseAdress As String = DirName_ ' путь папок без имени файла
            Dim newName As String = "" ' новое имя файла

            ' A replay whose "результат" value is "---" goes into a "неполные" subfolder. Any
            ' folder levels chosen below are added beneath it.
            If arrName.IndexOf("результат") > -1 Then
                If arrData(arrName.IndexOf("результат")) = "---" Then BaseAdress = BaseAdress & "\неполные"
            End If

            ' Folder mode adds up to five levels, stopping at the first empty combo box. Each
            ' combo's text is found in the full listNames, even for lower levels that show reduced
            ' lists, so the matching listAdress key is always correct. For example, "Название
            ' карты" is found at index 4, maps to "mapDisplayName", and adds "\<map name>".
            If RadioButton5.Checked Then
                Dim listAdressArray As New ArrayList : listAdressArray.AddRange(listNames)
                Dim lvl As String = ComboBox_LVL_1.Text
                If lvl <> "" Then
                    BaseAdress = BaseAdress & ПолучитьИмяПапки(listAdress(listAdressArray.IndexOf(lvl)))
                    lvl = ComboBox_LVL_2.Text
                    If lvl <> "" Then
                        BaseAdress = BaseAdress & ПолучитьИмяПапки(listAdress(listAdressArray.IndexOf(lvl)))
                        lvl = ComboBox_LVL_3.Text
                        If lvl <> "" Then
                            BaseAdress = BaseAdress & ПолучитьИмяПапки(listAdress(listAdressArray.IndexOf(lvl)))
                            lvl = ComboBox_LVL_4.Text
                            If lvl <> "" Then
                                BaseAdress = BaseAdress & ПолучитьИмяПапки(listAdress(listAdressArray.IndexOf(lvl)))
                                lvl = ComboBox_LVL_5.Text
                                If lvl <> "" Then
                                    BaseAdress = BaseAdress & ПолучитьИмяПапки(listAdress(listAdressArray.IndexOf(lvl)))
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            Dim разделитель As String = " - " ' разделитель тегов в имени файла

            ' This style joins the "датавремяWG", "playerVehicle" and "mapName" values with "_"
            ' and no separator after the last.
            If RadioButton2.Checked Then
                If arrName.IndexOf("датавремяWG") > -1 Then newName = newName & arrData(arrName.IndexOf("датавремяWG")) & "_"
                If arrName.IndexOf("playerVehicle") > -1 Then newName = newName & arrData(arrName.IndexOf("playerVehicle")) & "_"
                If arrName.IndexOf("mapName") > -1 Then newName = newName & arrData(arrName.IndexOf("mapName"))
            Else
                ' Custom style: each ticked tag is appended followed by " - ", in the fixed order
                ' of the code below, not the order of the check boxes on screen.
                If RadioButton1.Checked Then
                    If CheckBox_1.Checked Then
                        If arrName.IndexOf("датавремя") > -1 Then newName = newName & arrData(arrName.IndexOf("датавремя")) & разделитель
                    End If
                    If CheckBox_0.Checked Then
                        If arrName.IndexOf("clientVersionFromExe") > -1 Then newName = newName & arrData(arrName.IndexOf("clientVersionFromExe")) & разделитель
                    End If
                    If CheckBox_9.Checked Then
                        If arrName.IndexOf("battleNum") > -1 Then newName = newName & arrData(arrName.IndexOf("battleNum")) & разделитель
                    End If
                    If CheckBox_3.Checked Then
                        If arrName.IndexOf("результат") > -1 Then newName = newName & arrData(arrName.IndexOf("результат")) & разделитель
                    End If
                    If CheckBox_4.Checked Then
                        If arrName.IndexOf("видбоя") > -1 Then newName = newName & arrData(arrName.IndexOf("видбоя")) & разделитель
                    End If
                    If CheckBox_2.Checked Then
                        If arrName.IndexOf("уровеньбоя") > -1 Then newName = newName & arrData(arrName.IndexOf("уровеньбоя")) & разделитель
                    End If
                    If CheckBox_5.Checked Then
                        If arrName.IndexOf("mapDisplayName") > -1 Then newName = newName & arrData(arrName.IndexOf("mapDisplayName")) & разделитель
                    End If
                    If CheckBox_6.Checked Then
                        If arrName.IndexOf("машина") > -1 Then
                            newName = newName & arrData(arrName.IndexOf("машина"))
                            ' The mastery mark is added in parentheses only together with the
                            ' vehicle, e.g. "4" gives "<vehicle> (Мастер)". A value outside
                            ' "0".."4" gives " ()".
                            If CheckBox_10.Checked Then
                                If arrName.IndexOf("markOfMastery") > -1 Then
                                    Dim klass As String = ""
                                    Select Case arrData(arrName.IndexOf("markOfMastery"))
                                        Case "0"
                                            klass = "-"
                                        Case "1"
                                            klass = "3"
                                        Case "2"
                                            klass = "2"
                                        Case "3"
                                            klass = "1"
                                        Case "4"
                                            klass = "Мастер"
                                    End Select
                                    newName = newName & " (" & klass & ")"
                                End If
                            End If
                            newName = newName & разделитель
                        End If
                    End If
                    If CheckBox_7.Checked Then
                        If arrName.IndexOf("солоиливзвод") > -1 Then newName = newName & arrData(arrName.IndexOf("солоиливзвод")) & разделитель
                    End If
                    If CheckBox_8.Checked Then
                        If arrName.IndexOf("serverName") > -1 Then newName = newName & arrData(arrName.IndexOf("serverName")) & разделитель
                    End If
                    ' Cuts off the trailing separator, e.g. "A - B - " becomes "A - B". With no
                    ' tags, ii is -3 and the name stays empty.
                    Dim ii As Integer = Len(newName) - Len(разделитель)
                    If ii >= 0 Then newName = Strings.Left(newName, ii)

                Else
                    ' Descriptive style: date, result, optional reason, map, then a parenthesised
                    ' list of battle details.
                    If RadioButton3.Checked Then
                        If arrName.IndexOf("датавремя") > -1 Then newName = newName & arrData(arrName.IndexOf("датавремя"))
                        If arrName.IndexOf("результат") > -1 Then newName = newName & разделитель & arrData(arrName.IndexOf("результат"))
                        If arrName.IndexOf("ДатаКакЧисло") > -1 Then
                            ' The value must be numeric to convert to Long. The reason text is
                            ' added only when the value is greater than the constant.
                            Dim ипровер As Long = arrData(arrName.IndexOf("ДатаКакЧисло"))
                            If ипровер > 20140211000000 Then
                                If arrName.IndexOf("причинавпадеже") > -1 Then
                                    If arrData(arrName.IndexOf("причинавпадеже")) <> "" Then
                                        newName = newName & " " & arrData(arrName.IndexOf("причинавпадеже"))
                                    End If
                                End If
                            End If
                        End If
                        If arrName.IndexOf("mapDisplayName") > -1 Then
                            newName = newName & " на карте " & arrData(arrName.IndexOf("mapDisplayName"))
                        End If
                        newName = newName & " ("
                        If arrName.IndexOf("видбоя") > -1 Then
                            newName = newName & arrData(arrName.IndexOf("видбоя"))
                        End If
                        If arrName.IndexOf("уровеньбоя") > -1 Then
                            newName = newName & " " & arrData(arrName.IndexOf("уровеньбоя")) & " lvl,"
                        End If
                        If arrName.IndexOf("машина") > -1 Then
                            newName = newName & " " & arrData(arrName.IndexOf("машина")) & ","
                        End If
                        If arrName.IndexOf("жизнь") > -1 Then
                            newName = newName & " " & arrData(arrName.IndexOf("жизнь")) & ","
                        End If
                        If arrName.IndexOf("kills") > -1 Then
                            ' A value that fails to convert leaves fragi at 0. The ending follows
                            ' the count: 0 or more than 4 give "ов", 2 to 4 give "а", and 1 or a
                            ' negative count gives none. So 1 gives "1 фраг", 3 gives "3 фрага"
                            ' and 7 gives "7 фрагов".
                            Dim fragi As Integer = 0 : Dim okonchanie As String = ""
                            Try
                                fragi = arrData(arrName.IndexOf("kills"))
                            Catch ex As Exception
                            End Try
                            Select Case fragi
                                Case 0
                                    okonchanie = "ов"
                                Case 2
                                    okonchanie = "а"
                                Case 3
                                    okonchanie = "а"
                                Case 4
                                    okonchanie = "а"
                                Case Is > 4
                                    okonchanie = "ов"
                            End Select
                            newName = newName & " " & fragi & " фраг" & okonchanie & ", "
                        End If
                        If arrName.IndexOf("serverName") > -1 Then
                            newName = newName & " " & arrData(arrName.IndexOf("serverName")) & ", "
                        End If
                        If arrName.IndexOf("номербоя") > -1 Then
                            ' A battle number of "0-й" is left out of the name entirely.
                            If arrData(arrName.IndexOf("номербоя")) <> "0-й" Then newName = newName & " " & arrData(arrName.IndexOf("номербоя")) & " бой"
                        End If
                        ' The kills and server parts end in ", ", so when one of them is the last
                        ' item this trims it before the closing bracket. For example, "(…, 3
                        ' фрага, " becomes "(…, 3 фрага)".
                        If Strings.Right(newName, 2) = ", " Then newName = Strings.Left(newName, Len(newName) - 2)
                        newName = newName & ")"
                    End If
                End If
            End If

            ' The listed accented letters are transliterated and "*" is removed before ЧастьИмени
            ' runs. Without this order, "*" would become "-" like the other invalid characters.
            newName = Replace(newName, "/", "-")
            newName = Replace(newName, "Š", "S")
            newName = Replace(newName, "š", "s")
            newName = Replace(newName, "â", "a")
            newName = Replace(newName, "é", "e")
            newName = Replace(newName, "ß", "ss")
            newName = Replace(newName, "ä", "a")
            newName = Replace(newName, "ö", "o")
            newName = Replace(newName, "*", "")
            newName = ЧастьИмени(newName)
            newName = newName & ".wotreplay"

            ' The target folder, with all its levels, is created when missing.
            If Directory.Exists(BaseAdress) = False Then
                Directory.CreateDirectory(BaseAdress)
            End If

            Dim новоеполноеимяиадрес As String = BaseAdress & "\" & newName
            ' A file whose new full path is the same as its current one is left alone and counted
            ' as not processed.
            If arrayList.Item(i) <> новоеполноеимяиадрес Then
                If IO.File.Exists(новоеполноеимяиадрес) = False Then
                    Try
                        ' Move fails if the target appears in the meantime or the source is
                        ' locked. Either case counts as not processed and the loop goes on.
                        IO.File.Move(arrayList.Item(i), новоеполноеимяиадрес)
                        переименованы += 1
                    Catch ex As Exception
                        непереименованы += 1
                    End Try
                Else
                    ' создаём папку для повторов, т.к. именно сюда падают реплеи, не пересекающиеся по времени старта
                    ' n-дополнительных реплеев, пересекающиеся по времени, но отличающиеся сервером, версией, уровнем или ещё как-то
                    новоеполноеимяиадрес = DirName_ & "\" & "повторы\" & newName
                    ' ибо они не могут и должны лежать рядом с другими файлами
                    If Directory.Exists(DirName_ & "\" & "повторы") = False Then
                        ' Name clashes go to a "повторы" folder under the source folder, not under
                        ' the sorted target folder. Such files are counted as not processed even
                        ' when the move works. If the same name already exists in "повторы", the
                        ' move throws, the error is swallowed, and the file stays where it was.
                        Directory.CreateDirectory(DirName_ & "\" & "повторы")
                    End If

                    Try
                        IO.File.Move(arrayList.Item(i), новоеполноеимяиадрес)
                    Catch ex As Exception
                    End Try
                    непереименованы += 1
                End If
            Else
                непереименованы += 1
            End If
        Next
        RenameStatus.Close()
        ' The counters are fields and are not reset here, so the totals cover every sort run by
        ' this form instance.
        MsgBox("Задание выполнено!" & vbCrLf & vbCrLf & "успешно обработано: " & переименованы & vbCrLf & "не удалось обработать: " & непереименованы, , Form1.strProgNameVersion)
        ' Me.Close triggers FormClosing, which saves the settings and shows Form1 again.
        Form1.ПсевдоДроп(path)
        Me.Close()
    End Sub

    Private Sub CheckBox_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_1.CheckedChanged
        ' Warns once per form instance, and only on a user action. The date/time tag matters when
        ' RadioButton1's custom names are in use, because without it names can clash.
        If Not предупреждены And ФормаЗагружена Then
            If CheckBox_1.Checked = False And RadioButton1.Checked Then
                MsgBox("Рекомендуется не исключать дату/время из имени файла реплея, так как именно она является уникальным ключом. В противном случае часть файлов будет невозможно переименовать из-за совпадения их новых имён.", , Form1.strProgNameVersion)
                предупреждены = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The level combo boxes can be edited only in folder mode. LoadPrefs restoring RadioButton5
    ''' also sets them through this handler.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        ' смена активности комбобоксов в зависимости от радиокнопки
        Dim acTive As Boolean = RadioButton5.Checked
        ComboBox_LVL_1.Enabled = acTive
        ComboBox_LVL_2.Enabled = acTive
        ComboBox_LVL_3.Enabled = acTive
        ComboBox_LVL_4.Enabled = acTive
        ComboBox_LVL_5.Enabled = acTive
    End Sub

    ''' <summary>
    ''' Counts the ticked folder options CheckBox1 to CheckBox7 and warns once when more than two
    ''' are ticked, e.g. on ticking the third. CheckBox8 is not counted.
    ''' </summary>
    Sub ГлубинаПапок()
        If Not предупреждены2 And ФормаЗагружена Then
            Dim Чеков As Integer = 0
            If CheckBox1.Checked Then Чеков += 1
            If CheckBox2.Checked Then Чеков += 1
            If CheckBox3.Checked Then Чеков += 1
            If CheckBox4.Checked Then Чеков += 1
            If CheckBox5.Checked Then Чеков += 1
            If CheckBox6.Checked Then Чеков += 1
            If CheckBox7.Checked Then Чеков += 1
            If Чеков > 2 Then
                Dim msg As String = "Не переусерствуйте с количеством вложенных папок. Замучаетесь искать в них реплеи! ;-)"
                MsgBox(msg, , Form1.strProgNameVersion)
                предупреждены2 = True
            End If
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ГлубинаПапок()
        ' CheckBox1 and CheckBox_0 exclude each other. The unchecked side's handler does nothing
        ' when cleared, so the two handlers do not bounce back and forth.
        If CheckBox1.Checked = True Then
            CheckBox_0.Checked = False
        End If

    End Sub
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ГлубинаПапок()
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ГлубинаПапок()
    End Sub
    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ГлубинаПапок()
        ' CheckBox4 and CheckBox_5 exclude each other.
        If CheckBox4.Checked = True Then
            CheckBox_5.Checked = False
        End If
    End Sub
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ГлубинаПапок()
    End Sub
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        ГлубинаПапок()
        ' Unchecking CheckBox_6 here also runs that box's else branch, which clears CheckBox_10.
        If CheckBox6.Checked = True Then
            CheckBox_6.Checked = False
        End If
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        ГлубинаПапок()
        ' CheckBox7 and CheckBox_4 exclude each other.
        If CheckBox7.Checked = True Then
            CheckBox_4.Checked = False
        End If
    End Sub
    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        ' CheckBox8 and CheckBox_10 exclude each other.
        If CheckBox8.Checked = True Then
            CheckBox_10.Checked = False
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' The tag check boxes can be edited only while the custom naming style is selected.
        Dim acTive As Boolean = RadioButton1.Checked
        CheckBox_0.Enabled = acTive
        CheckBox_1.Enabled = acTive
        CheckBox_2.Enabled = acTive
        CheckBox_3.Enabled = acTive
        CheckBox_4.Enabled = acTive
        CheckBox_5.Enabled = acTive
        CheckBox_6.Enabled = acTive
        CheckBox_7.Enabled = acTive
        CheckBox_8.Enabled = acTive
        CheckBox_9.Enabled = acTive
        CheckBox_10.Enabled = acTive
    End Sub

    Private Sub CheckBox_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_4.CheckedChanged
        If CheckBox_4.Checked = True Then
            CheckBox7.Checked = False
        End If
    End Sub

    Private Sub CheckBox_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_0.CheckedChanged
        If CheckBox_0.Checked = True Then
            CheckBox1.Checked = False
        End If
    End Sub

    Private Sub CheckBox_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_5.CheckedChanged
        If CheckBox_5.Checked = True Then
            CheckBox4.Checked = False
        End If
    End Sub

    Private Sub CheckBox_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_6.CheckedChanged
        ' The mastery tag is written only inside the vehicle tag's branch of the sort, so clearing
        ' the vehicle also clears CheckBox_10.
        If CheckBox_6.Checked = True Then
            CheckBox6.Checked = False
        Else
            CheckBox_10.Checked = False
        End If
    End Sub
    Private Sub CheckBox_10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_10.CheckedChanged
        ' Ticking the mastery tag forces the vehicle tag on, which in turn clears CheckBox6
        ' through its handler, and clears CheckBox8.
        If CheckBox_10.Checked = True Then
            CheckBox_6.Checked = True
            CheckBox8.Checked = False
        End If
    End Sub

    Sub ЗагрузитьСписокВариантовУровней()
        ComboBox_LVL_1.Items.Clear()
        ComboBox_LVL_1.Items.AddRange(listNames)
        ' Index 0 is the empty entry. Selecting it fires SelectedValueChanged, which hides and
        ' clears LVL_2 to LVL_5.
        ComboBox_LVL_1.SelectedIndex = 0
    End Sub
    Private Sub ComboBox_LVL_1_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_LVL_1.SelectedValueChanged
        ИзменитьКомбобоксы(1)
    End Sub
    Private Sub ComboBox_LVL_2_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_LVL_2.SelectedValueChanged
        ИзменитьКомбобоксы(2)
    End Sub
    Private Sub ComboBox_LVL_3_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_LVL_3.SelectedValueChanged
        ИзменитьКомбобоксы(3)
    End Sub
    Private Sub ComboBox_LVL_4_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_LVL_4.SelectedValueChanged
        ИзменитьКомбобоксы(4)
    End Sub

    ''' <summary>
    ''' Keeps the five level combo boxes in a cascade. Clearing level n hides and empties every
    ''' level below it. For example, n = 1 gives i = 4 and hides LVL_2 to LVL_5, while n = 3 gives i
    ''' = 2 and hides LVL_4 and LVL_5.
    ''' </summary>
    Sub ИзменитьКомбобоксы(ByVal уровень_от_1_до_5 As Integer)
        Dim cmbSELECTED As Object = ComboBox_LVL_1
        Dim cmbINVISIBLE As Object = ComboBox_LVL_2
        Dim val As String
        Select Case уровень_от_1_до_5
            Case 1
            Case 2
                cmbSELECTED = ComboBox_LVL_2 : cmbINVISIBLE = ComboBox_LVL_3
            Case 3
                cmbSELECTED = ComboBox_LVL_3 : cmbINVISIBLE = ComboBox_LVL_4
            Case 4
                cmbSELECTED = ComboBox_LVL_4 : cmbINVISIBLE = ComboBox_LVL_5
            Case 5
                cmbSELECTED = ComboBox_LVL_5 : cmbINVISIBLE = Nothing
        End Select
        val = cmbSELECTED.Text
        If val = "" Then
            Dim i As Integer = 5 - уровень_от_1_до_5
            If i > 3 Then ComboBox_LVL_2.Visible = False : ComboBox_LVL_2.Text = ""
            If i > 2 Then ComboBox_LVL_3.Visible = False : ComboBox_LVL_3.Text = ""
            If i > 1 Then ComboBox_LVL_4.Visible = False : ComboBox_LVL_4.Text = ""
            If i > 0 Then ComboBox_LVL_5.Visible = False : ComboBox_LVL_5.Text = ""
        Else

            ' The next level gets this level's items minus the chosen one. The empty entry is
            ' never removed because val is not empty, so index 0 always means "no level" at every
            ' depth.
            Dim listNames2 As New ArrayList : listNames2.AddRange(cmbSELECTED.Items)
            listNames2.RemoveAt(listNames2.IndexOf(val))

            cmbINVISIBLE.Visible = True ' активируем следующий комбобокс
            ' The next level's selection is reset and its list rebuilt. Any lower levels keep
            ' their lists until this next level changes.
            cmbINVISIBLE.Text = "" : cmbINVISIBLE.Items.Clear()
            For i = 0 To listNames2.Count - 1
                cmbINVISIBLE.Items.Add(listNames2(i))
            Next
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Preset that relies on the cascade: LVL_1 index 1 is "Версия клиента". LVL_2's reduced
        ' list then has "Вид боя" at index 1, and LVL_3's has "Классность" at index 1.
        ComboBox_LVL_1.SelectedIndex = 1
        ComboBox_LVL_2.SelectedIndex = 1
        ComboBox_LVL_3.SelectedIndex = 1
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Hide()
        ' Hides this form and shows FilePopup.
        FilePopup.Show()
    End Sub

    Private Sub ReplaySorter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Escape closes the form, which still saves the settings through FormClosing.
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub
End Class
End Namespace
