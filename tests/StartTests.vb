Imports System.Threading

Public Class StartTests

    <Fact>
    Public Sub ГлавноеОкноОткрываетсяЧерезЗапускПрограммы()
        ПодготовитьПапкуКонтента()
        Dim ошибки As New List(Of Exception)
        AddHandler Application.ThreadException, Sub(s, e) ошибки.Add(e.Exception)
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        Dim программа As New Thread(Sub() GetType(frm_UI_Main).Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        программа.SetApartmentState(ApartmentState.STA)
        программа.Start()

        Dim окно As frm_UI_Main = Nothing
        Dim надпись As String = ""
        Dim конец As Date = Now.AddSeconds(40)
        ' The update check ends with no update server; only then does the window take drops. The
        ' check's flag stays down once an earlier test has run the program, so the window is awaited too.
        While Now < конец AndAlso (Application.OpenForms.OfType(Of frm_UI_Main).Count = 0 OrElse
                ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений OrElse GlobalPref.WaitIfUpdate)
            Thread.Sleep(200)
        End While
        Assert.False(ГлобальныеПеременныеАвтоОбновления.идетПроверкаОбновлений OrElse GlobalPref.WaitIfUpdate)
        окно = Application.OpenForms.OfType(Of frm_UI_Main).First()
        надпись = CStr(окно.Invoke(Function() окно.Label_ПеретащитеРеплей.Text))

        Assert.StartsWith("Перетащите сюда файл реплея", надпись)
        Assert.True(CBool(окно.Invoke(Function() окно.Label_ПеретащитеРеплей.Visible)))
        окно.Invoke(Sub() окно.Close())
        Assert.True(программа.Join(10000))
        Assert.Empty(ошибки)
    End Sub

End Class
