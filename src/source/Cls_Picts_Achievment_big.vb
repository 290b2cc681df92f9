Namespace source
Partial Public Class Cls_Picts_Achievment_big
    ''' <summary>
    ''' Sub New (Cls_Picts_Achievment_big.Указатели.vb) fills these arrays.
    ''' </summary>
    Public указательВерсийКлиента As String()

    Public указательКодов As String()
    Public матрицаУказателей As String()

End Class
End Namespace
