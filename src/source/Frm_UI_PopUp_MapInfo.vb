Namespace source
''' <summary>
''' Map pop-up over the main window's minimap: the owner draws the map name on the 300×300
''' background and puts the description into Label1.
''' </summary>
Public Class Frm_UI_PopUp_MapInfo

    Private шрифты As New cls_Шрифты

    Private Sub Frm_UI_PopUp_MapInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Font = шрифты.Использовать_Cuprum_Regular(11)
    End Sub

End Class
End Namespace
