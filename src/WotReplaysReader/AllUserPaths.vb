' Keeps a user-edited list of folders that may hold game clients. The list lives in the grid, is
' read from and written to the paths file as one "|"-joined string, and is mirrored into a tree
' showing which known client paths sit in or under each folder. Opening the form hides Form1,
' loads the list and builds the tree; closing it saves the list and shows Form1 again after asking
' it to find a client for the replay. Dropping a folder or removing a row saves the file and
' rebuilds the tree, so file, Form1's client lists and tree follow the grid.
Imports System.Text
Imports System.ComponentModel

Namespace WotReplaysReader
Public Class AllUserPaths

    'загрузка формы
    Private Sub AllUserPaths_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form1 stays hidden while this form is open and is shown again in FormClosing; the paths
        ' must be loaded into the grid before the tree is built, because ПостроитьДрево reads only
        ' the grid rows.
        Form1.Hide()
        Me.BackColor = fonColor
        Label1.ForeColor = textColor
        Label2.ForeColor = textColor
        Label3.ForeColor = textColor
        DataGridView1.ForeColor = fonColor
        DataGridView1.GridColor = textColor
        DataGridView1.Columns(0).HeaderCell.Style.BackColor = fonColor
        DataGridView1.Columns(0).HeaderCell.Style.ForeColor = textColor
        ЗагрузитьПутиИзФайла()
        ПостроитьДрево()
        Button1.ForeColor = textColor
        Button1.BackColor = fonColor
        DataGridView1.ClearSelection()
    End Sub


    'закрытие формы
    Private Sub AllUserPaths_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If ColorLegend.Visible Then ColorLegend.Close()
        ' Saving here also refreshes Form1's client list, before Form1 looks for the replay's
        ' client.
        CохранитьПутивФайл()
        Form1.НайтиКлиентаДляРеплея() : Form1.Show()
    End Sub


    Private Sub DataGridView1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataGridView1.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub DataGridView1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataGridView1.DragDrop
        DragNDrop(e)
    End Sub
    'обработка показывания иконки перетаскивания
    Public Sub DragNEnter(ByRef e)
        ' Only the first dropped item is checked: the copy cursor appears when it is an existing
        ' directory, even if several items are dragged.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim data As String()
            data = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            'ОбработатьПеретаскиваниеПапки
            If System.IO.Directory.Exists(data(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    'обработка перетаскивания
    Public Sub DragNDrop(ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim data As String()
            'данные перетаскиваемые
            data = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            'ОбработатьПеретаскиваниеПапки
            If System.IO.Directory.Exists(data(0)) Then
                'если нету уже такой строки то добавляем
                Dim arrPaths As New ArrayList
                ' Existing rows are gathered so the dropped folder is added only when no row holds
                ' exactly the same string; the comparison is case-sensitive, so "C:\G" and "c:\g"
                ' both get rows.
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    arrPaths.Add(DataGridView1(0, i).Value)
                Next
                If arrPaths.IndexOf(data(0)) = -1 Then
                    DataGridView1.Rows.Add()
                    Dim lastRow As Integer = DataGridView1.Rows.Count - 1
                    DataGridView1(0, lastRow).Value = data(0)
                    DataGridView1(0, lastRow).Style.BackColor = fonColor
                    DataGridView1(0, lastRow).Style.ForeColor = textColor
                    ' Sorting keeps the same ascending order that loading produces; the file is
                    ' saved and Form1's client lists are refreshed before the tree is rebuilt from
                    ' them.
                    DataGridView1.Sort(DataGridView1.Columns(0), ListSortDirection.Ascending)
                    CохранитьПутивФайл()
                    Form1.НайтиВсехКлиентов()
                    Form1.НайтиКлиентаДляРеплея()
                    ПостроитьДрево()
                End If
            End If
        End If
    End Sub

    'загрузка сохраненных путей из файла
    Public Sub ЗагрузитьПутиИзФайла()
        DataGridView1.Rows.Clear()
        Dim str As String = ""
        ' With no paths file the grid stays empty and the sort is skipped.
        If IO.File.Exists(ФайлПутейкКлиентам) Then
            str = System.IO.File.ReadAllText(ФайлПутейкКлиентам, System.Text.Encoding.Default)
        Else : Exit Sub
        End If
        If Len(str) > 0 Then
            Dim arrPaths As New ArrayList
            ' File text "C:\A|D:\B" becomes two rows, "C:\A" and "D:\B"; an empty file gives no
            ' rows.
            arrPaths.AddRange(Split(str, "|"))
            For i As Integer = 0 To arrPaths.Count - 1
                DataGridView1.Rows.Add()
                DataGridView1(0, i).Value = arrPaths(i)
                DataGridView1(0, i).Style.BackColor = fonColor
                DataGridView1(0, i).Style.ForeColor = textColor
            Next
        End If
        DataGridView1.Sort(DataGridView1.Columns(0), ListSortDirection.Ascending)
    End Sub
    'сохранить пути в файл
    Public Sub CохранитьПутивФайл()
        Dim str As String = ""
        ' Rows are joined with "|" and no trailing separator: three rows a, b, c give "a|b|c",
        ' which loading splits back into the same three rows.
        Dim count As Integer = DataGridView1.RowCount - 1
        For i As Integer = 0 To count
            str &= DataGridView1(0, i).Value
            If count > i Then str &= "|"
        Next
        ' The old file is deleted and reopened in Output mode, so the whole list is rewritten each
        ' time.
        If IO.File.Exists(ФайлПутейкКлиентам) Then IO.File.Delete(ФайлПутейкКлиентам)
        FileOpen(1, ФайлПутейкКлиентам, OpenMode.Output)
        Print(1, str)
        FileClose(1)
        Form1.НайтиВсехКлиентов()
    End Sub

    ''' <summary>
    ''' Builds one root per grid row. A red root with white text means the folder exists but nothing
    ''' matched; white with red text means the folder is missing. A client directly in the folder
    ''' appends " - name" and makes it white/green. Clients two levels down become children. Yellow
    ''' marks a client path already shown under an earlier row; col_4_good marks a path found in
    ''' arrTempPaths.
    ''' </summary>
    Public Sub ПостроитьДрево()
        TreeView1.Nodes.Clear()
        Dim arrForChild As New ArrayList
        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim strFolderWithReplay As String = DataGridView1(0, i).Value
            Dim node As New TreeNode
            With node
                .BackColor = Color.Red
                .ForeColor = Color.White
                .Text = strFolderWithReplay
                .Expand()
            End With
            If IO.Directory.Exists(strFolderWithReplay) Then
                Dim posStart As Integer
                ' Direct-client search: the first match decides the root's text and colour, and
                ' the jump to redem skips the child scan for that row.
                For j As Integer = 0 To arrClientPaths.Count - 1
                    posStart = arrClientPaths(j).LastIndexOf("\")
                    ' A folder row matches a client when the client path's last backslash sits
                    ' right at the folder's length: folder "C:\G" (4 chars) matches "C:\G\x",
                    ' whose last "\" is at index 4. The text before that "\" must equal the folder.
                    If Len(strFolderWithReplay) = posStart AndAlso Microsoft.VisualBasic.Left(arrClientPaths(j), posStart) = strFolderWithReplay Then
                        With node
                            .Text = .Text & " - " & arrClientNames(j)
                        End With
                        ' arrForChild collects every client path already placed by earlier rows,
                        ' which is how duplicates across overlapping folders are shown in yellow.
                        If arrForChild.IndexOf(arrClientPaths(j)) > -1 Then
                            With node
                                .BackColor = Color.Yellow
                                .ForeColor = Color.Green
                            End With
                        Else
                            With node
                                .BackColor = Color.White
                                .ForeColor = Color.Green
                            End With
                            If arrTempPaths.Count > 0 Then
                                If arrTempPaths.IndexOf(arrClientPaths(j)) > -1 Then
                                    With node
                                        .BackColor = col_4_good
                                        .ForeColor = Color.Black
                                    End With
                                End If
                            End If
                        End If
                        arrForChild.Add(arrClientPaths(j))
                        GoTo redem
                    End If
                Next
                Dim pos_leght As Integer = Len(strFolderWithReplay)
                Dim current_item_index As Integer
                ' Children are visited in the order given by arrClientDateForSort, which holds
                ' indices into arrClientPaths, so child order follows that index list rather than
                ' the path list.
                For j As Integer = 0 To arrClientPaths.Count - 1
                    current_item_index = arrClientDateForSort(j)
                    ' A child needs the folder as its prefix and exactly two more backslashes: for
                    ' folder "C:\G" (1 backslash), "C:\G\sub\x" (3) qualifies, while "C:\G\x" (2)
                    ' or "C:\G\a\b\x" (4) do not.
                    If Microsoft.VisualBasic.Left(arrClientPaths(current_item_index), pos_leght) = strFolderWithReplay And (КоличествоСлешей(strFolderWithReplay) + 2) = КоличествоСлешей(arrClientPaths(current_item_index)) Then
                        Dim child_node As New TreeNode
                        With child_node
                            .Text = arrClientNamesWithFold(current_item_index)
                            .ForeColor = Color.Green
                        End With
                        If arrForChild.IndexOf(arrClientPaths(current_item_index)) > -1 Then
                            child_node.BackColor = Color.Yellow
                        End If

                        If arrTempPaths.Count > 0 Then
                            If arrTempPaths.IndexOf(arrClientPaths(current_item_index)) > -1 Then
                                With child_node
                                    .BackColor = col_4_good
                                    .ForeColor = Color.Black
                                End With
                            End If
                        End If

                        ' Any child turns the root white with black text, replacing the red "no
                        ' match" look.
                        node.Nodes.Add(child_node)
                        With node
                            .BackColor = Color.White
                            .ForeColor = Color.Black
                        End With
                        arrForChild.Add(arrClientPaths(current_item_index))
                    End If
                Next
            Else
                With node
                    .BackColor = Color.White
                    .ForeColor = Color.Red
                End With
            End If
redem:
            TreeView1.Nodes.Add(node)
            ' The first root is reselected after each row is added; with an empty grid the loop
            ' never runs and nothing is selected.
            TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
        Next
    End Sub
    ''' <summary>
    ''' Counts backslashes in a path: "C:\a\b" gives 2, an empty string gives 0.
    ''' </summary>
    Public Function КоличествоСлешей(ByVal путь As String) As Integer
        Dim _i As Integer = 0
        For i As Integer = 0 To путь.Length - 1
            If путь(i) = "\" Then
                _i = _i + 1
            End If
        Next
        Return _i
    End Function

    ''' <summary>
    ''' Every row removal, such as a user deleting a row, rewrites the file and rebuilds the tree.
    ''' </summary>
    Private Sub DataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        CохранитьПутивФайл()
        ПостроитьДрево()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ColorLegend.Show()
    End Sub

    ''' <summary>
    ''' The colour legend opened by Button1 is closed whenever this form is activated again.
    ''' </summary>
    Private Sub AllUserPaths_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ColorLegend.Visible Then ColorLegend.Close()
    End Sub

    Private Sub AllUserPaths_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Escape closes the form, which runs FormClosing and so saves the list.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
End Namespace
