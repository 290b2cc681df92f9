Namespace source
Public Class Cls_Texts_Achievment_keys

    Public указательВерсийКлиента() As String = {}
    Public указательКодов() As String = {}
    Public матрицаУказателей() As String = {}

End Class
End Namespace
