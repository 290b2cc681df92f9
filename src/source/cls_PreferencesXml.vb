Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace source
Public Class cls_PreferencesXml
    ''' <summary>
    ''' Version table that maps a replay's client version to the numeric code used in the names of
    ''' stored settings files.
    ''' </summary>
    Private pref_xml As New cls_DATA_pref_xml

    ''' <summary>
    ''' Run at program start: for each of the three client folders, a settings file still parked
    ''' under a hidden_ name is put back, so a file parked by a playback whose end handler did not
    ''' run is restored.
    ''' </summary>
    Sub ОбработатьПриЗапускеПрограммы()
        If Not pref_защититьБоевойФайлНастроек Then Exit Sub

        Dim ПутьWot As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks")
        Dim ПутьWotSB As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks SB")

        Dim ИмяФайла As String = "preferences.xml"

        Dim ИмяФайлаCt As String = "preferences_ct.xml"
        Dim ИмяФайлаSB As String = "preferences_sb.xml"


        ' These hidden_ names must match the ones built in the playback start and end handlers, or
        ' parked files would never be found here.
        Dim ТекущийФайлНастроек_Перемещён_В As String = Path.Combine(ПутьWot, "hidden_" & ИмяФайла)
        Dim ТекущийФайлНастроек As String = Path.Combine(ПутьWot, ИмяФайла)

        Dim ТекущийФайлCt As String = Path.Combine(ПутьWot, ИмяФайлаCt)
        Dim ТекущийФайлCt_Перемещён_В As String = Path.Combine(ПутьWot, "hidden_" & ИмяФайлаCt)

        Dim ТекущийФайлSb As String = Path.Combine(ПутьWotSB, ИмяФайлаSB)
        Dim ТекущийФайлSb_Перемещён_В As String = Path.Combine(ПутьWotSB, "hidden_" & ИмяФайлаSB)

        'проверяем состояние боевого файла настроек
        ПроверитьОтложенныйФайлНастроек(ТекущийФайлНастроек, ТекущийФайлНастроек_Перемещён_В)

        'проверяем состояние файла настроек тест.клиента
        ПроверитьОтложенныйФайлНастроек(ТекущийФайлCt, ТекущийФайлCt_Перемещён_В)

        'проверяем состояние файла настроек sandbox
        ПроверитьОтложенныйФайлНастроек(ТекущийФайлSb, ТекущийФайлSb_Перемещён_В)
    End Sub


    ''' <summary>
    ''' When a parked copy exists it wins: the current file, which the client may have rewritten
    ''' meanwhile, is deleted and the parked one renamed back. Errors such as a locked file are
    ''' ignored, and the file stays parked until the next start.
    ''' </summary>
    Private Sub ПроверитьОтложенныйФайлНастроек(файлНастроек As String, отложенныйФайлНастроек As String)
        If File.Exists(отложенныйФайлНастроек) Then
            Try
                If File.Exists(файлНастроек) Then File.Delete(файлНастроек)

                File.Move(отложенныйФайлНастроек, файлНастроек)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called before a replay is played, with the client type string; parks the client's current
    ''' settings under hidden_ and, when enabled, puts a stored settings file for the replay's
    ''' client version in its place.
    ''' </summary>
    Sub ОбработатьПриЗапускеВоспроизведения(типКлиента As String)
        ' While the preferences.xml collector is open, the client's file is the collector's to keep.
        If Not pref_защититьБоевойФайлНастроек OrElse форма_СборщикPreferencesXml_открыта Then Exit Sub

        Dim ПутьWot As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks")
        Dim ПутьWotSB As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks SB")

        Dim ИмяФайла As String = "preferences.xml"

        Dim ИмяФайлаНастроекТекущегоТипаКлиента As String = ""
        Dim ПутьФайлаНастроекТекущегоТипаКлиента As String = ""

        'определяем папку, в которой лежит файл настроек 
        'и его имя в зависимости от типа выбранного клиента WoT
        PlayReplay.типЗапущенногоКлиента = типКлиента
        ' A type string other than these three matches no case and leaves both the name and the
        ' folder empty.
        Select Case PlayReplay.типЗапущенногоКлиента
            Case "боевой"
                ИмяФайлаНастроекТекущегоТипаКлиента = ИмяФайла
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWot
            Case "тестовый"
                ИмяФайлаНастроекТекущегоТипаКлиента = "preferences_ct.xml"
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWot
            Case "песочный"
                ИмяФайлаНастроекТекущегоТипаКлиента = "preferences_sb.xml"
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWotSB
        End Select

        Dim ТекущийФайлНастроек As String = Path.Combine(ПутьФайлаНастроекТекущегоТипаКлиента, ИмяФайлаНастроекТекущегоТипаКлиента)

        'при запуске воспроизведения 
        'не позволяем клиенту сменить его предыдущие старые настройки 
        If File.Exists(ТекущийФайлНастроек) Then
            Dim ТекущийФайлНастроекПеремещённВ As String = Path.Combine(ПутьФайлаНастроекТекущегоТипаКлиента, "hidden_" & ИмяФайлаНастроекТекущегоТипаКлиента)

            ' An older parked copy is deleted first because File.Move will not overwrite an
            ' existing target.
            If File.Exists(ТекущийФайлНастроекПеремещённВ) Then File.Delete(ТекущийФайлНастроекПеремещённВ)

            ' After this move the client's file name is free, which the File.Copy below relies on,
            ' since it is called without overwrite.
            File.Move(ТекущийФайлНастроек, ТекущийФайлНастроекПеремещённВ)
        End If

        ' Either option enables substitution; with both off the client starts with no settings
        ' file at all, because the original is now parked.
        Dim задать_файл As Boolean = False
        Dim имяЛокальногоФайла As String = ""

        If pref_помнитьНастройкиСтарыхКлиентов Then

            задать_файл = True
        End If

        If pref_использоватьСтандартныеШаблоны Then
            задать_файл = True
        End If

        If Not задать_файл Then Exit Sub

        'находим лучшую версию файла настроек по версии клиента
        Dim versionClient As String = ThisReplay.ClientVersion.ForPlay
        ' The replay's client version is looked up in the version table; -1 means it is not known
        ' and nothing is copied.
        Dim indexVerison As Integer = pref_xml.ПолучитьИндексПоВерсииКлиента(versionClient)

        If indexVerison > -1 Then
            ' Stored files are named by this code plus the fixed preferences.xml name for every
            ' client type, so code 917 gives 917_preferences.xml even for the test or sandbox
            ' client.
            Dim kodVersion As Integer = pref_xml.ПолучитьКодПоИндексу(indexVerison)
            имяЛокальногоФайла = "" & kodVersion & "_" & ИмяФайла

            Dim путьФайла As String = Path.Combine(GlobalPref.ПутьИзменяемыхФайловPreferencesXml, имяЛокальногоФайла)
            ' If there is no stored file for that code, the client runs without a settings file.
            If File.Exists(путьФайла) Then
                File.Copy(путьФайла, ТекущийФайлНастроек)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called after playback: optionally saves the settings the client produced, named after the
    ''' version inside them, then puts the parked original back.
    ''' </summary>
    Sub ОбработатьПриЗавершенииВоспроизведения()
        ' Skipped under the same conditions as the start handler; if they changed in between, a
        ' file parked at start is restored by the next program start instead.
        If Not pref_защититьБоевойФайлНастроек OrElse форма_СборщикPreferencesXml_открыта Then Exit Sub

        Dim ПутьWot As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks")
        Dim ПутьWotSB As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wargaming.net\WorldOfTanks SB")

        Dim ИмяФайла As String = "preferences.xml"

        Dim ИмяФайлаНастроекТекущегоТипаКлиента As String = ""
        Dim ПутьФайлаНастроекТекущегоТипаКлиента As String = ""

        'определяем папку, в которой лежит файл настроек 
        'и его имя в зависимости от типа выбранного клиента WoT
        Select Case PlayReplay.типЗапущенногоКлиента
            Case "боевой"
                ИмяФайлаНастроекТекущегоТипаКлиента = ИмяФайла
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWot
            Case "тестовый"
                ИмяФайлаНастроекТекущегоТипаКлиента = "preferences_ct.xml"
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWot
            Case "песочный"
                ИмяФайлаНастроекТекущегоТипаКлиента = "preferences_sb.xml"
                ПутьФайлаНастроекТекущегоТипаКлиента = ПутьWotSB
        End Select

        Dim ТекущийФайлНастроек As String = Path.Combine(ПутьФайлаНастроекТекущегоТипаКлиента, ИмяФайлаНастроекТекущегоТипаКлиента)
        Dim ТекущийФайлНастроекПеремещённВ As String = Path.Combine(ПутьФайлаНастроекТекущегоТипаКлиента, "hidden_" & ИмяФайлаНастроекТекущегоТипаКлиента)

        'при завершении срабатывания 
        'сохраняем изменяемый файл для дальнейшего воспроизведения 
        If pref_помнитьНастройкиСтарыхКлиентов Then
            ' The stored name comes from the version tag inside the client's file, not from the
            ' version table, so the start handler finds it again only when the table code equals
            ' that version number.
            Dim версияТекущего As Integer = ПолучитьВерсиюФайла(ТекущийФайлНастроек)
            Dim имяЛокальногоФайла As String = "" & версияТекущего & "_" & ИмяФайла
            Dim ПутьЛокальногоФайла As String = Path.Combine(GlobalPref.ПутьИзменяемыхФайловPreferencesXml, имяЛокальногоФайла)

            ' An earlier save for the same version is replaced; if the client file is missing the
            ' version is -1, so -1_preferences.xml is removed and nothing is copied.
            If File.Exists(ПутьЛокальногоФайла) Then
                File.Delete(ПутьЛокальногоФайла)
            End If

            If File.Exists(ТекущийФайлНастроек) Then
                File.Copy(ТекущийФайлНастроек, ПутьЛокальногоФайла)
            End If
        End If

        'перемещаем взад файл настроек
        If File.Exists(ТекущийФайлНастроекПеремещённВ) Then
            ' Restoring comes after the save because the client's current file is deleted here.
            If File.Exists(ТекущийФайлНастроек) Then
                File.Delete(ТекущийФайлНастроек)
            End If

            File.Move(ТекущийФайлНастроекПеремещённВ, ТекущийФайлНастроек)
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 for a missing file and 0 unless exactly one version element is found; otherwise
    ''' the trimmed tag text is converted to Integer on return, so &lt;version&gt; 42
    ''' &lt;/version&gt; gives 42.
    ''' </summary>
    Function ПолучитьВерсиюФайла(путьФайла As String) As Integer 'получаем номер кода клиента по файлу настроек отсюда
        If Not File.Exists(путьФайла) Then Return -1

        Dim ФайлНастроек As String = File.ReadAllText(путьФайла)
        Dim reg As New Regex("")
        Dim m As MatchCollection
        Dim Результаты As ArrayList = New ArrayList

        ' Singleline lets the lazy group span line breaks inside the element.
        reg = New Regex("<version>(.*?)<\/version>", RegexOptions.Singleline)
        m = reg.Matches(ФайлНастроек)

        If m.Count = 1 Then
            Dim Версия As String = m(0).Value
            Версия = Replace(Версия, "<version>", "")
            Версия = Replace(Версия, "</version>", "")
            Версия = Trim(Версия)

            Return Версия
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Asks for confirmation, then overwrites every stored settings file that has a template,
    ''' including files saved after playback.
    ''' </summary>
    Public Sub СтеретьВсеПользовательскиеНастройки()
        Dim s As String = "Все ваши настройки старых клиентов будут заменены на шаблонные:" & vbNewLine &
            " - максимальное качество графики;" & vbNewLine &
            " - оконный режим 1024х768 в центре экрана;" & vbNewLine &
            " - сброс всех визуальных настроек в состояние по-умолчанию."
        s &= vbNewLine & vbNewLine & "Выполнить замену?"

        If MsgBox(s, MsgBoxStyle.YesNo, "Сброс настроек старых клиентов") = MsgBoxResult.Yes Then
            ВосстановитьСтарыеШаблоныИзРесурсов(True)
        End If
    End Sub

    ''' <summary>
    ''' Writes only the templates that have no stored file yet and leaves existing ones untouched.
    ''' </summary>
    Public Sub ОбновитьЛокальныеШаблоны()
        ВосстановитьСтарыеШаблоныИзРесурсов(False)
    End Sub

    ''' <summary>
    ''' Both dictionaries are keyed by file name. A template is written when no stored file has that
    ''' name, or when replacement is requested; File.WriteAllBytes overwrites an existing file.
    ''' </summary>
    Private Sub ВосстановитьСтарыеШаблоныИзРесурсов(заменятьПользовательские As Boolean)
        Dim get_file As New Cls_GetMyFile

        Dim файлыШаблонов As Dictionary(Of String, String) = ПолучитьСловарьШаблоновВерсийИзРесурсов()
        Dim файлыПользовательских As Dictionary(Of String, String) = ПолучитьСловарьПользовательскихНастроек()

        For Each шаблон As String In файлыШаблонов.Keys
            Dim применять As Boolean = False
            If файлыПользовательских.ContainsKey(шаблон) Then
                If заменятьПользовательские Then
                    применять = True
                End If
            Else
                применять = True
            End If

            If применять Then
                ' The template bytes are fetched through Cls_GetMyFile.FromSource, looked up by
                ' the same key as in the dictionary.
                Dim byr() As Byte = get_file.FromSource(шаблон)
                Dim путьФайла As String = Path.Combine(GlobalPref.ПутьИзменяемыхФайловPreferencesXml, шаблон)

                File.WriteAllBytes(путьФайла, byr)
            End If
        Next
    End Sub

    Public Sub ПоказатьОтчет()
        MsgBox(ОтчетОФайлахНастроек(), MsgBoxStyle.Information, "ОтчетОФайлахНастроек")
    End Sub

    Public Function ПоказатьКнопкуСбросаЛокальных() As Boolean
        Return МожноЛиОбнулитьЛокальные()
    End Function

    ''' <summary>
    ''' Reads the first line of the report; its fifth tab field counts the stored files whose value
    ''' differs from the template of the same name. For example, 30, 25, 5, 0, 3 gives 3, so the
    ''' button is shown.
    ''' </summary>
    Private Function МожноЛиОбнулитьЛокальные() As Boolean
        Dim s() As String = Split(ОтчетОФайлахНастроек(), vbNewLine)
        Dim s1() As String = Split(s(0), vbTab)

        Dim цифра0 As Integer = s1(4) 'локальные файлы, заменяющиеся шаблонными

        If цифра0 = 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The first line holds five tab-separated counts in a fixed order that
    ''' МожноЛиОбнулитьЛокальные depends on; a blank line and labelled copies of the same counts
    ''' follow for display.
    ''' </summary>
    Private Function ОтчетОФайлахНастроек() As String
        Dim kolvo_шаблонов As Integer 'всего шаблонных файлов
        Dim kolvo_локальных As Integer 'всего пользовательских файлов

        Dim шаблоновНетВЛокальной As Integer = 0 'шаблонных файлов нет в пользовательских
        Dim локальныхНетСредиШаблонов As Integer = 0 'локальных нет среди шаблонов
        Dim ЛокальныхНеСовпадСШаблонами As Integer = 0 'локальных не совпадают с шаблонами

        Dim файлыШаблонов As Dictionary(Of String, String) = ПолучитьСловарьШаблоновВерсийИзРесурсов()
        Dim файлыПользовательских As Dictionary(Of String, String) = ПолучитьСловарьПользовательскихНастроек()

        For Each шаблон As String In файлыШаблонов.Keys
            If Not файлыПользовательских.ContainsKey(шаблон) Then
                шаблоновНетВЛокальной += 1
            End If
        Next

        For Each лок As String In файлыПользовательских.Keys
            If файлыШаблонов.ContainsKey(лок) Then
                ' Values are compared only for names present in both sets; they are compared as
                ' strings.
                If Not файлыШаблонов(лок) = файлыПользовательских(лок) Then
                    ЛокальныхНеСовпадСШаблонами += 1
                End If
            Else
                локальныхНетСредиШаблонов += 1
            End If
        Next

        kolvo_шаблонов = файлыШаблонов.Count
        kolvo_локальных = файлыПользовательских.Count

        Dim stroka As String = "" & kolvo_шаблонов & vbTab &
                                        kolvo_локальных & vbTab &
                                        шаблоновНетВЛокальной & vbTab &
                                        локальныхНетСредиШаблонов & vbTab &
                                        ЛокальныхНеСовпадСШаблонами

        stroka &= vbNewLine & vbNewLine &
                  kolvo_шаблонов & " = файловШаблонов" & vbNewLine &
                  kolvo_локальных & " = файловЛокальных" & vbNewLine &
                  шаблоновНетВЛокальной & " = шаблоновНетВЛокальной" & vbNewLine &
                  локальныхНетСредиШаблонов & " = локальныхНетСредиШаблонов" & vbNewLine &
                  ЛокальныхНеСовпадСШаблонами & " = локальныхНеСовпадСШаблонами"

        Return stroka
    End Function

    ''' <summary>
    ''' The template set built from the application's resources, keyed by file name.
    ''' </summary>
    Private Function ПолучитьСловарьШаблоновВерсийИзРесурсов() As Dictionary(Of String, String)
        Dim get_file As New Cls_GetMyFile
        Return get_file.ПолучитьСловарьШаблоновВерсийИзРесурсов()
    End Function

    ''' <summary>
    ''' The stored set, read from the folder where playback saves and template copies go, keyed the
    ''' same way so names line up with the templates.
    ''' </summary>
    Private Function ПолучитьСловарьПользовательскихНастроек() As Dictionary(Of String, String)
        Dim get_file As New Cls_GetMyFile
        Return get_file.ПолучитьСловарьШаблоновВерсийИзПапки(GlobalPref.ПутьИзменяемыхФайловPreferencesXml)
    End Function
End Class
End Namespace
