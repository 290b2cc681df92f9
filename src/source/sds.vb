' Holds shared state for the XML preferences form, plus a lookup that maps small codes to fixed
' numbers.
Namespace source
Module sds
    Public названияЭлементов_UI_prefs_XML As String()
    Public состояниеЧекбоксов_UI_prefs_XML(4 - 1) As Boolean
    Public элементыИнтерфейса_UI_prefs_XML As Object() = {
        frm_UI_prefs_XML.Label_01, frm_UI_prefs_XML.PictureBox_01,
        frm_UI_prefs_XML.Label_03, frm_UI_prefs_XML.PictureBox_03,
        frm_UI_prefs_XML.Label_02, frm_UI_prefs_XML.PictureBox_02}
    '==============================
    Public Function clr(код As Integer) As Integer
        ' Codes 1, 2 and 3 step by 20 from 170 to 210; any other code returns 0.
        Select Case код
            Case 1 : Return 170
            Case 2 : Return 190
            Case 3 : Return 210
        End Select
        Return 0
    End Function
End Module
End Namespace
