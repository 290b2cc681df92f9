Namespace source
Public Class Cls_WR_MovingCoordinates
    ''' <summary>
    ''' ArrayLists are untyped; items come back as Object and need a cast.
    ''' </summary>
    Public Property GamerCodes As New ArrayList 'они же battleIDs отдельно от GamerMoves
    Public Property GamerMoves As New ArrayList
End Class
End Namespace
