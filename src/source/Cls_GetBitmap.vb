' Loads bitmaps by file name either from the packed archive at PictureFilesArch or from a picture
' folder, choosing the archive only when Use_DevPictureFilesPath is off and that archive file
' exists. Single-picture lookups check CurrentReplayPicsCasher, then PictureCasher, then
' NotExistsPics before touching disk or archive, and they return copies so callers may dispose
' what they get. Decoding from disk goes through a PNG byte round trip so that no returned bitmap
' keeps its source file open. A missing picture yields a blank 1x1 bitmap rather than Nothing.
Namespace source

Public Class Cls_GetBitmap

    Public Function ByList(files As List(Of String), ByRef notExists As List(Of String)) As Dictionary(Of String, Bitmap)
        If (Not Use_DevPictureFilesPath) AndAlso IO.File.Exists(PictureFilesArch) Then
            Return ByListFromArch(files, notExists)
        End If
        Return ByListFromFiles(files, notExists)
    End Function

    Public Function ByListFromArch(files As List(Of String), ByRef notExists As List(Of String)) As Dictionary(Of String, Bitmap)
        Dim cls As New Cls_TelridexDataPack_Late_Binding
        Dim res As Dictionary(Of String, Bitmap) = cls.GetPicturesByList(LibsPath, PictureFilesArch, files, notExists, MyKey)
        Return res
    End Function

    Public Function ByListFromFiles(files As List(Of String), ByRef notExists As List(Of String)) As Dictionary(Of String, Bitmap)

        Dim res As New Dictionary(Of String, Bitmap)

        ' Use_DevPictureFilesPath picks the developer folder; otherwise the normal folder is used,
        ' which is also where lookups go when the archive file is absent.
        Dim folder As String = If(
            Use_DevPictureFilesPath,
            DeveloperPictureFilesPath,
            PictureFilesPath
        )

        ' Each name is used as the key exactly as given, so a name repeated in files makes
        ' Dictionary.Add throw. Missing names are appended to the caller's notExists list, which
        ' must not be Nothing; that list is not cleared first and never gets the same name twice.
        For Each fl As String In files
            Dim pth As String = IO.Path.Combine(folder, fl)
            If IO.File.Exists(pth) Then
                ' The dictionary keeps an independent copy, so the decoded bitmap can be disposed
                ' when the Using block ends.
                Using src As Bitmap = GetBitmapFromFile(pth)
                    res.Add(fl, New Bitmap(src))
                End Using
            Else
                If Not notExists.Contains(fl) Then
                    notExists.Add(fl)
                End If
            End If
        Next

        Return res

    End Function

    Public Function FromSource(filename As String, Optional ByRef fileExist As Boolean = False) As Bitmap

        If (Not Use_DevPictureFilesPath) AndAlso IO.File.Exists(PictureFilesArch) Then
            Return FromArch(filename, fileExist)
        End If

        Return FromFile(filename, fileExist)

    End Function

    Private Function FromFile(filename As String, ByRef fileExist As Boolean) As Bitmap

        Dim folder As String = If(
            Use_DevPictureFilesPath,
            DeveloperPictureFilesPath,
            PictureFilesPath
        )
        Dim pth As String = IO.Path.Combine(folder, filename)

        Dim res As New Bitmap(1, 1)

        ' A cache hit returns a new Bitmap built from the cached one, so the cached instance
        ' survives when the caller disposes the result. A name in NotExistsPics skips the disk
        ' check and returns the blank 1x1 bitmap.
        If CurrentReplayPicsCasher.ContainsKey(filename) Then
            res = New Bitmap(CurrentReplayPicsCasher(filename))
            fileExist = True
        ElseIf PictureCasher.ContainsKey(filename) Then
            res = New Bitmap(PictureCasher(filename))
            fileExist = True
        ElseIf NotExistsPics.Contains(filename) Then
            fileExist = False
        Else
            fileExist = IO.File.Exists(pth)
            If fileExist Then
                res = GetBitmapFromFile(pth)
            End If
        End If

        Return res

    End Function

    Public Function GetBitmapFromFile(fileName As String) As Bitmap

        If Not IO.File.Exists(fileName) Then
            Return New Bitmap(1, 1)
        End If

        ' Bitmap.FromFile keeps the file locked until the image is disposed. The pixels are
        ' therefore re-encoded as PNG bytes and rebuilt, which lets the file be released at once.
        Dim img As Bitmap = Bitmap.FromFile(fileName)
        Dim bytes As Byte() = BitmapToByte(img)
        img.Dispose()

        Dim res As Bitmap = ByteToBitmap(bytes)

        Return res

    End Function

    Private Function BitmapToByte(img As Bitmap) As Byte()

        Using m As New IO.MemoryStream()
            img.Save(m, Imaging.ImageFormat.Png)
            Return m.ToArray()
        End Using

    End Function

    Private Function ByteToBitmap(bytes As Byte()) As Bitmap

        Dim tcBmp As System.ComponentModel.TypeConverter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(Bitmap))
        Dim bmp As Bitmap = DirectCast(tcBmp.ConvertFrom(bytes), Bitmap)

        Return bmp

    End Function

    Private Function FromArch(filename As String, ByRef fileExist As Boolean) As Bitmap

        Dim cls As New Cls_TelridexDataPack_Late_Binding

        Dim res As New Bitmap(1, 1)

        If CurrentReplayPicsCasher.ContainsKey(filename) Then
            res = New Bitmap(CurrentReplayPicsCasher(filename))
            fileExist = True
        ElseIf PictureCasher.ContainsKey(filename) Then
            res = New Bitmap(PictureCasher(filename))
            fileExist = True
        ElseIf NotExistsPics.Contains(filename) Then
            fileExist = False
        Else
            Dim fileNotExists As Boolean
            ' The archive call reports absence through fileNotExists. A hit is cached as a
            ' separate copy and a miss is recorded in NotExistsPics, so later calls for the same
            ' name no longer reach the archive.
            res = cls.GetBitmapFromArch(LibsPath, PictureFilesArch, filename, fileNotExists, MyKey)
            fileExist = Not fileNotExists
            If fileExist Then
                PictureCasher.Add(filename, New Bitmap(res))
            Else
                NotExistsPics.Add(filename)
            End If
        End If

        Return res

    End Function

End Class
End Namespace
