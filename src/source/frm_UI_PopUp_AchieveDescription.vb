Namespace source
''' <summary>
''' Borderless medal pop-up: the big picture, the name and the description. It takes the size of
''' its text as soon as Label1.Text is set, so the caller can read Width before showing it.
''' </summary>
Public Class frm_UI_PopUp_AchieveDescription

    Private шрифты As New cls_Шрифты
    Private ReadOnly цветРамки As Color = Color.FromArgb(60, 58, 48)

    Public Sub New()
        InitializeComponent()
        Label1.Font = шрифты.Использовать_Cuprum_Regular(11)
        Label2.Font = шрифты.Использовать_Cuprum_Bold(12)
    End Sub

    Private Sub Label_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged, Label2.TextChanged
        ' The label is measured here, wrapped at its width limit: an AutoSize label takes its new
        ' size only after TextChanged, and Mono's AutoSize does not wrap.
        Dim метка As Label = CType(sender, Label)
        метка.Size = метка.GetPreferredSize(New Size(метка.MaximumSize.Width, 0))
        ClientSize = New Size(Math.Max(Label1.Right, Label2.Right) + 20,
                              Math.Max(Label1.Bottom, PictureBox1.Bottom) + 4)
        Invalidate()
    End Sub

    Private Sub frm_UI_PopUp_AchieveDescription_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Using ручка As New Pen(цветРамки)
            e.Graphics.DrawRectangle(ручка, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Using
    End Sub

End Class
End Namespace
