Option Strict On
Option Explicit On
Option Infer On

Namespace source
Public Class frm_UI_ColorLegend

    ''' <summary>
    ''' Load runs before the window is shown, so the position set at its end applies from first
    ''' display.
    ''' </summary>
    Private Sub ColorLegend_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.BackColor = Color.Yellow
        Label1.ForeColor = Color.Green
        Label2.BackColor = col_4_good
        Label3.ForeColor = col_1_very_bad
        Label4.BackColor = col_1_very_bad
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.Green
        Местоположение()

        ' The button follows the shared text and background colours, not fixed ones.
        Button1.ForeColor = textColor
        Button1.BackColor = fonColor

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the legend near the top right corner of frm_UI_ClientPaths.
    ''' </summary>
    Sub Местоположение()
        ' Going through Size only builds a Point; x1 and y1 are the other window's left and top.
        Dim l As New Point(CType(frm_UI_ClientPaths.Location, Size))
        Dim x1 = l.X
        Dim y1 = l.Y

        Dim s As New Point(frm_UI_ClientPaths.Size)
        Dim x2 = s.X
        Dim y2 = s.Y

        ' Subtracting this width puts the legend's right edge 15 pixels inside the other window's
        ' right edge.
        Dim tsm As New Point(Me.Size)
        Dim x3 = tsm.X
        Dim y3 = tsm.Y

        ' For example, that window at (100, 50) and 600 wide, with this one 300 wide, gives (385,
        ' 105).
        Dim toShow As New Point With {.X = x1 + x2 - x3 - 15, .Y = y1 + 55}

        Me.Location = toShow
    End Sub
End Class
End Namespace
