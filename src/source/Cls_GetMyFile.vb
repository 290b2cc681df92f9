' Reads raw files and builds name-to-string dictionaries of version templates and libraries. It
' uses the same source rule as the bitmap loader: the archive at PictureFilesArch when
' Use_DevPictureFilesPath is off and that archive exists, otherwise the developer or normal
' picture folder. Folder listings key each entry by bare file name and pair it with a CRC32 of the
' file's contents, computed by a table-driven routine. Archive listings take the dictionary from
' GetFilesDictFromArch and keep only entries whose names contain the template or library marker.
Namespace source

Public Class Cls_GetMyFile

    Public Function FromSource(filename As String, Optional ByRef fileExist As Boolean = False) As Byte()

        If (Not Use_DevPictureFilesPath) AndAlso IO.File.Exists(PictureFilesArch) Then
            Return FromArch(filename, fileExist)
        End If

        Return FromFile(filename, fileExist)

    End Function

    Private Function FromArch(filename As String, ByRef fileExist As Boolean) As Byte()

        Dim cls As New Cls_TelridexDataPack_Late_Binding

        Dim fileNotExists As Boolean
        Dim res As IO.MemoryStream = cls.GetFileStreamFromArch(LibsPath, PictureFilesArch, filename, fileNotExists, MyKey)
        fileExist = Not fileNotExists

        Return res.ToArray

    End Function

    Private Function FromFile(filename As String, ByRef fileExist As Boolean) As Byte()

        ' Dim res(0) allocates one zero byte, so a missing file yields a one-element array rather
        ' than an empty array or Nothing; fileExist is the signal to check.
        Dim res(0) As Byte

        Dim folder As String = If(
            Use_DevPictureFilesPath,
            DeveloperPictureFilesPath,
            PictureFilesPath
        )
        Dim pth As String = IO.Path.Combine(folder, filename)

        fileExist = IO.File.Exists(pth)
        If fileExist Then
            res = IO.File.ReadAllBytes(pth)
        End If

        Return res

    End Function

    Public Function ПолучитьСловарьШаблоновВерсийИзРесурсов() As Dictionary(Of String, String)

        If (Not Use_DevPictureFilesPath) AndAlso IO.File.Exists(PictureFilesArch) Then
            Return ПолучитьСловарьШаблоновВерсийИзАрхива()
        End If

        Dim folder As String = If(
            Use_DevPictureFilesPath,
            DeveloperPictureFilesPath,
            PictureFilesPath
        )

        Return ПолучитьСловарьШаблоновВерсийИзПапки(folder)

    End Function

    Private Function ПолучитьСловарьШаблоновВерсийИзАрхива() As Dictionary(Of String, String)

        Dim cls As New Cls_TelridexDataPack_Late_Binding

        Dim allSkins As Dictionary(Of String, String) = cls.GetFilesDictFromArch(LibsPath, PictureFilesArch, MyKey)

        Dim res As New Dictionary(Of String, String)

        For Each skin As String In allSkins.Keys
            ' InStr returns a 1-based position or 0, so any key that contains the marker anywhere
            ' is kept, and its value is copied unchanged.
            If InStr(skin, "_preferences.xml") > 0 Then
                res.Add(skin, allSkins(skin))
            End If
        Next

        Return res

    End Function

    Public Function ПолучитьСловарьШаблоновВерсийИзПапки(папка As String) As Dictionary(Of String, String)
        ' Only top-level files match. FileInfo.Name strips the folder, so the keys are bare names
        ' like the archive entry names. A file whose checksum fails still gets an entry, with an
        ' empty string as its value.
        Dim files() As String = IO.Directory.GetFiles(папка, "*_preferences.xml")
        Dim res As New Dictionary(Of String, String)
        For Each fl As String In files
            Dim fi As New IO.FileInfo(fl)
            Dim flName As String = fi.Name
            Dim crc As String = GetCRC32fromFile(fl)
            res.Add(flName, crc)
        Next
        Return res
    End Function

    Public Function ПолучитьСловарьБиблиотекИзРесурсов() As Dictionary(Of String, String)

        If (Not Use_DevPictureFilesPath) AndAlso IO.File.Exists(PictureFilesArch) Then
            Return ПолучитьСловарьБиблиотекИзАрхива()
        End If

        Dim folder As String = If(
            Use_DevPictureFilesPath,
            DeveloperPictureFilesPath,
            PictureFilesPath
        )

        Return ПолучитьСловарьБиблиотекИзПапки(folder)

    End Function

    Private Function ПолучитьСловарьБиблиотекИзАрхива() As Dictionary(Of String, String)

        Dim cls As New Cls_TelridexDataPack_Late_Binding

        Dim allSkins As Dictionary(Of String, String) = cls.GetFilesDictFromArch(LibsPath, PictureFilesArch, MyKey)

        Dim res As New Dictionary(Of String, String)

        For Each dllFile As String In allSkins.Keys
            If InStr(dllFile, ".dll_") > 0 Then
                res.Add(dllFile, allSkins(dllFile))
            End If
        Next

        Return res

    End Function

    Public Function ПолучитьСловарьБиблиотекИзПапки(папка As String) As Dictionary(Of String, String)
        ' This wildcard also matches names that simply end in .dll, whereas the archive filter
        ' requires the .dll_ marker.
        Dim files() As String = IO.Directory.GetFiles(папка, "*.dll*")
        Dim res As New Dictionary(Of String, String)
        For Each fl As String In files
            Dim fi As New IO.FileInfo(fl)
            Dim flName As String = fi.Name
            Dim crc As String = GetCRC32fromFile(fl)
            res.Add(flName, crc)
        Next
        Return res
    End Function

    Private Function GetCRC32fromFile(sFileName As String) As String

        Try
            Dim fs As New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, &H2000)

            ' &HFFFFFFFF is -1 as a VB Integer, which gives the all-ones start value of standard
            ' CRC-32.
            Dim CRC32Result As Integer = &HFFFFFFFF
            Dim Buffer(4096) As Byte
            Dim ReadSize As Integer = 4096
            Dim Count As Integer = fs.Read(Buffer, 0, ReadSize)
            Dim CRC32Table(256) As Integer
            ' This is the reflected form of the IEEE 802.3 CRC-32 polynomial.
            Dim DWPolynomial As Integer = &HEDB88320
            Dim CRC32 As Integer
            Dim i, j As Integer

            ' Create CRC32 Table

            For i = 0 To 255

                CRC32 = i
                For j = 8 To 1 Step -1

                    If CRC32 And 1 Then

                        ' VB Integer is signed, so an unsigned shift right by one is emulated by
                        ' clearing bit 0, dividing by 2 and masking off the sign. For example,
                        ' &HFFFFFFFF becomes -2, then -1, then &H7FFFFFFF.
                        CRC32 = ((CRC32 And &HFFFFFFFE) \ 2&) And &H7FFFFFFF
                        CRC32 = CRC32 Xor DWPolynomial

                    Else

                        CRC32 = ((CRC32 And &HFFFFFFFE) \ 2&) And &H7FFFFFFF

                    End If

                Next j

                CRC32Table(i) = CRC32

            Next i

            ' Calculate CRC32
            Do While Count > 0

                For i = 0 To Count - 1

                    ' The same signed workaround performs an unsigned shift right by 8. For -1,
                    ' masking gives -256, dividing by 256 gives -1, and And &HFFFFFF leaves
                    ' &H00FFFFFF. The old low byte XORed with the input byte then indexes the
                    ' table.
                    CRC32Result = (((CRC32Result And &HFFFFFF00) \ &H100) And &HFFFFFF) _
                               Xor CRC32Table((CRC32Result And &HFF) Xor Buffer(i))

                Next i

                ' Only the first Count bytes of each read are folded in, so a short final block is
                ' handled; the loop ends when Read returns 0.
                Count = fs.Read(Buffer, 0, ReadSize)

            Loop

            fs.Dispose()

            ' Not reverses the initial all-ones value. Hex prints uppercase digits without leading
            ' zeros, so a checksum of &H0000ABCD comes out as ABCD; compare values only against
            ' strings produced the same way.
            CRC32Result = Not (CRC32Result)

            ' Return value

            Return Hex(CRC32Result)
        Catch ex As Exception
            ' Any failure, such as a file removed or locked after listing, gives an empty string
            ' instead of an exception.
            Return ""
        End Try


    End Function

End Class
End Namespace
