' Stand-in for the Windows Shell's COM object "Shell.Application" (shell32), which Mono does not
' have. It holds only the members the program calls: NameSpace, Folder.Items and Folder.CopyHere,
' and copies the entries of a zip file (or the files of a folder) into a folder.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace shell32

    <ProgId("Shell.Application")>
    Public Class Shell
        Public Function [NameSpace](путь As Object) As Folder
            Return New Folder(CStr(путь))
        End Function
    End Class

    Public Class Folder
        Public ReadOnly Property Путь As String

        Public Sub New(путь As String)
            Me.Путь = путь
        End Sub

        Public Function Items() As FolderItems
            Return New FolderItems(Путь)
        End Function

        ''' <summary>Options (such as 16, "yes to all") are accepted; existing files are overwritten.</summary>
        Public Sub CopyHere(элементы As Object, Optional параметры As Object = Nothing)
            Dim источник As String = CType(элементы, FolderItems).Путь
            If Directory.Exists(источник) Then
                For Each файл In Directory.GetFiles(источник)
                    File.Copy(файл, Path.Combine(Путь, Path.GetFileName(файл)), True)
                Next
                Exit Sub
            End If
            Using архив As ZipArchive = ZipFile.OpenRead(источник)
                For Each запись In архив.Entries
                    Dim цель As String = Path.Combine(Путь, запись.FullName.Replace("\", "/"))
                    If запись.Name = "" Then
                        Directory.CreateDirectory(цель)
                    Else
                        Directory.CreateDirectory(Path.GetDirectoryName(цель))
                        запись.ExtractToFile(цель, True)
                    End If
                Next
            End Using
        End Sub
    End Class

    Public Class FolderItems
        Public ReadOnly Property Путь As String

        Public Sub New(путь As String)
            Me.Путь = путь
        End Sub
    End Class

End Namespace
