Namespace source
Partial Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_t2_База As Button
    Friend WithEvents GroupBox0 As GroupBox
    Friend WithEvents Lbl_neutal_База3 As Label
    Friend WithEvents Btn_neutral_База3 As Button
    Friend WithEvents Lbl_neutal_База2 As Label
    Friend WithEvents Btn_neutral_База2 As Button
    Friend WithEvents Lbl_neutal_База1 As Label
    Friend WithEvents Btn_neutral_База1 As Button
    Friend WithEvents Lbl_neutal_База As Label
    Friend WithEvents Btn_neutral_База As Button
    Friend WithEvents Btn_t1_imitate As Button
    Friend WithEvents Btn_t2_imitate As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button_Переснять As Button
    Friend WithEvents Btn_delete_imitate As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents ButtonSaveAndClose As Button
    Friend WithEvents Label_Корректировка As Label
    Friend WithEvents Button_ЗавершитьКорректировку As Button
    Friend WithEvents Button_KILL_WOT As Button
    Friend WithEvents Label_Хардкод As Label
    Friend WithEvents Label_БД_access As Label
    Friend WithEvents Button_ПодгрузитьИзХардкода As Button
    Friend WithEvents Button_ПодгрузитьИзБД As Button
    Friend WithEvents TimerМерцанияОдногоОбъекта As Timer
    Friend WithEvents CheckBox_Мерцать As CheckBox
    Friend WithEvents GroupBox1_FL As GroupBox
    Friend WithEvents Btn_t1_База_D As Button
    Friend WithEvents Btn_t1_База_C As Button
    Friend WithEvents Btn_t1_База_B As Button
    Friend WithEvents Btn_t1_Артбатарея_2 As Button
    Friend WithEvents Btn_t1_Артбатарея_1 As Button
    Friend WithEvents Btn_t1_База_F As Button
    Friend WithEvents Btn_t1_База_E As Button
    Friend WithEvents Btn_t1_База_A As Button
    Friend WithEvents Panel1_FL As Panel
    Friend WithEvents Lbl_t1_Артбатарея_3 As Label
    Friend WithEvents Lbl_t1_Артбатарея_4 As Label
    Friend WithEvents Btn_t1_Артбатарея_4 As Button
    Friend WithEvents Btn_t1_Артбатарея_3 As Button
    Friend WithEvents Lbl_t1_База_D As Label
    Friend WithEvents Lbl_t1_База_A As Label
End Class
End Namespace
