' Lets the user drop a file on the form, and renames that file to its lowercase name in the same
' folder. DragEnter and DragDrop both check that the first dropped path is an existing file, and
' only that first path is used. Closing the form shows Form1 again.
Imports System.IO
Namespace WotReplaysReader
Public Class RenameToLCase
    Private Sub RenameToLCase_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        DragNEnter(e)
    End Sub
    Private Sub RenameToLCase_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        DragNDrop(e)
    End Sub
    ''' <summary>
    ''' The parameter has no type, so e is late-bound. The effect is Copy only when the first
    ''' dropped path is an existing file, so dropping a folder shows the no-drop cursor.
    ''' </summary>
    Sub DragNEnter(ByRef e)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim FileNames As String()
            FileNames = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            If IO.File.Exists(FileNames(0)) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Sub DragNDrop(e As DragEventArgs)
        Dim FileNames As String()
        Dim f As FileInfo
        Dim rename As String
        Dim filename As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            FileNames = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
            If IO.File.Exists(FileNames(0)) Then
                f = New FileInfo(FileNames(0))
                filename = f.Name
                rename = LCase(filename)

                ' Swaps the name inside the full path, so C:\Replays\Game.WOTREPLAY becomes
                ' C:\Replays\game.wotreplay.
                rename = Replace(FileNames(0), filename, rename)
                IO.File.Move(FileNames(0), rename)
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub RenameToLCase_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.Show()
    End Sub

    Private Sub RenameToLCase_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without this, the DragEnter and DragDrop handlers never fire.
        Me.AllowDrop = True
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Process.Start(ПутьХраненияКартинок)
    End Sub
End Class
End Namespace
