Namespace source
Partial Public Class Cls_Picts_Achievment_big
    ''' <summary>
    ''' No initializer, so each array is Nothing until something assigns it.
    ''' </summary>
    Public указательВерсийКлиента As String()

    Public указательКодов As String()
    Public матрицаУказателей As String()

End Class
End Namespace
