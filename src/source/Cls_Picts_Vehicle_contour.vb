Namespace source
Partial Public Class Cls_Picts_Vehicle_contour

    ''' <summary>
    ''' All three arrays are Nothing until code elsewhere assigns them.
    ''' </summary>
    Public указательВерсийКлиента As String()
    Public указательКодов As String()
    Public матрицаУказателей As String()

End Class
End Namespace
