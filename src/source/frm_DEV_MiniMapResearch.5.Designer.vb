Namespace source
Partial Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents Btn_рембаза_16 As Button
    Friend WithEvents Btn_рембаза_15 As Button
    Friend WithEvents Lbl_рембаза_15 As Label
    Friend WithEvents Lbl_рембаза_16 As Label
    Friend WithEvents Btn_рембаза_12 As Button
    Friend WithEvents Btn_рембаза_11 As Button
    Friend WithEvents Btn_рембаза_10 As Button
    Friend WithEvents Btn_рембаза_9 As Button
    Friend WithEvents Lbl_рембаза_12 As Label
    Friend WithEvents Btn_рембаза_14 As Button
    Friend WithEvents Lbl_рембаза_9 As Label
    Friend WithEvents Btn_рембаза_13 As Button
    Friend WithEvents Lbl_рембаза_13 As Label
    Friend WithEvents Lbl_рембаза_11 As Label
    Friend WithEvents Lbl_рембаза_14 As Label
    Friend WithEvents Lbl_рембаза_10 As Label
    Friend WithEvents Btn_рембаза_8 As Button
    Friend WithEvents Btn_рембаза_7 As Button
    Friend WithEvents Lbl_рембаза_7 As Label
    Friend WithEvents Lbl_рембаза_8 As Label
    Friend WithEvents Btn_рембаза_4 As Button
    Friend WithEvents Btn_рембаза_3 As Button
    Friend WithEvents Btn_рембаза_2 As Button
    Friend WithEvents Btn_рембаза_1 As Button
    Friend WithEvents Lbl_рембаза_4 As Label
    Friend WithEvents Btn_рембаза_6 As Button
    Friend WithEvents Lbl_рембаза_1 As Label
    Friend WithEvents Btn_рембаза_5 As Button
    Friend WithEvents Lbl_рембаза_5 As Label
    Friend WithEvents Lbl_рембаза_3 As Label
    Friend WithEvents Lbl_рембаза_6 As Label
    Friend WithEvents Lbl_рембаза_2 As Label
    Friend WithEvents Btn_Right_to_left As Button
    Friend WithEvents Btn_Left_to_left As Button
    Friend WithEvents Btn_Right_to_right As Button
    Friend WithEvents Btn_Left_to_right As Button
End Class
End Namespace
