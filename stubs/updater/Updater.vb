' Stand-in for the program's updater (updater.exe), which the update zip carries and the program
' runs from its webtemp folder after closing itself. It reads replace.quasaren beside it
' (<Table><filename>old exe<newfilename>new exe), waits until no running process has the old exe
' open (at most a minute), copies the new exe over the old one and starts it. The stand-in server
' puts it in the zip.
Module Updater

    Sub Main()
        ' The program starts it by a path joined with "\", which Linux does not take as a separator.
        Dim себя As String = Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/")
        Dim таблица As String = Path.Combine(Path.GetDirectoryName(себя), "replace.quasaren")
        If Not File.Exists(таблица) Then Return
        Dim xml = System.Xml.Linq.XDocument.Load(таблица)
        Dim старый As String = xml.Root.Element("filename").Value
        Dim конец As Date = Now.AddSeconds(60)
        While ВИспользовании(старый)
            If Now > конец Then Return
            Threading.Thread.Sleep(200)
        End While
        If Not File.Exists(таблица) Then Return
        File.Copy(xml.Root.Element("newfilename").Value, старый, True)
        Process.Start(старый)
    End Sub

    ''' <summary>True while a process has the file mapped, as Mono does with the exe it runs.</summary>
    Private Function ВИспользовании(файл As String) As Boolean
        For Each процесс In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(процесс & "/maps").Contains(файл) Then Return True
            Catch ex As Exception
            End Try
        Next
        Return False
    End Function

End Module
