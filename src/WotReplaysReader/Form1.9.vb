Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.ComponentModel

Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const BuildDate As String = "(2016-02-25)"

    'Version strings


    Sub GenerateVerXml()
        ' The file is written next to the executable and carries the version numbers that the
        ' update check later reads back as build, subversion and version.
        Dim verfile As String = Application.StartupPath & "\ver2.xml" 'путь к генерируемому файлу ver2.xml
        Dim xWriter As XmlTextWriter
        ' The server test prompt is offered only when a marker file named CheckUpdateServers sits
        ' in the program folder; the rest of the method runs whichever answer is given.
        If File.Exists(Application.StartupPath & "\CheckUpdateServers") Then
            If MsgBox("Протестировать доступность серверов обновления?", MsgBoxStyle.YesNo, strProgNameVersion) = MsgBoxResult.Yes Then
                ПротестироватьВсеСерверы()
            End If
        End If
        ' Strings.Left(..., 3) takes the drive root of the startup path, so the DM file counts
        ' whether it is at the drive root or in the program folder. Without it, any existing
        ' ver2.xml is deleted and nothing is generated.
        If Not File.Exists(Strings.Left(Application.StartupPath, 3) & DM) And Not File.Exists(Application.StartupPath & "\" & DM) Then
            If File.Exists(verfile) Then File.Delete(verfile)
            Exit Sub
        End If

        'проверяем есть ли DM-файл в корне диска или в папке с программой

        'Формируем файл Ver2.xml если есть DM-файл
        Dim strBuild As String = strVersion
        ' Uses legacy file channel 1. It must be closed before anything else opens channel 1, or a
        ' later FileOpen on that number fails.
        FileOpen(1, Application.StartupPath & "\ВерсияЭтогоОбновления.txt", OpenMode.Output)
        Print(1, strBuild)
        FileClose(1)

        ' Windows-1251 encoding keeps the Cyrillic description and what's-new text readable in the
        ' generated XML.
        xWriter = New XmlTextWriter(verfile, System.Text.Encoding.GetEncoding(1251))
        xWriter.WriteStartDocument()     'пишем объявление XML
        'делаем отступы: 2 пробела, перевод строки для каждого нового узла
        xWriter.Formatting = Formatting.Indented
        xWriter.Indentation = 2
        ' Everything below is nested inside a single program root, which is the element that the
        ' update check addresses as doc.<program>.First.
        xWriter.WriteStartElement("program")
        xWriter.WriteStartElement("name")
        xWriter.WriteString(strProgramName)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("description")
        xWriter.WriteString("Просмотр информации из реплеев игры World of Tanks")
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("shortcutname")
        xWriter.WriteString(ShortCutName)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("shortcutdesc")
        xWriter.WriteString("Просмотр информации из реплеев игры World of Tanks")
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("fullversion")
        xWriter.WriteString(strVersion)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("version") 'номер релиза
        ' The numbers 0, 2 and 2 written here for version, subversion and build must match the
        ' constants that ПроверитьОбновление_RunWorkerCompleted subtracts, or every client would
        ' see itself as outdated or never outdated.
        xWriter.WriteString(0)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("subversion") 'номер сборки
        xWriter.WriteString(2)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("build") 'внутренний билд для проверки обновлений
        xWriter.WriteString(2)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("builddate")
        xWriter.WriteString(BuildDate)
        xWriter.WriteEndElement()

        xWriter.WriteStartElement("whatsnew")
        xWriter.WriteString(strWhatsNew)
        xWriter.WriteEndElement()

        ' Closes the program root; Close then flushes and releases the file so it can be uploaded
        ' or read.
        xWriter.WriteEndElement()
        xWriter.Flush()
        xWriter.Close()

        Exit Sub
    End Sub

    ''' <summary>
    ''' This is a diagnostic pass only: it probes every host from the embedded resource and from the
    ''' sCheckQUASAREN setting and reports each one. Unlike СерверОбновленияНайден, it never saves a
    ''' setting or changes ServerPath.
    ''' </summary>
    Sub ПротестироватьВсеСерверы()
        Dim strOutput3 As String = ""   'вывод для quasaren-файла
        Dim strOutput4 As String = ""   'вывод для настроек QUASAREN сервера
        Dim strArray As String()
        Dim buf As String
        '------------------------------------------------------------------------------------------------------
        buf = System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length)
        strOutput3 = "Содержимое ресурса My.Resources.check:" & vbCrLf _
            & """" & buf & """" & vbCrLf
        ' CR and LF are both mapped to the marker "+|+", and then a doubled marker is collapsed.
        ' For example, "a" CRLF "b" becomes "a+|++|+b", then "a+|+b", and Split gives two hosts.
        ' Blank lines still leave empty entries, which the loop skips.
        buf = Replace(buf, vbCr, "+|+")
        buf = Replace(buf, vbLf, "+|+")
        buf = Replace(buf, "+|++|+", "+|+")
        strArray = Split(buf, "+|+")       'получили массив в котором только адреса
        For i As Integer = 0 To strArray.Length - 1
            If strArray(i) <> "" Then
                Dim поиск As String = "http://" & strArray(i) & "/check.quasaren"
                Using WebClientX As New WebClient
                    WebClientX.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                    ' The result stays BAD when the request throws or returns an empty string. Any
                    ' non-empty body gives OK, downgraded to POSSIBLE BAD when it contains the 404
                    ' page text.
                    Dim result As String = "BAD"
                    Try
                        Dim buf2 As String = ""
                        buf2 = WebClientX.DownloadString(поиск)
                        If buf2 <> "" Then result = "OK"
                        If InStr(buf2, "Error 404 - Page Not Found") > 0 Then result = "POSSIBLE BAD"

                    Catch ex As Exception

                    End Try
                    ' i + 1 is the entry's position in the split array, so skipped empty entries
                    ' still use up numbers.
                    strOutput3 &= "Результат проверки сервера " & i + 1 & " из " & strArray.Length - 1 & ": " & result & vbCrLf

                End Using
            End If
        Next
        '--------------------------------------------------------------------------------------------------------
        Dim buf4 As String = My.Settings.sCheckQUASAREN
        ' An empty setting is reported rather than probed, so the final message always has both
        ' sections.
        If buf4 <> "" Then
            strOutput4 = "Содержимое параметра My.Settings.sCheckQUASAREN:" & vbCrLf _
                & """" & buf4 & """" & vbCrLf
            buf4 = Replace(buf4, vbCr, "+|+")
            buf4 = Replace(buf4, vbLf, "+|+")
            buf4 = Replace(buf4, "+|++|+", "+|+")
            strArray = Split(buf4, "+|+")       'получили массив в котором только адреса
            For i As Integer = 0 To strArray.Length - 1
                If strArray(i) <> "" Then
                    Dim поиск As String = "http://" & strArray(i) & "/check.quasaren"
                    Using WebClientX As New WebClient
                        WebClientX.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                        Dim result As String = "BAD"
                        Try
                            Dim buf2 As String = ""
                            buf2 = WebClientX.DownloadString(поиск)
                            If buf2 <> "" Then result = "OK"
                            If InStr(buf2, "Error 404 - Page Not Found") > 0 Then result = "POSSIBLE BAD"
                        Catch ex As Exception

                        End Try
                        strOutput4 &= "Результат проверки сервера " & i + 1 & " из " & strArray.Length - 1 & ": " & result & vbCrLf
                    End Using
                End If
            Next
        Else
            strOutput4 = "Параметр sCheckQUASAREN пуст, нечего тестировать."
        End If
        '---------------------------------------------------------------------------------------------------------
        MsgBox("Тест серверов обновления завершен!" & vbCrLf & vbCrLf _
            & strOutput3 & vbCrLf & vbCrLf & strOutput4, MsgBoxStyle.Information, "Тест серверов обновления")
    End Sub


    ''' <summary>
    ''' Runs on a background worker. It clears the unpack folder, finds a reachable update server
    ''' and downloads the version XML into strXML, leaving bFileLoaded for the completion handler.
    ''' </summary>
    Private Sub ПроверитьОбновление_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

        ' The unpack folder must exist before GetFiles below, which would otherwise throw.
        If Not Directory.Exists(ПутьРаспаковки) Then Directory.CreateDirectory(ПутьРаспаковки)

        'Если папка с распакованными файлами существует, то
        'устанавливаем AfterUpdate в True для того чтобы знать,
        'что после обновления нужно удалить все файлы из этой папки
        '(т.к. после обновления updater не может их удалить (находятся в отрытом архиве на момент окончания обновления))
        If File.Exists(ПутьРаспаковки & "\updater.exe") Then
            ' AfterUpdate makes the completion handler show the what's-new message once.
            AfterUpdate = True
        End If

        'Удаляем все имеющиеся файлы в этой папке
        For Each finfo As String In Directory.GetFiles(ПутьРаспаковки)
            ' Each delete is tried on its own, so a locked file is skipped without stopping the
            ' cleanup of the rest.
            Try
                File.Delete(finfo)
            Catch ex As Exception
            End Try
        Next

        ' СерверДоступен sets ServerPath as a side effect; both URLs below are built from it, so
        ' the order matters.
        If СерверДоступен() Then
            'есть доступ к одному из серверов
            If False Then
                MsgBox("Ошибка: метка программы не установлена, обновление невозможно!", MsgBoxStyle.Critical, "Это косяк разработчика :)")
                bFileLoaded = False
            Else
                If False Then ИспользоватьПрокси = True
                ' The version XML and the update zip share one base path and differ only in
                ' extension.
                VerXml = ServerPath & ".xml"            'файл xml с данными о версии
                VerExe = ServerPath & ".zip"            'путь к файлу обновления
                ИдетПроверкаОбновлений = True
                bFileLoaded = DownloadXML(VerXml)       'скачиваем xml-файл с данными о версии
            End If
        End If
    End Sub

    ''' <summary>
    ''' The host list saved in settings is tried first. The embedded resource list is the fallback
    ''' when the setting is empty or none of its hosts answer.
    ''' </summary>
    Function СерверДоступен() As Boolean
        If My.Settings.sCheckQUASAREN = "" Then
            Return СерверОбновленияНайден(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length))
        ElseIf Not СерверОбновленияНайден(My.Settings.sCheckQUASAREN) Then
            Return СерверОбновленияНайден(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length))
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Each non-empty line of stroka is treated as a host and probed at /check.quasaren. The first
    ''' host returning a non-empty body without the 404 page text wins. Request errors are swallowed
    ''' and the next host is tried; False means no host qualified.
    ''' </summary>
    Public Function СерверОбновленияНайден(stroka As String) As Boolean
        stroka = Replace(stroka, vbCr, "+|+")
        stroka = Replace(stroka, vbLf, "+|+")
        stroka = Replace(stroka, "+|++|+", "+|+")
        Dim strArray As String() = Split(stroka, "+|+")       'получили массив в котором только адреса
        For i As Integer = 0 To strArray.Length - 1
            If strArray(i) <> "" Then
                Dim поиск As String = "http://" & strArray(i) & "/check.quasaren"
                Using WebClientX As New WebClient
                    WebClientX.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                    Try
                        Dim buf As String = ""
                        buf = WebClientX.DownloadString(поиск)
                        If buf <> "" Then
                            If InStr(buf, "Error 404 - Page Not Found") > 0 Then
                                'ошибки сервера нет, но файла проверки нет, тоже не подходит, идем к следующему
                            Else
                                ' The body returned by the winning server replaces the saved host
                                ' list, so the next run probes whatever hosts that server lists.
                                My.Settings.sCheckQUASAREN = buf
                                My.Settings.Save()
                                ' ServerPath has no extension; ПроверитьОбновление_DoWork appends
                                ' .xml and .zip.
                                ServerPath = "http://" & strArray(i) & "/wotreplaysreader"
                                Return True
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                End Using
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Downloads through the shared client wc, applying the same proxy rules as DownloadXML. It
    ''' returns False only when the download throws; by default the saved file is marked hidden.
    ''' </summary>
    Function DownloadFile(ByVal FileURL As String, ByVal FileToSave As String,
                          Optional ByVal СделатьФайлСкрытым As Boolean = True) As Boolean
        If ИспользоватьПрокси Then
            If My.Settings.bAutoProxy = False Then
                Dim strProxy As String
                If Len(My.Settings.sProxyAdress) > Len(Replace(My.Settings.sProxyAdress, "http", "")) Then
                    strProxy = My.Settings.sProxyAdress
                Else
                    strProxy = "http://" & My.Settings.sProxyAdress
                End If
                Dim MyProxy As New WebProxy
                MyProxy.Credentials = New NetworkCredential(My.Settings.sProxyLogin, My.Settings.sProxyPass)
                ' An empty or non-numeric port gives an invalid URI, and the Uri constructor
                ' throws here. This is outside the Try block.
                MyProxy.Address = New System.Uri(strProxy & ":" & My.Settings.sProxyPort)
                wc.Proxy = MyProxy 'если этой строки не будет, то обновления работают, а настроки забываются
            ElseIf My.Settings.bAutoProxy = True Then
                wc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
            End If
        Else
            wc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials 'передаем сетевые логин и пароль
        End If

        Try
            wc.DownloadFile(FileURL, FileToSave)
        Catch ex As Exception
            Return False
        End Try
        ' SetAttributes runs only after a successful download, so the file exists at this point.
        If СделатьФайлСкрытым Then
            System.IO.File.SetAttributes(FileToSave, FileAttributes.Hidden) 'делаем файл скрытым
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same proxy setup as DownloadFile, but the body is kept in the shared strXML for
    ''' ПроверитьОбновление_RunWorkerCompleted to parse.
    ''' </summary>
    Function DownloadXML(ByVal FileURL As String) As Boolean
        If ИспользоватьПрокси Then
            If My.Settings.bAutoProxy = False Then
                Dim strProxy As String
                If Len(My.Settings.sProxyAdress) > Len(Replace(My.Settings.sProxyAdress, "http", "")) Then
                    strProxy = My.Settings.sProxyAdress
                Else
                    strProxy = "http://" & My.Settings.sProxyAdress
                End If
                Dim MyProxy As New WebProxy
                MyProxy.Credentials = New NetworkCredential(My.Settings.sProxyLogin, My.Settings.sProxyPass)
                MyProxy.Address = New System.Uri(strProxy & ":" & My.Settings.sProxyPort)
                wc.Proxy = MyProxy 'если этой строки не будет, то обновления работают, а настроки забываются
            ElseIf My.Settings.bAutoProxy = True Then
                wc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
            End If
        Else
            wc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials 'передаем сетевые логин и пароль
        End If

        Try
            strXML = wc.DownloadString(FileURL)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Remembers whether the form was visible before it was hidden for a prompt, so the download
    ''' handler can show it again afterwards.
    ''' </summary>
    Private bformvisible As Boolean = False

    ''' <summary>
    ''' Runs on the UI thread after the check worker. It compares the downloaded version numbers
    ''' with the built-in ones and either asks the user or starts СкачатьОбновление.
    ''' </summary>
    Private Sub ПроверитьОбновление_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If AfterUpdate Then
            Hide()
            MsgBox("Обновление успешно завершено!" & vbCrLf & vbCrLf & "Новое в этой версии:" & vbCrLf & strWhatsNew(), MsgBoxStyle.OkOnly, strProgNameVersion)
            Show()
        End If

        'Если самый первый файл, при этом не скачан
        If Not bFileLoaded Then
            ' If the XML was never downloaded, the method exits here, and the progress flag and
            ' ПроверитьКартинки are left as they were.
            Exit Sub
        End If

        ' Any parse or conversion error, such as a missing element or a non-numeric value, jumps
        ' to L1, which just ends the check.
        On Error GoTo L1
        Dim doc As XDocument
        doc = XDocument.Parse(strXML)

        'Проверка версии (всегда)
        'Проверяем версию в файле Ver2.xml и сравниваем ее с той, что в exe-файле
        Dim bFileOutdated As Boolean = False
        Dim VerInXML As Integer
        Dim SubVerInXML As Integer
        Dim VerInXMLstring As String
        Dim ВерсияЦеликом As Integer
        VerInXML = CInt(doc.<program>.First.<build>.Value)
        SubVerInXML = CInt(doc.<program>.First.<subversion>.Value)
        ВерсияЦеликом = CInt(doc.<program>.First.<version>.Value)
        ' The text is version.subversion.build, matching the order written by GenerateVerXml.
        VerInXMLstring = ВерсияЦеликом & "." & SubVerInXML & "." & VerInXML

        'если в XML билд выше
        If (VerInXML - 2) > 0 Then bFileOutdated = True

        'проверяем мажорную и минорную версии
        Select Case SubVerInXML - 2
            Case Is > 0
                bFileOutdated = True
            Case Is < 0
                bFileOutdated = False
        End Select
        '/проверяем мажорную и минорную версии

        'проверяем субверсию
        Select Case ВерсияЦеликом - 0
            Case Is > 0
                bFileOutdated = True
            Case Is < 0
                bFileOutdated = False
        End Select
        '/проверяем субверсию

        Dim sWhatsNew As String = doc.<program>.First.<whatsnew>.Value
        'Проверяем, нужно ли обновление (последние проверки)
        Dim strMSG As String
        ' If the version is not newer, the prompt is skipped and control goes straight to the
        ' final reset.
        If bFileOutdated = False Then GoTo L1
10:
        If sWhatsNew = "" Then
            strMSG = "Доступна новая версия WOT replays info reader v" & VerInXMLstring & ", обновить программу?"
        Else
            strMSG = "Доступна новая версия WOT replays info reader v" & VerInXMLstring _
                    & vbCrLf & vbCrLf & "Изменения:" _
                    & vbCrLf & sWhatsNew & vbCrLf & vbCrLf _
                    & "Желаете обновить программу прямо сейчас?"
        End If

        bformvisible = False

        ' The form is hidden while the message box is shown and restored later, either here or in
        ' the download handler.
        If Me.Visible Then
            bformvisible = True
            Hide()
        End If

        ' With silent update on, the question is never asked.
        Dim bАвтоматическиСкачатьОбновление As Boolean = My.Settings.bSilentUpdate
        If Not bАвтоматическиСкачатьОбновление Then
            If MsgBox(strMSG, MsgBoxStyle.YesNo, strProgNameVersion) = MsgBoxResult.Yes Then bАвтоматическиСкачатьОбновление = True
        End If

        If bАвтоматическиСкачатьОбновление Then
            СкачатьОбновление.RunWorkerAsync()
            ' The exit skips the reset at L1. ИдетПроверкаОбновлений stays True until
            ' СкачатьОбновление_RunWorkerCompleted clears it or closes the form.
            Exit Sub
        End If
        If bformvisible Then Show()
        'ОКОНЧАНИЕ ПРОВЕРКИ
L1:
20:
        ИдетПроверкаОбновлений = False
        ПроверитьКартинки = True
    End Sub


    ''' <summary>
    ''' The zip is saved into the unpack folder before the completion handler takes its snapshot of
    ''' that folder, so newver.zip itself is never treated as a new file.
    ''' </summary>
    Private Sub СкачатьОбновление_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles СкачатьОбновление.DoWork
        'install update, скачиваем обновление
        bFileLoaded = DownloadFile(VerExe, ПутьРаспаковки & "\newver.zip")
    End Sub

    ''' <summary>
    ''' Unpacks the downloaded zip, looks for the file it added whose name equals its own CRC32, and
    ''' hands that file to updater.exe.
    ''' </summary>
    Private Sub СкачатьОбновление_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles СкачатьОбновление.RunWorkerCompleted
        If Not bFileLoaded Then
            MsgBox("Ошибка при скачивании обновления, обновление отменено", MsgBoxStyle.Exclamation)
            ИдетПроверкаОбновлений = False
            If bformvisible Then Show()
            Exit Sub
        End If
        '-----------------------------------------------------------------------------------------------
        'Обновляем
        '-----------------------------------------------------------------------------------------------
        Dim mass As String() 'массив - содержимое папки после распаковки архива
        ' This snapshot is what separates files added by the extraction from files already
        ' present.
        Dim massBefore As String() 'массив - содержимое папки до распаковки архива
        massBefore = Directory.GetFiles(ПутьРаспаковки)
        Dim zipfnm = ПутьРаспаковки & "\newver.zip"
        ' Выполняем распаковку архива в указанную папку
        Dim fclsid As Guid = New Guid("13709620-C279-11CE-A49E-444553540000")
        ' Creates the COM class with the given CLSID, used as Shell32.Shell so that its NameSpace
        ' folders can copy items out of the zip.
        Dim f As Shell32.Shell = Activator.CreateInstance(Type.GetTypeFromCLSID(fclsid))
        Dim z As Shell32.Folder = f.NameSpace(ПутьРаспаковки)
        Try
            Dim zip As Shell32.Folder = f.NameSpace(zipfnm)
            ' Items of the zip namespace are copied into the unpack folder, which performs the
            ' extraction.
            z.CopyHere(zip.Items, 16)
        Catch ex As Exception
            MsgBox("При распаковке обновления произошла ошибка:" & vbCrLf & vbCrLf & ex.ToString())
            If File.Exists(zipfnm) Then File.Delete(zipfnm)
            ИдетПроверкаОбновлений = False
            If bformvisible Then Show()
            Exit Sub
        End Try

        mass = Directory.GetFiles(ПутьРаспаковки)
        For i As Integer = 0 To mass.Length - 1
            Dim FileExists As Boolean = True
            For k As Integer = 0 To massBefore.Length - 1
                ' A path already listed in the snapshot is marked as not new and skipped.
                If mass(i) = massBefore(k) Then
                    FileExists = False
                    Exit For
                End If
            Next

            ' The file name must equal the CRC32 hex string that GetCRC32fromFile produces. That
            ' string is uppercase with no leading zeros, so a file with CRC 0ABC1234 must be named
            ' ABC1234 with no extension.
            If FileExists Then
                Dim fi As New FileInfo(mass(i))
                'проверяем на совпадение и контрольную сумму
                If fi.Name = GetCRC32fromFile(mass(i)) Then
                    'делаем xml-файл
                    GenerateReplaceXml(mass(i))
                    'запускаем replace-программу
                    Dim strRepPath As String = ПутьРаспаковки & "\updater.exe"
                    '----------------------------------------------------------------------------------------
                    Process.Start(strRepPath)
                    ' The form closes right after the updater starts. updater.exe is expected to
                    ' have come out of the same archive.
                    Close()
                    Exit Sub
                End If
            End If
        Next
        ИдетПроверкаОбновлений = False
        ' Reached when no extracted file passed the name check, so no update is applied.
        If bformvisible Then Show()
    End Sub

    ''' <summary>
    ''' Computes the standard reflected CRC-32 of the whole file. On any error it returns an empty
    ''' string, which cannot match a file name.
    ''' </summary>
    Function GetCRC32fromFile(ByVal sFileName As String) As String
        Try
            Dim FS As System.IO.FileStream = New System.IO.FileStream(sFileName, System.IO.FileMode.Open,
                                                                      System.IO.FileAccess.Read,
                                                                      System.IO.FileShare.Read, 8192)
            ' Starts at all ones, and the result is inverted at the end, as CRC-32 requires.
            Dim CRC32Result As Integer = &HFFFFFFFF
            Dim Buffer(4096) As Byte
            Dim ReadSize As Integer = 4096
            Dim count As Integer = FS.Read(Buffer, 0, ReadSize)
            ' Declared with 257 entries, but only indices 0 to 255 are filled. n is always within
            ' that range, since it is a masked low byte XORed with a byte.
            Dim CRC32Table(256) As Integer
            Dim DWPolynomial As Integer = &HEDB88320
            Dim DWCRC As Integer
            Dim i As Integer, j As Integer, n As Integer

            ' Create CRC32 Table
            For i = 0 To 255
                DWCRC = i
                For j = 8 To 1 Step -1
                    If (DWCRC And 1) Then
                        ' Integer is signed, so the right shift is emulated by clearing bit 0,
                        ' dividing by 2 and masking off the sign bit. This avoids sign extension.
                        DWCRC = ((DWCRC And &HFFFFFFFE) \ 2&) And &H7FFFFFFF
                        DWCRC = DWCRC Xor DWPolynomial
                    Else
                        DWCRC = ((DWCRC And &HFFFFFFFE) \ 2&) And &H7FFFFFFF
                    End If
                Next
                CRC32Table(i) = DWCRC
            Next

            ' Calcualting CRC32 Hash
            Do While (count > 0)
                For i = 0 To count - 1
                    n = (CRC32Result And &HFF) Xor Buffer(i)
                    ' The same signed-safe shift by 8 bits: clear the low byte, divide by 256 and
                    ' keep 24 bits.
                    CRC32Result = ((CRC32Result And &HFFFFFF00) \ &H100) And &HFFFFFF       ' Nasty shr 8 with vb :/
                    CRC32Result = CRC32Result Xor CRC32Table(n)
                Next i
                ' Read can return fewer than 4096 bytes, so only count bytes are hashed on each
                ' pass. A return of 0 ends the loop at end of file.
                count = FS.Read(Buffer, 0, ReadSize)
            Loop
            FS.Dispose()
            Return Hex(Not (CRC32Result))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes replace.quasaren into the unpack folder, pairing the running executable's path with
    ''' the new file that the updater should put in its place.
    ''' </summary>
    Sub GenerateReplaceXml(ByVal NewFileName As String)

        Dim xWriter As XmlTextWriter
        xWriter = New XmlTextWriter(ПутьРаспаковки & "\replace.quasaren", System.Text.Encoding.GetEncoding(1251))
        xWriter.WriteStartDocument()     'пишем объявление XML
        'делаем отступы: 2 пробела, перевод строки для каждого нового узла
        xWriter.Formatting = Formatting.Indented
        xWriter.Indentation = 2
        xWriter.WriteStartElement("Table")
        xWriter.WriteStartElement("filename")
        ' The replace is case-sensitive, so only an upper-case ".EXE" extension is normalised.
        xWriter.WriteString(Replace(Application.ExecutablePath, ".EXE", ".exe"))
        xWriter.WriteEndElement()
        xWriter.WriteStartElement("newfilename")
        xWriter.WriteString(NewFileName)
        xWriter.WriteEndElement()
        xWriter.WriteEndElement()
        xWriter.Flush()
        xWriter.Close()
    End Sub


End Class
End Namespace
