' Builds a 1280×50 header bitmap that sits above the two result grids and installs it in
' PictureBox_TopLine. Everything is painted through the shared Graphics g, and each image overlay
' opens its own short-lived Graphics on the same bitmap. Positions are fixed pixel arithmetic on
' the 1280 width, plus the locations and widths of DataGridView1 (ally side, left) and
' DataGridView2 (enemy side, right). Per-class vehicle counters and the team score are added only
' when ВБоюЕстьСменаМашин is false, while the team titles are drawn in every case. The grids must
' already be positioned before the call, because the drawn lines, the titles and the strip's final
' placement all derive from their locations.
Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Can be called repeatedly: each call renders a fresh bitmap and disposes the one it replaces.
    ''' </summary>
    Public Sub НарисоватьКартинкуНадТаблицами()
        Dim mySourceReplay As New Cls_GetBitmap

        ' Every horizontal position below derives from this width: a column is 1280 / 8 = 160 px
        ' and an icon step is CInt(160 * 2 / 5) = 64 px.
        Dim TopBitmapWidth = 1280
        Dim bmpTopCaptures As New Bitmap(TopBitmapWidth, 50)
        Using g As Graphics = Graphics.FromImage(bmpTopCaptures)
        ' Icons are scaled to iconSize wide by squareDim tall (26×33) whatever their source size.
        ' Counters are drawn at y = rowMargin, scores at y = colMargin, and the tie separator at
        ' colMarginSm.
        Dim squareDim = 33
        Dim iconSize = 26
        Dim rowMargin = 16
        Dim colMargin = 6
        Dim colMarginSm = 4
        Dim tableRowWidth = TopBitmapWidth
        Dim tableRowColWidth = CInt(tableRowWidth / 8)
        Dim tableIconColWidth = CInt(tableRowColWidth * 2 / 5)


        ' VB identifiers are case-insensitive, so the fntArial used for the titles further down is
        ' this same 12-point Cuprum font, identical to fntCuprumReg.
        Dim fntarial = Шрифты.Использовать_Cuprum_Bold(12)
        Dim fntCuprumReg = Шрифты.Использовать_Cuprum_Bold(12)
        Dim fntCuprumReg24 = Шрифты.Использовать_Cuprum_Bold(28)
        Dim fntCuprumReg32 = Шрифты.Использовать_Univers_Bold(24)

        ' These brushes are disposed explicitly just before the Using block closes. The stock
        ' Brushes.Black and Brushes.WhiteSmoke are shared system brushes and are not disposed.
        Dim drawBshGray As New SolidBrush(Color.Gray)
        Dim drawBshGreen As New SolidBrush(Color.FromArgb(121, 207, 3))
        Dim drawBshRed As New SolidBrush(Color.FromArgb(254, 7, 6))

        'draw top black line    
        Dim colIndent = tableRowColWidth + 25
        ' The first ally icon sits at colIndent = 160 + 25 = 185 and its counter at 185 +
        ' engAddSpace = 210; engPadding is recomputed this way for every icon.
        Dim engPadding = 0
        Dim engAddSpace = 25
        ' The strip is drawn 31 px tall at y = 10 and tableRowWidth + 80 = 1360 px wide, so its
        ' last 80 px fall outside the 1280-px bitmap and are clipped.
        Dim topBlackLine = New Bitmap(mySourceReplay.FromSource("ui_commonResult_two_black_lines.png"))
        Using grb = Graphics.FromImage(bmpTopCaptures)
            ' The loaded image is copied into a second Bitmap, and both are disposed when the
            ' block ends. Every icon below repeats this pattern.
            Using src = topBlackLine, topLineImage = New Bitmap(src)
                grb.DrawImage(topLineImage, 0, 10, tableRowWidth + 80, 31)
            End Using
        End Using
        '    draw table veh icons, korobki and counter lines
        Dim iconTankOffset = 12
        ' When this flag is true, the whole icon, counter and score section is skipped, leaving
        ' only the two grid lines and the team titles.
        Dim isEpic = ThisReplay.Arena.RollPrefs.ВБоюЕстьСменаМашин
        '    draw line at height of MoreInfo button
        Dim lineAtYOnSecondRow = 40 + 9
        '\draw line at height of MoreInfo button
        g.DrawLine(Pens.Black, DataGridView1.Location.X, lineAtYOnSecondRow, DataGridView1.Size.Width + DataGridView1.Location.X - 1, lineAtYOnSecondRow)
        ' Like the line above, this one sits at y = 49, the last pixel row of the 50-px bitmap. It
        ' runs from the grid's X to X + Width - 1, using the grid's form coordinates as bitmap
        ' coordinates.
        g.DrawLine(Pens.Black, DataGridView2.Location.X, lineAtYOnSecondRow, DataGridView2.Size.Width + DataGridView2.Location.X - 1, lineAtYOnSecondRow)
        If Not isEpic Then
            ' Ally icons run left to right in the image-name order sau, lt, pt, st, tt, each 64 px
            ' after the previous one. The enemy group repeats them in mirror order.
            Dim iconAtkSEO = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_sau_ally.png"))
            Using imgGrSAU = Graphics.FromImage(bmpTopCaptures)
                Using src = iconAtkSEO, vehIcon = New Bitmap(src)
                    ' Each icon has its own hand-set y (12, 11, 10 or 7), and the tt icons are
                    ' also shifted 5 px left, so a new icon needs its offsets tuned by eye rather
                    ' than computed.
                    imgGrSAU.DrawImage(vehIcon, colIndent, iconTankOffset, iconSize, squareDim)
                End Using
            End Using
            'Draw SAU counter 1
            engPadding = colIndent + engAddSpace
            ' The counter is drawn black one pixel left and one pixel right, then WhiteSmoke on
            ' top, giving the light text dark side edges; every counter repeats these three calls.
            g.DrawString(сау1, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(сау1, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(сау1, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)


            colIndent += tableIconColWidth
            Dim iconAtkTT = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_lt_ally.png"))
            Using imgGrTT = Graphics.FromImage(bmpTopCaptures)
                Using src = iconAtkTT, vehIcon = New Bitmap(src)
                    imgGrTT.DrawImage(vehIcon, colIndent, 11, iconSize, squareDim)
                End Using
            End Using
            'Draw LT counter 1
            engPadding = colIndent + engAddSpace
            g.DrawString(лт1, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(лт1, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(лт1, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconAtkSt = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_pt_ally.png"))
            Using imgGrST = Graphics.FromImage(bmpTopCaptures)
                Using src = iconAtkSt, vehIcon = New Bitmap(src)
                    imgGrST.DrawImage(vehIcon, colIndent, 11, iconSize, squareDim)
                End Using
            End Using
            'Draw PT counter 1
            engPadding = colIndent + engAddSpace
            g.DrawString(пт1, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(пт1, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(пт1, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconAtkPT = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_st_ally.png"))
            Using imgGrPT = Graphics.FromImage(bmpTopCaptures)
                Using src = iconAtkPT, vehIcon = New Bitmap(src)
                    imgGrPT.DrawImage(vehIcon, colIndent, 10, iconSize, squareDim)
                End Using
            End Using
            'Draw ST counter 1
            engPadding = colIndent + engAddSpace
            g.DrawString(ст1, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(ст1, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(ст1, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconAtkTt1 = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_tt_ally.png"))
            Using imgGrTT = Graphics.FromImage(bmpTopCaptures)
                Using src = iconAtkTt1, vehIcon = New Bitmap(src)
                    imgGrTT.DrawImage(vehIcon, colIndent - 5, 7, iconSize, squareDim)
                End Using
            End Using
            'Draw TT counter 1
            engPadding = colIndent + engAddSpace
            g.DrawString(тт1, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(тт1, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(тт1, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            ' The enemy group is anchored independently at 160 * 5 - 25 = 775. The enemy tt icon
            ' therefore lands at 770 with its counter at 800, and the remaining enemy icons follow
            ' at 839, 903, 967 and 1031.
            colIndent = tableRowColWidth * 5 - 25
            Dim iconDefTt1 = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_tt_enemy.png"))
            Using imgGrTT = Graphics.FromImage(bmpTopCaptures)
                Using src = iconDefTt1, vehIcon = New Bitmap(src)
                    imgGrTT.DrawImage(vehIcon, colIndent - 5, 7, iconSize, squareDim)
                End Using
            End Using
            'Draw TT counter 2
            engPadding = colIndent + engAddSpace
            g.DrawString(тт2, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(тт2, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(тт2, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconDefPT = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_st_enemy.png"))
            Using imgGrST = Graphics.FromImage(bmpTopCaptures)
                Using src = iconDefPT, vehIcon = New Bitmap(src)
                    imgGrST.DrawImage(vehIcon, colIndent, 10, iconSize, squareDim)
                End Using
            End Using
            'Draw ST counter 2
            engPadding = colIndent + engAddSpace
            g.DrawString(ст2, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(ст2, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(ст2, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconDefST = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_pt_enemy.png"))
            Using imgGrPT = Graphics.FromImage(bmpTopCaptures)
                Using src = iconDefST, vehIcon = New Bitmap(src)
                    imgGrPT.DrawImage(vehIcon, colIndent, 11, iconSize, squareDim)
                End Using
            End Using
            'Draw PT counter 2
            engPadding = colIndent + engAddSpace
            g.DrawString(пт2, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(пт2, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(пт2, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            Dim iconDefPT2 = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_lt_enemy.png"))
            Using imgGrLT2 = Graphics.FromImage(bmpTopCaptures)
                Using src = iconDefPT2, vehIcon = New Bitmap(src)
                    imgGrLT2.DrawImage(vehIcon, colIndent, 11, iconSize, squareDim)
                End Using
            End Using
            'Draw LT counter 2
            engPadding = colIndent + engAddSpace
            g.DrawString(лт2, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(лт2, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(лт2, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)


            colIndent += tableIconColWidth
            Dim iconDefSAU = New Bitmap(mySourceReplay.FromSource("ui_battleResult_veh_sau_enemy.png"))
            Using imgGrSAU = Graphics.FromImage(bmpTopCaptures)
                Using src = iconDefSAU, vehIcon = New Bitmap(src)
                    imgGrSAU.DrawImage(vehIcon, colIndent, iconTankOffset, iconSize, squareDim)
                End Using
            End Using
            'Draw SAU counter 2
            engPadding = colIndent + engAddSpace
            g.DrawString(сау2, fntCuprumReg, Brushes.Black, engPadding - 1, rowMargin)
            g.DrawString(сау2, fntCuprumReg, Brushes.Black, engPadding + 1, rowMargin)
            g.DrawString(сау2, fntCuprumReg, Brushes.WhiteSmoke, engPadding, rowMargin)

            colIndent += tableIconColWidth
            '\draw table veh icons, korobki and counter lines

            '    draw win icon and win text
            Dim winner1 = 0
            Dim winner2 = 0
            ' For Team "1" or "2", winner1 is the author's team and winner2 the other team. For
            ' any other value both stay 0, which takes the tie path below.
            Select Case ThisReplay.Author.Team
                Case "1"
                    winner1 = ThisReplay.RollResult.TeamsResult.Item("1").УничтоженоПротивников
                    winner2 = ThisReplay.RollResult.TeamsResult.Item("2").УничтоженоПротивников
                Case "2"
                    winner1 = ThisReplay.RollResult.TeamsResult.Item("2").УничтоженоПротивников
                    winner2 = ThisReplay.RollResult.TeamsResult.Item("1").УничтоженоПротивников
            End Select

            ' The ":" separator survives only a tie; on a win or a loss it is emptied and a result
            ' image is drawn instead.
            Dim whoWin = ":"
            If winner1 > winner2 Then
                whoWin = ""
                Dim iconSourceTT = New Bitmap(mySourceReplay.FromSource("ui_battleResult_win_to_ally.png"))
                Using imgWinIcon = Graphics.FromImage(bmpTopCaptures)
                    Using src = iconSourceTT, vehIcon = New Bitmap(src)
                        ' The image keeps its native width and is forced to 29 px high at x = 477;
                        ' the enemy-win image below goes to x = 583.
                        imgWinIcon.DrawImage(vehIcon, 477, 11, iconSourceTT.Width, 29)
                    End Using
                End Using

            ElseIf winner1 < winner2 Then
                whoWin = ""
                Dim imgWinIcon = New Bitmap(mySourceReplay.FromSource("ui_battleResult_win_to_enemy.png"))
                Using gr = Graphics.FromImage(bmpTopCaptures)
                    Using src = imgWinIcon, vehIcon = New Bitmap(src)
                        gr.DrawImage(vehIcon, 583, 11, imgWinIcon.Width, 29)
                    End Using
                End Using
            End If

            Dim strSize As SizeF = g.MeasureString(whoWin, fntCuprumReg32)
            ' The integer scores are converted to text implicitly, both for measuring and for
            ' drawing, so these widths match what DrawString renders.
            Dim score1Size As SizeF = g.MeasureString(winner1, fntCuprumReg32)
            Dim score2Size As SizeF = g.MeasureString(winner2, fntCuprumReg32)

            ' Each score is centred 30 px either side of the centre 640. With a measured width of
            ' 20, w1score1PosX = CInt(640 - 30 - 10) = 600, and the red opponent score centres on
            ' 670.
            Dim winnerTEXTPosX = CInt(TopBitmapWidth / 2 - strSize.Width / 2)
            Dim w1score1PosX = CInt(TopBitmapWidth / 2 - 30 - score1Size.Width / 2)
            Dim w2score1PosX = CInt(TopBitmapWidth / 2 + 30 - score2Size.Width / 2)

            g.DrawString(winner1, fntCuprumReg32, drawBshGreen, w1score1PosX, colMargin)
            g.DrawString(winner2, fntCuprumReg32, drawBshRed, w2score1PosX, colMargin)

            ' Only a tie shows the grey separator centred between the two scores.
            If winner1 = winner2 Then g.DrawString(whoWin, fntCuprumReg32, drawBshGray, winnerTEXTPosX, colMarginSm)
            '\draw win icon and win text
        End If

        ' The titles are chosen by GameplayID, a separate test from the flag that gated the score
        ' section. For "epic", team 1 gets Атакующие on its own side and team 2 gets
        ' Обороняющиеся; otherwise the default titles remain.
        Dim stringGameModeText = ThisReplay.Arena.RollPrefs.GameplayID
        Dim stringAllyTitle = "СОЮЗНИКИ"
        If stringGameModeText = "epic" Then
            Select Case ThisReplay.Author.Team
                Case "1"
                    stringAllyTitle = "Атакующие"
                Case "2"
                    stringAllyTitle = "Обороняющиеся"
            End Select
        End If
        '    draw Ally or Attack text:
        Dim tblAllyTitleSize As SizeF = g.MeasureString(stringAllyTitle, fntArial)
        ' The ally title is left-aligned 2 px before DataGridView1 and centred vertically in the
        ' 50-px strip: a text height of 20 gives y = CInt(25 - 10) = 15.
        Dim txtAlliePosX = DataGridView1.Location.X - 2
        Dim txtAllliePosY = CInt(bmpTopCaptures.Height / 2 - tblAllyTitleSize.Height / 2)
        ' Unlike the counters, the titles are outlined with diagonal black copies at (-1, -1) and
        ' (+1, +1) before the coloured pass.
        g.DrawString(stringAllyTitle, fntArial, Brushes.Black, txtAlliePosX - 1, txtAllliePosY - 1)
        g.DrawString(stringAllyTitle, fntArial, Brushes.Black, txtAlliePosX + 1, txtAllliePosY + 1)
        g.DrawString(stringAllyTitle, fntArial, drawBshGreen, txtAlliePosX, txtAllliePosY)
        '\draw Ally or Attack text:

        Dim stringEnemyTitle = "ПРОТИВНИК"
        ' The roles here are the reverse of the ally title's, so in epic mode with Team "1" or "2"
        ' the two headers name opposite sides.
        If stringGameModeText = "epic" Then
            Select Case ThisReplay.Author.Team
                Case "1"
                    stringEnemyTitle = "Обороняющиеся"
                Case "2"
                    stringEnemyTitle = "Атакующие"
            End Select
        End If
        '    draw Enemy or Defence text:
        Dim tblEnemyTitleSize As SizeF = g.MeasureString(stringEnemyTitle, fntArial)
        ' The enemy title is right-aligned: its left edge is DataGridView2's right edge minus the
        ' measured text width, plus 4 px. It reuses the ally title's y.
        Dim txtEnemyPosX = CInt(DataGridView2.Location.X + DataGridView2.Size.Width - tblEnemyTitleSize.Width + 4)
        g.DrawString(stringEnemyTitle, fntArial, Brushes.Black, txtEnemyPosX - 1, txtAllliePosY - 1)
        g.DrawString(stringEnemyTitle, fntArial, Brushes.Black, txtEnemyPosX + 1, txtAllliePosY + 1)
        g.DrawString(stringEnemyTitle, fntArial, drawBshRed, txtEnemyPosX, txtAllliePosY)
        '\draw Enemy or Defence text:
        drawBshGray.Dispose()
        drawBshGreen.Dispose()
        drawBshRed.Dispose()
        End Using
        ' The old image is kept until the new bitmap is assigned and only then disposed, so the
        ' PictureBox never refers to an image that has already been freed.
        Dim прежняяПолоса As Image = PictureBox_TopLine.Image
        PictureBox_TopLine.Image = bmpTopCaptures

        PictureBox_TopLine.Image = bmpTopCaptures
        If прежняяПолоса IsNot Nothing Then прежняяПолоса.Dispose()
        ' The bitmap is 50 px tall, but the box height comes from высотаЛинииСчёта.
        PictureBox_TopLine.Size = New Size(TopBitmapWidth, высотаЛинииСчёта)

        ' nuLct is a Size used as a point. Width becomes X, centring the 1280-px strip in the form
        ' (a 1400-px form gives X = 60), and Height becomes Y, 45 px above DataGridView1's top.
        Dim nuLct = New Size(DataGridView1.Location)
        nuLct.Width = CInt((Me.Width - TopBitmapWidth) / 2)
        nuLct.Height -= 45
        PictureBox_TopLine.Location = nuLct
        '\draw line at the top of data grid view wit summary counters
    End Sub
End Class
End Namespace
