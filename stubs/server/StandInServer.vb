' Stand-in for the program's web servers, which cannot be had here: a small HTTP server on this
' machine (HttpListener on localhost and 127.0.0.1). It answers from the files in its data folder:
' - the update server: /check.quasaren (the host list: this server's own address), /<label>.xml
'   (the version file data/<label>.xml, in the form the program writes as ver2.xml), /<label>.zip
'   (the update: the stand-in updater.exe built beside this server and the program's exe, named by
'   its own CRC32), /updates/<label>.crc32.zip (entry <label>.crc32: "CRC|\path" lines for the files
'   in data/<label>/) and any other file of the data folder by its path;
' - the developer and tester key server: /devkeys/<id> and /testkeys/<id> always answer 404;
' - the statistics API, under one path per cluster's domain ending (/ru, /eu, /com, /asia):
'   wot/account/info/ and wot/tanks/stats/ from data/statistics.json, filtered by the requested
'   account_id list and fields (an unknown account is null), and wot/encyclopedia/info/.
' Start: mono StandInServer.exe [--port 8765] [--data folder] [--exe program exe for the update]
Module StandInServer

    Private ПапкаСервера As String = AppDomain.CurrentDomain.BaseDirectory
    Private ПапкаДанных As String
    Private ФайлПрограммы As String
    Private ReadOnly Json As New System.Web.Script.Serialization.JavaScriptSerializer

    Sub Main(args As String())
        Dim порт As String = Параметр(args, "--port", "8765")
        ПапкаДанных = Параметр(args, "--data", Path.Combine(ПапкаСервера, "data"))
        ФайлПрограммы = Параметр(args, "--exe", Path.GetFullPath(Path.Combine(ПапкаСервера, "../../../../../src/bin/Debug/net48/App.exe")))
        Dim слушатель As New HttpListener
        слушатель.Prefixes.Add("http://localhost:" & порт & "/")
        слушатель.Prefixes.Add("http://127.0.0.1:" & порт & "/")
        слушатель.Start()
        Console.WriteLine("Listening on http://localhost:" & порт & "/")
        While True
            Dim контекст As HttpListenerContext = слушатель.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Ответить(контекст))
        End While
    End Sub

    Private Function Параметр(args As String(), имя As String, поУмолчанию As String) As String
        Dim i As Integer = Array.IndexOf(args, имя)
        Return If(i >= 0 AndAlso i + 1 < args.Length, args(i + 1), поУмолчанию)
    End Function

    Private Sub Ответить(контекст As HttpListenerContext)
        Dim тело As Byte() = Nothing
        Dim код As Integer = 200
        Try
            тело = Найти(контекст.Request)
            If тело Is Nothing Then код = 404
        Catch ex As Exception
            код = 500
            Console.WriteLine(ex.ToString())
        End Try
        Console.WriteLine(код & " " & контекст.Request.RawUrl)
        If тело Is Nothing Then тело = Text.Encoding.ASCII.GetBytes(If(код = 404, "Not Found", "Error"))
        контекст.Response.StatusCode = код
        If тело.Length > 0 AndAlso (тело(0) = AscW("<") OrElse тело(0) = AscW("{")) Then контекст.Response.ContentType = If(тело(0) = AscW("{"), "application/json", "text/xml") & "; charset=utf-8"
        контекст.Response.OutputStream.Write(тело, 0, тело.Length)
        контекст.Response.Close()
    End Sub

    Private Function Найти(запрос As HttpListenerRequest) As Byte()
        Dim путь As String = Uri.UnescapeDataString(запрос.Url.AbsolutePath).Trim("/"c)
        Dim части As String() = путь.Split("/"c)
        Dim кластеры As New Dictionary(Of String, String) From {{"ru", "ru"}, {"eu", "eu"}, {"com", "na"}, {"asia", "asia"}}
        If кластеры.ContainsKey(части(0)) AndAlso части.Length = 4 AndAlso части(1) = "wot" Then
            Return Статистика(кластеры(части(0)), части(2) & "/" & части(3), запрос.QueryString)
        End If
        If части(0) = "devkeys" OrElse части(0) = "testkeys" Then Return Nothing
        If путь = "check.quasaren" Then Return Text.Encoding.ASCII.GetBytes(запрос.Url.Authority)
        If части.Length = 2 AndAlso части(0) = "updates" AndAlso путь.EndsWith(".crc32.zip") Then
            Return СписокФайлов(части(1).Replace(".crc32.zip", ""))
        End If
        If части.Length = 1 AndAlso путь.EndsWith(".zip") AndAlso File.Exists(Path.Combine(ПапкаДанных, путь.Replace(".zip", ".xml"))) Then
            Dim программа As Byte() = File.ReadAllBytes(ФайлПрограммы)
            Return Zip(New Dictionary(Of String, Byte()) From {
                {"updater.exe", File.ReadAllBytes(Path.Combine(ПапкаСервера, "updater.exe"))},
                {Hex(Crc32(программа)), программа}})
        End If
        Dim файл As String = Path.Combine(ПапкаДанных, путь)
        Return If(File.Exists(файл), File.ReadAllBytes(файл), Nothing)
    End Function

    ''' <summary>The content list: "CRC|\path" lines for every file under data/<label>/.</summary>
    Private Function СписокФайлов(метка As String) As Byte()
        Dim папка As String = Path.Combine(ПапкаДанных, метка)
        Dim строки As New List(Of String)
        If Directory.Exists(папка) Then
            For Each файл In Directory.GetFiles(папка, "*", SearchOption.AllDirectories)
                строки.Add(Hex(Crc32(File.ReadAllBytes(файл))) & "|\" & файл.Substring(папка.Length + 1).Replace("/", "\"))
            Next
        End If
        Return Zip(New Dictionary(Of String, Byte()) From {{метка & ".crc32", Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, строки))}})
    End Function

    Private Function Zip(записи As Dictionary(Of String, Byte())) As Byte()
        Using поток As New MemoryStream
            Using архив As New Compression.ZipArchive(поток, Compression.ZipArchiveMode.Create, True)
                For Each запись In записи
                    Using вход As Stream = архив.CreateEntry(запись.Key).Open()
                        вход.Write(запись.Value, 0, запись.Value.Length)
                    End Using
                Next
            End Using
            Return поток.ToArray()
        End Using
    End Function

    Private Function Crc32(байты As Byte()) As UInteger
        Dim crc As UInteger = &HFFFFFFFFUI
        For Each б As Byte In байты
            crc = crc Xor б
            For i As Integer = 1 To 8
                crc = If((crc And 1UI) <> 0, (crc >> 1) Xor &HEDB88320UI, crc >> 1)
            Next
        Next
        Return Not crc
    End Function

    Private Function Статистика(кластер As String, метод As String, параметры As Specialized.NameValueCollection) As Byte()
        Dim данные = CType(Json.DeserializeObject(File.ReadAllText(Path.Combine(ПапкаДанных, "statistics.json"))), Dictionary(Of String, Object))
        Dim поля As String() = If(параметры("fields"), "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        Dim ответ As Object
        Select Case метод
            Case "encyclopedia/info"
                ответ = Отобрать(данные("encyclopedia"), поля)
            Case "account/info", "tanks/stats"
                Dim раздел = CType(данные(If(метод = "account/info", "accounts", "tanks")), Dictionary(Of String, Object))
                Dim записи = If(раздел.ContainsKey(кластер), CType(раздел(кластер), Dictionary(Of String, Object)), New Dictionary(Of String, Object))
                Dim найдено As New Dictionary(Of String, Object)
                For Each id In If(параметры("account_id"), "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    найдено(id) = If(записи.ContainsKey(id), Отобрать(записи(id), поля), Nothing)
                Next
                ответ = найдено
            Case Else
                Return Nothing
        End Select
        Dim всего As Integer = If(TypeOf ответ Is Dictionary(Of String, Object), CType(ответ, Dictionary(Of String, Object)).Count, 1)
        Return Text.Encoding.UTF8.GetBytes(Json.Serialize(New Dictionary(Of String, Object) From {
            {"status", "ok"}, {"meta", New Dictionary(Of String, Object) From {{"count", всего}}}, {"data", ответ}}))
    End Function

    ''' <summary>Keeps the requested fields ("a" whole, "a.b" inside a) of an object or of each object of a list.</summary>
    Private Function Отобрать(значение As Object, поля As IEnumerable(Of String)) As Object
        If Not поля.Any() Then Return значение
        If TypeOf значение Is Object() Then Return CType(значение, Object()).Select(Function(элемент) Отобрать(элемент, поля)).ToArray()
        Dim объект = TryCast(значение, Dictionary(Of String, Object))
        If объект Is Nothing Then Return значение
        Dim итог As New Dictionary(Of String, Object)
        For Each пара In объект
            Dim ключ As String = пара.Key
            If поля.Contains(ключ) Then
                итог(ключ) = пара.Value
            ElseIf поля.Any(Function(поле) поле.StartsWith(ключ & ".")) Then
                итог(ключ) = Отобрать(пара.Value, поля.Where(Function(поле) поле.StartsWith(ключ & ".")).Select(Function(поле) поле.Substring(ключ.Length + 1)).ToList())
            End If
        Next
        Return итог
    End Function

End Module
