Imports System.IO
Imports System.Data.OleDb

Namespace source
Module БД_объектов

    Dim файл_бд_объектов As String = ""                         ' Путь к файлу базы
    ''' <summary>
    ''' This is built at module load with an empty file path. Only a successful НазначитьБД_объектов
    ''' or Назначить_иПодключить_БД_объектов call swaps in a connection to a real file.
    ''' </summary>
    Friend подключение_к_бд_объектов As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & файл_бд_объектов)  ' Подключение

    ''' <summary>
    ''' Проверяет существует ли файл базы объектов
    ''' </summary>
    Public Function БД_объектовДоступна() As Boolean

        Return File.Exists(файл_бд_объектов)

    End Function

    ''' <summary>
    ''' Подключение к БД_объектов
    ''' </summary>
    Public Function БД_объектовПодключена() As Boolean

        ' Если файл базы существует
        If БД_объектовДоступна() Then
            Try
                ' Подключаемся к базе
                подключение_к_бд_объектов.Open()
                Return True
            Catch ex As Exception
                MsgBox("Ошибка: " & ex.ToString, MsgBoxStyle.Exclamation)
                Return False
            End Try
        Else
            ' Если файл базы не найден и его путь не был назначен
            If Len(файл_бд_объектов) = 0 Then
                MsgBox("Ошибка: файл базы объектов не подключен" & vbNewLine & файл_бд_объектов, MsgBoxStyle.Exclamation)
            Else
                MsgBox("Ошибка: файл базы недоступен" & vbNewLine & файл_бд_объектов, MsgBoxStyle.Exclamation)
            End If
            Return False
        End If

    End Function

    ''' <summary>
    ''' Отключение от БД_объектов
    ''' </summary>
    Public Function БД_объектовОтключена() As Boolean

        Try
            подключение_к_бд_объектов.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Возврашает путь БД объектов
    ''' </summary>
    Public Function ПутьБД_объектов() As String

        ' FileInfo rejects an empty path, so a database file must already be assigned.
        Dim info As New FileInfo(файл_бд_объектов)
        Return info.DirectoryName

    End Function

    ''' <summary>
    ''' Изменяем значение переменной файла базы и подключение к ней
    ''' </summary>
    Public Sub НазначитьБД_объектов(файлБД As String)

        ' Если такой файл действительно существует 
        If File.Exists(файлБД) Then
            ' Изменяем значение переменной файла базы
            файл_бд_объектов = файлБД
            ' Изменяем подключение к новому файлу
            подключение_к_бд_объектов = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & файл_бд_объектов)
        End If

    End Sub

    ''' <summary>
    ''' If файлБД does not exist, the previous path and connection are kept and that earlier file is
    ''' connected instead.
    ''' </summary>
    Function Назначить_иПодключить_БД_объектов(файлБД As String) As Boolean

        ' Если такой файл действительно существует 
        If File.Exists(файлБД) Then
            ' Изменяем значение переменной файла базы
            файл_бд_объектов = файлБД
            ' Изменяем подключение к новому файлу
            подключение_к_бд_объектов = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & файл_бд_объектов)
        End If

        Return БД_объектовПодключена()

    End Function

End Module
End Namespace
