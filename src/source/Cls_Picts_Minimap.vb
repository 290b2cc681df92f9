Namespace source
Public Class Cls_Picts_Minimap

    Public кодыКарт() As String = {}
    Public кодыКартБезПрефикса() As String = {}
    Public версииКарт() As String = {}
    Public версииКлиентаИгры() As String = {}

End Class
End Namespace
