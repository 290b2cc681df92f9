' Holds identifying strings, a list of strings and a nested result object, with no behaviour of
' its own.
Namespace source
Public Class Cls_WR_Author
    Public Property BattleId As String = ""
    Public Property Team As String = ""
    Public Property SquadId As String = ""
    ''' <summary>
    ''' Created empty with each new instance.
    ''' </summary>
    Public Property Squaders As New List(Of String)
	Public Property WgId As String = ""
	Public Property НацияДляОтметок As String = ""
	Public Property typeCompDescr As String = ""
	Public Property Result As New Cls_WR_AuthorResult
End Class
End Namespace
