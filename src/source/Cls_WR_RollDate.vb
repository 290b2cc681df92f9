Namespace source
Public Class Cls_WR_RollDate
    ''' <summary>
    ''' This is the Unix epoch. Timestamp seconds are added to it with no time zone shift.
    ''' </summary>
    Private ReadOnly ТочкаОтсчётаWG As Date = "1970.01.01 00:00:00"
    Private _ArenaCreateTime As Long = 0
    Private _DateTimeXml As Date = Nothing

    ''' <summary> Календарная дата из xml-файла </summary>
    Property DateTimeXml As Date
        Set
            ' This overrides whatever ArenaCreateTime chose, so assign DateTimeXml before
            ' ArenaCreateTime.
            _DateTimeXml = Value
            DateTimeRealy = _DateTimeXml
        End Set
        Get
            Return _DateTimeXml
        End Get
    End Property

    ''' <summary> Время в секундах от 01.01.1970. Оно же timestamp </summary>
    Property ArenaCreateTime As Long
        Set(Value As Long)
            ' Example: 86400 seconds gives a DateTimeWG of 02.01.1970 00:00.
            _ArenaCreateTime = Value

            '' по данным из интернета:
            '' То, что мы видит в xml-файлах, в потрохах приложения называется timestamp или временная метка. Это стандартная тема для Юникса
            '' Для того чтобы превратить его в читаемую дату-время, можно использовать следующий код (это Jscript)
            ''    // создать объект time
            ''    var TimeStr = new Date()
            ''    // Установить Jan 1, 1970
            ''    TimeStr.setTime(1325092800 * 1000) // TimeStamp в секундах * 1000 = в миллисекундах
            DateTimeWG = DateAdd(DateInterval.Second, _ArenaCreateTime, ТочкаОтсчётаWG)

            ' The XML date is kept when it falls on the same day as the timestamp date. Otherwise
            ' the timestamp date wins, including when DateTimeXml is still Nothing.
            Dim _datediff As Integer = DateDiff(DateInterval.Day, DateTimeWG, DateTimeXml)
            Select Case _datediff
                Case 0 : DateTimeRealy = DateTimeXml
                Case Is <> 0 : DateTimeRealy = DateTimeWG
            End Select
        End Set
        Get
            Return _ArenaCreateTime
        End Get
    End Property

    ''' <summary> Календарная дата, вычисленная по timestamp </summary>
    Property DateTimeWG As Date = Nothing

    ''' <summary> Реально используемая Дата/время WoT_Games </summary>
    Property DateTimeRealy As Date = Nothing

    '----------------------------------------

    Function ДатаВремяWG() As String
        Return DateTimeRealy.ToString("yyyyMMdd_HHmm")
    End Function
    Function ДатаВремяWG_2() As String
        Return DateTimeRealy.ToString("dd.MM.yyyy HH:mm")
    End Function
    Function Время() As String
        Return DateTimeRealy.ToString("HH:mm")
    End Function
    Function Год() As String
        Return DateTimeRealy.ToString("yyyy")
    End Function
    Function Дата() As String
        Return DateTimeRealy.ToString("yyyy-MM-dd")
    End Function
    Function ДатаВремя() As String
        Return DateTimeRealy.ToString("yyyy-MM-dd_HHmm")
    End Function
    Function ДатаКакЧисло() As Long
        ' The 14 digits fit in Int64. For example, 03.05.2020 14:07:09 gives 20200503140709, so
        ' these numbers sort in time order.
        Return Convert.ToInt64(DateTimeRealy.ToString("yyyyMMddHHmmss"))
    End Function
    Function ДатаТекстом() As String
        ' Month names follow the current culture.
        Return DateTimeRealy.ToString("H:mm - d MMMM yyyy") + " г."
    End Function
    Function ДатаТекстом_2() As String
        Return DateTimeRealy.ToString("d MMMM yyyy") + " г.  –  " + DateTimeRealy.ToString("HH:mm")
    End Function

End Class
End Namespace
