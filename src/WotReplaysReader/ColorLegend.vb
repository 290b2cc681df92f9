' Shows a colour legend by giving five labels fixed colours and the shared col_ values. It places
' itself near the top-right corner of AllUserPaths, and its button closes it.
Namespace WotReplaysReader
Public Class ColorLegend

    Private Sub ColorLegend_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Label1.BackColor = Color.Yellow
        Me.Label1.ForeColor = Color.Green

        Me.Label2.BackColor = col_4_good

        Me.Label3.ForeColor = col_1_very_bad

        Me.Label4.BackColor = col_1_very_bad
        Me.Label4.ForeColor = Color.White

        Me.Label5.ForeColor = Color.Green


        Местоположение()

        Me.Button1.ForeColor = textColor
        Me.Button1.BackColor = fonColor

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Sub Местоположение()
        Dim locH As New Point(AllUserPaths.Location)
        Dim locH_size As New Point(AllUserPaths.Size)
        Dim locS_size As New Point(Me.Size)

        ' For example, with AllUserPaths at X=100 and width 800 and this form 300 wide, X =
        ' 100+800-300-15 = 585, and Y sits 55 pixels below that form's top.
        Me.Location = New Point(locH.X + locH_size.X - locS_size.X - 15, locH.Y + 55)
    End Sub


End Class
End Namespace
