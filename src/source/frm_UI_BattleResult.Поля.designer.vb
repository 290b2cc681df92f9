Namespace source
Partial Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents PictureTank As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelЗапросСтаты1 As System.Windows.Forms.Label
    Friend WithEvents Stata_1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents WIN_1 As System.Windows.Forms.Label
    Friend WithEvents WN_1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents РЭ_1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents WG_1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BTTL_1 As System.Windows.Forms.Label
    Friend WithEvents LabelHP1 As System.Windows.Forms.Label
    Friend WithEvents LabelHP2 As System.Windows.Forms.Label
    Friend WithEvents LabelTypes2 As System.Windows.Forms.Label
    Friend WithEvents LabelTypes1 As System.Windows.Forms.Label
    Friend WithEvents Timer_СтатистикиВсехИгроков As System.Windows.Forms.Timer
    Friend WithEvents Timer_ПоказатьСтаткуВыбранногоИгрока As System.Windows.Forms.Timer
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton0 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel_Результаты As System.Windows.Forms.Panel
    Friend WithEvents ToolTip_ЛичноеДело As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox_Close As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_TopLine As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox_realNames As System.Windows.Forms.CheckBox
    Friend WithEvents Xp2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Damage2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ассистFull2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Frags2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContourIcon2 As System.Windows.Forms.DataGridViewImageColumn
End Class
End Namespace
