' Gathers every part of one replay into a single object. Each property is created together with
' the instance, so nested members can be reached without null checks unless a caller assigns
' Nothing through a public setter.
Namespace source
Public Class Cls_WR__CurrentReplay
    Public Property Arena As Cls_WR_Arena = New Cls_WR_Arena
    Public Property Author As Cls_WR_Author = New Cls_WR_Author
    Public Property BinaryPart As Cls_WR_BinaryPart = New Cls_WR_BinaryPart
    Public Property ClientVersion As Cls_WR_ClientVersion = New Cls_WR_ClientVersion
    Public Property CommonInfo As Cls_WR_CommonInfo = New Cls_WR_CommonInfo
    ''' <summary>
    ''' CommonTags starts as an empty string-to-string dictionary, and JsonStrings starts as an
    ''' empty list.
    ''' </summary>
    Public Property CommonTags As Dictionary(Of String, String) = New Dictionary(Of String, String)
    Public Property FileOnHdd As Cls_WR_FileOnHdd = New Cls_WR_FileOnHdd
    Public Property JsonStrings As List(Of String) = New List(Of String)
    Public Property Matrix As Cls_WR_Matrixs = New Cls_WR_Matrixs
    Public Property MigrateStatus As Cls_WR_MigrateStatus = New Cls_WR_MigrateStatus
    Public Property MovingCoordinates As Cls_WR_MovingCoordinates = New Cls_WR_MovingCoordinates


    Public Property RollResult As Cls_WR_RollResult = New Cls_WR_RollResult


    Public Property UI_Prefs As Cls_WR_UI_Prefs = New Cls_WR_UI_Prefs

End Class
End Namespace
