Imports System.Threading

''' <summary>Starts the stand-in server of stubs/server on a port of this machine and ends it.</summary>
Public Class СерверЗаглушка
    Implements IDisposable

    Public ReadOnly Property Порт As Integer
    Private ReadOnly процесс As Process

    ''' <summary>Порт 0 takes a free port.</summary>
    Public Sub New(Optional порт As Integer = 0, Optional параметры As String = "")
        If порт = 0 Then
            Dim занять As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            занять.Start()
            порт = CType(занять.LocalEndpoint, Net.IPEndPoint).Port
            занять.Stop()
        End If
        Me.Порт = порт
        Dim сервер As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/server/bin/Debug/net48/StandInServer.exe"))
        Dim готов As New ManualResetEventSlim
        процесс = New Process With {.StartInfo = New ProcessStartInfo("mono", """" & сервер & """ --port " & порт & " " & параметры) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler процесс.OutputDataReceived, Sub(s, e) готов.Set()
        процесс.Start()
        процесс.BeginOutputReadLine()
        Assert.True(готов.Wait(20000))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        процесс.Kill()
        процесс.WaitForExit()
    End Sub
End Class

Public Class UpdaterTests

    Private ReadOnly webtemp As String = Path.Combine(ПапкаКонтента, "webtemp")

    ''' <summary>
    ''' Runs the program's start, answers each message box with ответ and
    ''' returns their texts once the program has ended. When the program does not end by itself,
    ''' its main window is closed after the update check has finished.
    ''' </summary>
    Private Function ЗапуститьПрограмму(ответ As DialogResult) As List(Of String)
        ПодготовитьПапкуКонтента()
        Dim проверкаИдёт As Boolean = ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений
        ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений = True
        Dim тексты As New List(Of String)
        Dim отвеченные As New List(Of Form)
        ОшибкиОкон.Clear()
        Dim кончилась As ManualResetEventSlim = НачатьПрограмму()
        Dim конец As Date = Now.AddSeconds(60)
        While Not кончилась.IsSet AndAlso Now < конец
            Dim окна As List(Of Form)
            Try
                окна = Application.OpenForms.OfType(Of Form).ToList()
            Catch ex As InvalidOperationException
                ' The window thread changed the list meanwhile: it is read again.
                Continue While
            End Try
            For Each окно As Form In окна
                ' Mono's message box keeps its text in this field.
                Dim текст = окно.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' A box answered stays open for a moment; it is read once.
                If текст IsNot Nothing AndAlso окно.Visible AndAlso Not отвеченные.Contains(окно) Then
                    отвеченные.Add(окно)
                    тексты.Add(CStr(текст.GetValue(окно)))
                    окно.Invoke(Sub() окно.DialogResult = If(тексты.Last().StartsWith("Обновление успешно"), DialogResult.OK, ответ))
                ElseIf TypeOf окно Is frm_UI_Main AndAlso Not ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений Then
                    окно.Invoke(Sub() окно.Close())
                End If
            Next
            Thread.Sleep(200)
        End While
        Assert.True(кончилась.Wait(10000))
        ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений = проверкаИдёт
        Assert.Empty(ОшибкиОкон)
        Return тексты
    End Function

    <Fact>
    Public Sub НоваяВерсияПредлагаетсяСтавитсяИОтмечаетсяПриСледующемЗапуске()
        ' The update's exe is the running one, so the updater could only put the same file back.
        Using сервер As New СерверЗаглушка(параметры:="--exe """ & Application.ExecutablePath & """")
            Try
                My.Settings.sCheckQUASAREN = "localhost:" & сервер.Порт
                Dim тексты = ЗапуститьПрограмму(DialogResult.Yes)
                Assert.Contains("v0.9.10", Assert.Single(тексты))
                Assert.Contains("1.14.1", Assert.Single(тексты))
                ' Unzipped; the new exe is named by its CRC32 and replace.quasaren names it.
                Dim замена = System.Xml.Linq.XDocument.Load(Path.Combine(webtemp, "replace.quasaren"))
                Assert.True(File.Exists(Path.Combine(webtemp, "updater.exe")))
                Dim новый As String = замена.Root.Element("newfilename").Value
                Assert.Equal(Path.GetFileName(новый), New cls_AutoUpdater().GetCRC32fromFile(новый))

                тексты = ЗапуститьПрограмму(DialogResult.Yes)
                Assert.StartsWith("Обновление успешно завершено!", Assert.Single(тексты))
                Assert.Empty(Directory.GetFiles(webtemp))
            Finally
                My.Settings.sCheckQUASAREN = ""
                If Directory.Exists(webtemp) Then Directory.Delete(webtemp, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ТаЖеВерсияНичегоНеПредлагает()
        Dim данные As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(данные)
        File.WriteAllText(Path.Combine(данные, "wotreplaysreader.xml"), "<program><version>0</version><subversion>9</subversion><build>9</build><whatsnew>x</whatsnew></program>")
        Using сервер As New СерверЗаглушка(параметры:="--data """ & данные & """")
            Try
                My.Settings.sCheckQUASAREN = "localhost:" & сервер.Порт
                Assert.Empty(ЗапуститьПрограмму(DialogResult.Yes))
                Assert.False(File.Exists(Path.Combine(webtemp, "newver.zip")))
            Finally
                My.Settings.sCheckQUASAREN = ""
                Directory.Delete(данные, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub КлючиРазработчикаИТестировщикаНеВыдаются()
        ' The stand-in answers on the host that the check resource names.
        Dim хост As String = Text.Encoding.ASCII.GetString(My.Resources.check).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).First()
        Using сервер As New СерверЗаглушка(CInt(хост.Split(":"c)(1)))
            GlobalPref.УстановитьРежимРазработчика()
            Assert.False(GlobalPref.РежимРазработчикаВключен)
            Assert.False(GlobalPref.РежимТестировщикаВключен)
        End Using
    End Sub

    <Fact>
    Public Sub СтраницаОшибкиВместоФайлаВерсии_НеПредлагаетОбновления()
        Dim обновление As New cls_AutoUpdater
        ' The host's answer for a missing file: an HTML page, not well-formed XML.
        GetType(cls_AutoUpdater).GetField("телоXml", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(обновление, "<html><body>Error 404 - Page Not Found</body>")
        Assert.Equal("", обновление.ТекстОбновления())
    End Sub

End Class
