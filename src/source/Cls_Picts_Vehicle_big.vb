Namespace source
Partial Public Class Cls_Picts_Vehicle_big
    ''' <summary>
    ''' Sub New (Cls_Picts_Vehicle_big.Указатели.vb) fills these arrays.
    ''' </summary>
    Public указательКодов() As String
    Public указательВерсийКлиента() As String
    Public матрицаУказателей() As String
End Class
End Namespace
