Namespace source
Public Class Cls_Texts_Arena_keys

    Public указательВерсийКлиента() As String = {}
    Public указательКодов() As String = {}
    Public матрицаУказателей() As String = {}

End Class
End Namespace
