' Stand-in for Windows Management Instrumentation (System.Management), which Mono does not have.
' It holds only the members the program calls: a searcher for "SELECT * FROM Win32_Process" whose
' Get lists this machine's running processes, and each process's "ExecutablePath". The path is read
' from /proc: a process that Mono runs gives the program file it was started with (the first
' argument after Mono's own options, made absolute against the process's folder), any other gives
' its executable; a process that cannot be read gives Nothing, as WMI does.

Namespace System.Management

    Public Class ManagementObjectSearcher
        Implements IDisposable

        Private ReadOnly Запрос As String

        Public Sub New(queryString As String)
            Запрос = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If Not Text.RegularExpressions.Regex.IsMatch(Запрос, "^\s*SELECT\s+\*\s+FROM\s+Win32_Process\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New NotSupportedException("Only ""SELECT * FROM Win32_Process"" is answered: " & Запрос)
            End If
            Dim процессы As New List(Of ManagementObject)
            For Each процесс In Diagnostics.Process.GetProcesses()
                Dim свойства As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                    {"ExecutablePath", ПутьПрограммы(процесс.Id)}}
                процессы.Add(New ManagementObject(свойства))
            Next
            Return New ManagementObjectCollection(процессы)
        End Function

        Private Declare Function readlink Lib "libc" (путь As String, буфер As Byte(), размер As IntPtr) As IntPtr

        Private Shared Function Ссылка(путь As String) As String
            Dim буфер(4095) As Byte
            Dim длина As Integer = readlink(путь, буфер, New IntPtr(буфер.Length)).ToInt32()
            Return If(длина < 0, Nothing, Text.Encoding.UTF8.GetString(буфер, 0, длина))
        End Function

        Private Shared Function ПутьПрограммы(номер As Integer) As String
            Dim папка As String = "/proc/" & номер
            Dim программа As String = Ссылка(папка & "/exe")
            If программа Is Nothing OrElse Not IO.Path.GetFileName(программа).StartsWith("mono") Then Return программа
            Try
                Dim аргументы() As String = IO.File.ReadAllText(папка & "/cmdline").Split(ChrW(0))
                For i = 1 To аргументы.Length - 1
                    If аргументы(i) <> "" AndAlso Not аргументы(i).StartsWith("-") Then
                        Return If(IO.Path.IsPathRooted(аргументы(i)), аргументы(i), IO.Path.Combine(Ссылка(папка & "/cwd"), аргументы(i)))
                    End If
                Next
            Catch ex As Exception
                ' The process ended meanwhile.
                Return Nothing
            End Try
            Return программа
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject), IDisposable

        Private ReadOnly Объекты As List(Of ManagementObject)

        Friend Sub New(объекты As List(Of ManagementObject))
            Me.Объекты = объекты
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return Объекты.GetEnumerator()
        End Function

        Private Function GetEnumerator_() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Объекты.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Implements IDisposable

        Private ReadOnly Свойства As Dictionary(Of String, Object)

        Friend Sub New(свойства As Dictionary(Of String, Object))
            Me.Свойства = свойства
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Свойства(propertyName)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
