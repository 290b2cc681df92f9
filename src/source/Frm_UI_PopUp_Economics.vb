Namespace source
''' <summary>
''' Credits and experience pop-up of the main window: the owner sets its picture and size.
''' </summary>
Public Class Frm_UI_PopUp_Economics

End Class
End Namespace
