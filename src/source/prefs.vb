' Shared state for the preferences form: arrays of control names, checkbox states, form controls
' and checkbox captions, plus a background colour, all reachable from any code in the project.
Namespace source
Module prefs
    ''' <summary>
    ''' These two arrays are declared without a size, so they stay Nothing until assigned.
    ''' </summary>
    Public названияЭлементов_UI_Preferences() As String
    Public состояниеЧекбоксов_UI_Preferences() As Boolean

    ''' <summary>
    ''' Twelve entries alternate Label and PictureBox, forming six numbered pairs.
    ''' </summary>
    Public элементыИнтерфейса_UI_Preferences() As Object = {My.Forms.frm_UI_Preferences.Label_01, My.Forms.frm_UI_Preferences.PictureBox_01, My.Forms.frm_UI_Preferences.Label_02, My.Forms.frm_UI_Preferences.PictureBox_02, My.Forms.frm_UI_Preferences.Label_03, My.Forms.frm_UI_Preferences.PictureBox_03, My.Forms.frm_UI_Preferences.Label_04, My.Forms.frm_UI_Preferences.PictureBox_04, My.Forms.frm_UI_Preferences.Label_05, My.Forms.frm_UI_Preferences.PictureBox_05, My.Forms.frm_UI_Preferences.Label_06, My.Forms.frm_UI_Preferences.PictureBox_06}

    ''' <summary>
    ''' Nine captions: indices 0, 7 and 8 are empty, so the real captions sit at 1 through 6.
    ''' </summary>
    Public названияЧекбоксов_UI_Preferences() As String = {"", "Хранить ярлык на рабочем столе", "Открывать реплеи в W.o.T. R.i.R.", "Сразу воспроизводить при открытии", "Чистые серебро и опыт на ленте", "Помнить переключение кнопкой инфо/взвод", "Воспроизводить в х32 клиенте", "", ""}

    Public цветФона As Color = Color.FromArgb(25, 20, 18)
End Module
End Namespace
