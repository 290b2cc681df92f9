Imports System.Net
Imports System.IO
Imports System.ComponentModel
Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TimerЗапускПроверкиКартинок_Tick(sender As Object, e As EventArgs)
        If ПроверитьКартинки = True Then
            StartPictCheck()
            TimerЗапускПроверкиКартинок.Stop()
            ПроверитьКартинки = False
        End If
    End Sub

    Public Sub StartPictCheck()

        PictStat = "Проверка сервера обновлений"
        СкачатьКартинки.RunWorkerAsync()

    End Sub

    Private Sub СкачатьКартинки_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        СкачиваниеКартинок()
    End Sub

    Private Sub СкачатьКартинки_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ИдётПроверкаКартинок = False
    End Sub

    Public Sub СкачиваниеКартинок()

        Dim ПроверятьЕтеще As Boolean = True
        ' Whether pict.zip is already in the unpacking folder decides the path: if it is missing,
        ' the user is asked to download it; if it is present, the server checksum is compared with
        ' the local one and the user is asked only when they differ.
        Dim ФайлСуществует As Boolean = System.IO.File.Exists(ПутьРаспаковкиКартинок + "\pict.zip")
        Dim СтрокаИнфо As String = ""
        Dim ЗаголовокИнфо As String = ""
        If ФайлСуществует = False Then
            СтрокаИнфо = "Необходимо скачать архив с изображениями карт и танков. Примерный объём трафика: 14 мегабайт." _
                         + vbNewLine + vbNewLine _
                         + "Подсказка: программа будет работать и без этих изображений, но с ними будет гораздо нагляднее." _
                         + vbNewLine + vbNewLine _
                         + "Скачать изображения карт и танков?"
            ЗаголовокИнфо = "WOT replays info reader: Изображения не найдены"
            ' Both prompting cases jump to label 111 and share the Yes/No dialog and the download
            ' code. Only the two texts set above differ between them.
            GoTo 111
        ElseIf ФайлСуществует = True Then
            Dim СравнениеСCRC As String = DownloadCRC()
            ' An empty result from DownloadCRC means the server value could not be fetched or was
            ' rejected, so no update is offered. Otherwise the two checksums are compared as plain
            ' strings, so DownloadCRC and GetCRC32fromFile have to produce text in the same format
            ' for a match to be found.
            If СравнениеСCRC <> "" And СравнениеСCRC <> GetCRC32fromFile(ПутьРаспаковкиКартинок + "\pict.zip") Then
                СтрокаИнфо = "Необходимо скачать обновлённый архив с изображениями карт и танков. Примерный объём трафика: 14 мегабайт." _
                             + vbNewLine + vbNewLine _
                             + "Скачать обновление карт и танков?"
                ЗаголовокИнфо = "WOT replays info reader: Доступно обновление изображений"
                GoTo 111
            End If
            ' Reached when the checksums match or no server checksum was available; the existing
            ' archive is kept as it is.
            PictStat = "Проверка завершена"
        End If
        ' Keeps the no-prompt path from falling through into the dialog code below the label.
        Exit Sub
111:
        ' Yes downloads and unpacks the archive. No only sets the final status and leaves any
        ' existing archive untouched.
        Select Case MsgBox(СтрокаИнфо, vbYesNo, ЗаголовокИнфо)
            Case vbYes
                PictStat = "Скачиваю архив изображений"
                ' Removes any temp file left from an earlier run before a new download is written
                ' to that name.
                If System.IO.File.Exists(ПутьРаспаковкиКартинок + "\picttemp") Then System.IO.File.Delete(ПутьРаспаковкиКартинок + "\picttemp")
                ' The archive is downloaded under a temporary name first, so the existing pict.zip
                ' is replaced only after a successful download. If the download fails, the old
                ' archive stays in place.
                Dim СкачатьАрхив As Boolean = DownloadFile(arhPath, ПутьРаспаковкиКартинок + "\picttemp", True)
                If СкачатьАрхив = False Then
                    PictStat = "Не удалось скачать архив"
                    Exit Sub
                ElseIf СкачатьАрхив = True Then
                    PictStat = "Распаковываю архив изображений"
                    ' File.Move throws if the destination already exists, so the old archive is
                    ' deleted before the temp file is renamed over it.
                    If System.IO.File.Exists(ПутьРаспаковкиКартинок + "\pict.zip") Then System.IO.File.Delete(ПутьРаспаковкиКартинок + "\pict.zip")
                    System.IO.File.Move(ПутьРаспаковкиКартинок + "\picttemp", ПутьРаспаковкиКартинок + "\pict.zip")
                    Dim zipPath = ПутьРаспаковкиКартинок + "\pict.zip"

                    ' The Windows shell treats a zip file as a folder, so unpacking is done by
                    ' copying the archive's items into the target folder through Shell32.
                    Dim app As New Shell32.Shell
                    Dim outFolder As Shell32.Folder = app.NameSpace(ПутьРаспаковкиКартинок)

                    Try
                        Dim inFile As Shell32.Folder = app.NameSpace(zipPath)
                        Dim input As Shell32.FolderItems = inFile.Items()
                        ' Copies every item of the archive into the unpacking folder.
                        outFolder.CopyHere(input, 16)
                        PictStat = "Изображения обновлены"
                    Catch ex As Exception
                        MsgBox("При распаковке архива произошла ошибка:" + vbNewLine + vbNewLine + ex.ToString)
                        ' Deletes the archive that failed to unpack, so the next check finds no
                        ' pict.zip and offers a full download again.
                        If System.IO.File.Exists(zipPath) Then System.IO.File.Delete(zipPath)
                        PictStat = "Не удалось распаковать архив"
                        Exit Sub
                    End Try

                End If
            Case vbNo
                PictStat = "Проверка завершена"
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Returns the server's checksum text, or an empty string when the request throws. It uses the
    ''' shared client wc, so it must not run at the same time as another request on that client.
    ''' </summary>
    Function DownloadCRC() As String

        ' Sends the current user's default network credentials to a proxy, if one is in use,
        ' before each request.
        wc.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
        Dim CRCdoc As String = ""
        Try
            CRCdoc = wc.DownloadString(crcPath)
        Catch ex As Exception
            DownloadCRC = ""
            Exit Function
        End Try

        ' A response longer than eight characters is not accepted as a checksum and is turned into
        ' an empty string. Shorter responses are returned unchanged.
        If Len(CRCdoc) > 8 Then
            CRCdoc = ""
        End If

        DownloadCRC = CRCdoc

    End Function

    ''' <summary>
    ''' While the picture check runs, the status is shown with 0 to 3 trailing dots that grow by one
    ''' each tick. After the check ends, the final status stays for ten ticks, then the label is
    ''' cleared, the counters are reset for the next run and the timer stops.
    ''' </summary>
    Private Sub TimerPict_Tick(sender As Object, e As EventArgs)
        If ИдётПроверкаКартинок = True Then
            ' Cycles dots 0, 1, 2, 3, 0 and so on; at 3 it wraps to 0, so the label briefly shows
            ' no dots.
            If dots = 3 Then
                dots = 0
            Else
                dots = dots + 1
            End If
            ' Space(dots) with its spaces turned into periods gives that many dots; for example,
            ' dots = 2 gives "..".
            Label11.Text = PictStat + Replace(Space(dots), " ", ".")
        Else
            fin = fin + 1
            Label11.Text = PictStat
            ' fin counts ticks since the check finished, so the final status is visible for ten
            ' timer intervals.
            If fin = 10 Then
                Label11.Text = ""
                fin = 0
                dots = 0
                TimerPict.Stop()
            End If
        End If
    End Sub
#Region "Статистика"

    ''' <summary>
    ''' Shows one animated label per requested nick, up to three, then starts the dot animation and
    ''' the background download. Nicks beyond the third are never queried.
    ''' </summary>
    Public Sub ЗапускЗапросаСтаты()
        dotz = "."
        If ArrNicks.Count > 0 Then
            LabelЗапросСтаты1.Visible = True
            LabelЗапросСтаты1.Text = dotz
        End If
        If ArrNicks.Count > 1 Then
            LabelЗапросСтаты2.Visible = True
            LabelЗапросСтаты2.Text = dotz
        End If
        If ArrNicks.Count > 2 Then
            LabelЗапросСтаты3.Visible = True
            LabelЗапросСтаты3.Text = dotz
        End If
        ЗапросСтаты.Start()
        СкачатьСтату.RunWorkerAsync()
    End Sub
    Private Sub ЗапросСтаты_Tick(sender As Object, e As EventArgs)
        ' The dot string grows by one per tick up to 31 characters, then starts again at a single
        ' dot. All three labels are updated, including hidden ones.
        If Len(dotz) > 30 Then
            dotz = "."
        Else
            dotz = dotz + "."
        End If
        LabelЗапросСтаты1.Text = dotz
        LabelЗапросСтаты2.Text = dotz
        LabelЗапросСтаты3.Text = dotz
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It fetches and parses statistics for up to three nicks into the
    ''' shared fields, which RunWorkerCompleted then reads on the UI thread.
    ''' </summary>
    Private Sub СкачатьСтату_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' All result fields are reset first, so values from an earlier request are never shown for
        ' a player whose request fails this time.
        ok1 = False
        ok2 = False
        ok3 = False

        wn1 = 0 'wn8
        wn2 = 0
        wn3 = 0
        ef1 = 0 'eff
        ef2 = 0
        ef3 = 0
        wg1 = 0 'wgr
        wg2 = 0
        wg3 = 0
        bt1 = 0 'battles
        bt2 = 0
        bt3 = 0
        d1 = "" 'last battle
        d2 = ""
        d3 = ""
        win1 = 0 ' wins
        win2 = 0
        win3 = 0
        Dim dwnld As String = ""
        ' The three blocks below are identical except for the nick index and the fields they fill,
        ' numbered 1, 2 and 3.
        If ArrNicks.Count > 0 Then
            Using WebClient As New System.Net.WebClient
                WebClient.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                Try
                    dwnld = WebClient.DownloadString("http://wots.com.ua/api/account/rating/total/" & ArrNicks(0))
                Catch ex As Exception
                    ' "error" is used as a failure marker, so any download exception leaves ok1
                    ' False and skips parsing.
                    dwnld = "error"
                End Try
            End Using
            If dwnld <> "error" Then
                ' Success is assumed here and withdrawn if a status field other than ok is found.
                ok1 = True

                ' The JSON is flattened by text replacement rather than parsed. For example,
                ' {"status":"ok","data":{"wn8":"1500"}} becomes status:ok,wn8:1500 and is then
                ' split into the pairs "status:ok" and "wn8:1500".
                Dim raw As String = Replace(dwnld, Chr(34) + "data" + Chr(34) + ":{", "") 'убираем начало
                raw = Replace(raw, Chr(34) + "rating" + Chr(34) + ":{", "")
                raw = Replace(raw, "{", "") 'убираем скобку
                raw = Replace(raw, "}", "") 'убираем скобку
                raw = Replace(raw, Chr(34), "") 'убираем кавычки

                Dim arr() As String = Split(raw, ",") 'от запятых в массив
                Dim queue As Integer, L, R As String
                For i As Integer = 0 To arr.Length - 1
                    ' Only the first colon splits a pair, so a value that itself contains colons
                    ' is kept whole in R.
                    queue = InStr(arr(i), ":") 'ищем первое двоеточие
                    If queue = 0 Then Continue For 'если не нашли - продолжаем
                    L = Microsoft.VisualBasic.Left(arr(i), queue - 1) 'отделяем левую часть
                    R = Mid(arr(i), queue + 1) 'правая часть
                    Select Case L
                        Case "status"
                            ' Exit For stops parsing at a bad status. Fields already read before
                            ' it keep their values, but the panel is not shown because ok1 is
                            ' False.
                            If R <> "ok" Then
                                ok1 = False
                                Exit For
                            End If
                        Case "wn8"
                            wn1 = R
                        Case "eff"
                            ef1 = R
                        Case "wgr"
                            wg1 = R
                        Case "last_battle"
                            d1 = R
                        Case "battles"
                            bt1 = R
                        Case "wins"
                            ' The percent sign is removed before Val, which reads the leading
                            ' number. Math.Round rounds halves to even, so "52.5%" becomes 52.
                            R = Replace(R, "%", "")
                            win1 = Val(R)
                            win1 = Math.Round(win1)
                    End Select
                Next
            End If
        End If
        ' dwnld is reused from the first block, but every path through the Try assigns it again
        ' before it is checked.
        If ArrNicks.Count > 1 Then
            Using WebClient As New System.Net.WebClient
                WebClient.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                Try
                    dwnld = WebClient.DownloadString("http://wots.com.ua/api/account/rating/total/" & ArrNicks(1))
                Catch ex As Exception
                    dwnld = "error"
                End Try
            End Using
            If dwnld <> "error" Then
                ok2 = True

                Dim raw As String = Replace(dwnld, Chr(34) + "data" + Chr(34) + ":{", "") 'убираем начало
                raw = Replace(raw, Chr(34) + "rating" + Chr(34) + ":{", "")
                raw = Replace(raw, "{", "") 'убираем скобку
                raw = Replace(raw, "}", "") 'убираем скобку
                raw = Replace(raw, Chr(34), "") 'убираем кавычки

                Dim arr() As String = Split(raw, ",") 'от запятых в массив
                Dim queue As Integer, L, R As String
                For i As Integer = 0 To arr.Length - 1
                    queue = InStr(arr(i), ":") 'ищем первое двоеточие
                    If queue = 0 Then Continue For 'если не нашли - продолжаем
                    L = Microsoft.VisualBasic.Left(arr(i), queue - 1) 'отделяем левую часть
                    R = Mid(arr(i), queue + 1) 'правая часть
                    Select Case L
                        Case "status"
                            If R <> "ok" Then
                                ok2 = False
                                Exit For
                            End If
                        Case "wn8"
                            wn2 = R
                        Case "eff"
                            ef2 = R
                        Case "wgr"
                            wg2 = R
                        Case "last_battle"
                            d2 = R
                        Case "battles"
                            bt2 = R
                        Case "wins"
                            R = Replace(R, "%", "")
                            win2 = Val(R)
                            win2 = Math.Round(win2)
                    End Select
                Next
            End If
        End If
        If ArrNicks.Count > 2 Then
            Using WebClient As New System.Net.WebClient
                WebClient.Proxy.Credentials = CredentialCache.DefaultNetworkCredentials
                Try
                    dwnld = WebClient.DownloadString("http://wots.com.ua/api/account/rating/total/" & ArrNicks(2))
                Catch ex As Exception
                    dwnld = "error"
                End Try
            End Using
            If dwnld <> "error" Then
                ok3 = True

                Dim raw As String = Replace(dwnld, Chr(34) + "data" + Chr(34) + ":{", "") 'убираем начало
                raw = Replace(raw, Chr(34) + "rating" + Chr(34) + ":{", "")
                raw = Replace(raw, "{", "") 'убираем скобку
                raw = Replace(raw, "}", "") 'убираем скобку
                raw = Replace(raw, Chr(34), "") 'убираем кавычки

                Dim arr() As String = Split(raw, ",") 'от запятых в массив
                Dim queue As Integer, L, R As String
                For i As Integer = 0 To arr.Length - 1
                    queue = InStr(arr(i), ":") 'ищем первое двоеточие
                    If queue = 0 Then Continue For 'если не нашли - продолжаем
                    L = Microsoft.VisualBasic.Left(arr(i), queue - 1) 'отделяем левую часть
                    R = Mid(arr(i), queue + 1) 'правая часть
                    Select Case L
                        Case "status"
                            If R <> "ok" Then
                                ok3 = False
                                Exit For
                            End If
                        Case "wn8"
                            wn3 = R
                        Case "eff"
                            ef3 = R
                        Case "wgr"
                            wg3 = R
                        Case "last_battle"
                            d3 = R
                        Case "battles"
                            bt3 = R
                        Case "wins"
                            R = Replace(R, "%", "")
                            win3 = Val(R)
                            win3 = Math.Round(win3)
                    End Select
                Next
            End If
        End If

    End Sub
    Private Sub СкачатьСтату_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Reads the replay's playerName from the parallel arrData/arrName lists. If it no longer
        ' equals the first requested nick, the worker is started again instead of showing results,
        ' and ArrNicks is kept for that run.
        Dim ник As String = arrData(arrName.IndexOf("playerName"))
        If ник <> ArrNicks(0) Then
            СкачатьСтату.RunWorkerAsync()
        Else
            LabelЗапросСтаты1.Visible = False
            LabelЗапросСтаты2.Visible = False
            LabelЗапросСтаты3.Visible = False

            ' Download exceptions are caught inside DoWork, so e.Error holds only exceptions
            ' raised elsewhere in the worker, such as during parsing. The nick list is still
            ' cleared so the next request starts empty.
            If e.Error IsNot Nothing Then
                MsgBox("При запросе статистики произошла ошибка:" + vbNewLine + vbNewLine + e.Error.Message)
                ArrNicks.Clear()
                Exit Sub
            End If

            ' Each panel is made visible only for a player whose request succeeded. A failed
            ' player's panel is left in whatever state it already had.
            If ok1 = True Then
                Stata_1.Visible = True
                WN_1.Text = wn1
                WN_1.ForeColor = SetWN8color(wn1)
                РЭ_1.Text = ef1
                РЭ_1.ForeColor = SetEFcolor(ef1)
                WG_1.Text = wg1
                WG_1.ForeColor = SetWGRcolor(wg1)
                ' Shows the battle count together with the raw last_battle text as received,
                ' without reformatting it.
                BTTL_1.Text = bt1 & " боёв на " & d1
                WIN_1.Text = win1 & "%"
                WIN_1.ForeColor = SetWINcolor(win1)
            End If

            If ok2 = True Then
                Stata_2.Visible = True
                WN_2.Text = wn2
                WN_2.ForeColor = SetWN8color(wn2)
                РЭ_2.Text = ef2
                РЭ_2.ForeColor = SetEFcolor(ef2)
                WG_2.Text = wg2
                WG_2.ForeColor = SetWGRcolor(wg2)
                BTTL_2.Text = bt2 & " боёв на " & d2
                WIN_2.Text = win2 & "%"
                WIN_2.ForeColor = SetWINcolor(win2)
            End If

            If ok3 = True Then
                Stata_3.Visible = True
                WN_3.Text = wn3
                WN_3.ForeColor = SetWN8color(wn3)
                РЭ_3.Text = ef3
                РЭ_3.ForeColor = SetEFcolor(ef3)
                WG_3.Text = wg3
                WG_3.ForeColor = SetWGRcolor(wg3)
                BTTL_3.Text = bt3 & " боёв на " & d3
                WIN_3.Text = win3 & "%"
                WIN_3.ForeColor = SetWINcolor(win3)
            End If

            ' Clearing the list after the results are shown leaves it empty for the next call to
            ' ЗапускЗапросаСтаты.
            ArrNicks.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Cases are tested from the highest threshold down and the first match wins, using strict
    ''' greater-than. For example, 2770 gives col_6_unique and 2769 gives col_5_very_good. Zero or a
    ''' negative value matches no case, so the default Color is returned.
    ''' </summary>
    Function SetWN8color(y As Integer) As System.Drawing.Color
        Select Case y
            Case Is > 2769
                SetWN8color = col_6_unique
            Case Is > 2104
                SetWN8color = col_5_very_good
            Case Is > 1419
                SetWN8color = col_4_good
            Case Is > 859
                SetWN8color = col_3_normal
            Case Is > 379
                SetWN8color = col_2_bad
            Case Is > 0
                SetWN8color = col_1_very_bad
        End Select
    End Function

    ''' <summary>
    ''' Same scheme with different thresholds: 1850 gives col_6_unique, 615 gives col_2_bad and 614
    ''' gives col_1_very_bad. Zero and below return the default Color.
    ''' </summary>
    Function SetEFcolor(y As Integer) As System.Drawing.Color
        Select Case y
            Case Is > 1849
                SetEFcolor = col_6_unique
            Case Is > 1524
                SetEFcolor = col_5_very_good
            Case Is > 1174
                SetEFcolor = col_4_good
            Case Is > 869
                SetEFcolor = col_3_normal
            Case Is > 614
                SetEFcolor = col_2_bad
            Case Is > 0
                SetEFcolor = col_1_very_bad
        End Select
    End Function

    ''' <summary>
    ''' Same scheme with larger thresholds: 10040 gives col_6_unique and 4345 gives col_3_normal.
    ''' Zero and below return the default Color.
    ''' </summary>
    Function SetWGRcolor(y As Integer) As System.Drawing.Color
        Select Case y
            Case Is > 10039
                SetWGRcolor = col_6_unique
            Case Is > 8624
                SetWGRcolor = col_5_very_good
            Case Is > 6424
                SetWGRcolor = col_4_good
            Case Is > 4344
                SetWGRcolor = col_3_normal
            Case Is > 2494
                SetWGRcolor = col_2_bad
            Case Is > 0
                SetWGRcolor = col_1_very_bad
        End Select
    End Function

    ''' <summary>
    ''' Takes the already rounded win percentage. For example, 65 gives col_6_unique, 53 gives
    ''' col_4_good, 49 gives col_3_normal and 47 gives col_2_bad. Zero and below return the default
    ''' Color.
    ''' </summary>
    Function SetWINcolor(y As Integer) As System.Drawing.Color
        Select Case y
            Case Is > 64
                SetWINcolor = col_6_unique
            Case Is > 57
                SetWINcolor = col_5_very_good
            Case Is > 52
                SetWINcolor = col_4_good
            Case Is > 48
                SetWINcolor = col_3_normal
            Case Is > 46
                SetWINcolor = col_2_bad
            Case Is > 0
                SetWINcolor = col_1_very_bad
        End Select
    End Function

#End Region

End Class
End Namespace
