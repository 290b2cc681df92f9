' Draws a 7-pixel-high progress bar bitmap: a black background inside a one-pixel dark border,
' with a three-tone band whose length is the share of значение in максимум. The band is painted on
' its own bitmap and copied onto the background, which is the bitmap returned.
Option Explicit On
Imports System.Drawing.Drawing2D

Namespace source
Public Class cls_ProgressBarWG

    Dim цветФона As System.Drawing.Color = System.Drawing.Color.FromArgb(0, 0, 0)          '000000
    Dim цветРамки As System.Drawing.Color = System.Drawing.Color.FromArgb(48, 44, 42)     '302C2A
    Dim цветВерхний As System.Drawing.Color = System.Drawing.Color.FromArgb(210, 116, 0) 'D27400
    Dim цветСредний As System.Drawing.Color = System.Drawing.Color.FromArgb(202, 95, 1)  'CA5F01
    Dim цветНижний As System.Drawing.Color = System.Drawing.Color.FromArgb(176, 16, 0)   'B01000

    '=====================WorldOfTanks ProgressBar =============================
    '----- создать прогресс бар в стиле ВГ
    Public Function НарисоватьПрогрессБарWG(ByVal ширина As Integer, ByVal максимум As Long, ByVal значение As Long) As Bitmap
        Dim высота As Integer = 7
        Dim progressValue As Double = 0.0
        Dim порог As Integer = 0
        ' A zero or negative value or maximum leaves the bar empty. Otherwise the band spans that
        ' share of the inner width: width 102 with 50 of 100 gives 50 pixels.
        If значение > 0 And максимум > 0 Then
            progressValue = значение / максимум
            порог = CInt((ширина - 2) * progressValue)
        End If
        'подготоваливаем картинку
        Dim bmpFone = New Bitmap(ширина, высота)
        Dim g As Graphics = System.Drawing.Graphics.FromImage(bmpFone)

        Dim кистьФона As New SolidBrush(Me.цветФона)
        Dim кистьРамки As New Pen(Me.цветРамки)
        Dim верх As New SolidBrush(Me.цветВерхний)
        Dim середина As New SolidBrush(Me.цветСредний)
        Dim низ As New SolidBrush(Me.цветНижний)

        g.FillRectangle(кистьФона, 1, 1, ширина, высота)
        g.DrawRectangle(кистьРамки, 0, 0, ширина - 1, высота - 1)

        If порог > 0 Then
            ' The band is 5 rows high, with one top row, one middle row and three bottom rows, and
            ' is placed at (1,1) inside the border.
            Dim bmpPorog = New Bitmap(порог, высота - 2)
            Dim gPorog As Graphics = System.Drawing.Graphics.FromImage(bmpPorog)

            gPorog.FillRectangle(верх, 0, 0, порог, 1)
            gPorog.FillRectangle(середина, 0, 1, порог, 1)
            gPorog.FillRectangle(низ, 0, 2, порог, 3)
            Using gdest As Graphics = System.Drawing.Graphics.FromImage(bmpFone),
            imgsrc As New Bitmap(bmpPorog)
                gdest.DrawImage(imgsrc, 1, 1, imgsrc.Width, imgsrc.Height)
            End Using

        End If

        Return bmpFone
    End Function


End Class
End Namespace
