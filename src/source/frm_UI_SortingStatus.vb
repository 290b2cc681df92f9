' A status window that, on load, places itself via cls_WindowPosition with ПереместитьФорму_кТрею,
' can be dragged by pressing on the form or its picture box, and releases its images when closing.
Namespace source
Public Class frm_UI_SortingStatus

    Dim Позиция As New cls_WindowPosition

    Private Sub Control_MouseDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
                                  Handles PictureBox1.MouseDown, Me.MouseDown

        sender.Capture = False
        Dim msg As Message = Message.Create(Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        WndProc(msg)
    End Sub

    Private Sub frm_UI_SortingStatus_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Making the picture box a child of the form lets its Transparent background show the
        ' form's background behind it.
        PictureBox1.Parent = Me
        PictureBox1.BackColor = Color.Transparent

        Позиция.ПереместитьФорму_кТрею(Me, 0)
    End Sub

    Private Sub frm_UI_SortingStatus_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        BackgroundImage = Nothing
        PictureBox1.Image = Nothing
    End Sub

End Class
End Namespace
