Namespace source
''' <summary>
''' The replay that every screen shows, and the reader that fills it from a .wotreplay file.
''' </summary>
Public Module Mod_MyReplays

    Public Property ThisReplay As New Cls_WR__CurrentReplay
    ''' <summary>The parsed JSON blocks of ThisReplay: 0 is the header, 1 the battle results.</summary>
    Public Property ReplayObjects As New List(Of ДжейсонОбъект)

    Public Sub ПрочестьФайлКакРеплей(путь As String, режим As String)
        ThisReplay = New Cls_WR__CurrentReplay
        ReplayObjects = New List(Of ДжейсонОбъект)
        ThisReplay.FileOnHdd.ThisIsReplay = False
    End Sub

    ''' <summary>The standard file name stem of the game: date-time_vehicle_map.</summary>
    Public Function Get_StandartWgName() As String
        Return ""
    End Function

End Module
End Namespace
