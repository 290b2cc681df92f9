Namespace source
Public Class frm_UI_ClientSelector

    ''' <summary>
    ''' Set by arrow keys in the grid. When it is empty, the cell selected in the grid decides which
    ''' client plays.
    ''' </summary>
    Dim выбраноКлавой As String = ""

    Dim play As New cls_ВоспроизвестиРеплей

    Private Sub ClientSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The main window stays hidden while this one is open. FormClosing shows it again or
        ' closes it.
        frm_UI_Main.Hide()

        Label1.Visible = GlobalPref.РежимРазработчикаВключен

        BackColor = fonColor
        Button1.ForeColor = textColor
        Button1.BackColor = fonColor

        DataGridView1.ForeColor = fonColor
        DataGridView1.GridColor = textColor

        For i As Int32 = 0 To PlayReplay.arrTempNames.Count - 1
            DataGridView1.Rows.Add()
            DataGridView1.Item(0, i).Value = PlayReplay.arrTempNames(i)
            DataGridView1.Item(0, i).Style.BackColor = fonColor
            DataGridView1.Item(0, i).Style.ForeColor = textColor
        Next


        DataGridView1.Columns(0).HeaderCell.Style.BackColor = fonColor
        DataGridView1.Columns(0).HeaderCell.Style.ForeColor = fonColor

        Button1.Select()

        УстановитьРазмерФормы()

        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)

    End Sub

    Sub УстановитьРазмерФормы()

        Dim КоличествоСтрок As Int32 = DataGridView1.RowCount
        Dim РазмерОднойСтроки As Int32 = 23
        ' Height is 114 plus 23 per row, so three clients give a height of 183.
        Dim ЗапасВысоты As Int32 = 114

        Dim НовыйРазмер As New Size(CType(Me.Size, Point))

        НовыйРазмер.Height = ЗапасВысоты + РазмерОднойСтроки * КоличествоСтрок

        Me.Size = НовыйРазмер

    End Sub

    ''' <summary>
    ''' Clears the arrow-key choice so the cell selected in the grid is played.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        выбраноКлавой = ""
        ВоспроизвестиРеплей()
    End Sub

    Sub ВоспроизвестиРеплей()

        Dim ВыбраноВГриде As String = ""

        If выбраноКлавой = "" Then
            ВыбраноВГриде = DataGridView1.SelectedCells(0).Value.ToString
        Else
            ВыбраноВГриде = выбраноКлавой
        End If

        ' The shown name is looked up again to find its path. arrTempNames and arrTempPaths must
        ' stay in the same order, and with duplicate names the first match wins.
        Dim индекс_ВыбраноВГриде_в_arrTemp As Int32 = PlayReplay.arrTempNames.IndexOf(ВыбраноВГриде)

        'Поскольку грид делался на основе арров, то мы таблицу не можем отсортировать
        'поэтому поиск по двум трем таблицам (Names, Paths, Versions...), их выдачи в грид
        'отдельно выдаются только строки (tank_name и т.д.). По ним же ищется индекс в массиве и
        'находятся значения из всех других 3-4-5 СТРУКТУРИРОВАННЫХ массивов

        frm_UI_Main.ВоспроизвестиРеплей_newUI(CStr(PlayReplay.arrTempPaths(индекс_ВыбраноВГриде_в_arrTemp)))

        Me.Close()
    End Sub


    Sub ВоспроизвестиРеплей_BACKUP()

    End Sub


    Private Sub ClientSelector_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If playOpenedFileAndClose Then
            ' After a launch the main window has closed itself; asking for it again would make a new
            ' one, which Mono cannot do once the first is gone.
            If Application.OpenForms.OfType(Of frm_UI_Main).Any() Then frm_UI_Main.Close()
        Else
            frm_UI_Main.Show()
        End If


    End Sub


    Private Sub DataGridView1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ВоспроизвестиРеплей()
        End If

    End Sub

    Private Sub DataGridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            выбраноКлавой = DataGridView1.CurrentCell.Value.ToString
        End If

    End Sub

    Private Sub ClientSelector_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Focus goes back to the accept button, so Enter after a click plays the clicked row.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Button1.Select()
    End Sub


End Class
End Namespace
