Namespace source
Partial Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_t1_База_E As Label
    Friend WithEvents Lbl_t1_База_C As Label
    Friend WithEvents Lbl_t1_База_F As Label
    Friend WithEvents Lbl_t1_Артбатарея_1 As Label
    Friend WithEvents Lbl_t1_База_B As Label
    Friend WithEvents Lbl_t1_Артбатарея_2 As Label
    Friend WithEvents GroupBox2_FL As GroupBox
    Friend WithEvents Btn_t2_База_D As Button
    Friend WithEvents Btn_t2_База_C As Button
    Friend WithEvents Btn_t2_База_B As Button
    Friend WithEvents Btn_t2_Артбатарея_2 As Button
    Friend WithEvents Btn_t2_Артбатарея_1 As Button
    Friend WithEvents Btn_t2_База_F As Button
    Friend WithEvents Btn_t2_База_E As Button
    Friend WithEvents Btn_t2_База_A As Button
    Friend WithEvents Panel2_FL As Panel
    Friend WithEvents Lbl_t2_Артбатарея_3 As Label
    Friend WithEvents Lbl_t2_Артбатарея_4 As Label
    Friend WithEvents Btn_t2_Артбатарея_4 As Button
    Friend WithEvents Btn_t2_Артбатарея_3 As Button
    Friend WithEvents Lbl_t2_База_D As Label
    Friend WithEvents Lbl_t2_База_A As Label
    Friend WithEvents Lbl_t2_База_E As Label
    Friend WithEvents Lbl_t2_База_C As Label
    Friend WithEvents Lbl_t2_База_F As Label
    Friend WithEvents Lbl_t2_Артбатарея_1 As Label
    Friend WithEvents Lbl_t2_База_B As Label
    Friend WithEvents Lbl_t2_Артбатарея_2 As Label
    Friend WithEvents Lbl_t1_Артбатарея_5 As Label
    Friend WithEvents Btn_t1_Артбатарея_5 As Button
    Friend WithEvents Lbl_t2_Артбатарея_5 As Label
    Friend WithEvents Btn_t2_Артбатарея_5 As Button
    Friend WithEvents GroupBox_RepairDots As GroupBox
    Friend WithEvents Panel3 As Panel
End Class
End Namespace
