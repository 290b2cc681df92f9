' AddMyData turns the raw replay values held in the parallel lists arrName and arrData into
' display-ready entries, and appends each one under a new Russian key. Each raw value is found by
' taking the index of its key in arrName and reading arrData at that index. A missing key gives
' index -1, so the read throws, and the Catch supplies an empty string or zero. Every arrName.Add
' is paired with an arrData.Add, which keeps the two lists aligned index for index. A few scratch
' variables are reused from section to section, and some sections depend on earlier ones: the
' premium flag picks the credit source, and the victory flag picks the finish text.
Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub AddMyData()
        ' mInt, mInt2 and the string variables are scratch values that each section overwrites, so
        ' a section must set them before reading them.
        Dim mInt As Integer
        Dim mInt2 As Integer
        Dim mPremium As Boolean
        ' Only the result section sets mPobeda, and the finish-reason text right after it reads
        ' it.
        Dim mPobeda As Boolean = False
        Dim mStr As String
        Dim mStr2 As String
        Dim mStr3 As String

        '---------------------------Дата----------------------------
        Try 'отделение даты
            ' Any failure in the lookup leaves an empty string, and the date reshaping below then
            ' produces "--" and "--_".
            mStr = arrData(arrName.IndexOf("dateTime"))
        Catch ex As Exception
            mStr = ""
        End Try
        'перегрупппировка
        mStr2 = Strings.Left(mStr, 10)
        ' Assumes text shaped like "dd.mm.yyyy hh:mm…" and reorders the first ten characters into
        ' "yyyy-mm-dd".
        mStr2 = Strings.Right(mStr2, 4) + "-" + Mid(mStr2, 4, 2) + "-" + Strings.Left(mStr2, 2)
        ' Characters 12 to 16 hold "hh:mm", and removing the colon gives "hhmm". This builds
        ' "yyyy-mm-dd_hhmm" and the compact "yyyymmdd_hhmm".
        mStr = Mid(mStr, 12, 5)
        mStr = Replace(mStr, ":", "")
        arrName.Add("дата")
        arrData.Add(mStr2)
        arrName.Add("датавремя")
        arrData.Add(mStr2 + "_" + mStr)
        arrName.Add("датавремяWG")
        arrData.Add(Replace(mStr2, "-", "") + "_" + mStr)

        '---------------------------Номербоя пользователя----------------------------

        Try 'узнаём номер боя с WG
            ' The element is converted implicitly to Integer, so a non-numeric value also throws
            ' and falls back to 0.
            mInt = arrData(arrName.IndexOf("battleNum"))
        Catch ex As Exception
            mInt = 0
        End Try

        arrName.Add("номербоя")
        ' The count gets a Russian ordinal suffix, so 57 becomes "57-й".
        arrData.Add(mInt & "-й")
        '---------------------------Номербоя пользователя конец----------------------------

        '---------------------------Машина----------------------------
        Try 'чистим название WG
            mStr = arrData(arrName.IndexOf("playerVehicle"))
        Catch ex As Exception
            mStr = ""
        End Try
        ' Replace removes every occurrence, not just a leading one. The longer "ussr-R04_" is
        ' removed before "ussr-", because once "ussr-" is gone that longer text can no longer
        ' match.
        mStr = Replace(mStr, "germany-", "")
        mStr = Replace(mStr, "usa-", "")
        mStr = Replace(mStr, "uk-", "")
        mStr = Replace(mStr, "czech-", "")
        mStr = Replace(mStr, "japan-", "")
        mStr = Replace(mStr, "ussr-R04_", "")
        mStr = Replace(mStr, "ussr-", "")
        mStr = Replace(mStr, "france-", "")
        mStr = Replace(mStr, "china-", "")
        arrName.Add("машина")
        arrData.Add(mStr)
        '---------------------------Машина конец----------------------------

        '---------------------------Жива ли машина----------------------------
        Try
            mStr = arrData(arrName.IndexOf("isAlive"))
        Catch ex As Exception
            mStr = ""
        End Try
        ' Only "true" or "false", in any letter case, are translated. Any other value is passed
        ' through unchanged.
        Select Case LCase(mStr)
            Case "true"
                mStr = "выжил"
                mStr2 = "уцелела"
            Case "false"
                mStr = "уничтожен"
                mStr2 = "уничтожена"
        End Select
        arrName.Add("жизнь")
        arrData.Add(mStr)
        arrName.Add("жизньмашины")
        arrData.Add(mStr2)
        '---------------------------Жива ли машина конец----------------------------

        '---------------------------Продолжительность боя----------------------------
        Try
            mInt = arrData(arrName.IndexOf("duration"))
        Catch ex As Exception
            mInt = 0
        End Try
        arrName.Add("продолжительность")
        ' A missing duration passes 0 to ЧислоВМинутыСекунды.
        arrData.Add(ЧислоВМинутыСекунды(mInt))
        '---------------------------Продолжительность боя конец----------------------------

        '---------------------------Продолжительность жизни машины----------------------------
        Try
            mInt = arrData(arrName.IndexOf("lifeTime"))
        Catch ex As Exception
            mInt = 0
        End Try
        arrName.Add("продолжительностьжизни")
        arrData.Add(ЧислоВМинутыСекунды(mInt))
        '---------------------------Продолжительность жизни машины конец----------------------------

        '---------------------------Точность----------------------------
        Try
            mInt = arrData(arrName.IndexOf("shots"))
        Catch ex As Exception
            mInt = 0
        End Try
        Try
            mInt2 = arrData(arrName.IndexOf("directHits"))
        Catch ex As Exception
            mInt2 = 0
        End Try
        ' Gives the hit percentage. For example, 7 hits from 20 shots gives 35, and 3 from 7 gives
        ' 42.857, which CLng rounds to 43. With zero shots the value stays 0, which avoids
        ' CLng(NaN) throwing on 0/0.
        If mInt > 0 Then mInt = CLng((mInt2 / mInt) * 100) \ 1
        arrName.Add("точность")
        arrData.Add(mInt)
        '---------------------------Точность конец----------------------------

        '---------------------------Дамаг----------------------------
        Try
            mInt = arrData(arrName.IndexOf("damageDealt"))
        Catch ex As Exception
            mInt = 0
        End Try
        arrName.Add("дамаг")
        ' Damage and frags are stored as text with a short prefix, such as "дмг.1500".
        arrData.Add("дмг." & mInt)
        '---------------------------Дамаг конец----------------------------

        '---------------------------Фраги----------------------------
        Try
            mInt = arrData(arrName.IndexOf("kills"))
        Catch ex As Exception
            mInt = 0
        End Try
        arrName.Add("фраги")
        arrData.Add("фг." & mInt)
        '---------------------------Фраги конец----------------------------

        '---------------------------Аккаунт----------------------------
        Try 'Опредяем премиум/база
            mStr = arrData(arrName.IndexOf("isPremium"))
        Catch ex As Exception
            mStr = ""
        End Try
        ' mPremium starts False and only "true" sets it, so a missing or odd value is treated as a
        ' basic account.
        Select Case LCase(mStr)
            Case "true"
                mStr = "прем"
                mPremium = True
            Case "false"
                mStr = "баз"
        End Select
        arrName.Add("типаккаунта")
        arrData.Add(mStr)
        '---------------------------Аккаунт конец----------------------------

        '--------------------------Серебро-----------------------------
        If mPremium = False Then 'Узнаём ДОвычетное серебро
            Try
                mInt = arrData(arrName.IndexOf("originalCredits"))
            Catch ex As Exception
                mInt = 0
            End Try
        ElseIf mPremium = True Then
            Try
                mInt = arrData(arrName.IndexOf("factualCredits"))
            Catch ex As Exception
                mInt = 0
            End Try
        End If
        arrName.Add("сереброДОвычета")
        arrData.Add(mInt)

        Try 'Вычитаем ремонт
            mInt2 = arrData(arrName.IndexOf("repair"))
        Catch ex As Exception
            mInt2 = 0
        End Try
        ' Net credits are the base minus repair, so 30000 - 4000 = 26000. The repair entry is
        ' stored as "-4000", and a zero cost gets no sign.
        mInt = mInt - mInt2
        If mInt2 > 0 Then
            mStr = "-"
        Else
            mStr = ""
        End If
        arrName.Add("ремонт")
        arrData.Add(mStr & mInt2)

        ' Reset so that an empty cost field counts as zero instead of reusing the repair value.
        mInt2 = 0
        Try 'Вычитаем авто пополнение боекомплекта
            mStr = arrData(arrName.IndexOf("autoLoadCost"))
        Catch ex As Exception
            mStr = ""
        End Try
        If mStr <> "" Then
            mStr = Replace(mStr, "[", "")
            mStr = Replace(mStr, "]", "")
            ' A value like "[1200, 0]" loses its brackets and keeps only the text before the first
            ' comma, which is "1200".
            mStr = Strings.Left(mStr, InStr(mStr, ",") - 1)
            Try
                mInt2 = CInt(mStr)
            Catch ex As Exception
                mInt2 = 0
            End Try
        End If
        ' Continuing the example, 26000 - 1200 = 24800.
        mInt = mInt - mInt2
        If mInt2 > 0 Then
            mStr = "-"
        Else
            mStr = ""
        End If
        arrName.Add("пополнениебоекомплекта")
        arrData.Add(mStr & mInt2)

        mInt2 = 0
        Try 'Вычитаем авто пополнение снаряжения
            mStr = arrData(arrName.IndexOf("autoEquipCost"))
        Catch ex As Exception
            mStr = ""
        End Try
        If mStr <> "" Then
            mStr = Replace(mStr, "[", "")
            mStr = Replace(mStr, "]", "")
            mStr = Strings.Left(mStr, InStr(mStr, ",") - 1)
            Try
                mInt2 = CInt(mStr)
            Catch ex As Exception
                mInt2 = 0
            End Try
        End If
        ' An equipment cost of 500 brings the example to 24300, which is stored as the final
        ' credits.
        mInt = mInt - mInt2
        If mInt2 > 0 Then
            mStr = "-"
        Else
            mStr = ""
        End If
        arrName.Add("пополнениеснаряжения")
        arrData.Add(mStr & mInt2)
        arrName.Add("серебро")
        arrData.Add(mInt)
        '--------------------------Серебро конец-----------------------------

        '---------------------------Результат----------------------------
        Try
            mInt = arrData(arrName.IndexOf("team")) 'команда нашего пользователя
        Catch ex As Exception
            mInt = 0
        End Try
        Try
            mInt2 = arrData(arrName.IndexOf("winnerTeam")) 'Победная команда
        Catch ex As Exception
            mInt2 = 0
        End Try
        ' Equal team numbers mean victory. When both keys are missing, both are 0, so the result
        ' is a victory.
        If mInt2 <> mInt Then
            mStr3 = "ПОРАЖЕНИЕ"
        Else
            mStr3 = "ПОБЕДА"
            mPobeda = True
        End If
        Try
            mInt = arrData(arrName.IndexOf("finishReason"))
        Catch ex As Exception
            mInt = 0
        End Try
        mStr = ""
        ' Code 1 gives the destruction text and code 2 the capture text, each worded from the
        ' winner's or loser's side. Code 3 replaces the result with a draw. Any other code leaves
        ' the detail empty.
        Select Case mInt
            Case 1
                If mPobeda = True Then
                    mStr = "(вся техника противника уничтожена)"
                Else
                    mStr = "(вся техника союзников уничтожена)"
                End If
            Case 2
                If mPobeda = True Then
                    mStr = "(база противника захвачена)"
                Else
                    mStr = "(противник захватил базу)"
                End If
            Case 3
                mStr3 = "НИЧЬЯ"
                mStr = "(время боя истекло)"
        End Select
        arrName.Add("результат")
        arrData.Add(mStr3)
        arrName.Add("результатподробно")
        arrData.Add(mStr)
        '---------------------------Результат конец----------------------------

        '---------------------------Причина----------------------------
        mStr = "неизвестно"
        mStr2 = ""
        ' mInt still holds finishReason from the result section. Code 0 has its own word, codes 1
        ' and 2 also get an inflected form, and everything else, code 3 included, becomes
        ' "неизвестно" with an empty inflected form.
        Select Case mInt
            Case 0
                mStr = "ноль"
            Case 1
                mStr = "уничтожение"
                mStr2 = "уничтожением"
            Case 2
                mStr = "захват"
                mStr2 = "захватом"
        End Select
        arrName.Add("причина")
        arrData.Add(mStr)
        arrName.Add("причинавпадеже")
        arrData.Add(mStr2)
        '---------------------------Причина конец----------------------------

        '---------------------------Вид боя----------------------------
        Try 'Переназ вид боя WG
            mStr = arrData(arrName.IndexOf("gameplayID"))
        Catch ex As Exception
            mStr = ""
        End Try
        ' Unknown gameplayID values pass through untranslated.
        Select Case mStr
            Case "ctf"
                mStr = "Стандартный бой"
            Case "assault"
                mStr = "Штурм"
            Case "domination"
                mStr = "Встречный бой"
        End Select
        arrName.Add("видбоя")
        arrData.Add(mStr)
        '---------------------------Вид боя----------------------------

        '---------------------------Режим игры----------------------------
        Try 'переназ режим
            mInt = arrData(arrName.IndexOf("battleType"))
        Catch ex As Exception
            mInt = 0
        End Try
        mStr = ""
        ' Only codes 1, 2 and 10 get a name. Anything else stores an empty string.
        Select Case mInt
            Case 1
                mStr = "Случайный бой"
            Case 2
                mStr = "Тренировочный бой"
            Case 10
                mStr = "Вылазка"
        End Select
        arrName.Add("режимигры")
        arrData.Add(mStr)
        '---------------------------Режим игры----------------------------

        '---------------------------Имя игрока----------------------------
        Try 'переназ имя игрока
            mStr = arrData(arrName.IndexOf("playerName"))
        Catch ex As Exception
            mStr = ""
        End Try
        Try 'Может означает клан в скобках
            mStr2 = arrData(arrName.IndexOf("clanAbbrev"))
        Catch ex As Exception
            mStr2 = ""
        End Try
        ' A clan tag is appended directly in brackets, as in "name[ABC]".
        If mStr2 <> "" Then
            mStr = mStr & "[" & mStr2 & "]"
        End If
        arrName.Add("имяигрока")
        arrData.Add(mStr)
        '---------------------------Имя игрока конец----------------------------

        '---------------------------Солоиливзвод----------------------------
        Try
            ' Looked up under a Russian key, so it is found only if that entry was added before
            ' this call. Otherwise the count is 0 and the result is "соло".
            mInt = arrData(arrName.IndexOf("размервзвода")) 'размер взвода
        Catch ex As Exception
            mInt = 0
        End Try
        If mInt > 1 Then
            mStr = "во взводе"
        Else
            mStr = "соло"
        End If
        arrName.Add("солоиливзвод")
        arrData.Add(mStr)
        '---------------------------Солоиливзвод конец----------------------------

        '---------------------------Пройдённый километраж----------------------------
        Dim mSng As Double = 0
        Try
            ' Divides mileage by 1000 as a Double, so 2350 becomes 2.35. On failure the empty
            ' Catch leaves 0.
            mSng = arrData(arrName.IndexOf("mileage")) / 1000
        Catch ex As Exception
        End Try
        arrName.Add("пройденокилометров")
        arrData.Add(mSng)
        '---------------------------Пройдённый километраж конец----------------------------
    End Sub

End Class
End Namespace
