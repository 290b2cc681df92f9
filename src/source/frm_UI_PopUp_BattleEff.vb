' Paints the text held in строка onto a dark 512x317 bitmap, frames the measured text area with a
' one-pixel border, and installs the bitmap as the form background. The form is then resized to
' the text size plus a 10-pixel margin. This whole redraw runs each time the form becomes visible.
Imports System.Drawing.Text

Namespace source
Public Class frm_UI_PopUp_BattleEff
    Private шрифты As New cls_Шрифты
    Friend строка As String = ""
    '==============================
    Public Sub НарисоватьСтроку()
        Dim битмап As New Bitmap(512, 317)
        Dim граф As Graphics = Graphics.FromImage(битмап)
        Dim ширина_битмапа As Integer = 0 : Dim высота_битмапа As Integer = 0
        '---
        Dim кисть As New SolidBrush(Color.FromArgb(25, 23, 17))
        граф.FillRectangle(кисть, 0, 0, битмап.Width, битмап.Height)
        Dim шрифт As Drawing.Font = шрифты.Использовать_Cuprum_Regular(11)
        Dim кисть_текст As New SolidBrush(Color.LightGray)
        граф.DrawString(строка, шрифт, кисть_текст, 5, 5)
        ' Measured after drawing at 5,5, which leaves a 5-pixel margin on each side: text
        ' measuring 200x20 gives a 210x30 form, with border columns at x 0 and 209 and border rows
        ' at y 0 and 29.
        Dim размеры_текста As SizeF = граф.MeasureString(строка, шрифт)
        ширина_битмапа = CInt(размеры_текста.Width + 10)
        высота_битмапа = CInt(размеры_текста.Height + 10)
        Dim размер As New Size(ширина_битмапа, высота_битмапа)
        '---
        Dim цвет As Color = Color.FromArgb(60, 58, 48)
        Dim кисть_обводка As New SolidBrush(цвет)
        граф.FillRectangle(кисть_обводка, 0, 0, 1, высота_битмапа) : 'слева
        граф.FillRectangle(кисть_обводка, 0, 0, ширина_битмапа, 1) : 'сверху
        граф.FillRectangle(кисть_обводка, ширина_битмапа - 1, 0, 1, высота_битмапа) : 'справа
        граф.FillRectangle(кисть_обводка, 0, высота_битмапа - 1, ширина_битмапа, высота_битмапа) : 'снизу
        кисть_обводка.Dispose()
        кисть_текст.Dispose()
        кисть.Dispose()
        граф.Dispose()
        ' The new image is assigned before the old one is disposed, so the form never holds a
        ' disposed background.
        Dim старый_фон As Image = Me.BackgroundImage
        Me.BackgroundImage = битмап
        If старый_фон IsNot Nothing Then старый_фон.Dispose()
        Me.Size = размер
    End Sub
    '==============================
    Private Sub frm_BattleEff_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            НарисоватьСтроку()
        End If
    End Sub
End Class
End Namespace
