Imports System.Drawing.Text

Namespace source
''' <summary>
''' Shared collections, filled by ДобавитьШрифты and read by the cls_Шрифты font getters.
''' </summary>
Module КоллекцияШрифтов
    Public font_collection As New PrivateFontCollection
    Public font_collection_bold As New PrivateFontCollection
End Module
End Namespace
