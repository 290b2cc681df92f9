' Keeps two in-memory bitmap caches keyed by image file name: a long-lived common set loaded from
' a fixed name list, and a per-replay set built from names queued while a replay is processed.
' Callers queue names with AddPicToQueue and then call ЗаписатьКартинкиРеплеяВКеш. That call loads
' the common set first if it has not been loaded yet, swaps in a fresh replay dictionary from
' Cls_GetBitmap.ByList and empties the queue. Both loads hand the same NotExistsPics list to
' ByList, so that list is state shared across common and replay loads. ОчиститьКешОбщихКартинок
' rebuilds the common set on demand.
Option Explicit On
Option Strict On
Imports System.Drawing.Image

Namespace source
Module Mod_PictureCashe
    ''' <summary>
    ''' Common images, filled from whatever ByList returns for ОбщиеКартинки. Each load replaces the
    ''' whole dictionary object rather than refilling it, so code that kept a reference to an
    ''' earlier instance still holds the old object.
    ''' </summary>
    Public Property PictureCasher As Dictionary(Of String, Bitmap) = New Dictionary(Of String, Bitmap)
    ''' <summary>
    ''' Images for the replay currently being processed. ЗаписатьКартинкиРеплеяВКеш empties the
    ''' existing dictionary before replacing it, so an outside reference to the previous instance
    ''' ends up empty rather than showing the previous replay's images.
    ''' </summary>
    Public CurrentReplayPicsCasher As Dictionary(Of String, Bitmap) = New Dictionary(Of String, Bitmap)
    ''' <summary>
    ''' Passed to every ByList call in this module, for both common and replay loads. Nothing here
    ''' ever clears it, so whatever ByList adds stays for the life of the process, including across
    ''' ОчиститьКешОбщихКартинок.
    ''' </summary>
    Public NotExistsPics As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Names waiting to be loaded for the next replay. They are kept in the order first queued,
    ''' without duplicates, and the list is emptied after each replay load.
    ''' </summary>
    Public CurrentReplayPicsQueue As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Starts True so that the first replay load also loads the common images.
    ''' ОчиститьКешОбщихКартинок sets it back to True only for the moment before it reloads.
    ''' </summary>
    Private Property PictureCasherEmpty As Boolean = True

    ''' <summary>
    ''' Fixed file-name list that ЗаписатьОбщиеКартинкиВКеш passes to ByList to build the common
    ''' cache. It includes the bob2020 and bob2021 blogger images. ПолучитьКартинкуБлогера2020 and
    ''' ПолучитьКартинкуБлогера2021 in Mod_Глобальный load those images again through FromSource
    ''' instead of reading this cache.
    ''' </summary>
    Private ReadOnly ОбщиеКартинки As List(Of String) =
        New List(Of String) From {
            "flag_china.jpg",
            "flag_czech.jpg",
            "flag_france.jpg",
            "flag_germany.jpg",
            "flag_italy.jpg",
            "flag_japan.jpg",
            "flag_poland.jpg",
            "flag_sweden.jpg",
            "flag_uk.jpg",
            "flag_usa.jpg",
            "flag_ussr.jpg",
            "list_fl_rank0.png",
            "list_fl_rank1.png",
            "list_fl_rank2.png",
            "list_fl_rank3.png",
            "list_fl_rank4.png",
            "list_fl_rank5.png",
            "platoon_0.png",
            "squad_gold_1.png",
            "squad_gold_10.png",
            "squad_gold_11.png",
            "squad_gold_12.png",
            "squad_gold_13.png",
            "squad_gold_14.png",
            "squad_gold_2.png",
            "squad_gold_3.png",
            "squad_gold_4.png",
            "squad_gold_5.png",
            "squad_gold_6.png",
            "squad_gold_7.png",
            "squad_gold_8.png",
            "squad_gold_9.png",
            "squad_silver_1.png",
            "squad_silver_10.png",
            "squad_silver_11.png",
            "squad_silver_12.png",
            "squad_silver_13.png",
            "squad_silver_14.png",
            "squad_silver_2.png",
            "squad_silver_3.png",
            "squad_silver_4.png",
            "squad_silver_5.png",
            "squad_silver_6.png",
            "squad_silver_7.png",
            "squad_silver_8.png",
            "squad_silver_9.png",
            "vehicle_fl_rank0.png",
            "vehicle_fl_rank1.png",
            "vehicle_fl_rank2.png",
            "vehicle_fl_rank3.png",
            "vehicle_fl_rank4.png",
            "vehicle_fl_rank5.png",
            "ui_badge_highlights_aquamarine.png",
            "ui_badge_highlights_gold.png",
            "ui_badge_highlights_green.png",
            "ui_badge_highlights_red.png",
            "ui_badge_highlights_violet.png",
            "ui_battleResult_anonim.png",
            "ui_battleResult_rangi2017.png",
            "ui_battleResult_rangi2018.png",
            "ui_battleResult_rangi2019.png",
            "ui_battleResult_veh_lt_ally.png",
            "ui_battleResult_veh_lt_ally_small.png",
            "ui_battleResult_veh_lt_enemy.png",
            "ui_battleResult_veh_lt_enemy_small.png",
            "ui_battleResult_veh_pt_ally.png",
            "ui_battleResult_veh_pt_ally_small.png",
            "ui_battleResult_veh_pt_enemy.png",
            "ui_battleResult_veh_pt_enemy_small.png",
            "ui_battleResult_veh_sau_ally.png",
            "ui_battleResult_veh_sau_ally_small.png",
            "ui_battleResult_veh_sau_enemy.png",
            "ui_battleResult_veh_sau_enemy_small.png",
            "ui_battleResult_veh_st_ally.png",
            "ui_battleResult_veh_st_ally_small.png",
            "ui_battleResult_veh_st_enemy.png",
            "ui_battleResult_veh_st_enemy_small.png",
            "ui_battleResult_veh_tt_ally.png",
            "ui_battleResult_veh_tt_ally_small.png",
            "ui_battleResult_veh_tt_enemy.png",
            "ui_battleResult_veh_tt_enemy_small.png",
            "ui_chronicle_deathReason_0.png",
            "ui_chronicle_deathReason_1.png",
            "ui_chronicle_deathReason_2.png",
            "ui_chronicle_deathReason_3.png",
            "ui_chronicle_deathReason_5.png",
            "ui_chronicle_deathReason_7.png",
            "ui_chronicle_death_ally_gray.png",
            "ui_chronicle_death_ally_team.png",
            "ui_chronicle_death_enemy_gray.png",
            "ui_chronicle_death_enemy_team.png",
            "ui_chronicle_win_to_ally.png",
            "ui_chronicle_win_to_enemy.png",
            "ui_commonResult_bob2020_blogger1.png",
            "ui_commonResult_bob2020_blogger2.png",
            "ui_commonResult_bob2020_blogger3.png",
            "ui_commonResult_bob2020_blogger4.png",
            "ui_commonResult_bob2020_blogger5.png",
            "ui_commonResult_bob2020_blogger6.png",
            "ui_commonResult_bob2020_blogger7.png",
            "ui_commonResult_bob2020_blogger8.png",
            "ui_commonResult_bob2021_blogger1.png",
            "ui_commonResult_bob2021_blogger10.png",
            "ui_commonResult_bob2021_blogger11.png",
            "ui_commonResult_bob2021_blogger12.png",
            "ui_commonResult_bob2021_blogger13.png",
            "ui_commonResult_bob2021_blogger14.png",
            "ui_commonResult_bob2021_blogger2.png",
            "ui_commonResult_bob2021_blogger3.png",
            "ui_commonResult_bob2021_blogger4.png",
            "ui_commonResult_bob2021_blogger5.png",
            "ui_commonResult_bob2021_blogger6.png",
            "ui_commonResult_bob2021_blogger7.png",
            "ui_commonResult_bob2021_blogger8.png",
            "ui_commonResult_bob2021_blogger9.png",
            "ui_commonResult_number_back.png",
            "ui_commonResult_one_pix_line.png",
            "ui_commonResult_premiumPlate.png",
            "ui_commonResult_red_fog.png",
            "ui_commonResult_resultPlate.png",
            "ui_commonResult_two_black_lines.png",
            "ui_commonResult_two_black_lines_2.png",
            "ui_main_achiev_expa.png",
            "ui_main_achiev_silver.png",
            "ui_main_armor.png",
            "ui_main_armor_sepia.png",
            "ui_main_assist.png",
            "ui_main_assist_sepia.png",
            "ui_main_cluster_asia.png",
            "ui_main_cluster_australia.png",
            "ui_main_cluster_china.png",
            "ui_main_cluster_eu.png",
            "ui_main_cluster_pl.png",
            "ui_main_cluster_ru.png",
            "ui_main_cluster_sandbox.png",
            "ui_main_cluster_test.png",
            "ui_main_cluster_usa.png",
            "ui_main_crits.png",
            "ui_main_crits_sepia.png",
            "ui_main_damage.png",
            "ui_main_damage_sepia.png",
            "ui_main_kill.png",
            "ui_main_kill_sepia.png",
            "ui_main_player_back.png",
            "ui_main_result_creditsNo.png",
            "ui_main_result_creditsYes.png",
            "ui_main_result_crystall.png",
            "ui_main_result_expMultyplier.png",
            "ui_main_result_expMultyplierNo.png",
            "ui_main_result_expNo.png",
            "ui_main_result_expYes.png",
            "ui_main_result_freeExpMultyplier.png",
            "ui_main_result_freeExpMultyplierNo.png",
            "ui_main_result_freeExpNo.png",
            "ui_main_result_freeExpYes.png",
            "ui_main_result_goldNo.png",
            "ui_main_result_goldYes.png",
            "ui_main_ribbonsArmour.png",
            "ui_main_ribbonsAssistSpot.png",
            "ui_main_ribbonsAssistTrack.png",
            "ui_main_ribbonsBurn.png",
            "ui_main_ribbonsCapture.png",
            "ui_main_ribbonsCrits.png",
            "ui_main_ribbonsDamage.png",
            "ui_main_ribbonsDefence.png",
            "ui_main_ribbonsKill.png",
            "ui_main_ribbonsRam.png",
            "ui_main_ribbonsSpotted.png",
            "ui_main_ribbon_defeat.png",
            "ui_main_ribbon_draw.png",
            "ui_main_ribbon_for_medal.png",
            "ui_main_ribbon_victory.png",
            "ui_main_spotted.png",
            "ui_main_spotted_sepia.png",
            "ui_main_stats_overlay.png",
            "ui_main_stun.png",
            "ui_main_stun_sepia.png",
            "ui_main_summ.png",
            "ui_main_tkill.png",
            "ui_main_wall_defeat.jpg",
            "ui_main_wall_defeat_2.png",
            "ui_main_wall_defeat_2_blend.png",
            "ui_main_wall_defeat_eternal2017.jpg",
            "ui_main_wall_defeat_fl.jpg",
            "ui_main_wall_defeat_leviathan2017.jpg",
            "ui_main_wall_draw.jpg",
            "ui_main_wall_draw_2.png",
            "ui_main_wall_draw_2_blend.png",
            "ui_main_wall_draw_eternal2017.jpg",
            "ui_main_wall_draw_leviathan2017.jpg",
            "ui_main_wall_replayBroken.jpg",
            "ui_main_wall_under_bar.png",
            "ui_main_wall_victory.jpg",
            "ui_main_wall_victory_2.png",
            "ui_main_wall_victory_2_blend.png",
            "ui_main_wall_victory_eternal2017.jpg",
            "ui_main_wall_victory_fl.jpg",
            "ui_main_wall_victory_leviathan2017.jpg",
            "ui_minimap_frame.png",
            "ui_minimap_frame_frontline.png",
            "ui_minimap_net.png",
            "ui_minimap_obj_bc1_b.png",
            "ui_minimap_obj_bc1_g.png",
            "ui_minimap_obj_bc1_r.png",
            "ui_minimap_obj_bc2_b.png",
            "ui_minimap_obj_bc2_g.png",
            "ui_minimap_obj_bc2_r.png",
            "ui_minimap_obj_bc3_b.png",
            "ui_minimap_obj_bc3_g.png",
            "ui_minimap_obj_bc3_r.png",
            "ui_minimap_obj_bc_b.png",
            "ui_minimap_obj_bc_g.png",
            "ui_minimap_obj_bc_g_old.png",
            "ui_minimap_obj_bc_r.png",
            "ui_minimap_obj_bc_r_old.png",
            "ui_minimap_obj_bg.png",
            "ui_minimap_obj_bg1.png",
            "ui_minimap_obj_bg2.png",
            "ui_minimap_obj_bg3.png",
            "ui_minimap_obj_deadOnMap.png",
            "ui_minimap_obj_deadSelfOnMap.png",
            "ui_minimap_obj_deadSq1OnMap.png",
            "ui_minimap_obj_deadSq2OnMap.png",
            "ui_minimap_obj_dead_ally.png",
            "ui_minimap_obj_dead_enemy.png",
            "ui_minimap_obj_dead_self.png",
            "ui_minimap_obj_dead_squader1.png",
            "ui_minimap_obj_dead_squader2.png",
            "ui_minimap_obj_flb1_g.png",
            "ui_minimap_obj_flb1_r.png",
            "ui_minimap_obj_flb2_g.png",
            "ui_minimap_obj_flb2_r.png",
            "ui_minimap_obj_flb3_g.png",
            "ui_minimap_obj_flb3_r.png",
            "ui_minimap_obj_flb4_g.png",
            "ui_minimap_obj_flb4_r.png",
            "ui_minimap_obj_flb5_g.png",
            "ui_minimap_obj_flb5_r.png",
            "ui_minimap_obj_flba_g.png",
            "ui_minimap_obj_flba_r.png",
            "ui_minimap_obj_flbb_g.png",
            "ui_minimap_obj_flbb_r.png",
            "ui_minimap_obj_flbc_g.png",
            "ui_minimap_obj_flbc_r.png",
            "ui_minimap_obj_flbd_g.png",
            "ui_minimap_obj_flbd_r.png",
            "ui_minimap_obj_flbe_g.png",
            "ui_minimap_obj_flbe_r.png",
            "ui_minimap_obj_flbf_g.png",
            "ui_minimap_obj_flbf_r.png",
            "ui_minimap_obj_killOnMap.png",
            "ui_minimap_obj_r1_b.png",
            "ui_minimap_obj_r1_g.png",
            "ui_minimap_obj_r1_r.png",
            "ui_minimap_obj_r2_b.png",
            "ui_minimap_obj_r2_g.png",
            "ui_minimap_obj_r2_r.png",
            "ui_minimap_obj_r3_b.png",
            "ui_minimap_obj_r3_g.png",
            "ui_minimap_obj_r3_r.png",
            "ui_minimap_obj_r4_b.png",
            "ui_minimap_obj_r4_g.png",
            "ui_minimap_obj_r4_r.png",
            "ui_minimap_obj_rem.png",
            "ui_minimap_obj_rep.png"
        }

    ''' <summary>
    ''' Adds a name to the replay queue unless it is empty or already queued. Count here is the
    ''' character count of the string, so "" is ignored. Contains uses ordinal, case-sensitive
    ''' equality in a linear scan, so "A.png" and "a.png" would both be queued.
    ''' </summary>
    Public Sub AddPicToQueue(pic As String)
        If pic.Count > 0 Then
            If Not CurrentReplayPicsQueue.Contains(pic) Then
                CurrentReplayPicsQueue.Add(pic)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the replay cache from the queued names, so call it after all AddPicToQueue calls for
    ''' a replay. Example: the queue holds "a.png" and "b.png" and the common set was never loaded.
    ''' The common load runs first, the old replay dictionary is emptied, ByList builds a new one
    ''' from the two names, and the queue ends empty.
    ''' </summary>
    Public Sub ЗаписатьКартинкиРеплеяВКеш()
        ' Loads the common set lazily on the first replay, and again whenever the flag has been
        ' set back to True.
        If PictureCasherEmpty Then ЗаписатьОбщиеКартинкиВКеш()
        ' Empties the old dictionary object itself before the field is pointed at a new one, so
        ' other holders of that reference stop seeing the previous replay's images.
        CurrentReplayPicsCasher.Clear()
        Dim cbm As New Cls_GetBitmap
        CurrentReplayPicsCasher = cbm.ByList(CurrentReplayPicsQueue, NotExistsPics)
        ' Clearing after the load keeps the next replay from inheriting this replay's names.
        ' Clearing before the load would leave ByList nothing to load.
        CurrentReplayPicsQueue.Clear()
    End Sub

    ''' <summary>
    ''' Loads every name in ОбщиеКартинки and replaces PictureCasher wholesale. It does not check
    ''' the flag, so calling it while the set is already loaded reloads all the images.
    ''' </summary>
    Public Sub ЗаписатьОбщиеКартинкиВКеш()
        Dim cbm As New Cls_GetBitmap

        PictureCasher = cbm.ByList(ОбщиеКартинки, NotExistsPics)
        PictureCasherEmpty = False
    End Sub

    ''' <summary>
    ''' Forces a reload of the common set. The current dictionary is emptied and the flag set, then
    ''' ЗаписатьОбщиеКартинкиВКеш runs at once. On return PictureCasherEmpty is False again and
    ''' PictureCasher is a new object.
    ''' </summary>
    Public Sub ОчиститьКешОбщихКартинок()
        PictureCasher.Clear()
        PictureCasherEmpty = True
        ЗаписатьОбщиеКартинкиВКеш()
    End Sub

End Module
End Namespace
