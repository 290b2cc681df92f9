Namespace source
Public Class Cls_WR_ServerPreferences

    Dim _ServerName As String = ""

    ''' <summary> Имя кластера, полученное cls_DATA_servers.ВычислитьКластер(_ServerName) </summary>
    Property ServerCluster As String = ""
    ''' <summary> Имя сервера в том виде, в котором оно находится в xml-файле. </summary>
    Property ServerName As String
        Get
            Return _ServerName
        End Get
        Set(Value As String)
            _ServerName = Value

            ' Every assignment recomputes the type, cluster and image from a new cls_DATA_servers.
            ' ServerNameOriginal is not updated here.
            Dim Класс_DATA_servers As New cls_DATA_servers
            ТипКластера = Класс_DATA_servers.ВычислитьТипКластера(_ServerName)
            ' This must come before the image lookup, which takes the cluster, not the server
            ' name.
            ServerCluster = Класс_DATA_servers.ВычислитьКластер(_ServerName)
            ИзображениеКластера = Класс_DATA_servers.ПолучитьКартинкуКластера(ServerCluster)
        End Set
    End Property

    ''' <summary> Копия имени сервера, которую хранит класс прочтения XML-файла </summary>
    Property ServerNameOriginal As String = ""

    Property ИзображениеКластера As String = ""

    ''' <summary> Тип кластера, в котором произошёл бой </summary>
    Property ТипКластера As String = ""

    ''' <summary> Возращает значение True, если - значение ТипКластера = RC </summary>
    Function ЭтоБоевойКластер() As Boolean
        If ТипКластера = "RC" Then Return True Else Return False
    End Function

    ''' <summary> Возращает значение True, если - значение ТипКластера = CommonTest </summary>
    Function ЭтоТестовыйКластер() As Boolean
        If ТипКластера = "CommonTest" Then Return True Else Return False
    End Function

    ''' <summary> Возращает значение True, если - значение ТипКластера = Sandbox </summary>
    Function ЭтоПесочныйКластер() As Boolean
        If ТипКластера = "Sandbox" Then Return True Else Return False
    End Function

    ''' <summary> Показывает, нужно ли вычислять StatisticsID для файлов, полученных с этого сервера </summary>
    Function Вычислять_StatisticsID() As Boolean
        ' Returns True for every type but "RC", including the empty type before ServerName is
        ' first set.
        If ТипКластера = "RC" Then Return False Else Return True
    End Function

End Class
End Namespace
