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
        GlobalPref.Initialize()
        ' The column names of the WN8 table, which the program reads in at its start.
        If ПолучитьИндекс_wn8_заголовка_ПоТипу("expDamage") = -1 Then УстановитьТипыЗначений()
    End Sub

    ''' <summary>Errors that reached the window thread's message loop.</summary>
    Public ReadOnly Property ОшибкиОкон As New List(Of Exception)

    Private ReadOnly Задания As New Concurrent.BlockingCollection(Of Action)
    Private ПотокОкон As Thread
    Private ЗаданиеИдёт As Boolean
    Private НомерЗадания As Integer
    ''' <summary>A control of the window thread, to reach a program left running with no window.</summary>
    Private Посредник As Control

    ''' <summary>
    ''' One thread runs every window of the tests, one job after the other, as one program would: Mono
    ''' sends the completion of background workers to the first thread that made a window.
    ''' </summary>
    Private Sub ПодготовитьПотокОкон()
        ПодготовитьПапкуКонтента()
        If ПотокОкон Is Nothing Then
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            AddHandler Application.ThreadException, Sub(s, e) ОшибкиОкон.Add(e.Exception)
            ПотокОкон = New Thread(Sub()
                                      Посредник = New Control
                                      Посредник.CreateControl()
                                      For Each задание In Задания.GetConsumingEnumerable()
                                          НомерЗадания += 1
                                          ЗаданиеИдёт = True
                                          ' Under Mono an error in a timer's tick leaves Application.Run
                                          ' instead of reaching ThreadException: it is kept, and the
                                          ' thread goes on with the next job.
                                          Try
                                              задание()
                                          Catch ex As Exception
                                              ОшибкиОкон.Add(ex)
                                          End Try
                                          ЗаданиеИдёт = False
                                      Next
                                  End Sub)
            ПотокОкон.SetApartmentState(ApartmentState.STA)
            ПотокОкон.IsBackground = True
            ПотокОкон.Start()
        End If
        ' A program left running by an earlier test ends when its main window closes; one that runs
        ' on after that (seen under Mono, with no window left) has its message loop ended. The
        ' windows left after it are disposed by a job: closing them would run their handlers, which
        ' show the main window again, a new one with its own start and update check.
        Dim начало As Date = Now
        Dim оставленное As Integer = НомерЗадания
        While ЗаданиеИдёт AndAlso Now < начало.AddSeconds(30)
            For Each окно In Application.OpenForms.OfType(Of frm_UI_Main).ToList()
                Try
                    окно.BeginInvoke(Sub() окно.Close())
                Catch ex As Exception
                End Try
            Next
            If Now > начало.AddSeconds(5) Then Посредник.BeginInvoke(Sub() If НомерЗадания = оставленное Then Application.ExitThread())
            Thread.Sleep(200)
        End While
        Задания.Add(Sub()
                        For Each окно In Application.OpenForms.Cast(Of Form).ToList()
                            окно.Dispose()
                        Next
                    End Sub)
    End Sub

    ''' <summary>Runs действие on the window thread and rethrows what it threw.</summary>
    Public Sub НаПотокеОкон(действие As Action)
        ПодготовитьПотокОкон()
        Dim ошибка As Exception = Nothing
        Dim готово As New ManualResetEventSlim
        Задания.Add(Sub()
                        Try
                            действие()
                        Catch ex As Exception
                            ошибка = ex
                        Finally
                            готово.Set()
                        End Try
                    End Sub)
        Assert.True(готово.Wait(120000), "The window thread stayed busy.")
        If ошибка IsNot Nothing Then Throw New Exception(ошибка.Message, ошибка)
    End Sub

    ''' <summary>
    ''' Starts the program as a user does, with its command line, on the window thread, and returns its
    ''' main window once it is shown. Touch the window through НаФорме.
    ''' </summary>
    Public Function ЗапуститьПрограмму(ParamArray аргументы As String()) As frm_UI_Main
        Return ЗапуститьПрограммуДо(Nothing, аргументы)
    End Function

    ''' <summary>As ЗапуститьПрограмму; кончилась is set when the program has ended.</summary>
    Public Function ЗапуститьПрограммуДо(ByRef кончилась As ManualResetEventSlim, ParamArray аргументы As String()) As frm_UI_Main
        Dim прежние As List(Of frm_UI_Main) = Application.OpenForms.OfType(Of frm_UI_Main).ToList()
        кончилась = НачатьПрограмму(аргументы)
        Dim окно As frm_UI_Main = Nothing
        Dim конец As Date = Now.AddSeconds(90)
        While окно Is Nothing AndAlso Now < конец
            Thread.Sleep(100)
            окно = Application.OpenForms.OfType(Of frm_UI_Main).Where(Function(ф) Not прежние.Contains(ф) AndAlso ф.IsHandleCreated AndAlso ф.Visible).FirstOrDefault()
        End While
        Assert.True(окно IsNot Nothing, "No main window. Open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(ф) ф.Name & "/" & ф.Visible)) & ". Errors: " & String.Join(" | ", ОшибкиОкон))
        Return окно
    End Function

    ''' <summary>Starts the program on the window thread; the event is set when the program has ended.</summary>
    Public Function НачатьПрограмму(ParamArray аргументы As String()) As ManualResetEventSlim
        ПодготовитьПотокОкон()
        Dim кончилась As New ManualResetEventSlim
        Задания.Add(Sub()
                        Try
                            GetType(frm_UI_Main).Assembly.EntryPoint.Invoke(Nothing, {аргументы})
                        Finally
                            кончилась.Set()
                        End Try
                    End Sub)
        Return кончилась
    End Function

    ''' <summary>Runs действие on the window's thread and returns its result.</summary>
    Public Function НаФорме(Of T)(окно As Form, действие As Func(Of T)) As T
        Return CType(окно.Invoke(действие), T)
    End Function

    ''' <summary>Waits, leaving the window's thread free, until условие (checked on that thread) holds.</summary>
    Public Function ЖдатьНаФорме(окно As Form, условие As Func(Of Boolean), Optional секунд As Integer = 20) As Boolean
        Dim конец As Date = Now.AddSeconds(секунд)
        While Now < конец
            If НаФорме(окно, условие) Then Return True
            Thread.Sleep(100)
        End While
        Return False
    End Function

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
    ''' Waits for the next message box or input box (modal, so a user answers it), closes it as its
    ''' close box does and returns its text; an input box closed so gives "".
    ''' </summary>
    Public Function ЗакрытьДиалог() As String
        Dim конец As Date = Now.AddSeconds(30)
        While Now < конец
            For Each окно In Application.OpenForms.Cast(Of Form).ToList()
                Dim текст As Reflection.FieldInfo = окно.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If текст IsNot Nothing OrElse окно.GetType() Is GetType(Form) Then
                    окно.Invoke(Sub() окно.Close())
                    Return If(текст Is Nothing, окно.Text, CStr(текст.GetValue(окно)))
                End If
            Next
            Thread.Sleep(100)
        End While
        Throw New TimeoutException()
    End Function

End Module
