Imports System.Drawing.Imaging

Namespace source
''' <summary>
''' Cross-cursor overlay; the mouse-up point becomes the top-left corner of a square capture.
''' </summary>
Public Class frm_DEV_DoScreenshot

    Private x, y As Integer

    ''' <summary>
    ''' По захвату скрина делаем снимок, а окно закрываем
    ''' </summary>
    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        Me.TopMost = False

        ' Cursor.Position is in screen pixels; as a Size, Width holds X and Height holds Y.
        Dim позиция As Size = CType(System.Windows.Forms.Cursor.Position, Size)
        x = позиция.Width
        y = позиция.Height

        GetScreeshot(x, y)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Делаем скрин игрового поля для тестов - 
    ''' Подразумевается квадратное поле и квадратное окно игры
    ''' </summary>
    Public Sub GetScreeshot(xBegin As Integer, yBegin As Integer)
        ' взять screenShot, обрезав нижние бары
        Dim screens = System.Windows.Forms.Screen.AllScreens()
        Dim monitorHeight = screens(0).WorkingArea().Height() ' - верхняя видимая область рабочего стола
        ' Side = first screen's working-area height minus Y, e.g. 1040 - 140 = 900. A click at or
        ' below that height gives zero or less, and no shot is taken.
        Dim высотаКадра = monitorHeight - yBegin ' yBegin - отступ сверху начала игрового поля
        If высотаКадра <= 0 Then Return
        Dim g As Graphics = Me.CreateGraphics
        Dim bmp As New Bitmap(высотаКадра, высотаКадра)
        g.Dispose()
        g = Graphics.FromImage(bmp)
        g.CopyFromScreen(xBegin, yBegin, 0, 0, New Size(высотаКадра, высотаКадра))
        g.Dispose()

        ' Any capture size is stretched to 900x900.
        Dim холст As New Bitmap(900, 900)  ' задаём базовый размер холста - вдруг выйдет меньше

        Using g2 As Graphics = Graphics.FromImage(холст)
            Using Картинка As New Bitmap(bmp)
                g2.DrawImage(Картинка, 0, 0, 900, 900)
            End Using
        End Using
        bmp.Dispose()
        Dim исходныйХолст As Bitmap = холст
        холст = colorProcessing(исходныйХолст, 2.0F, 2.0F, 2.0F, 1.0F)
        исходныйХолст.Dispose()
        s_image.sourceImage = холст
        My.Forms.frm_DEV_MiniMapResearch.Show()
    End Sub
    Private Function colorProcessing(img As Bitmap, rr As Single, gg As Single, bb As Single, Gamma As Single) As Bitmap
        Dim final As Bitmap = New Bitmap(img.Width, img.Height)
        Dim ia As ImageAttributes = New ImageAttributes()
        Dim cm As ColorMatrix = New ColorMatrix()
        Dim g As Graphics
        With cm
            .Matrix00 = rr
            .Matrix11 = gg
            .Matrix22 = bb
            .Matrix33 = 1
            .Matrix44 = 1
        End With
        ia.SetColorMatrix(cm)
        ia.SetGamma(Gamma)
        g = Graphics.FromImage(final)
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        Return final
    End Function
    Private Sub frm_DEV_DoScreenshot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
    End Sub
End Class
End Namespace
