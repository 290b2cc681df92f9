' Stores scanned replay results in an Access database through the shared OleDb connection of
' module БД, with one row per replay in table replays keyed by md5 and one row per participant in
' battlers keyed by replayCode and accountDBID. Six name arrays fixed in the constructor set the
' column order for each table and value type (boolean, integer, string), and callers fill parallel
' value arrays in that same order, using the index lookup functions to place each value. A replay
' row is first inserted holding only its md5 by ДобавитьЭтотMD5вБазу and then filled by the UPDATE
' in ЗаписатьРеплейвБазу_2018. Its code, fetched by md5, links the battler rows. The remaining
' members read lists, counts and single fields, and clear tables.
Imports System.Data.OleDb

Namespace source
Public Class cls_БД_сканированныхРеплеев
    Private замерПроизводительностиВключен As Boolean = False
    Private замерПроизводительностиВключен_2 As Boolean = False

    Private замер_0, замер_1, замер_2, замер_3, замер_4, замер_5, замер_6 As Long

    ''' <summary>
    ''' GetTickCount64 returns milliseconds since system start as a 64-bit value, which is why the
    ''' declared return type is Long.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount64" () As Long

    ''' <summary>
    ''' Each index in these name arrays is also the index of the matching value in the mass_int,
    ''' mass_str and mass_boo arrays passed to the write methods, so reordering a name array changes
    ''' which value lands in which column.
    ''' </summary>
    Private replays_boolean_names() As String
    Private replays_integer_names() As String
    Private replays_string_names() As String

    Private battlers_boolean_names() As String
    Private battlers_integer_names() As String
    Private battlers_string_names() As String

    Public Sub New()
        replays_boolean_names = {"LT", "premiumAccount", "PT", "SAU", "ST", "TT"}
        replays_integer_names = {"achievAll", "achievLeft", "achievRight", "ammunition", "battleLevel", "clientType", "day", "duration", "equipment", "lowLevel", "markOnGun", "money", "moneyGross", "moneyNoEvent", "month", "repair", "team", "team1frags", "team1Gross", "team1Lives", "team2frags", "team2Gross", "team2Lives", "team1totalDamage", "team2totalDamage", "topLevel", "vehicleLevel", "xp", "year_"}
        replays_string_names = {"achievStr", "balance", "battleResult", "battleType", "battleTypeOrig", "clientBuild", "clientVersion", "finishReason", "gameMode", "gameplayID", "localLink", "localName", "map", "playerVehicle", "resultCause", "server", "serverCluster", "time", "vehicleAvailability", "vehicleCountry", "vehicleShortName", "vehicleType", "webLink", "webSite"}

        battlers_boolean_names = {"isTeamKiller_end", "isTeamKiller_start", "isAlive_end"}
        battlers_integer_names = {"accurate", "capturePoints", "damageAssistedRadio", "damageAssistedStun", "damageAssistedTrack", "damageBlockedByArmor", "damaged", "damageDealt", "damagePercent", "directHits", "directHitsReceived", "droppedCapturePoints", "explosionHits", "explosionHitsReceived", "kills", "mileage", "noDamageDirectHitsReceived", "piercings", "piercingsReceived", "shots", "sniperDamageDealt", "spotted", "stunDuration", "stunned", "stunNum", "tanklvl", "tdamageDealt", "tkills", "xpClean"}
        battlers_string_names = {"accountDBID", "tankCountry", "tankType", "typeCompDescr", "vehicleType"}


    End Sub

#Region "деление параметров на категории"

    Public Function ДлинаМассиваРеплеев_строка() As Integer
        Return replays_string_names.Count
    End Function

    ''' <summary>
    ''' Array.IndexOf returns -1 when the name is absent; the same holds for every lookup in this
    ''' region, so callers must check before indexing a value array.
    ''' </summary>
    Public Function НомерВМассивеРеплеев_строка(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(replays_string_names, имяПараметра)
        Return номер
    End Function


    Public Function ДлинаМассиваРеплеев_число() As Integer
        Return replays_integer_names.Count
    End Function

    Public Function НомерВМассивеРеплеев_число(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(replays_integer_names, имяПараметра)
        Return номер
    End Function

    Public Function ДлинаМассиваРеплеев_булево() As Integer
        Return replays_boolean_names.Count
    End Function

    Public Function НомерВМассивеРеплеев_булево(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(replays_boolean_names, имяПараметра)
        Return номер
    End Function


    Public Function ДлинаМассиваБойцов_строка() As Integer
        Return battlers_string_names.Count
    End Function

    Public Function НомерВМассивеБойцов_строка(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(battlers_string_names, имяПараметра)
        Return номер
    End Function

    Public Function ДлинаМассиваБойцов_число() As Integer
        Return battlers_integer_names.Count
    End Function

    Public Function НомерВМассивеБойцов_число(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(battlers_integer_names, имяПараметра)
        Return номер
    End Function

    Public Function ДлинаМассиваБойцов_булево() As Integer
        Return battlers_boolean_names.Count
    End Function

    Public Function НомерВМассивеБойцов_булево(имяПараметра As String) As Integer
        Dim номер As Integer = Array.IndexOf(battlers_boolean_names, имяПараметра)
        Return номер
    End Function
#End Region

#Region "операции записываний/чтения в таблицах реплеев, бойцов, базе данных"
    ''' <summary>
    ''' Builds a single UPDATE in which integers and booleans are spliced in as literal text, and
    ''' strings plus the md5 are bound as positional parameters. Each value array must be at least
    ''' as long as its name array. If no row has this md5 yet, the UPDATE changes nothing.
    ''' </summary>
    Public Sub ЗаписатьРеплейвБазу_2018(md5 As String,
                                              mass_int As Integer(),
                                              mass_str As String(),
                                              mass_boo As Boolean())

        ' Element 0 is written without a leading comma so that each later column can add ", "
        ' first. With mass_int(0)=5 and mass_int(1)=2 the text starts "[achievAll] = 5,
        ' [achievLeft] = 2". The integer name array must not be empty.
        Dim indivValue As String = "[" & replays_integer_names(0) & "] = " & mass_int(0)
        For c = 1 To replays_integer_names.Count() - 1
            indivValue = indivValue & ", [" & replays_integer_names(c) & "] = " & mass_int(c)
        Next c

        For c = 0 To replays_boolean_names.Count() - 1
            ' A Boolean concatenates as the text True or False, which Jet SQL reads as a boolean
            ' literal.
            indivValue = indivValue & ", [" & replays_boolean_names(c) & "] = " & mass_boo(c)
        Next c

        For c = 0 To replays_string_names.Count() - 1
            indivValue = indivValue & ", [" & replays_string_names(c) & "] = ?"
        Next c

        Dim SQL_command As String = "UPDATE [replays] SET " & indivValue & " WHERE [md5] = ?"
        Dim command As New OleDbCommand(SQL_command, БД.подключение_кБазе)
        ' OleDb binds ? markers by position, so the string values are added first in SET order and
        ' md5 is added last to match the WHERE marker.
        For c = 0 To replays_string_names.Count() - 1
            ' Appending "" turns a Nothing element into an empty string before it is bound.
            command.Parameters.AddWithValue("?", mass_str(c) & "")
        Next c
        command.Parameters.AddWithValue("?", md5 & "")
        command.ExecuteNonQuery()
        command.Dispose()
    End Sub


    ''' <summary>
    ''' Creates the row with only md5 set, and the other columns keep their table defaults until
    ''' ЗаписатьРеплейвБазу_2018 fills them.
    ''' </summary>
    Public Sub ДобавитьЭтотMD5вБазу(md5 As String)
        Dim command As New OleDbCommand("INSERT INTO replays(md5) VALUES (?)", БД.подключение_кБазе)
        command.Parameters.AddWithValue("?", md5 & "")
        command.ExecuteNonQuery()
        command.Dispose()
    End Sub

    ''' <summary>
    ''' Updates the existing battler row when the flag is set and inserts a new one otherwise, using
    ''' the same column order and value conventions as the replay write.
    ''' </summary>
    Public Sub ЗаписатьБойцавБазу_2018(реплейУжеБылВБазе As Boolean, replayCode As Integer, mass_int As Integer(), mass_str As String(), mass_boo As Boolean())
        Dim accountDBID As String

        If реплейУжеБылВБазе Then
            ' accountDBID is located by name rather than by a fixed index. It is bound twice: once
            ' in SET, since it is one of the string columns, and once in WHERE.
            accountDBID = mass_str(Array.IndexOf(battlers_string_names, "accountDBID"))

            Dim indivValue As String = "[" & battlers_integer_names(0) & "] = " & mass_int(0)
            For c = 1 To battlers_integer_names.Count() - 1
                indivValue = indivValue & ", [" & battlers_integer_names(c) & "] = " & mass_int(c)
            Next c

            For c = 0 To battlers_boolean_names.Count() - 1
                indivValue = indivValue & ", [" & battlers_boolean_names(c) & "] = " & mass_boo(c)
            Next c

            For c = 0 To battlers_string_names.Count() - 1
                indivValue = indivValue & ", [" & battlers_string_names(c) & "] = ?"
            Next c

            ' replayCode is spliced in as a number, and the final parameter added below fills the
            ' accountDBID marker in WHERE.
            Dim SQL_command As String = "UPDATE [battlers] SET " & indivValue & "  WHERE [replayCode] = " & replayCode & " AND [accountDBID] = ?"
            Dim command As New OleDbCommand(SQL_command, БД.подключение_кБазе)
            For c = 0 To battlers_string_names.Count() - 1
                command.Parameters.AddWithValue("?", mass_str(c) & "")
            Next c
            command.Parameters.AddWithValue("?", accountDBID & "")
            command.ExecuteNonQuery()
            command.Dispose()
        Else
            ' Column names and values are built as two parallel lists, both starting with
            ' replayCode, so every name lines up with its value.
            Dim свойства_имена As String = "replayCode"
            ' The Integer replayCode is implicitly converted to its decimal text.
            Dim свойства_значения As String = replayCode
            For c = 0 To battlers_integer_names.Count() - 1
                свойства_имена = свойства_имена & ", " & battlers_integer_names(c)
                свойства_значения = свойства_значения & ", " & mass_int(c)
            Next c

            For c = 0 To battlers_boolean_names.Count() - 1
                свойства_имена = свойства_имена & ", " & battlers_boolean_names(c)
                свойства_значения = свойства_значения & ", " & mass_boo(c)
            Next c

            For c = 0 To battlers_string_names.Count() - 1
                свойства_имена = свойства_имена & ", " & battlers_string_names(c)
                свойства_значения = свойства_значения & ", ?"
            Next c

            Dim SQL_command As String = "INSERT INTO battlers(" & свойства_имена & ") VALUES (" & свойства_значения & ")"
            Dim command As New OleDbCommand(SQL_command, БД.подключение_кБазе)
            ' Only string values are bound here, one for each ? in the VALUES list, and the insert
            ' has no WHERE parameter.
            For c = 0 To battlers_string_names.Count() - 1
                command.Parameters.AddWithValue("?", mass_str(c) & "")
            Next c
            command.ExecuteNonQuery()
            command.Dispose()
        End If

    End Sub


    Public Function РеплейУжеЕстьвБазе(md5 As String) As Boolean
        ' Opens the connection when it is not already open, whereas the other queries in this
        ' class expect it to be open already.
        Dim состояние_базы = подключение_кБазе.State
        If состояние_базы <> ConnectionState.Open Then
            подключение_кБазе.Open()
        End If

' On any error the code shows the exception, closes the connection, waits one second, reopens it
' and reruns the query from this label. There is no retry limit, so this repeats as long as errors
' keep occurring.
L0:     Try
            Dim kolvo As String = ""
            Using command As New OleDbCommand("SELECT COUNT(*) FROM [replays] WHERE [md5] = ?", подключение_кБазе)
                command.Parameters.AddWithValue("?", md5 & "")
                Using reader As OleDbDataReader = command.ExecuteReader
                    If reader.Read Then
                        kolvo = reader.Item(0).ToString
                    End If
                End Using
            End Using

            ' The count arrives as text. A value of 2 or more, meaning duplicate md5 rows, matches
            ' neither branch and falls through to the final Return False.
            If kolvo = "1" Then
                Return True
            ElseIf kolvo = "0" Then
                Return False
            End If

        Catch ex As Exception
            MsgBox("Ошибка!" & vbNewLine & ex.ToString)
            подключение_кБазе.Close()
            System.Threading.Thread.Sleep(1000)
            подключение_кБазе.Open()
            GoTo L0
        End Try

        Return False
    End Function


    Public Function БоецРеплеяУжеЕстьвБазе(unicID As String) As Boolean
        ' Matches on the unicID column. The reader and command are closed and disposed by hand
        ' rather than with Using.
        Dim command As New OleDbCommand("SELECT COUNT(*) FROM [battlers] WHERE [unicID] = ?", подключение_кБазе)
        command.Parameters.AddWithValue("?", unicID & "")
        Dim reader As OleDbDataReader = command.ExecuteReader

        Dim kolvo As String = ""
        If reader.Read Then
            kolvo = reader.Item(0).ToString
        End If

        reader.Close()
        command.Dispose()

        If kolvo = "1" Then
            Return True
        ElseIf kolvo = "0" Then
            Return False
        End If

        Return False
    End Function

    ''' <summary>
    ''' When no row matches, kod stays "" and CInt throws an InvalidCastException, so callers should
    ''' confirm the md5 exists first.
    ''' </summary>
    Public Function ПолучитьКодРеплеяПоЕгоMD5(md5 As String) As Integer
        Dim command As New OleDbCommand("SELECT [code] FROM [replays] WHERE [md5] = ?", подключение_кБазе)
        command.Parameters.AddWithValue("?", md5 & "")
        Dim reader As OleDbDataReader = command.ExecuteReader

        Dim kod As String = ""
        If reader.Read Then
            kod = reader.Item(0).ToString
        End If
        reader.Close()
        command.Dispose()

        Return CInt(kod)
    End Function

    ''' <summary>
    ''' Returns an empty string both when no row matches and when webLink is null, because
    ''' DBNull.ToString yields "".
    ''' </summary>
    Public Function ПолучитьКодСайтаРеплеяПоЕгоMD5(md5 As String) As String
        Dim command As New OleDbCommand("SELECT [webLink] FROM [replays] WHERE [md5] = ?", подключение_кБазе)
        command.Parameters.AddWithValue("?", md5 & "")
        Dim reader As OleDbDataReader = command.ExecuteReader

        Dim webLink As String = ""
        If reader.Read Then
            webLink = reader.Item(0).ToString
        End If
        reader.Close()
        command.Dispose()

        Return webLink
    End Function

    ''' <summary>
    ''' Follows the same lookup as ПолучитьКодСайтаРеплеяПоЕгоMD5 but reads localLink, returning ""
    ''' when there is no match.
    ''' </summary>
    Public Function ПолучитьПутьРеплеяПоЕгоMD5(md5 As String) As String
        Dim command As New OleDbCommand("SELECT [localLink] FROM [replays] WHERE [md5] = ?", подключение_кБазе)
        command.Parameters.AddWithValue("?", md5 & "")
        Dim reader As OleDbDataReader = command.ExecuteReader

        Dim localLink As String = ""
        If reader.Read Then
            localLink = reader.Item(0).ToString
        End If
        reader.Close()
        command.Dispose()

        Return localLink
    End Function

#End Region

#Region "низкоуровневые функции, работающие с языком запросов """
    ''' <summary>
    ''' Empties both tables that hold scan results. The schema and all other tables stay unchanged.
    ''' </summary>
    Public Sub ОчиститьБазуРеплеев()
        ОчиститьТаблицуБазы("replays")
        ОчиститьТаблицуБазы("battlers")
    End Sub


    ''' <summary>
    ''' Each stored value is appended to the database folder path by plain string concatenation,
    ''' with no separator inserted between them.
    ''' </summary>
    Public Function ПолучитьСписокДляПересканированияВсехМуляжей() As ArrayList
        Dim coll As New ArrayList

        Dim имяТаблицы As String
        Dim имяСтолбца As String

        имяТаблицы = "МУЛЯЖ_ список всех муляжей"
        имяСтолбца = "Муляж"
        Dim command As New OleDbCommand("SELECT DISTINCT [" & имяСтолбца & "] FROM [" & имяТаблицы & "]", БД.подключение_кБазе)
        Dim reader As OleDbDataReader = command.ExecuteReader

        While reader.Read
            coll.Add(ПутьБД() & reader.Item(0).ToString)
        End While

        reader.Close()
        command.Dispose()

        Return coll
    End Function

    ''' <summary>
    ''' DISTINCT drops repeated md5 values, and the list comes back in whatever order the database
    ''' returns.
    ''' </summary>
    Public Function ПолучитьСписокВсехХешейMD5() As ArrayList
        Dim coll As New ArrayList

        Dim имяТаблицы As String
        Dim имяСтолбца As String

        имяТаблицы = "replays"
        имяСтолбца = "md5"
        Dim command As New OleDbCommand("SELECT DISTINCT [" & имяСтолбца & "] FROM [" & имяТаблицы & "]", БД.подключение_кБазе)
        Dim reader As OleDbDataReader = command.ExecuteReader

        While reader.Read
            coll.Add(reader.Item(0).ToString)
        End While

        reader.Close()
        command.Dispose()

        Return coll
    End Function

    ''' <summary>
    ''' Appends the sorted, distinct values of two tables one after the other. DISTINCT works only
    ''' within each query, so a value present in both tables appears twice.
    ''' </summary>
    Public Function ПолучитьСписокДляПересканирования() As ArrayList
        Dim coll As New ArrayList

        Dim имяТаблицы As String
        Dim имяСтолбца As String

        имяТаблицы = "СЕРВЕР - неизвестные серверы"
        имяСтолбца = "Муляж"
        Dim command As New OleDbCommand("SELECT DISTINCT [" & имяСтолбца & "] FROM [" & имяТаблицы & "] ORDER BY [" & имяСтолбца & "]", БД.подключение_кБазе)
        Dim reader As OleDbDataReader = command.ExecuteReader

        While reader.Read
            coll.Add(ПутьБД() & reader.Item(0).ToString)
        End While

        reader.Close()
        command.Dispose()
        имяТаблицы = "ОШИБКА СКАНИРОВАНИЯ - неизвестный кластер"
        command = New OleDbCommand("SELECT DISTINCT [" & имяСтолбца & "] FROM [" & имяТаблицы & "] ORDER BY [" & имяСтолбца & "]", БД.подключение_кБазе)
        reader = command.ExecuteReader

        While reader.Read
            coll.Add(ПутьБД() & reader.Item(0).ToString)
        End While

        reader.Close()
        command.Dispose()

        Return coll
    End Function

    ''' <summary>
    ''' The table and column names are wrapped in brackets, so names containing spaces work. Results
    ''' come back as text, sorted and distinct.
    ''' </summary>
    Public Function ПрочестьУникальныеЗначения(имяТаблицы As String, имяСтолбца As String) As ArrayList
        Dim coll As New ArrayList

        Dim command As New OleDbCommand("SELECT DISTINCT [" & имяСтолбца & "] FROM [" & имяТаблицы & "] ORDER BY [" & имяСтолбца & "]", БД.подключение_кБазе)
        Dim reader As OleDbDataReader = command.ExecuteReader

        While reader.Read
            coll.Add(reader.Item(0).ToString)
        End While

        reader.Close()
        command.Dispose()

        Return coll
    End Function

    ''' <summary>
    ''' where is inserted as raw SQL text. The first error closes and reopens the database and resumes
    ''' at L1, repeating the whole query once; a second error goes to the caller.
    ''' </summary>
    Public Function ПосчитатьКоличествоСтрок(таблица As String, where As String, номерЗапроса As String) As Integer
        ' Marks that the single reconnect has already happened, so the error handler can tell a
        ' first failure from a second.
        Dim переподключено As Boolean = False
L1:     On Error GoTo L0
        Dim команда As New OleDbCommand("SELECT COUNT(*) FROM [" & таблица & "] WHERE " & where, подключение_кБазе)
        Dim читалка As OleDbDataReader = команда.ExecuteReader
        Dim результат As Integer = 0
        ' COUNT is read as text and implicitly converted to Integer on assignment. It stays 0 if
        ' no row is read.
        If читалка.Read Then
            результат = читалка.Item(0).ToString
        End If
        читалка.Close()
        команда.Dispose()

        Return результат

' Err.GetException rethrows the current error to the caller.
L0:     If переподключено Then Throw Err.GetException()
        переподключено = True
        БазаДанныхОтключена()
        БазаДанныхПодключена()
        Resume L1
    End Function

    ''' <summary>
    ''' Closes and reopens the shared connection. The return values of both calls, including a
    ''' failed version check, are ignored.
    ''' </summary>
    Public Sub ПереподключитьБазу()
        БазаДанныхОтключена()
        БазаДанныхПодключена()
    End Sub

    Public Sub ДобавитьСтрокуПодстановок(таблица As String, имяКода As String, имяЗначения As String, код As String, значение As String)
        ' The table and column names are inserted without brackets, so any name containing spaces
        ' must come with its own brackets.
        Dim команда As New OleDbCommand("INSERT INTO " & таблица & "(" & имяКода & "," & имяЗначения & ") VALUES (?,?)", подключение_кБазе)
        команда.Parameters.AddWithValue("?", код & "")
        команда.Parameters.AddWithValue("?", значение & "")
        команда.ExecuteNonQuery()
        команда.Dispose()
    End Sub

    Public Sub ОчиститьТаблицуБазы(названиеТаблицы As String)
        ' DELETE * FROM is Jet SQL syntax. It removes every row but keeps the table.
        Dim удаление As New OleDbCommand("DELETE * FROM [" & названиеТаблицы & "]", подключение_кБазе)
        With удаление
            .ExecuteNonQuery()
            .Dispose()
        End With
    End Sub

#End Region

End Class
End Namespace
