Namespace source
Partial Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button_Обрезать As Button
    Friend WithEvents ButtonReset As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Lbl_t1_респ1 As Label
    Friend WithEvents Btn_t1_респ1 As Button
    Friend WithEvents Lbl_t1_База As Label
    Friend WithEvents Btn_t1_База As Button
    Friend WithEvents Lbl_t1_респ2 As Label
    Friend WithEvents Btn_t1_респ2 As Button
    Friend WithEvents Lbl_t1_респ4 As Label
    Friend WithEvents Btn_t1_респ4 As Button
    Friend WithEvents Lbl_t1_респ3 As Label
    Friend WithEvents Btn_t1_респ3 As Button
    Friend WithEvents Lbl_t1_База3 As Label
    Friend WithEvents Btn_t1_База3 As Button
    Friend WithEvents Lbl_t1_База2 As Label
    Friend WithEvents Btn_t1_База2 As Button
    Friend WithEvents Lbl_t1_База1 As Label
    Friend WithEvents Btn_t1_База1 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Lbl_t2_База3 As Label
    Friend WithEvents Btn_t2_База3 As Button
    Friend WithEvents Lbl_t2_База2 As Label
    Friend WithEvents Btn_t2_База2 As Button
    Friend WithEvents Lbl_t2_База1 As Label
    Friend WithEvents Btn_t2_База1 As Button
    Friend WithEvents Lbl_t2_респ4 As Label
    Friend WithEvents Btn_t2_респ4 As Button
    Friend WithEvents Lbl_t2_респ3 As Label
    Friend WithEvents Btn_t2_респ3 As Button
    Friend WithEvents Lbl_t2_респ2 As Label
    Friend WithEvents Btn_t2_респ2 As Button
    Friend WithEvents Lbl_t2_респ1 As Label
    Friend WithEvents Btn_t2_респ1 As Button
    Friend WithEvents Lbl_t2_База As Label
End Class
End Namespace
