Namespace source
Partial Class frm_UI_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox_КартинкаСМедалями As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox_Автор_Стандартный As PictureBox
    Friend WithEvents PictureBox_НазваниеКарты As PictureBox
    Friend WithEvents PictureBox_Миникарта As PictureBox
    Friend WithEvents PictureBox_Close As PictureBox
    Friend WithEvents НастройкиToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CleanSilverToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox_Minimize As PictureBox
    Friend WithEvents Label_ТаблицаРезультатов As Label
    Friend WithEvents Button_Взвод As Button
    Friend WithEvents PictureBox_Автор_Узкий As PictureBox
    Friend WithEvents PictureBox_Взводный1_Узкий As PictureBox
    Friend WithEvents PictureBox_Взводный2_Узкий As PictureBox
    Friend WithEvents PictureBox_Взводный1_Стандартный As PictureBox
    Friend WithEvents PictureBox_КомуДосталось As PictureBox
    Friend WithEvents Panel_БоеваяЭффективность As Panel
    Friend WithEvents TxtDummy As TextBox
    Friend WithEvents Button_КомРезультат As Button
    Friend WithEvents BW_проверкаПапки As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_проверкиПапки As Timer
    Friend WithEvents СчитатьИнфуИзРеплея As System.ComponentModel.BackgroundWorker
    Friend WithEvents ButtonForward100 As Button
    Friend WithEvents ButtonForward10 As Button
    Friend WithEvents ButtonBackward100 As Button
    Friend WithEvents ButtonBackward10 As Button
    Friend WithEvents ButtonSorting As Button
    Friend WithEvents ButtonForward As Button
    Friend WithEvents ButtonBackward As Button
    Friend WithEvents labelForward As Label
    Friend WithEvents labelBackward As Label
    Friend WithEvents ButtonClients As Button
    Friend WithEvents ButtonPlay As Button
    Friend WithEvents Label_обновление As Label
    Friend WithEvents Label_проверкаПапки As Label
    Friend WithEvents TimerВосстановленияНаЭкран_newUI As Timer
    Friend WithEvents BW_checkWG As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_СкачиваниеСтатистики As Timer
    Friend WithEvents МенюРазработчика As MenuStrip
End Class
End Namespace
