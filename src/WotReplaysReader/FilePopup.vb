' Accepts a folder dropped onto the form or its label and flattens it. Files from every collected
' subfolder are moved up into the dropped folder, and a numeric suffix is added when a name is
' already taken. The emptied subfolders are then deleted, deepest first. Dirs and Files are shared
' by the recursive scan, the move step and the delete retry loop. UpAllFiles empties both lists
' before each run.
Namespace WotReplaysReader
Public Class FilePopup

    Dim Dirs As New ArrayList
    Dim Files As New ArrayList
    Private Sub Label1_DragEnter(sender As Object, e As DragEventArgs) Handles Label1.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub Label1_DragDrop(sender As Object, e As DragEventArgs) Handles Label1.DragDrop
        UpAllFiles(DragNDrop(e))
    End Sub
    ''' <summary>
    ''' Only the first dropped item is checked. The copy cursor appears only when that item is an
    ''' existing folder.
    ''' </summary>
    Sub DragNEnter(ByRef e)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim retrieve_data As String() = e.Data.GetData(DataFormats.FileDrop, True)
            If IO.Directory.Exists(retrieve_data(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the first dropped path when it is a folder, otherwise an empty string.
    ''' </summary>
    Function DragNDrop(e As DragEventArgs) As String
        Dim retrieve_data As String() = e.Data.GetData(DataFormats.FileDrop, True)
        DragNDrop = ""
        If IO.Directory.Exists(retrieve_data(0)) Then
            DragNDrop = retrieve_data(0)
        End If
    End Function
    Sub UpAllFiles(путь As String)
        ' Resets the lists left from an earlier drop so the old folders are not processed again.
        If Dirs.Count > 0 Then Dirs.Clear()
        If Files.Count > 0 Then Files.Clear()
        ДобавитьПапкиИзПапки(путь)
        ' Only files inside subfolders are gathered, so files already at the top level stay where
        ' they are.
        For Each d In Dirs
            For Each f In IO.Directory.GetFiles(d)
                Files.Add(f)
            Next
        Next
        For Each f In Files
            ПереместитьФайл(f, путь)
        Next
        ' The scan adds each parent before its children, so reversing the list puts the deepest
        ' folders first. Directory.Delete is not recursive, so children must be removed before
        ' their parents.
        Dirs.Reverse()
        Dim nus = False
        ' Deletion passes repeat until one pass finishes with no exception, or until 100 passes
        ' have run.
        Dim a As Integer = 100
        While Not (nus Or a = 0)
            nus = УдалитьВсеПапки()
            a -= 1
        End While
        MsgBox("Готово!")
    End Sub
    ''' <summary>
    ''' Returns False when any delete in this pass throws. Folders already gone are skipped, so a
    ''' later pass only retries the ones left.
    ''' </summary>
    Function УдалитьВсеПапки() As Boolean
        УдалитьВсеПапки = True
        For Each d In Dirs
            Try
                If IO.Directory.Exists(d) Then
                    IO.Directory.Delete(d)
                End If
            Catch ex As Exception
                УдалитьВсеПапки = False
            End Try
        Next
    End Function
    ''' <summary>
    ''' Adds every subfolder depth-first, with each parent before its children. A folder that cannot
    ''' be listed is still added, but its children are not.
    ''' </summary>
    Sub ДобавитьПапкиИзПапки(путь As String)
        For Each f In IO.Directory.GetDirectories(путь)
            Try
                Dirs.Add(f)
                ДобавитьПапкиИзПапки(f)
            Catch ex As Exception
            End Try
        Next
    End Sub
    Sub ПереместитьФайл(SourceFile As String, TargetPath As String)
        Dim FileInfo As New IO.FileInfo(SourceFile)
        Dim f As String = TargetPath & "\" & FileInfo.Name
        ' If a.txt already exists, a_1.txt, a_2.txt and so on are tried until a free name is
        ' found.
        If IO.File.Exists(f) Then 'якщо такий файл вже є...
            Dim tt = False
            Dim i As Integer = 1
            Do While tt = False
                f = TargetPath & "\" & IO.Path.GetFileNameWithoutExtension(FileInfo.Name) & "_" & i & FileInfo.Extension
                If IO.File.Exists(f) = False Then tt = True
                i += 1
            Loop
        End If
        Try
            ' If the move fails, the error is shown in a message box and the file stays where it
            ' was.
            IO.File.Move(SourceFile, f)
        Catch ex As Exception
            MsgBox(ex.ToString, , "ошибка перемещения файла")
        End Try
    End Sub

    ''' <summary>
    ''' Closing this popup also closes ReplaySorter.
    ''' </summary>
    Private Sub FilePopup_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ReplaySorter.Close()
    End Sub

    Private Sub FilePopup_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub FilePopup_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        UpAllFiles(DragNDrop(e))
    End Sub

    Private Sub FilePopup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Uses the shared fonColor and textColor values for the background and label text.
        Me.BackColor = fonColor
        Label1.ForeColor = textColor
    End Sub

    Private Sub FilePopup_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
