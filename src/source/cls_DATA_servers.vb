' Works out which cluster a server name belongs to by checking membership in fixed name arrays. It
' turns that cluster into an image key and sorts the server into release, sandbox or common-test
' types. ВычислитьКластер returns "RU", "EU" and so on, or "неизвестн", and
' ПолучитьКартинкуКластера expects exactly those strings. Renaming a cluster in one method means
' changing it in the other as well.
Namespace source
''' <summary>
''' У серверов вообще-то два хранилища: на сайте Lesta и в клиенте игры
''' </summary>
Public Class cls_DATA_servers

    ''' <summary>
    ''' Names are matched exactly and with case, which is why "Hong Kong" and "HONG KONG" are both
    ''' listed. A new server must be added with its exact spelling.
    ''' </summary>
    Private cluster_Asia() As String = New String() {"W.o.T.",
                                                     "ASIA",
                                                     "Singapore",
                                                     "Hong Kong",
                                                     "ANZ", "HONG KONG"}

    Private cluster_Australia() As String = New String() {"Australia"}

    Private cluster_China() As String = New String() {"CH1", "CH2",
                                      "CH3", "CH4", "电信（华中/华东）",
                                      "电信（华南新区）", "联通（北方）", "电信（西南/西北）",
                                      "频道1", "频道2", "电信（南方）", "中国大区"}

    Private cluster_EU() As String = New String() {"EU1", "EU2", "EU3",
                                                   "1st piece of shit", "2nd piece of shit",
                                                   "HEAVEN 1", "HEAVEN 2", "DRECKSERVER1",
                                                   "D-S-S EU1", "D-S-S EU2", "Bot2", "Leopard 1", "Leopard 2", "EU2 l2"}

    Private cluster_PL() As String = New String() {"PL1", "PL2"}

    Private cluster_RU() As String = {"RU1", "RU2", "RU3", "RU4", "RU5",
                                      "RU6", "RU7", "RU8", "RU9", "RU10",
                                      "RU11", "TFB", "RU12", "RU13", "Подставы на 10 сервере)"}

    Private cluster_Sandbox() As String = New String() {"Sandbox1", "Sandbox2", "SB1", "SB2"}

    Private cluster_Test() As String = New String() {"CT", "W.o.T. Common Test",
                                                     "CT1", "W.o.T. Common Test1",
                                                     "CT2", "W.o.T. Common Test2", "CT3"}

    Private cluster_USA() As String = New String() {"US East", "NA East",
                                                    "US West", "NA West",
                                                    "US Central", "USA", "LATAM Test", "LATAM", "South America", "US CENTRAL"}

    ''' <summary>
    ''' Возвращает индекс картинки нужного сервера 
    ''' </summary>
    Public Function ПолучитьКартинкуКластера(cluster As String) As String

        ' The Case labels must match the strings returned by ВычислитьКластер, including the
        ' "неизвестн" fallback, which gets the no-image key.
        Select Case cluster

            Case "RU"
                Return "_cluster_ru"

            Case "Test"
                Return "_cluster_test"

            Case "USA"
                Return "_cluster_usa"

            Case "EU"
                Return "_cluster_eu"

            Case "Asia"
                Return "_cluster_asia"

            Case "PL"
                Return "_cluster_pl"

            Case "Sandbox"
                Return "_cluster_sandbox"

            Case "China"
                Return "_cluster_china"

            Case "Australia"
                Return "_cluster_australia"

            Case "неизвестн"
                Return "_cluster_noimage"

            ' Any cluster name not listed here, including an empty string, gets an empty key
            ' rather than the no-image key.
            Case Else
                Return ""

        End Select

    End Function


    ''' <summary>
    ''' Arrays are checked in a fixed order and the first one containing the name wins. For example,
    ''' "RU5" gives "RU" and "NA West" gives "USA".
    ''' </summary>
    Public Function ВычислитьКластер(сервер As String) As String

        If (Array.IndexOf(cluster_RU, сервер) > -1) Then
            Return "RU"

        ElseIf (Array.IndexOf(cluster_Test, сервер) > -1) Then
            Return "Test"

        ElseIf (Array.IndexOf(cluster_USA, сервер) > -1) Then
            Return "USA"

        ElseIf (Array.IndexOf(cluster_EU, сервер) > -1) Then
            Return "EU"

        ElseIf (Array.IndexOf(cluster_Asia, сервер) > -1) Then
            Return "Asia"

        ElseIf (Array.IndexOf(cluster_PL, сервер) > -1) Then
            Return "PL"

        ElseIf (Array.IndexOf(cluster_China, сервер) > -1) Then
            Return "China"

        ElseIf (Array.IndexOf(cluster_Sandbox, сервер) > -1) Then
            Return "Sandbox"

        ElseIf (Array.IndexOf(cluster_Australia, сервер) > -1) Then
            Return "Australia"

        Else

            ' Only in developer mode, a modal InputBox shows the unknown name pre-filled so it can
            ' be copied. It blocks until dismissed, and the text it returns is ignored.
            If GlobalPref.РежимРазработчикаВключен = True Then
                InputBox("Найден неизвестный сервер!" &
                         vbCrLf &
                         "Нужно добавить его в cls_DATA_servers",
                         "Неизвестный сервер!",
                         сервер)
                сервер = сервер
            End If

            ' Fallback for every unmatched name; ПолучитьКартинкуКластера maps it to
            ' "_cluster_noimage".
            Return "неизвестн"

        End If

    End Function

    ''' <summary>
    ''' Sorts a server into a type: every cluster except Sandbox and Test counts as "RC". For
    ''' example, "RU3" gives "RC", "SB1" gives "Sandbox", "CT2" gives "CommonTest", and an unlisted
    ''' name gives "Unknown".
    ''' </summary>
    Public Function ВычислитьТипКластера(сервер As String) As String

        ' The combined list is rebuilt from the seven release-cluster arrays on every call.
        Dim listAll As New List(Of String)
        listAll.AddRange(cluster_Asia)
        listAll.AddRange(cluster_Australia)
        listAll.AddRange(cluster_China)
        listAll.AddRange(cluster_EU)
        listAll.AddRange(cluster_PL)
        listAll.AddRange(cluster_RU)
        listAll.AddRange(cluster_USA)

        If listAll.Contains(сервер) = True Then
            Return "RC"

        ElseIf cluster_Sandbox.Contains(сервер) Then
            Return "Sandbox"

        ElseIf cluster_Test.Contains(сервер) Then
            Return "CommonTest"

        Else
            Return "Unknown"
        End If

    End Function

End Class
End Namespace
