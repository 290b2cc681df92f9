' Shows a popup that describes one player's badge. On load it sets fonts, makes both labels
' transparent over the form and builds a 358x120 background: a one-pixel frame, a colour highlight
' image and the large badge picture. The player is looked up by BattleID, which must be set before
' the form is shown, and all text and images come from that badge's Prefs("0") entry. The
' background is rebuilt whenever the form becomes visible, and a click only hides the form, so one
' instance can be shown again for another BattleID.
Namespace source
Public Class frm_UI_PopUp_Badge

    Public Property Шрифты As New cls_Шрифты
    Public Property BattleID As String = ""

    Private Sub frm_BadgePopUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label_Описание.Font = Шрифты.Использовать_Cuprum_Regular(11)
        Label_Заголовок.Font = Шрифты.Использовать_Cuprum_Regular(11)
        УстановитьПрозрачностьДляЛейблов()
        ПоказатьОписаниеШеврона()
    End Sub

    Public Sub УстановитьПрозрачностьДляЛейблов()
        ' A transparent label paints its parent's background behind itself, so the form must be
        ' the parent for the badge background to show through.
        Label_Заголовок.Parent = Me
        Label_Заголовок.BackColor = Color.Transparent
        Label_Описание.Parent = Me
        Label_Описание.BackColor = Color.Transparent
    End Sub
    Public Sub ПоказатьОписаниеШеврона()
        Label_Заголовок.Text = ThisReplay.Arena.Gamers(BattleID).Badge.Prefs("0").Название
        Label_Описание.Text = ThisReplay.Arena.Gamers(BattleID).Badge.Prefs("0").Описание

        'шеврон и его подкраска
        Dim Извлекатель As New Cls_GetBitmap
        Dim Получилось As Boolean
        Dim НовыйХолст = New Bitmap(358, 120)
        Dim Кисть = Graphics.FromImage(НовыйХолст)
        Dim цветРамки As Color = Color.FromArgb(60, 58, 48)
        Dim ширинаНовогоХолста = НовыйХолст.Width
        Dim высотаНовогоХолста = НовыйХолст.Height
        Dim Краска As New SolidBrush(цветРамки)
        Кисть.FillRectangle(Краска, 0, 0, 1, высотаНовогоХолста)
        Кисть.FillRectangle(Краска, 0, 0, ширинаНовогоХолста, 1)
        Кисть.FillRectangle(Краска, ширинаНовогоХолста - 1, 0, 1, высотаНовогоХолста)
        Кисть.FillRectangle(Краска, 0, высотаНовогоХолста - 1, ширинаНовогоХолста, высотаНовогоХолста)

        ' The highlight is placed at (1,1) on its own canvas, and that canvas is drawn at (1,1)
        ' here, so the highlight lands at (2,2), inside the frame.
        Dim хайлайты As Bitmap = ПолучитьПодкрасНашивки2021(ThisReplay.Arena.Gamers(BattleID).Badge.Prefs("0").ЦветФона)
        Кисть.DrawImage(хайлайты, 1, 1, хайлайты.Width, хайлайты.Height)
        хайлайты.Dispose()

        Dim Нашивка As Bitmap = Извлекатель.FromSource(ThisReplay.Arena.Gamers(BattleID).Badge.Prefs("0").БольшаяКартинка, Получилось)
        Кисть.DrawImage(Нашивка, 20, 20, Нашивка.Width, Нашивка.Height)
        Нашивка.Dispose()
        Кисть.Dispose()
        Краска.Dispose()
        ' The old background is disposed only after the new one is assigned, so the form never
        ' refers to a disposed image.
        Dim старыйФон = Me.BackgroundImage
        Me.BackgroundImage = НовыйХолст
        If старыйФон IsNot Nothing Then старыйФон.Dispose()
    End Sub
    Private Function ПолучитьПодкрасНашивки2021(кодЦвета As String) As Bitmap
        Dim Извлекатель As New Cls_GetBitmap
        Dim ЦельХолст As New Bitmap(358, 120)
        Dim Кисть = Graphics.FromImage(ЦельХолст)
        ' For example, colour code "3" gives "ui_badge_highlights_3.png". If that file is not
        ' found, a blank canvas is returned, so the caller still has an image to draw.
        Dim Хайлайт As String = ("ui_badge_highlights_" & кодЦвета & ".png")
        Dim Получилось As Boolean
        Dim Картинка As Bitmap = Извлекатель.FromSource(Хайлайт, Получилось)
        If Получилось Then
            Кисть.DrawImage(Картинка, 1, 1, Картинка.Width, Картинка.Height)
            Картинка.Dispose()
        End If
        Кисть.Dispose()
        Return ЦельХолст
    End Function

    ''' <summary>
    ''' The form is hidden rather than closed, so VisibleChanged can refill this instance the next
    ''' time it is shown.
    ''' </summary>
    Private Sub frm_UI_BadgePopUp_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Hide()
    End Sub

    Private Sub frm_UI_BadgePopUp_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then ПоказатьОписаниеШеврона()
    End Sub

End Class
End Namespace
