Imports System.Windows.Forms.Form
Namespace source
''' <summary>
''' Runs the update check as a chain of BackgroundWorkers. ЗапуститьПроверку starts either the
''' extra-files worker, when a previous update has just finished, or the server search. Each
''' RunWorkerCompleted handler then chooses the next worker, and the chain ends in the extra-files
''' worker unless the new executable is launched. Results pass through shared fields, not e.Result.
''' The two WinForms timers poll результатПоискаОбновлений to animate progress and show the final
''' message on the caller's label.
''' </summary>
Public Class cls_AutoUpdater

    ''' <summary>
    ''' Its DoWork writes серверОбновленияДоступен, and its completion handler reads that field
    ''' after DoWork has returned.
    ''' </summary>
    Private ПоискСервераОбновления As New System.ComponentModel.BackgroundWorker
    Private СкачиваниеФайлаXml As New System.ComponentModel.BackgroundWorker
    Private СкачиваниеФайлаZip As New System.ComponentModel.BackgroundWorker
    Private СкачиваниеДопФайлов As New System.ComponentModel.BackgroundWorker

    Private серверОбновлений As String = ""
    Private меткаПрограммы As String = ""
    ''' <summary>
    ''' Set by УстановитьПутьРаспаковки. The zip, updater.exe, replace-file and unzip steps all
    ''' build their paths from it, so that call must come before ОбновлениеЗавершено.
    ''' </summary>
    Private путьРаспаковки As String

    Private файлXMLзагружен As Boolean
    ''' <summary>
    ''' Filled together with the other server addresses by СерверОбновленияНайден. It stays empty
    ''' until a server has answered.
    ''' </summary>
    Public Property файлXml As String
    Private файлZip As String
    Private файлыДоп As String
    Private файлыДопZip As String
    ''' <summary>
    ''' Raw body of the server XML. СкачатьФайлXML writes it and ТекстОбновления parses it.
    ''' </summary>
    Private телоXml As String
    Private телоCrc32 As String
    Private локальныйZip As String


    ''' <summary>
    ''' Written on the worker thread and read in the completion handler, which runs only after
    ''' DoWork has finished.
    ''' </summary>
    Private файлXMLскачан As Boolean = False
    ''' <summary>
    ''' An empty string means the zip download succeeded; otherwise it holds the exception text
    ''' shown to the user.
    ''' </summary>
    Private файлZipСкачан As String

    'Переменные для отображения обновления
    Private главноеОкно ' As frm_UI
    Private лейблОбновления ' As label
    Private сборка As Integer
    Private программаИмяВерсияДата As String
    Private программаИмя As String
    Private подверсия As Integer
    Private версия As Integer
    Private чтоИзменилось As String
    Private датаСборки As String
    Private ярлыкОписание As String
    Private ярлыкИмя As String
    Private программаОписание As String
    Private версияДата As String

    Private серверОбновленияДоступен As Boolean

    ''' <summary>
    ''' Empty while the check is running. The first nonempty value stops the progress animation and
    ''' starts the blinking phase, so it should be set only when the chain has produced its final
    ''' outcome.
    ''' </summary>
    Private результатПоискаОбновлений As String = ""

    ''' <summary>
    ''' Cycles from 0 to 14 and sets how many dots follow the searching text.
    ''' </summary>
    Private dots As Integer = 0

    Private Timer_отобразитьОбновление As New Windows.Forms.Timer
    Private Timer_обновлениеНеТребуется As New Windows.Forms.Timer

    ''' <summary>
    ''' Replaced by percentage text while files download. Only this initial value makes the tick
    ''' handler animate dots.
    ''' </summary>
    Private текущийСтатус As String = "Поиск обновлений"

    ''' <summary>
    ''' Blink countdown used by Timer_обновлениеНеТребуется_Tick, one step per tick.
    ''' </summary>
    Private счёт As Integer = 6

    ''' <summary>
    ''' Runs at the default WinForms timer interval, because no Interval is set for this timer. It
    ''' either hands over to the blink timer or redraws the progress text.
    ''' </summary>
    Private Sub Timer_отобразитьОбновление_Tick(sender As Object, e As EventArgs)
        ' The first nonempty result ends the animation. The blink timer then starts at 700 ms with
        ' the result already on the label.
        If Len(результатПоискаОбновлений) > 0 Then
            Timer_отобразитьОбновление.Stop()
            лейблОбновления.Text = результатПоискаОбновлений
            Timer_обновлениеНеТребуется.Interval = 700
            Timer_обновлениеНеТребуется.Start()

        Else
            If текущийСтатус = "Поиск обновлений" Then
                ' Wraps 14 back to 0, so the label shows 0 to 14 dots. For example, dots = 3 gives
                ' Space(3) = three spaces, which Replace turns into "...".
                If dots = 14 Then
                    dots = 0
                Else
                    dots += 1
                End If
                лейблОбновления.Text = текущийСтатус & Replace(Space(dots), " ", ".")
            Else
                лейблОбновления.Text = текущийСтатус
            End If
        End If
    End Sub


    ''' <summary>
    ''' Blinks the final result by toggling visibility, then hides and clears the label and resets
    ''' the global in-progress flag.
    ''' </summary>
    Private Sub Timer_обновлениеНеТребуется_Tick(sender As Object, e As EventArgs)
        ' Guards against the progress timer still running when the blink phase begins.
        If Timer_отобразитьОбновление.Enabled Then Timer_отобразитьОбновление.Stop()

        ' With счёт at 6, six ticks toggle the label (about 4.2 s at 700 ms). The seventh tick
        ' takes the Else branch, which stops the timer.
        If счёт > 0 Then
            лейблОбновления.Text = результатПоискаОбновлений
            If лейблОбновления.Visible = False Then
                лейблОбновления.Visible = True
            Else
                лейблОбновления.Visible = False
            End If
            счёт -= 1
        Else
            лейблОбновления.Visible = False
            лейблОбновления.Text = ""
            Timer_обновлениеНеТребуется.Stop()
            ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений = False
        End If
    End Sub

    ''' <summary>
    ''' Reads arr by position: 0 build, 1 caption text, 2 name, 3 subversion, 4 version, 5 what's
    ''' new, 6 program label, 7 build date, 8 shortcut description, 9 shortcut name, 10 description,
    ''' 11 version-date. The form and label are kept for later UI updates from the completion
    ''' handlers.
    ''' </summary>
    Public Sub ЗапуститьПроверку(arr As ArrayList, ByRef формаВызова As Object, ByRef лейблДляСтатусаОбновления As Object)

        меткаПрограммы = arr(6)
        ' The label becomes the file name on the server. When it is empty, only the message box
        ' runs, and no timer or worker starts.
        If Len(меткаПрограммы) = 0 Then
            MsgBox("Ошибка: метка программы не установлена, обновление невозможно!", MsgBoxStyle.Critical, "Это косяк разработчика :)")
        Else
            сборка = arr(0)
            программаИмяВерсияДата = arr(1)
            программаИмя = arr(2)
            подверсия = arr(3)
            версия = arr(4)
            чтоИзменилось = arr(5)
            датаСборки = arr(7)
            ярлыкОписание = arr(8)
            ярлыкИмя = arr(9)
            программаОписание = arr(10)
            версияДата = arr(11)

            ГенерироватьВерсионныйXML()

            УстановитьПутьРаспаковки()
            результатПоискаОбновлений = ""
            главноеОкно = формаВызова
            лейблОбновления = лейблДляСтатусаОбновления


            ' An updater.exe left in the unpack folder means the previous run handed over to the
            ' updater. ОбновлениеЗавершено also empties that folder. The version check is then
            ' skipped and only the extra files are refreshed.
            If ОбновлениеЗавершено() Then
                MsgBox("Обновление успешно завершено!" & vbNewLine & vbNewLine & "Новое в этой версии:" & vbNewLine & чтоИзменилось, Title:=программаИмяВерсияДата)
                Timer_отобразитьОбновление.Start()
                СкачиваниеДопФайлов.RunWorkerAsync()
            Else
                ' The animation timer starts before the worker, so the label begins moving while
                ' the network search runs.
                Timer_отобразитьОбновление.Start()
                ПоискСервераОбновления.RunWorkerAsync()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Handlers are attached only here, one per worker event and timer. RunWorkerAsync on a worker
    ''' that is still busy raises InvalidOperationException, so each chain step starts a different
    ''' worker.
    ''' </summary>
    Public Sub New()
        ПоискСервераОбновления.WorkerReportsProgress = True
        ПоискСервераОбновления.WorkerSupportsCancellation = True
        AddHandler ПоискСервераОбновления.DoWork, AddressOf ПоискСервераОбновления_DoWork
        AddHandler ПоискСервераОбновления.RunWorkerCompleted, AddressOf ПоискСервераОбновления_RunWorkerCompleted

        СкачиваниеФайлаXml.WorkerReportsProgress = True
        СкачиваниеФайлаXml.WorkerSupportsCancellation = True
        AddHandler СкачиваниеФайлаXml.DoWork, AddressOf СкачиваниеФайлаXml_DoWork
        AddHandler СкачиваниеФайлаXml.RunWorkerCompleted, AddressOf СкачиваниеФайлаXml_RunWorkerCompleted

        СкачиваниеФайлаZip.WorkerReportsProgress = True
        СкачиваниеФайлаZip.WorkerSupportsCancellation = True
        AddHandler СкачиваниеФайлаZip.DoWork, AddressOf СкачиваниеФайлаZip_DoWork
        AddHandler СкачиваниеФайлаZip.RunWorkerCompleted, AddressOf СкачиваниеФайлаZip_RunWorkerCompleted

        СкачиваниеДопФайлов.WorkerReportsProgress = True
        СкачиваниеДопФайлов.WorkerSupportsCancellation = True
        AddHandler СкачиваниеДопФайлов.DoWork, AddressOf СкачиваниеДопФайлов_DoWork
        AddHandler СкачиваниеДопФайлов.RunWorkerCompleted, AddressOf СкачиваниеДопФайлов_RunWorkerCompleted

        AddHandler Timer_отобразитьОбновление.Tick, AddressOf Timer_отобразитьОбновление_Tick
        AddHandler Timer_обновлениеНеТребуется.Tick, AddressOf Timer_обновлениеНеТребуется_Tick

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. It only stores the Boolean, and the worker variable is not
    ''' used further.
    ''' </summary>
    Private Sub ПоискСервераОбновления_DoWork(ByVal sender As Object,
                                           ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender,
        System.ComponentModel.BackgroundWorker)

        серверОбновленияДоступен = НайтиСерверОбновления()

    End Sub
    ''' <summary>
    ''' Runs on the thread that started the worker, so it can start the next worker and touch UI
    ''' state. On failure the chain stops here, and the message ends the animation.
    ''' </summary>
    Private Sub ПоискСервераОбновления_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If серверОбновленияДоступен Then
            СкачиваниеФайлаXml.RunWorkerAsync()
        Else
            результатПоискаОбновлений = "Сервер обновлений недоступен"
        End If
    End Sub


    ''' <summary>
    ''' Background part of the XML download. Its outcome goes into файлXMLскачан.
    ''' </summary>
    Private Sub СкачиваниеФайлаXml_DoWork(ByVal sender As Object,
                                       ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender,
        System.ComponentModel.BackgroundWorker)
        файлXMLскачан = СкачатьФайлXML()

    End Sub
    ''' <summary>
    ''' ТекстОбновления returns an empty string both for an unparseable XML and for a version that
    ''' is not newer. In both cases the chain moves straight to the extra-files step without setting
    ''' a result here.
    ''' </summary>
    Private Sub СкачиваниеФайлаXml_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Not файлXMLскачан Then
            результатПоискаОбновлений = "Не удалось найти обновление"
            СкачиваниеДопФайлов.RunWorkerAsync()
        Else
            Dim текстСообщения As String = ТекстОбновления()
            If Len(текстСообщения) = 0 Then
                СкачиваниеДопФайлов.RunWorkerAsync()
            Else
                главноеОкно.Hide()
                ' The main window is hidden while the Yes/No box is open and shown again after
                ' either answer. "No" still runs the extra-files refresh.
                If MsgBox(текстСообщения, MsgBoxStyle.YesNo, программаИмяВерсияДата) = MsgBoxResult.No Then
                    главноеОкно.Show()
                    результатПоискаОбновлений = "Обновление отменено пользователем"
                    СкачиваниеДопФайлов.RunWorkerAsync()
                Else
                    главноеОкно.Show()
                    СкачиваниеФайлаZip.RunWorkerAsync()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Background part of the zip download. Its result string goes into файлZipСкачан.
    ''' </summary>
    Private Sub СкачиваниеФайлаZip_DoWork(ByVal sender As Object,
                                       ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender,
        System.ComponentModel.BackgroundWorker)
        файлZipСкачан = СкачатьФайлZip()

    End Sub
    ''' <summary>
    ''' Checks in order: download error, then unzip error, then whether a new executable is present.
    ''' Each failure sets its own result text, which stops the animation.
    ''' </summary>
    Private Sub СкачиваниеФайлаZip_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Len(файлZipСкачан) > 0 Then
            MsgBox("При скачивании произошла ошибка, обновление отменено" & vbNewLine & vbNewLine & "Подробности ошибки:" & vbNewLine & файлZipСкачан, MsgBoxStyle.Exclamation)
            результатПоискаОбновлений = "Не удалось скачать обновление"
        Else
            Dim РезультатРаспаковки As String = ФайлZipРаспакован()

            If Len(РезультатРаспаковки) > 0 Then
                MsgBox(РезультатРаспаковки, MsgBoxStyle.Exclamation)
                результатПоискаОбновлений = "Не удалось распаковать обновление"
            Else
                ' НовыйExe returns the path of the file whose name equals its own CRC32, or an
                ' empty string.
                Dim путьНовогоExe As String = НовыйExe()
                ' When no file matches, none of the steps below run, and no result text is set in
                ' this handler.
                If System.IO.File.Exists(путьНовогоExe) Then
                    ' The replace file is written before the window closes, so it already exists
                    ' when updater.exe starts.
                    GenerateReplaceXml(путьНовогоExe)
                    СохранитьПутьРеплеяДляПереоткрытия()
                    ' This is the same path ОбновлениеЗавершено checks on the next start to detect
                    ' a finished update.
                    Dim updaterPath As String = путьРаспаковки & "\updater.exe"
                    ГлобальныеПеременныеАвтоОбновления.forcedClose = True
                    главноеОкно.Close()
                    ' Process.Start is reached only after Close has returned and forcedClose is
                    ' set.
                    Process.Start(updaterPath)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the unpack folder when missing and deletes any leftover newver.zip, so each download
    ''' starts from a fresh file.
    ''' </summary>
    Public Sub УстановитьПутьРаспаковки()
        путьРаспаковки = GlobalPref.UpdateUnpackPath

        If Not System.IO.Directory.Exists(путьРаспаковки) Then
            System.IO.Directory.CreateDirectory(путьРаспаковки)
        End If

        локальныйZip = путьРаспаковки & "\newver.zip"
        If System.IO.File.Exists(локальныйZip) Then System.IO.File.Delete(локальныйZip)
    End Sub
    ''' <summary>
    ''' Apart from returning the answer, a True result also empties the unpack folder through
    ''' ОчиститьПутьРаспаковки.
    ''' </summary>
    Public Function ОбновлениеЗавершено() As Boolean
        Dim файлPathCheck As String = путьРаспаковки & "\updater.exe"

        If System.IO.File.Exists(файлPathCheck) Then
            ОчиститьПутьРаспаковки()
            ОбновлениеЗавершено = True
            Exit Function
        End If

        ОбновлениеЗавершено = False
    End Function
    ''' <summary>
    ''' Deletes only files directly in the folder; subfolders stay. Any file whose deletion throws,
    ''' for example one still in use, is skipped silently.
    ''' </summary>
    Public Sub ОчиститьПутьРаспаковки()
        For Each файл In System.IO.Directory.GetFiles(путьРаспаковки)
            Try
                System.IO.File.Delete(файл)
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' An empty saved setting goes straight to the built-in resource list. Otherwise the saved list
    ''' is tried first, and the resource list only if none of the saved hosts answers.
    ''' </summary>
    Public Function НайтиСерверОбновления() As Boolean
        If My.Settings.sCheckQUASAREN = "" Then
            Return СерверОбновленияНайден(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length))
        Else
            If Not СерверОбновленияНайден(My.Settings.sCheckQUASAREN) Then
                Return СерверОбновленияНайден(System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length))
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' stroka is a host list split on vbLf, and empty entries are skipped. Each host gets a request
    ''' for check.quasaren, and the first nonempty response without the 404 text wins. Hosts that
    ''' throw or answer with an empty body are passed over.
    ''' </summary>
    Public Function СерверОбновленияНайден(stroka As String) As Boolean
        Dim arrServers() As String = Split(stroka, vbLf)

        For i = 0 To arrServers.Length - 1
            If arrServers(i) <> "" Then

                Dim uri As String = "http://" & arrServers(i) & "/" & "check.quasaren"

                Using wb As New System.Net.WebClient
                    ' The proxy uses the current Windows user's credentials, both here and in the
                    ' other downloads.
                    wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
                    Try
                        Dim строкаАдреса As String = ""
                        строкаАдреса = wb.DownloadString(uri)

                        If строкаАдреса <> "" Then
                            ' A response containing this text counts as a miss, so the loop
                            ' continues with the next host.
                            If InStr(строкаАдреса, "Error 404 - Page Not Found") > 0 Then

                            Else
                                ' The response body itself becomes the saved host list and is
                                ' persisted, so the next run tries whatever this server returned.
                                My.Settings.sCheckQUASAREN = строкаАдреса
                                My.Settings.Save()

                                серверОбновлений = "http://" & arrServers(i) & "/" & меткаПрограммы
                                файлXml = серверОбновлений & ".xml"
                                файлZip = серверОбновлений & ".zip"
                                файлыДоп = серверОбновлений & ".crc32"
                                файлыДопZip = серверОбновлений & ".crc32.zip"

                                Return True
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                End Using

            End If
        Next

        ' Reached when the list is empty or every host failed. The file addresses then keep their
        ' previous values.
        Return False
    End Function

    ''' <summary>
    ''' Stores the body in телоXml for ТекстОбновления. Any exception, such as an HTTP error or
    ''' empty address, returns False.
    ''' </summary>
    Public Function СкачатьФайлXML() As Boolean
        Dim wb As New System.Net.WebClient
        wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials
        Try
            телоXml = wb.DownloadString(файлXml)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object, which callers measure with Len. It
    ''' compares version, subversion and build in that order, and the first nonzero difference
    ''' decides. Example: local 1.5.20 against server 1.6.3 gives a version difference of 0, then a
    ''' subversion difference of +1, so the server is newer and build is not compared. Server 1.4.99
    ''' gives a subversion difference of -1, so it is not newer.
    ''' </summary>
    Public Function ТекстОбновления()
        Dim увеличиласьВерсия As Boolean = False

        Dim newXML As System.Xml.Linq.XDocument
        Try
            ' An unparseable body returns an empty string, which the caller treats the same as "no
            ' newer version".
            newXML = System.Xml.Linq.XDocument.Parse(телоXml)
        Catch ex As Exception
            Return ""
        End Try

        Dim newVer As String
        Dim newAddText As String = ""
        Dim версияБоле As Boolean = False

        Dim СлужебнаяСтрока As String

        ' Display string in "version.subversion.build" form, used only in the prompt text.
        newVer = newXML.<program>.<version>.Value & "." & newXML.<program>.<subversion>.Value & "." & newXML.<program>.<build>.Value

        Dim ОбщаяРазница As Integer

        ОбщаяРазница = newXML.<program>.<version>.Value - версия

        ' Element values are strings and are converted to numbers by the subtraction. Equal parts
        ' fall through to the next, less significant part.
        If ОбщаяРазница = 0 Then
            ОбщаяРазница = newXML.<program>.<subversion>.Value - подверсия
            If ОбщаяРазница = 0 Then
                ОбщаяРазница = newXML.<program>.<build>.Value - сборка
                If ОбщаяРазница = 0 Then
                    версияБоле = False
                ElseIf ОбщаяРазница > 0 Then
                    версияБоле = True
                ElseIf ОбщаяРазница < 0 Then
                    версияБоле = False
                End If
            ElseIf ОбщаяРазница > 0 Then
                версияБоле = True
            ElseIf ОбщаяРазница < 0 Then
                версияБоле = False
            End If
        ElseIf ОбщаяРазница > 0 Then
            версияБоле = True
        ElseIf ОбщаяРазница < 0 Then
            версияБоле = False
        End If

        ' Equal versions also leave версияБоле False, so re-serving the same build never prompts.
        If версияБоле Then
            СлужебнаяСтрока = newXML.<program>.<whatsnew>.Value

            ' Without a whatsnew element text, the prompt is a single line. Otherwise the change
            ' list is placed between blank lines.
            If СлужебнаяСтрока = "" Then
                newAddText = "Доступна новая версия " & программаИмя & " v" & newVer & ", обновить программу?"
            Else
                newAddText = "Доступна новая версия " & программаИмя & " v" & newVer & vbNewLine & vbNewLine &
                        "Изменения:" & vbNewLine & СлужебнаяСтрока & vbNewLine & vbNewLine &
                        "Желаете обновить программу прямо сейчас?"
            End If

            Return newAddText
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Returns an empty string on success and the full exception text on failure. The completion
    ''' handler relies on that convention. The hidden attribute is set only after a successful
    ''' download.
    ''' </summary>
    Public Function СкачатьФайлZip(Optional СделатьФайлСкрытым As Boolean = True) As String
        Dim wb As New System.Net.WebClient

        wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials

        Try
            wb.DownloadFile(файлZip, локальныйZip)
        Catch ex As Exception
            Return ex.ToString()
        End Try

        If СделатьФайлСкрытым Then
            System.IO.File.SetAttributes(локальныйZip, System.IO.FileAttributes.Hidden)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Unpacks the zip through the late-bound Shell.Application COM object. CopyHere option 16 is
    ''' the shell flag that answers "Yes to All", so files already in the folder are overwritten
    ''' without a prompt. On failure the zip is deleted and the error text is returned.
    ''' </summary>
    Public Function ФайлZipРаспакован() As String 'если всё ок, то пусто. Иначе - код ошибки

        Dim oAPP, oDIR, oZipFolder
        oAPP = CreateObject("Shell.Application")
        ' NameSpace on a .zip path opens the archive as a folder, so Items below enumerates its
        ' entries.
        oZipFolder = oAPP.NameSpace(локальныйZip)
        oDIR = oAPP.NameSpace(путьРаспаковки)

        Dim sh_AutoUpdate_Content As String = ""

        Try

            ' CopyHere writes the archive entries straight into путьРаспаковки, next to
            ' newver.zip.
            oDIR.CopyHere(oZipFolder.Items, 16)

        Catch ex As Exception
            ФайлZipРаспакован = "При распаковке обновления произошла ошибка:" & vbNewLine & vbNewLine & ex.ToString

            If System.IO.File.Exists(локальныйZip) Then
                System.IO.File.Delete(локальныйZip)
            End If

            Exit Function
        End Try

        ФайлZipРаспакован = ""
    End Function

    Public Function ФайлZipРаспакован_OLD() As String 'если всё ок, то пусто. Иначе - код ошибки

        Dim ОригZipFile As shell32.Shell
        Dim tempDestFolder As shell32.Folder
        Dim tempDestFile As shell32.Folder

        ОригZipFile = New shell32.Shell

        tempDestFolder = ОригZipFile.NameSpace(путьРаспаковки)

        Dim sh_AutoUpdate_Content As String = ""

        Try

            tempDestFile = ОригZipFile.NameSpace(локальныйZip)
            tempDestFolder.CopyHere(tempDestFile.Items, 16)

        Catch ex As Exception
            ФайлZipРаспакован_OLD = "При распаковке обновления произошла ошибка:" & vbNewLine & vbNewLine & ex.ToString

            If System.IO.File.Exists(локальныйZip) Then
                System.IO.File.Delete(локальныйZip)
            End If

            Exit Function
        End Try

        ФайлZipРаспакован_OLD = ""
    End Function

    ''' <summary>
    ''' Scans only the top level of the unpack folder and returns the first file whose full name
    ''' equals its CRC32 from GetCRC32fromFile. That value is uppercase hex without leading zeros,
    ''' so a matching file has no extension, e.g. a name like 1A2B3C4D. Returns an empty string when
    ''' none matches.
    ''' </summary>
    Public Function НовыйExe() As String
        Dim найденныйPath As String = ""

        For Each файл In System.IO.Directory.GetFiles(путьРаспаковки)
            Dim objectTempFile As New System.IO.FileInfo(файл)
            ' A file that cannot be read gives an empty CRC, which never equals a real file name.
            If objectTempFile.Name = GetCRC32fromFile(файл) Then
                найденныйPath = файл
                Exit For
            End If
        Next

        Return найденныйPath
    End Function

    ''' <summary>
    ''' Computes the reflected CRC-32 (polynomial &amp;HEDB88320, initial value all ones, final XOR
    ''' with all ones) over the whole file. Returns the result via Hex, which is uppercase with no
    ''' leading zeros, or an empty string when the file cannot be opened or read.
    ''' </summary>
    Public Function GetCRC32fromFile(ByVal sFileName As String) As String
        Dim Crc32Result As Integer
        Dim Crc32Table(256) As Integer
        Dim DwPolynomial As Integer = &HEDB88320
        Dim DwCrc As Integer
        Dim i, j As Integer
        Dim BtCrc As Integer
        Dim FrmFileStream As System.IO.FileStream

        Try
            ' The file is opened read-only and shared for reading, so another reader does not
            ' block it.
            FrmFileStream = New System.IO.FileStream(sFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 8192)

            Crc32Result = &HFFFFFFFF

            Dim ReadBuff(4096) As Byte
            Dim ReadLen As Integer = 4096
            Dim TempReadLen As Integer = FrmFileStream.Read(ReadBuff, 0, ReadLen)

            ' Builds the 256-entry lookup table. Each entry is the byte value shifted right eight
            ' times, with the polynomial XORed in whenever the dropped bit was 1.
            For i = 0 To 255 Step 1
                DwCrc = i
                For j = 8 To 1 Step -1
                    If (DwCrc And 1) <> 0 Then
                        ' Integer is signed, so clearing bit 0, halving and masking with
                        ' &H7FFFFFFF emulates an unsigned right shift by one. Without the mask a
                        ' negative value would keep its sign bit.
                        DwCrc = ((DwCrc And &HFFFFFFFE) / 2) And &H7FFFFFFF
                        DwCrc = DwCrc Xor DwPolynomial
                    Else
                        DwCrc = ((DwCrc And &HFFFFFFFE) / 2) And &H7FFFFFFF
                    End If
                Next
                Crc32Table(i) = DwCrc
            Next

            Dim ii As Integer

            ' Per byte: the low CRC byte XOR the data byte selects a table entry, the CRC shifts
            ' right by 8 (the &HFFFFFF mask clears the top byte), and the entry is XORed in.
            ' Reading repeats until Read returns 0.
            Do While (TempReadLen > 0)
                For ii = 0 To TempReadLen - 1 Step 1
                    BtCrc = (Crc32Result And &HFF) Xor CInt(ReadBuff(ii))
                    Crc32Result = ((Crc32Result And &HFFFFFF00) / &H100) And &HFFFFFF
                    Crc32Result = Crc32Result Xor Crc32Table(BtCrc)
                Next
                TempReadLen = FrmFileStream.Read(ReadBuff, 0, ReadLen)
            Loop

            FrmFileStream.Dispose()
            ' The final XOR with all ones completes the standard CRC-32 value.
            GetCRC32fromFile = Hex(Crc32Result Xor &HFFFFFFFF)

        Catch ex As Exception 'Ошибка чтения файла с диска
            GetCRC32fromFile = ""
        End Try
    End Function


    ''' <summary>
    ''' Writes replace.quasaren in the unpack folder, encoded as Windows-1251. Its Table element
    ''' holds filename (the running executable's path) and newfilename (the path found by НовыйExe).
    ''' </summary>
    Public Sub GenerateReplaceXml(NewFileName As String)
        Dim XTW As System.Xml.XmlTextWriter

        XTW = New System.Xml.XmlTextWriter(путьРаспаковки & "\replace.quasaren", System.Text.Encoding.GetEncoding(1251))

        ' new document
        XTW.WriteStartDocument()
        ' formatting
        XTW.Formatting = System.Xml.Formatting.Indented
        XTW.Indentation = 2
        XTW.WriteStartElement("Table")
        XTW.WriteStartElement("filename")
        ' Replace is case-sensitive by default, so only an all-uppercase ".EXE" becomes ".exe";
        ' other spellings pass through unchanged.
        XTW.WriteString(Replace(Application.ExecutablePath, ".EXE", ".exe"))

        XTW.WriteEndElement()

        XTW.WriteStartElement("newfilename")
        XTW.WriteString(NewFileName)

        XTW.WriteEndElement()
        XTW.WriteEndElement()

        XTW.Flush()

        XTW.Close()
    End Sub

    ''' <summary>
    ''' Offers the server test when a CheckUpdateServers file sits beside the executable. It writes
    ''' ВерсияЭтогоОбновления.txt and ver2.xml only when the flag file exists either at the drive
    ''' root or beside the executable. Without the flag file, any existing ver2.xml is deleted.
    ''' </summary>
    Public Sub ГенерироватьВерсионныйXML()
        Dim verXmlPath As String = Application.StartupPath & "\ver2.xml"

        If System.IO.File.Exists(Application.StartupPath & "\CheckUpdateServers") Then
            If MsgBox("Протестировать доступность серверов обновления?", MsgBoxStyle.YesNo, программаИмяВерсияДата) = MsgBoxResult.Yes Then
                ПротестироватьВсеСерверы()
            End If

        End If

        Dim fileFlagName As String = "DeveloperModeEnabledDalraRio"

        ' Left(StartupPath, 3) yields the drive root, e.g. "C:\", so the flag file may sit either
        ' there or in the program folder.
        If Not System.IO.File.Exists(Microsoft.VisualBasic.Left(Application.StartupPath, 3) & fileFlagName) And Not System.IO.File.Exists(Application.StartupPath & "\" & fileFlagName) Then
            If System.IO.File.Exists(verXmlPath) Then
                System.IO.File.Delete(verXmlPath)
            End If
            Exit Sub
        End If

        Dim XTW As System.Xml.XmlTextWriter

        Dim NewFullVersion As String

        NewFullVersion = версияДата

        ' Legacy VB file I/O on file number 1. OpenMode.Output replaces any existing contents.
        FileOpen(1, Application.StartupPath & "\ВерсияЭтогоОбновления.txt", OpenMode.Output)
        Print(1, NewFullVersion)
        FileClose(1)


        ' The element names below (version, subversion, build, whatsnew under program) are the
        ' ones ТекстОбновления reads, so the output has the same shape as the XML downloaded from
        ' the server.
        XTW = New System.Xml.XmlTextWriter(verXmlPath, System.Text.Encoding.GetEncoding(1251))
        ' new document
        XTW.WriteStartDocument()

        ' formatting
        XTW.Formatting = System.Xml.Formatting.Indented
        XTW.Indentation = 2

        ' main (parent) element
        XTW.WriteStartElement("program")

        'Однородная запись имени, версии и т.п.
        XTW.WriteStartElement("name") : XTW.WriteString(программаИмя) : XTW.WriteEndElement()
        XTW.WriteStartElement("description") : XTW.WriteString(программаОписание) : XTW.WriteEndElement()
        XTW.WriteStartElement("shortcutname") : XTW.WriteString(ярлыкИмя) : XTW.WriteEndElement()
        XTW.WriteStartElement("shortcutdesc") : XTW.WriteString(ярлыкОписание) : XTW.WriteEndElement()
        XTW.WriteStartElement("fullversion") : XTW.WriteString(версияДата) : XTW.WriteEndElement()
        ' The Integer fields are converted to strings implicitly by WriteString.
        XTW.WriteStartElement("version") : XTW.WriteString(версия) : XTW.WriteEndElement()
        XTW.WriteStartElement("subversion") : XTW.WriteString(подверсия) : XTW.WriteEndElement()
        XTW.WriteStartElement("build") : XTW.WriteString(сборка) : XTW.WriteEndElement()
        XTW.WriteStartElement("builddate") : XTW.WriteString(датаСборки) : XTW.WriteEndElement()
        XTW.WriteStartElement("whatsnew") : XTW.WriteString(чтоИзменилось) : XTW.WriteEndElement()

        XTW.WriteEndElement()

        XTW.Flush()
        XTW.Close()
    End Sub

    ''' <summary>
    ''' Diagnostic that checks every host in the resource list and in the saved setting, then shows
    ''' one summary box. CR and LF are both mapped to a separator and doubled separators are
    ''' collapsed. For example, "a" CRLF "b" becomes "a+|++|+b", then "a+|+b", and splits into a and
    ''' b.
    ''' </summary>
    Public Sub ПротестироватьВсеСерверы()
        Dim tempServer As String = System.Text.Encoding.ASCII.GetString(My.Resources.check, 0, My.Resources.check.Length)

        Dim результатТестаРесурса As String = "Содержимое ресурса My.Resources.check:" & vbNewLine &
            """" & tempServer & """" & vbNewLine

        tempServer = Replace(tempServer, vbCr, "+|+")
        tempServer = Replace(tempServer, vbLf, "+|+")
        tempServer = Replace(tempServer, "+|++|+", "+|+")

        Dim arrServers() As String = Split(tempServer, "+|+")


        For i = 0 To arrServers.Length - 1
            If arrServers(i) <> "" Then
                Dim uri As String = "http://" & arrServers(i) & "/" & "check.quasaren"

                Using wb As New System.Net.WebClient
                    wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials

                    Dim isOk As String = "BAD"

                    Try
                        Dim строкаАдреса As String = ""
                        строкаАдреса = wb.DownloadString(uri)

                        ' "OK" for any nonempty body, overridden by "POSSIBLE BAD" when the 404
                        ' text appears. An exception leaves "BAD".
                        If строкаАдреса <> "" Then
                            isOk = "OK"
                        End If

                        If InStr(строкаАдреса, "Error 404 - Page Not Found") > 0 Then
                            isOk = "POSSIBLE BAD"
                        End If

                    Catch ex As Exception

                    End Try

                    результатТестаРесурса = результатТестаРесурса & "Результат проверки сервера " & i + 1 & " из " & arrServers.Length - If(arrServers(arrServers.Length - 1) = "", 1, 0) & ": " & isOk & vbNewLine
                End Using

            End If
        Next

        ' The saved setting is tested the same way as the resource list; an empty setting only
        ' adds a note to the summary.
        Dim settingsServer As String = My.Settings.sCheckQUASAREN

        Dim результатТестаНастройки As String = ""

        If settingsServer <> "" Then

            результатТестаНастройки = "Содержимое параметра My.Settings.sCheckQUASAREN:" & vbNewLine &
                """" & settingsServer & """" & vbNewLine

            settingsServer = Replace(settingsServer, vbCr, "+|+")
            settingsServer = Replace(settingsServer, vbLf, "+|+")
            settingsServer = Replace(settingsServer, "+|++|+", "+|+")

            arrServers = Split(settingsServer, "+|+")


            For i = 0 To arrServers.Length - 1
                If arrServers(i) <> "" Then
                    Dim uri As String = "http://" & arrServers(i) & "/" & "check.quasaren"

                    Using wb As New System.Net.WebClient
                        wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials

                        Dim isOk As String = "BAD"

                        Try
                            Dim строкаАдреса As String = ""
                            строкаАдреса = wb.DownloadString(uri)

                            If строкаАдреса <> "" Then
                                isOk = "OK"
                            End If

                            If InStr(строкаАдреса, "Error 404 - Page Not Found") > 0 Then
                                isOk = "POSSIBLE BAD"
                            End If
                        Catch ex As Exception

                        End Try
                        результатТестаНастройки = результатТестаНастройки & "Результат проверки сервера " & i + 1 & " из " & arrServers.Length - If(arrServers(arrServers.Length - 1) = "", 1, 0) & ": " & isOk & vbNewLine
                    End Using

                End If
            Next
        Else
            результатТестаНастройки = "Параметр sCheckQUASAREN пуст, нечего тестировать."
        End If

        MsgBox("Тест серверов обновления завершен!" & vbNewLine & vbNewLine & результатТестаРесурса & vbNewLine & vbNewLine & результатТестаНастройки, vbInformation, "Тест серверов обновления")
    End Sub

    ''' <summary>
    ''' Repeats the server search because this worker can start directly from ЗапуститьПроверку,
    ''' where the search worker never ran. That search also sets серверОбновлений, which the file
    ''' downloads use. If no server answers, nothing more runs here.
    ''' </summary>
    Private Sub СкачиваниеДопФайлов_DoWork(ByVal sender As Object,
                                   ByVal e As System.ComponentModel.DoWorkEventArgs)
        If Not НайтиСерверОбновления() Then Exit Sub
        ПроверитьНаличиеДопФайлов_2021()
    End Sub
    ''' <summary>
    ''' Downloads the checksum-list archive from the host in sUpdatesHost and extracts the named
    ''' entry into a stream. It splits that text into lines and hands them to СкачатьФайлыПоSписку
    ''' with the picture archive path. Any exception, including one from the file downloads, sets
    ''' the "unavailable" result.
    ''' </summary>
    Public Sub ПроверитьНаличиеДопФайлов_2021()
        Dim sZipFileContent As String

        GlobalPref.ZipContentFilesIfNeed()
        GlobalPref.CopyArchToPortableIfNeed()

        Dim tempReaderPack As New Cls_TelridexDataPack_Late_Binding

        Try
            Dim client As New System.Net.WebClient
            Dim byteZipFileContent() As Byte = client.DownloadData("http://" & My.Settings.sUpdatesHost & "/updates/wotreplaysreader.crc32.zip")
            Dim stream As System.IO.MemoryStream

            stream = tempReaderPack.GetFileStreamFromBinaryArch(GlobalPref.LibsPath, byteZipFileContent, "wotreplaysreader.crc32", True, "")

            ' The returned stream is rewound so the reader starts at its first byte.
            stream.Position = 0

            Dim streamReader As New System.IO.StreamReader(stream)
            sZipFileContent = streamReader.ReadToEnd()

            Dim arrayFilesCrc32() As String = Split(sZipFileContent, vbNewLine)

            If arrayFilesCrc32.Count > 0 Then
                СкачатьФайлыПоСписку(arrayFilesCrc32, GlobalPref.PictureFilesArch)
            Else
                результатПоискаОбновлений = "Не удалось обновить файлы"
            End If

        Catch ex As Exception
            результатПоискаОбновлений = "Обновление файлов недоступно"
        End Try

    End Sub

    ''' <summary>
    ''' Each list line has the form crc, then the two-character separator "|\", then a relative
    ''' path. The list is compared with the archive's path-to-CRC dictionary. New or changed paths
    ''' are downloaded from серверОбновлений, paths in the archive but absent from the list are
    ''' marked for removal, and both go to one UpdateArch call. Example: "1A2B|\img\x.png" gives crc
    ''' "1A2B" and path "img\x.png", fetched from серверОбновлений &amp; "/img\x.png".
    ''' </summary>
    Public Sub СкачатьФайлыПоСписку(список() As String, архив As String)
        Dim tempDictionary As New Dictionary(Of String, String)

        Dim списокФайлов As New List(Of String)
        Dim списокНовыхФайлов As New List(Of String)

        Dim dictionaryOfNewFiles As New Dictionary(Of String, Byte())
        Dim listOfOldFiles As New List(Of String)

        Dim tempReaderPack As New Cls_TelridexDataPack_Late_Binding

        If System.IO.File.Exists(архив) Then
            tempDictionary = tempReaderPack.GetFilesDictFromArch(GlobalPref.LibsPath, архив, GlobalPref.MyKey)
        End If

        For Each стр In список
            Dim arrTemp() As String = Split(стр, "|\")

            ' Lines without exactly one separator are ignored, such as an empty trailing line.
            If Not arrTemp.Count = 2 Then Continue For

            Dim crc As String = arrTemp(0)
            Dim path As String = arrTemp(1)

            списокФайлов.Add(path)

            Dim нужноОбновить As Boolean = True

            ' Without an archive file the dictionary stays empty, so every listed path counts as
            ' new.
            If tempDictionary.ContainsKey(path) Then
                Dim tempCrc As String = tempDictionary(path)

                If tempCrc = crc Then нужноОбновить = False
            End If

            If нужноОбновить Then
                списокНовыхФайлов.Add(path)
            End If
        Next

        ' Archive entries missing from the list are collected for removal.
        For Each ст As String In tempDictionary.Keys
            If Not списокФайлов.Contains(ст) Then
                listOfOldFiles.Add(ст)
            End If
        Next

        If списокНовыхФайлов.Count > 0 Then
            Dim wb As New System.Net.WebClient

            Dim lastNum As Integer = списокНовыхФайлов.Count - 1

            ' Progress uses lastNum as divisor. With 5 files (lastNum 4): i=0 gives 0%, i=2 gives
            ' 50%, i=4 gives 100%. Math.Max keeps the divisor at least 1, so a single file shows
            ' 0%.
            For i = 0 To lastNum
                текущийСтатус = "Обновление файлов программы: " & Math.Round(100 * (i / Math.Max(lastNum, 1)), 0) & "%"
                Dim uri As String = серверОбновлений & "/" & списокНовыхФайлов(i)
                ' A failed download throws out of this method. The archive is then left unchanged,
                ' and the caller's Catch sets the result.
                Dim byteFileItself() As Byte = wb.DownloadData(uri)

                dictionaryOfNewFiles.Add(списокНовыхФайлов(i), byteFileItself)
            Next

            результатПоискаОбновлений = "Файлы программы успешно обновлены"
        Else
            результатПоискаОбновлений = "Обновление не требуется"
        End If

        ' UpdateArch runs only when something was downloaded or marked for removal.
        If dictionaryOfNewFiles.Count + listOfOldFiles.Count > 0 Then
            tempReaderPack.UpdateArch(GlobalPref.LibsPath, архив, dictionaryOfNewFiles, listOfOldFiles, GlobalPref.MyKey)
        End If

        dictionaryOfNewFiles.Clear()
        listOfOldFiles.Clear()
    End Sub

    ''' <summary>
    ''' Processes the .crc32 list at файлыДоп. Lines longer than 9 characters that do not start with
    ''' "#" have the form crc, "|", relative path. Example with a local folder "D:\P":
    ''' "ABCD1234|\a.png" gives local "d:\p\a.png" (lowercased), and the online address base &amp;
    ''' "/a.png".
    ''' </summary>
    Public Sub ПроверитьНаличиеДопФайлов()
        Dim wb As New System.Net.WebClient
        wb.Proxy.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials

        'скачиваем полезное 
        Try
            телоCrc32 = wb.DownloadString(файлыДоп)
        Catch ex As Exception
            телоCrc32 = ""
            результатПоискаОбновлений = "Обновление не требуется"
            Exit Sub
        End Try

        ' An empty list body ends the method without setting any result.
        If Len(телоCrc32) = 0 Then Exit Sub

        Dim файлыZip = Split(телоCrc32, vbNewLine)
        '1. получаем путь,в котором лям картинок и список картинок
        Dim возможныйПуть As String = GlobalPref.PictureFilesPath

        ' The local folder is created first, so GetFiles below cannot fail on a missing folder.
        If Not System.IO.Directory.Exists(возможныйПуть) Then
            System.IO.Directory.CreateDirectory(возможныйПуть)
        End If

        'читаем строки, если | есть не в начале файла, то обрабатываем строку, больше 9 символов, без # в начале, перекидываем в дерево | в правильный путь, видимый локально, | в полный путь онлайн
        Dim возможныйCrc32 As New ArrayList
        Dim возможныйПутьLocAll As New ArrayList  'все пути
        Dim возможныйПутьOnl As New ArrayList
        Dim возможныйПутьLoc As New ArrayList 'пути, по которым нет локальных файлов

        For z = 0 To файлыZip.Length - 1
            Dim tempLine As String = файлыZip(z)

            If Len(tempLine) > 9 And Microsoft.VisualBasic.Left(tempLine, 1) <> "#" Then
                Dim loc As Integer = InStr(файлыZip(z), "|")

                Dim tempCrc As String = Microsoft.VisualBasic.Left(tempLine, loc - 1)
                ' Mid starts at the "|" itself, so the following Replace turns that character into
                ' the local folder path.
                Dim tempPath As String = Microsoft.VisualBasic.Mid(tempLine, loc, Len(tempLine) - (loc - 1))
                tempPath = Replace(tempPath, "|", возможныйПуть)

                возможныйCrc32.Add(tempCrc)
                возможныйПутьLocAll.Add(LCase(tempPath))

                ' Swapping the local folder for the server base and backslashes for slashes turns
                ' the local path into the download URL.
                tempPath = Replace(tempPath, возможныйПуть, серверОбновлений)
                tempPath = Replace(tempPath, "\", "/")
                возможныйПутьOnl.Add(tempPath)
            End If
        Next


        '2. смотрим файлы в пути, те, кот не в списке, удаляем, если есть в списке, то сверяем crc, если нет - то добавляем в список на скачивание

        Dim ПолученныеФайлы() = System.IO.Directory.GetFiles(возможныйПуть)

        ' Files in the folder that are not on the list are deleted. Both sides are lowercased, so
        ' the comparison ignores case. Deletion errors are skipped.
        For i = 0 To ПолученныеФайлы.Length - 1
            Dim indexOfFile As Integer = возможныйПутьLocAll.IndexOf(LCase(ПолученныеФайлы(i)))
            If indexOfFile = -1 Then
                Try
                    System.IO.File.Delete(ПолученныеФайлы(i))
                Catch ex As Exception

                End Try
            End If
        Next

        For i = 0 To возможныйПутьLocAll.Count - 1
            If System.IO.File.Exists(возможныйПутьLocAll(i)) Then
                ' The listed CRC must use the same format as GetCRC32fromFile (uppercase hex, no
                ' leading zeros), or the file is downloaded again on every run.
                If GetCRC32fromFile(возможныйПутьLocAll(i)) <> возможныйCrc32(i) Then
                    возможныйПутьLoc.Add(возможныйПутьOnl(i))
                End If
            Else
                возможныйПутьLoc.Add(возможныйПутьOnl(i))
            End If
        Next

        If возможныйПутьLoc.Count = 0 Then
            результатПоискаОбновлений = "Обновление не требуется"
            Exit Sub
        End If

        '3. скачиваем каждый файл из списка и размещаем в локальных местах
        For i = 0 To возможныйПутьLoc.Count - 1
            текущийСтатус = "Обновление файлов программы: " & Math.Round(100 * (i / (возможныйПутьLoc.Count - 1)), 0) & "%"
            Dim uriTemp As String = возможныйПутьLoc(i)
            ' Maps the URL back to a local path by swapping the server prefix for the folder path.
            Dim uriFilePathLoc As String = Replace(uriTemp, серверОбновлений & "/", возможныйПуть & "\")

            If System.IO.File.Exists(uriFilePathLoc) Then System.IO.File.Delete(uriFilePathLoc)

            ' Each failed download is skipped on its own, and the loop still ends with the success
            ' text.
            Try
                wb.DownloadFile(uriTemp, uriFilePathLoc)
            Catch ex As Exception

            End Try

        Next


        результатПоискаОбновлений = "Файлы программы успешно обновлены"
    End Sub

    ''' <summary>
    ''' Runs at the end of every chain that does not launch the updater. If GlobalPref.WaitIfUpdate
    ''' is set, the flag is cleared first, then settings are reinitialized, libraries checked and
    ''' the main form's deferred work run. A redesign of the main form follows when
    ''' GlobalPref.RedesignMainForm is set.
    ''' </summary>
    Private Sub СкачиваниеДопФайлов_RunWorkerCompleted(ByVal sender As Object,
                                   ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If GlobalPref.WaitIfUpdate Then

            GlobalPref.WaitIfUpdate = False
            GlobalPref.Initialize()
            ПроверитьИВыгрузитьБиблиотеки()
            frm_UI_Main.ВыполнитьОтложенно()
            frm_UI_Main.Label_ПеретащитеРеплей.Text = "Перетащите сюда файл реплея (*.wotreplay) или папку с реплеями"

        End If

        If GlobalPref.RedesignMainForm Then
            frm_UI_Main.СоздатьДизайнФормы()
        End If
    End Sub

End Class
End Namespace
