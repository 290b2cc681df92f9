Imports System.Threading

Public Class StartTests

    <Fact>
    Public Sub ГлавноеОкноОткрываетсяЧерезЗапускПрограммы()
        ОшибкиОкон.Clear()
        ' No replay left for reopening by an earlier update.
        ПодготовитьПапкуКонтента()
        File.Delete(GlobalPref.ФайлПутиРеплеяДляПереоткрытия)
        Dim окно As frm_UI_Main = ЗапуститьПрограмму()

        ' With its picture pack in place the window takes drops at once; the update check runs on.
        Thread.Sleep(3000)
        Assert.False(GlobalPref.WaitIfUpdate)
        Assert.StartsWith("Перетащите сюда файл реплея", НаФорме(окно, Function() окно.Label_ПеретащитеРеплей.Text))
        Assert.True(НаФорме(окно, Function() окно.Label_ПеретащитеРеплей.Visible))
        окно.Invoke(Sub() окно.Close())
        Assert.Empty(ОшибкиОкон)
    End Sub

End Class
