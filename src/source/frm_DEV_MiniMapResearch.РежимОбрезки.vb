Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts a crop of the screenshot: the crop buttons appear and the marker, finish and load
    ''' controls wait until Btn_DoCut applies it.
    ''' </summary>
    Public Sub ПереключитьсяВРежимОбрезки()
        НачатьНовуюОбрезку()
        Btn_DoCut.Visible = True
        ДоступностьИнтерфейсаДоОбрезки2(False)
    End Sub

    ''' <summary>
    ''' Enables or disables, without hiding, the controls that work on a cropped picture; their
    ''' visibility is set per battle type by ОткрытиеФормы.
    ''' </summary>
    Public Sub ДоступностьИнтерфейсаДоОбрезки2(доступен As Boolean)
        For Each элемент As Control In {GroupBox0, GroupBox1, GroupBox2, GroupBox1_FL, GroupBox2_FL, GroupBox_RepairDots,
                                        GroupBox4, Button_ПодгрузитьИзБД, Button_ПодгрузитьИзХардкода, CheckBox_Мерцать}
            элемент.Enabled = доступен
        Next
    End Sub

End Class
End Namespace
