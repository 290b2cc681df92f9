Imports System.Drawing.Text
Imports System.IO

Namespace source
''' <summary>
''' Writes four embedded fonts to the fonts folder and hands out Font objects, either from the
''' shared private collections or from installed families.
''' </summary>
Public Class cls_Шрифты
    ''' <summary>
    ''' These paths stay Nothing until ВыгрузитьШрифтыНаДиск runs.
    ''' </summary>
    Dim шрифт1 As String
    Dim шрифт2 As String
    Dim шрифт3 As String
    Dim шрифт4 As String

    ''' <summary>
    ''' Each font is written only when its file is missing, so an existing file is never replaced,
    ''' even if it differs from the resource.
    ''' </summary>
    Public Sub ВыгрузитьШрифтыНаДиск()
        шрифт1 = GlobalPref.FontsPath & "\CUPRUM.TTF"
        шрифт2 = GlobalPref.FontsPath & "\UNIVERS_CONDENSED_MEDIUM.TTF"
        шрифт3 = GlobalPref.FontsPath & "\CUPRUM_BOLD.TTF"
        шрифт4 = GlobalPref.FontsPath & "\UNIVERS_CONDENSED.TTF"

        If Not File.Exists(шрифт1) Then
            File.WriteAllBytes(шрифт1, My.Resources.CUPRUM)
        End If
        If Not File.Exists(шрифт2) Then
            File.WriteAllBytes(шрифт2, My.Resources.UNIVERS_CONDENSED_MEDIUM)
        End If
        If Not File.Exists(шрифт3) Then
            File.WriteAllBytes(шрифт3, My.Resources.CUPRUM_BOLD)
        End If
        If Not File.Exists(шрифт4) Then
            File.WriteAllBytes(шрифт4, My.Resources.UNIVERS_CONDENSED)
        End If
    End Sub

    ''' <summary>
    ''' Extraction must run first because it sets the path fields. The Cuprum and Univers medium
    ''' files go to font_collection, and the bold and condensed files go to font_collection_bold.
    ''' </summary>
    Public Sub ДобавитьШрифты()
        ВыгрузитьШрифтыНаДиск()

        font_collection.AddFontFile(шрифт1)
        font_collection.AddFontFile(шрифт2)

        font_collection_bold.AddFontFile(шрифт3)
        font_collection_bold.AddFontFile(шрифт4)
    End Sub

    ''' <summary>
    ''' The private family is used only when the developer switch is on and the collection holds at
    ''' least two families. Index 1 is taken as Univers and index 0 as Cuprum in every getter;
    ''' otherwise a Font is built from the installed family name.
    ''' </summary>
    Public Function Использовать_Univers_Bold(кегль As Integer) As Font
        If dev_использоватьВстроенныеШрифты _
            AndAlso font_collection_bold.Families.Count > 1 Then
            Return New Font(font_collection_bold.Families(1), кегль, FontStyle.Bold)
        Else
            Return New Font("Univers Condensed", кегль, FontStyle.Bold)
        End If
    End Function

    Public Function Использовать_Univers_Medium(кегль As Integer) As Font
        If dev_использоватьВстроенныеШрифты _
            AndAlso font_collection.Families.Count > 1 Then
            Return New Font(font_collection.Families(1), кегль, FontStyle.Regular)
        Else
            ' This fallback uses the Bold style, the same as the fallback in
            ' Использовать_Univers_Bold.
            Return New Font("Univers Condensed", кегль, FontStyle.Bold)
        End If
    End Function

    Public Function Использовать_Cuprum_Bold(кегль As Integer) As Font
        If dev_использоватьВстроенныеШрифты _
            AndAlso font_collection_bold.Families.Count > 0 Then
            Return New Font(font_collection_bold.Families(0), кегль, FontStyle.Bold)
        Else
            Return New Font("Cuprum", кегль, FontStyle.Bold)
        End If
    End Function

    Public Function Использовать_Cuprum_Regular(кегль As Integer) As Font
        If dev_использоватьВстроенныеШрифты _
            AndAlso font_collection.Families.Count > 0 Then
            Return New Font(font_collection.Families(0), кегль, FontStyle.Regular)
        Else
            Return New Font("Cuprum", кегль, FontStyle.Regular)
        End If
    End Function

    ''' <summary>
    ''' Strikeout takes its family from the regular collection, like Использовать_Cuprum_Regular.
    ''' </summary>
    Public Function Использовать_Cuprum_Strikeout(кегль As Integer) As Font
        If dev_использоватьВстроенныеШрифты _
            AndAlso font_collection.Families.Count > 0 Then
            Return New Font(font_collection.Families(0), кегль, FontStyle.Strikeout)
        Else
            Return New Font("Cuprum", кегль, FontStyle.Strikeout)
        End If
    End Function

End Class
End Namespace
