' Provides an interactive crop tool: the four crop edges in s_image (leftVertical, rightVertical,
' topHorizontal, bottomHorizontal, bounded by min and max) are moved one pixel at a time by eight
' step buttons, and every step redraws a preview. The preview has two layers in PictureBox1. The
' background is a copy of the source with the discarded margins painted red and a cyan outline.
' Over it lies a transparent overlay with magnified views of the crop corners and edge midpoints.
' Starting a crop positions and shows the buttons, resets the edges to full bounds, syncs the
' button states and draws, while applying a crop cuts the region from the source, stretches it to
' 900x900 and hides the buttons. Images replaced in PictureBox1 are disposed, except the shared
' source image that every preview and crop reads from.
Namespace source
Partial Public Class frm_DEV_MiniMapResearch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out the ten crop buttons around a 900-pixel square: the top-left group is based on
    ''' отступОтУгла - 36, the bottom-right group mirrors it at 900 - отступОтУгла + 20, and the
    ''' edge pairs sit at 442 on the other axis. Within each pair the button that moves the edge
    ''' outward sits 88 px further in than its partner. With отступОтУгла at 50 the corner buttons
    ''' land at (14, 14) and (870, 870).
    ''' </summary>
    Public Sub РазместитьКнопки()
        Dim attitude As Integer
        Dim menYsize As Integer
        Dim menWsize As Integer

        'Place buttons on the image
        attitude = отступОтУгла - 36
        menYsize = 442
        menWsize = 88

        Btn_LeftTop_Select.Location = New Size(attitude, attitude)

        Btn_Left_to_left.Location = New Size(attitude + menWsize, menYsize)
        Btn_Left_to_right.Location = New Size(attitude, menYsize)

        Btn_Top_to_top.Location = New Size(menYsize, attitude + menWsize)
        Btn_Top_to_bottom.Location = New Size(menYsize, attitude)

        'Other side of the image
        Dim coordinate As Integer
        coordinate = 900 - отступОтУгла + 20
        Btn_RightBottom_Select.Location = New Size(coordinate, coordinate)

        Btn_Bottom_to_top.Location = New Size(menYsize, coordinate)
        Btn_Bottom_to_bottom.Location = New Size(menYsize, coordinate - menWsize)

        Btn_Right_to_left.Location = New Size(coordinate, menYsize)
        Btn_Right_to_right.Location = New Size(coordinate - menWsize, menYsize)

    End Sub
    ''' <summary>
    ''' Widens the crop to the whole allowed range so nothing is cut; button states and the preview
    ''' still need refreshing afterwards, as НачатьНовуюОбрезку does.
    ''' </summary>
    Public Sub СброситьКоординатыОбрезки()
        s_image.leftVertical = s_image.min
        s_image.rightVertical = s_image.max
        s_image.topHorizontal = s_image.min
        s_image.bottomHorizontal = s_image.max
    End Sub
    ''' <summary>
    ''' Cuts the selected rectangle from the untouched source image, not the red-masked preview, and
    ''' stretches it over a 900x900 bitmap, so the aspect ratio changes unless the crop is square: a
    ''' 400x200 selection is scaled 2.25x across and 4.5x down.
    ''' </summary>
    Public Sub ПрименитьТекущуюОбрезку()
        ' If either width or height comes out zero or negative, the Bitmap constructor throws
        ' ArgumentException, so the edges must be apart before this runs.
        Dim WW As Integer = s_image.rightVertical - s_image.leftVertical
        Dim HH As Integer = s_image.bottomHorizontal - s_image.topHorizontal
        Dim areaToCrop As New Rectangle(s_image.leftVertical, s_image.topHorizontal, WW, HH)

        Dim targetImage As New Bitmap(WW, HH)
        Using g As Graphics = Graphics.FromImage(targetImage)
            ' With GraphicsUnit.Pixel the source rectangle is read in pixels and copied one-to-one
            ' into targetImage.
            g.DrawImage(s_image.sourceImage,
                        New Rectangle(0, 0, areaToCrop.Width, areaToCrop.Height),
                        areaToCrop, GraphicsUnit.Pixel)
        End Using

        Dim nbmp2 As New Bitmap(900, 900)
        Using g As Graphics = Graphics.FromImage(nbmp2)
            Using bmpnew As New Bitmap(targetImage)
                g.DrawImage(bmpnew, 0, 0, nbmp2.Width, nbmp2.Height)
            End Using
        End Using

        ' targetImage is only an intermediate; the scaled result lives in nbmp2.
        targetImage.Dispose()
        ' The old images are captured before replacement and disposed only after PictureBox1 stops
        ' referencing them, so the control never paints a disposed image.
        Dim прежнийФон As Image = PictureBox1.BackgroundImage
        Dim прежнийСлой As Image = PictureBox1.Image
        PictureBox1.BackgroundImage = nbmp2
        ' Clearing the overlay removes the magnifier lenses left by the last preview.
        PictureBox1.Image = Nothing 'Show only one Image
        ОсвободитьПрежнееИзображение(прежнийФон)
        ОсвободитьПрежнееИзображение(прежнийСлой)
        ПереключитьВидимостьКнопокОбрезки(False)
    End Sub
    ''' <summary>
    ''' Disposes an image swapped out of PictureBox1, skipping Nothing and the shared source image,
    ''' which later previews and crops still copy from.
    ''' </summary>
    Private Sub ОсвободитьПрежнееИзображение(img As Image)
        If img IsNot Nothing AndAlso img IsNot s_image.sourceImage Then img.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds the preview from the current edges; the source image itself is never drawn on, only
    ''' the copy srcImage and the overlay nbmp2.
    ''' </summary>
    Public Sub ОтобразитьТекущуюОбрезку()

        Dim W As Integer = s_image.rightVertical - s_image.leftVertical
        Dim H As Integer = s_image.bottomHorizontal - s_image.topHorizontal
        ' The outline is a square with the larger side, anchored at the top-left corner: with W
        ' 400 and H 200 it is 401 px each way and reaches past the bottom edge.
        Dim biggestSide As Integer = W
        If H > W Then biggestSide = H

        Dim srcImage As New Bitmap(s_image.sourceImage)
        ' A new Bitmap starts fully transparent, so only the lenses painted on it will cover the
        ' background layer.
        Dim nbmp2 As New Bitmap(s_image.sourceImage.Width, s_image.sourceImage.Height)

        Dim brushRed As SolidBrush = New SolidBrush(Color.Red)
        Dim BrushBlack As SolidBrush = New SolidBrush(Color.Black)
        Dim brushGray As New SolidBrush(Color.Gray)

        Dim pen As Pen = New Pen(Brushes.Cyan)

        Using graph As Graphics = Graphics.FromImage(srcImage)
            ' Each red strip runs from an image border to a crop edge, using s_image.max as the
            ' full span: the left strip is leftVertical wide, the right one starts at
            ' rightVertical and is max - rightVertical wide.
            graph.FillRectangle(brushRed, 0, 0, s_image.leftVertical, s_image.max) ' ВЛЕВО
        End Using
        Using graph As Graphics = Graphics.FromImage(srcImage)
            graph.FillRectangle(brushRed, s_image.rightVertical, 0, s_image.max - s_image.rightVertical, s_image.max) ' ВПРАВО
        End Using
        Using graph As Graphics = Graphics.FromImage(srcImage)
            graph.FillRectangle(brushRed, 0, 0, s_image.max, s_image.topHorizontal) ' ВВЕРХ
        End Using
        Using graph As Graphics = Graphics.FromImage(srcImage)
            graph.FillRectangle(brushRed, 0, s_image.bottomHorizontal, s_image.max, s_image.max - s_image.bottomHorizontal) ' ВНИЗ
        End Using

        Using graph As Graphics = Graphics.FromImage(srcImage)
            ' Starting one pixel outside the top-left corner keeps the cyan line off the first
            ' kept row and column.
            graph.DrawRectangle(pen, s_image.leftVertical - 1, s_image.topHorizontal - 1, biggestSide + 1, biggestSide + 1)
        End Using


        ' Each lens samples a 20x20 patch and scales it into a 100x100 square, a 5x zoom.
        Dim размерОбрезки As Integer = 20
        ' / is floating division in VB; 20 / 2 gives exactly 10.
        Dim размерОбрезкиПополам As Integer = размерОбрезки / 2
        Dim размерЛупы As Integer = 100
        ' The halved span is a Double converted back to Integer with banker's rounding: left 0 and
        ' right 5 give 2.5, stored as 2, while right 7 gives 3.5, stored as 4.
        Dim центрПрямоугольникаX As Integer = s_image.leftVertical + ((s_image.rightVertical - s_image.leftVertical) / 2)
        Dim центрПрямоугольникаY As Integer = s_image.topHorizontal + ((s_image.bottomHorizontal - s_image.topHorizontal) / 2)


        '=============================
        '===МАЛЕНЬКИЙ ИНТЕРФЕЙС
        '=============================
        'МИНИМАЛЬНЫЕ
        If s_image.leftVertical > s_image.min - 1 Or s_image.topHorizontal > s_image.min - 1 Then
            '------------------------------------------
            ' ПОКАЗАТЬ С НАЧАЛА КООРДЫ обрезки МИНИМАЛЬНЫЕ
            '------------------------------------------
            Dim отСэтойКоорд As Integer = s_image.leftVertical - 4
            ' This branch runs when leftVertical or topHorizontal is at least min, which the step
            ' buttons keep true after a reset. The corner patch starts 4 px before both edges, so
            ' the corner lies 4 px into the sample, 20 px into the lens.
            Dim дохСэтойКоорд As Integer = s_image.topHorizontal - 4
            Dim areaToCropM As New Rectangle(отСэтойКоорд, дохСэтойКоорд, размерОбрезки, размерОбрезки)

            Dim targetImage As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage)
                g.DrawImage(srcImage,
                                        New Rectangle(0, 0, areaToCropM.Width, areaToCropM.Height),
                                        areaToCropM, GraphicsUnit.Pixel)
            End Using

            Dim targetImage2 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage2)
                ' Gray backing under the scaled patch, so any part the patch leaves transparent
                ' reads as gray instead of the layer beneath.
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage2)
                Using bmpnew As New Bitmap(targetImage)
                    g.DrawImage(bmpnew, 0, 0, размерЛупы, размерЛупы)
                End Using
            End Using

            Using graph As Graphics = Graphics.FromImage(srcImage)
                ' The black frame goes into the background layer, not the overlay: it starts 5 px
                ' before the lens and is 108 px wide, leaving a 5 px border on the top and left
                ' and 3 px on the bottom and right.
                graph.FillRectangle(BrushBlack, отступОтУгла - 5, отступОтУгла - 5, размерЛупы + 8, размерЛупы + 8) ' ТОП ВНИЗ slave master
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage2)
                    g.DrawImage(bmpnew, отступОтУгла, отступОтУгла, размерЛупы, размерЛупы)
                End Using
            End Using
            '
            ' Print for координату TOP
            '
            Dim IselectAreaToCrop2 As New Rectangle(центрПрямоугольникаX - размерОбрезкиПополам, дохСэтойКоорд, размерОбрезки, размерОбрезки)
            ' Top-edge patch: centred horizontally on the crop's middle and starting 4 px above
            ' topHorizontal, like the corner patch.
            Dim targetImage2_2 As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage2_2)
                g.DrawImage(srcImage,
                                        New Rectangle(0, 0, IselectAreaToCrop2.Width, IselectAreaToCrop2.Height),
                                        IselectAreaToCrop2, GraphicsUnit.Pixel)
            End Using

            Dim targetImage2_3 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage2_3)
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage2_3)
                Using bmpnew As New Bitmap(targetImage2_2)
                    g.DrawImage(bmpnew, 0, 0, размерЛупы, размерЛупы)
                End Using
            End Using

            Using graph As Graphics = Graphics.FromImage(srcImage)
                ' The top-edge frame and lens sit at fixed spots, (395,285) and (400,290), so the
                ' lens is centred at x 450 in a 900 px square, with the same 5 px and 3 px borders
                ' as the corner.
                graph.FillRectangle(BrushBlack, 395, 285, размерЛупы + 8, размерЛупы + 8) ' БОКОВЫЕ лево право
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage2_3)
                    g.DrawImage(bmpnew, 400, 290, размерЛупы, размерЛупы)
                End Using
            End Using
            '
            ' Print for координату leftVertical
            '
            Dim IselectAreaToCrop3 As New Rectangle(отСэтойКоорд, центрПрямоугольникаY - размерОбрезкиПополам, размерОбрезки, размерОбрезки)
            ' Left-edge patch: starts 4 px left of leftVertical and is centred vertically on the
            ' crop's middle; its lens at (290,400) mirrors the top-edge lens across the diagonal.
            Dim targetImage3 As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage3)
                g.DrawImage(srcImage,
                                        New Rectangle(0, 0, IselectAreaToCrop3.Width, IselectAreaToCrop3.Height),
                                        IselectAreaToCrop3, GraphicsUnit.Pixel)
            End Using

            Dim targetImage3_1 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage3_1)
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage3_1)
                Using bmpnew As New Bitmap(targetImage3)
                    g.DrawImage(bmpnew, 0, 0, размерЛупы, размерЛупы)
                End Using
            End Using

            Using graph As Graphics = Graphics.FromImage(srcImage)
                graph.FillRectangle(BrushBlack, 285, 395, размерЛупы + 8, размерЛупы + 8) ' БОКОВЫЕ лево право
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage3_1)
                    g.DrawImage(bmpnew, 290, 400, размерЛупы, размерЛупы)
                End Using
            End Using
            ' The six intermediates are disposed here; only srcImage and nbmp2 survive to become
            ' PictureBox images.
            targetImage.Dispose()
            targetImage2.Dispose()
            targetImage2_2.Dispose()
            targetImage2_3.Dispose()
            targetImage3.Dispose()
            targetImage3_1.Dispose()
        End If


        'МАКСИМАЛЬНЫЕ 
        If s_image.rightVertical < s_image.max + 1 Or s_image.bottomHorizontal < s_image.max + 1 Then

            '------------------------------------------
            ' ПОКАЗАТЬ С КОНЦА КООРДЫ обрезки МАКСИМАЛЬНЫЕ
            '------------------------------------------
            Dim отСэтойКоорд As Integer = s_image.rightVertical - 17
            ' This branch runs when rightVertical or bottomHorizontal is at most max. The patch
            ' starts 17 px before both edges, so the far edge sits 17 px into the 20 px sample
            ' with 3 px beyond it; with right at 880 the patch covers 863 to 882.
            Dim дохСэтойКоорд As Integer = s_image.bottomHorizontal - 17
            Dim areaToCropM As New Rectangle(отСэтойКоорд, дохСэтойКоорд, размерОбрезки, размерОбрезки)

            Dim targetImage As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage)
                g.DrawImage(srcImage,
                                    New Rectangle(0, 0, areaToCropM.Width, areaToCropM.Height),
                                   areaToCropM, GraphicsUnit.Pixel)
            End Using

            Dim targetImage2 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage2)
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage2)
                Using bmpnew As New Bitmap(targetImage)
                    g.DrawImage(bmpnew, 0, 0, 100, 100)
                End Using
            End Using

            '----------------------------------------------------------------
            ' Удаление предыдцщей картинки с выводом новой 
            '----------------------------------------------------------------
            Dim координатаNbmp2x As Integer = nbmp2.Width - отступОтУгла - размерЛупы

            ' The lens position is nbmp2.Width minus the corner offset minus the lens size, used
            ' for both x and y, so the lens sits on the diagonal; with width 900 and offset 50 it
            ' lands at (750, 750) with its frame at (745, 745).
            Using graph As Graphics = Graphics.FromImage(srcImage)
                graph.FillRectangle(BrushBlack, координатаNbmp2x - 5, координатаNbmp2x - 5, размерЛупы + 8, размерЛупы + 8) ' ТОП ВНИЗ slave master
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage2)
                    g.DrawImage(bmpnew, координатаNbmp2x, координатаNbmp2x, размерЛупы, размерЛупы) ' RIGHT BOTTOM C КОНЦА
                End Using
            End Using

            '
            ' Print for координату TOP
            '
            Dim IselectAreaToCrop2 As New Rectangle(центрПрямоугольникаX - размерОбрезкиПополам, дохСэтойКоорд, размерОбрезки, размерОбрезки)
            ' This patch starts 17 px above bottomHorizontal and is centred on the crop's middle
            ' column, so it shows the bottom edge.
            Dim targetImage2_2 As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage2_2)
                g.DrawImage(srcImage,
                                        New Rectangle(0, 0, IselectAreaToCrop2.Width, IselectAreaToCrop2.Height),
                                        IselectAreaToCrop2, GraphicsUnit.Pixel)
            End Using

            Dim targetImage2_3 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage2_3)
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage2_3)
                Using bmpnew As New Bitmap(targetImage2_2)
                    g.DrawImage(bmpnew, 0, 0, размерЛупы, размерЛупы)
                End Using
            End Using

            Using graph As Graphics = Graphics.FromImage(srcImage)
                ' The bottom-edge lens at (400,510) sits directly below the top-edge lens at
                ' (400,290), 220 px lower.
                graph.FillRectangle(BrushBlack, 395, 505, размерЛупы + 8, размерЛупы + 8) ' БОКОВЫЕ лево право
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage2_3)
                    g.DrawImage(bmpnew, 400, 510, размерЛупы, размерЛупы) ' БОКОВЫЕ пассивные лево право
                End Using
            End Using

            '
            ' Print for координату leftVertical
            '
            Dim IselectAreaToCrop3 As New Rectangle(отСэтойКоорд, центрПрямоугольникаY - размерОбрезкиПополам, размерОбрезки, размерОбрезки)
            ' Right-edge patch: starts 17 px left of rightVertical and is centred on the crop's
            ' middle row; its lens at (510,400) sits beside the left-edge lens at (290,400).
            Dim targetImage3 As New Bitmap(размерОбрезки, размерОбрезки)
            Using g As Graphics = Graphics.FromImage(targetImage3)
                g.DrawImage(srcImage,
                                        New Rectangle(0, 0, IselectAreaToCrop3.Width, IselectAreaToCrop3.Height),
                                        IselectAreaToCrop3, GraphicsUnit.Pixel)
            End Using

            Dim targetImage3_1 As New Bitmap(100, 100)
            Using g As Graphics = Graphics.FromImage(targetImage3_1)
                g.FillRectangle(brushGray, 0, 0, 100, 100)
            End Using
            Using g As Graphics = Graphics.FromImage(targetImage3_1)
                Using bmpnew As New Bitmap(targetImage3)
                    g.DrawImage(bmpnew, 0, 0, размерЛупы, размерЛупы)
                End Using
            End Using


            Using graph As Graphics = Graphics.FromImage(srcImage)
                graph.FillRectangle(BrushBlack, 505, 395, размерЛупы + 8, размерЛупы + 8) ' БОКОВЫЕ лево право
            End Using
            Using g As Graphics = Graphics.FromImage(nbmp2)
                Using bmpnew As New Bitmap(targetImage3_1)
                    g.DrawImage(bmpnew, 510, 400, размерЛупы, размерЛупы)
                End Using
            End Using
            targetImage.Dispose()
            targetImage2.Dispose()
            targetImage2_2.Dispose()
            targetImage2_3.Dispose()
            targetImage3.Dispose()
            targetImage3_1.Dispose()


        End If

        ' The brushes and pen are released only after both branches, since each branch uses them.
        brushRed.Dispose()
        BrushBlack.Dispose()
        brushGray.Dispose()
        pen.Dispose()

        ' Same swap-then-dispose order as in ПрименитьТекущуюОбрезку: the masked copy becomes the
        ' background and the transparent overlay with the lenses lies on top.
        Dim прежнийФон As Image = PictureBox1.BackgroundImage
        Dim прежнийСлой As Image = PictureBox1.Image
        PictureBox1.BackgroundImage = srcImage
        PictureBox1.Image = nbmp2 'Show all images
        ОсвободитьПрежнееИзображение(прежнийФон)
        ОсвободитьПрежнееИзображение(прежнийСлой)
        ПереключитьДоступностьКнопокОбрезки()
    End Sub
    ''' <summary>
    ''' Order matters: the edges are reset before ПереключитьДоступностьКнопокОбрезки compares them
    ''' with min and max and before the preview reads them.
    ''' </summary>
    Public Sub НачатьНовуюОбрезку()
        РазместитьКнопки()
        СброситьКоординатыОбрезки()
        ПереключитьВидимостьКнопокОбрезки(True)
        ПереключитьДоступностьКнопокОбрезки()
        ОтобразитьТекущуюОбрезку()
    End Sub
    ''' <summary>
    ''' Shows or hides all ten crop buttons together; Btn_Crop_Do_Click reads
    ''' Btn_Left_to_left.Visible to tell whether a crop is in progress.
    ''' </summary>
    Public Sub ПереключитьВидимостьКнопокОбрезки(boo As Boolean)
        Btn_Bottom_to_bottom.Visible = boo
        Btn_Bottom_to_top.Visible = boo
        Btn_Left_to_left.Visible = boo
        Btn_Left_to_right.Visible = boo
        Btn_Right_to_left.Visible = boo
        Btn_Right_to_right.Visible = boo
        Btn_Top_to_bottom.Visible = boo
        Btn_Top_to_top.Visible = boo

        Btn_LeftTop_Select.Visible = boo
        Btn_RightBottom_Select.Visible = boo
    End Sub
    ''' <summary>
    ''' Recomputes every step button from scratch: a button is disabled when its edge already sits
    ''' at the limit it moves toward, min for moves left or up and max for moves right or down. Each
    ''' edge is bounded only by min and max, not by the opposite edge.
    ''' </summary>
    Public Sub ПереключитьДоступностьКнопокОбрезки()
        'Left-to-left
        If (s_image.leftVertical = s_image.min) Then
            Btn_Left_to_left.Enabled = False
        Else
            Btn_Left_to_left.Enabled = True
        End If
        'Left-to-right
        If (s_image.leftVertical = s_image.max) Then
            Btn_Left_to_right.Enabled = False
        Else
            Btn_Left_to_right.Enabled = True
        End If
        'Right-to-left
        If (s_image.rightVertical = s_image.min) Then
            Btn_Right_to_left.Enabled = False
        Else
            Btn_Right_to_left.Enabled = True
        End If
        'Right-to-right
        If (s_image.rightVertical = s_image.max) Then
            Btn_Right_to_right.Enabled = False
        Else
            Btn_Right_to_right.Enabled = True
        End If

        'Top-to-top
        If (s_image.topHorizontal = s_image.min) Then
            Btn_Top_to_top.Enabled = False
        Else
            Btn_Top_to_top.Enabled = True
        End If
        'Top-to-bottom
        If (s_image.topHorizontal = s_image.max) Then
            Btn_Top_to_bottom.Enabled = False
        Else
            Btn_Top_to_bottom.Enabled = True
        End If
        'Bottom-to-top
        If (s_image.bottomHorizontal = s_image.min) Then
            Btn_Bottom_to_top.Enabled = False
        Else
            Btn_Bottom_to_top.Enabled = True
        End If
        'Bottom-to-bottom
        If (s_image.bottomHorizontal = s_image.max) Then
            Btn_Bottom_to_bottom.Enabled = False
        Else
            Btn_Bottom_to_bottom.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Each step handler moves one edge by one pixel, re-enables the opposite button because the
    ''' edge has just left that limit, and disables itself on reaching its own. Since the step is
    ''' always 1 the equality test hits the limit exactly: with min 0 and leftVertical 1, one click
    ''' sets it to 0 and turns this button off.
    ''' </summary>
    Private Sub Btn_Left_to_left_Click(sender As Object, e As EventArgs) Handles Btn_Left_to_left.Click
        s_image.leftVertical = s_image.leftVertical - 1
        If Btn_Left_to_right.Enabled = False Then Btn_Left_to_right.Enabled = True
        If s_image.leftVertical = s_image.min Then Btn_Left_to_left.Enabled = False
        ОтобразитьТекущуюОбрезку()

    End Sub
    ''' <summary>
    ''' Same pattern toward max; leftVertical can keep rising up to max, even past rightVertical.
    ''' </summary>
    Private Sub Btn_Left_to_right_Click(sender As Object, e As EventArgs) Handles Btn_Left_to_right.Click
        s_image.leftVertical = s_image.leftVertical + 1
        If Btn_Left_to_left.Enabled = False Then Btn_Left_to_left.Enabled = True
        If s_image.leftVertical = s_image.max Then Btn_Left_to_right.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    Private Sub Btn_Top_to_top_Click(sender As Object, e As EventArgs) Handles Btn_Top_to_top.Click
        s_image.topHorizontal = s_image.topHorizontal - 1
        If Btn_Top_to_bottom.Enabled = False Then Btn_Top_to_bottom.Enabled = True
        If s_image.topHorizontal = s_image.min Then Btn_Top_to_top.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    Private Sub Btn_Top_to_bottom_Click(sender As Object, e As EventArgs) Handles Btn_Top_to_bottom.Click
        s_image.topHorizontal = s_image.topHorizontal + 1
        If Btn_Top_to_top.Enabled = False Then Btn_Top_to_top.Enabled = True
        If s_image.topHorizontal = s_image.max Then Btn_Top_to_bottom.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    ''' <summary>
    ''' The right edge may be moved left all the way to min; only that limit disables this button.
    ''' </summary>
    Private Sub Btn_Right_to_left_Click(sender As Object, e As EventArgs) Handles Btn_Right_to_left.Click
        s_image.rightVertical = s_image.rightVertical - 1
        If Btn_Right_to_right.Enabled = False Then Btn_Right_to_right.Enabled = True
        If s_image.rightVertical = s_image.min Then Btn_Right_to_left.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    Private Sub Btn_Right_to_right_Click(sender As Object, e As EventArgs) Handles Btn_Right_to_right.Click
        s_image.rightVertical = s_image.rightVertical + 1
        If Btn_Right_to_left.Enabled = False Then Btn_Right_to_left.Enabled = True
        If s_image.rightVertical = s_image.max Then Btn_Right_to_right.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    Private Sub Btn_Bottom_to_top_Click(sender As Object, e As EventArgs) Handles Btn_Bottom_to_top.Click
        s_image.bottomHorizontal = s_image.bottomHorizontal - 1
        If Btn_Bottom_to_bottom.Enabled = False Then Btn_Bottom_to_bottom.Enabled = True
        If s_image.bottomHorizontal = s_image.min Then Btn_Bottom_to_top.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    ''' <summary>
    ''' Same pattern for the bottom edge moving toward max; each click triggers a full preview
    ''' redraw.
    ''' </summary>
    Private Sub Btn_Bottom_to_bottom_Click(sender As Object, e As EventArgs) Handles Btn_Bottom_to_bottom.Click
        s_image.bottomHorizontal = s_image.bottomHorizontal + 1
        If Btn_Bottom_to_top.Enabled = False Then Btn_Bottom_to_top.Enabled = True
        If s_image.bottomHorizontal = s_image.max Then Btn_Bottom_to_bottom.Enabled = False
        ОтобразитьТекущуюОбрезку()
    End Sub
    ''' <summary>
    ''' Starts a crop only when none is in progress, judged by Btn_Left_to_left being hidden;
    ''' pressing it during a crop does nothing.
    ''' </summary>
    Private Sub Btn_Crop_Do_Click(sender As Object, e As EventArgs) Handles Btn_Crop_Do.Click
        If Btn_Left_to_left.Visible = False Then
            НачатьНовуюОбрезку()
        End If
    End Sub
    Private Sub frm_DEV_MiniMapResearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ОткрытиеФормы()
        ПереключитьсяВРежимОбрезки()
    End Sub


End Class
End Namespace
