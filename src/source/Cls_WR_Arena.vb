' Holds one battle's players, keyed by id, together with team, roll, server and map settings.
' ЗаписатьУбийц cross-links kills: for each vehicle whose tags name a killer, it stores the death
' reason on the victim and records the pair in both the victim's and the killer's result. Every
' killer id found in the tags must already be a key in Gamers, because the killer's entry is read
' directly.
Namespace source
Public Class Cls_WR_Arena
    Public Property Gamers As New Dictionary(Of String, Cls_WR_Gamer) 'id-шники игроков как ключ
    Public Property TeamPrefs As New Dictionary(Of String, Cls_WR_TeamPreferences)
    Public Property RollPrefs As New Cls_WR_RollPreferences
    Public Property RollDate As New Cls_WR_RollDate
    Public Property ServerPrefs As New Cls_WR_ServerPreferences
    Public Property MapPrefs As New Cls_WR_MapPreferences
    Public Sub ЗаписатьУбийц()
        For Each WgId In Gamers.Keys
            For Each Key In Gamers(WgId).Vehicles.Keys
                If Gamers(WgId).Vehicles(Key).Tags.ContainsKey("killerID") Then
                    Dim CellK As String = Gamers(WgId).Vehicles(Key).Tags("killerID")
                    ' An empty or one-character killerID is skipped, so nothing is recorded for
                    ' that vehicle.
                    If CellK.Count < 2 Then
                        Continue For
                    End If
                    Dim Reason As String = "-1"
                    If Gamers(WgId).Vehicles(Key).Tags.ContainsKey("deathReason") Then
                        Reason = Gamers(WgId).Vehicles(Key).Tags("deathReason")
                        ' CInt needs a numeric deathReason tag. Each reason is stored once per
                        ' player, even when several vehicles share it.
                        If Not Gamers(WgId).Result.ПричинаУничтожения.Contains(CInt(Reason)) Then
                            Gamers(WgId).Result.ПричинаУничтожения.Add(CInt(Reason))

                        End If
                    End If
                    '"-1" - причина уничтожения неизвестна, запись deathReason отсутствует
                    If Not Gamers(WgId).Result.УбившиеЭтогоИгрока.ContainsKey(CellK) Then
                        ' Only the first vehicle that names a given killer sets the reason. Later
                        ' vehicles with the same killer are ignored here and in the killer's list.
                        Gamers(WgId).Result.УбившиеЭтогоИгрока.Add(CellK, Reason)
                    End If
                    If Not Gamers(CellK).Result.УбитыеЭтимИгроком.ContainsKey(WgId) Then
                        Gamers(CellK).Result.УбитыеЭтимИгроком.Add(WgId, Reason)
                    End If
                End If
            Next
        Next

    End Sub
End Class
End Namespace
