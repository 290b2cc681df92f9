Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Namespace source
Module Mod_ОбщиеПроцедуры

    ''' <summary>
    ''' Round-trips the image through PNG bytes so the returned bitmap no longer depends on the
    ''' file, which Bitmap.FromFile keeps locked until disposal. A missing file yields a blank 1x1
    ''' bitmap instead of Nothing; any other load error propagates to the caller.
    ''' </summary>
    Public Function GetBitmapFromFile(fileName As String) As Bitmap
        Dim result As Bitmap
        If Not File.Exists(fileName) Then
            result = New Bitmap(1, 1)
        Else
            Dim bmp As Bitmap
            bmp = Bitmap.FromFile(fileName)
            Dim bytes() As Byte = BitmapToByte(bmp)
            ' Disposing the source here releases the file lock before the independent copy is
            ' built from the bytes.
            bmp.Dispose()
            Dim img As Bitmap
            img = ByteToBitmap(bytes)
            result = img
        End If
        Return result
    End Function

    ''' <summary>
    ''' PNG is lossless, so the round trip in GetBitmapFromFile keeps every pixel.
    ''' </summary>
    Private Function BitmapToByte(ByVal img As Bitmap) As Byte()
        Using stream As MemoryStream = New MemoryStream()
            img.Save(stream, System.Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The Bitmap TypeConverter accepts a byte array of encoded image data and decodes it into a
    ''' new bitmap.
    ''' </summary>
    Private Function ByteToBitmap(ByVal bytes() As Byte) As Bitmap
        Dim converter As TypeConverter = TypeDescriptor.GetConverter(GetType(Bitmap))
        Dim img As Bitmap = CType(converter.ConvertFrom(bytes), Bitmap)
        Return img
    End Function

    ''' <summary>
    ''' Deletes any existing file first, then writes through the legacy file-number API; Print adds
    ''' no trailing newline. It relies on the fixed number 1, so it must not be called while that
    ''' number is open elsewhere. Any exception becomes False.
    ''' </summary>
    Function ЗаписатьТекстВФайл(текстФайла As String, путьКФайлу As String) As Boolean
        Try

            If File.Exists(путьКФайлу) Then
                File.Delete(путьКФайлу)
            End If

            FileOpen(1, путьКФайлу, OpenMode.Output)
            Print(1, текстФайла)
            FileClose(1)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Formats the whole seconds between the two moments as Russian text, choosing each unit's
    ''' ending by its last digit. Example: 3725 s gives 62 min and 5 s, then 1 h and 2 min,
    ''' producing "1 час 2 минуты 5 секунд".
    ''' </summary>
    Function СколькоВремениПрошло(начало As DateTime, конец As DateTime) As String

        Dim Секунды As Integer = 0
        Dim Минуты As Integer = 0
        Dim Часы As Integer = 0
        Dim Result As String = ""
        Dim Ces As String = ""
        Dim Mins As String = ""
        Dim Hours As String = ""
        Dim ssSufix, mSufix, hSufix As String

        ssSufix = ""
        mSufix = ""
        hSufix = ""

        'Получим интервал в секундах
        Секунды = CType(DateAndTime.DateDiff(DateInterval.Second, начало, конец), Int32)

        'Разложим на составные
        If Секунды > 59 Then
            Минуты = Секунды \ 60
            Секунды = Секунды - (Минуты * 60)
            ' Hours appear only from 60 minutes up. The minutes part appears whenever the total
            ' reaches 60 seconds, even if zero, so 3600 s gives "1 час 0 минут 0 секунд".
            If Минуты > 59 Then
                Часы = Минуты \ 60
                Минуты = Минуты - (Часы * 60)
                Hours = CStr(Часы)
                hSufix = " часов"
                Select Case Right(Hours, 1)
                    Case "1"
                        hSufix = " час"

                    Case "2"
                        hSufix = " часа"

                    Case "3"
                        hSufix = " часа"

                    Case "4"
                        hSufix = " часа"

                End Select
                ' Numbers from 11 to 14 end in 1–4 but take the "часов" form, so this check runs
                ' after the last-digit choice and overrides it.
                If Часы > 10 And Часы < 15 Then hSufix = " часов"

                Hours = Hours & hSufix & " "

            End If
            Mins = CStr(Минуты)

            Select Case Right(Mins, 1)
                Case "1"
                    mSufix = "у"

                Case "2"
                    mSufix = "ы"

                Case "3"
                    mSufix = "ы"

                Case "4"
                    mSufix = "ы"

            End Select
            ' Same teen exception as for hours. "у" and "ы" are appended to "минут", giving
            ' "минуту" or "минуты", while an empty suffix leaves "минут".
            If Минуты > 10 And Минуты < 15 Then mSufix = ""

            Mins = Mins & " минут" & mSufix & " "

        End If
        Ces = CStr(Секунды)
        Select Case Right(Ces, 1)
            Case "1"
                ssSufix = "у"

            Case "2"
                ssSufix = "ы"

            Case "3"
                ssSufix = "ы"

            Case "4"
                ssSufix = "ы"

        End Select

        If Секунды > 10 And Секунды < 15 Then ssSufix = ""
        Ces = Ces & " секунд" & ssSufix

        Result = Hours & Mins & Ces

        Return Result

    End Function

    ''' <summary>
    ''' Returns the MD5 as 32 lowercase hex characters. Short codes report failures: "-1" means the
    ''' file is missing, "1" means an open, read or hash error, and "0" means any other error. None
    ''' of them can be confused with a real hash.
    ''' </summary>
    Function GetMD5fromFile(ByVal FilePath As String) As String

        Try

            Dim Result As String = ""
            ' It's important to re-create the hash object for each file,
            ' or the results will get cumulated and invalid after the first file.

            Dim hash As System.Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()

            Dim s As IO.FileStream = Nothing
            Dim reader As BinaryReader
            Dim allBytes(), hashValue() As Byte

            If File.Exists(FilePath) Then
                Try
                    ' Open the file to read from.

                    s = New FileStream(FilePath, FileMode.Open, FileAccess.Read)
                    ' Hash the data in the file.

                    reader = New BinaryReader(s)
                    ' Reads the whole file into memory at once. ReadBytes takes an Integer count,
                    ' so the Long length is narrowed implicitly.
                    allBytes = reader.ReadBytes(s.Length)
                    hashValue = hash.ComputeHash(allBytes)

                    ' Close the file.
                    s.Close()
                    reader.Close()


                    For i As Integer = 0 To hashValue.Length - 1
                        ' ToString("x") gives one digit for bytes below 16, so PadLeft keeps every
                        ' byte at two digits (0x0A becomes "0a" rather than "a").
                        Result = Result + hashValue(i).ToString("x").PadLeft(2, "0")

                    Next

                Catch ex As Exception
                    If s IsNot Nothing Then s.Close()
                    Return "1"

                End Try


            Else
                Return "-1"

            End If
            hash.Clear()
            allBytes = Nothing
            Return Result

        Catch ex As Exception

            Return "0"
        End Try

    End Function

    ''' <summary>
    ''' Walks the tree depth-first and appends every file matching mask to Arr, which is late-bound
    ''' and must support AddRange. A folder's own files are added before those of its subfolders. If
    ''' a folder cannot be read, the error is swallowed and the search goes on with whatever
    ''' subfolders were collected before the failure.
    ''' </summary>
    Sub ИскатьРеплеивПапке(ByVal fold As String, ByRef Arr As Object, Optional ByVal mask As String = "*.wotreplay")
        Dim subFolders As List(Of String) = New List(Of String)
        Dim files As List(Of String) = New List(Of String)
        Try
            With files
                .AddRange(IO.Directory.GetFiles(fold, mask))
                Arr.AddRange(files)
            End With
            ' Only direct children are listed here; the recursive calls below reach deeper levels.
            subFolders.AddRange(System.IO.Directory.GetDirectories(fold, "*", IO.SearchOption.TopDirectoryOnly))

        Catch ex As Exception

        End Try

        For Each pth As String In subFolders
            ИскатьРеплеивПапке(pth, Arr, mask)
        Next

    End Sub

    Function ВставитьСпецСимволы(stroka As String) As String

        If stroka = Nothing Then Return ""

        Dim rgx As Regex, match As Object, Collecction As MatchCollection, n As Integer, l As String
        Dim ValSt As Integer
        ' The four dots accept any characters, so non-hex matches are caught by the TryParse below
        ' rather than by the pattern.
        rgx = New Regex("\\u....", RegexOptions.Singleline)
        Collecction = rgx.Matches(stroka)


        For n = 0 To Collecction.Count - 1
            l = Mid(Collecction(n).Value, 3)
            If Not Integer.TryParse(l, Globalization.NumberStyles.HexNumber, Nothing, ValSt) Then ValSt = 0


            ' Zero (including unparsable text) and values of 65290 or more are left as literal
            ' text. Replace substitutes every occurrence of the same escape at once, so later
            ' duplicate matches find nothing left to replace.
            If ValSt > 0 And ValSt < 65290 Then
                stroka = Replace(stroka, Collecction(n).Value, ChrW(ValSt))

            End If

        Next
        Return stroka

    End Function

    ''' <summary>
    ''' Turns "dd.mm.yyyy hh:mm:ss" into a sortable "yyyymmddhhmmss" string. Day and month must be
    ''' two digits, but the hour may be one. Example: "05.03.2014 9:07:02" gives "20140305" plus "
    ''' 9:07:02", which becomes "090702", for a result of "20140305090702".
    ''' </summary>
    Function ПреобразоватьДатувЧисло(дата As String) As String
        ' A date-only value of exactly 10 characters is treated as midnight.
        If Len(дата) = 10 Then дата = дата & " 00:00:00"
        Dim ПолДата As String = Left(дата, 10)
        Dim ПолВремя As String

        ПолДата = Right(ПолДата, 4) & Mid(ПолДата, 4, 2) & Left(ПолДата, 2)


        ПолВремя = Right(дата, 8)
        ПолВремя = Replace(ПолВремя, " ", "0")
        ПолВремя = Replace(ПолВремя, ":", "")

        Return ПолДата & ПолВремя

    End Function

    ''' <summary>
    ''' Builds a comparable number from up to six dot-separated parts, each padded to two digits.
    ''' Example: "0.9.7" becomes "00 09 07 00 00 00", which is 907000000. Parts beyond the sixth are
    ''' ignored, and a part longer than two digits shifts every later position.
    ''' </summary>
    Function ПересчитатьВерсиюКлиентаВЧисло(версияКлиента As String) As Long
        Dim raznica() As String
        Dim sb As New System.Text.StringBuilder
        Dim sbl As String
        Dim n As Integer
        Dim s As Long


        raznica = Split(версияКлиента, ".")

        For n = 0 To 5
            If raznica.Count > n Then
                sbl = raznica(n)
                If Len(sbl) = 1 Then sbl = "0" & sbl
                sb.Append(sbl)
            Else
                sb.Append("00")
            End If
        Next

        s = 0

        Try
            ' The string is converted to Long implicitly. Non-numeric text throws, and the catch
            ' leaves the result at 0.
            s = sb.ToString
        Catch ex As Exception

        End Try

        Return s

    End Function

    ''' <summary>
    ''' With Добавить = True, this creates the per-user "aopen" and "aplay" verbs for .wotreplay
    ''' under HKCU\Software\Classes, writing each key only if its default value is missing, so
    ''' existing entries are kept. It then sets the default verb. With False, it removes both verbs
    ''' and rebuilds the shell key so that only an "open" verb remains, restoring that verb's
    ''' previous command if it had one.
    ''' </summary>
    Sub Reestr(ByVal Добавить As Boolean, Optional ByVal PlayByDefaul As Boolean = False)

        Select Case Добавить
            Case True
                If My.Computer.Registry.GetValue(
                    "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aopen", "", Nothing) Is Nothing Then
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\aopen")
                    Dim Dl As String = ""
                    Dl = "W.o.T. R.i.R."
                    My.Computer.Registry.SetValue(
                        "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aopen", "",
                        "Открыть в " & Dl)

                End If

                If My.Computer.Registry.GetValue(
                    "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aopen\command", "", Nothing) Is Nothing Then
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\aopen\command")
                    ' The command quotes the executable path and passes the clicked file as "%1".
                    ' For aplay below, "/play" sits inside the same quotes, so it arrives in the
                    ' same argument as the path.
                    My.Computer.Registry.SetValue(
                        "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aopen\command", "",
                        Chr(34) & Application.ExecutablePath & Chr(34) & " " & Chr(34) & "%1" & Chr(34) & " ")

                End If

                If My.Computer.Registry.GetValue(
                    "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aplay", "", Nothing) Is Nothing Then
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\aplay")
                    My.Computer.Registry.SetValue(
                        "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aplay", "",
                        "Воспроизвести реплей")

                End If

                If My.Computer.Registry.GetValue(
                    "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aplay\command", "", Nothing) Is Nothing Then
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\aplay\command")
                    My.Computer.Registry.SetValue(
                        "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\aplay\command", "",
                        Chr(34) & Application.ExecutablePath & Chr(34) & " " & Chr(34) & "%1 /play" & Chr(34) & " ")

                End If
                ' The default value of the shell key names the verb that runs on double-click.
                If PlayByDefaul Then
                    My.Computer.Registry.SetValue(
                       "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell", "",
                       "aplay")
                Else
                    My.Computer.Registry.SetValue(
                       "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell", "",
                       "aopen")
                End If

            Case False


                ' Passing False stops DeleteSubKey from throwing on missing keys. Children go
                ' before parents because DeleteSubKey refuses a key that still has subkeys.
                Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\aopen\command", False)
                Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\aopen", False)
                Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\aplay\command", False)
                Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\aplay", False)

                ' Only when a default verb is recorded is the shell key rebuilt, to clear that
                ' value. The current open command is read first so it survives the rebuild.
                If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell", "",
                                                 Nothing) IsNot Nothing Then
                    Dim commandOp As String = ""
                    If My.Computer.Registry.GetValue(
                        "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "", Nothing) IsNot Nothing Then
                        commandOp =
                            My.Computer.Registry.GetValue(
                                "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "", Nothing)

                    End If
                    Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\open\command", False)
                    Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell\open", False)
                    Registry.CurrentUser.DeleteSubKey("Software\Classes\.wotreplay\shell", False)
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell")
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\open")
                    Registry.CurrentUser.CreateSubKey("Software\Classes\.wotreplay\shell\open\command")

                    ' An empty saved command means nothing was there before, so the new
                    ' open\command key keeps no value.
                    If commandOp.Length > 0 Then
                        My.Computer.Registry.SetValue(
                            "HKEY_CURRENT_USER\Software\Classes\.wotreplay\shell\open\command", "", commandOp)

                    End If
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Reads the first line of the settings file as "|"-separated booleans in the order written by
    ''' СохранитьНастройки. Prefs beyond the fields present keep their current values, so a file
    ''' with fewer fields still loads. Older single-value files override the matching prefs and are
    ''' then deleted. The registry association is reapplied on every load.
    ''' </summary>
    Sub ЗагрузитьНастройки()
        If File.Exists(GlobalPref.ФайлБулевыхНастроек) Then
            Dim allText() As String
            Dim boolVar() As String
            Dim vars, bVar As Integer

            allText = File.ReadAllLines(GlobalPref.ФайлБулевыхНастроек)
            boolVar = Split(allText(0), "|")
            bVar = boolVar.Count

            ' Each field is text such as "True" and is converted implicitly on assignment to the
            ' pref.
            If bVar > 0 Then pref_открыватьРеплей_WotTelridex = boolVar(0)

            If bVar > 1 Then pref_воспроизвестиПриОткрытии = boolVar(1)


            If bVar > 2 Then pref_ярлыкНаСтоле = boolVar(2)

            If bVar > 3 Then pref_показыватьЧистыеСереброИОпыт = boolVar(3)

            If bVar > 4 Then pref_помнитьПереключениеНаВзвод = boolVar(4)

            If bVar > 5 Then pref_защититьБоевойФайлНастроек = boolVar(5)

            If bVar > 6 Then pref_использоватьСтандартныеШаблоны = boolVar(6)

            If bVar > 7 Then pref_помнитьНастройкиСтарыхКлиентов = boolVar(7)
            If bVar > 8 Then pref_принудительноВоспроизводить32х = boolVar(8)


        End If

        ' Each legacy file is deleted even when its content fails to parse, so it is read at most
        ' once.
        If File.Exists(GlobalPref.ФайлЯрлыкаНаСтоле) Then
            Try
                pref_ярлыкНаСтоле = CBool(File.ReadAllText(GlobalPref.ФайлЯрлыкаНаСтоле))
            Catch ex As Exception

            End Try
            File.Delete(GlobalPref.ФайлЯрлыкаНаСтоле)
        End If

        If File.Exists(GlobalPref.ФайлДефолтнойАссоциации) Then
            Try
                pref_открыватьРеплей_WotTelridex = CBool(File.ReadAllText(GlobalPref.ФайлДефолтнойАссоциации))
            Catch ex As Exception

            End Try
            File.Delete(GlobalPref.ФайлДефолтнойАссоциации)
        End If

        If File.Exists(GlobalPref.ФайлНастройкиВоспроизведения) Then
            Try
                pref_воспроизвестиПриОткрытии = CBool(File.ReadAllText(GlobalPref.ФайлНастройкиВоспроизведения))
            Catch ex As Exception

            End Try

            File.Delete(GlobalPref.ФайлНастройкиВоспроизведения)
        End If


        ' The association follows the loaded prefs: the first pref chooses between adding and
        ' removing, and the second chooses whether play is the default verb.
        Reestr(pref_открыватьРеплей_WotTelridex, pref_воспроизвестиПриОткрытии)

    End Sub


    Sub СохранитьНастройки()
        Dim сstring As String = pref_открыватьРеплей_WotTelridex & "|" & pref_воспроизвестиПриОткрытии & "|" & pref_ярлыкНаСтоле & "|" & pref_показыватьЧистыеСереброИОпыт & "|" & pref_помнитьПереключениеНаВзвод & "|" & pref_защититьБоевойФайлНастроек & "|" & pref_использоватьСтандартныеШаблоны & "|" & pref_помнитьНастройкиСтарыхКлиентов & "|" & pref_принудительноВоспроизводить32х
        Dim сstring2 As String = "open|play|lnk|cleanXP|info|PrefXML|Standart|oldClients|play32xByDefaut"
        ЗаписатьТекстВФайл(сstring & vbCrLf & сstring2, GlobalPref.ФайлБулевыхНастроек)

    End Sub

    ''' <summary>
    ''' Runs the extraction on a BackgroundWorker thread and returns at once. No completion handler
    ''' is attached, so nothing here waits for the files to exist.
    ''' </summary>
    Sub ПроверитьИВыгрузитьБиблиотеки()

        Dim bgw As New BackgroundWorker
        AddHandler bgw.DoWork, AddressOf ВыгрузитьБиблиотекиНаДиск
        bgw.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Compares entries from the resource dictionary, whose keys carry a trailing "_", with entries
    ''' found in LibsPath. Each listed library is written when it is absent from the folder, or when
    ''' both sides have it and their values differ as strings.
    ''' </summary>
    Sub ВыгрузитьБиблиотекиНаДиск()

        Dim mf As New Cls_GetMyFile
        Dim souceDic As Dictionary(Of String, String)
        Dim destDic As Dictionary(Of String, String)

        souceDic = mf.ПолучитьСловарьБиблиотекИзРесурсов
        destDic = mf.ПолучитьСловарьБиблиотекИзПапки(GlobalPref.LibsPath)

        Dim flNames As String() = {"BinaryExtractor.dll",
                                   "BlowFish.dll", "Zlib.Portable.dll"}
        Dim err As Boolean

        For Each flName As String In flNames
            Dim likeNew As Boolean = False
            ' A library already on disk is left alone if the resources have no matching "_" entry.
            If destDic.ContainsKey(flName) Then
                If souceDic.ContainsKey(flName & "_") Then
                    If destDic(flName) <> souceDic(flName & "_") Then
                        likeNew = True
                    End If
                End If
            Else
                'Библиотеки не существует вообще
                likeNew = True
            End If

            If likeNew Then
                Dim dataBytes As Byte() = mf.FromSource(flName & "_", err)
                ' The bytes are written only when FromSource sets err to True.
                If err Then
                    File.WriteAllBytes(Path.Combine(GlobalPref.LibsPath, flName), dataBytes)

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Both DotNetZip.dll and TelridexDataPack.dll must exist. If only one does, it is deleted and both
    ''' are unpacked again from the embedded zip. Returns True only if both exist afterwards.
    ''' </summary>
    Function ПроверитьНаличиеЛибы(путьЛибы As String) As Boolean

        Dim f1, f2 As String
        Dim strExist As String
        Dim endAll As Boolean

        f1 = Path.Combine(путьЛибы, "DotNetZip.dll")
        f2 = Path.Combine(путьЛибы, "TelridexDataPack.dll")

        strExist = ""
        ' A Boolean appended to a String becomes "True" or "False", so strExist reads, for
        ' example, "TrueFalse". LCase makes the Select Case comparisons case-insensitive.
        strExist += File.Exists(f1)
        strExist += File.Exists(f2)

        ' endAll marks that re-extraction is needed. Only the both-present case clears it, so a
        ' folder with neither file also falls through to extraction.
        endAll = True

        Select Case LCase(strExist)
            Case "truetrue"
                endAll = False
            Case "falsetrue"
                File.Delete(f2)
            Case "truefalse"
                'На всякий случай зачищаем всё, если не уверены
                File.Delete(f1)
        End Select

        If endAll Then

            Dim путьКZip As String
            путьКZip = Path.Combine(путьЛибы, "rirzip.zip")

            If File.Exists(путьКZip) Then
                File.Delete(путьКZip)
            End If

            ' The embedded zip is written fresh, unpacked into the library folder, and deleted by
            ' the True flag.
            File.WriteAllBytes(путьКZip, My.Resources.rirzip)
            Распаковать_из_zip(путьКZip, путьЛибы, True)

        End If

        ' Checks the result again after extraction rather than assuming the unpack succeeded.
        strExist = File.Exists(f1)
        strExist += File.Exists(f2)

        If LCase(strExist) = "truetrue" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Unlike ПроверитьНаличиеЛибы, this always deletes both libraries and unpacks them again from
    ''' the embedded zip. Any error is swallowed, so the caller cannot tell whether replacement
    ''' happened.
    ''' </summary>
    Sub ЗаменитьЛибы(путьЛибы As String)
        Dim f1, f2 As String

        f1 = Path.Combine(путьЛибы, "DotNetZip.dll")
        f2 = Path.Combine(путьЛибы, "TelridexDataPack.dll")

        Try
            If File.Exists(f1) Then
                File.Delete(f1)
            End If

            If File.Exists(f2) Then
                File.Delete(f2)
            End If

            Dim путьКZip As String
            путьКZip = Path.Combine(путьЛибы, "rirzip.zip")

            If File.Exists(путьКZip) Then
                File.Delete(путьКZip)
            End If

            File.WriteAllBytes(путьКZip, My.Resources.rirzip)
            Распаковать_из_zip(путьКZip, путьЛибы, True)

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Extracts an archive through the Windows Shell COM object, which opens archives as folders
    ''' only when they end in .zip. Another extension is therefore renamed to .zip for the run and
    ''' renamed back afterwards. An empty target folder defaults to the archive path without its
    ''' extension, and the folder is created if missing.
    ''' </summary>
    Sub Распаковать_из_zip(файлZipАрхива As String, Optional папкаРаспаковки As String = "", Optional удалитьАрхив As Boolean = False, Optional ДобавитьРасширениевИмяПапки As Boolean = False)

        Dim oldFile As String = ""

        Dim zFile As String
        Dim folderPath As String
        Dim objShell As Object
        Dim objSource As Object
        Dim objTarget As Object

        'Проверяем, чтобы файл назывался обязательно .zip, если нет, то переименовываем его в .zip и запоминаем его старое имя
        Dim lenF As Integer
        Dim fInfo As New IO.FileInfo(файлZipАрхива)
        Dim extStr As String

        extStr = LCase(fInfo.Extension)
        lenF = Len(файлZipАрхива) - Len(extStr)

        If extStr <> ".zip" Then
            Dim zipExtansion As String = Left(файлZipАрхива, lenF) & ".zip"

            ' If a .zip of that name already exists, no rename happens and the file is used under
            ' its original name.
            If Not File.Exists(zipExtansion) Then
                Try
                    File.Move(файлZipАрхива, zipExtansion)
                    oldFile = файлZipАрхива
                    файлZipАрхива = zipExtansion
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    Exit Sub
                End Try
            End If
        End If


        'Если не задан путь распаковки, то в любом случаи он будет равен пути и имени файла без расширения
        If папкаРаспаковки.Length = 0 Then
            If oldFile.Length > 0 Then
                папкаРаспаковки = oldFile
                ' With ДобавитьРасширениевИмяПапки, the folder takes the full original name. For
                ' example, "data.pak" is extracted into a folder "data.pak" instead of "data".
                If Not ДобавитьРасширениевИмяПапки Then папкаРаспаковки = Left(папкаРаспаковки, lenF)
            Else
                папкаРаспаковки = Left(файлZipАрхива, lenF)
            End If
        End If


        'Проверяем существование папки распаковки, если её нет, то создаём.
        If Not System.IO.Directory.Exists(папкаРаспаковки) Then
            System.IO.Directory.CreateDirectory(папкаРаспаковки)
        End If

        zFile = файлZipАрхива
        folderPath = папкаРаспаковки       ' Note this folder must exist
        objShell = Activator.CreateInstance(Type.GetTypeFromProgID("Shell.Application"))
        objSource = objShell.NameSpace(zFile)
        objTarget = objShell.NameSpace(folderPath)

        Try
            ' &H10 is the Shell copy option that answers "Yes to All", so existing files in the
            ' target are overwritten without prompting.
            objTarget.CopyHere(objSource.Items, &H10)

            If удалитьАрхив Then
                If IO.File.Exists(файлZipАрхива) Then
                    File.Delete(файлZipАрхива)
                End If
            Else
                ' The archive is not renamed back when the folder was given the original name,
                ' because that path is now taken by the folder.
                If oldFile <> "" And Not ДобавитьРасширениевИмяПапки Then
                    File.Move(файлZipАрхива, oldFile)
                End If
            End If

        Catch ex As Exception
            MsgBox("При распаковке архива произошла ошибка:" & vbCrLf & vbCrLf & ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Computes the standard reflected CRC-32 (polynomial EDB88320) using a lookup table, reading
    ''' the file in 4096-byte blocks. It returns uppercase hex from Hex, which drops leading zeros,
    ''' so a CRC of 0000ABCD comes back as "ABCD". Any error returns "".
    ''' </summary>
    Function GetCRC32fromFile(ByVal sFileName As String) As String

        Try
            Dim fs As New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
            ' As a signed Integer, this is -1, with all 32 bits set, which is the usual CRC-32
            ' starting value.
            Dim CRC32Result As Integer = &HFFFFFFFF
            Dim Buffer(4096) As Byte
            Dim ReadSize As Integer = 4096
            Dim Count As Integer = fs.Read(Buffer, 0, ReadSize)
            Dim CRC32Table(256) As Integer
            Dim DWPolynomial As Integer = &HEDB88320
            Dim DWCRC As Integer


            Dim i, j, n As Integer
            ' Create CRC32 Table
            For i = 0 To 255
                DWCRC = i
                For j = 8 To 1 Step -1
                    If (DWCRC And 1) <> 0 Then
                        ' Emulates an unsigned right shift by one on a signed Integer: clear bit
                        ' 0, divide as Long so no overflow occurs, then mask off the sign bit.
                        DWCRC = CType(CType(DWCRC And &HFFFFFFFE, Long) \ 2 And &H7FFFFFFF, Integer)
                        DWCRC = DWCRC Xor DWPolynomial
                    Else
                        DWCRC = CType(CType(DWCRC And &HFFFFFFFE, Long) \ 2 And &H7FFFFFFF, Integer)
                    End If
                Next j
                CRC32Table(i) = DWCRC
            Next i

            ' Calculate CRC32
            Dim dwInd As Integer

            Do While (Count > 0)
                For i = 0 To Count - 1
                    dwInd = ((CRC32Result And &HFF) Xor Buffer(i))
                    ' The same unsigned-shift emulation, here shifting right by 8 bits before the
                    ' table lookup.
                    CRC32Result = CType((CRC32Result And &HFFFFFF00) \ 256 And &HFFFFFF, Integer)
                    CRC32Result = CRC32Result Xor CRC32Table(dwInd)

                Next i
                Count = fs.Read(Buffer, 0, ReadSize)

            Loop
            fs.Dispose()
            ' The final bitwise complement completes the standard CRC-32.
            Return Hex(Not (CRC32Result))

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Records the current replay's path so it can be reopened later, but only if that file still
    ''' exists.
    ''' </summary>
    Sub СохранитьПутьРеплеяДляПереоткрытия()
        If File.Exists(ThisReplay.FileOnHdd.Adress) Then
            ЗаписатьТекстВФайл(ThisReplay.FileOnHdd.Adress, GlobalPref.ФайлПутиРеплеяДляПереоткрытия)

        End If

    End Sub

    ''' <summary>
    ''' True when the loaded file is not a replay, telling callers to stop.
    ''' </summary>
    Function НельзяПродолжить() As Boolean

        Return (Not ThisReplay.FileOnHdd.ThisIsReplay)
    End Function

    ''' <summary>
    ''' Parses brace-delimited text of quoted keys and values into a 2×N array, with keys in row 0
    ''' and raw values in row 1. stage acts as a state machine: 1 reads a key, 2 waits for a value,
    ''' 3 reads it, and 4 stores the pair and resets to 0. Commas end a value only at the top level
    ''' outside brackets. Example: {"a": 5, "b": [1,2]} gives (a, 5) and (b, [1,2]).
    ''' </summary>
    Public Function РазобратьСтрокуТега_вМассив(stroka As String) As String(,)

        Dim символ, str1, str2 As String
        ' The fixed capacity allows 2001 pairs; a longer input raises an index error.
        Dim Result(1, 2000) As String
        Dim stage, openContur, openCircle, tn As Integer



        str1 = ""
        str2 = ""
        openContur = 0
        openCircle = 0
        tn = 0

        For n As Integer = 0 To stroka.Count - 1
            символ = stroka(n)
            Select Case символ
                Case "{"
                    openCircle = openCircle + 1
                    If openCircle = 1 Then
                        str1 = ""
                        stage = 4
                    End If
                    'Случай, когда фигурные скобки вложены друг в друга
                    If openCircle > 1 And stage = 2 Then
                        stage = 3
                    End If
                    'Случай, когда фигурные скобки вложены друг в друга конец
                    If stage = 3 Then str2 = str2 & символ


                Case "}"
                    openCircle = openCircle - 1
                    If openCircle = 0 Then
                        stage = 4
                    End If
                    If stage = 3 Then str2 = str2 & символ

                Case Chr(34)
                    ' Only quotes at the top level, outside brackets, advance the state. A quote
                    ' while reading a value moves it to stage 4 and ends that value.
                    If openContur = 0 And openCircle = 1 Then
                        If stage < 4 Then stage = stage + 1

                    End If
                    If stage = 3 Then str2 = str2 & символ

                Case "["
                    openContur = openContur + 1
                    If openCircle > 0 And stage = 2 Then
                        stage = 3
                    End If
                    If stage = 3 Then str2 = str2 & символ


                Case "]"
                    openContur = openContur - 1
                    If stage = 3 Then str2 = str2 & символ

                Case Else

                    Select Case stage
                        Case 1
                            str1 = str1 & символ

                        Case 2
                            If openContur = 0 And openCircle = 1 Then
                                ' The colon and spaces between key and value are skipped, and the
                                ' first other character starts the value.
                                If символ <> ":" And символ <> " " Then
                                    stage = 3
                                    str2 = str2 & символ

                                End If
                            End If

                        Case 3
                            If openContur = 0 And openCircle = 1 Then
                                If символ = "," Then
                                    stage = 4
                                Else
                                    str2 = str2 & символ
                                End If
                            Else
                                str2 = str2 & символ
                            End If

                    End Select

            End Select

            If stage = 4 Then
                ' Stage 4 with no key, as when the opening brace is reached, stores nothing and
                ' just resets.
                If str1 <> "" Then


                    Result(0, tn) = str1
                    Result(1, tn) = str2
                    tn = tn + 1
                End If
                str1 = ""
                str2 = ""
                stage = 0
            End If

        Next
        ' Trims the array to the pairs found. With none, tn - 1 is -1 and the second dimension
        ' becomes empty.
        ReDim Preserve Result(1, tn - 1)

        Return Result
    End Function

    ''' <summary>
    ''' Centers мояФорма over другаяФорма using late binding, with Size values standing in for
    ''' points. Example: the other form at (100,100) with size 400x300 has its center at (300,250),
    ''' so a 200x100 form moves to (200,200). неМенятьВысоту keeps the current vertical position.
    ''' </summary>
    Sub РазместитьМоюФормуПоЦентруДругой(ByRef мояФорма As Object, ByRef другаяФорма As Object, Optional неМенятьВысоту As Boolean = False)

        Dim connFormSize, myFSize As Size
        Dim XCenterOfConn, YCenterOfConn As Integer
        Dim myNewLocation As Size
        Dim mFSize, cFSize, MyLoc, connLoc As Size

        mFSize = другаяФорма.Size
        connLoc = New Size(другаяФорма.Location.x, другаяФорма.Location.y)

        cFSize = мояФорма.Size
        MyLoc = New Size(мояФорма.Location.x, мояФорма.Location.y)
        myNewLocation = MyLoc

        XCenterOfConn = CInt(connLoc.Width + (mFSize.Width / 2))
        YCenterOfConn = CInt(connLoc.Height + (mFSize.Height / 2))

        myNewLocation.Width = CInt(XCenterOfConn - (cFSize.Width / 2))

        If Not неМенятьВысоту Then myNewLocation.Height = CInt(YCenterOfConn - (cFSize.Height / 2))

        мояФорма.Location = myNewLocation

    End Sub

    ''' <summary>
    ''' The reverse of the method above: computes the center of мояФорма and moves другаяФорма so
    ''' that its own center lands there. Both parameters are untyped and late-bound.
    ''' </summary>
    Sub РазместитьДругуюФормуПоЦентруМоей(ByRef другаяФорма, ByRef мояФорма)

        Dim connFormSize, myFSize As Size
        Dim XCenterOfConn, YCenterOfConn As Integer
        Dim myNewLocation As Size
        Dim mFSize, cFSize, MyLoc, connLoc As Size

        mFSize = другаяФорма.Size
        connLoc = New Size(другаяФорма.Location.x, другаяФорма.Location.y)

        cFSize = мояФорма.Size
        MyLoc = New Size(мояФорма.Location.x, мояФорма.Location.y)

        XCenterOfConn = CInt(MyLoc.Width + (cFSize.Width / 2))
        YCenterOfConn = CInt(MyLoc.Height + (cFSize.Height / 2))

        connLoc.Width = CInt(XCenterOfConn - (mFSize.Width / 2))

        connLoc.Height = CInt(YCenterOfConn - (mFSize.Height / 2))

        другаяФорма.Location = connLoc

    End Sub

End Module
End Namespace
