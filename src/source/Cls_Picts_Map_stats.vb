Namespace source
Public Class Cls_Picts_Map_stats

    Public указательВерсийКлиента() As Long = {}
    Public указательКодов() As String = {}
    Public матрицаУказателей() As String = {}

End Class
End Namespace
