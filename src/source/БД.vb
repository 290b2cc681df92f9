' Holds the single module-wide OleDb connection to a Jet database file that the other database
' code shares. НазначитьБД must set an existing file before БазаДанныхПодключена can open it.
' Opening also checks the Версия table, and the connection is closed again unless the stored
' version equals the expected one. ПутьБД gives the file's folder, which callers use as a prefix
' for stored relative paths.
Imports System.Data.OleDb

Namespace source
Module БД
    Private базаДанных As String = ""
    ''' <summary>
    ''' Until НазначитьБД runs, this connection has an empty Data Source and cannot open a file.
    ''' </summary>
    Friend подключение_кБазе As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & базаДанных)

    Public Function БазаДанныхДоступна() As Boolean
        If System.IO.File.Exists(базаДанных) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the file exists, opens, and reports the expected version. On every
    ''' failure path it shows a message and leaves the connection closed.
    ''' </summary>
    Public Function БазаДанныхПодключена() As Boolean
        If БазаДанныхДоступна() Then
            Try
                подключение_кБазе.Open()
                System.Threading.Thread.Sleep(200)

                'версия базы
                Dim версия_теперь As Integer = ПолучитьВерсиюТекущейБД()
                If dev_актуальнаяВерсияБД_дляСканированияРеплеев <> версия_теперь Then
                    MsgBox("Ошибка: требуется БД версии " & dev_актуальнаяВерсияБД_дляСканированияРеплеев & " " & "(подключась версия " & версия_теперь & ")", MsgBoxStyle.Exclamation)
                    подключение_кБазе.Close()
                    Return False
                End If
                Return True
            Catch ex As Exception
                MsgBox("Ошибка: " & ex.ToString, MsgBoxStyle.Exclamation)
                подключение_кБазе.Close()
                Return False
            End Try
        ElseIf Len(базаДанных) = 0 Then
            MsgBox("Ошибка: файл базы ""replays.mdb"" не подключен" & vbNewLine & базаДанных, MsgBoxStyle.Exclamation)
            Return False
        Else
            MsgBox("Ошибка: файл базы недоступен" & vbNewLine & базаДанных, MsgBoxStyle.Exclamation)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads every row of the Версия column but uses only the first, and returns 0 when the table
    ''' is empty.
    ''' </summary>
    Public Function ПолучитьВерсиюТекущейБД() As Integer
        Dim состояние_базы = подключение_кБазе.State
        If состояние_базы <> ConnectionState.Open Then
            подключение_кБазе.Open()
        End If

        Dim массив As New ArrayList

        Dim имяТаблицы As String = "Версия"
        Dim имяСтолбца As String = "Версия"

        Dim комманда As New OleDbCommand("SELECT [" & имяСтолбца & "] FROM [" & имяТаблицы & "]", подключение_кБазе)
        Dim читалка As OleDbDataReader = комманда.ExecuteReader
        While читалка.Read
            массив.Add(читалка.Item(0).ToString)
        End While
        читалка.Close()
        комманда.Dispose()

        If массив.Count > 0 Then
            Return CInt(массив(0))
        Else
            Return 0
        End If
    End Function

    Public Function БазаДанныхОтключена() As Boolean
        Try
            подключение_кБазе.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' FileInfo throws an ArgumentException for an empty path, so this needs a file to be assigned
    ''' first.
    ''' </summary>
    Public Function ПутьБД() As String
        Dim ИнфоБД As New System.IO.FileInfo(базаДанных)
        Return ИнфоБД.DirectoryName
    End Function

    ''' <summary>
    ''' A path whose file does not exist is ignored, keeping the previous file and connection.
    ''' Otherwise a new connection object replaces the old one.
    ''' </summary>
    Public Sub НазначитьБД(файлБД As String)
        If System.IO.File.Exists(файлБД) Then
            базаДанных = файлБД
            подключение_кБазе = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & базаДанных)
        End If
    End Sub


End Module
End Namespace
