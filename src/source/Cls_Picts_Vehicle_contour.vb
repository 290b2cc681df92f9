Namespace source
Partial Public Class Cls_Picts_Vehicle_contour

    ''' <summary>
    ''' Sub New (Cls_Picts_Vehicle_contour.Указатели.vb) fills all three arrays.
    ''' </summary>
    Public указательВерсийКлиента As String()
    Public указательКодов As String()
    Public матрицаУказателей As String()

End Class
End Namespace
