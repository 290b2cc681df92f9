' Renders a two-row caption showing the nickname used in this battle and the real nickname, and
' sets it as the form's background image, sizing the form to match. The caller sets realName and
' fakeName before the form loads or is shown again, because the drawing reads them on Load and
' each time the form becomes visible. Each redraw builds a fresh bitmap and releases the previous
' one.
Namespace source
Public Class Frm_UI_PopUp_Anonim

    ''' <summary>
    ''' Drawn bold in dark gray on the second row, after the "real nick" label; fakeName is drawn
    ''' the same way on the first row in the light colour.
    ''' </summary>
    Friend realName As String
    Friend fakeName As String

    Private Sub Frm_UI_PopUp_Anonim_Load(sender As Object, e As EventArgs) Handles Me.Load
        НарисоватьНики()
    End Sub

    Private Sub Frm_UI_PopUp_Anonim_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Only the change to visible redraws, so names changed while the form was hidden appear
        ' when it is shown.
        If Me.Visible Then НарисоватьНики()
    End Sub

    Sub НарисоватьНики()
        Dim white_Brush = New SolidBrush(Color.FromArgb(230, 223, 188))
        Dim darkGray_Brush = New SolidBrush(Color.FromArgb(140, 140, 122))

        Dim thisBatleNicName_82 = "Ник в этом бою:"
        Dim realNicName_82 = "Настоящий ник:"

        Dim thisBatleNicName_83 = fakeName
        Dim realNicName_83 = realName

        Dim normalFont = New Font("Microsoft Sans Serif", 10, FontStyle.Regular)
        Dim boldFont = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

        ' This first bitmap only supplies a Graphics for MeasureString. It is thrown away once the
        ' real size is known.
        Dim bm = New Bitmap(600, 200)
        Dim gr = Graphics.FromImage(bm)

        Dim thisBatleNicName_82SizeF = gr.MeasureString(thisBatleNicName_82, normalFont)
        Dim realNicName_82SizeF = gr.MeasureString(realNicName_82, normalFont)

        Dim thisBatleNicName_83SizeF = gr.MeasureString(thisBatleNicName_83, boldFont)
        Dim realNicName_83SizeF = gr.MeasureString(realNicName_83, boldFont)

        ' Height is both label heights plus a 15 pixel gap. Width is label plus value for each
        ' row, taking the wider row plus 2. For example, rows of 110+60=170 and 100+90=190 give
        ' 192.
        Dim heightOfLocTextSum As Integer = thisBatleNicName_82SizeF.Height + realNicName_82SizeF.Height + 15
        Dim widthOfLocTextSum_82 As Integer = thisBatleNicName_82SizeF.Width + thisBatleNicName_83SizeF.Width
        Dim widthOfLocTextSum_83 As Integer = realNicName_82SizeF.Width + realNicName_83SizeF.Width

        Dim widthOfLocTextSumBiggest As Integer = widthOfLocTextSum_82
        If widthOfLocTextSum_83 > widthOfLocTextSumBiggest Then widthOfLocTextSumBiggest = widthOfLocTextSum_83
        widthOfLocTextSumBiggest += 2

        gr.Dispose()
        bm.Dispose()
        bm = New Bitmap(widthOfLocTextSumBiggest, heightOfLocTextSum)
        gr = Graphics.FromImage(bm)

        gr.DrawString(thisBatleNicName_82, normalFont, white_Brush, 5, 5)
        ' Each value starts at its label's width minus 4, which pulls the bold text back over the
        ' padding MeasureString adds.
        gr.DrawString(thisBatleNicName_83, boldFont, white_Brush, thisBatleNicName_82SizeF.Width - 4, 5)

        ' The second row sits at y = 10 + the first row's height, leaving a gap below the first
        ' row.
        gr.DrawString(realNicName_82, normalFont, darkGray_Brush, 5, 10 + thisBatleNicName_82SizeF.Height)
        gr.DrawString(realNicName_83, boldFont, darkGray_Brush, realNicName_82SizeF.Width - 4, 10 + thisBatleNicName_82SizeF.Height)

        gr.Dispose()
        white_Brush.Dispose()
        darkGray_Brush.Dispose()
        normalFont.Dispose()
        boldFont.Dispose()

        ' The old image is disposed only after it is replaced and only if it is a different
        ' object, so repeated showing does not pile up bitmaps.
        Dim oldImage = Me.BackgroundImage
        Me.BackgroundImage = bm
        If oldImage IsNot Nothing AndAlso oldImage IsNot bm Then oldImage.Dispose()

        Me.Size = bm.Size
    End Sub


End Class
End Namespace
