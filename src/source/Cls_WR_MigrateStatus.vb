' Stores a set of Integer counters, each starting at zero, and two Boolean flags starting False;
' the class has no logic, so nothing here reads or changes them. One instance is created with each
' Cls_WR__CurrentReplay and is reached through its MigrateStatus property.
Namespace source
Public Class Cls_WR_MigrateStatus
    ''' <summary>
    ''' Names follow a section, a block number and an optional sub-part, such as
    ''' CommonTags_Block1_common.
    ''' </summary>
    Public Property CommonTags_Block0 As Integer = 0
    Public Property CommonTags_Block0_serverSettings As Integer = 0
    Public Property CommonTags_Block1 As Integer = 0
    Public Property CommonTags_Block1_personal_avatar As Integer = 0
    Public Property CommonTags_Block1_common As Integer = 0


    Public Property TeamsHealth_Block1_common_teamHealth As Integer = 0
    Public Property Gamers_Block0_vehicles As Integer = 0

    Public Property Gamers_Block1_vehicles As Integer = 0
    Public Property Gamers_Block1_vehicles_RollOutCount As Integer = 0
    Public Property WgId_BattleId_Matrix As Integer = 0
    Public Property Gamers_Block1_avatars As Integer = 0
    Public Property Gamers_Block1_players As Integer = 0
    Public Property Gamers_Block1_personal_dossierPopUps As Integer = 0
    Public Property Gamers_Block1_vehicles_achievements As Integer = 0

    Public Property Gamers_Block2_battleId_ENDtags As Integer = 0
    Public Property Gamers_Block2_battleId_badges As Integer = 0
    Public Property Gamers_Block2_battleId_frags As Integer = 0

    ''' <summary>
    ''' Unlike the counters, this and GorgeousOldBlock3 are yes-or-no flags.
    ''' </summary>
    Public Property МножественныеМашиныНевозможны As Boolean = False

    Public Property GorgeousOldBlock3 As Boolean = False
End Class
End Namespace
