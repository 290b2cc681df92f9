Namespace source
Partial Public Class frm_UI_BattleResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sorts the other team's grid by the matching column in the same direction. The columns of
    ''' DataGridView2 carry the names of DataGridView1 with "1" turned into "2" or with "2" added.
    ''' </summary>
    Private Sub Сортировать(таблица As DataGridView)
        If таблица.SortedColumn Is Nothing Then Exit Sub
        Dim другая As DataGridView = If(таблица Is DataGridView1, DataGridView2, DataGridView1)
        Dim имя As String = таблица.SortedColumn.Name
        Dim основа As String = Strings.Left(имя, Len(имя) - 1)
        Dim парное As String
        If таблица Is DataGridView1 Then
            парное = If(Strings.Right(имя, 1) = "1", основа & "2", имя & "2")
        Else
            парное = If(другая.Columns.Contains(основа & "1"), основа & "1", основа)
        End If
        If Not другая.Columns.Contains(парное) Then Exit Sub
        Dim направление As ComponentModel.ListSortDirection = If(таблица.SortOrder = SortOrder.Descending, ComponentModel.ListSortDirection.Descending, ComponentModel.ListSortDirection.Ascending)
        ' The mirrored sort raises Sorted on the other grid, which must not mirror back.
        сортировкаЗавершена = False
        другая.Sort(другая.Columns(парное), направление)
        сортировкаЗавершена = True
    End Sub

    ''' <summary>
    ''' Fits "nick[CLAN]" into ширина pixels of шрифт: the nick loses one character at a time and
    ''' gets ".." until it fits; the clan tag is never shortened.
    ''' </summary>
    Private Function УместитьИмя_парсер2021(ник As String, клан As String, ширина As Integer, шрифт As Font) As String
        Dim имяКлана As String = If(клан <> "", "[" & клан & "]", "")
        Dim точки As String = ""
        While Len(ник) > 0 AndAlso TextRenderer.MeasureText(ник & точки & имяКлана, шрифт).Width > ширина
            точки = ".."
            ник = Strings.Left(ник, Len(ник) - 1)
        End While
        Return ник & точки & имяКлана
    End Function

    ''' <summary>
    ''' Records where the anonymous mark lies: the columns as x ranges in each grid, the rows as y
    ''' ranges inside a row. The mark is drawn at (55, 8) of the 100×21 vehicle icon, which the
    ''' image cell centres.
    ''' </summary>
    Private Sub ЗафиксироватьКоординатыАнонимов()
        Const ширинаИконки As Integer = 100
        Const высотаИконки As Integer = 21
        Dim столбец1 As Rectangle = DataGridView1.GetColumnDisplayRectangle(DataGridView1.Columns("ContourIcon1").Index, False)
        Dim столбец2 As Rectangle = DataGridView2.GetColumnDisplayRectangle(DataGridView2.Columns("ContourIcon2").Index, False)
        столбецАнонимСоюзники = столбец1.X + (столбец1.Width - ширинаИконки) \ 2 + 55
        столбецАнонимСоюзникиКрай = столбец1.X + (столбец1.Width + ширинаИконки) \ 2
        столбецАнонимПротивники = столбец2.X + (столбец2.Width - ширинаИконки) \ 2 + 55
        столбецАнонимПротивникиКрай = столбец2.X + (столбец2.Width + ширинаИконки) \ 2
        строкаАнонимСоюзникиВерх = (DataGridView1.RowTemplate.Height - высотаИконки) \ 2 + 8
        строкаАнонимСоюзникиНиз = (DataGridView1.RowTemplate.Height + высотаИконки) \ 2
        строкаАнонимПротивникиВерх = (DataGridView2.RowTemplate.Height - высотаИконки) \ 2 + 8
        строкаАнонимПротивникиНиз = (DataGridView2.RowTemplate.Height + высотаИконки) \ 2
    End Sub

End Class
End Namespace
