' Moves from the current replay to the neighbouring entry in FilesInFolder, then clears the form
' and refills it from that file.
Imports System.Math
Imports System.IO
Namespace WotReplaysReader
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Sub ПерейтиКФайлу(вперёд As Boolean)
        Dim ok As Boolean = True
        Dim NewFile As String
        Dim Ind As Integer

        Dim Path As String = arrData(arrName.IndexOf("путькфайлу"))

        ' A backslash is appended only when the stored folder lacks one, so "dir" and "dir\" both
        ' give the same full path.
        Dim IsMinus As Boolean = (Microsoft.VisualBasic.Right(Path, 1) <> "\")
        If IsMinus Then Path += "\"

        Path = Path & arrData(arrName.IndexOf("имяфайла"))

        Ind = FilesInFolder.IndexOf(Path)

        NewFile = ""
        ' Since ok is always True, False for вперёд takes the previous entry and True takes the
        ' next.
        Select Case вперёд
            Case Not ok
                NewFile = FilesInFolder(Ind - 1)
            Case ok
                NewFile = FilesInFolder(Ind + 1)
        End Select

        If File.Exists(NewFile) Then
            Очистить()
            ФайлыВПапке(NewFile)
            ReadInfoFromReplay(NewFile)
            PostInfoOnForm()
            КнопкаPLAY()
        Else
            MsgBox("Файл не существует", MsgBoxStyle.Exclamation, "Упс...")
        End If

    End Sub

End Class

End Namespace
