' Lets the user pick which game client plays the current replay, from a grid of the names in
' arrTempNames. Form1 is hidden while this form is open and is shown or closed again when it
' closes. Play maps the chosen name to the path at the same index in arrTempPaths and starts that
' program with the quoted replay path. Unless завершитьПрограмму is set, Play then minimizes Form1
' and starts its restore timer with the launched client's path stored.
Namespace WotReplaysReader
Public Class ClientSelector

    ''' <summary>
    ''' When True, Play skips minimizing Form1 and starting the timer, and closing this form closes
    ''' Form1 too.
    ''' </summary>
    Friend завершитьПрограмму As Boolean = False
    ''' <summary>
    ''' Name last chosen by an arrow key or a cell click; when empty, Play reads the grid's current
    ''' cell instead.
    ''' </summary>
    Private выбраноКлавой As String = ""

    Private Sub ClientSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        Form1.Hide()
        Me.BackColor = fonColor
        Me.Button1.ForeColor = textColor

        Me.Button1.BackColor = fonColor

        Me.DataGridView1.ForeColor = fonColor
        Me.DataGridView1.GridColor = textColor

        ' Adds one row per entry, in arrTempNames order.
        For i = 0 To arrTempNames.Count - 1
            Me.DataGridView1.Rows.Add()
            Me.DataGridView1.Item(0, i).Value = arrTempNames(i)
            Me.DataGridView1.Item(0, i).Style.BackColor = fonColor
            Me.DataGridView1.Item(0, i).Style.ForeColor = textColor
        Next

        Me.DataGridView1.Columns.Item(0).HeaderCell.Style.BackColor = fonColor
        Me.DataGridView1.Columns.Item(0).HeaderCell.Style.ForeColor = fonColor

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        выбраноКлавой = ""
        Play()
    End Sub


    Sub Play()

        ' A running restore timer belongs to an earlier launch, so its stored client path is
        ' cleared and the timer stopped before the new launch.
        If Form1.TimerВосстановленияНаЭкран.Enabled Then
            путьКлиентаВоспроизводящегоРеплей = ""
            Form1.TimerВосстановленияНаЭкран.Stop()
        End If

        Dim str As String = ""
        If выбраноКлавой = "" Then
            str = Me.DataGridView1.CurrentCell.Value.ToString
        Else
            str = выбраноКлавой
        End If

        ' IndexOf returns the first match, so arrTempNames and arrTempPaths must stay parallel,
        ' and a duplicated name resolves to its first path.
        Dim индексВмасивеПутей As Integer = arrTempNames.IndexOf(str)
        str = arrTempPaths(индексВмасивеПутей)

        ' Quoting keeps a replay path that contains spaces as a single command-line argument.
        Process.Start(str, """" & Form1.ПолучитьПутькРеплею() & """")

        If завершитьПрограмму = False Then
            Form1.WindowState = FormWindowState.Minimized
            путьКлиентаВоспроизводящегоРеплей = str
            Form1.TimerВосстановленияНаЭкран.Start()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, whether by Escape or after Play, and undoes the Hide done in Load.
    ''' </summary>
    Private Sub ClientSelector_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If завершитьПрограмму Then
            Form1.Close()
        Else
            Form1.Show()

        End If
    End Sub

    Private Sub DataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridView1.KeyPress
        ' Enter can move the current cell before KeyPress arrives, so Play prefers the name saved
        ' on the last Up or Down key or mouse click.
        If e.KeyChar = Chr(13) Then
            Play()
        End If
    End Sub

    Private Sub DataGridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            выбраноКлавой = Me.DataGridView1.CurrentCell.Value.ToString
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex >= 0 Then
            выбраноКлавой = Me.DataGridView1.CurrentCell.Value.ToString
        End If
    End Sub

    Private Sub ClientSelector_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
