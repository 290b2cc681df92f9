Namespace source
''' <summary>
''' Developer preview of the credits and experience table of the current replay; the main window
''' calls Paint after each replay it reads while this window is open.
''' </summary>
Public Class Frm_UI_EcoExpResultsPopOver

    Public Shadows Sub Paint()
        BackgroundImage = New Cls_РисованиеИнтерфейса().ЭкономикуОпыт()
        ClientSize = BackgroundImage.Size
    End Sub

    Private Sub Frm_UI_EcoExpResultsPopOver_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If ThisReplay.FileOnHdd.ThisIsReplay Then Paint()
    End Sub

End Class
End Namespace
