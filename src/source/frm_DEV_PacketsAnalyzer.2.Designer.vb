Namespace source
Partial Class frm_DEV_PacketsAnalyzer
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGV As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Num_ТипПакета As NumericUpDown
    Friend WithEvents Num_ДлинаПакета As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents Label_текущийПакет As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Button_LoadNext As Button
    Friend WithEvents Button_beginAgain As Button
    Friend WithEvents Button_InterpretPackage As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Button_InterpretBlanckAsDouble As Button
    Friend WithEvents Button_InterpretBlanckAsSingle As Button
    Friend WithEvents Button_InterpretBlanckAsInt64 As Button
    Friend WithEvents Button_InterpretBlanckAsInt32 As Button
    Friend WithEvents Button_InterpretBlanckAsInt16 As Button
    Friend WithEvents Button_InterpretBlanckAsByte As Button
    Friend WithEvents Button_InterpretBlanckAsChar As Button
    Friend WithEvents Button_InterpretBlanckAsNothing As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button_InterpretOneBlanckAsDouble As Button
    Friend WithEvents Button_InterpretOneBlanckAsSingle As Button
    Friend WithEvents Button_InterpretOneBlanckAsInt64 As Button
    Friend WithEvents Button_InterpretOneBlanckAsInt32 As Button
    Friend WithEvents Button_InterpretOneBlanckAsInt16 As Button
    Friend WithEvents Button_InterpretOneBlanckAsByte As Button
    Friend WithEvents Button_InterpretOneBlanckAsChar As Button
    Friend WithEvents Button_InterpretOneBlanckAsNothing As Button
    Friend WithEvents Button_LenZero As Button
    Friend WithEvents Button_TypeZero As Button
    Friend WithEvents Button_LenCopy As Button
    Friend WithEvents Button_TypeCopy As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Button_LoadBefore As Button
    Friend WithEvents RadioButton_NotThisID As RadioButton
    Friend WithEvents RadioButton_OnlyThisID As RadioButton
    Friend WithEvents Button_ClearBattleID As Button
    Friend WithEvents TextBox_BattleID As TextBox
    Friend WithEvents Button_AddBattleID As Button
    Friend WithEvents ComboBox_Len As ComboBox
    Friend WithEvents ComboBox_Type As ComboBox
    Friend WithEvents Label_AboutPackets As Label
    Friend WithEvents CheckBox_ShowCharsForm As CheckBox
    Friend WithEvents Button_ViewMap As Button
    Friend WithEvents PictureBox_PacketsMap As PictureBox
    Friend WithEvents Timer_MapPainter As Timer
    Friend WithEvents BW_MapPainter As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button_АвтоРазмер As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
End Class
End Namespace
