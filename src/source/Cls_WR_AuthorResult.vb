Namespace source
Public Class Cls_WR_AuthorResult

    ''' <summary> Определяет, был ли взят Знак классности </summary>
    Property ПолученаОтметка As Integer = -1

    ''' <summary>
    ''' -1 means no grade was set, and the description then stays "".
    ''' </summary>
    Private _ПолученаСтепень As Integer = -1

    ''' <summary> Степень Знака классности </summary>
    Property ПолученаСтепень As Integer
        Get
            Return _ПолученаСтепень
        End Get
        Set
            _ПолученаСтепень = Value
            ' Grades map in reverse: 1 gives «3 степень» and 4 gives «Мастер». Values outside 1..4
            ' leave the previous description unchanged.
            Select Case _ПолученаСтепень
                Case 1 : ПолученаСтепеньОписание = "Знак классности «3 степень»"
                Case 2 : ПолученаСтепеньОписание = "Знак классности «2 степень»"
                Case 3 : ПолученаСтепеньОписание = "Знак классности «1 степень»"
                Case 4 : ПолученаСтепеньОписание = "Знак классности «Мастер»"
            End Select
        End Set
    End Property

    ''' <summary> Описание Знака классности по степени </summary>
    Property ПолученаСтепеньОписание As String = ""

    ''' <summary> Определяет, был ли взят Знак классности ВПЕРВЫЕ </summary>
    Property ПолученаСтепеньВпервые As Boolean = False

End Class
End Namespace
