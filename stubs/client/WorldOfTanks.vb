''' <summary>
''' Stand-in for the game client's worldoftanks.exe, which cannot be had here. Its build output
''' folder is laid out as a client: version.xml (v.1.14.0.5 #123) next to worldoftanks.exe, the name
''' the program looks for. Started with the path of a replay, as the program starts the client, it
''' appends that path to "played.txt" next to itself and prints it, writes its own preferences.xml
''' as a client does, plays for a while (15 s) and ends, appending "ended" to "played.txt".
''' </summary>
Module Клиент

    Sub Main(аргументы As String())
        Dim реплей As String = If(аргументы.Length > 0, аргументы(0), "")
        ' The program names the exe with "\" after its folder; "/" is a separator on both systems.
        Dim след As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/")), "played.txt")
        File.AppendAllText(след, реплей & vbLf)
        Console.WriteLine("Playing " & реплей)

        Dim папкаНастроек As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net", "WorldOfTanks")
        Directory.CreateDirectory(папкаНастроек)
        File.WriteAllText(Path.Combine(папкаНастроек, "preferences.xml"), "<root><replay>" & реплей & "</replay></root>")

        Threading.Thread.Sleep(15000)
        File.AppendAllText(след, "ended" & vbLf)
    End Sub

End Module
