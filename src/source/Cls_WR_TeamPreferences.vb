' Stores one team's settings; both lists start empty rather than Nothing, and КоличествоХитПойнтов
' defaults to zero.
Namespace source
Public Class Cls_WR_TeamPreferences
    Public Property Задача As String = "" '"/c \d blogger"
    Public Property КодБлогера As String = "" '"nickname"
    Public Property Страна As List(Of String) = New List(Of String) '"country"

    Public Property КоличествоХитПойнтов As Integer
    Public Property ИгрокиЭтойКоманды As List(Of String) = New List(Of String) '"nicknames": "somePlayer ; anotherPlayer"
End Class
End Namespace
