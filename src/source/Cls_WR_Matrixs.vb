' Holds string-to-string lookup tables for one replay: wgId to battle id and back, nickname to
' battle id, wgId to cluster, and collections keyed by typeCompDescr and vehicleType.
Namespace source
Public Class Cls_WR_Matrixs
    Public Property WgId_BattleId As New Dictionary(Of String, String)
    Public Property BattleId_WgId As New Dictionary(Of String, String)
    Public Property Nickname_BattleId As New Dictionary(Of String, String) 'ник-->BattlId.PlayerId
    Public Property WgId_Cluster As New Dictionary(Of String, String)
    'нужно знать соответствие идентификаторов игроков battleId и wgId
    Public Property CollectionOf_typeCompDescr As New Dictionary(Of String, String)
    Public Property CollectionOf_vehicleType As New Dictionary(Of String, String)
End Class
End Namespace
