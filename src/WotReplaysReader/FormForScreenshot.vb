' When the mouse is released over PictureBox1, captures a 300 by 300 pixel screen area whose
' top-left corner is the cursor. Saves it as a PNG named from AllInfo.PicName in a fixed folder,
' opens the image, and closes the form.
Namespace WotReplaysReader
Public Class FormForScreenshot
    Private x As Integer
    Private y As Integer

    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        ' Converting the point to Size carries the screen X in Width and the screen Y in Height.
        Dim pos As Size = CType(Cursor.Position, Size)
        x = pos.Width
        y = pos.Height
        GetScreeshot(x, y)
        Me.Close()
    End Sub

    Sub GetScreeshot(xBegin As Integer, yBegin As Integer)
        Dim GC As Drawing.Graphics = AllInfo.CreateGraphics()
        Dim myBitmap As Bitmap = New Bitmap(300, 300)
        GC.Dispose()
        GC = Graphics.FromImage(myBitmap)
        GC.CopyFromScreen(xBegin, yBegin, 0, 0, New Size(300, 300))
        GC.Dispose()
        Dim txt As String = "C:\Cкриншоты карт\" + AllInfo.PicName + ".png"
        If IO.Directory.Exists("C:\Cкриншоты карт") = False Then
            IO.Directory.CreateDirectory("C:\Cкриншоты карт")
        End If
        myBitmap.Save(txt, System.Drawing.Imaging.ImageFormat.Png)
        myBitmap.Dispose()
        ' Opens the saved image with the shell's default handler for PNG files.
        Process.Start(txt)
    End Sub

End Class
End Namespace
