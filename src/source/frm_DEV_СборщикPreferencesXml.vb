' Copies the main preferences.xml into a _WoTprefsBackup folder under the user's roaming
' ApplicationData folder, naming each copy by the file's version. On load the form moves the live
' preferences.xml aside to a sibling name, and on closing it moves it back. While the form is
' open, any preferences.xml present was therefore written after it opened. ПоказатьИнфу recomputes
' both backup names, shows them in Label1 and enables each save button only while its target is
' absent; load, activation and deletion all call it to keep the buttons in step.
Namespace source
Public Class frm_DEV_СборщикPreferencesXml
    Dim windowPos As New cls_WindowPosition
    Dim preferencesXml As New cls_PreferencesXml


    ''' <summary>
    ''' Field initialisers run in declaration order, and each later path is combined from the
    ''' folders declared here.
    ''' </summary>
    Dim путьКфайлуБоевогоКлиента As String = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks")
    Dim путьКфайлуПесочногоКлиента As String = System.IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks SB")

    Dim путьБекапаБоевогоКлиента As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "_WoTprefsBackup")
    Dim путьБекапаПесочногоКлиента As String = System.IO.Path.Combine(путьКфайлуПесочногоКлиента, "_WoTprefsBackup")


    Dim файлБоевогоКлиента As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "preferences.xml")
    ''' <summary>
    ''' Set-aside name for the live file while the form is open, shared by
    ''' ОтложитьФайлНастроекАвтоматически and ВосстановитьФайлНастроекАвтоматически.
    ''' </summary>
    Dim файлБоевогоКлиентаОтложенный As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "preferences.xml.отложенныйСборщиком")
    Dim файлТестовогоКлиента As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "preferences_ct.xml")
    Dim файлПесочногоКлиента As String = System.IO.Path.Combine(путьКфайлуПесочногоКлиента, "preferences_sb.xml")

    Dim файлБоевогоКлиентаОтложен As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "hidden_preferences.xml")
    Dim файлТестовогоКлиентаОтложен As String = System.IO.Path.Combine(путьКфайлуБоевогоКлиента, "hidden_preferences_ct.xml")
    Dim файлПесочногоКлиентаОтложен As String = System.IO.Path.Combine(путьКфайлуПесочногоКлиента, "hidden_preferences_sb.xml")


    ''' <summary>
    ''' Builds the analytic name from the three-digit version from
    ''' preferencesXml.ПолучитьВерсиюФайла, then Mod_MyReplays.ThisReplay.ClientVersion.ForPlay,
    ''' then the file name. Version 7 gives "007_&lt;ForPlay&gt;_preferences.xml". A version of zero
    ''' or less returns "", which callers treat as nothing to save.
    ''' </summary>
    Function СгенеритьИмяАналитическогоБекапФайла(путьФайла As String)
        Dim инфаФайла As New System.IO.FileInfo(путьФайла)
        Dim имяФайла As String = инфаФайла.Name
        Dim версияФайла As Integer = preferencesXml.ПолучитьВерсиюФайла(путьФайла)
        If версияФайла > 0 Then
            Dim префикс As String = ""
            ' The second check overrides the first: 42 becomes 042, 7 becomes 007, 150 stays 150,
            ' and 1000 or more gets no padding.
            If версияФайла < 100 Then префикс = "0"
            If версияФайла < 10 Then префикс = "00"
            Dim верссияклиента As String = Mod_MyReplays.ThisReplay.ClientVersion.ForPlay
            Dim имябекапафайла As String =
                    префикс & версияФайла & "_" & верссияклиента & "_" & имяФайла
            Return имябекапафайла
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Uses the same padding without the client version, so version 42 gives "042_preferences.xml".
    ''' The two kinds of name never collide in the shared folder.
    ''' </summary>
    Function СгенеритьИмяБекапФайла(путьфайла As String)
        Dim инфаФайла As New System.IO.FileInfo(путьфайла)
        Dim имяФайла As String = инфаФайла.Name
        Dim версияфайла As Integer = preferencesXml.ПолучитьВерсиюФайла(путьфайла)
        If версияфайла > 0 Then
            Dim префикс As String = ""
            If версияфайла < 100 Then префикс = "0"
            If версияфайла < 10 Then префикс = "00"
            Dim имябекаапа As String = префикс & версияфайла & "_" & имяФайла
            Return имябекаапа
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' The live file is moved aside before ПоказатьИнфу reads its version, so the first display
    ''' describes the folder after the move.
    ''' </summary>
    Private Sub frm_DEV_СборщикPreferencesXml_Load(sender As Object, e As EventArgs) Handles Me.Load
        ОтложитьФайлНастроекАвтоматически()
        ПоказатьИнфу()
        windowPos.ПереместитьФорму_кТрею(Me, 400)
        форма_СборщикPreferencesXml_открыта = True
    End Sub
    Sub ПоказатьИнфу()
        Dim проводникИнфы As New System.Text.StringBuilder
        Dim НаименованиеБекапФайла As String = СгенеритьИмяБекапФайла(файлБоевогоКлиента)
        Dim НаименованиеАналитическогоБекапФайла As String = СгенеритьИмяАналитическогоБекапФайла(файлБоевогоКлиента)

        проводникИнфы.AppendLine("Боевой: " & preferencesXml.ПолучитьВерсиюФайла(файлБоевогоКлиента))
        проводникИнфы.AppendLine("Аналитик: " & НаименованиеАналитическогоБекапФайла)
        проводникИнфы.AppendLine("Бекап: " & НаименованиеБекапФайла)

        ' An empty name makes Path.Combine return the folder itself, and File.Exists reports false
        ' for a directory. The button then stays enabled, and the click handler returns early on
        ' the empty name.
        Button_SaveBackup.Enabled = Not (System.IO.File.Exists(System.IO.Path.Combine(путьБекапаБоевогоКлиента, НаименованиеБекапФайла)))
        Button_SaveAnalitic.Enabled = Not (System.IO.File.Exists(System.IO.Path.Combine(путьБекапаБоевогоКлиента, НаименованиеАналитическогоБекапФайла)))


        Label1.Text = проводникИнфы.ToString
    End Sub
    Private Sub Button_SaveAnalitic_Click(sender As Object, e As EventArgs) Handles Button_SaveAnalitic.Click
        Dim имяБекапа As String = СгенеритьИмяАналитическогоБекапФайла(файлБоевогоКлиента)
        ' Nothing is copied when no version was read or the live file is missing.
        If имяБекапа = "" OrElse Not System.IO.File.Exists(файлБоевогоКлиента) Then Return
        Dim бекапфайл As String = System.IO.Path.Combine(путьБекапаБоевогоКлиента, имяБекапа)
        If Not System.IO.Directory.Exists(путьБекапаБоевогоКлиента) Then
            System.IO.Directory.CreateDirectory(путьБекапаБоевогоКлиента)
        End If
        ' File.Copy without overwrite throws if the target exists; the button state from
        ' ПоказатьИнфу normally prevents reaching this with an existing name.
        System.IO.File.Copy(файлБоевогоКлиента, бекапфайл)
        Button_SaveAnalitic.Enabled = Not (System.IO.File.Exists(бекапфайл))
    End Sub

    ''' <summary>
    ''' Mirrors the analytic handler, using the name without the client version.
    ''' </summary>
    Private Sub Button_SaveBackup_Click(sender As Object, e As EventArgs) Handles Button_SaveBackup.Click
        Dim имяБекапа As String = СгенеритьИмяБекапФайла(файлБоевогоКлиента)
        If имяБекапа = "" OrElse Not System.IO.File.Exists(файлБоевогоКлиента) Then Return
        Dim бекапфайл As String = System.IO.Path.Combine(путьБекапаБоевогоКлиента, имяБекапа)
        If Not System.IO.Directory.Exists(путьБекапаБоевогоКлиента) Then
            System.IO.Directory.CreateDirectory(путьБекапаБоевогоКлиента)
        End If
        System.IO.File.Copy(файлБоевогоКлиента, бекапфайл)
        Button_SaveBackup.Enabled = Not (System.IO.File.Exists(бекапфайл))
    End Sub

    Private Sub Button_OpenFolder_Click(sender As Object, e As EventArgs) Handles Button_OpenFolder.Click
        ' Opens the folder in the shell only after a save has created it.
        If System.IO.Directory.Exists(путьБекапаБоевогоКлиента) Then System.Diagnostics.Process.Start(путьБекапаБоевогоКлиента)
    End Sub

    ''' <summary>
    ''' Refreshing on each activation picks up a preferences.xml written while the form was in the
    ''' background.
    ''' </summary>
    Private Sub frm_DEV_СборщикPreferencesXml_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ПоказатьИнфу()
    End Sub

    ''' <summary>
    ''' Restoring here undoes the move made on load, and the set-aside copy replaces any live file
    ''' written meanwhile.
    ''' </summary>
    Private Sub frm_DEV_СборщикPreferencesXml_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ВосстановитьФайлНастроекАвтоматически()
        форма_СборщикPreferencesXml_открыта = False
    End Sub

    ''' <summary>
    ''' File.Delete does not throw for an absent file, and the refresh then updates the labels and
    ''' buttons.
    ''' </summary>
    Private Sub Button_Delete_Click(sender As Object, e As EventArgs) Handles Button_Delete.Click
        System.IO.File.Delete(файлБоевогоКлиента)
        ПоказатьИнфу()

    End Sub

    ''' <summary>
    ''' An older set-aside copy is deleted first because File.Move fails when the destination
    ''' exists. Without a live file, nothing happens.
    ''' </summary>
    Sub ОтложитьФайлНастроекАвтоматически()
        If System.IO.File.Exists(файлБоевогоКлиента) Then
            If System.IO.File.Exists(файлБоевогоКлиентаОтложенный) Then
                System.IO.File.Delete(файлБоевогоКлиентаОтложенный)
            End If
            System.IO.File.Move(файлБоевогоКлиента, файлБоевогоКлиентаОтложенный)
        End If
    End Sub

    ''' <summary>
    ''' Works as the inverse of the set-aside step: the live file is deleted so the move back can
    ''' succeed.
    ''' </summary>
    Sub ВосстановитьФайлНастроекАвтоматически()
        If System.IO.File.Exists(файлБоевогоКлиентаОтложенный) Then
            If System.IO.File.Exists(файлБоевогоКлиента) Then
                System.IO.File.Delete(файлБоевогоКлиента)
            End If
            System.IO.File.Move(файлБоевогоКлиентаОтложенный, файлБоевогоКлиента)
        End If
    End Sub

End Class
End Namespace
