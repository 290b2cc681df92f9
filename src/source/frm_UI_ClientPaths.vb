' Keeps a user-edited list of folders in a one-column grid and mirrors it into a tree. The list is
' loaded from the file named by GlobalPref.ФайлПутейкКлиентам as one "|"-joined string and saved
' back to it. Folders dropped on the grid, the tree or the form are added. Removing grid rows
' saves the list and rebuilds the tree. ПостроитьДрево matches each folder against
' PlayReplay.arrClientPaths, adds coloured child nodes, and records the first node listed in
' PlayReplay.arrTempPaths so that РазвернутьСвернутьДрево can select it. The last tree press
' drives the right-click play item and the double-click folder opening.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace source
Public Class frm_UI_ClientPaths
    ''' <summary>
    ''' Called only after the path list changes, and when the form opens or closes.
    ''' </summary>
    Dim play As New cls_ВоспроизвестиРеплей()
    ''' <summary>
    ''' rootGood is the tree index of the root holding the first node whose path is in
    ''' PlayReplay.arrTempPaths, and firstGood is that node's child index; both are -1 when there is
    ''' none. ПостроитьДрево resets them and РазвернутьСвернутьДрево reads them.
    ''' </summary>
    Dim rootGood As Integer = -1
    Dim firstGood As Integer = -1

    ''' <summary>
    ''' Hides the main form while this one is open and styles the controls. It calls the play
    ''' methods before ПостроитьДрево, because the tree is built from the PlayReplay arrays.
    ''' </summary>
    Private Sub AllUserPaths_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frm_UI_Main.Hide()
        If Not GlobalPref.РежимРазработчикаВключен Then
            Me.TopMost = True
        End If

        РазместитьМоюФормуПоЦентруДругой(Me, frm_UI_Main, False)
        Me.BackColor = fonColor

        Label1.ForeColor = textColor
        Label2.ForeColor = textColor
        Label3.ForeColor = textColor
        CheckBox_CollapseAll.ForeColor = textColor
        DataGridView1.ForeColor = fonColor
        DataGridView1.GridColor = textColor
        DataGridView1.Columns(0).HeaderCell.Style.BackColor = fonColor
        DataGridView1.Columns(0).HeaderCell.Style.ForeColor = textColor

        play.НайтиВсехКлиентов()
        play.НайтиКлиентаДляРеплея()

        ЗагрузитьПутиИзФайла()
        ПостроитьДрево()

        Button1.ForeColor = textColor
        Button1.BackColor = fonColor

        ' Sorting and adding rows can leave a row selected, so the grid opens with nothing
        ' highlighted.
        DataGridView1.ClearSelection()
    End Sub
    ''' <summary>
    ''' Saves the list and refreshes the replay client before the main form reappears, centred on
    ''' where this form was.
    ''' </summary>
    Private Sub AllUserPaths_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If frm_UI_ColorLegend.Visible Then
            frm_UI_ColorLegend.Close()
        End If
        CохранитьПутивФайл()
        play.НайтиКлиентаДляРеплея()

        frm_UI_Main.Show()
        РазместитьДругуюФормуПоЦентруМоей(frm_UI_Main, Me)
    End Sub

    Private Sub DataGridView1_DragEnter(sender As Object, e As DragEventArgs) Handles DataGridView1.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop
        DragNDrop(e)
    End Sub
    Private Sub TreeView1_DragEnter(sender As Object, e As DragEventArgs) Handles TreeView1.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop
        DragNDrop(e)
    End Sub
    Private Sub frm_UI_ClientPaths_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub frm_UI_ClientPaths_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        DragNDrop(e)
    End Sub

    ''' <summary>
    ''' e is declared without a type, so it takes the DragEventArgs from all three DragEnter
    ''' handlers. Only the first dropped item is tested, and a drop that is not files leaves the
    ''' effect unchanged.
    ''' </summary>
    Public Sub DragNEnter(ByRef e)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim dirs() As String
            dirs = e.Data.GetData(DataFormats.FileDrop, True)
            If IO.Directory.Exists(dirs(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes every dropped path on; ДобавитьПутиВТаблицуИДрево drops the ones that are not
    ''' folders.
    ''' </summary>
    Public Sub DragNDrop(e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim dirs() As String
            dirs = e.Data.GetData(DataFormats.FileDrop, True)
            ДобавитьПутиВТаблицуИДрево(dirs)
        End If
    End Sub

    ''' <summary>
    ''' Adds each existing folder that is not already in the grid. The comparison is exact and
    ''' case-sensitive, so "D:\Games" and "d:\games" both go in. The grid copy is rebuilt on every
    ''' pass, so a folder dropped twice at once is added only once. Saving, the play refresh and the
    ''' tree rebuild run once, and only if a row was added.
    ''' </summary>
    Public Sub ДобавитьПутиВТаблицуИДрево(dirs() As String)
        Dim chgs As Boolean = False
        For i As Integer = 0 To dirs.Count - 1
            If IO.Directory.Exists(dirs(i)) Then
                Dim arr As New ArrayList()
                For k As Integer = 0 To DataGridView1.RowCount - 1
                    arr.Add(DataGridView1.Item(0, k).Value)
                Next
                If arr.IndexOf(dirs(i)) = -1 Then
                    DataGridView1.Rows.Add()
                    ' The new row is still last here, because sorting happens only after its value
                    ' is set.
                    Dim maxind As Integer = DataGridView1.Rows.Count - 1
                    DataGridView1.Item(0, maxind).Value = dirs(i)
                    DataGridView1.Item(0, maxind).Style.BackColor = fonColor
                    DataGridView1.Item(0, maxind).Style.ForeColor = textColor

                    DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                    chgs = True
                End If
            End If
        Next
        If chgs Then
            CохранитьПутивФайл()
            play.НайтиВсехКлиентов()
            play.НайтиКлиентаДляРеплея()
            ПостроитьДрево()
        End If
    End Sub
    ''' <summary>
    ''' A missing file leaves the grid empty. Empty pieces are skipped, so "C:\A||D:\B" gives two
    ''' rows. The file is read with Encoding.Default, the ANSI code page of the system.
    ''' </summary>
    Public Sub ЗагрузитьПутиИзФайла()
        DataGridView1.Rows.Clear()

        Dim txt As String = ""
        If IO.File.Exists(GlobalPref.ФайлПутейкКлиентам) Then
            txt = IO.File.ReadAllText(GlobalPref.ФайлПутейкКлиентам, System.Text.Encoding.Default)
        Else
            Exit Sub
        End If

        If Len(txt) > 0 Then
            Dim arr As New ArrayList
            arr.AddRange(Split(txt, "|"))
            For i As Integer = 0 To arr.Count - 1
                If Not arr(i) = "" Then
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, DataGridView1.Rows.Count - 1).Value = arr(i)
                    DataGridView1.Item(0, DataGridView1.Rows.Count - 1).Style.BackColor = fonColor
                    DataGridView1.Item(0, DataGridView1.Rows.Count - 1).Style.ForeColor = textColor
                End If
            Next
        End If

        DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub
    ''' <summary>
    ''' Writes the rows in grid order with "|" only between them: rows "A" and "B" give "A|B", and
    ''' an empty grid writes an empty file. This is the format ЗагрузитьПутиИзФайла splits.
    ''' </summary>
    Public Sub CохранитьПутивФайл()
        Dim txt As String = ""
        Dim Maxi As Integer = DataGridView1.RowCount - 1
        For i As Integer = 0 To Maxi
            txt &= DataGridView1.Item(0, i).Value
            If Maxi > i Then txt &= "|"
        Next
        ЗаписатьТекстВФайл(txt, GlobalPref.ФайлПутейкКлиентам)

        play.НайтиВсехКлиентов()
    End Sub

    ''' <summary>
    ''' Each grid row becomes one root node, with its text and colour set by whether the folder
    ''' exists and how it relates to the client paths. usedtxts collects the client paths already
    ''' placed, so a client reached from a second row is coloured yellow.
    ''' </summary>
    Public Sub ПостроитьДрево()
        TreeView1.Nodes.Clear()
        rootGood = -1
        firstGood = -1

        Dim chgs As Boolean = False
        Dim usedtxts As New ArrayList()

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim Current_txt As String = DataGridView1.Item(0, i).Value
            Dim newroot As New TreeNode()
            With newroot
                .BackColor = Color.Red
                .ForeColor = Color.White
                .Text = Current_txt
                .Expand()
            End With
            If IO.Directory.Exists(Current_txt) Then
                Dim cntLen As Integer = Len(Current_txt)

                'ищем среди arrClientPaths есть такая же строка как Current_txt
                For k As Integer = 0 To PlayReplay.arrClientPaths.Count - 1
                    ' This takes the folder holding each client path. When that folder equals the
                    ' row, the row itself is a client folder: the root gets the client's name and
                    ' path and skips the child search through to_root_add.
                    Dim dlina As Integer = PlayReplay.arrClientPaths(k).LastIndexOf("\")
                    Dim newtxt As String = Strings.Left(PlayReplay.arrClientPaths(k), dlina)
                    If newtxt = Current_txt Then
                        'добавляем в название его название (если на него есть ссылка внутри клиентов)
                        With newroot
                            .Text &= " - " & PlayReplay.arrClientNames(k)
                        End With
                        If usedtxts.IndexOf(PlayReplay.arrClientPaths(k)) > -1 Then
                            With newroot
                                .BackColor = Color.Yellow
                                .ForeColor = Color.Green
                            End With
                        Else
                            With newroot
                                .BackColor = Color.White
                                .ForeColor = Color.Green
                            End With
                            'добаляем name из таблицы, если он был создан этой прогой
                            If Not PlayReplay.arrTempPaths.Count = 0 Then

                                If (PlayReplay.arrTempPaths.IndexOf(PlayReplay.arrClientPaths(k)) > -1) Then
                                    With newroot
                                        .BackColor = col_4_good
                                        .ForeColor = Color.Black
                                    End With
                                    If firstGood = -1 Then
                                        ' The root has no children at this point, so firstGood is
                                        ' 0. РазвернутьСвернутьДрево then selects the root itself.
                                        firstGood = newroot.Nodes.Count()
                                        ' The root has not been added yet, so the node count is
                                        ' the index it is about to get.
                                        rootGood = TreeView1.Nodes.Count()
                                    End If
                                End If
                            End If
                        End If
                        newroot.Name = PlayReplay.arrClientPaths(k)
                        usedtxts.Add(PlayReplay.arrClientPaths(k))
                        GoTo to_root_add
                    End If
                Next
                Dim gdlina As Integer = Len(Current_txt)
                ' Walks the clients in the order given by arrClientDateForSort. That array holds
                ' indexes into the client arrays, so the children appear in that order.
                For k As Integer = 0 To PlayReplay.arrClientPaths.Count - 1
                    Dim dlina As Integer = PlayReplay.arrClientDateForSort(k)
                    Dim newtxt As String = Strings.Left(PlayReplay.arrClientPaths(dlina), gdlina)
                    If newtxt = Current_txt Then

                        ' A child is accepted only when its path has exactly one more separator
                        ' than the row plus one for the file. For "D:\Games" (1 separator) the
                        ' level is 3, which matches "D:\Games\C1\x.exe". A drive root such as
                        ' "D:\" has length 3 and already ends in a separator, so its level is 2,
                        ' which matches "D:\C1\x.exe".
                        Dim level As Integer = КоличествоСлешей(Current_txt) + 2
                        If Len(Current_txt) = 3 Then level -= 1
                        Dim level2 As Integer = КоличествоСлешей(PlayReplay.arrClientPaths(dlina))
                        If level = level2 Then
                            Dim newnod2 As New TreeNode()
                            With newnod2
                                .Text = PlayReplay.arrClientNamesWithFold(dlina)
                                .ForeColor = Color.Green
                            End With
                            If usedtxts.IndexOf(PlayReplay.arrClientPaths(dlina)) > -1 Then
                                With newnod2
                                    .BackColor = Color.Yellow
                                End With
                            End If
                            'добаляем name из таблицы, если он был создан этой прогой
                            If Not PlayReplay.arrTempPaths.Count = 0 Then
                                If (PlayReplay.arrTempPaths.IndexOf(PlayReplay.arrClientPaths(dlina)) > -1) Then
                                    With newnod2
                                        .BackColor = col_4_good
                                        .ForeColor = Color.Black
                                    End With
                                    If firstGood = -1 Then
                                        ' newnod2 is added below this line, so the current child
                                        ' count is the index it will get: with two children
                                        ' already present, firstGood becomes 2.
                                        firstGood = newroot.Nodes.Count()
                                        rootGood = TreeView1.Nodes.Count()
                                    End If
                                End If
                            End If

                            newnod2.Name = PlayReplay.arrClientPaths(dlina)
                            newroot.Nodes.Add(newnod2)

                            usedtxts.Add(PlayReplay.arrClientPaths(dlina))
                        End If
                    End If
                Next
                ' A folder holding clients turns black on white; one without any stays white on
                ' red, as the colour legend shows.
                If newroot.Nodes.Count > 0 Then
                    With newroot
                        .BackColor = Color.White
                        .ForeColor = Color.Black
                    End With
                End If

                ' chgs is set only for rows that reach the child search. A row that is itself a
                ' client folder, or one whose folder is missing, jumps past it.
                chgs = True
            Else
                ' A row whose folder no longer exists gets red text on white and no children.
                With newroot
                    .BackColor = Color.White
                    .ForeColor = Color.Red
                End With
            End If
to_root_add:
            TreeView1.Nodes.Add(newroot)
        Next

        ' The collapse box is shown only if at least one row went through the child search.
        CheckBox_CollapseAll.Visible = chgs
        If chgs Then
            РазвернутьСвернутьДрево()
        End If
    End Sub
    ''' <summary>
    ''' Counts both separator kinds: "C:\A\B" gives 2.
    ''' </summary>
    Public Function КоличествоСлешей(путь As String) As Integer
        Dim result As Integer = 0
        For i As Integer = 0 To путь.Length - 1
            ' "/" separates folders too: in a folder given on Linux ("/home/u/Games" & "\client").
            If путь(i) = "\" OrElse путь(i) = "/" Then
                result += 1
            End If
        Next
        Return result
    End Function


    Private Sub DataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        ' Mono reports clearing the empty grid on Load as 0 rows removed (Windows Forms raises
        ' nothing), and it removes the rows while the window is disposed; saving then would empty
        ' the paths file.
        If e.RowCount = 0 OrElse Disposing OrElse IsDisposed Then Exit Sub
        ' Runs after a user deletes rows. Saving runs first because it calls
        ' play.НайтиВсехКлиентов, and the tree is rebuilt from its arrays.
        CохранитьПутивФайл()
        ПостроитьДрево()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        frm_UI_ColorLegend.Show()
    End Sub
    ''' <summary>
    ''' The legend closes as soon as this form gets focus again.
    ''' </summary>
    Private Sub AllUserPaths_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If frm_UI_ColorLegend.Visible Then
            frm_UI_ColorLegend.Close()
        End If
    End Sub

    Private Sub AllUserPaths_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim url As String = "http://forum.worldoftanks.ru/index.php?/topic/1461923-%D1%83%D1%81%D1%82%D0%B0%D0%BD%D0%BE%D0%B2%D0%BB%D0%B5%D0%BD%D0%BD%D1%8B%D0%B5-%D0%BA%D0%BB%D0%B8%D0%B5%D0%BD%D1%82%D1%8B-%D1%81%D1%82%D0%B0%D1%80%D1%8B%D1%85-%D0%B2%D0%B5%D1%80%D1%81%D0%B8%D0%B9-%D0%B8%D0%B3%D1%80%D1%8B-%D0%B4%D0%BB%D1%8F-%D0%BF/"
        ' Process.Start with an address opens it in the system's default handler.
        Process.Start(url)
    End Sub

    ''' <summary>
    ''' The node under the last mouse press of any button on the tree, or Nothing when the press hit
    ''' empty space. Both the context menu and the double-click use it.
    ''' </summary>
    Dim MouseOverNode As TreeNode
    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        MouseOverNode = TreeView1.GetNodeAt(e.X, e.Y)
        КликПравойКнопкойНаДреве()
    End Sub

    ''' <summary>
    ''' Set by КликПравойКнопкойНаДреве: the client file path of the pressed node, and the version
    ''' text taken from its tree path.
    ''' </summary>
    Dim clientFromNode, clentVerFromNode As String
    Public Function МожноПоказать() As Boolean
        Return ThisReplay.FileOnHdd.ThisIsReplay
    End Function
    ''' <summary>
    ''' Selects the pressed node and enables the play item only when a replay is loaded, the node's
    ''' Name is an existing file, and a version can be read from the node's path.
    ''' </summary>
    Public Sub КликПравойКнопкойНаДреве()
        clientFromNode = ""
        clentVerFromNode = ""
        PlayreplayToolStripMenuItem.Visible = False

        If Not MouseOverNode Is Nothing Then
            TreeView1.SelectedNode = MouseOverNode

            If МожноПоказать() Then
                Dim txt As String = MouseOverNode.Name
                If IO.File.Exists(txt) Then
                    clientFromNode = txt

                    Dim current_path As String = MouseOverNode.FullPath.ToString()
                    ' The first match runs from "v." to the first ")" after it, both included. A
                    ' node text "Client (v.X)" gives "v.X)".
                    Dim regexpVers As New Regex("v\.(.*?)\)")
                    Dim mc As MatchCollection = regexpVers.Matches(current_path)
                    If mc.Count > 0 Then
                        clentVerFromNode = mc(0).Value
                        PlayreplayToolStripMenuItem.Visible = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closing first runs FormClosing, which saves the list and shows the main form. The main form
    ''' is then asked to play the replay in the chosen client.
    ''' </summary>
    Private Sub PlayreplayToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlayreplayToolStripMenuItem.Click
        Me.Close()
        frm_UI_Main.ВоспроизвестиРеплей_newUI(clientFromNode)
    End Sub
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Count here is LINQ over the string's characters, so the label is rewritten only when the
        ' last tree press found a client file.
        If clientFromNode.Count > 0 Then
            PlayreplayToolStripMenuItem.Text = "Воспроизвести текущий реплей" & vbNewLine & "в клиенте " & clentVerFromNode
        End If
    End Sub

    Private Sub CheckBox_CollapseAll_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_CollapseAll.CheckedChanged
        РазвернутьСвернутьДрево()
    End Sub
    ''' <summary>
    ''' Collapses or expands every root according to the checkbox. It then selects the first root,
    ''' unless a node from PlayReplay.arrTempPaths was recorded. In that case its root is expanded,
    ''' even in collapse mode, and that child is selected; a root with no children is selected
    ''' itself.
    ''' </summary>
    Public Sub РазвернутьСвернутьДрево()
        If TreeView1.Nodes.Count = 0 Then
            Exit Sub
        End If
        If CheckBox_CollapseAll.Checked Then
            For i As Integer = 0 To TreeView1.Nodes.Count - 1
                TreeView1.Nodes(i).Collapse()
            Next
        Else
            For i As Integer = 0 To TreeView1.Nodes.Count - 1
                TreeView1.Nodes(i).Expand()
            Next
        End If
        TreeView1.SelectedNode = Nothing

        Dim finalNode As TreeNode = TreeView1.Nodes(0)
        If firstGood > -1 Then
            If TreeView1.Nodes(rootGood).GetNodeCount(False) > 0 Then
                TreeView1.Nodes(rootGood).Expand()
                finalNode = TreeView1.Nodes(rootGood).Nodes(firstGood)
            Else
                finalNode = TreeView1.Nodes(rootGood)
            End If
        End If
        TreeView1.SelectedNode = finalNode
    End Sub


    Private Sub TreeView1_DoubleClick(sender As Object, e As EventArgs) Handles TreeView1.DoubleClick
        ДвойнойКликКнопкойНаДреве()
    End Sub
    ''' <summary>
    ''' A root whose text is a real folder opens directly. For other nodes, such as children or
    ''' roots with " - name" appended, the folder of the client file in Name is used. Nothing opens
    ''' if neither gives an existing folder.
    ''' </summary>
    Public Sub ДвойнойКликКнопкойНаДреве()
        If MouseOverNode Is Nothing Then Exit Sub

        Dim current_path As String = MouseOverNode.FullPath.ToString()
        If Not IO.Directory.Exists(current_path) Then
            Dim txt As String = MouseOverNode.Name
            If IO.File.Exists(txt) Then
                Dim fi As New IO.FileInfo(txt)
                current_path = fi.DirectoryName

            End If
        End If

        If IO.Directory.Exists(current_path) Then
            Process.Start(current_path)
        End If
    End Sub
    Public Sub ДвойнойКликНаТаблице()

    End Sub

    ''' <summary>
    ''' The double-click counts only if the last press on the grid lay inside the selected row's
    ''' band. This assumes a 22-pixel header and 22-pixel rows: row 0 spans 22 to 44 and row 2 spans
    ''' 66 to 88, with both edges excluded.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(sender As Object, e As EventArgs) Handles DataGridView1.DoubleClick
        If DataGridView1.SelectedRows.Count > 0 Then
            Dim selInd As Integer = DataGridView1.SelectedRows(0).Index
            Dim minY, maxY As Integer
            minY = 22 + (selInd * 22)
            maxY = 44 + (selInd * 22)

            If курсорНадТаблицей > minY And курсорНадТаблицей < maxY Then
                Dim txt As String = DataGridView1.SelectedCells(0).Value
                If IO.Directory.Exists(txt) Then
                    Process.Start(txt)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Y position, in the grid's own coordinates, of the last mouse press on the grid. The
    ''' double-click check reads it.
    ''' </summary>
    Dim курсорНадТаблицей As Integer
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        курсорНадТаблицей = e.Y
    End Sub
End Class
End Namespace
