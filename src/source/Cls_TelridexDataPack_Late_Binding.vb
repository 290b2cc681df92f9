' Gives access to archive operations in TelridexDataPack.dll by resolving its type and methods by
' name at run time: listing entries, reading one file as a bitmap or stream, reading several
' pictures, and updating an archive. Each public method builds the DLL path, loads the assembly,
' creates the type, and looks up the method with the same name. It then packs the arguments into
' an object array in the library's parameter order, invokes the method and casts the result. A
' missing DLL is the only failure absorbed, and it yields an empty or placeholder result. ByRef
' flags are copied back from the argument array after the call.
Imports System.IO
Imports System.Reflection
Namespace source
''' <summary>
''' Wraps TelridexDataPack.dll through reflection, so this project builds without referencing it. Every
''' method loads the DLL from the folder in путьЛибы and makes a new library instance per call.
''' </summary>
Public Class Cls_TelridexDataPack_Late_Binding

    Public Function GetFilesDictFromArch(путьЛибы As String, архив As String, Optional passKey As String = "") As IDictionary(Of String, String)
        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        Dim asm As [Assembly] = Nothing
        ' Only FileNotFoundException is caught, so a DLL that exists but cannot be loaded still
        ' throws to the caller.
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            ' An empty dictionary lets callers treat a missing library like an archive with no
            ' entries.
            Return New Dictionary(Of String, String)()
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("GetFilesDictFromArch")
        ' The order must match the library's parameters, with the archive path first and then the
        ' key. GetMethod matches by name alone, so an overloaded target would raise
        ' AmbiguousMatchException.
        Dim args As Object() = {архив, passKey}

        Dim returnValue As IDictionary(Of String, String)
        ' Exceptions thrown inside the library reach the caller wrapped in a
        ' TargetInvocationException from Invoke.
        returnValue = CType(method.Invoke(instance, args), IDictionary(Of String, String))
        Return returnValue
    End Function


    Public Function GetBitmapFromArch(путьЛибы As String, arch As String, fileName As String, Optional ByRef fileNotExists As Boolean = True, Optional passKey As String = "") As Bitmap
        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        ' This is set before loading so that an early return for a missing DLL reports the file as
        ' absent.
        fileNotExists = True
        Dim asm As [Assembly] = Nothing
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            ' A 1x1 bitmap is returned instead of Nothing, so callers can use the result without a
            ' null check and rely on fileNotExists instead.
            Return New Bitmap(1, 1)
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("GetBitmapFromArch")
        ' Reflection writes a ByRef parameter's new value back into this array slot, not into the
        ' local variable, so the flag has to travel in slot 2.
        Dim args As Object() = {arch, fileName, fileNotExists, passKey}

        Dim returnValue As Bitmap
        returnValue = CType(method.Invoke(instance, args), Bitmap)
        ' This reads the write-back from slot 2. For example, if the library sets its flag to
        ' False, the caller's variable becomes False.
        fileNotExists = CBool(args(2))
        Return returnValue
    End Function
    ''' <summary>
    ''' This matches GetFileStreamFromArch, except that the archive comes as bytes in memory rather
    ''' than as a path.
    ''' </summary>
    Public Function GetFileStreamFromBinaryArch(путьЛибы As String, arch As Byte(), fileName As String, Optional ByRef fileNotExists As Boolean = True, Optional passKey As String = "") As MemoryStream
        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        fileNotExists = True
        Dim asm As [Assembly] = Nothing
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            ' An empty stream has Length 0, which callers can test together with fileNotExists.
            Return New MemoryStream()
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("GetFileStreamFromBinaryArch")
        Dim args As Object() = {arch, fileName, fileNotExists, passKey}

        Dim returnValue As MemoryStream
        returnValue = CType(method.Invoke(instance, args), MemoryStream)
        fileNotExists = CBool(args(2))
        Return returnValue
    End Function
    Public Function GetFileStreamFromArch(путьЛибы As String, arch As String, fileName As String, Optional ByRef fileNotExists As Boolean = True, Optional passKey As String = "") As MemoryStream
        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        fileNotExists = True
        Dim asm As [Assembly] = Nothing
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            Return New MemoryStream()
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("GetFileStreamFromArch")
        Dim args As Object() = {arch, fileName, fileNotExists, passKey}

        Dim returnValue As MemoryStream
        returnValue = CType(method.Invoke(instance, args), MemoryStream)
        fileNotExists = CBool(args(2))
        Return returnValue
    End Function
    Public Function GetPicturesByList(путьЛибы As String, arch As String, files As List(Of String), ByRef notExists As List(Of String), Optional passKey As String = "") As Dictionary(Of String, Bitmap)
        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        Dim asm As [Assembly] = Nothing
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            Return New Dictionary(Of String, Bitmap)
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("GetPicturesByList")
        ' notExists goes third, matching the library's parameter order. Unlike the other methods,
        ' nothing here is read back from the array after the call.
        Dim args As Object() = {arch, files, notExists, passKey}

        Dim returnValue As Dictionary(Of String, Bitmap)
        returnValue = CType(method.Invoke(instance, args), Dictionary(Of String, Bitmap))
        Return returnValue
    End Function
    Public Sub UpdateArch(путьЛибы As String, arch As String, listToAdd As Dictionary(Of String, Byte()), listToRemove As List(Of String), Optional passKey As String = "")

        Dim filePath As String = Path.Combine(путьЛибы, "TelridexDataPack.dll")
        Dim asm As [Assembly] = Nothing
        Try
            asm = [Assembly].LoadFrom(filePath)
        Catch ex As FileNotFoundException
            ' A missing DLL makes the update silently do nothing, and the caller gets no sign that
            ' the archive was left unchanged.
            Return
        End Try

        Dim libType As Type = asm.GetType("TelridexDataPack.Cls_TelridexDataPack")
        Dim instance As Object = Activator.CreateInstance(libType)

        ' Вызов функции
        Dim method As MethodInfo = libType.GetMethod("UpdateArch")
        Dim args As Object() = {arch, listToAdd, listToRemove, passKey}

        ' The invocation's return value is discarded, and any library error surfaces only as an
        ' exception.
        method.Invoke(instance, args)
    End Sub
End Class
End Namespace
