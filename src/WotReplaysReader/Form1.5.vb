' Turns raw replay text into flat name/value lists and builds file names and folder paths from
' them. ДобавитьСовзводного rewrites two JSON-like fragments into a pipe-and-tilde form. It then
' pulls a fixed set of keys out of each fragment into a pair of parallel lists chosen by platoon
' number. NewFileName and NewPath read the form-level arrName/arrData lists, which must already
' hold the named entries, and both switch to other output when ReplayOK is false. ИмяСегмента
' makes each piece usable as a single file or folder name, and ДобавитьТочки turns trailing spaces
' into dots.
Imports System.Text.RegularExpressions

Namespace WotReplaysReader
Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Fills one of two platoon list pairs: 2 selects the second pair and any other number the
    ''' first. Names and values are always added together, so index i in myNames labels index i in
    ''' myData. A key absent from the text still adds an empty value, which keeps the two lists
    ''' aligned.
    ''' </summary>
    Sub ДобавитьСовзводного(НомерСовзводного As Integer, kusok As String, kusok2 As String)
        Dim СовзводныйId = "совзводный" + CStr(НомерСовзводного) + "playerID"
        Dim myNames As Object = arrNameВзводный1
        Dim myData As Object = arrDataВзводный1
        Dim myRegExp As Regex = New Regex("")
        Dim str4 As String = ""

        If НомерСовзводного = 2 Then
            myNames = arrNameВзводный2
            myData = arrDataВзводный2
        End If


        '1. берем кусок в котором аккаунт ид и все остальное всего 
        Dim arrObedinennoe() As String = {
        "~accountDBID~",
        "~achievementCredits~",
        "~achievementFreeXP~",
        "~achievements~",
        "~achievementXP~",
        "~capturePoints~",
        "~capturingBase~",
        "~credits~",
        "~damageAssistedRadio~",
        "~damageAssistedTrack~",
        "~damageBlockedByArmor~",
        "~damaged~",
        "~damageDealt~",
        "~damageEventList~",
        "~damageReceived~",
        "~deathCount~",
        "~deathReason~",
        "~directHits~",
        "~directHitsReceived~",
        "~directTeamHits~",
        "~droppedCapturePoints~",
        "~explosionHits~",
        "~explosionHitsReceived~",
        "~flagActions~",
        "~flagCapture~",
        "~fortResource~",
        "~health~",
        "~influencePoints~",
        "~isTeamKiller~",
        "~killerID~",
        "~kills~",
        "~lifeTime~",
        "~mileage~",
        "~noDamageDirectHitsReceived~",
        "~piercings~",
        "~piercingsReceived~",
        "~potentialDamageReceived~",
        "~resourceAbsorbed~",
        "~rolloutsCount~",
        "~shots~",
        "~sniperDamageDealt~",
        "~soloFlagCapture~",
        "~spotted~",
        "~stopRespawn~",
        "~tdamageDealt~",
        "~tdestroyedModules~",
        "~team~",
        "~tkills~",
        "~typeCompDescr~",
        "~winPoints~",
        "~xp~"
    }

        ' These rewrites put a pipe on both sides of every key. Example: "12345": {"accountDBID":
        ' 678, "kills": 2} becomes "12345"|~accountDBID~678||~kills~2~|. The ": {" rewrite must
        ' run before the quote-colon-space rewrite, which would otherwise consume the same
        ' characters.
        kusok = Replace(kusok, ": {""", "|~")
        kusok = Replace(kusok, """: ", "~")
        kusok = Replace(kusok, ", """, "||~")
        kusok = Replace(kusok, "}", "~|")


        Dim myString As String

        For sifra As Integer = 0 To arrObedinennoe.Length - 1
            myString = arrObedinennoe(sifra)
            ' The lazy (.*?) stops at the next pipe, so only this key's value is captured, and
            ' only the first match is used. For ~kills~ the match is |~kills~2~|, and the three
            ' Replace calls below reduce it to 2.
            myRegExp = New Regex("\|" + myString + "(.*?)\|", RegexOptions.Singleline)
            Dim myMatches = myRegExp.Matches(kusok)
            If myMatches.Count > 0 Then
                str4 = myMatches(0).Value
            Else
                str4 = ""
            End If
            str4 = Replace(str4, myString, "")
            str4 = Replace(str4, "~", "")
            str4 = Replace(str4, "|", "")
            myNames.Add(Replace(myString, "~", ""))
            myData.Add(str4)
        Next

        ' Takes the first quoted 4-to-12-digit number directly followed by ~ in the rewritten
        ' kusok as the player's battle id. The code reads match 0 without checking the count, so
        ' kusok is expected to contain one.
        myRegExp = New Regex("""\d{4,12}~", RegexOptions.Singleline)
        Dim myMatches2 = myRegExp.Matches(kusok)

        str4 = myMatches2(0).Value
        str4 = Replace(str4, "~", "")
        str4 = Replace(str4, """", "")

        myNames.Add("playerBattleID")
        myData.Add(str4)

        ' Searches the untouched kusok2 for that id followed by its object. The lazy \} ends the
        ' match at the first closing brace. Every match begins with the id, so the loop takes the
        ' first one. With no match, kusok2 keeps its full text and the keys below are searched
        ' across all of it.
        myRegExp = New Regex(str4 + """: \{(.*?)\}", RegexOptions.Singleline)
        myMatches2 = myRegExp.Matches(kusok2)

        For ll As Integer = 0 To myMatches2.Count - 1
            If InStr(myMatches2(ll).Value, str4) > 0 Then
                kusok2 = myMatches2(ll).Value
                Exit For
            End If
        Next

        Dim arrObedinennoe2() As String = {
        "~clanAbbrev~",
        "~events~",
        "~forbidInBattleInvitations~",
        "~igrType~",
        "~isAlive~",
        "~isTeamKiller~",
        "~name~",
        "~potapovQuestIDs~",
        "~team~",
        "~vehicleType~"
    }

        ' Same rewrite as for kusok, so the same key pattern applies.
        kusok2 = Replace(kusok2, ": {""", "|~")
        kusok2 = Replace(kusok2, """: ", "~")
        kusok2 = Replace(kusok2, ", """, "||~")
        kusok2 = Replace(kusok2, "}", "~|")


        ' isTeamKiller and team also appear in the first key list. The names list therefore holds
        ' them twice, and IndexOf finds the earlier value taken from kusok.
        For sifra As Integer = 0 To arrObedinennoe2.Length - 1
            myString = arrObedinennoe2(sifra)
            myRegExp = New Regex("\|" + myString + "(.*?)\|", RegexOptions.Singleline)
            Dim myMatches = myRegExp.Matches(kusok2)
            If myMatches.Count > 0 Then
                str4 = myMatches(0).Value
            Else
                str4 = ""
            End If
            str4 = Replace(str4, myString, "")
            str4 = Replace(str4, "~", "")
            str4 = Replace(str4, "|", "")
            ' Unlike the first pass, double quotes are also stripped, since values here such as
            ' name are quoted strings.
            str4 = Replace(str4, """", "")

            ' Colons in the vehicle type value become hyphens.
            If myString = "~vehicleType~" Then
                str4 = Replace(str4, ":", "-")
            End If
            myNames.Add(Replace(myString, "~", ""))
            myData.Add(str4)
        Next


        Dim kmtext As Double = 0


        'Километров
        Try
            ' The stored mileage text is divided by 1000 through late binding, so "2350" gives
            ' 2.35. A failed lookup or an empty or non-numeric value throws, leaving kmtext at 0.
            kmtext = (myData(myNames.IndexOf("mileage"))) / 1000
        Catch ex As Exception

        End Try

        myNames.Add("пройденокилометров")
        myData.Add(kmtext)

    End Sub

    ''' <summary>
    ''' Builds a replay file name from arrData values in one of three layouts chosen by ТипИмени.
    ''' Any other number leaves the string empty, and ИмяСегмента returns "" for it. When ReplayOK
    ''' is false, the value stored under "имяфайла" is returned without sanitizing.
    ''' </summary>
    Function NewFileName(ТипИмени As Integer) As String
        Dim ПеременаяСтрока As String = ""
        If ReplayOK = True Then

            Select Case ТипИмени
                Case 1
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("датавремя")) & " ("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("номербоя")) & ")("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("машина")) & " "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("жизнь")) & ")"
                    ПеременаяСтрока = ПеременаяСтрока & " " & arrData(arrName.IndexOf("точность"))
                    ПеременаяСтрока = ПеременаяСтрока & " " & arrData(arrName.IndexOf("дамаг"))
                    ПеременаяСтрока = ПеременаяСтрока & " " & arrData(arrName.IndexOf("фраги"))
                    ПеременаяСтрока = ПеременаяСтрока & " србр." & arrData(arrName.IndexOf("серебро"))

                    ' Only factualXP and mapDisplayName have fallbacks (0 and empty) if their
                    ' lookup or conversion throws.
                    Dim datafact As Integer
                    Try
                        datafact = arrData(arrName.IndexOf("factualXP"))
                    Catch ex As Exception
                        datafact = 0
                    End Try

                    ПеременаяСтрока = ПеременаяСтрока & " опыт." & (datafact)
                    Dim mapname As String
                    Try
                        mapname = arrData(arrName.IndexOf("mapDisplayName"))
                    Catch ex As Exception
                        mapname = ""
                    End Try
                    ПеременаяСтрока = ПеременаяСтрока & " " & arrData(arrName.IndexOf("видбоя")) & " на карте " & mapname
                    ПеременаяСтрока = ПеременаяСтрока & " " & arrData(arrName.IndexOf("результат")) & " " & arrData(arrName.IndexOf("причинавпадеже"))
                    ПеременаяСтрока = ПеременаяСтрока & ".wotreplay"
                ' Layout: date (number бой) kind на карте map - result reason (vehicle
                ' life)(server).wotreplay.
                Case 2
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("датавремя")) & " ("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("номербоя")) & " бой) "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("видбоя")) & " на карте "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("mapDisplayName")) & " - "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("результат")) & " "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("причинавпадеже")) & " ("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("машина")) & " "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("жизнь")) & ")("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("serverName")) & ")"
                    ПеременаяСтрока = ПеременаяСтрока & ".wotreplay"
                Case 3
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("датавремя")) & " ("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("serverName")) & ", "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("номербоя")) & " бой, "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("машина")) & ") "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("результат")) & " "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("причинавпадеже")) & " на карте "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("mapDisplayName")) & " ("
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("видбоя")) & ", танк "
                    ПеременаяСтрока = ПеременаяСтрока & arrData(arrName.IndexOf("жизнь")) & ")"
                    ПеременаяСтрока = ПеременаяСтрока & ".wotreplay"
            End Select
            ПеременаяСтрока = ИмяСегмента(ПеременаяСтрока)
        Else
            ПеременаяСтрока = arrData(arrName.IndexOf("имяфайла"))
        End If
        Return ПеременаяСтрока
    End Function

    ''' <summary>
    ''' Returns a relative folder path of three segments, each ending in a backslash: client
    ''' version, player name and game mode. Dots are replaced before the other segments are
    ''' appended, so only the version changes, e.g. 0.9.5 gives 0-9-5\. Without ReplayOK the result
    ''' is "bad\". No return type is declared, so the result is an Object.
    ''' </summary>
    Function NewPath()
        Dim ПеременаяСтрока As String = ""
        If ReplayOK = True Then
            ПеременаяСтрока = ПеременаяСтрока & ИмяСегмента(arrData(arrName.IndexOf("clientVersionFromExe"))) & "\"
            ПеременаяСтрока = Replace(ПеременаяСтрока, ".", "-")
            ПеременаяСтрока = ПеременаяСтрока & ИмяСегмента(arrData(arrName.IndexOf("имяигрока"))) & "\"
            ПеременаяСтрока = ПеременаяСтрока & ИмяСегмента(arrData(arrName.IndexOf("режимигры"))) & "\"
        Else
            ПеременаяСтрока = "bad\"
        End If
        Return ПеременаяСтрока
    End Function

    ''' <summary>
    ''' Replaces each character the platform forbids in file names with an underscore, keeping the
    ''' length. If what remains is only dots, possibly surrounded by whitespace, the dots become
    ''' underscores. So "." or ".." becomes "_" or "__" and cannot act as a relative-path segment. A
    ''' null part converts to "" and returns "".
    ''' </summary>
    Private Function ИмяСегмента(part As Object) As String
        Dim chars() As Char = Convert.ToString(part).ToCharArray()
        Dim invalid() As Char = IO.Path.GetInvalidFileNameChars()
        For i As Integer = 0 To chars.Length - 1
            If Array.IndexOf(invalid, chars(i)) >= 0 Then chars(i) = "_"c
        Next
        Dim result As String = New String(chars)
        If result.Length > 0 AndAlso result.Trim().Trim("."c).Length = 0 Then
            result = Replace(result, ".", "_")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Turns trailing spaces into dots, except the very last character. Reversing puts the trailing
    ''' run first, and Probelnyi stays true only until the first non-space. Example: "ab   "
    ''' reverses to "   ba", is rebuilt as " ..ba" and reversed back to "ab.. ". An empty string
    ''' returns "".
    ''' </summary>
    Function ДобавитьТочки(stroka As String) As String
        stroka = StrReverse(stroka)
        Dim Probelnyi = True
        Dim Buffer As String = ""
        Dim ch As String
        For i As Integer = 1 To Len(stroka)
            ch = Mid(stroka, i, 1)
            If ch <> " " Then Probelnyi = False
            If i > 1 And Probelnyi Then ch = "."
            Buffer = Buffer + ch
        Next
        Return StrReverse(Buffer)
    End Function
End Class
End Namespace
