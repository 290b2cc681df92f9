' Works out which picture file and which description string to use for vehicles, awards, badges,
' maps and battle types in a given replay client version. The version helpers run first. When
' dev_режимСовместимостиВерсийВключен is set, they move a replay's version onto one that a table
' lists, and otherwise they pass it through unchanged. The lookups then need an exact match: they
' find the code's row and the version's column in a "|"-separated matrix. Tables are read by field
' name through ПолеТаблицы, so any table class with the same field names works.
' ConvertVerToUniversalLong turns dotted versions into comparable Long numbers for the map-stats
' and big-award paths.
Namespace source
Public Class Cls_GetWotData

	''' <summary>
	''' Plain map names and their numbered forms, used by ПолучитьИмяФайла_MapStats only for
	''' versions below 700500. In the encoding of ConvertVerToUniversalLong, that is the value
	''' "0.7.5" yields. Names not listed here pass through unchanged.
	''' </summary>
	Private OldMapCodes As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
		{"airfield", "31_airfield"},
		{"asia", "51_asia"},
		{"campania", "03_campania"},
		{"caucasus", "37_caucasus"},
		{"cliff", "18_cliff"},
		{"crimea", "39_crimea"},
		{"desert", "28_desert"},
		{"el_hallouf", "29_el_hallouf"},
		{"ensk", "06_ensk"},
		{"erlenberg", "13_erlenberg"},
		{"fishing_bay", "36_fishing_bay"},
		{"fjord", "33_fjord"},
		{"hills", "10_hills"},
		{"himmelsdorf", "04_himmelsdorf"},
		{"karelia", "01_karelia"},
		{"komarin", "15_komarin"},
		{"lakeville", "07_lakeville"},
		{"malinovka", "02_malinovka"},
		{"mannerheim_line", "38_mannerheim_line"},
		{"monastery", "19_monastery"},
		{"munchen", "17_munchen"},
		{"murovanka", "11_murovanka"},
		{"north_america", "44_north_america"},
		{"prohorovka", "05_prohorovka"},
		{"redshire", "34_redshire"},
		{"ruinberg", "08_ruinberg"},
		{"siegfried_line", "14_siegfried_line"},
		{"slough", "22_slough"},
		{"steppes", "35_steppes"},
		{"westfeld", "23_westfeld"}
	}

	''' <summary>
	''' The upper bound comes from the last entry of the vehicle picture table's version list, so
	''' that list is taken to be in ascending order.
	''' </summary>
	Public Function Совместимость() As String
		Return " (совместим с реплеями World of Tanks v0.7.2 - v" & СамаяСвежаяВерсия() & ")"
	End Function


	''' <summary>
	''' A new table object is built on each call. An empty version array would make the index -1 and
	''' throw.
	''' </summary>
	Public Function СамаяСвежаяВерсия() As String
		Dim Pict As New Cls_Picts_Vehicle
		Return Pict.указательВерсийКлиента(Pict.указательВерсийКлиента.Length - 1)
	End Function


	''' <summary>
	''' Обрабатывается с мыслью о возможной подмене версии из реплея. Актуально при записи реплеев на тестовом сервере.
	''' Работает следующим образом: если версия из реплея (clientVersionForPlay) не содержится в последних версиях клиента, 
	''' то используется последняя версия из массива в Cls_Picts, а если всё содержится, то сама версия из реплея
	''' </summary>
	''' <param name="clientVersionForPlay"></param>
	''' <returns></returns>
	Public Function ВычислитьВерсиюДляИконкиТанка(ByVal clientVersionForPlay As String) As String
		Dim Pict As New Cls_Picts_Vehicle
		' With the compatibility flag off, the replay version is returned as is, and later lookups
		' need it to appear in the table exactly.
		If dev_режимСовместимостиВерсийВключен = False Then
			Return clientVersionForPlay
		End If
		' Эта функция проверяет только свежие версии клиента,
		' чтобы ключи были уникальны при интенсивном заполнении текстов с неуникальными ключами
		Dim указательНаВерсиюКлиента As Integer = Array.IndexOf(Pict.указательВерсийКлиента, clientVersionForPlay)
		If указательНаВерсиюКлиента > -1 Then
			Return clientVersionForPlay
		End If
		Dim longClientVersion As Long = ПересчитатьВерсиюКлиентаВЧисло(clientVersionForPlay)
		Dim numberOfArrayElements As Integer = Pict.указательВерсийКлиента.Count
		' Walks the version list from its end, so the first hit is the greatest listed version
		' whose number does not exceed the replay's. For example, with a list a < b < c and a
		' replay version between b and c, b is returned. If every listed version is greater, the
		' loop ends and the input is returned, which then finds no column.
		For i As Integer = 0 To numberOfArrayElements - 1
			Dim coordClientNum As Integer = numberOfArrayElements - 1 - i
			Dim versionOfClient As String = Pict.указательВерсийКлиента(coordClientNum)
			Dim longClientNum As Long = ПересчитатьВерсиюКлиентаВЧисло(versionOfClient)
			If longClientNum <= longClientVersion Then
				Return versionOfClient
			End If
		Next
		' если не нашли свежую, то в массиве нет данных на нужную версию
		Return clientVersionForPlay
	End Function
	''' <summary>
	''' Same search as ВычислитьВерсиюДляИконкиТанка, but against the version list of the big
	''' vehicle picture table, whose versions can differ from the small one.
	''' </summary>
	Public Function ВычислитьВерсиюДляБольшойИконкиТанка(ByVal clientVersionForPlay As String) As String
		Dim Pict As New Cls_Picts_Vehicle_big
		If dev_режимСовместимостиВерсийВключен = False Then
			Return clientVersionForPlay
		End If
		' Эта функция проверяет только свежие версии клиента,
		' чтобы ключи были уникальны при интенсивном заполнении текстов с неуникальными ключами
		Dim указательНаВерсиюКлиента As Integer = Array.IndexOf(Pict.указательВерсийКлиента, clientVersionForPlay)
		If указательНаВерсиюКлиента > -1 Then
			Return clientVersionForPlay
		End If
		Dim longClientVersion As Long = ПересчитатьВерсиюКлиентаВЧисло(clientVersionForPlay)
		Dim numberOfArrayElements As Integer = Pict.указательВерсийКлиента.Count
		For i As Integer = 0 To numberOfArrayElements - 1
			Dim coordClientNum As Integer = numberOfArrayElements - 1 - i
			Dim versionOfClient As String = Pict.указательВерсийКлиента(coordClientNum)
			Dim longClientNum As Long = ПересчитатьВерсиюКлиентаВЧисло(versionOfClient)
			If longClientNum <= longClientVersion Then
				Return versionOfClient
			End If
		Next
		' если не нашли свежую, то в массиве нет данных на нужную версию
		Return clientVersionForPlay
	End Function
	''' <summary>
	''' Same search again, against the vehicle description key table, so the result is a version
	''' that ПолучитьСтрокуОписанийТанка can find a column for.
	''' </summary>
	Public Function ВычислитьВерсиюДляОписанияТанка(ByVal clientVersionForPlay As String) As String
		If dev_режимСовместимостиВерсийВключен = False Then
			Return clientVersionForPlay
		End If
		Dim КлючиОписанийТанка As New Cls_Texts_Vehicle_keys
		' Эта функция проверяет только свежие версии клиента,
		' чтобы ключи были уникальны при интенсивном заполнении текстов с неуникальными ключами
		Dim указательНаВерсиюКлиента As Integer = Array.IndexOf(КлючиОписанийТанка.указательВерсийКлиента, clientVersionForPlay)
		If указательНаВерсиюКлиента > -1 Then
			Return clientVersionForPlay
		End If
		Dim longClientVersion As Long = ПересчитатьВерсиюКлиентаВЧисло(clientVersionForPlay)
		Dim numberOfArrayElements As Integer = КлючиОписанийТанка.указательВерсийКлиента.Count
		For i As Integer = 0 To numberOfArrayElements - 1
			Dim coordClientNum As Integer = numberOfArrayElements - 1 - i
			Dim versionOfClient As String = КлючиОписанийТанка.указательВерсийКлиента(coordClientNum)
			Dim longClientNum As Long = ПересчитатьВерсиюКлиентаВЧисло(versionOfClient)
			If longClientNum <= longClientVersion Then
				Return versionOfClient
			End If
		Next
		' если не нашли свежую, то в массиве нет данных на нужную версию
		Return clientVersionForPlay
	End Function


	Public Function ПолучитьИмяФайла_НаградаНаЛенту(ByVal код As String, ByVal версияКлиента As String) As String
		' Award codes are lowercased before the lookup, so the table's codes must be lowercase. A
		' miss gives "achievment_noImage.png".
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы(LCase(код), версияКлиента, New Cls_Picts_Achievment)
		Return "achievment_" & номерКаринки & ".png"
	End Function
	Public Function ПолучитьИмяФайла_НаградаБольшая(ByVal код As String, ByVal версияКлиента As String) As String
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы(LCase(код), версияКлиента, New Cls_Picts_Achievment_big)
		Return "achievment_big_" & номерКаринки & ".png"
	End Function
	Public Function ПолучитьИмяФайла_Нашивка(ByVal код As String, ByVal версияКлиента As String) As String
		' Badge codes get the "badge_" prefix but are not lowercased, so they must match the
		' table's case exactly.
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы("badge_" & код, версияКлиента, New Cls_Picts_Badge)
		Return "badges_" & номерКаринки & ".png"
	End Function
	Public Function ПолучитьИмяФайла_НашивкаБольшая(ByVal код As String, ByVal версияКлиента As String) As String
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы("badge_" & код, версияКлиента, New Cls_Picts_Badge_big)
		Return "badges_big_" & номерКаринки & ".png"
	End Function
	Public Function ПолучитьИмяФайла_MapStats(ByVal mapName As String, ByVal версияКлиента As Long) As String
		' Here the version is a Long from ВычислитьВерсию_StatsMap_Long rather than a dotted
		' string.
		If версияКлиента < 700500 Then
			If OldMapCodes.ContainsKey(mapName) Then mapName = OldMapCodes(mapName)
		End If
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы_Long(mapName, версияКлиента, New Cls_Picts_Map_stats)
		Return "map_stats_" & номерКаринки & ".jpg"
	End Function
	''' <summary>
	''' mapName is ByRef, so the caller's variable is rewritten to the prefixed code when only the
	''' unprefixed form matched. The result has no extension, and "" means the map or the version is
	''' unknown.
	''' </summary>
	Public Function ПолучитьИмяФайла_Minimap(ByRef mapName As String, ByVal версияКлиента As String) As String
		'проверка на арктический код "44_north_america", потом проверят нормально с "north_america"
		Dim Pict As New Cls_Picts_Minimap
		If mapName = "north_america" Then mapName = "44_north_america"
		Dim указательНаКод As Integer = Array.IndexOf(Pict.кодыКарт, mapName)
		If указательНаКод = -1 Then
			указательНаКод = Array.IndexOf(Pict.кодыКартБезПрефикса, mapName)
			If указательНаКод = -1 Then Return ""
			mapName = Pict.кодыКарт(указательНаКод)
		End If
		' Each entry of версииКарт must have one cell per entry of версииКлиентаИгры, in the same
		' order, or the index below runs past the end.
		Dim версииКарты = Split(Pict.версииКарт(указательНаКод), "|")
		указательНаКод = Array.IndexOf(Pict.версииКлиентаИгры, версияКлиента)
		If указательНаКод = -1 Then Return ""
		Dim номерКаринки$ = версииКарты(указательНаКод)
		' An empty cell means the base picture. For example, "44_north_america" with cell "2"
		' gives "44_north_america_v2", and with an empty cell it gives "44_north_america".
		If номерКаринки <> "" Then номерКаринки = "_v" & номерКаринки
		Return mapName & номерКаринки
	End Function


	Public Function ПолучитьИмяФайла_КонтурнаяИконкаТанка(ByVal идТанка As String, ByVal версияКлиента As String) As String
		'отрезание приставки из 2017 ИВЕНТА
		If InStr(идТанка, "HE2017_Minion") > 0 Then идТанка = Replace(идТанка, "_Minion", "")
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы(LCase(идТанка), версияКлиента, New Cls_Picts_Vehicle_contour)
		Return "veh_contour_" & номерКаринки & ".png"
	End Function
	Public Function ПолучитьИмяФайла_ИконкаТанка(ByVal идТанка As String, ByVal версияКлиента As String) As String
		'отрезание приставки из 2017 ИВЕНТА
		If InStr(идТанка, "HE2017_Minion") > 0 Then идТанка = Replace(идТанка, "_Minion", "")
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы(LCase(идТанка), версияКлиента, New Cls_Picts_Vehicle)
		Return "vehicle_" & номерКаринки & ".png"
	End Function
	''' <summary>
	''' Only the text after the first minus is kept. For example, "usa-T49" gives InStr 4 and Mid
	''' from 5, so "T49", which is then lowercased to "t49". With no minus, InStr is 0 and the whole
	''' id is kept.
	''' </summary>
	Public Function ПолучитьИмяФайла_БольшаяИконкаТанка(ByVal идТанка As String, ByVal версияКлиента As String) As String
		'отрезается до минуса
		Dim указательМинуса = InStr(идТанка, "-")
		идТанка = Mid(идТанка, указательМинуса + 1)
		Dim номерКаринки As String = ПолучитьКодИмениФайлаИзМатрицы(LCase(идТанка), версияКлиента, New Cls_Picts_Vehicle_big)
		Return "vehicle_big_" & номерКаринки & ".png"
	End Function


	Public Function ПолучитьСтрокуОписанийНаграды(ByVal код As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(код, версияКлиента, New Cls_Texts_Achievment_keys, New Cls_Texts_Achievment_strings)
	End Function
	Public Function ПолучитьСтрокуОписанийАрены(ByVal код As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(код, версияКлиента, New Cls_Texts_Arena_keys, New Cls_Texts_Arena_strings)
	End Function
	Public Function ПолучитьСтрокуОписанийНашивки(ByVal кодНашивки As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(кодНашивки, версияКлиента, New Cls_Texts_Badge_keys, New Cls_Texts_Badge_strings)
	End Function
	Public Function ПолучитьСтрокуОписанийКарты(ByVal кодКарты As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(кодКарты, версияКлиента, New Cls_Texts_Map_keys, New Cls_Texts_Map_strings)
	End Function
	Public Function ПолучитьСтрокуОбъектовКарты(ByVal кодКарты As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(кодКарты, версияКлиента, New Cls_Texts_Map_keys, New Cls_Texts_Map_strings)
	End Function
	Public Function ПолучитьСтрокуРазмеровКарты(ByVal кодКарты As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(кодКарты, версияКлиента, New Cls_Texts_MapSize_keys, New Cls_Texts_MapSize_strings)
	End Function
	Public Function ПолучитьСтрокуОписанийТипаБоя(ByVal код As String, ByVal версияКлиента As String) As String
		Return ПолучитьСтрокуОписанийИзМатрицы(код, версияКлиента, New Cls_Texts_Type_keys, New Cls_Texts_Type_strings)
	End Function


	Public Function ПолучитьСтрокуОписанийТанка(ByVal идТанка As String, ByVal версияКлиента As String) As String
		Dim результат = ПолучитьСтрокуОписанийИзМатрицы(идТанка, версияКлиента, New Cls_Texts_Vehicle_keys, New Cls_Texts_Vehicle_strings)
		' When nothing is found, a fixed placeholder with the same six "@"-separated fields is
		' returned instead of "".
		If результат = "" Then результат = "страна@--@И@0@неизвестно@неизвестно"
		Return результат
	End Function


	''' <summary>
	''' picts is read through ПолеТаблицы, so any table object works if it has the public fields
	''' указательКодов, указательВерсийКлиента and матрицаУказателей, and a missing one only fails at
	''' run time.
	''' Each row of матрицаУказателей holds one "|"-separated cell per client version, in the order
	''' of указательВерсийКлиента.
	''' </summary>
	Private Function ПолучитьКодИмениФайлаИзМатрицы(ByVal код As String, ByVal версияКлиента As String, ByVal picts As Object)
		' With no return type the result is Object. "noImage" is returned whenever the code, the
		' version or every usable cell is missing.
		Dim номерКаринки As String = "noImage"
		Dim указательНаКод As Long = Array.IndexOf(ПолеТаблицы(picts, "указательКодов"), код)
		If указательНаКод > -1 Then
			Dim указательНаВерсию As Long = Array.IndexOf(ПолеТаблицы(picts, "указательВерсийКлиента"), версияКлиента)
			If указательНаКод > -1 And указательНаВерсию > -1 Then
				Dim строкаВерсий = Split(ПолеТаблицы(picts, "матрицаУказателей")(указательНаКод), "|")
				' Count on a String counts its characters, so this tests for a non-empty cell. The
				' row must have a cell at the version's index.
				If строкаВерсий(указательНаВерсию).Count > 0 Then
					номерКаринки = строкаВерсий(указательНаВерсию)
				Else
					' An empty cell falls forward to the first non-empty cell of a later version.
					' For example, with row "|5||7" and version index 0, the result is "5". If all
					' later cells are empty, the result stays "noImage".
					For II = указательНаВерсию + 1 To строкаВерсий.Count - 1
						If строкаВерсий(II).Count > 0 Then
							номерКаринки = строкаВерсий(II)
							Exit For
						End If
					Next
				End If
			End If
		End If
		Return номерКаринки
	End Function
	''' <summary>
	''' Same lookup with a Long version key, but an empty cell gives "noImage" at once instead of
	''' searching later versions.
	''' </summary>
	Private Function ПолучитьКодИмениФайлаИзМатрицы_Long(ByVal код As String, ByVal версияКлиента As Long, ByVal picts As Object)
		Dim номерКаринки As String = "noImage"
		Dim указательНаКод As Long = Array.IndexOf(ПолеТаблицы(picts, "указательКодов"), код)
		If указательНаКод > -1 Then
			Dim указательНаВерсию As Long = Array.IndexOf(ПолеТаблицы(picts, "указательВерсийКлиента"), версияКлиента)
			If указательНаКод > -1 And указательНаВерсию > -1 Then
				Dim строкаВерсий = Split(ПолеТаблицы(picts, "матрицаУказателей")(указательНаКод), "|")
				If строкаВерсий(указательНаВерсию).Count > 0 Then номерКаринки = строкаВерсий(указательНаВерсию)
			End If
		End If
		Return номерКаринки
	End Function
	Private Function ПолучитьСтрокуОписанийИзМатрицы(ByVal код As String, ByVal версияКлиента As String, ByRef textKeys As Object, ByRef textStrings As Object) As String
		' Codes and versions both come from the keys table, while the text itself comes from the
		' separate strings table.
		Dim указательНаСтроку As Integer = Array.IndexOf(ПолеТаблицы(textKeys, "указательКодов"), код)
		Dim указательНаВерсию As Integer = Array.IndexOf(ПолеТаблицы(textKeys, "указательВерсийКлиента"), версияКлиента)
		If указательНаСтроку = -1 Or указательНаВерсию = -1 Then Return "" 'нет такого Кода или Версии
		'номер строки описаний
		Dim результатМатрицаУказателей As String = ПолеТаблицы(textKeys, "матрицаУказателей")(указательНаСтроку)
		Dim матрицаУказателей = Split(результатМатрицаУказателей, "|")
		' The cell holds an index into массивОписаний, not the text. For example, row "3||12" with
		' version index 2 gives "12", and so массивОписаний(12).
		Dim номерСтроки As String = матрицаУказателей(указательНаВерсию)
		'проверка на пустоту строки
		If Len(номерСтроки) = 0 Then Return "" 'нет описаний, их можно пропустить 
		'проверка на отрицательное число (?)
		For Each simb In номерСтроки
			' Any non-digit, such as a minus sign, makes the cell count as having no description.
			' Only plain non-negative indexes reach Convert.ToInt32.
			If Char.IsDigit(simb) = False Then Return "" 'нет описаний, их можно пропустить 
		Next
		Return ПолеТаблицы(textStrings, "массивОписаний")(Convert.ToInt32(номерСтроки))
	End Function
	''' <summary>
	''' Reads a public field of a table by its exact name. Plain late binding (picts.указательКодов)
	''' finds no member with a Cyrillic name under Mono, whose case-insensitive member search
	''' only folds ASCII letters.
	''' </summary>
	Private Function ПолеТаблицы(ByVal таблица As Object, ByVal имя As String) As Object
		' Without binding flags, GetField matches only public fields, case-sensitively. For an
		' unknown name it returns Nothing, so the GetValue call then throws.
		Return таблица.GetType().GetField(имя).GetValue(таблица)
	End Function

	''' <summary>
	''' Returns the Long form the map-stats table uses. With the flag off, it is just the converted
	''' replay version.
	''' </summary>
	Function ВычислитьВерсию_StatsMap_Long(ByVal clientVersionForPlay As String) As Long
		Dim обычнаяВерсия As Long = ConvertVerToUniversalLong(clientVersionForPlay)
		If dev_режимСовместимостиВерсийВключен = False Then
			Return обычнаяВерсия
		End If
		' Эта функция проверяет только свежие версии клиента,
		' чтобы ключи были уникальны при интенсивном заполнении текстов с неуникальными ключами
		Dim Pict As New Cls_Picts_Map_stats
		If Pict.указательВерсийКлиента.Contains(обычнаяВерсия) Then
			Return обычнаяВерсия
		End If

		' Versions older than the first table entry are raised to that entry, unlike the
		' string-based helpers. For example, if the table started at 700500 and the replay were
		' "0.7.0" (700000), 700500 would be returned.
		If обычнаяВерсия < Pict.указательВерсийКлиента(0) Then
			Return Pict.указательВерсийКлиента(0)
		End If

		Dim numberOfArrayElements As Integer = Pict.указательВерсийКлиента.Count
		For i As Integer = 0 To numberOfArrayElements - 1
			Dim coordClientNum As Integer = numberOfArrayElements - 1 - i
			Dim versionOfClient As Long = Pict.указательВерсийКлиента(coordClientNum)
			If versionOfClient <= обычнаяВерсия Then
				Return versionOfClient
			End If
		Next
		' если не нашли свежую, то в массиве нет данных на нужную версию
		Return обычнаяВерсия
	End Function

	''' <summary>
	''' Contains here is the LINQ extension over the string array, so only an exact string match
	''' returns early.
	''' </summary>
	Function ВычислитьВерсию_AchievementBig_String(ByVal clientVersionForPlay As String) As String
		If dev_режимСовместимостиВерсийВключен = False Then
			Return clientVersionForPlay
		End If
		' Эта функция проверяет только свежие версии клиента,
		' чтобы ключи были уникальны при интенсивном заполнении текстов с неуникальными ключами
		Dim Pict As New Cls_Picts_Achievment_big
		If Pict.указательВерсийКлиента.Contains(clientVersionForPlay) Then
			Return clientVersionForPlay
		End If
		Dim longClientVersion As Long = ConvertVerToUniversalLong(clientVersionForPlay)
		' Versions below 800900 ("0.8.9" under ConvertVerToUniversalLong) all map to the literal
		' "0.8.9", which the table is expected to list.
		If longClientVersion < 800900 Then
			Return "0.8.9"
		End If

		Dim numberOfArrayElements As Integer = Pict.указательВерсийКлиента.Count
		For i As Integer = 0 To numberOfArrayElements - 1
			Dim coordClientNum As Integer = numberOfArrayElements - 1 - i
			Dim versionOfClient As String = Pict.указательВерсийКлиента(coordClientNum)
			Dim longClientNum As Long = ConvertVerToUniversalLong(versionOfClient)
			If longClientNum <= longClientVersion Then
				Return versionOfClient
			End If
		Next
		' если не нашли свежую, то в массиве нет данных на нужную версию
		Return clientVersionForPlay
	End Function

	Function ConvertVerToUniversalLong(ByVal ver As String) As Long
		Dim versia = Split(ver, ".")
		Dim Uв As Integer = UBound(versia)
		Dim номерДСтр As String
		Dim stroka As String = ""
		For i = 0 To 4
			If i = 0 Then
				If i > Uв Then
					stroka += "00"
					' The label sits at the end of the loop body, so this jump just moves on to
					' the next part after padding.
					GoTo 999
				End If
				номерДСтр = versia(i)
				Select Case Len(номерДСтр)
					Case 0
						stroka += "00"
					Case 1
						stroka += "0" & номерДСтр
					Case 2
						stroka += номерДСтр
				End Select
			ElseIf i = 1 Or i = 2 Then
				If i > Uв Then
					stroka += "000"
					GoTo 999
				End If
				номерДСтр = versia(i)
				Select Case Len(номерДСтр)
					Case 0
						stroka += "000"
					Case 1
						stroka += "00" & номерДСтр
					Case 2
						stroka += "0" & номерДСтр
					Case 3
						stroka += номерДСтр
				End Select
			ElseIf i = 3 Or i = 4 Then
				If i > Uв Then
					stroka += "0"
					GoTo 999
				End If
				номерДСтр = versia(i)
				' A part longer than its width matches no Case and adds nothing, which shifts the
				' later digits left.
				Select Case Len(номерДСтр)
					Case 0
						stroka += "0" & номерДСтр
					Case 1
						stroka += номерДСтр
				End Select
			End If
999:
		Next
		' Any non-digit part makes Convert.ToInt64 throw a FormatException.
		Return Convert.ToInt64(stroka)
	End Function

	Function Получить_typeCompDescr_по_коду_vehicleType(ByVal vehicleType As String) As String
		Dim cls As New Cls_CompDescr
		Dim результат As String = ""
		Select Case vehicleType
			Case "usa-T49"
				' The answer for these two types depends on the shared
				' ThisReplay.ClientVersion.LongDigits, so ThisReplay must be set before the call.
				' Every other type goes to Cls_CompDescr.
				If ThisReplay.ClientVersion.LongDigits < 90300000000000 Then
					результат = "10529"
				Else
					результат = "18209"
				End If
			Case "ussr-KV-1s"
				If ThisReplay.ClientVersion.LongDigits < 90300000000000 Then
					результат = "2817"
				Else
					результат = "18689"
				End If
			Case Else
				результат = cls.Получить_typeCompDescr_по_коду_vehicleType(vehicleType)
		End Select
		Return результат
	End Function
	''' <summary>
	''' Only the three listed codes are replaced. Every other value, including an empty one, is
	''' returned unchanged.
	''' </summary>
	Public Function Подменить_typeCompDescr_ДляСтаты_ЕслиНужно(ByVal typeCompDescr As String) As String
		Select Case typeCompDescr
			Case "61185" 'ведьма (с версии 0.9.22)
				typeCompDescr = "44545"
			Case "14337" 'шерман баз
				typeCompDescr = "21249"
			Case "17153" 'БТ-7А
				typeCompDescr = "21505"
		End Select
		Return typeCompDescr
	End Function

End Class
End Namespace
