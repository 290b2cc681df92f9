' Holds chat text, state flags, coordinates, packets and two byte blocks, with no logic of its
' own.
Namespace source
Public Class Cls_WR_BinaryPart
        Public Property ChatHistory As New List(Of String)
        Public Property ChatMessages As New List(Of String)
        Public Property ChatContent As String = ""
        Public Property IsDecrypted As Boolean = False
        Public Property IsProcessed As Boolean = False
        Public Property MovingCoordinates As New Dictionary(Of String, List(Of String))
        Public Property NotExist As Boolean = False
        Public Property Packets As New List(Of Byte())
        ''' <summary>
        ''' Unlike the collections, both byte arrays start as Nothing, so callers must check before
        ''' reading them.
        ''' </summary>
        Public Property SourceDataBlock As Byte()
        Public Property UnzippedDataBlock As Byte()
End Class
End Namespace
