' Builds two Russian-language text reports of one replay's results, plus a helper that turns a
' count of seconds into minutes and seconds. All of it reads from the shared parallel lists
' arrName and arrData: a value is found by taking a key's position in arrName and reading the same
' position in arrData. Both lists must therefore be filled, in matching order, before either
' report is built. ToStandartInfo pairs each number with a label from StandartInfo, read in order.
' BattleInfo writes a narrative summary and also appends the player's name to ArrNicks.
Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns sixteen lines, one per StandartInfo label from index 0 to 15, so StandartInfo needs
    ''' at least sixteen entries and their order must match the order of the lookups below. If a key
    ''' is missing or its value does not convert with CInt, the exception is caught and 0 is
    ''' printed.
    ''' </summary>
    Function ToStandartInfo() As String
        Dim result_, Precision_, Piercings_ As Integer
        result_ = 0
        ' Each label goes through LSet, which pads or cuts it to exactly 40 characters so the
        ' numbers line up in a column.
        Precision_ = 40
        Dim ReplayInfo_ = ""
        Piercings_ = 0
        ' y is the running index into StandartInfo and is advanced once after each appended line.
        Dim y = 0

        Try
            result_ = CInt(arrData(arrName.IndexOf("shots")))
        Catch ex As Exception
            result_ = 0
        End Try
        ' The first line has no leading vbCrLf, so the result neither starts nor ends with a line
        ' break.
        ReplayInfo_ = ReplayInfo_ + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("directHits")))
        Catch ex As Exception
            result_ = 0
        End Try
        Try
            Piercings_ = CInt(arrData(arrName.IndexOf("piercings")))
        Catch ex As Exception
            Piercings_ = 0
        End Try
        ' Paired values are joined with a slash, for example 7 direct hits and 5 piercings give
        ' "7/5".
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_ & "/" & Piercings_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("explosionHits")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("damageDealt")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("sniperDamageDealt")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("directHitsReceived")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("piercingsReceived")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("noDamageDirectHitsReceived")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("explosionHitsReceived")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("damageBlockedByArmor")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("tkills")))
        Catch ex As Exception
            result_ = 0
        End Try
        Try
            Piercings_ = CInt(arrData(arrName.IndexOf("tdamageDealt")))
        Catch ex As Exception
            Piercings_ = 0
        End Try
        ' Piercings_ is reused here to hold tdamageDealt, shown after tkills as "kills/damage".
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_ & "/" & Piercings_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("spotted")))
        Catch ex As Exception
            result_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("damaged")))
        Catch ex As Exception
            result_ = 0
        End Try
        Try
            Piercings_ = CInt(arrData(arrName.IndexOf("kills")))
        Catch ex As Exception
            Piercings_ = 0
        End Try
        ' Here the order is damaged first, then kills, for example "3/1".
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_ & "/" & Piercings_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("damageAssistedRadio")))
        Catch ex As Exception
            result_ = 0
        End Try
        Try
            Piercings_ = CInt(arrData(arrName.IndexOf("damageAssistedTrack")))
        Catch ex As Exception
            Piercings_ = 0
        End Try
        ' The two assisted-damage figures are summed rather than paired, for example 300 radio
        ' plus 150 track prints 450.
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & (result_ + Piercings_)
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("capturePoints")))
        Catch ex As Exception
            result_ = 0
        End Try
        Try
            Piercings_ = CInt(arrData(arrName.IndexOf("droppedCapturePoints")))
        Catch ex As Exception
            Piercings_ = 0
        End Try
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & result_ & "/" & Piercings_
        y = y + 1
        Try
            result_ = CInt(arrData(arrName.IndexOf("mileage")))
        Catch ex As Exception
            result_ = 0
        End Try
        ' The / operator gives a Double, so 2350 prints as 2.35, using the current culture's
        ' decimal separator.
        ReplayInfo_ = ReplayInfo_ + vbCrLf + ДобавитьТочки(LSet(StandartInfo(y), Precision_)) & (result_ / 1000)
        y = y + 1
        Return ReplayInfo_
    End Function

    ''' <summary>
    ''' Builds the narrative report in three blocks with different indents: battle details indented
    ''' 15 spaces, the player block 22 spaces, and results 3 spaces. Only some lookups are inside
    ''' Try blocks. The keys read without one must exist, or the exception reaches the caller.
    ''' </summary>
    Function BattleInfo() As String
        Dim _Damage_, _Ammo_ As Integer
        Dim _Precision_ As Integer = 40

        _Damage_ = 0
        Dim source1 As String
        Dim source2 As String
        Dim source3 As String
        Dim result_ As String = ""
        Dim Tab As String = ""
        ' Builds the 15-space indent used for the header block.
        For x = 1 To 15
            Tab += " "
        Next
        Try
            source1 = arrData(arrName.IndexOf("dateTime"))
        Catch ex As Exception
            source1 = ""
        End Try
        Try
            ' The comma separator is only added when serverName is found, so a missing server
            ' leaves just the date.
            source2 = ",  " & arrData(arrName.IndexOf("serverName"))
        Catch ex As Exception
            source2 = ""
        End Try
        result_ = result_ + Tab + source1 + source2 + vbCrLf
        Try
            source1 = arrData(arrName.IndexOf("clientVersionFromXml"))
        Catch ex As Exception
            source1 = ""
        End Try
        result_ = result_ + Tab + "Версия клиента: " & source1 + vbCrLf
        Select Case arrData(arrName.IndexOf("типаккаунта"))
            Case "прем"
                source1 = "Премиум"
            Case "баз"
                source1 = "Базовый"
        End Select
        result_ = result_ + Tab + "Тип аккаунта: " & source1 + vbCrLf
        source1 = arrData(arrName.IndexOf("режимигры"))
        result_ = result_ + Tab + "Режим игры: " & source1 + vbCrLf
        source1 = arrData(arrName.IndexOf("mapDisplayName"))
        source1 = source1 & " (" & arrData(arrName.IndexOf("team")) & "-й респ)"
        result_ = result_ + Tab + "Карта: " + source1 + vbCrLf
        result_ = result_ & Tab & arrData(arrName.IndexOf("видбоя")) & " продолжался " & arrData(arrName.IndexOf("продолжительность")) & vbCrLf
        result_ = result_ & Tab & "Уровень боя: " & arrData(arrName.IndexOf("уровеньбоя")) & vbCrLf
        result_ = result_ + vbCrLf
        Tab = ""
        ' Switches the indent to 22 spaces for the player block.
        For x = 1 To 22
            Tab += " "
        Next
        source1 = arrData(arrName.IndexOf("имяигрока")) & vbCrLf
        ' Adds to ArrNicks on every call, so calling BattleInfo twice for the same replay adds the
        ' name twice.
        ArrNicks.Add(arrData(arrName.IndexOf("playerName")))
        Try
            _Damage_ = CInt(arrData(arrName.IndexOf("battleNum")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        ' battleNum is only used as a test. When it is positive the sentence prints the number
        ' stored under номербоя, otherwise a shorter form is used.
        If _Damage_ > 0 Then
            source1 = source1 & Tab & "принял свой " & arrData(arrName.IndexOf("номербоя")) & " бой"
            result_ += Tab + source1 + vbCrLf
            result_ += Tab + "играя "
        Else
            result_ += Tab + source1 + vbCrLf
            result_ += Tab + "играл "
        End If
        ' The solo/platoon text is only inserted when battleType is exactly the string "1".
        If arrData(arrName.IndexOf("battleType")) = "1" Then
            result_ = result_ & arrData(arrName.IndexOf("солоиливзвод")) & " "
        End If
        ' Every "(" in the vehicle description gets the 22-space indent in front of it, which
        ' lines up any part that follows a line break.
        result_ = result_ + "на " + Replace(ПодробноОТанке(arrData(arrName.IndexOf("playerVehicle")), True, 0), "(", Tab + "(") + vbCrLf
        Try
            source1 = arrData(arrName.IndexOf("жизньмашины"))
        Catch ex As Exception
            source1 = ""
        End Try
        source2 = ""
        ' The lifetime is only appended when the vehicle state is "уничтожена".
        If arrData(arrName.IndexOf("жизньмашины")) = "уничтожена" Then
            source2 = " через " & arrData(arrName.IndexOf("продолжительностьжизни"))
        End If
        result_ = result_ + Tab + "машина " + source1 + source2 + vbCrLf + vbCrLf + vbCrLf
        result_ = result_ + vbCrLf

        Tab = ""
        ' Switches the indent to 3 spaces for the results block.
        For x = 1 To 3
            Tab += " "
        Next
        Try
            _Damage_ = CInt(arrData(arrName.IndexOf("shots")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        Try
            _Ammo_ = CInt(arrData(arrName.IndexOf("directHits")))
        Catch ex As Exception
            _Ammo_ = 0
        End Try
        ' Accuracy is directHits / shots * 100, rounded. For example 7 hits from 9 shots gives
        ' 77.8, which rounds to 78. With zero shots the division is skipped and 0 is printed.
        ' Math.Round uses banker's rounding, so 12.5 becomes 12.
        If _Damage_ > 0 Then
            _Damage_ = CInt(Math.Round(_Ammo_ / _Damage_ * 100) \ 1)
        End If
        ' _Damage_ is reused for each later figure once accuracy has been written into the text.
        source1 = "Точность " & _Damage_ & "%, "
        Try
            _Damage_ = CInt(arrData(arrName.IndexOf("damageDealt")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        source1 = source1 + "надамажил " & _Damage_ & ", "
        Try
            _Damage_ = CInt(arrData(arrName.IndexOf("kills")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        source1 = source1 + "уничтожил " & _Damage_ & ", "
        Try
            _Damage_ = CInt(arrData(arrName.IndexOf("damageBlockedByArmor")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        source1 = source1 + "танканул " & _Damage_ & "."

        ' The silver line is built first, then source1 is overwritten with the expense breakdown
        ' that follows it.
        source3 = Tab & "Заработал " & arrData(arrName.IndexOf("серебро")) & " серебра (до вычета:  " & arrData(arrName.IndexOf("сереброДОвычета")) & ")"
        source1 = Tab & "(ремонт: " & arrData(arrName.IndexOf("ремонт")) & ", "
        source1 = source1 & "боекомпл: " & arrData(arrName.IndexOf("пополнениебоекомплекта")) & ", "
        source1 = source1 & "снаряж: " & arrData(arrName.IndexOf("пополнениеснаряжения")) & ")"
        result_ += source3 + vbCrLf + source1 + vbCrLf

        Try
            ' factualXP is printed as the experience received, and originalXP is printed in
            ' parentheses after it.
            _Damage_ = CInt(arrData(arrName.IndexOf("factualXP")))
        Catch ex As Exception
            _Damage_ = 0
        End Try
        Try
            _Ammo_ = CInt(arrData(arrName.IndexOf("originalXP")))
        Catch ex As Exception
            _Ammo_ = 0
        End Try

        source1 = Tab + "Получил опыта " & _Damage_ & " (реальный боевой опыт " & _Ammo_ & ")"
        result_ += source1 + vbCrLf
        Return result_
    End Function

    ''' <summary>
    ''' Converts whole seconds to "m:ss" using integer division. For example 125 gives minutes 2,
    ''' seconds 125 − 120 = 5, padded to "2:05". Minutes are not padded or capped, so 3725 gives
    ''' "62:05". The input is expected to be non-negative.
    ''' </summary>
    Function ЧислоВМинутыСекунды(число As Integer) As String
        Dim minutes, seconds As Integer
        minutes = число \ 60
        seconds = число - minutes * 60
        Dim str_zero As String = ""
        If seconds < 10 Then str_zero = "0"
        Return minutes & ":" + str_zero & seconds
    End Function

End Class
End Namespace
