Namespace source
Public Class Cls_Picts_Badge_big

    Public указательВерсийКлиента() As String = {}
    Public указательКодов() As String = {}
    Public матрицаУказателей() As String = {}

End Class
End Namespace
