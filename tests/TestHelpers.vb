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

    ''' <summary>
    ''' Mono's WindowsFormsSynchronizationContext posts to the first window thread of the process
    ''' only, so a BackgroundWorker started on a later one never completes. Called first on a new
    ''' window thread, this sends its posts to that thread; WindowsFormsSynchronizationContext.AutoInstall
    ''' (shared by all threads) is to be set back to True once the thread has ended.
    ''' </summary>
    Public Sub ПоставитьКонтекстПотокаОкон()
        WindowsFormsSynchronizationContext.AutoInstall = False
        SynchronizationContext.SetSynchronizationContext(New КонтекстПотокаОкон)
    End Sub

End Module

''' <summary>The synchronization context of ПоставитьКонтекстПотокаОкон: posts to the thread that made it.</summary>
Public Class КонтекстПотокаОкон
    Inherits SynchronizationContext

    Private ReadOnly элемент As New Control

    Public Sub New()
        Dim создать = элемент.Handle
    End Sub

    Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
        элемент.BeginInvoke(d, state)
    End Sub

    Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
        элемент.Invoke(d, state)
    End Sub

    Public Overrides Function CreateCopy() As SynchronizationContext
        Return Me
    End Function
End Class
