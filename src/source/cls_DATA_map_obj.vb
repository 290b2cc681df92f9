' Maps a map code plus a battle type to a fixed string of object entries, using two parallel
' string arrays filled in the constructor. A lookup joins the code and the type with "|" to form a
' key. It finds that key's position in the key array and returns the string at the same position
' in the object array. Only for the "epic" type does a missing key fall back to lower-numbered
' versions of the same map, counting the trailing version number down. When nothing matches, the
' result is an empty string, and every answer depends on the two arrays staying aligned index for
' index.
Option Explicit On
Option Infer Off
Option Strict On
Namespace source
''' <summary>
''' Holds the lookup table. Both arrays are assigned in New, so they always exist before
''' ПолучитьСтрокуОбъектов can be called. Each New evaluates the array literals again, so separate
''' instances do not share the same array objects.
''' </summary>
Public Class cls_DATA_map_obj
    ''' <summary>
    ''' Each element is a map code, a vertical bar, then a battle type, for example
    ''' "01_karelia_v3|assault". Map codes end in "_v" plus a version number, and the epic fallback
    ''' in ПолучитьСтрокуОбъектов depends on that shape. Types present include ctf, assault,
    ''' assault2, domination, nations, sandbox, epic, ctf30x30, domination30x30 and football.
    ''' Matching is exact and case-sensitive. Being Friend, this array can be read or replaced
    ''' elsewhere in the assembly; replacing it without replacing строкиОбъектов in step breaks the
    ''' pairing.
    ''' </summary>
    Friend ключиСлоёвКарт As String()
    ''' <summary>
    ''' Element i is the answer for key i in ключиСлоёвКарт, and position is the only link between
    ''' the two arrays. Each element is a list of entries separated by "|", and each entry is a set
    ''' of hyphen-separated fields; for example, index 0 holds "1-bc-87-818|2-bc-809-84" for
    ''' "01_karelia_v1|ctf". This class never splits or checks these strings and returns them whole.
    ''' Adding, removing or reordering one here without the same change in the key array shifts
    ''' every later pairing by one.
    ''' </summary>
    Friend строкиОбъектов As String()
    ''' <summary>
    ''' Fills both arrays from literals, keys first and then object strings, written in matching
    ''' order. A new map layer needs its key and its object string inserted at the same relative
    ''' position in both lists. If a key appears twice, Array.IndexOf in the lookup only ever finds
    ''' the first copy, so the object string paired with the later copy can never be returned.
    ''' </summary>
    Sub New()
        ''В Этом массиве Перечислен весь код_образ_ключИдСлояКарты -- не получается ли у меня дублей в образе ключИдСлояКарты?? но типБоя повышает .. уникальность?!
        'In this array Enumerates all the code_image_keyCardLayers -- is I do not get the duplicates in the image of keyCardLayers?? but it increases the uniqueness of the game type?!
        ''Тут могут быть китайские сокращения для карт .. тогда кодКарты-обр. будет по-другому начинаться ..
        'There can be Chinese abbreviations for maps .. then the code for cards will start differently ..
        ключиСлоёвКарт = {
        "01_karelia_v1|ctf", "01_karelia_v2|ctf",
        "01_karelia_v3|assault", "01_karelia_v3|ctf",
        "01_karelia_v4|assault", "01_karelia_v4|ctf",
        "01_karelia_v5|assault", "01_karelia_v5|ctf", "01_karelia_v5|nations",
        "01_karelia_v6|assault", "01_karelia_v6|ctf",
        "01_karelia_v7|assault", "01_karelia_v7|ctf",
        "01_karelia_v8|assault", "01_karelia_v8|ctf",
        "01_karelia_v9|assault", "01_karelia_v9|ctf", "01_karelia_v9|domination",
        "02_malinovka_v1|ctf", "02_malinovka_v10|ctf", "02_malinovka_v10|domination",
        "02_malinovka_v2|assault", "02_malinovka_v2|ctf", "02_malinovka_v2|domination",
        "02_malinovka_v3|assault", "02_malinovka_v3|ctf", "02_malinovka_v3|domination", "02_malinovka_v3|nations",
        "02_malinovka_v4|ctf", "02_malinovka_v4|domination",
        "02_malinovka_v5|ctf", "02_malinovka_v5|domination",
        "02_malinovka_v6|ctf", "02_malinovka_v6|domination",
        "02_malinovka_v7|ctf", "02_malinovka_v7|domination",
        "02_malinovka_v8|ctf", "02_malinovka_v8|domination",
        "02_malinovka_v9|ctf", "02_malinovka_v9|domination",
        "03_campania_big_v1|ctf", "03_campania_big_v2|ctf", "03_campania_big_v3|ctf", "03_campania_v1|ctf", "03_campania_v2|ctf", "03_campania_v3|ctf",
        "03_campania_v4|ctf", "03_campania_v4|nations",
        "04_himmelsdorf_v1|ctf", "04_himmelsdorf_v2|ctf",
        "04_himmelsdorf_v3|assault2", "04_himmelsdorf_v3|ctf", "04_himmelsdorf_v3|domination", "04_himmelsdorf_v3|nations",
        "04_himmelsdorf_v4|assault2", "04_himmelsdorf_v4|ctf", "04_himmelsdorf_v4|domination",
        "04_himmelsdorf_v5|assault2", "04_himmelsdorf_v5|ctf", "04_himmelsdorf_v5|domination",
        "04_himmelsdorf_v6|assault2", "04_himmelsdorf_v6|ctf", "04_himmelsdorf_v6|domination",
        "04_himmelsdorf_v7|assault2", "04_himmelsdorf_v7|ctf", "04_himmelsdorf_v7|domination",
        "05_prohorovka_v1|ctf", "05_prohorovka_v2|ctf",
        "05_prohorovka_v3|assault2", "05_prohorovka_v3|ctf", "05_prohorovka_v3|domination", "05_prohorovka_v3|nations",
        "05_prohorovka_v4|assault2", "05_prohorovka_v4|ctf", "05_prohorovka_v4|domination",
        "05_prohorovka_v5|assault2", "05_prohorovka_v5|ctf", "05_prohorovka_v5|domination",
        "05_prohorovka_v6|assault2", "05_prohorovka_v6|ctf", "05_prohorovka_v6|domination",
        "05_prohorovka_v7|assault2", "05_prohorovka_v7|ctf", "05_prohorovka_v7|domination",
        "05_prohorovka_v8|assault2", "05_prohorovka_v8|ctf", "05_prohorovka_v8|domination",
        "06_ensk_v2|ctf",
        "06_ensk_v3|ctf", "06_ensk_v3|domination", "06_ensk_v3|nations",
        "06_ensk_v4|ctf", "06_ensk_v4|domination",
        "06_ensk_v5|ctf", "06_ensk_v5|domination",
        "06_ensk_v6|ctf", "06_ensk_v6|domination",
        "06_ensk_v7|ctf", "06_ensk_v7|domination",
        "07_lakeville_v1|ctf", "07_lakeville_v2|ctf",
        "07_lakeville_v3|assault2", "07_lakeville_v3|ctf", "07_lakeville_v3|domination", "07_lakeville_v3|nations",
        "07_lakeville_v4|assault2", "07_lakeville_v4|ctf", "07_lakeville_v4|domination",
        "07_lakeville_v5|assault2", "07_lakeville_v5|ctf", "07_lakeville_v5|domination",
        "07_lakeville_v6|assault2", "07_lakeville_v6|ctf", "07_lakeville_v6|domination",
        "08_ruinberg_v2|ctf",
        "08_ruinberg_v3|assault2", "08_ruinberg_v3|ctf", "08_ruinberg_v3|domination", "08_ruinberg_v3|nations",
        "08_ruinberg_v4|assault2", "08_ruinberg_v4|ctf", "08_ruinberg_v4|domination",
        "08_ruinberg_v5|assault2", "08_ruinberg_v5|ctf", "08_ruinberg_v5|domination",
        "08_ruinberg_v6|assault2", "08_ruinberg_v6|ctf", "08_ruinberg_v6|domination",
        "08_ruinberg_v7|assault2", "08_ruinberg_v7|ctf", "08_ruinberg_v7|domination",
        "08_ruinberg_v8|assault2", "08_ruinberg_v8|ctf", "08_ruinberg_v8|domination",
        "08_ruinberg_v9|assault2", "08_ruinberg_v9|ctf", "08_ruinberg_v9|domination",
        "10_hills_v10|assault2", "10_hills_v10|ctf", "10_hills_v10|domination",
        "10_hills_v2|ctf",
        "10_hills_v4|ctf", "10_hills_v4|domination", "10_hills_v4|nations",
        "10_hills_v5|assault2", "10_hills_v5|ctf", "10_hills_v5|domination", "10_hills_v5|sandbox",
        "10_hills_v6|assault2", "10_hills_v6|ctf", "10_hills_v6|domination", "10_hills_v6|sandbox",
        "10_hills_v7|assault2", "10_hills_v7|ctf", "10_hills_v7|domination",
        "10_hills_v8|assault2", "10_hills_v8|ctf", "10_hills_v8|domination",
        "10_hills_v9|assault2", "10_hills_v9|ctf", "10_hills_v9|domination",
        "100_thepit_v1|ctf", "100_thepit_v1|sandbox", "100_thepit_v2|ctf", "100_thepit_v2|sandbox",
        "101_dday_v1|ctf", "101_dday_v2|ctf", "101_dday_v3|ctf", "101_dday_v4|ctf", "101_dday_v5|ctf",
        "103_ruinberg_winter_v1|assault2", "103_ruinberg_winter_v1|ctf", "103_ruinberg_winter_v1|domination",
        "103_ruinberg_winter_v2|assault2", "103_ruinberg_winter_v2|ctf", "103_ruinberg_winter_v2|domination",
        "105_germany_v2|ctf", "105_germany_v2|domination",
        "105_germany_v3|ctf", "105_germany_v3|domination",
        "105_germany_v4|ctf", "105_germany_v4|domination",
        "109_battlecity_ny_v1|domination",
        "11_murovanka_v1|ctf", "11_murovanka_v2|ctf", "11_murovanka_v3|ctf",
        "11_murovanka_v4|ctf", "11_murovanka_v4|domination", "11_murovanka_v4|nations",
        "11_murovanka_v5|assault2", "11_murovanka_v5|ctf", "11_murovanka_v5|domination",
        "11_murovanka_v6|assault2", "11_murovanka_v6|ctf", "11_murovanka_v6|domination",
        "11_murovanka_v7|assault2", "11_murovanka_v7|ctf", "11_murovanka_v7|domination",
        "11_murovanka_v8|assault2", "11_murovanka_v8|ctf", "11_murovanka_v8|domination",
        "112_eiffel_tower_ctf_v1|ctf", "112_eiffel_tower_ctf_v2|ctf", "112_eiffel_tower_ctf_v3|ctf",
        "114_czech_v1|ctf", "114_czech_v2|ctf", "114_czech_v3|ctf", "114_czech_v4|ctf", "114_czech_v5|ctf", "114_czech_v6|ctf", "114_czech_v6|domination", "115_sweden_v1|ctf",
        "115_sweden_v2|ctf", "115_sweden_v3|ctf", "116_himmelball_v1|ctf", "117_eiffelball_v1|ctf", "118_lostcityball_v1|ctf", "119_moon_pool_v1|ctf",
        "120_kharkiv_halloween_v1|ctf", "120_kharkiv_halloween_v1|domination", "120_moscowball_v1|football",
        "122_somme_v1|ctf",
        "13_erlenberg_v1|ctf",
        "13_erlenberg_v2|assault", "13_erlenberg_v2|ctf",
        "13_erlenberg_v3|assault", "13_erlenberg_v3|ctf", "13_erlenberg_v3|domination",
        "13_erlenberg_v4|assault", "13_erlenberg_v4|ctf", "13_erlenberg_v4|domination",
        "13_erlenberg_v5|assault", "13_erlenberg_v5|ctf", "13_erlenberg_v5|domination",
        "13_erlenberg_v6|assault", "13_erlenberg_v6|ctf", "13_erlenberg_v6|domination",
        "13_erlenberg_v7|assault", "13_erlenberg_v7|ctf", "13_erlenberg_v7|domination",
        "13_erlenberg_v8|assault", "13_erlenberg_v8|ctf", "13_erlenberg_v8|domination",
        "13_erlenberg_v9|assault", "13_erlenberg_v9|ctf", "13_erlenberg_v9|domination",
        "14_siegfried_line_v2|assault",
        "14_siegfried_line_v3|assault", "14_siegfried_line_v3|assault2", "14_siegfried_line_v3|ctf", "14_siegfried_line_v3|domination",
        "14_siegfried_line_v4|assault", "14_siegfried_line_v4|assault2", "14_siegfried_line_v4|ctf", "14_siegfried_line_v4|domination",
        "14_siegfried_line_v5|assault", "14_siegfried_line_v5|assault2", "14_siegfried_line_v5|ctf", "14_siegfried_line_v5|domination",
        "14_siegfried_line_v6|assault", "14_siegfried_line_v6|assault2", "14_siegfried_line_v6|ctf", "14_siegfried_line_v6|domination",
        "14_siegfried_line_v7|assault", "14_siegfried_line_v7|assault2", "14_siegfried_line_v7|ctf", "14_siegfried_line_v7|domination",
        "14_siegfried_line_v8|assault", "14_siegfried_line_v8|assault2", "14_siegfried_line_v8|ctf", "14_siegfried_line_v8|domination",
        "15_komarin_v2|ctf", "15_komarin_v3|ctf", "15_komarin_v4|ctf",
        "17_munchen_v1|ctf",
        "17_munchen_v2|ctf", "17_munchen_v3|ctf", "17_munchen_v4|ctf",
        "17_munchen_v5|ctf",
        "17_munchen_v6|ctf",
        "17_munchen_v7|ctf",
        "18_cliff_v1|ctf",
        "18_cliff_v10|assault2", "18_cliff_v10|ctf", "18_cliff_v10|domination",
        "18_cliff_v2|ctf",
        "18_cliff_v4|ctf",
        "18_cliff_v5|assault2", "18_cliff_v5|ctf",
        "18_cliff_v6|assault2", "18_cliff_v6|ctf",
        "18_cliff_v7|assault2", "18_cliff_v7|ctf",
        "18_cliff_v8|assault2", "18_cliff_v8|ctf",
        "18_cliff_v9|assault2", "18_cliff_v9|ctf", "18_cliff_v9|domination",
        "19_monastery_v2|ctf", "19_monastery_v3|ctf", "19_monastery_v4|ctf", "19_monastery_v5|ctf", "19_monastery_v6|ctf", "19_monastery_v7|ctf",
        "208_bf_epic_normandy_v1|epic",
        "208_bf_epic_normandy_v3|epic",
        "208_bf_epic_normandy_v4|epic",
        "208_bf_epic_normandy_v5|epic",
        "209_wg_epic_suburbia_v1|epic", "209_wg_epic_suburbia_v2|epic", "209_wg_epic_suburbia_v3|epic", "209_wg_epic_suburbia_v4|epic", "209_wg_epic_suburbia_v5|epic",
        "212_epic_random_valley_v1|ctf30x30", "212_epic_random_valley_v2|ctf30x30", "212_epic_random_valley_v3|ctf30x30",
        "217_er_alaska_v1|ctf30x30", "217_er_alaska_v1|domination30x30", "217_er_alaska_v2|ctf30x30", "217_er_alaska_v3|ctf30x30",
        "22_slough_v1|ctf", "22_slough_v2|ctf", "22_slough_v3|ctf", "22_slough_v4|ctf", "22_slough_v5|ctf",
        "222_er_clime_v1|ctf30x30", "222_er_clime_v2|ctf30x30", "23_westfeld_v2|assault",
        "23_westfeld_v3|assault", "23_westfeld_v3|ctf", "23_westfeld_v4|ctf", "23_westfeld_v5|ctf", "23_westfeld_v6|ctf", "23_westfeld_v7|ctf", "23_westfeld_v8|ctf", "23_westfeld_v8|domination",
        "28_desert_v2|assault",
        "28_desert_v2|ctf", "28_desert_v3|assault", "28_desert_v3|ctf",
        "28_desert_v4|assault", "28_desert_v4|assault2", "28_desert_v4|ctf",
        "28_desert_v5|assault", "28_desert_v5|assault2", "28_desert_v5|ctf", "28_desert_v5|domination",
        "28_desert_v6|assault", "28_desert_v6|assault2", "28_desert_v6|ctf", "28_desert_v6|domination",
        "28_desert_v7|assault2", "28_desert_v7|ctf", "28_desert_v7|domination",
        "28_desert_v8|assault2", "28_desert_v8|ctf", "28_desert_v8|domination",
        "28_desert_v9|assault2", "28_desert_v9|ctf", "28_desert_v9|domination",
        "29_el_hallouf_v10|ctf", "29_el_hallouf_v10|domination", "29_el_hallouf_v11|ctf", "29_el_hallouf_v11|domination", "29_el_hallouf_v2|ctf", "29_el_hallouf_v3|ctf", "29_el_hallouf_v5|ctf", "29_el_hallouf_v6|ctf", "29_el_hallouf_v7|ctf", "29_el_hallouf_v7|domination", "29_el_hallouf_v8|ctf", "29_el_hallouf_v8|domination", "29_el_hallouf_v9|ctf", "29_el_hallouf_v9|domination",
        "31_airfield_v3|ctf", "31_airfield_v4|ctf", "31_airfield_v5|ctf", "31_airfield_v6|ctf", "31_airfield_v7|ctf", "31_airfield_v8|ctf",
        "33_fjord_v1|ctf",
        "33_fjord_v2|ctf",
        "33_fjord_v3|ctf",
        "33_fjord_v4|ctf",
        "33_fjord_v5|ctf",
        "33_fjord_v6|ctf",
        "33_fjord_v7|ctf",
        "34_redshire_v1|ctf", "34_redshire_v2|ctf", "34_redshire_v3|ctf", "34_redshire_v4|ctf", "34_redshire_v5|ctf", "34_redshire_v5|domination", "34_redshire_v6|ctf", "34_redshire_v6|domination", "34_redshire_v7|ctf", "34_redshire_v7|domination", "34_redshire_v8|ctf", "34_redshire_v8|domination", "34_redshire_v9|ctf", "34_redshire_v9|domination",
        "35_steppes_v2|ctf", "35_steppes_v3|ctf",
        "35_steppes_v4|assault2", "35_steppes_v4|ctf", "35_steppes_v4|domination",
        "35_steppes_v5|assault2", "35_steppes_v5|ctf", "35_steppes_v5|domination",
        "35_steppes_v6|assault2", "35_steppes_v6|ctf", "35_steppes_v6|domination",
        "35_steppes_v7|assault2", "35_steppes_v7|ctf", "35_steppes_v7|domination",
        "35_steppes_v8|assault2", "35_steppes_v8|ctf", "35_steppes_v8|domination",
        "36_fishing_bay_v2|ctf", "36_fishing_bay_v3|ctf", "36_fishing_bay_v4|ctf", "36_fishing_bay_v5|ctf", "36_fishing_bay_v6|ctf", "36_fishing_bay_v7|ctf",
        "37_caucasus_v1|ctf", "37_caucasus_v2|ctf", "37_caucasus_v3|ctf", "37_caucasus_v4|ctf", "37_caucasus_v5|ctf", "37_caucasus_v6|ctf", "37_caucasus_v7|ctf",
        "38_mannerheim_line_v2|ctf", "38_mannerheim_line_v3|ctf",
        "38_mannerheim_line_v4|assault2", "38_mannerheim_line_v4|ctf",
        "38_mannerheim_line_v5|assault2", "38_mannerheim_line_v5|ctf",
        "38_mannerheim_line_v6|assault2", "38_mannerheim_line_v6|ctf",
        "38_mannerheim_line_v7|assault2", "38_mannerheim_line_v7|ctf",
        "38_mannerheim_line_v8|assault2", "38_mannerheim_line_v8|ctf",
        "39_crimea_v4|ctf",
        "44_north_america_v4|ctf", "44_north_america_v5|ctf", "44_north_america_v6|ctf", "44_north_america_v7|ctf",
        "45_north_america_v3|ctf",
        "45_north_america_v4|ctf", "45_north_america_v5|ctf", "45_north_america_v6|ctf",
        "47_canada_a_v3|ctf",
        "47_canada_a_v4|ctf", "47_canada_a_v5|ctf", "47_canada_a_v6|ctf", "47_canada_a_v7|ctf",
        "51_asia_v4|ctf",
        "53_japan_v2|ctf",
        "59_asia_great_wall_v2|ctf",
        "59_asia_great_wall_v3|assault", "59_asia_great_wall_v3|ctf", "59_asia_great_wall_v3|domination",
        "59_asia_great_wall_v4|ctf", "59_asia_great_wall_v4|domination",
        "60_asia_miao_v4|ctf", "60_asia_miao_v4|domination",
        "63_tundra_v2|assault2", "63_tundra_v2|ctf",
        "63_tundra_v3|assault2", "63_tundra_v3|ctf",
        "63_tundra_v4|assault2", "63_tundra_v4|ctf",
        "63_tundra_v5|assault2", "63_tundra_v5|ctf",
        "73_asia_korea_v2|ctf", "73_asia_korea_v2|domination", "73_asia_korea_v3|ctf", "73_asia_korea_v4|ctf",
        "83_kharkiv_v1|assault2", "83_kharkiv_v1|ctf", "83_kharkiv_v2|assault2", "83_kharkiv_v2|ctf", "83_kharkiv_v3|ctf", "83_kharkiv_v4|ctf",
        "84_winter_v1|ctf", "84_winter_v2|ctf",
        "86_himmelsdorf_winter_v1|assault2", "86_himmelsdorf_winter_v1|ctf", "86_himmelsdorf_winter_v1|domination",
        "86_himmelsdorf_winter_v2|assault2", "86_himmelsdorf_winter_v2|ctf", "86_himmelsdorf_winter_v2|domination",
        "86_himmelsdorf_winter_v3|assault2", "86_himmelsdorf_winter_v3|ctf", "86_himmelsdorf_winter_v3|domination",
        "90_minsk_v1|ctf", "90_minsk_v2|ctf", "90_minsk_v3|ctf", "90_minsk_v4|ctf", "90_minsk_v5|ctf",
        "92_stalingrad_v2|ctf", "92_stalingrad_v3|ctf",
        "95_lost_city_ctf_v1|assault", "95_lost_city_ctf_v1|assault2", "95_lost_city_ctf_v1|ctf", "95_lost_city_ctf_v1|domination",
        "95_lost_city_ctf_v2|assault", "95_lost_city_ctf_v2|assault2", "95_lost_city_ctf_v2|ctf", "95_lost_city_ctf_v2|domination",
        "95_lost_city_v1|assault2", "95_lost_city_v2|assault2", "95_lost_city_v2|ctf", "95_lost_city_v3|assault2", "95_lost_city_v3|ctf",
        "96_prohorovka_defense_v1|ctf", "96_prohorovka_defense_v1|domination",
        "96_prohorovka_defense_v2|ctf", "96_prohorovka_defense_v2|domination",
        "99_poland_v1|ctf", "99_poland_v2|ctf", "99_poland_v2|domination"}
        строкиОбъектов = {
        "1-bc-87-818|2-bc-809-84", "1-bc-85-812|2-bc-806-87",
        "2-r1-677-735|1-bc-197-260", "1-bc-807-88|2-bc-87-811",
        "2-r1-491-835|2-r2-708-697|2-r3-853-486|1-bc-214-240", "1-bc-807-89|2-bc-88-811",
        "2-r1-491-835|2-r2-709-698|2-r3-854-487|1-bc-213-240", "1-bc-808-90|2-bc-88-813",
        "1-bc-808-91|2-bc-87-814", "2-r1-490-830|2-r2-709-693|2-r3-856-484|1-bc-196-259", "1-bc-810-90|2-bc-85-808",
        "2-r1-490-830|2-r2-707-692|2-r3-851-482|1-bc-199-257", "1-bc-809-87|2-bc-88-811",
        "2-r1-491-831|2-r2-707-693|2-r3-852-482|1-bc-199-257", "1-bc-809-88|2-bc-88-812",
        "2-r1-489-831|2-r2-707-693|2-r3-852-482|1-bc-197-255", "1-bc-807-85|2-bc-87-809", "1-r1-736-209|2-r1-193-788|0-bg-193-244",
        "1-bc-520-784|2-bc-137-358", "1-bc-518-804|2-bc-113-352",
        "1-r1-839-448|2-r1-491-42|0-bg-409-527",
        "1-r1-791-82|2-r1-104-618|2-r2-209-733|2-r3-342-840|1-bc-678-171", "1-bc-516-805|2-bc-112-354",
        "1-r1-838-451|2-r1-491-47|0-bg-410-529",
        "1-r1-790-87|2-r1-90-380|2-r2-206-718|2-r3-480-826|1-bc-632-250", "1-bc-517-804|2-bc-114-354",
        "1-r1-836-452|2-r1-490-49|0-bg-409-530", "1-bc-517-806|2-bc-114-356", "1-bc-517-802|2-bc-111-354",
        "1-r1-839-449|2-r1-492-48|0-bg-410-526", "1-bc-518-801|2-bc-111-354",
        "1-r1-838-448|2-r1-490-48|0-bg-409-526", "1-bc-518-804|2-bc-114-352", "1-r1-839-448|2-r1-492-43|0-bg-410-527",
        "1-bc-518-803|2-bc-114-352", "1-r1-838-447|2-r1-491-43|0-bg-410-526", "1-bc-518-803|2-bc-113-351",
        "1-r1-837-447|2-r1-492-44|0-bg-410-526", "1-bc-517-803|2-bc-112-351",
        "1-r1-839-448|2-r1-491-43|0-bg-410-527", "1-r1-150-770|2-r1-709-207|1-bc-447-748|2-bc-408-176",
        "1-r1-149-770|2-r1-709-207|1-bc-447-748|2-bc-407-175", "1-r1-148-768|2-r1-707-205|1-bc-446-746|2-bc-407-174",
        "1-r1-145-762|2-r1-725-114|1-bc-437-744|2-bc-460-143", "1-r1-133-768|2-r1-733-103|1-bc-449-767|2-bc-449-139",
        "1-r1-117-765|2-r1-738-114|1-bc-450-769|2-bc-450-141", "1-r1-127-773|2-r1-752-152|1-bc-461-763|2-bc-449-138",
        "1-r1-127-773|2-r1-752-152|1-bc-460-769|2-bc-448-141",
        "1-bc-471-65|2-bc-388-843", "1-r1-835-65|2-r1-841-847|0-bg-98-433",
        "1-r1-870-823|2-r1-224-56|2-bc1-104-500|2-bc2-474-66", "1-bc-387-836|2-bc-474-67",
        "1-r1-852-67|2-r1-845-825|0-bg-95-431", "1-bc-387-842|2-bc-473-70",
        "1-r1-225-53|2-r1-867-823|1-bc1-109-489|1-bc2-517-80", "1-bc-388-837|2-bc-474-63",
        "1-r1-852-62|2-r1-844-827|0-bg-99-429", "1-r1-226-54|2-r1-867-824|1-bc1-109-490|1-bc2-518-81",
        "1-bc-388-837|2-bc-473-62", "1-r1-853-62|2-r1-845-829|0-bg-98-430", "1-r1-225-55|2-r1-867-825|1-bc1-109-490|1-bc2-518-82",
        "1-bc-387-837|2-bc-473-64", "1-r1-849-66|2-r1-841-828|0-bg-98-431", "1-r1-224-52|2-r1-868-825|1-bc1-108-489|1-bc2-518-79",
        "1-bc-388-840|2-bc-474-62", "1-r1-850-61|2-r1-843-828|0-bg-95-429",
        "1-bc-332-44|2-bc-494-861", "1-bc-336-46|2-bc-494-855", "1-r1-338-69|2-r1-494-841|1-bc1-301-221|1-bc2-590-316",
        "1-bc-336-48|2-bc-496-850", "1-r1-416-98|1-r2-241-76|2-r1-459-817|2-r2-149-834|0-bg-605-436",
        "1-bc-336-49|2-bc-495-855", "1-r1-339-66|2-r1-494-845|1-bc1-302-219|1-bc2-589-314", "1-bc-336-45|2-bc-495-854",
        "1-r1-415-94|1-r2-242-73|2-r1-458-820|2-r2-150-837|0-bg-603-435", "1-r1-340-65|2-r1-494-842|1-bc1-303-218|1-bc2-590-313",
        "1-bc-337-45|2-bc-497-853", "1-r1-416-95|1-r2-243-73|2-r1-459-819|2-r2-151-836|0-bg-603-435",
        "1-r1-338-66|2-r1-493-844|1-bc1-301-218|1-bc2-588-314", "1-bc-351-72|2-bc-502-839", "1-r1-414-93|1-r2-241-71|2-r1-458-820|2-r2-148-837|0-bg-603-434",
        "1-r1-338-64|2-r1-493-842|1-bc1-301-216|1-bc2-589-312", "1-bc-335-45|2-bc-494-852", "1-r1-416-92|1-r2-243-71|2-r1-460-822|2-r2-150-838|0-bg-605-434",
        "1-r1-340-65|2-r1-495-846|1-bc1-303-218|1-bc2-591-314", "1-bc-337-45|2-bc-497-856", "1-r1-329-63|1-r2-486-63|2-r1-315-835|2-r2-618-825|0-bg-605-435",
        "1-bc-478-79|2-bc-476-826", "1-bc-480-77|2-bc-478-819", "1-r1-768-71|2-r1-757-821|0-bg-323-446",
        "1-bc-479-78|2-bc-478-826", "1-bc-480-74|2-bc-478-824", "1-r1-766-67|2-r1-756-822|0-bg-325-444",
        "1-bc-482-75|2-bc-480-826", "1-r1-767-66|2-r1-756-822|0-bg-325-444", "1-bc-480-75|2-bc-477-822",
        "1-r1-766-69|2-r1-754-820|0-bg-326-447", "1-bc-480-73|2-bc-478-823", "1-r1-766-67|2-r1-755-821|0-bg-325-448",
        "1-bc-259-86|2-bc-257-814", "1-bc-255-90|2-bc-256-811",
        "1-r1-793-760|2-r1-814-173|1-bc1-148-772|1-bc2-703-677", "1-bc-256-90|2-bc-256-804", "1-r1-256-91|2-r1-257-805|0-bg-743-454",
        "1-bc-259-93|2-bc-259-812", "1-r1-792-765|2-r1-814-173|1-bc1-151-776|1-bc2-703-681", "1-bc-258-89|2-bc-258-810",
        "1-r1-260-91|2-r1-260-812|0-bg-744-456", "1-r1-791-764|2-r1-812-171|1-bc1-150-776|1-bc2-702-680",
        "1-bc-259-90|2-bc-259-811", "1-r1-259-90|2-r1-259-810|0-bg-742-455", "1-r1-792-763|2-r1-813-169|1-bc1-150-774|1-bc2-702-679",
        "1-bc-258-88|2-bc-258-810", "1-r1-258-90|2-r1-258-811|0-bg-741-455",
        "1-bc-374-104|2-bc-354-780", "1-r1-813-75|2-r1-68-503|1-bc1-374-107|1-bc2-697-549",
        "1-bc-373-107|2-bc-354-776", "1-r1-522-78|2-r1-756-820|0-bg-67-505", "1-bc-375-109|2-bc-356-781",
        "1-r1-811-72|2-r1-71-503|1-bc1-375-104|1-bc2-696-550", "1-bc-375-104|2-bc-356-778",
        "1-r1-520-75|2-r1-752-821|0-bg-69-504", "1-r1-810-74|2-r1-72-505|1-bc1-375-106|1-bc2-695-550",
        "1-bc-374-105|2-bc-356-777", "1-r1-522-75|2-r1-754-822|0-bg-71-505",
        "1-r1-809-73|2-r1-70-504|1-bc1-374-105|1-bc2-695-550", "1-bc-376-103|2-bc-358-777",
        "1-r1-520-75|2-r1-753-822|0-bg-69-504", "1-r1-811-72|2-r1-70-503|1-bc1-375-103|1-bc2-696-549",
        "1-bc-373-103|2-bc-355-779", "1-r1-521-72|2-r1-755-822|0-bg-68-504",
        "1-r1-792-121|2-r1-92-529|1-bc1-379-151|1-bc2-683-572", "1-bc-380-151|2-bc-362-786",
        "1-r1-399-118|2-r1-441-777|0-bg-82-542", "1-r1-792-122|2-r1-92-529|1-bc1-380-152|1-bc2-683-573",
        "1-bc-380-151|2-bc-362-787", "1-r1-397-117|2-r1-440-778|0-bg-80-541",
        "1-r1-547-801|2-r1-253-149|1-bc1-669-469|1-bc2-197-540", "1-bc-648-794|2-bc-182-75",
        "1-r1-609-688|1-r2-94-752|2-r1-443-133|2-r2-167-87|0-bg-742-299", "1-bc-648-798|2-bc-183-79",
        "1-bc-647-792|2-bc-180-83", "1-r1-610-686|1-r2-92-750|2-r1-443-134|2-r2-165-90|0-bg-743-300",
        "1-bc-646-798|2-bc-183-83", "1-r1-546-797|2-r1-252-154|1-bc1-669-469|1-bc2-195-539", "1-bc-647-789|2-bc-180-81",
        "1-r1-609-686|1-r2-91-750|2-r1-441-135|2-r2-164-91|0-bg-742-301", "1-bc-646-791|2-bc-180-83",
        "1-r1-547-799|2-r1-254-149|1-bc1-669-468|1-bc2-198-539", "1-bc-649-795|2-bc-184-78",
        "1-r1-609-688|1-r2-94-753|2-r1-443-133|2-r2-167-88|0-bg-742-299", "1-bc-647-793|2-bc-183-77",
        "1-r1-547-799|2-r1-255-151|1-bc1-669-470|1-bc2-199-539", "1-bc-646-793|2-bc-182-78",
        "1-r1-609-686|1-r2-96-751|2-r1-443-133|2-r2-168-88|0-bg-741-300", "1-r1-546-799|2-r1-254-151|1-bc1-668-470|1-bc2-198-540",
        "1-bc-647-792|2-bc-182-75", "1-r1-608-690|1-r2-95-754|2-r1-443-136|2-r2-168-90|0-bg-741-302",
        "1-r1-547-799|2-r1-255-151|1-bc1-669-470|1-bc2-199-540", "1-bc-647-795|2-bc-182-79", "1-r1-608-687|1-r2-95-752|2-r1-442-134|2-r2-167-88|0-bg-740-300",
        "1-r1-319-744|2-r1-319-153|1-bc-319-599|2-bc-319-298", "1-bc-321-601|2-bc-321-299",
        "1-r1-320-747|2-r1-320-151|1-bc-321-600|2-bc-321-297", "1-bc-323-601|2-bc-323-298", "1-bc-495-816|2-bc-495-87",
        "1-bc-496-815|2-bc-495-87", "1-bc-495-814|2-bc-495-85", "1-bc-494-813|2-bc-494-87", "1-bc-494-814|2-bc-494-86",
        "1-r1-814-74|2-r1-66-504|1-bc1-374-106|1-bc2-698-550", "1-bc-374-106|2-bc-356-776", "1-r1-521-76|2-r1-756-820|0-bg-65-504",
        "1-r1-813-72|2-r1-69-504|1-bc1-375-104|1-bc2-697-551", "1-bc-376-105|2-bc-357-779", "1-r1-522-74|2-r1-755-823|0-bg-70-505",
        "1-r1-90-260|2-r1-793-238|1-bc-163-500|2-bc-726-509", "1-r1-90-259|2-r1-795-238|0-bg-433-531",
        "1-r1-90-259|2-r1-796-238|1-bc-163-500|2-bc-728-510", "1-r1-90-260|2-r1-796-239|0-bg-434-532",
        "1-r1-89-260|2-r1-795-238|1-bc-162-501|2-bc-727-511", "1-r1-89-259|2-r1-795-238|0-bg-432-531",
        "1-r1-449-866|2-r1-450-35|0-bg-450-449",
        "1-bc-678-117|2-bc-218-786", "1-bc-676-116|2-bc-216-782", "1-bc-676-120|2-bc-218-782", "1-bc-679-118|2-bc-218-776",
        "1-r1-640-97|2-r1-612-739|0-bg-67-383", "1-bc-676-121|2-bc-217-783",
        "1-r1-356-832|2-r1-423-187|1-bc1-105-444|1-bc2-568-724", "1-bc-399-76|2-bc-399-813",
        "1-r1-603-167|2-r1-580-681|0-bg-132-443", "1-r1-358-835|2-r1-425-185|1-bc1-108-444|1-bc2-568-726",
        "1-bc-400-72|2-bc-400-815",
        "1-r1-602-166|2-r1-580-683|0-bg-135-444", "1-r1-357-836|2-r1-424-184|1-bc1-106-444|1-bc2-568-727",
        "1-bc-401-74|2-bc-401-818",
        "1-r1-602-165|2-r1-579-684|0-bg-133-444", "1-r1-357-835|2-r1-424-182|1-bc1-106-442|1-bc2-568-727",
        "1-bc-401-72|2-bc-401-821",
        "1-r1-601-165|2-r1-579-684|0-bg-132-443",
        "1-bc-59-476|2-bc-836-473", "1-bc-59-475|2-bc-836-472", "1-bc-59-474|2-bc-835-472", "1-bc-447-68|2-bc-437-838",
        "1-bc-446-69|2-bc-437-836", "1-bc-447-65|2-bc-437-839", "1-bc-386-85|2-bc-383-821", "1-bc-387-83|2-bc-385-822", "1-bc-387-83|2-bc-384-821",
        "1-r1-313-82|2-r1-291-816|0-bg-284-453",
        "1-bc-174-759|2-bc-769-225", "1-bc-177-761|2-bc-770-228", "1-bc-175-761|2-bc-772-226",
        "1-r1-227-452|2-r1-679-452", "1-r1-227-452|2-r1-674-452", "1-r1-226-452|2-r1-679-452",
        "1-r1-165-452|2-r1-733-452",
        "1-bc-225-751|2-bc-732-231", "1-r1-169-687|2-r1-806-205|0-bg-558-556", "1-r1-217-445|2-r1-682-449",
        "1-r1-819-748|2-bc-180-77", "1-r1-189-734|1-r2-383-764|2-r1-766-187|2-r2-505-66|1-bc-314-451|2-bc-585-451",
        "1-r1-371-88|2-r1-519-793|2-r2-355-793|1-bc-524-63", "1-r1-189-743|1-r2-383-773|2-r1-765-188|2-r2-505-66|1-bc-317-451|2-bc-581-451",
        "1-r1-371-90|2-r1-518-791|2-r2-354-791|1-bc-522-65", "1-bc-318-451|2-bc-581-450", "1-r1-375-109|2-r1-537-798|0-bg-431-456",
        "1-r1-370-86|2-r1-519-786|2-r2-353-786|1-bc-524-60",
        "1-bc-588-815|2-bc-337-86", "1-r1-374-106|2-r1-538-794|0-bg-430-452", "1-r1-371-85|2-r1-519-789|2-r2-355-789|1-bc-524-59",
        "1-bc-588-814|2-bc-336-82", "1-r1-376-104|2-r1-538-798|0-bg-431-454", "1-r1-370-83|2-r1-518-788|2-r2-354-788|1-bc-523-58",
        "1-bc-542-822|2-bc-361-83", "1-r1-374-103|2-r1-537-796|0-bg-430-452", "1-r1-370-85|2-r1-518-785|2-r2-354-785|1-bc-522-58",
        "1-bc-543-807|2-bc-373-109", "1-r1-376-102|2-r1-537-793|0-bg-431-451",
        "1-r1-370-84|2-r1-518-788|2-r2-354-788|1-bc-523-58", "1-bc-541-822|2-bc-361-84", "1-r1-373-104|2-r1-536-795|0-bg-429-452",
        "1-r1-371-84|2-r1-519-789|2-r2-354-789|1-bc-524-59", "1-bc-542-823|2-bc-361-84", "1-r1-376-104|2-r1-538-798|0-bg-431-453",
        "1-r1-851-264|1-r2-723-547|2-r1-259-173|2-r2-262-728|1-bc-736-415", "1-r1-854-261|1-r2-688-537|2-r1-237-104|2-r2-213-748|1-bc-739-410",
        "1-r1-594-226|2-r1-669-808|1-bc1-386-446|1-bc2-730-411",
        "1-r1-485-832|1-r2-785-759|2-r1-417-66|2-r2-554-71|1-bc-680-848|2-bc-705-60",
        "1-r1-305-794|1-r2-612-829|2-r1-319-102|2-r2-546-82|0-bg-729-411", "1-r1-847-263|1-r2-682-539|2-r1-237-107|2-r2-213-750|1-bc-733-414",
        "1-r1-594-226|2-r1-669-807|1-bc1-386-446|1-bc2-729-411", "1-bc-682-845|2-bc-708-59",
        "1-r1-308-796|1-r2-612-831|2-r1-321-104|2-r2-547-85|0-bg-727-413", "1-r1-852-261|1-r2-687-539|2-r1-239-103|2-r2-215-753|1-bc-737-412",
        "1-r1-593-225|2-r1-667-810|1-bc1-387-446|1-bc2-728-411", "1-bc-681-847|2-bc-706-55",
        "1-r1-307-798|1-r2-612-833|2-r1-320-99|2-r2-546-80|0-bg-728-412", "1-r1-851-259|1-r2-686-537|2-r1-237-100|2-r2-213-751|1-bc-737-410",
        "1-r1-594-225|2-r1-669-811|1-bc1-388-446|1-bc2-729-411", "1-r1-480-835|1-r2-781-762|2-r1-412-63|2-r2-553-68|1-bc-678-846|2-bc-704-54",
        "1-r1-304-795|1-r2-609-831|2-r1-318-98|2-r2-544-78|0-bg-726-410",
        "1-r1-851-261|1-r2-686-539|2-r1-239-103|2-r2-214-752|1-bc-737-412", "1-r1-591-223|2-r1-666-807|1-bc1-386-444|1-bc2-725-409",
        "1-bc-680-845|2-bc-705-55", "1-r1-306-795|1-r2-610-831|2-r1-320-100|2-r2-545-80|0-bg-726-411",
        "1-r1-851-259|1-r2-686-537|2-r1-238-101|2-r2-214-751|1-bc-736-410", "1-r1-591-223|2-r1-666-809|1-bc1-385-444|1-bc2-726-409",
        "1-bc-680-845|2-bc-706-56", "1-r1-307-796|1-r2-611-831|2-r1-320-99|2-r2-546-79|0-bg-727-411",
        "1-r1-515-835|2-r1-327-65|1-bc-61-621|2-bc-833-277", "1-bc-630-795|2-bc-252-111", "1-r1-453-829|2-r1-434-86|1-bc-631-791|2-bc-249-108",
        "1-bc-321-755|2-bc-546-118", "1-bc-322-755|2-bc-546-122", "1-bc-323-750|2-bc-543-88", "1-bc-323-753|2-bc-542-85",
        "1-bc-324-745|2-bc-543-83", "1-bc-323-747|2-bc-543-83", "1-bc-323-747|2-bc-543-82",
        "1-bc-194-845|2-bc-200-59", "2-r1-192-858|1-bc1-222-57|1-bc2-657-291", "1-bc-202-845|2-bc-222-57",
        "1-r1-191-858|2-r1-225-44|0-bg-444-451", "1-bc-188-846|2-bc-220-57", "1-bc-202-846|2-bc-222-60",
        "2-r1-189-855|1-bc1-219-60|1-bc2-657-293", "1-bc-201-841|2-bc-221-58", "2-r1-190-860|1-bc1-222-56|1-bc2-657-291",
        "1-bc-203-846|2-bc-223-56", "2-r1-191-858|1-bc1-222-56|1-bc2-657-290", "1-bc-200-845|2-bc-220-55",
        "2-r1-192-854|1-bc1-222-56|1-bc2-655-289", "1-bc-203-843|2-bc-223-58", "2-r1-190-857|1-bc1-221-55|1-bc2-655-288",
        "1-bc-203-844|2-bc-223-54", "1-r1-192-858|2-r1-226-46|0-bg-444-452",
        "1-bc-466-802|2-bc-448-91", "1-bc-468-798|2-bc-450-95", "1-bc-467-799|2-bc-448-90", "1-bc-468-801|2-bc-449-90",
        "1-bc-469-799|2-bc-449-91", "1-bc-468-800|2-bc-449-90",
        "0-rep1-108-816|0-rep2-107-670|0-rep3-371-812|0-rep4-440-677|0-rep5-816-802|0-rep6-732-668|0-rep7-201-351|0-rep8-453-349|0-rep9-734-333|0-rep10-463-106|0-rep11-647-85|2-flba-128-753|2-flbb-467-773|2-flbc-767-770|2-flbd-157-451|2-flbe-436-456|2-flbf-819-430|2-flb1-160-68|2-flb2-351-121|2-flb3-468-192|2-flb4-621-190|2-flb5-783-118",
        "0-rep1-462-106|0-rep2-646-86|0-rep3-733-333|0-rep4-453-350|0-rep5-200-352|0-rep6-106-671|0-rep7-107-817|0-rep8-439-678|0-rep9-386-796|0-rep10-731-669|0-rep11-713-811|2-flba-127-754|2-flbb-466-774|2-flbc-766-771|2-flbd-156-451|2-flbe-435-456|2-flbf-818-431|2-flb1-158-68|2-flb2-349-122|2-flb3-467-192|2-flb4-621-191|2-flb5-782-118",
        "0-rep1-463-108|0-rep2-647-87|0-rep3-733-334|0-rep4-453-351|0-rep5-201-353|0-rep6-731-670|0-rep7-714-811|0-rep8-440-679|0-rep9-387-797|0-rep10-108-672|0-rep11-108-817|2-flba-128-754|2-flbb-466-774|2-flbc-766-771|2-flbd-158-452|2-flbe-436-457|2-flbf-818-432|2-flb1-159-70|2-flb2-351-123|2-flb3-468-194|2-flb4-621-192|2-flb5-782-120",
        "0-rep1-108-815|0-rep2-387-795|0-rep3-714-809|0-rep4-731-668|0-rep5-440-676|0-rep6-108-669|0-rep7-733-332|0-rep8-453-349|0-rep9-201-350|0-rep10-463-106|0-rep11-647-85|2-flba-128-753|2-flbb-466-773|2-flbc-767-770|2-flbd-157-451|2-flbe-436-456|2-flbf-818-430|2-flb1-159-68|2-flb2-350-120|2-flb3-468-192|2-flb4-621-190|2-flb5-783-118",
        "0-rep1-87-843|0-rep2-113-771|0-rep3-93-633|0-rep4-406-828|0-rep5-422-748|0-rep6-422-646|0-rep7-735-869|0-rep8-790-792|0-rep9-790-650|0-rep10-217-338|0-rep11-415-314|0-rep12-757-387|0-rep13-199-79|0-rep14-395-62|0-rep15-548-85|0-rep16-747-80|2-flba-148-749|2-flbb-399-733|2-flbc-783-738|2-flbd-131-423|2-flbe-444-448|2-flbf-772-442|2-flb1-137-121|2-flb2-339-111|2-flb3-494-133|2-flb4-661-212|2-flb5-819-167",
        "0-rep1-199-79|0-rep2-395-61|0-rep3-548-84|0-rep4-747-79|0-rep5-216-337|0-rep6-423-318|0-rep7-757-387|0-rep8-93-633|0-rep9-422-645|0-rep10-789-649|0-rep11-113-771|0-rep12-421-748|0-rep13-790-791|0-rep14-87-842|0-rep15-405-828|0-rep16-735-868|2-flba-147-749|2-flbb-399-733|2-flbc-782-738|2-flbd-130-422|2-flbe-444-447|2-flbf-772-442|2-flb1-137-121|2-flb2-338-109|2-flb3-492-132|2-flb4-661-212|2-flb5-819-166",
        "0-rep1-88-842|0-rep2-114-771|0-rep3-94-634|0-rep4-217-338|0-rep5-200-80|0-rep6-406-828|0-rep7-422-748|0-rep8-423-646|0-rep9-424-318|0-rep10-396-62|0-rep11-735-868|0-rep12-790-791|0-rep13-790-650|0-rep14-758-387|0-rep15-747-80|0-rep16-549-85|2-flba-148-750|2-flbb-400-733|2-flbc-783-738|2-flbd-131-423|2-flbe-445-447|2-flbf-773-443|2-flb1-138-122|2-flb2-339-110|2-flb3-493-133|2-flb4-662-213|2-flb5-820-167",
        "0-rep1-195-138|0-rep2-389-173|0-rep3-589-234|0-rep4-733-223|0-rep5-217-338|0-rep6-425-319|0-rep7-759-388|0-rep8-94-635|0-rep9-114-772|0-rep10-88-844|0-rep11-423-647|0-rep12-423-749|0-rep13-407-829|0-rep14-791-651|0-rep15-792-793|0-rep16-736-870|2-flba-148-751|2-flbb-400-734|2-flbc-784-739|2-flbd-131-424|2-flbe-445-448|2-flbf-774-443|2-flb1-138-122|2-flb2-339-110|2-flb3-494-133|2-flb4-663-213|2-flb5-821-167",
        "0-rep1-199-135|0-rep2-390-175|0-rep3-588-235|0-rep4-733-217|0-rep5-218-340|0-rep6-425-320|0-rep7-759-389|0-rep8-94-636|0-rep9-114-773|0-rep10-89-845|0-rep11-424-648|0-rep12-423-750|0-rep13-407-830|0-rep14-791-652|0-rep15-792-794|0-rep16-737-871|2-flba-148-752|2-flbb-401-735|2-flbc-784-740|2-flbd-132-425|2-flbe-440-449|2-flbf-774-445|2-flb1-139-123|2-flb2-339-111|2-flb3-494-134|2-flb4-663-214|2-flb5-821-168",
        "1-r1-539-119|1-r2-622-253|1-r3-797-355|2-r1-86-550|2-r2-264-641|2-r3-388-773|1-bc-586-283|2-bc-296-603",
        "1-r1-538-120|1-r2-620-254|1-r3-795-356|2-r1-86-550|2-r2-264-641|2-r3-387-772|1-bc-585-285|2-bc-296-604",
        "1-r1-538-122|1-r2-621-254|1-r3-795-357|2-r1-87-550|2-r2-264-641|2-r3-387-772|1-bc-585-285|2-bc-296-604",
        "1-r1-573-56|1-r2-704-190|1-r3-836-301|2-r1-41-592|2-r2-182-714|2-r3-319-854|1-bc-644-256|2-bc-257-644",
        "1-r1-496-34|1-r2-622-53|1-r3-781-92|2-r1-42-493|2-r2-40-625|2-r3-100-783|0-bg-511-511",
        "1-r1-571-57|1-r2-702-190|1-r3-833-299|2-r1-43-589|2-r2-175-722|2-r3-319-850|1-bc-642-257|2-bc-257-642",
        "1-r1-570-56|1-r2-702-190|1-r3-833-299|2-r1-41-590|2-r2-174-723|2-r3-318-851|1-bc-642-256|2-bc-256-642",
        "1-bc-81-833|2-bc-819-62", "1-bc-84-837|2-bc-794-73", "1-r1-158-531|2-r1-757-384|1-bc-84-837|2-bc-795-73",
        "1-bc-74-111|2-bc-811-809", "1-bc-74-107|2-bc-814-810",
        "1-r1-431-825|1-r2-509-795|1-r3-675-684|2-r1-249-143|2-r2-380-154|2-r3-430-66|1-bc-495-724|2-bc-396-166",
        "1-r1-431-828|1-r2-510-799|1-r3-676-687|2-r1-248-143|2-r2-380-155|2-r3-429-66|1-bc-496-728|2-bc-396-166",
        "2-r1-192-203|1-bc-773-773", "2-r1-191-203|1-bc-778-788",
        "1-bc-178-760|2-bc-755-182", "1-bc-176-755|2-bc-759-180", "1-bc-179-758|2-bc-758-179",
        "1-r1-76-393|2-r1-410-73|1-bc-178-755|2-bc-755-178", "1-bc-179-757|2-bc-756-180", "1-bc-178-758|2-bc-758-178",
        "1-r1-88-399|2-r1-420-82|0-bg-503-475", "2-r1-56-726|1-bc-541-185", "1-bc-788-616|2-bc-84-329",
        "1-r1-472-821|1-r2-87-821|2-r1-366-70|1-bc-551-745", "1-bc-787-616|2-bc-83-330",
        "1-r1-472-822|1-r2-86-822|2-r1-365-70|1-bc-550-745", "1-r1-841-283|2-r1-54-313|1-bc1-677-637|1-bc2-555-171", "1-bc-790-610|2-bc-81-327",
        "1-r1-472-820|1-r2-87-820|2-r1-366-69|1-bc-551-744", "1-r1-840-283|2-r1-54-314|1-bc1-677-637|1-bc2-555-172", "1-bc-790-611|2-bc-81-327",
        "1-r1-821-316|1-r2-870-495|2-r1-312-225|2-r2-50-230|0-bg-367-740", "1-r1-473-824|1-r2-90-824|2-r1-367-66|1-bc-551-747",
        "1-r1-840-282|2-r1-58-313|1-bc1-677-640|1-bc2-556-170", "1-bc-788-612|2-bc-82-325", "1-r1-819-316|1-r2-867-497|2-r1-314-224|2-r2-53-229|0-bg-369-743",
        "1-r1-837-279|2-r1-57-310|1-bc1-674-636|1-bc2-554-167", "1-bc-787-610|2-bc-82-324", "1-r1-820-315|1-r2-868-495|2-r1-314-222|2-r2-53-227|0-bg-369-742",
        "1-r1-837-282|2-r1-57-312|1-bc1-674-638|1-bc2-554-169", "1-bc-785-610|2-bc-84-325", "1-r1-817-314|1-r2-866-494|2-r1-314-223|2-r2-55-228|0-bg-369-739",
        "1-r1-837-279|2-r1-56-310|1-bc1-674-637|1-bc2-554-167", "1-bc-786-610|2-bc-83-325", "1-r1-819-314|1-r2-868-494|2-r1-315-222|2-r2-55-227|0-bg-370-741",
        "1-bc-724-164|2-bc-145-741", "1-r1-743-181|2-r1-183-756|0-bg-273-275", "1-bc-721-162|2-bc-142-738", "1-r1-743-180|2-r1-181-756|0-bg-272-273", "1-bc-142-743|2-bc-720-163",
        "1-bc-720-165|2-bc-143-743", "1-bc-721-166|2-bc-144-743", "1-bc-720-164|2-bc-144-742", "1-bc-724-166|2-bc-141-738", "1-r1-745-184|2-r1-180-756|0-bg-271-277", "1-bc-724-164|2-bc-143-741", "1-r1-745-181|2-r1-182-759|0-bg-273-274", "1-bc-721-164|2-bc-144-738", "1-r1-744-181|2-r1-183-758|0-bg-273-275",
        "1-bc-776-593|2-bc-156-612", "1-bc-779-589|2-bc-154-609", "1-bc-776-589|2-bc-157-608", "1-bc-775-588|2-bc-156-607",
        "1-bc-776-588|2-bc-156-607", "1-bc-775-587|2-bc-157-607",
        "1-bc-813-493|2-bc-106-353", "1-bc-811-491|2-bc-105-353", "1-bc-810-492|2-bc-105-353", "1-bc-812-488|2-bc-105-349", "1-bc-810-487|2-bc-105-348",
        "1-bc-811-487|2-bc-106-348", "1-bc-810-485|2-bc-104-346",
        "1-bc-785-699|2-bc-262-116", "1-bc-783-697|2-bc-260-118", "1-bc-781-697|2-bc-259-121",
        "1-bc-446-828|2-bc-449-81", "1-bc-446-831|2-bc-449-85", "1-r1-630-750|2-r1-574-69|0-bg-270-417", "1-bc-446-832|2-bc-449-78", "1-r1-632-752|2-r1-575-62|0-bg-268-414", "1-bc-446-834|2-bc-449-78", "1-r1-630-749|2-r1-574-60|0-bg-268-412", "1-bc-446-830|2-bc-449-78", "1-r1-631-752|2-r1-575-64|0-bg-269-415", "1-bc-446-831|2-bc-449-78", "1-r1-630-750|2-r1-573-61|0-bg-267-413",
        "1-bc-655-762|2-bc-368-125", "1-bc-656-763|2-bc-370-127",
        "1-r1-558-51|2-r1-335-763|1-bc1-226-231|1-bc2-702-316", "1-bc-657-757|2-bc-368-125", "1-r1-316-781|2-r1-52-282|0-bg-790-223",
        "1-r1-559-47|2-r1-337-768|1-bc1-229-230|1-bc2-703-315", "1-bc-657-761|2-bc-370-123", "1-r1-317-783|2-r1-54-281|0-bg-799-256",
        "1-r1-559-48|2-r1-339-766|1-bc1-231-230|1-bc2-702-315", "1-bc-657-759|2-bc-371-123", "1-r1-318-781|2-r1-56-281|0-bg-799-257",
        "1-r1-559-47|2-r1-339-764|1-bc1-231-229|1-bc2-702-314", "1-bc-655-758|2-bc-369-123", "1-r1-318-778|2-r1-58-280|0-bg-797-256",
        "1-r1-558-47|2-r1-337-765|1-bc1-229-228|1-bc2-701-314", "1-bc-656-757|2-bc-369-120", "1-r1-315-780|2-r1-54-279|0-bg-797-254",
        "1-bc-372-92|2-bc-434-811", "1-bc-372-93|2-bc-434-806", "1-bc-374-91|2-bc-435-809", "1-bc-373-91|2-bc-434-806", "1-bc-373-91|2-bc-434-807", "1-bc-373-88|2-bc-435-809",
        "1-bc-113-120|2-bc-761-817", "1-bc-109-116|2-bc-763-814", "1-bc-110-115|2-bc-764-811", "1-bc-109-115|2-bc-762-811", "1-bc-107-112|2-bc-762-810", "1-bc-110-113|2-bc-764-812", "1-bc-108-112|2-bc-761-808",
        "1-bc-809-186|2-bc-143-731", "1-bc-809-188|2-bc-143-730", "1-r1-168-719|2-r1-837-212|1-bc1-333-324|1-bc2-569-681", "1-bc-808-189|2-bc-145-726", "1-r1-172-721|2-r1-836-210|1-bc1-335-323|1-bc2-569-683", "1-bc-810-184|2-bc-144-727", "1-r1-173-720|2-r1-837-210|1-bc1-337-322|1-bc2-571-682", "1-bc-808-183|2-bc-143-725", "1-r1-172-721|2-r1-835-211|1-bc1-335-323|1-bc2-569-682", "1-bc-810-185|2-bc-145-727", "1-r1-172-720|2-r1-835-209|1-bc1-336-322|1-bc2-569-681", "1-bc-810-184|2-bc-145-726",
        "1-bc-546-811|2-bc-553-135",
        "1-bc-124-746|2-bc-723-123", "1-bc-126-749|2-bc-721-120", "1-bc-126-746|2-bc-719-120", "1-bc-126-748|2-bc-720-121", "1-bc-629-129|2-bc-137-743", "1-bc-629-127|2-bc-139-746", "1-bc-627-128|2-bc-140-744", "1-bc-628-124|2-bc-138-744",
        "1-bc-333-724|2-bc-643-155", "1-bc-335-726|2-bc-642-153", "1-bc-336-723|2-bc-642-153", "1-bc-334-723|2-bc-640-151", "1-bc-334-725|2-bc-641-152",
        "1-bc-555-798|2-bc-513-137", "1-bc-806-720|2-bc-165-104", "1-bc-144-99|2-bc-810-792", "1-r1-67-811|2-r1-802-195|1-bc-331-592", "1-bc-168-114|2-bc-781-762", "1-r1-143-100|2-r1-806-789|0-bg-322-598",
        "1-bc-145-99|2-bc-807-788", "1-r1-143-101|2-r1-808-792|0-bg-322-600", "1-bc-163-179|2-bc-723-725", "1-r1-164-179|2-r1-722-727|0-bg-211-725",
        "1-r1-82-340|2-r1-808-449|1-bc1-404-199|1-bc2-208-718", "1-r1-464-794|2-r1-445-133|1-bc-546-638|2-bc-367-292", "1-r1-81-340|2-r1-809-450|1-bc1-405-199|1-bc2-208-719", "1-r1-465-797|2-r1-447-131|1-bc-547-639|2-bc-369-291",
        "1-r1-80-341|2-r1-805-449|1-bc1-402-199|1-bc2-206-717", "1-bc-544-636|1-r1-464-793|2-bc-367-288|2-r1-444-129", "1-r1-80-339|2-r1-806-448|1-bc1-403-197|1-bc2-206-717", "1-r1-463-796|2-r1-444-130|1-bc-545-638|2-bc-366-289",
        "1-bc-697-223|2-bc-203-718", "1-r1-645-361|2-r1-181-410|0-bg-464-692", "1-bc-693-215|2-bc-197-721", "1-bc-695-211|2-bc-198-720", "1-r1-802-815|2-r1-349-308|1-bc1-458-782|1-bc2-776-471",
        "1-bc-222-747|2-bc-732-233", "1-r1-801-820|2-r1-351-308|1-bc1-459-787|1-bc2-775-472", "1-bc-223-749|2-bc-730-229",
        "1-bc-491-844|2-bc-485-70", "1-bc-492-843|2-bc-487-69", "1-bc-802-236|2-bc-108-577", "1-bc-804-233|2-bc-107-576",
        "1-r1-223-57|2-r1-871-824|1-bc1-103-500|1-bc2-474-66", "1-bc-388-838|2-bc-474-67", "1-r1-852-64|2-r1-844-830|0-bg-97-431",
        "1-r1-225-53|2-r1-870-828|1-bc1-108-491|1-bc2-519-80", "1-bc-389-841|2-bc-475-64", "1-r1-853-63|2-r1-846-831|0-bg-97-431",
        "1-r1-225-53|2-r1-869-827|1-bc1-109-491|1-bc2-519-80", "1-bc-389-841|2-bc-475-64", "1-r1-853-64|2-r1-845-830|0-bg-98-431",
        "1-bc-598-78|2-bc-560-835", "1-bc-598-79|2-bc-560-834", "1-bc-597-79|2-bc-559-834", "1-bc-597-78|2-bc-559-833",
        "1-bc-600-78|2-bc-561-836", "1-bc-372-135|2-bc-372-811", "1-bc-374-132|2-bc-374-813",
        "1-r1-793-448|2-r1-77-448|1-bc-622-447", "1-r1-163-338|2-r1-735-558|1-bc1-497-183|1-bc2-449-448",
        "1-r1-448-765|2-r1-449-133|1-bc-449-765|2-bc-449-132",
        "1-r1-767-858|2-r1-767-42|0-bg-450-450", "1-r1-792-449|2-r1-77-449|1-bc-622-448", "1-r1-163-339|2-r1-733-558|1-bc1-496-184|1-bc2-448-449",
        "1-bc-449-765|2-bc-449-132", "1-r1-765-857|2-r1-765-42|0-bg-448-449", "1-r1-809-585|2-r1-89-313|2-bc1-313-126|2-bc2-449-449",
        "1-r1-94-316|2-r1-805-588|1-bc1-509-124|1-bc2-449-452", "1-r1-451-844|2-r1-451-61|1-bc-778-565|2-bc-123-341", "1-r1-92-313|2-r1-806-588|1-bc1-510-119|1-bc2-449-450",
        "1-r1-450-847|2-r1-450-54|1-bc-779-564|2-bc-120-337", "1-bc-335-48|2-bc-496-851",
        "1-r1-416-93|1-r2-243-72|2-r1-460-821|2-r2-150-838|0-bg-605-435", "1-bc-337-45|2-bc-497-856",
        "1-r1-416-93|1-r2-243-71|2-r1-460-821|2-r2-150-838|0-bg-605-435",
        "1-bc-97-479|2-bc-815-489", "1-bc-95-477|2-bc-815-487", "1-r1-95-410|2-r1-807-428|0-bg-460-289"
    }
    End Sub
    ''' <summary>Получение строки объектов по кодКарты и типБоя
    ''' </summary>
    ''' <param name="кодКарты">Код карты</param>
    ''' <param name="типБоя">ctf, Но Бывает другие названия.</param>
    Public Function ПолучитьСтрокуОбъектов(ByVal кодКарты As String, ByVal типБоя As String) As String
        ' Position of the key in ключиСлоёвКарт as returned by Array.IndexOf: -1 when the key is
        ' absent, otherwise also the index into строкиОбъектов. The epic fallback loop reuses it
        ' for each attempt.
        Dim начальныйИндекс As Integer
        ' Key being tried. It is rebuilt for the exact lookup and again for each lower version in
        ' the epic loop, so its initial empty value is never searched for.
        Dim код As String = ""
        ' An empty battle type means ctf. VB string equality treats Nothing as equal to "", so a
        ' Nothing argument is also replaced here and the key never ends in a bare "|". Any other
        ' value, including a different capitalisation such as "CTF", is used as given and only
        ' matches if the table holds that exact text.
        If типБоя = "" Then типБоя = "ctf"
        код = кодКарты + "|" + типБоя
        начальныйИндекс = Array.IndexOf(ключиСлоёвКарт, код)
        ' An exact match wins at once for every battle type, epic included, and the fallback below
        ' runs only when this fails. Example: кодКарты "02_malinovka_v2" with an empty типБоя
        ' becomes "02_malinovka_v2|ctf". That key is found, and the object string at the same
        ' index is returned.
        If начальныйИндекс > -1 Then
            ' The index found in the key array is used unchanged on the object array, which is why
            ' the two arrays must keep the same length and order.
            Return строкиОбъектов(начальныйИндекс)
        End If
        ' Only epic layers get a fallback; for any other type a missing key goes straight to the
        ' empty result. Among the epic keys, 208_bf_epic_normandy has versions 1, 3, 4 and 5, and
        ' 209_wg_epic_suburbia has 1 through 5. A request for a version that is not listed, such
        ' as suburbia v6, is therefore served by the nearest lower one, here v5.
        If типБоя = "epic" Then
            ' InStrRev gives the 1-based position of the last underscore, which in the usual code
            ' shape sits just before "v" and the version number. For "208_bf_epic_normandy_v2"
            ' that position is 21. If the code has no underscore, the result is 0.
            Dim поз_ As Integer = InStrRev(кодКарты, "_")
            ' Skips the underscore and the single character after it and parses the rest as the
            ' version. For the code above, Mid from position 23 gives "2", so номерКарты is 2. The
            ' remainder must be digits only: Convert.ToInt32 throws a FormatException on text such
            ' as "" or "2a", and that exception is not caught in this method.
            Dim номерКарты As Integer = Convert.ToInt32(Mid(кодКарты, поз_ + 2))
            ' Keeps everything up to and including the character after the last underscore, here
            ' "208_bf_epic_normandy_v". Appending a smaller number to it rebuilds a sibling code.
            ' This assumes exactly one letter sits between that underscore and the digits.
            Dim обрезКода As String = Left(кодКарты, поз_ + 1)
            ' Tries each lower version in turn, nearest first, and stops at the first key present.
            ' Trace for "208_bf_epic_normandy_v2|epic": the exact key is absent, so the number
            ' drops from 2 to 1 and "208_bf_epic_normandy_v1|epic" is found; its object string is
            ' returned. If nothing matches, the last attempt uses version 0, after which the
            ' condition fails and the loop ends. A starting version of 0 skips the loop entirely,
            ' and higher versions are never tried.
            Do While номерКарты <> 0
                номерКарты -= 1
                код = обрезКода + CStr(номерКарты) + "|" + типБоя
                начальныйИндекс = Array.IndexOf(ключиСлоёвКарт, код)
                ' Same aligned-index rule as the exact lookup: the first lower version present
                ' supplies its object string, and any still lower versions are not looked at.
                If начальныйИндекс > -1 Then
                    Return строкиОбъектов(начальныйИндекс)
                End If
            Loop
        End If
        ' Reached when there is no exact match and either the type is not epic or no lower version
        ' is listed. The method returns an empty string rather than Nothing, so callers can test
        ' for "" to detect a map layer without data.
        Return ""
    End Function
End Class
End Namespace
