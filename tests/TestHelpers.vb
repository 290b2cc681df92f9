Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code the way the program runs: on one thread with a Windows Forms message loop, in a
''' home folder of its own (the test command sets HOME), where the program's content folder exists.
''' </summary>
Public Module ПомощникТестов

    Public ReadOnly Property ПапкаКонтента As String =
        Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "!DalraRio", "wotreplaysreader")

    ''' <summary>The program's picture pack, as its build output carries it: an empty placeholder.</summary>
    Public Sub ПодготовитьПапкуКонтента()
        Directory.CreateDirectory(ПапкаКонтента)
        If Not File.Exists(Path.Combine(ПапкаКонтента, "content.pkg")) Then File.WriteAllBytes(Path.Combine(ПапкаКонтента, "content.pkg"), {})
    End Sub

    ''' <summary>Runs действие on a new thread and rethrows what it threw.</summary>
    Public Sub НаПотокеОкон(действие As Action)
        ПодготовитьПапкуКонтента()
        Dim ошибка As Exception = Nothing
        Dim поток As New Thread(Sub()
                                    Try
                                        действие()
                                    Catch ex As Exception
                                        ошибка = ex
                                    End Try
                                End Sub)
        поток.SetApartmentState(ApartmentState.STA)
        поток.Start()
        поток.Join()
        If ошибка IsNot Nothing Then Throw New Exception(ошибка.Message, ошибка)
    End Sub

    ''' <summary>Processes window messages until условие holds; False when секунд pass first.</summary>
    Public Function ЖдатьПока(условие As Func(Of Boolean), Optional секунд As Integer = 20) As Boolean
        Dim конец As Date = Now.AddSeconds(секунд)
        While Now < конец
            Application.DoEvents()
            If условие() Then Return True
            Thread.Sleep(20)
        End While
        Return условие()
    End Function

End Module
