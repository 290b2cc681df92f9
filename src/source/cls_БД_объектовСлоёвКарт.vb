Imports System.Data.OleDb

Namespace source
Public Class cls_БД_объектовСлоёвКарт

    ''' <summary>
    ''' Проверяем наличие ключа карты в базе
    ''' </summary>
    Public Function Ключ_КартаТипБоя_УжеЕстьвБазе(кодКарты As String, типБоя As String) As Boolean

        ' The key is "map|mode": map A with mode B is stored as "A|B". If either part contains
        ' "|", two different pairs can map to the same key.
        Dim ключ As String = кодКарты & "|" & типБоя

        ' Проверяем подключена ли базаv объектов
        If CInt(БД_объектов.подключение_к_бд_объектов.State) <> 1 Then
            ' Подключаем базу объектов
            БД_объектов.подключение_к_бд_объектов.Open()
        End If

        Dim повторено As Boolean = False

START:  ' Проверяем существует ли такой ключ в базе

        Try
            Dim listCmd_Test As New OleDbCommand("SELECT COUNT(*) FROM [объекты] WHERE [ключ] = ?", БД_объектов.подключение_к_бд_объектов)
            listCmd_Test.Parameters.AddWithValue("?", ключ)
            Dim listReader_Test As OleDbDataReader = listCmd_Test.ExecuteReader
            Dim ПрочитанныеДанныеИзБазы As String = ""
            If listReader_Test.Read Then
                ПрочитанныеДанныеИзБазы = listReader_Test.Item(0).ToString
            End If
            listReader_Test.Close()
            listCmd_Test.Dispose()

            ' COUNT(*) comes back as text, so "1" and "0" are compared as strings.
            Select Case ПрочитанныеДанныеИзБазы
                Case "1"
                    ' Ключ есть в базе
                    Return True
                Case "0"
                    ' Ключа нет в базе
                    Return False
                ' A count above 1 means duplicate keys; the key is then reported as present.
                Case Else
                    ' Выбирается сразу колличество строк с таким ключом. 
                    ' Теоретически их должно быть ноль или одна. 
                    ' Если выбрался ключ больше единицы, значит что-то пошло не так, и в базе скопились дубликаты
                    If Val(ПрочитанныеДанныеИзБазы) > 1 Then Return True
            End Select

        Catch ex As Exception
            ' Any error shows the message, closes the connection, waits one second, reopens it and
            ' runs the query again from START once; a second error is rethrown.
            MsgBox("Ошибка!" & vbNewLine & ex.ToString)
            If повторено Then Throw
            повторено = True
            БД_объектов.подключение_к_бд_объектов.Close()
            System.Threading.Thread.Sleep(1000)
            БД_объектов.подключение_к_бд_объектов.Open()
            GoTo START
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Записываем строку точек в БД
    ''' </summary>
    Public Sub ЗаписатьСтрокуОбъектов_в_БД(кодКарты As String, типБоя As String, строкаОбъектов As String)

        Dim ser_For_Insert As String = ""
        Dim ключ As String = кодКарты & "|" & типБоя

        ser_For_Insert = ser_For_Insert & "[кодКарты] = ?"
        ser_For_Insert = ser_For_Insert & ", [типБоя] = ?"
        ser_For_Insert = ser_For_Insert & ", [строкаОбъектов] = ?"

        ' This is an UPDATE only, so nothing changes unless ДобавитьКлюч_КартаТипБоя has already
        ' inserted the key row.
        Dim cmdInsert As New OleDbCommand("UPDATE [объекты] SET " & ser_For_Insert & "  WHERE [ключ] = ?", БД_объектов.подключение_к_бд_объектов)
        ' OleDb binds "?" by position, so the Add order must match the SET list first and then the
        ' WHERE key.
        cmdInsert.Parameters.AddWithValue("?", If(кодКарты, ""))
        cmdInsert.Parameters.AddWithValue("?", If(типБоя, ""))
        ' The type is set explicitly as LongVarWChar, not inferred, so long object strings bind as
        ' a memo value.
        cmdInsert.Parameters.Add("?", OleDbType.LongVarWChar).Value = If(строкаОбъектов, "")
        cmdInsert.Parameters.AddWithValue("?", ключ)
        cmdInsert.ExecuteNonQuery()
        cmdInsert.Dispose()

    End Sub

    ''' <summary>
    ''' Добавление ключа карты и типаБоя в базу.
    ''' </summary>
    Public Sub ДобавитьКлюч_КартаТипБоя(кодКарты As String, типБоя As String)

        Dim ключ As String = кодКарты & "|" & типБоя

        ' Only the key column is filled here; the other columns are set later by the UPDATE. No
        ' existence check is made, so a repeated call adds a duplicate row.
        Dim cmdInsert As New OleDbCommand("INSERT INTO объекты(ключ) VALUES (?)", БД_объектов.подключение_к_бд_объектов)
        cmdInsert.Parameters.AddWithValue("?", ключ)
        cmdInsert.ExecuteNonQuery()
        cmdInsert.Dispose()

    End Sub

    ''' <summary>
    ''' Достаём строку объектов из базы.
    ''' </summary>
    Public Function ПолучитьСтрокуОбъектовПоКлючу_КартаТипБоя(кодКарты As String, типБоя As String) As String

        Dim ключ As String = кодКарты & "|" & типБоя

        ' Проверяем существует ли такой ключ в базе
        Dim listCmd_Test As New OleDbCommand("SELECT [строкаОбъектов] FROM [объекты] WHERE [ключ] = ?", БД_объектов.подключение_к_бд_объектов)
        listCmd_Test.Parameters.AddWithValue("?", ключ)
        Dim listReader_Test As OleDbDataReader = listCmd_Test.ExecuteReader
        Dim ПрочитанныеДанныеИзБазы As String = ""
        If listReader_Test.Read Then
            ПрочитанныеДанныеИзБазы = listReader_Test.Item(0).ToString
        End If
        listReader_Test.Close()
        listCmd_Test.Dispose()

        ' An empty string comes back both when the key is missing and when the column is NULL,
        ' since DBNull.ToString gives "".
        Return ПрочитанныеДанныеИзБазы

    End Function

End Class
End Namespace
