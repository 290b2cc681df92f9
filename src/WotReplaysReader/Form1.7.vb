' Turns the parsed replay data into text and pictures on the form, and keeps a record of which
' game client executable goes with which client version. Replay values come from the parallel
' name/value lists arrName/arrData (and the matching lists for up to two platoon mates), each
' value found by key with IndexOf. PostInfoOnForm fills the whole form after a replay is read,
' calling ИнфоОСовзводном, ПодробноОТанке and MyFormatInfo. Four parallel client lists are saved
' to a text file, checked by size and CRC32, and used by Play to start the replay with the client
' for its version. AllFilesInFolder reads each replay in a folder and moves it to a path built
' from that replay's data.
Imports System.IO

Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '#############################################################
    ' ЗДЕСЬ НАЧИНАЕТСЯ МОЯ ОБРАБОТКА ИНФОРМАЦИИ О РЕПЛЕЕ

    Public Function ПодробноОТанке(ByVal code As String, Optional ByVal перенос As Boolean = False, Optional ByVal НомерСоюзника As Integer = 0) As String
        Dim s As String = ""
        ' The code is looked up in lowercase, first in arrTanks and then in arrTanksNoCode; the
        ' same index i is then used for rows of tanks, so all three must be kept in the same
        ' order.
        Dim i As Integer = Array.IndexOf(arrTanks, LCase(code))
        If i = -1 Then i = Array.IndexOf(arrTanksNoCode, LCase(code))
        If i > -1 Then
            ' The text is column 4, then in brackets an optional "премиум " when column 2 is "1",
            ' then column 1, column 3 followed by "-го уровня, ", and column 0; перенос puts the
            ' bracket part on a new line.
            s &= tanks(i, 4)
            If перенос Then
                s &= vbCrLf & "("
            Else
                s &= " ("
            End If
            If tanks(i, 2) = "1" Then s &= "премиум "
            s &= tanks(i, 1) & " "
            s &= tanks(i, 3) & "-го уровня, "
            s &= tanks(i, 0)
            s &= ")"
        Else
            ' An unknown code is returned as it is, and pPath stays empty, so no picture is
            ' loaded.
            s = code
        End If

        Dim xPictureBox = New Object
        Dim pPath As String = ""
        If i > -1 Then
            pPath = PicTank & "\" & arrTanks(i) & ".png"
            ' If there is no png named after the arrTanks entry, the picture named after the
            ' arrTanksNoCode entry at the same index is tried.
            If Not File.Exists(pPath) Then pPath = PicTank & "\" & arrTanksNoCode(i) & ".png"
        End If
        If File.Exists(pPath) Then
            ' 0 selects PictureBox1 for the player, while 1 and 2 select the boxes used for
            ' platoon mates 1 and 2.
            Select Case НомерСоюзника
                Case 0
                    xPictureBox = PictureBox1
                Case 1
                    xPictureBox = PictureBox2
                Case 2
                    xPictureBox = PictureBox3
            End Select

            ' The old image is disposed before it is replaced; Image.FromFile keeps the file open
            ' for as long as the image exists.
            If xPictureBox.Image IsNot Nothing Then xPictureBox.Image.Dispose()
            xPictureBox.Image = Image.FromFile(pPath)
            xPictureBox.Visible = True
        End If


        Return s
    End Function

    Public Function ИнфоОСовзводном(ByVal НомерСовзводного As Integer) As String
        Dim s As String = ""
        Dim clan As String = ""
        Dim q As String = "Совзводный " & НомерСовзводного & ": " & vbCrLf
        Dim duration As Integer
        Dim flt As Integer

        Dim a = New Object
        Dim h = New Object
        ' Callers pass 1 or 2, which choose the data and name lists of that platoon mate.
        Select Case (НомерСовзводного)
            Case 1
                a = arrDataВзводный1
                h = arrNameВзводный1
            Case 2
                a = arrDataВзводный2
                h = arrNameВзводный2
        End Select

        ' An empty data list means this mate did not exist, so a short message is returned instead
        ' of a block.
        If a.Count = 0 Then Return "нет такого совзводного"
        Try
            ' If the "name" key is missing, the lookup fails, and the Try turns that failure into
            ' an empty nick.
            s = a(h.IndexOf("name"))
        Catch ex As Exception
            s = ""
        End Try
        ' Each call adds one entry to ArrNicks, even when the nick is empty.
        ArrNicks.Add(s)

        Try
            clan = a(h.IndexOf("clanAbbrev"))
        Catch ex As Exception
            clan = ""
        End Try
        If clan <> "" Then s &= "[" & clan & "]"

        q &= s & vbCrLf
        ' The mate number is passed on, so the tank picture goes to PictureBox2 or PictureBox3.
        q &= "играл на " & ПодробноОТанке(a(h.IndexOf("vehicleType")), True, НомерСовзводного) & vbCrLf

        duration = arrData(arrName.IndexOf("duration"))
        flt = a(h.IndexOf("lifeTime"))
        ' t is battle length minus the mate's lifetime. With a duration of 420 and a lifetime of
        ' 419, t is 1, so the vehicle survived. With a lifetime of 300, t is 120, and the text
        ' says it was destroyed after ЧислоВМинутыСекунды(300).
        Dim t As Integer = duration - flt

        If t < 2 Then
            s = "машина уцелела"
        ElseIf t > 1 Then
            s = "машина уничтожена через " & ЧислоВМинутыСекунды(flt)
        End If
        q &= s & vbCrLf

        Return q
    End Function

    ''' <summary>
    ''' Builds a fixed-width text table. The first column holds the label and the player's value
    ''' padded to 42 characters. Columns for mate 1, mate 2 and the platoon total are 18 characters
    ''' each and appear only when mates exist.
    ''' </summary>
    Public Function MyFormatInfo() As String
        Dim w As String
        Dim s As String = "" 'выходной результат
        Dim xzOne As Double
        Dim xzTwo As Double
        Dim xzOdin As Double
        Dim xzObshiy As Double
        Dim t As String
        Dim fieldLen1 As Integer = 42 ' 1 столбик
        Dim fieldLen2 As Integer = 18 ' 2 и последующие столбики 

        ' d is the number of platoon mates shown, 0 to 2; mate 2 is counted only if mate 1 has
        ' data.
        Dim d As Integer = 0
        If arrDataВзводный1.Count > 0 Then
            d = 1
            If arrDataВзводный2.Count > 0 Then d = 2
        End If

        Dim str As String = ""

        xzOne = 0
        xzTwo = 0
        xzOdin = 0
        xzObshiy = 0

        Dim nick As String = ""
        Dim z1 As String = ""
        Dim z2 As String = ""

        Dim header3 As String = "ВЗВОДОМ"

        '###############################   ТУТ ПЕРВАЯ ЧАСТЬ   #########################################        
        'шапка таблицы
        nick = arrData(arrName.IndexOf("playerName"))
        If d > 0 Then
            z1 = "Совзводный 1"
        End If
        If d > 1 Then
            z2 = "Совзводный 2"
        End If

        ' In the header row str is still empty, so the player's nick takes the place of a label.
        s &= str & Нормализовать(Len(str & nick), fieldLen1) & nick
        If d > 0 Then
            t = z1
            s &= Нормализовать(Len(t), fieldLen2) & t
        End If
        If d > 1 Then
            t = z2
            s &= Нормализовать(Len(t), fieldLen2) & t
        End If
        If d > 0 Then
            t = header3
            s &= Нормализовать(Len(t), fieldLen2) & t
        End If
        ' Only in the header row are the dot leaders made into spaces, and this also changes any
        ' dots inside the nick; data rows keep their dots.
        s = Replace(s, ".", " ")
        s &= vbCrLf

        '###############################   ТУТ ВТОРАЯ ЧАСТЬ   #########################################
        'уничтожено

        xzOne = arrData(arrName.IndexOf("kills"))

        str = "Уничтожено противников"

        ' xzOdin holds the platoon total: the player's value plus each mate that is present.
        xzOdin = xzOne
        If d > 0 Then
            xzTwo = arrDataВзводный1(arrNameВзводный1.IndexOf("kills"))
            xzOdin += xzTwo
        End If
        If d > 1 Then
            xzObshiy = arrDataВзводный2(arrNameВзводный2.IndexOf("kills"))
            xzOdin += xzObshiy
        End If

        ' The label is counted in the width, so values line up. "Уничтожено противников" (22
        ' chars) with 3 kills gives Len 23, so 19 dots plus four spaces; that is 22 + 23 + 1 = 46
        ' characters, which is 42 + 4.
        s &= str & Нормализовать(Len(str & xzOne), fieldLen1) & xzOne
        If d > 0 Then
            ' Assigning the number to the string t is only done to measure its printed length for
            ' padding.
            t = xzTwo
            s &= Нормализовать(Len(t), fieldLen2) & xzTwo
        End If
        If d > 1 Then
            t = xzObshiy
            s &= Нормализовать(Len(t), fieldLen2) & xzObshiy
        End If
        If d > 0 Then
            t = xzOdin
            s &= Нормализовать(Len(t), fieldLen2) & xzOdin
        End If
        s &= vbCrLf

        '###############################   ТУТ ЕЩЕ ОДНА ЧАСТЬ   #########################################
        'Доля от всего урона
        str = "Доля от всего урона противникам"


        ' The damage-share row is written only when the player dealt damage, which also keeps the
        ' divisions below away from zero.
        Dim x3 As Integer = arrData(arrName.IndexOf("damageDealt"))
        If x3 > 0 Then
            ' The dot becomes a comma so that the text converts to Double under a culture that
            ' uses a decimal comma.
            xzOne = Replace(arrData(arrName.IndexOf("percentFromTotalTeamDamage")), ".", ",")
            xzTwo = xzOne
            xzOdin = 0
            xzObshiy = 0

            ' The team's total damage is worked back from the player's damage and share. For
            ' example, 1500 damage at 25% gives 6000; a mate with 900 damage then gets 900 / 6000
            ' * 100 = 15%, and xzTwo, which starts at the player's share, sums the platoon's
            ' share.
            Dim totalDamage As Integer = CInt(x3 / xzOne * 100)
            If d > 0 Then
                Dim z As Integer = arrDataВзводный1(arrNameВзводный1.IndexOf("damageDealt"))
                xzOdin = z / totalDamage * 100
                xzTwo += xzOdin

            End If
            If d > 1 Then
                Dim z As Integer = arrDataВзводный2(arrNameВзводный2.IndexOf("damageDealt"))
                xzObshiy = z / totalDamage * 100
                xzTwo += xzObshiy
            End If

            ' Shares are shown rounded to one decimal place with a percent sign.
            w = Math.Round(xzOne, 1) & "%"
            s &= str & Нормализовать(Len(str & w), fieldLen1) & w
            If d > 0 Then
                w = Math.Round(xzOdin, 1) & "%"
                s &= Нормализовать(Len(w), fieldLen2) & w
            End If
            If d > 1 Then
                w = Math.Round(xzObshiy, 1) & "%"
                s &= Нормализовать(Len(w), fieldLen2) & w
            End If
            If d > 0 Then
                w = Math.Round(xzTwo, 1) & "%"
                s &= Нормализовать(Len(w), fieldLen2) & w
            End If
            s &= vbCrLf
        End If

        ' The other rows come from MyInfo labels paired by index with MyInfoCode keys; each key
        ' must exist in every list that is present.
        For n As Integer = 0 To MyInfo.Length - 1
            str = MyInfo(n)

            xzOne = arrData(arrName.IndexOf(MyInfoCode(n)))
            xzOdin = xzOne
            If d > 0 Then
                xzTwo = arrDataВзводный1(arrNameВзводный1.IndexOf(MyInfoCode(n)))
                xzOdin += xzTwo
            End If
            If d > 1 Then
                xzObshiy = arrDataВзводный2(arrNameВзводный2.IndexOf(MyInfoCode(n)))
                xzOdin += xzObshiy
            End If

            s &= str & Нормализовать(Len(str & xzOne), fieldLen1) & xzOne
            If d > 0 Then
                t = xzTwo
                s &= Нормализовать(Len(t), fieldLen2) & xzTwo
            End If
            If d > 1 Then
                t = xzObshiy
                s &= Нормализовать(Len(t), fieldLen2) & xzObshiy
            End If
            If d > 0 Then
                t = xzOdin
                s &= Нормализовать(Len(t), fieldLen2) & xzOdin
            End If
            s &= vbCrLf
        Next
        Return s

    End Function

    ''' <summary>
    ''' Returns two spaces, then (ДлинаСтроки − ДлинаТекста) dots, then two spaces; for example 42 −
    ''' 23 gives 19 dots. When the text is longer than the field, the loop does not run and only
    ''' four spaces are returned.
    ''' </summary>
    Public Function Нормализовать(ByVal ДлинаТекста As Integer, ByVal ДлинаСтроки As Integer) As String
        Dim м As Integer = ДлинаСтроки - ДлинаТекста
        Dim q As String = "  "
        For i As Integer = 1 To м
            q &= "."
        Next
        q &= "  "
        Return q
    End Function

    Public Sub PostInfoOnForm()
        ' The Stata labels are hidden each time the form is refilled.
        Stata_1.Visible = False
        Stata_2.Visible = False
        Stata_3.Visible = False

        ' A valid replay fills and shows the labels and pictures; otherwise all of them are
        ' hidden.
        If ReplayOK Then
            Label2.Visible = True
            Label3.Visible = True
            Label4.Visible = True

            PictureBox1.Visible = True

            Label1.Text = BattleInfo()

            Dim g As String = arrData(arrName.IndexOf("результат"))
            ' The colour is chosen from the lowercased result; any other value keeps the previous
            ' colour.
            Select Case LCase(g)
                Case "победа"
                    Label2.ForeColor = Color.Green
                Case "поражение"
                    Label2.ForeColor = Color.Red
                Case "ничья"
                    Label2.ForeColor = Color.White
            End Select
            Label2.Text = g
            Label3.Text = arrData(arrName.IndexOf("результатподробно"))

            ' Each mate block is filled only when that mate has data; ИнфоОСовзводном also loads
            ' the mate's tank picture.
            If arrDataВзводный1.Count > 0 Then
                LabelСоВзвод1.Text = ИнфоОСовзводном(1)
                LabelСоВзвод1.Visible = True
                PictureBox2.Visible = True
            Else
                LabelСоВзвод1.Visible = False
                PictureBox2.Visible = False
            End If

            If arrDataВзводный2.Count > 0 Then
                LabelСоВзвод2.Text = ИнфоОСовзводном(2)
                LabelСоВзвод2.Visible = True
                PictureBox3.Visible = True
            Else
                LabelСоВзвод2.Visible = False
                PictureBox3.Visible = False
            End If

            ' The map picture is named after mapName; if the file is missing, PictureBoxMap is
            ' left unchanged.
            Dim pPath As String = PicMaps & "\" & arrData(arrName.IndexOf("mapName")) & ".png"
            If File.Exists(pPath) Then
                If PictureBoxMap.Image IsNot Nothing Then PictureBoxMap.Image.Dispose()
                PictureBoxMap.Image = Image.FromFile(pPath)
                PictureBoxMap.Visible = True
            End If

            Label4.Text = MyFormatInfo()

            ' A new statistics request starts only when СкачатьСтату is not busy, so a running
            ' request is not started a second time.
            If Not СкачатьСтату.IsBusy Then
                ЗапускЗапросаСтаты()
            End If

        Else
            Label2.Visible = False
            Label3.Visible = False
            Label4.Visible = False
            LabelСоВзвод1.Visible = False
            LabelСоВзвод2.Visible = False
            PictureBoxMap.Visible = False
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
    End Sub

    Public Sub СчитатьВерсииКлиентовВМассив()
        If Not File.Exists(ВерсииКлиентов) Then Exit Sub
        ' Lines are read in the system default ANSI encoding, matching how the file is written by
        ' Print.
        Dim q() As String = File.ReadAllLines(ВерсииКлиентов, System.Text.Encoding.Default)
        ' All four lists are cleared together so that their indexes keep matching.
        If arrClientsVer.Count > 0 Then arrClientsVer.Clear()
        If arrClientsRazmer.Count > 0 Then arrClientsRazmer.Clear()
        If arrClientsCRC.Count > 0 Then arrClientsCRC.Clear()
        If arrClientsPath.Count > 0 Then arrClientsPath.Clear()

        Dim d1 As Integer
        Dim d2 As Integer
        Dim d3 As Integer
        Dim т As String
        Dim s As String
        For i As Integer = 0 To q.Length - 1
            s = q(i)
            ' Each line has the form version|size||crc|||path, and InStr gives 1-based positions.
            ' For "v|10||AB|||C:\x", d1=2, d2=5 and d3=9, which give "v", "10", "AB" and Right(s,
            ' 15−11) = "C:\x". The first "|" must be the one after the version.
            d1 = InStr(s, "|")
            d2 = InStr(s, "||")
            d3 = InStr(s, "|||")
            т = Strings.Left(s, d1 - 1)
            arrClientsVer.Add(т)
            т = Mid(s, d1 + 1, d2 - d1 - 1)
            arrClientsRazmer.Add(т)
            т = Mid(s, d2 + 2, d3 - d2 - 2)
            arrClientsCRC.Add(т)
            т = Strings.Right(s, Len(s) - (d3 + 2))
            arrClientsPath.Add(т)
        Next
    End Sub

    Public Sub ЗаписатьВерсииКлиентовВФайл()
        If arrClientsVer.Count > 0 Then
            Dim s As String = ""
            For i As Integer = 0 To arrClientsVer.Count - 1
                ' Each entry is written in the same separator format that
                ' СчитатьВерсииКлиентовВМассив parses.
                s &= arrClientsVer(i) & "|" & arrClientsRazmer(i) & "||" & arrClientsCRC(i) & "|||" & arrClientsPath(i) & vbCrLf
            Next

            ' The old file is deleted, and file number 1 is opened for Output, so the file is
            ' rewritten completely.
            If File.Exists(ВерсииКлиентов) Then File.Delete(ВерсииКлиентов)

            FileOpen(1, ВерсииКлиентов, OpenMode.Output)
            Print(1, s)
            FileClose(1)
        End If
    End Sub

    Public Sub ДобавитьВерсиюКлиентаВМассивы(ByVal sPath As String)
        ' The client is registered under the current replay's version. An existing entry is
        ' removed at the same index in all four lists and added again at the end.
        Dim Версия As String = arrData(arrName.IndexOf("clientVersionFromExe"))
        Dim i As Integer = arrClientsVer.IndexOf(Версия)
        If i > -1 Then
            arrClientsVer.RemoveAt(i)
            arrClientsRazmer.RemoveAt(i)
            arrClientsCRC.RemoveAt(i)
            arrClientsPath.RemoveAt(i)
        End If

        arrClientsVer.Add(Версия)

        Dim fi As New IO.FileInfo(sPath)
        ' Size and CRC are stored now so that ПолучитьПутьКлиента can later detect a replaced
        ' executable.
        arrClientsRazmer.Add(fi.Length)

        arrClientsCRC.Add(GetCRC32fromFile(sPath))

        arrClientsPath.Add(sPath)

        ЗаписатьВерсииКлиентовВФайл()

        КнопкаPLAY()

    End Sub

    ''' <summary>
    ''' Returns "0" for an unknown version, "-1" if the file is gone, "-2" on a size mismatch, "-3"
    ''' on a CRC mismatch, and otherwise the path. The cheap checks come first, and the CRC read of
    ''' the whole file is done last.
    ''' </summary>
    Public Function ПолучитьПутьКлиента() As String
        Dim v As String = arrData(arrName.IndexOf("clientVersionFromExe"))
        Dim i As Integer = arrClientsVer.IndexOf(v)
        If i > -1 Then
            Dim s As String = arrClientsPath(i)
            If Not File.Exists(s) Then Return "-1"

            Dim fi As New IO.FileInfo(s)
            If fi.Length <> CInt(arrClientsRazmer(i)) Then Return "-2"

            If GetCRC32fromFile(s) <> arrClientsCRC(i) Then Return "-3"

            Return s
        Else
            Return "0"
        End If
    End Function

    Public Sub Play()
        Dim PathReplay As String = ""
        Try
            ' Without a stored replay folder there is nothing to play, so the method returns
            ' quietly.
            PathReplay = arrData(arrName.IndexOf("путькфайлу"))
        Catch ex As Exception
            Return
        End Try

        ' A backslash is added when missing, so the folder and file name join correctly.
        If Strings.Right(PathReplay, 1) <> "\" Then PathReplay &= "\"
        PathReplay &= arrData(arrName.IndexOf("имяфайла"))

        If Not File.Exists(PathReplay) Then Exit Sub
        Dim sPath As String = ПолучитьПутьКлиента()
        Dim сообщение As String = ""
        ' Each status code chooses a message; only a real path reaches Case Else, which starts the
        ' client with the replay path in quotes as its argument.
        Select Case sPath
            Case "0"
                сообщение = "Местоположение клиента " & ВерсияКлиента() & " неизвестно."
            Case "-1"
                сообщение = "Файл клиента " & ВерсияКлиента() & " был привязан ранее, но теперь отсутвует на жестком диске."
            Case "-2"
                сообщение = "Файл клиента " & ВерсияКлиента() & " был привязан ранее, но был заменен другой версией и теперь, скорее всего, не сможет воспроизвести этот реплей."
            Case "-3"
                сообщение = "Файл клиента " & ВерсияКлиента() & " был привязан ранее, но был заменен другой версией и теперь, скорее всего, не сможет воспроизвести этот реплей."
            Case Else
                Process.Start(sPath, """" & PathReplay & """")
                Exit Sub
        End Select

        сообщение = сообщение & vbNewLine & vbNewLine & _
            "Для воспроизведения реплея версии " & ВерсияКлиента() & " необходимо привязать его к клиенту игры версии " & ВерсияКлиента() & ", находящемуся на жестком диске." & vbNewLine & vbNewLine & _
            "Для привязки клиента к реплеям версии " & ВерсияКлиента() & " просто перетащите папку клиента в окно программы."
        MsgBox(сообщение, MsgBoxStyle.Exclamation, "Невозможно воспроизвести реплей")
    End Sub

    ''' <summary>
    ''' The button colour shows the status: red for an unknown client, yellow for a registered but
    ''' changed or missing one, light green when the client is ready.
    ''' </summary>
    Public Sub КнопкаPLAY()
        Select Case ПолучитьПутьКлиента()
            Case "0"
                ButtonPlay.ForeColor = Color.Red
            Case "-1", "-2", "-3"
                ButtonPlay.ForeColor = Color.Yellow
            Case Else
                ButtonPlay.ForeColor = Color.LightGreen
        End Select

    End Sub

    ''' <summary>
    ''' For each .wotreplay file, ReadInfoFromReplay refills arrData. The target is built from
    ''' путькфайлу, NewPath() and NewFileName(3), and the file is moved only when the target differs
    ''' from the current path and does not exist yet.
    ''' </summary>
    Public Sub AllFilesInFolder(ByVal path As String)
        Dim q() As String = IO.Directory.GetFiles(path)
        Dim w As Integer = 0

        For i As Integer = 0 To q.Length - 1
            Dim m As New IO.FileInfo(q(i))
            If LCase(m.Extension) = ".wotreplay" Then
                If File.Exists(q(i)) Then
                    ReadInfoFromReplay(q(i))
                    Dim nn As String = arrData(arrName.IndexOf("путькфайлу")) & "\" & NewPath() & NewFileName(3)
                    If nn <> q(i) And Not File.Exists(nn) Then
                        ' The target folder is created when needed, because File.Move does not
                        ' create folders.
                        If Not Directory.Exists(arrData(arrName.IndexOf("путькфайлу")) & "\" & NewPath()) Then Directory.CreateDirectory(arrData(arrName.IndexOf("путькфайлу")) & "\" & NewPath())
                        File.Move(q(i), nn)
                        w += 1
                    End If
                End If
            End If

        Next

        ' w counts only files that were actually moved.
        Label1.Text = "Перемещено файлов: " & w
    End Sub

End Class
End Namespace
