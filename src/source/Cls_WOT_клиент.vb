' Inspects a World of Tanks game folder on disk. It decides whether the folder holds a client,
' reads the version from version.xml and the app type from app_type.xml, and finds the cluster by
' searching the launcher config text for known markers. The cluster is then mapped to a client
' kind. Version strings become fixed-width sortable forms: a dashed six-part code, a key with a
' zero-padded build suffix, and a Long built from that key. СоздатьИмяАрхива joins version,
' cluster and file date into a label, and for folders with game_info.xml version.xml can first be
' extracted from a client package with an external 7z.exe.
Option Explicit On
Imports System.IO

Namespace source
Public Class Cls_WOT_клиент

    ''' <summary>
    ''' Update server addresses, each looked for as a substring of the whole WoTLauncher.cfg text;
    ''' ru1 and ru2 both map to the RU cluster.
    ''' </summary>
    Structure WotLauncherClusters
        Public Shared asia As String = "http://update.worldoftanks.asia"
        Public Shared china As String = "http://update.worldoftanks.cn"
        Public Shared eu As String = "http://update.worldoftanks.eu"
        Public Shared ru1 As String = "http://update.wot.ru.wargaming.net"
        Public Shared ru2 As String = "http://update.worldoftanks.ru"
        Public Shared sandbox As String = "http://upd-sandbox.worldoftanks.com"
        Public Shared test As String = "http://update-ct.worldoftanks.net"
        Public Shared usa As String = "http://update.worldoftanks.com"
    End Structure
    ''' <summary>
    ''' Names returned by the cluster lookup; ВычислитьТипКлиента compares the result against test
    ''' and sandbox.
    ''' </summary>
    Structure ClusterName
        Public Const asia = "Asia"
        Public Const china = "China"
        Public Const eu = "EU"
        Public Const ru = "RU"
        Public Const sandbox = "SandBox"
        Public Const test = "Common Test"
        Public Const usa = "USA"
    End Structure
    '----------кластеры для игр, прошедших через новый WGC
    Structure WgcClusters
        ''' <summary>
        ''' Each value includes the id tags and is matched against the whole text of game_info.xml,
        ''' so only a complete &lt;id&gt;…&lt;/id&gt; element counts as a hit.
        ''' </summary>
        Public Const asia = "<id>WOT.ASIA.PRODUCTION</id>"
        Public Const china = "<id>WOT.CN.PRODUCTION</id>"
        Public Const eu = "<id>WOT.EU.PRODUCTION</id>"
        Public Const ru = "<id>WOT.RU.PRODUCTION</id>"
        Public Const sandbox = "<id>WOT.SB.PRODUCTION</id>"
        Public Const test = "<id>WOT.CT.PRODUCTION</id>"
        Public Const usa = "<id>WOT.NA.PRODUCTION</id>"
    End Structure

    '----- проверить что по выбранной папке - это клиент WoT
    Public Function ЭтоПапкаКлиентаWOT(ByVal папка As String) As Boolean
        ' version.xml is required in every case; after that, a res_mods folder or either of the
        ' two game executables is enough.
        If Not File.Exists(папка & "\version.xml") Then Return False

        If Directory.Exists(папка & "\res_mods") Then Return True
        If File.Exists(папка & "\WorldOfTanks.exe") Then Return True
        If File.Exists(папка & "\WorldOfTanksEnCore.exe") Then Return True

        Return False
    End Function
    ''' <summary>
    ''' The type is taken from the folder that holds the exe, so this gives the same answer as
    ''' ВычислитьТипКлиента on that folder.
    ''' </summary>
    Public Function ВычислитьТипКлиентаПоЕхе(ByVal ехеФайл As String) As String
        'тип клиента определяется по ехе и его папке, потом по общим правилам
        Dim ехе As New FileInfo(ехеФайл)
        Dim папкаИгры As String = ехе.DirectoryName

        Dim результат As String = ВычислитьТипКлиента(папкаИгры)
        Return результат
    End Function
    ''' <summary>
    ''' Takes the first line containing &lt;version&gt; and strips the tags and tabs next to them,
    ''' keeping any other text on that line. Unless безТипа is set, the upper-cased app_type is
    ''' appended after a space. A missing folder or file leaves that part empty, so the result can
    ''' be an empty string.
    ''' </summary>
    Public Function ПолучитьПолнуюВерсиюКлиентаИзXML(ByVal папка As String, Optional ByVal безТипа As Boolean = False)
        Dim результат As String = ""
        If Directory.Exists(папка) Then
            If File.Exists(папка & "\version.xml") Then
                Dim ReadAllLines() As String = File.ReadAllLines(папка & "\version.xml", System.Text.Encoding.Default)
                Dim i As Integer
                For i = 0 To ReadAllLines.Length - 1
                    If InStr(ReadAllLines(i), "<version>") > 0 Then
                        результат = ReadAllLines(i)
                        результат = Replace(результат, vbTab & "<version>", "")
                        результат = Replace(результат, "</version>" & vbTab, "")
                        результат = Replace(результат, "<version>", "")
                        результат = Replace(результат, "</version>", "")
                        Exit For
                    End If
                Next
            End If
            If Not безТипа Then
                If File.Exists(папка & "\app_type.xml") Then
                    Dim ReadAllLines() As String = File.ReadAllLines(папка & "\app_type.xml", System.Text.Encoding.Default)
                    Dim i As Integer
                    For i = 0 To ReadAllLines.Length - 1
                        If InStr(ReadAllLines(i), "<app_type>") > 0 Then
                            ' Tags, tabs and surrounding spaces are removed before upper-casing,
                            ' so "<app_type>beta</app_type>" appends " BETA".
                            Dim тип As String = ReadAllLines(i)
                            тип = Replace(тип, "<app_type>", "")
                            тип = Replace(тип, "</app_type>", "")
                            тип = Replace(тип, vbTab, "")
                            тип = Trim(тип)
                            тип = UCase(тип)           'BETA - тоже тестовый клиент
                            результат &= " " & тип
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        результат = Replace(результат, vbTab, "")
        результат = Replace(результат, "Common Test", "")
        результат = Replace(результат, "  ", " ")
        результат = Trim(результат)
        ' The final cleanup removes any "Common Test" text, collapses double spaces once and
        ' trims, so a version line "v.1.0 Common Test" ends as "v.1.0".
        Return результат
    End Function
    '-----найти тип клиента WOT
    Public Function ВычислитьКластерКлиента(ByVal папкаИгры As String) As String
        'пробую определиться с кластером через конфиг ВГ - WoTLauncher.cfg или через Wargaming.net config/game_info.xml, для игр от WGC
        'если кластеры еще не идентифицированы - значит это лог которым надо заниматься

        Dim locPath As String = Path.Combine(папкаИгры, "WoTLauncher.cfg")
        ' The launcher config is looked for in the game folder first, then under _notneeded.
        If Not File.Exists(locPath) Then
            locPath = Path.Combine(папкаИгры, "_notneeded", "WoTLauncher.cfg")
        End If
        ' game_info.xml is only consulted when no WoTLauncher.cfg exists in either place.
        If File.Exists(locPath) Then
            Dim locText As String = File.ReadAllText(locPath, System.Text.Encoding.Default)
            ' InStr is 1-based, so "> 1" needs the marker to start after the first character.
            ' Checks run in this order and the first hit wins.
            If InStr(locText, WotLauncherClusters.asia) > 1 Then Return ClusterName.asia
            If InStr(locText, WotLauncherClusters.china) > 1 Then Return ClusterName.china
            If InStr(locText, WotLauncherClusters.eu) > 1 Then Return ClusterName.eu
            If InStr(locText, WotLauncherClusters.ru1) > 1 Then Return "RU"
            If InStr(locText, WotLauncherClusters.ru2) > 1 Then Return "RU"
            If InStr(locText, WotLauncherClusters.sandbox) > 1 Then Return ClusterName.sandbox
            If InStr(locText, WotLauncherClusters.test) > 1 Then Return ClusterName.test
            If InStr(locText, WotLauncherClusters.usa) > 1 Then Return ClusterName.usa
        Else
            Dim locPath2 As String = Path.Combine(папкаИгры, "game_info.xml")
            If Not File.Exists(locPath2) Then
                locPath2 = Path.Combine(папкаИгры, "_notneeded", "game_info.xml")
            End If
            If File.Exists(locPath2) Then
                Dim locText As String = File.ReadAllText(locPath2, System.Text.Encoding.Default)
                If InStr(locText, WgcClusters.asia) > 1 Then Return ClusterName.asia
                If InStr(locText, WgcClusters.china) > 1 Then Return ClusterName.china
                If InStr(locText, WgcClusters.eu) > 1 Then Return ClusterName.eu
                If InStr(locText, WgcClusters.ru) > 1 Then Return ClusterName.ru
                If InStr(locText, WgcClusters.sandbox) > 1 Then Return ClusterName.sandbox
                If InStr(locText, WgcClusters.test) > 1 Then Return ClusterName.test
                If InStr(locText, WgcClusters.usa) > 1 Then Return ClusterName.usa
            End If
        End If
        ' Empty when no config file is found or no marker matches. ВычислитьТипКлиента then treats
        ' the client as combat, and СоздатьИмяАрхива leaves the cluster out.
        Return ""
    End Function
    Public Function ПолучитьУсечённуюВерсиюКлиентаИзXML(ByVal папка As String)
        Dim результат As String = ""
        If Directory.Exists(папка) Then
            If File.Exists(папка & "\version.xml") Then
                Dim ReadAllLines() As String = File.ReadAllLines(папка & "\version.xml", System.Text.Encoding.Default)
                Dim i As Integer
                For i = 0 To ReadAllLines.Length - 1
                    If InStr(ReadAllLines(i), "<version>") > 0 Then
                        результат = ReadAllLines(i)
                        результат = Replace(результат, vbTab & "<version>", "")
                        результат = Replace(результат, "</version>" & vbTab, "")
                        результат = Replace(результат, "<version>", "")
                        результат = Replace(результат, "</version>", "")
                        результат = Replace(результат, "v.", "")
                        If InStr(результат, "#") > 0 Then результат = Left(результат, InStr(результат, "#") - 1)
                        Exit For
                    End If
                Next
            End If
        End If
        результат = Replace(результат, vbTab, "")
        результат = Trim(результат)
        Return результат
    End Function

    ''' <summary>
    ''' Returns the last write time of version.xml as yyyy.MM.dd, or empty if the file is missing.
    ''' When корректировать_version_xml is set and game_info.xml exists, version.xml may first be
    ''' replaced from the client package, and the date is read after that.
    ''' </summary>
    Public Function ПолучитьДатуИзмененияКлиентаИзXML(ByVal папкаИгры As String, Optional ByVal корректировать_version_xml As Boolean = False) As String
        If корректировать_version_xml Then
            If File.Exists(папкаИгры & "\game_info.xml") Then  'если это клиент нового wgc то version.xml может устарел и надо его подправить
                НайтиАрхив_wgpkg_ИзвлечьДату_versionXml(папкаИгры)
            End If
        End If
        'найти версию для папки
        If File.Exists(папкаИгры & "\version.xml") Then
            Dim версияФайл As FileInfo = New FileInfo(папкаИгры & "\version.xml")
            Dim датаИзменения As String = версияФайл.LastWriteTime
            ' Relies on the date string starting with dd.MM.yyyy: "05.03.2021 14:00:00" gives
            ' "05.03.2021", which is then reordered into year, month and day as "2021.03.05".
            Dim результат As String = Left(датаИзменения, 10)
            результат = Right(результат, 4) & "." & Mid(результат, 4, 2) & "." & Left(результат, 2)
            Return результат
        End If
        Return ""
    End Function
    Public Sub НайтиАрхив_wgpkg_ИзвлечьДату_versionXml(ByVal папкаИгры As String)
        ' 7z.exe must sit in the application folder; without it a warning is shown and version.xml
        ' is left untouched.
        Dim путь7z As String = Application.StartupPath & "\7z.exe"
        If Not File.Exists(путь7z) Then
            MsgBox("7z.exe не доступен, положите его рядом с этой программой!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        '----найти папку updates и там брать нужный пакет 'XXX.wotapp.client.wgpkg
        Dim locUpdatesDir As String = папкаИгры & "\updates"
        If Not Directory.Exists(locUpdatesDir) Then Exit Sub
        Dim locUpdateDirs() As String = Directory.GetDirectories(locUpdatesDir)
        Dim найденныйПакет As String = ""
        ' A subfolder of updates counts only if it holds exactly one *client.wgpkg. When several
        ' subfolders qualify, the one visited last in GetDirectories order is kept.
        For Each locDir As String In locUpdateDirs
            Dim locFiles() As String = Directory.GetFiles(locDir, "*client.wgpkg")
            If locFiles.Count = 1 Then
                найденныйПакет = locFiles(0)
            End If
        Next
        ' Count on a String is its character count, so this tests that a package path was found.
        If найденныйПакет.Count > 0 Then
            Dim locMarkerFile As String = locUpdatesDir & "\lastUpdate.txt"
            ' lastUpdate.txt holds the path of the last package extracted. A match means
            ' version.xml already came from this package, so 7z is not run again.
            If File.Exists(locMarkerFile) Then
                Dim locMarkerText As String = File.ReadAllText(locMarkerFile)
                If locMarkerText = найденныйПакет Then
                    Exit Sub  'уже рапаковывали этот пакет - не надо
                End If
            End If
            '----осекло пакет
            Dim locFileVersionXml As String = locUpdatesDir & "\version.xml"
            Dim locTargetFile As String = папкаИгры & "\version.xml"
            ' Deleting any earlier extracted copy first makes the existence check after 7z depend
            ' on this run alone.
            If File.Exists(locFileVersionXml) Then File.Delete(locFileVersionXml)
            Dim затребуемыйФайл As String = "version.xml"
            Dim cmdEXE As String = """" & путь7z & """"
            ' The 7z "e" command extracts version.xml without folder paths into the updates
            ' folder; every path is quoted so spaces are allowed.
            Dim cmdArgs As String = " e """ & найденныйПакет & """ -o""" & locUpdatesDir & """ """ & затребуемыйФайл & """"
            Dim Process As New Process()
            With Process
                .StartInfo.Arguments = cmdArgs
                .StartInfo.FileName = cmdEXE
                .StartInfo.UseShellExecute = False
                .StartInfo.CreateNoWindow = True
                .Start()
                ' Blocks until 7z exits, so the extracted file is in place before the check below.
                .WaitForExit()
            End With
            '----переместим файл в папку игры
            If File.Exists(locFileVersionXml) Then
                ' The game's version.xml is overwritten, and the marker is written only after the
                ' move has succeeded.
                If File.Exists(locTargetFile) Then File.Delete(locTargetFile)
                File.Move(locFileVersionXml, locTargetFile)

                Mod_ОбщиеПроцедуры.ЗаписатьТекстВФайл(locMarkerFile, найденныйПакет)
            Else
                MsgBox("Не удалось распаковать version.xml", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    '----- найти тип клиента
    Public Function ВычислитьТипКлиента(ByVal папкаИгры As String) As String
        'пробую определиться с кластером через конфиг ВГ - WoTLauncher.cfg, если еще не идентифицированы - значит это лог которым надо заниматься
        Dim кластер As String = ВычислитьКластерКлиента(папкаИгры)
        ' Only the test and sandbox clusters get their own kind; an empty result or any other
        ' cluster counts as a combat client.
        Select Case кластер
            Case ClusterName.test
                Return "тестовый"
            Case ClusterName.sandbox
                Return "песочный"
        End Select

        Return "боевой"
    End Function

    ''' <summary>
    ''' Builds a six-part dashed code from the text before the first space. One-character parts are
    ''' padded to two, missing parts become 00, and longer parts are kept whole. For example,
    ''' "v.0.9.13 #92" becomes "00-09-13-00-00-00".
    ''' </summary>
    Public Function ВычислитьУниверсальныйКодВерсииКлиента(ByVal версия As String)
        версия = Replace(версия, "v.", "")
        Dim нарезка() As String = Split(версия, " ")
        If нарезка.Count > 0 Then
            версия = нарезка(0)
            нарезка = Split(версия, ".")

            версия = ""
            Dim i As Integer
            For i = 0 To 5
                Dim точка As String = "00"
                If нарезка.Count > i Then
                    точка = нарезка(i)
                    If точка.Count = 1 Then
                        точка = "0" & точка
                    End If
                End If
                версия &= точка
                If i < 5 Then
                    версия &= "-"
                End If
            Next
        End If
        Return версия
    End Function
    ''' <summary>
    ''' Removes "v." and keeps the text before the first space, so "v.1.10.0 #5" gives "1.10.0".
    ''' </summary>
    Public Function УсечьВерсиюКлиента(ByVal версия As String)
        версия = Replace(версия, "v.", "")
        Dim нарезка() As String = Split(версия, " ")
        If нарезка.Count > 0 Then
            версия = нарезка(0)
        End If
        Return версия
    End Function
    ''' <summary>
    ''' Builds the same six-part code as ВычислитьУниверсальныйКодВерсииКлиента plus a build suffix
    ''' from the last space-separated part, which defaults to "#0". The "#" is replaced by an
    ''' underscore and zeros to give five digits: "#92" has three characters and becomes "_00092",
    ''' so "v.0.9.13 #92" gives "00-09-13-00-00-00_00092".
    ''' </summary>
    Public Function ВычислитьУниверсальныйКлючВерсииКлиента(ByVal версия As String)
        версия = Replace(версия, "v.", "")
        Dim предварительно As String = ""
        Dim нарезка() As String = Split(версия, " ")
        If нарезка.Count > 0 Then
            версия = нарезка(0)
            предварительно = If(нарезка.Count > 1, нарезка(нарезка.Count - 1), "#0")
            Dim хвост As String = ""
            ' Lengths 2 to 6 cover builds of one to five digits; for any other length the "#" is
            ' simply removed.
            Select Case предварительно.Count
                Case 2
                    хвост = "_0000"
                Case 3
                    хвост = "_000"
                Case 4
                    хвост = "_00"
                Case 5
                    хвост = "_0"
                Case 6
                    хвост = "_"
            End Select
            предварительно = Replace(предварительно, "#", хвост)

            нарезка = Split(версия, ".")

            версия = ""
            Dim i As Integer
            For i = 0 To 5
                Dim точка As String = "00"
                If нарезка.Count > i Then
                    точка = нарезка(i)
                    If точка.Count = 1 Then
                        точка = "0" & точка
                    End If
                End If
                версия &= точка
                If i < 5 Then
                    версия &= "-"
                End If
            Next
        End If
        Return версия & предварительно
    End Function
    ''' <summary>
    ''' Strips dashes and underscores from the version key and parses the digits:
    ''' "00-09-13-00-00-00_00092" becomes 91300000000092. Text that CLng cannot parse yields 0.
    ''' </summary>
    Public Function ВычислитьLongВерсииКлиента(ByVal версия As String)
        Dim s As String = ВычислитьУниверсальныйКлючВерсииКлиента(версия)
        s = Replace(s, "-", "")
        s = Replace(s, "_", "")
        Dim l As Long = 0
        Try
            l = CLng(s)
        Catch ex As Exception
        End Try
        Return l
    End Function
    ''' <summary>
    ''' Produces a label such as "Клиент WoT v.1.10.0.4 #123 (EU) (2021.03.05)". The cluster part is
    ''' left out when it is unknown, and the date call may refresh version.xml through 7z.
    ''' </summary>
    Public Function СоздатьИмяАрхива(ByVal папкаИгры As String) As String
        Dim кластер As String = ВычислитьКластерКлиента(папкаИгры)
        If Len(кластер) > 0 Then кластер = " (" & кластер & ")"
        Dim результат As String = "Клиент WoT " & ПолучитьПолнуюВерсиюКлиентаИзXML(папкаИгры) & кластер & " (" & ПолучитьДатуИзмененияКлиентаИзXML(папкаИгры, True) & ")"
        результат = Replace(результат, vbTab, " ")
        результат = Replace(результат, "  ", " ")
        Return результат
    End Function

    Public Function ОбрезатьНольСправаНомераВерсии(ByVal версия As String) As String
        If версия Is Nothing Then Return ""
        'сначала отследить что четыре точки, только в этом случае удалять последний ноль у номера версии
        Dim i As Integer = 0
        Dim каунт As Integer = версия.Count - 1
        Dim счетТочек As Integer = 0
        For i = 0 To каунт
            If CStr(версия(i)) = "." Then
                счетТочек += 1
            End If
        Next

        If счетТочек > 2 Then
            If Right(версия, 2) = ".0" Then
                версия = Left(версия, Len(версия) - 2)
            End If
        End If
        Return версия
    End Function

    ''' <summary>
    ''' обрезать версию до двух точек
    ''' </summary>
    ''' <param name="версия">сорьсный вариант версии</param>
    ''' <returns>версия с двумя точками</returns>
    Public Function ОбрезатьВерсиюДоДвухТочек(ByVal версия As String) As String
        Dim пакетыNET() As String = Split(версия, ".")
        If пакетыNET.Count < 4 Then
            Return версия
        Else
            Return пакетыNET(0) & "." & пакетыNET(1) & "." & пакетыNET(2)
        End If
    End Function
    Public Function ВерсияДвеТочкиКорректна(ByVal версия As String) As Boolean
        ' Accepts only digits and dots, whatever their number or position; an empty string returns
        ' True.
        Dim корректная As String() = {".", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim i As Integer = 0
        Dim КаунтЦикла As Integer = версия.Count - 1
        Dim символ As String
        For i = 0 To КаунтЦикла
            символ = CStr(версия(i))
            If Array.IndexOf(корректная, символ) = -1 Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Sub ТестВычисления()
        MsgBox("0.9.13 = " & ВычислитьУниверсальныйКодВерсииКлиента("0.9.13") & vbCrLf &
               "v.0.9.13 #92 = " & ВычислитьУниверсальныйКодВерсииКлиента(""))
    End Sub

End Class
End Namespace
