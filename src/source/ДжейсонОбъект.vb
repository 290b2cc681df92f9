' Holds a parsed JSON-like object as named string values, nested objects, and integer-indexed
' lists of strings, string maps or objects; trees nest through ДжейсонОбъект itself.
Namespace source

Public Class ДжейсонОбъект

    ''' <summary>
    ''' Every property starts as an empty dictionary.
    ''' </summary>
    Public Property Кортежи() As New Dictionary(Of String, String)

    Public Property ПеречисленияДвойные() As New Dictionary(Of String, IDictionary(Of Integer, IDictionary(Of Integer, String)))
    Public Property ПеречисленияОбъектов() As New Dictionary(Of String, IDictionary(Of Integer, ДжейсонОбъект))
    Public Property ПеречисленияПростые() As New Dictionary(Of String, IDictionary(Of Integer, String))
    Public Property Пре_Перечисления() As New Dictionary(Of String, String)

    Public Property Пре_Словари() As New Dictionary(Of String, String)
    Public Property Словари() As New Dictionary(Of String, ДжейсонОбъект)

End Class
End Namespace
