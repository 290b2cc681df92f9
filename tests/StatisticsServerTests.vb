''' <summary>
''' Checks that player statistics are fetched from the address held in My.Settings.sStatisticsApi.
''' The test points that setting at a local СерверЗаглушка, seeds two account ids in
''' ThisReplay.Matrix.WgId_Cluster, starts the fetch for all participants, and then checks the
''' shared caches КешРезультатовИгроков and Аккаунты. The setting and the cluster map are global, so
''' both are saved first and put back in Finally.
''' </summary>
Public Class StatisticsServerTests

    <Fact>
    Public Sub СтатистикаИгроковПриходитСАдресаИзНастройки()
        Using сервер As New СерверЗаглушка()
            Dim кластеры = ThisReplay.Matrix.WgId_Cluster
            Dim адрес As String = My.Settings.sStatisticsApi
            Try
                My.Settings.sStatisticsApi = "http://localhost:" & сервер.Порт & "/"
                ThisReplay.Matrix.WgId_Cluster = New Dictionary(Of String, String) From {{"1001", "ru"}, {"2003", "ru"}}
                КешРезультатовИгроков.Clear()
                Аккаунты.Clear()
                Запустить_ПолучениеРезультатовИгрокаДляВсехУчастниковКатки()
                ' ЖдатьПока processes window messages on this thread while it polls, for at most
                ' 20 seconds, so work posted back to this thread can complete.
                Assert.True(ЖдатьПока(Function() КешРезультатовИгроков.ContainsKey("1001")))
                ' The API's null for an unknown account leaves it out.
                Assert.Equal({"1001"}, КешРезультатовИгроков.Keys.ToArray())
                Assert.Equal("Author_1001", КешРезультатовИгроков("1001").Аккаунт("nickname"))
                Assert.Equal("2575", КешРезультатовИгроков("1001").Статистика("battles"))

                ' The statistics timer's step: the account moves on and its vehicles are fetched.
                GetType(frm_UI_Main).Assembly.GetType("source.Mod_StatisticGetter2021").GetMethod("СкачатьСтатистикуОдногоАккаунта", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
                ' The account is ready only after the reflected timer step has run for it.
                Assert.True(ЖдатьПока(Function() Аккаунты("1001").АккаунтСуществует))
            Finally
                My.Settings.sStatisticsApi = адрес
                ThisReplay.Matrix.WgId_Cluster = кластеры
                КешРезультатовИгроков.Clear()
                Аккаунты.Clear()
            End Try
        End Using
    End Sub

End Class
