' Stand-in for the Windows Script Host object model (IWshRuntimeLibrary), which Mono does not
' have. It holds only the members the program calls. A shortcut is written as a small text file
' of "name=value" lines under the name the program gives (…\Name.lnk), and read back the same way.
Imports System.IO

Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(путь As String) As Object
            Return New WshShortcut(путь)
        End Function
    End Class

    Public Class WshShortcut
        Public ReadOnly Property FullName As String
        Public Property TargetPath As String = ""
        Public Property WindowStyle As Integer = 1
        Public Property Description As String = ""
        Public Property WorkingDirectory As String = ""
        Public Property IconLocation As String = ""

        Public Sub New(путь As String)
            FullName = путь
            If Not File.Exists(путь) Then Exit Sub
            For Each строка In File.ReadAllLines(путь)
                Dim части() As String = строка.Split({"="c}, 2)
                If части.Length < 2 Then Continue For
                Select Case части(0)
                    Case "TargetPath" : TargetPath = части(1)
                    Case "WindowStyle" : WindowStyle = CInt(части(1))
                    Case "Description" : Description = части(1)
                    Case "WorkingDirectory" : WorkingDirectory = части(1)
                    Case "IconLocation" : IconLocation = части(1)
                End Select
            Next
        End Sub

        Public Sub Save()
            File.WriteAllLines(FullName, {
                "TargetPath=" & TargetPath,
                "WindowStyle=" & WindowStyle,
                "Description=" & Description,
                "WorkingDirectory=" & WorkingDirectory,
                "IconLocation=" & IconLocation})
        End Sub
    End Class

End Namespace
